' Builds the net position screen: a left search pane holding the search control, a report-type
' drop-down and three position checkboxes, and a fill pane with a checkbox list under a button
' row. Net MTM and net profit panels join the inherited status bar. Two timers are created with a
' 5-second interval but are not started. The write-only properties below preset search values
' before the form is used.
Option Explicit On
Option Strict On

Imports System.Threading
Imports System.Math
Imports System.ComponentModel


Imports Search
Imports GUI
Imports Utilities
Imports Constants
Imports SearchControl
Imports ExportData

Partial Public Class frmListNetPosition
    Inherits cmpForm
    Implements IBaseForm

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlSearchResult = New GUI.cmpPanel(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedList
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.lblNote = New System.Windows.Forms.Label
        Me.lblfrmname = New System.Windows.Forms.Label
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnSquareoffAll = New GUI.cmpButton(Me.components)
        Me.btnSquareOff = New GUI.cmpButton(Me.components)
        Me.btnPartialSquareOff = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.pnlHeader = New GUI.cmpPanel(Me.components)
        Me.chkBroughtForward = New System.Windows.Forms.CheckBox
        Me.chkDaysPosition = New System.Windows.Forms.CheckBox
        Me.chkCarryForward = New System.Windows.Forms.CheckBox
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.scNetPosition = New SearchControl.SearchControl
        Me.lblReportType = New GUI.cmpLabel(Me.components)
        Me.cboReportType = New GUI.cmpCombobox(Me.components)
        Me.sbpNetMTM = New System.Windows.Forms.StatusBarPanel
        Me.sbpNetProfit = New System.Windows.Forms.StatusBarPanel
        Me.SquareOffALLDisableTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SquareOffSelectedDisableTimer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearchResult.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        CType(Me.sbpNetMTM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNetProfit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 206)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpNetMTM, Me.sbpNetProfit})
        Me.sbarStatusBar.Size = New System.Drawing.Size(872, 12)
        '
        'sbpTotal
        '
        Me.sbpTotal.Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.sbpTotal.MinWidth = 120
        Me.sbpTotal.Width = 120
        '
        'pnlSearchResult
        '
        Me.pnlSearchResult.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearchResult.Controls.Add(Me.ctlInheritedList)
        Me.pnlSearchResult.Controls.Add(Me.pnlButtons)
        Me.pnlSearchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearchResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearchResult.Location = New System.Drawing.Point(245, 0)
        Me.pnlSearchResult.Name = "pnlSearchResult"
        Me.pnlSearchResult.Size = New System.Drawing.Size(627, 206)
        Me.pnlSearchResult.SkipBackColorOverride = False
        Me.pnlSearchResult.TabIndex = 8
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = True
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedList.CheckBoxes = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToLDB = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 17)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(627, 189)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 4
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.lblNote)
        Me.pnlButtons.Controls.Add(Me.lblfrmname)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnSquareoffAll)
        Me.pnlButtons.Controls.Add(Me.btnSquareOff)
        Me.pnlButtons.Controls.Add(Me.btnPartialSquareOff)
        Me.pnlButtons.Controls.Add(Me.btnFind)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(0, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(627, 17)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.TabIndex = 3
        '
        'lblNote
        '
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.Maroon
        Me.lblNote.Location = New System.Drawing.Point(388, 0)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(371, 17)
        Me.lblNote.TabIndex = 16
        Me.lblNote.Text = "COLUMN REPOSITIONING will only take place after ""Save Setting"""
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblfrmname
        '
        Me.lblfrmname.BackColor = System.Drawing.Color.Transparent
        Me.lblfrmname.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblfrmname.Location = New System.Drawing.Point(558, 0)
        Me.lblfrmname.Name = "lblfrmname"
        Me.lblfrmname.Size = New System.Drawing.Size(69, 17)
        Me.lblfrmname.TabIndex = 15
        Me.lblfrmname.Text = "Net Position"
        Me.lblfrmname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(323, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(65, 17)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Close"
        '
        'btnSquareoffAll
        '
        Me.btnSquareoffAll.ChangeBackGroundImageAtRunTime = False
        Me.btnSquareoffAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSquareoffAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSquareoffAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSquareoffAll.Location = New System.Drawing.Point(233, 0)
        Me.btnSquareoffAll.Name = "btnSquareoffAll"
        Me.btnSquareoffAll.OverrideForeColor = False
        Me.btnSquareoffAll.Size = New System.Drawing.Size(90, 17)
        Me.btnSquareoffAll.TabIndex = 4
        Me.btnSquareoffAll.Text = "SquareOff All"
        '
        'btnSquareOff
        '
        Me.btnSquareOff.ChangeBackGroundImageAtRunTime = False
        Me.btnSquareOff.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSquareOff.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSquareOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSquareOff.Location = New System.Drawing.Point(168, 0)
        Me.btnSquareOff.Name = "btnSquareOff"
        Me.btnSquareOff.OverrideForeColor = False
        Me.btnSquareOff.Size = New System.Drawing.Size(65, 17)
        Me.btnSquareOff.TabIndex = 3
        Me.btnSquareOff.Text = "SquareOff"
        '
        'btnPartialSquareOff
        '
        Me.btnPartialSquareOff.ChangeBackGroundImageAtRunTime = False
        Me.btnPartialSquareOff.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPartialSquareOff.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPartialSquareOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPartialSquareOff.Location = New System.Drawing.Point(65, 0)
        Me.btnPartialSquareOff.Name = "btnPartialSquareOff"
        Me.btnPartialSquareOff.OverrideForeColor = False
        Me.btnPartialSquareOff.Size = New System.Drawing.Size(103, 17)
        Me.btnPartialSquareOff.TabIndex = 17
        Me.btnPartialSquareOff.Text = "PartialSquareOff"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(0, 0)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(65, 17)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "Refresh"
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.chkBroughtForward)
        Me.pnlHeader.Controls.Add(Me.chkDaysPosition)
        Me.pnlHeader.Controls.Add(Me.chkCarryForward)
        Me.pnlHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlHeader.Location = New System.Drawing.Point(0, 256)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(245, 62)
        Me.pnlHeader.SkipBackColorOverride = True
        Me.pnlHeader.TabIndex = 2
        '
        'chkBroughtForward
        '
        Me.chkBroughtForward.Location = New System.Drawing.Point(8, 6)
        Me.chkBroughtForward.Name = "chkBroughtForward"
        Me.chkBroughtForward.Size = New System.Drawing.Size(184, 13)
        Me.chkBroughtForward.TabIndex = 0
        Me.chkBroughtForward.Text = "Brought Forward"
        '
        'chkDaysPosition
        '
        Me.chkDaysPosition.Checked = True
        Me.chkDaysPosition.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDaysPosition.Location = New System.Drawing.Point(8, 20)
        Me.chkDaysPosition.Name = "chkDaysPosition"
        Me.chkDaysPosition.Size = New System.Drawing.Size(184, 15)
        Me.chkDaysPosition.TabIndex = 1
        Me.chkDaysPosition.Text = "Days Postion"
        '
        'chkCarryForward
        '
        Me.chkCarryForward.Checked = True
        Me.chkCarryForward.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCarryForward.Location = New System.Drawing.Point(8, 39)
        Me.chkCarryForward.Name = "chkCarryForward"
        Me.chkCarryForward.Size = New System.Drawing.Size(184, 15)
        Me.chkCarryForward.TabIndex = 2
        Me.chkCarryForward.Text = "Carry Forward"
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.scNetPosition)
        Me.pnlSearch.Controls.Add(Me.lblReportType)
        Me.pnlSearch.Controls.Add(Me.cboReportType)
        Me.pnlSearch.Controls.Add(Me.pnlHeader)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 206)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.TabIndex = 5
        '
        'scNetPosition
        '
        Me.scNetPosition.Account = ""
        Me.scNetPosition.Aggregate = False
        Me.scNetPosition.BackColor = System.Drawing.SystemColors.Control
        Me.scNetPosition.DisableBuyIntra = True
        Me.scNetPosition.DisableFields = True
        Me.scNetPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.scNetPosition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.scNetPosition.Group = True
        Me.scNetPosition.Individual = False
        Me.scNetPosition.Location = New System.Drawing.Point(0, 5)
        Me.scNetPosition.LoginDetails = Nothing
        Me.scNetPosition.Name = "scNetPosition"
        Me.scNetPosition.SelectedAccount = ""
        Me.scNetPosition.SelectedBuySell = "0"
        Me.scNetPosition.SelectedDisplayExpiryDate = ""
        Me.scNetPosition.selectedExchange = ""
        Me.scNetPosition.SelectedExchangeId = "0"
        Me.scNetPosition.SelectedId = ""
        Me.scNetPosition.SelectedInstrumentName = ""
        Me.scNetPosition.selectedMarket = ""
        Me.scNetPosition.SelectedOptionType = ""
        Me.scNetPosition.SelectedProfileName = ""
        Me.scNetPosition.selectedSegment = ""
        Me.scNetPosition.SelectedSegmentId = ""
        Me.scNetPosition.SelectedSeries = ""
        Me.scNetPosition.SelectedSymbol = ""
        Me.scNetPosition.ShowAccount = True
        Me.scNetPosition.ShowAggregate = False
        Me.scNetPosition.ShowBackOfficeNProfile = True
        Me.scNetPosition.ShowBuySell = False
        Me.scNetPosition.ShowExchange = True
        Me.scNetPosition.ShowExpiryDate = False
        Me.scNetPosition.ShowId = False
        Me.scNetPosition.ShowInstrumentType = True
        Me.scNetPosition.ShowIntraDay = True
        Me.scNetPosition.ShowIntraDayBuySell = True
        Me.scNetPosition.ShowOptionType = True
        Me.scNetPosition.ShowProfile = False
        Me.scNetPosition.ShowSegment = True
        Me.scNetPosition.ShowSeries = False
        Me.scNetPosition.ShowSymbol = True
        Me.scNetPosition.ShowUserTypeSelection = True
        Me.scNetPosition.Size = New System.Drawing.Size(245, 222)
        Me.scNetPosition.SkipOverride = False
        Me.scNetPosition.TabIndex = 0
        '
        'lblReportType
        '
        Me.lblReportType.AutoSize = True
        Me.lblReportType.BackColor = System.Drawing.SystemColors.Control
        Me.lblReportType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblReportType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblReportType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReportType.Location = New System.Drawing.Point(5, 234)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(50, 16)
        Me.lblReportType.SkipBackColorOverride = False
        Me.lblReportType.SkipFontOverride = False
        Me.lblReportType.SkipForeColorOverride = False
        Me.lblReportType.TabIndex = 1
        Me.lblReportType.Text = "Rpt Type"
        Me.lblReportType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboReportType
        '
        Me.cboReportType.BackColor = System.Drawing.Color.White
        Me.cboReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReportType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboReportType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboReportType.Location = New System.Drawing.Point(59, 234)
        Me.cboReportType.Name = "cboReportType"
        Me.cboReportType.Size = New System.Drawing.Size(130, 21)
        Me.cboReportType.TabIndex = 1
        '
        'sbpNetMTM
        '
        Me.sbpNetMTM.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpNetMTM.MinWidth = 150
        Me.sbpNetMTM.Width = 150
        '
        'sbpNetProfit
        '
        Me.sbpNetProfit.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpNetProfit.MinWidth = 130
        Me.sbpNetProfit.Width = 130
        '
        'SquareOffALLDisableTimer
        '
        Me.SquareOffALLDisableTimer.Interval = 5000
        '
        'SquareOffSelectedDisableTimer
        '
        Me.SquareOffSelectedDisableTimer.Interval = 5000
        '
        'frmListNetPosition
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(872, 218)
        Me.Controls.Add(Me.pnlSearchResult)
        Me.Controls.Add(Me.pnlSearch)
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.AllowWinStateSave = True
        Me.MyText = "Net Position"
        Me.Name = "frmListNetPosition"
        Me.ShowInTaskbar = False
        Me.Tag = ""
        Me.Text = "Net Position"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.pnlSearchResult, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearchResult.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        CType(Me.sbpNetMTM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNetProfit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
#Region "Variables"
#End Region

#Region "Variables"
#End Region

#Region "  Properties  "
    ''' <summary>
    ''' Read-only view of mblnIsServletRefresh.
    ''' </summary>
    Public ReadOnly Property ManualRefresh() As Boolean
        Get
            Return mblnIsServletRefresh
        End Get
    End Property
#End Region

#Region "  Properties  "
    ''' <summary>
    ''' Each setter also forces its field visible, so a preset value is never hidden from the user.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal Value As String)
            scNetPosition.SelectedSymbol = Value
            scNetPosition.ShowSymbol = True
        End Set
    End Property
    ''' <summary>
    ''' Series is hidden by default, so setting a series also makes that field visible.
    ''' </summary>
    Public WriteOnly Property SetSeries() As String
        Set(ByVal Value As String)
            scNetPosition.SelectedSeries = Value
            scNetPosition.ShowSeries = True
        End Set
    End Property
    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal Value As String)
            scNetPosition.SelectedInstrumentName = Value
            ' The name is shown through the instrument-type field, which the designer already
            ' makes visible; this keeps it visible if it was hidden at runtime.
            scNetPosition.ShowInstrumentType = True
        End Set
    End Property
#End Region
End Class
