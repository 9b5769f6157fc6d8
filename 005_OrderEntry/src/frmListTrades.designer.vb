Option Strict Off
Option Explicit On

Partial Class frmListTrades
    Inherits GUI.cmpForm
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.dtpToTradeTime = New System.Windows.Forms.DateTimePicker
        Me.lblTrdTime = New GUI.cmpLabel(Me.components)
        Me.txtOrderNumber = New GUI.cmpTextbox(Me.components)
        Me.lblOrderNumber = New GUI.cmpLabel(Me.components)
        Me.pnlBookType = New System.Windows.Forms.Panel
        Me.lblBookType = New GUI.cmpLabel(Me.components)
        Me.cboBookType = New GUI.cmpCombobox(Me.components)
        Me.ctlSearchControl = New SearchControl.SearchControl
        Me.dtpTradeTime = New System.Windows.Forms.DateTimePicker
        Me.pnlSearchResult = New GUI.cmpPanel(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedList
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.lblNote = New System.Windows.Forms.Label
        Me.lblfrmname = New System.Windows.Forms.Label
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnPrint = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnMarkForIntraday = New GUI.cmpButton(Me.components)
        Me.btnMarkForDelivery = New GUI.cmpButton(Me.components)
        Me.btnModify = New GUI.cmpButton(Me.components)
        Me.cmdFind = New GUI.cmpButton(Me.components)
        Me.sbpValue = New System.Windows.Forms.StatusBarPanel
        Me.sbpVWAP = New System.Windows.Forms.StatusBarPanel
        Me.sbpTotalBuy = New System.Windows.Forms.StatusBarPanel
        Me.sbpTotalBuyValue = New System.Windows.Forms.StatusBarPanel
        Me.sbpBuyAvgPrc = New System.Windows.Forms.StatusBarPanel
        Me.sbpTotalSell = New System.Windows.Forms.StatusBarPanel
        Me.sbpTotalSellValue = New System.Windows.Forms.StatusBarPanel
        Me.sbpSellAvgPrc = New System.Windows.Forms.StatusBarPanel
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.pnlBookType.SuspendLayout()
        Me.pnlSearchResult.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        CType(Me.sbpTotalBuy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpBuyAvgPrc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpTotalSell, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpSellAvgPrc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpVWAP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpTotalBuyValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpTotalSellValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 399)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpTotalBuy, Me.sbpBuyAvgPrc, Me.sbpTotalSell, Me.sbpSellAvgPrc, Me.sbpVWAP, Me.sbpValue, Me.sbpTotalBuyValue, Me.sbpTotalSellValue})
        Me.sbarStatusBar.Size = New System.Drawing.Size(1072, 14)
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.CmpLabel1)
        Me.pnlSearch.Controls.Add(Me.dtpToTradeTime)
        Me.pnlSearch.Controls.Add(Me.lblTrdTime)
        Me.pnlSearch.Controls.Add(Me.txtOrderNumber)
        Me.pnlSearch.Controls.Add(Me.lblOrderNumber)
        Me.pnlSearch.Controls.Add(Me.pnlBookType)
        Me.pnlSearch.Controls.Add(Me.ctlSearchControl)
        Me.pnlSearch.Controls.Add(Me.dtpTradeTime)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 399)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.TabIndex = 0
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(3, 360)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(17, 16)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 67
        Me.CmpLabel1.Text = "To"
        '
        'dtpToTradeTime
        '
        Me.dtpToTradeTime.Checked = False
        Me.dtpToTradeTime.CustomFormat = "HH24:MM:SS"
        Me.dtpToTradeTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpToTradeTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpToTradeTime.Location = New System.Drawing.Point(60, 360)
        Me.dtpToTradeTime.Name = "dtpToTradeTime"
        Me.dtpToTradeTime.ShowCheckBox = True
        Me.dtpToTradeTime.ShowUpDown = True
        Me.dtpToTradeTime.Size = New System.Drawing.Size(129, 20)
        Me.dtpToTradeTime.TabIndex = 66
        '
        'lblTrdTime
        '
        Me.lblTrdTime.AutoSize = True
        Me.lblTrdTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblTrdTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTrdTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTrdTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrdTime.Location = New System.Drawing.Point(3, 336)
        Me.lblTrdTime.Name = "lblTrdTime"
        Me.lblTrdTime.Size = New System.Drawing.Size(31, 16)
        Me.lblTrdTime.SkipBackColorOverride = False
        Me.lblTrdTime.SkipFontOverride = False
        Me.lblTrdTime.SkipForeColorOverride = False
        Me.lblTrdTime.TabIndex = 65
        Me.lblTrdTime.Text = "From"
        '
        'txtOrderNumber
        '
        Me.txtOrderNumber.BackColor = System.Drawing.Color.White
        Me.txtOrderNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrderNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOrderNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOrderNumber.Location = New System.Drawing.Point(60, 312)
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.Size = New System.Drawing.Size(129, 20)
        Me.txtOrderNumber.TabIndex = 63
        Me.txtOrderNumber.Text = ""
        '
        'lblOrderNumber
        '
        Me.lblOrderNumber.AutoSize = True
        Me.lblOrderNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrderNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrderNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrderNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrderNumber.Location = New System.Drawing.Point(7, 312)
        Me.lblOrderNumber.Name = "lblOrderNumber"
        Me.lblOrderNumber.Size = New System.Drawing.Size(47, 16)
        Me.lblOrderNumber.SkipBackColorOverride = False
        Me.lblOrderNumber.SkipFontOverride = False
        Me.lblOrderNumber.SkipForeColorOverride = False
        Me.lblOrderNumber.TabIndex = 62
        Me.lblOrderNumber.Text = "Ord. No."
        '
        'pnlBookType
        '
        Me.pnlBookType.Controls.Add(Me.lblBookType)
        Me.pnlBookType.Controls.Add(Me.cboBookType)
        Me.pnlBookType.Location = New System.Drawing.Point(0, 288)
        Me.pnlBookType.Name = "pnlBookType"
        Me.pnlBookType.Size = New System.Drawing.Size(245, 24)
        Me.pnlBookType.TabIndex = 1
        '
        'lblBookType
        '
        Me.lblBookType.AutoSize = True
        Me.lblBookType.BackColor = System.Drawing.SystemColors.Control
        Me.lblBookType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBookType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBookType.Location = New System.Drawing.Point(5, 3)
        Me.lblBookType.Name = "lblBookType"
        Me.lblBookType.Size = New System.Drawing.Size(55, 16)
        Me.lblBookType.SkipBackColorOverride = False
        Me.lblBookType.SkipFontOverride = False
        Me.lblBookType.SkipForeColorOverride = False
        Me.lblBookType.TabIndex = 61
        Me.lblBookType.Text = "BookType"
        '
        'cboBookType
        '
        Me.cboBookType.BackColor = System.Drawing.Color.White
        Me.cboBookType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBookType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBookType.Location = New System.Drawing.Point(60, 0)
        Me.cboBookType.Name = "cboBookType"
        Me.cboBookType.Size = New System.Drawing.Size(129, 21)
        Me.cboBookType.TabIndex = 60
        '
        'ctlSearchControl
        '
        Me.ctlSearchControl.Account = ""
        Me.ctlSearchControl.Aggregate = False
        Me.ctlSearchControl.BackColor = System.Drawing.SystemColors.Control
        Me.ctlSearchControl.DisableBuyIntra = True
        Me.ctlSearchControl.DisableFields = True
        Me.ctlSearchControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSearchControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSearchControl.Group = True
        Me.ctlSearchControl.Individual = False
        Me.ctlSearchControl.Location = New System.Drawing.Point(0, 5)
        Me.ctlSearchControl.LoginDetails = Nothing
        Me.ctlSearchControl.Name = "ctlSearchControl"
        Me.ctlSearchControl.SelectedAccount = ""
        Me.ctlSearchControl.SelectedBuySell = "0"
        Me.ctlSearchControl.SelectedDisplayExpiryDate = ""
        Me.ctlSearchControl.selectedExchange = ""
        Me.ctlSearchControl.SelectedExchangeId = "0"
        Me.ctlSearchControl.SelectedId = ""
        Me.ctlSearchControl.SelectedInstrumentName = ""
        Me.ctlSearchControl.selectedMarket = ""
        Me.ctlSearchControl.SelectedOptionType = ""
        Me.ctlSearchControl.SelectedProfileName = ""
        Me.ctlSearchControl.selectedSegment = ""
        Me.ctlSearchControl.SelectedSegmentId = ""
        Me.ctlSearchControl.SelectedSeries = ""
        Me.ctlSearchControl.SelectedSymbol = ""
        Me.ctlSearchControl.ShowAccount = True
        Me.ctlSearchControl.ShowAggregate = False
        Me.ctlSearchControl.ShowBackOfficeNProfile = True
        Me.ctlSearchControl.ShowBuySell = True
        Me.ctlSearchControl.ShowExchange = True
        Me.ctlSearchControl.ShowExpiryDate = True
        Me.ctlSearchControl.ShowId = False
        Me.ctlSearchControl.ShowInstrumentType = True
        Me.ctlSearchControl.ShowIntraDay = True
        Me.ctlSearchControl.ShowIntraDayBuySell = True
        Me.ctlSearchControl.ShowOptionType = False
        Me.ctlSearchControl.ShowProfile = False
        Me.ctlSearchControl.ShowSegment = True
        Me.ctlSearchControl.ShowSeries = True
        Me.ctlSearchControl.ShowSymbol = True
        Me.ctlSearchControl.ShowUserTypeSelection = True
        Me.ctlSearchControl.Size = New System.Drawing.Size(245, 283)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 0
        '
        'dtpTradeTime
        '
        Me.dtpTradeTime.Checked = False
        Me.dtpTradeTime.CustomFormat = "HH24:MM:SS"
        Me.dtpTradeTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpTradeTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpTradeTime.Location = New System.Drawing.Point(60, 336)
        Me.dtpTradeTime.Name = "dtpTradeTime"
        Me.dtpTradeTime.ShowCheckBox = True
        Me.dtpTradeTime.ShowUpDown = True
        Me.dtpTradeTime.Size = New System.Drawing.Size(129, 20)
        Me.dtpTradeTime.TabIndex = 64
        '
        'pnlSearchResult
        '
        Me.pnlSearchResult.Controls.Add(Me.ctlInheritedList)
        Me.pnlSearchResult.Controls.Add(Me.pnlButtons)
        Me.pnlSearchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearchResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearchResult.Location = New System.Drawing.Point(245, 0)
        Me.pnlSearchResult.Name = "pnlSearchResult"
        Me.pnlSearchResult.Size = New System.Drawing.Size(827, 399)
        Me.pnlSearchResult.SkipBackColorOverride = True
        Me.pnlSearchResult.TabIndex = 10
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(247, Byte), CType(247, Byte))
        Me.ctlInheritedList.CheckBoxes = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToLDB = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 18)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(827, 381)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 10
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
        Me.pnlButtons.Controls.Add(Me.btnPrint)
        Me.pnlButtons.Controls.Add(Me.btnSave)
        Me.pnlButtons.Controls.Add(Me.btnMarkForIntraday)
        Me.pnlButtons.Controls.Add(Me.btnMarkForDelivery)
        Me.pnlButtons.Controls.Add(Me.btnModify)
        Me.pnlButtons.Controls.Add(Me.cmdFind)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(0, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(827, 18)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.TabIndex = 3
        '
        'lblNote
        '
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.Maroon
        Me.lblNote.Location = New System.Drawing.Point(561, 0)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(345, 18)
        Me.lblNote.TabIndex = 17
        Me.lblNote.Text = "COLUMN REPOSITIONING will only take place after ""Save Setting"""
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblfrmname
        '
        Me.lblfrmname.BackColor = System.Drawing.Color.Transparent
        Me.lblfrmname.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblfrmname.Location = New System.Drawing.Point(762, 0)
        Me.lblfrmname.Name = "lblfrmname"
        Me.lblfrmname.Size = New System.Drawing.Size(65, 18)
        Me.lblfrmname.TabIndex = 15
        Me.lblfrmname.Text = "Trade Book"
        Me.lblfrmname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(496, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(65, 18)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Close"
        '
        'btnPrint
        '
        Me.btnPrint.ChangeBackGroundImageAtRunTime = False
        Me.btnPrint.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPrint.Location = New System.Drawing.Point(431, 0)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.OverrideForeColor = False
        Me.btnPrint.Size = New System.Drawing.Size(65, 18)
        Me.btnPrint.TabIndex = 8
        Me.btnPrint.Text = "Print"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(366, 0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(65, 18)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "Save"
        '
        'btnMarkForIntraday
        '
        Me.btnMarkForIntraday.ChangeBackGroundImageAtRunTime = False
        Me.btnMarkForIntraday.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnMarkForIntraday.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMarkForIntraday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnMarkForIntraday.Location = New System.Drawing.Point(248, 0)
        Me.btnMarkForIntraday.Name = "btnMarkForIntraday"
        Me.btnMarkForIntraday.OverrideForeColor = False
        Me.btnMarkForIntraday.Size = New System.Drawing.Size(118, 18)
        Me.btnMarkForIntraday.TabIndex = 16
        Me.btnMarkForIntraday.Text = "Mark for Intraday"
        '
        'btnMarkForDelivery
        '
        Me.btnMarkForDelivery.ChangeBackGroundImageAtRunTime = False
        Me.btnMarkForDelivery.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnMarkForDelivery.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMarkForDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnMarkForDelivery.Location = New System.Drawing.Point(130, 0)
        Me.btnMarkForDelivery.Name = "btnMarkForDelivery"
        Me.btnMarkForDelivery.OverrideForeColor = False
        Me.btnMarkForDelivery.Size = New System.Drawing.Size(118, 18)
        Me.btnMarkForDelivery.TabIndex = 5
        Me.btnMarkForDelivery.Text = "Mark for Delivery"
        '
        'btnModify
        '
        Me.btnModify.ChangeBackGroundImageAtRunTime = False
        Me.btnModify.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnModify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnModify.Location = New System.Drawing.Point(65, 0)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.OverrideForeColor = False
        Me.btnModify.Size = New System.Drawing.Size(65, 18)
        Me.btnModify.TabIndex = 4
        Me.btnModify.Text = "Modify"
        '
        'cmdFind
        '
        Me.cmdFind.ChangeBackGroundImageAtRunTime = False
        Me.cmdFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdFind.Location = New System.Drawing.Point(0, 0)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.OverrideForeColor = False
        Me.cmdFind.Size = New System.Drawing.Size(65, 18)
        Me.cmdFind.TabIndex = 3
        Me.cmdFind.Text = "Refresh"
        '
        'sbpTotalBuy
        '
        Me.sbpTotalBuy.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpTotalBuy.MinWidth = 90
        Me.sbpTotalBuy.Width = 90
        '
        'sbpBuyAvgPrc
        '
        Me.sbpBuyAvgPrc.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpBuyAvgPrc.MinWidth = 90
        Me.sbpBuyAvgPrc.Width = 90
        '
        'sbpTotalSell
        '
        Me.sbpTotalSell.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpTotalSell.MinWidth = 90
        Me.sbpTotalSell.Width = 90
        '
        'sbpSellAvgPrc
        '
        Me.sbpSellAvgPrc.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpSellAvgPrc.MinWidth = 90
        Me.sbpSellAvgPrc.Width = 90
        '
        'sbpVWAP
        '
        Me.sbpVWAP.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpVWAP.MinWidth = 90
        Me.sbpVWAP.Width = 90
        '
        'sbpValue
        '
        Me.sbpValue.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpValue.MinWidth = 90
        Me.sbpValue.Width = 90
        '
        'sbpTotal
        '
        Me.sbpTotal.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpTotal.MinWidth = 90
        Me.sbpTotal.Width = 90
        '
        'sbpTotalBuyValue
        '
        Me.sbpTotalBuyValue.MinWidth = 0
        Me.sbpTotalBuyValue.Width = 0
        '
        'sbpTotalSellValue
        '
        Me.sbpTotalSellValue.MinWidth = 0
        Me.sbpTotalSellValue.Width = 0
        '
        'frmListTrades
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1072, 413)
        Me.Controls.Add(Me.pnlSearchResult)
        Me.Controls.Add(Me.pnlSearch)
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.AllowWinStateSave = True
        Me.MyText = "Trade Book"
        Me.Name = "frmListTrades"
        Me.ShowInTaskbar = False
        Me.Text = "Trade Book"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.pnlSearchResult, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlBookType.ResumeLayout(False)
        Me.pnlSearchResult.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        CType(Me.sbpTotalBuy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpBuyAvgPrc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpTotalSell, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpSellAvgPrc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpVWAP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpTotalBuyValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpTotalSellValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents lblBookType As GUI.cmpLabel
    Friend WithEvents pnlBookType As System.Windows.Forms.Panel
    Friend WithEvents pnlSearchResult As GUI.cmpPanel
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents btnModify As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnMarkForIntraday As GUI.cmpButton
    Friend WithEvents btnMarkForDelivery As GUI.cmpButton
    Friend WithEvents btnPrint As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Friend WithEvents lblOrderNumber As GUI.cmpLabel
    Friend WithEvents txtOrderNumber As GUI.cmpTextbox
    Private WithEvents sbpValue As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpVWAP As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpTotalBuy As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpTotalBuyValue As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpBuyAvgPrc As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpTotalSell As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpTotalSellValue As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpSellAvgPrc As System.Windows.Forms.StatusBarPanel
    Friend WithEvents dtpTradeTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTrdTime As GUI.cmpLabel
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents dtpToTradeTime As System.Windows.Forms.DateTimePicker
#End Region

End Class
