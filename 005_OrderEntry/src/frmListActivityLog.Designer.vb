Partial Class frmListActivityLog
    Inherits GUI.cmpForm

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
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents chkRejOrders As System.Windows.Forms.CheckBox
    Friend WithEvents pnlsearchResult As GUI.cmpPanel
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents cmdClose As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents chkAutoRefresh As GUI.cmpCheckbox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents dtpActivityLogTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpActivityLog As System.Windows.Forms.DateTimePicker

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ctlSearchControl = New SearchControl.SearchControl
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.lblTimeTo = New GUI.cmpLabel(Me.components)
        Me.dtActivityTimeLimit = New System.Windows.Forms.DateTimePicker
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.dtpActivityLog = New System.Windows.Forms.DateTimePicker
        Me.chkRejOrders = New System.Windows.Forms.CheckBox
        Me.pnlsearchResult = New GUI.cmpPanel(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedList
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.cmdClose = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.chkAutoRefresh = New GUI.cmpCheckbox(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.pnlsearchResult.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 375)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        '
        'ctlSearchControl
        '
        Me.ctlSearchControl.Account = ""
        Me.ctlSearchControl.Aggregate = False
        Me.ctlSearchControl.BackColor = System.Drawing.SystemColors.Control
        Me.ctlSearchControl.DisableBuyIntra = False
        Me.ctlSearchControl.DisableFields = True
        Me.ctlSearchControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSearchControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSearchControl.Group = True
        Me.ctlSearchControl.Individual = False
        Me.ctlSearchControl.Location = New System.Drawing.Point(0, 8)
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
        Me.ctlSearchControl.ShowExpiryDate = False
        Me.ctlSearchControl.ShowId = False
        Me.ctlSearchControl.ShowInstrumentType = True
        Me.ctlSearchControl.ShowIntraDay = True
        Me.ctlSearchControl.ShowIntraDayBuySell = True
        Me.ctlSearchControl.ShowOptionType = True
        Me.ctlSearchControl.ShowProfile = False
        Me.ctlSearchControl.ShowSegment = True
        Me.ctlSearchControl.ShowSeries = False
        Me.ctlSearchControl.ShowSymbol = True
        Me.ctlSearchControl.ShowUserTypeSelection = True
        Me.ctlSearchControl.Size = New System.Drawing.Size(245, 264)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 0
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.lblTimeTo)
        Me.pnlSearch.Controls.Add(Me.dtActivityTimeLimit)
        Me.pnlSearch.Controls.Add(Me.CmpLabel1)
        Me.pnlSearch.Controls.Add(Me.dtpActivityLog)
        Me.pnlSearch.Controls.Add(Me.chkRejOrders)
        Me.pnlSearch.Controls.Add(Me.ctlSearchControl)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 375)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.TabIndex = 4
        '
        'lblTimeTo
        '
        Me.lblTimeTo.AutoSize = True
        Me.lblTimeTo.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimeTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTimeTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTimeTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeTo.Location = New System.Drawing.Point(8, 320)
        Me.lblTimeTo.Name = "lblTimeTo"
        Me.lblTimeTo.Size = New System.Drawing.Size(17, 16)
        Me.lblTimeTo.SkipBackColorOverride = False
        Me.lblTimeTo.SkipFontOverride = False
        Me.lblTimeTo.SkipForeColorOverride = False
        Me.lblTimeTo.TabIndex = 69
        Me.lblTimeTo.Text = "To"
        '
        'dtActivityTimeLimit
        '
        Me.dtActivityTimeLimit.Checked = False
        Me.dtActivityTimeLimit.CustomFormat = "HH24:MM:SS"
        Me.dtActivityTimeLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtActivityTimeLimit.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtActivityTimeLimit.Location = New System.Drawing.Point(72, 320)
        Me.dtActivityTimeLimit.Name = "dtActivityTimeLimit"
        Me.dtActivityTimeLimit.ShowCheckBox = True
        Me.dtActivityTimeLimit.ShowUpDown = True
        Me.dtActivityTimeLimit.Size = New System.Drawing.Size(136, 20)
        Me.dtActivityTimeLimit.TabIndex = 70
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(3, 296)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(31, 16)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 67
        Me.CmpLabel1.Text = "From"
        '
        'dtpActivityLog
        '
        Me.dtpActivityLog.Checked = False
        Me.dtpActivityLog.CustomFormat = "HH24:MM:SS"
        Me.dtpActivityLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpActivityLog.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpActivityLog.Location = New System.Drawing.Point(72, 296)
        Me.dtpActivityLog.Name = "dtpActivityLog"
        Me.dtpActivityLog.ShowCheckBox = True
        Me.dtpActivityLog.ShowUpDown = True
        Me.dtpActivityLog.Size = New System.Drawing.Size(136, 20)
        Me.dtpActivityLog.TabIndex = 68
        '
        'chkRejOrders
        '
        Me.chkRejOrders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRejOrders.Location = New System.Drawing.Point(4, 274)
        Me.chkRejOrders.Name = "chkRejOrders"
        Me.chkRejOrders.Size = New System.Drawing.Size(120, 16)
        Me.chkRejOrders.TabIndex = 4
        Me.chkRejOrders.Text = "Rejected Orders"
        '
        'pnlsearchResult
        '
        Me.pnlsearchResult.BackColor = System.Drawing.SystemColors.Control
        Me.pnlsearchResult.Controls.Add(Me.ctlInheritedList)
        Me.pnlsearchResult.Controls.Add(Me.pnlButtons)
        Me.pnlsearchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlsearchResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlsearchResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlsearchResult.Location = New System.Drawing.Point(245, 0)
        Me.pnlsearchResult.Name = "pnlsearchResult"
        Me.pnlsearchResult.Size = New System.Drawing.Size(627, 375)
        Me.pnlsearchResult.SkipBackColorOverride = False
        Me.pnlsearchResult.TabIndex = 5
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToLDB = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 19)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(627, 356)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 4
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.cmdClose)
        Me.pnlButtons.Controls.Add(Me.btnFind)
        Me.pnlButtons.Controls.Add(Me.chkAutoRefresh)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(0, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(627, 19)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.TabIndex = 0
        '
        'cmdClose
        '
        Me.cmdClose.ChangeBackGroundImageAtRunTime = False
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdClose.Location = New System.Drawing.Point(162, 0)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.OverrideForeColor = False
        Me.cmdClose.Size = New System.Drawing.Size(64, 19)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "&Close"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(98, 0)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(64, 19)
        Me.btnFind.TabIndex = 4
        Me.btnFind.Text = "&Refresh"
        '
        'chkAutoRefresh
        '
        Me.chkAutoRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoRefresh.Checked = True
        Me.chkAutoRefresh.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoRefresh.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkAutoRefresh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoRefresh.Location = New System.Drawing.Point(0, 0)
        Me.chkAutoRefresh.Name = "chkAutoRefresh"
        Me.chkAutoRefresh.Size = New System.Drawing.Size(98, 19)
        Me.chkAutoRefresh.SkipBackColorOverride = False
        Me.chkAutoRefresh.SkipFontOverride = True
        Me.chkAutoRefresh.SkipForeColorOverride = False
        Me.chkAutoRefresh.TabIndex = 6
        Me.chkAutoRefresh.Text = "Auto Refresh"
        '
        'frmListActivityLog
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(872, 397)
        Me.Controls.Add(Me.pnlsearchResult)
        Me.Controls.Add(Me.pnlSearch)
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.AllowWinStateSave = True
        Me.MyText = "Activity Log"
        Me.Name = "frmListActivityLog"
        Me.ShowInTaskbar = False
        Me.Text = "Activity Log"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.pnlsearchResult, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlsearchResult.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTimeTo As GUI.cmpLabel
    Friend WithEvents dtActivityTimeLimit As System.Windows.Forms.DateTimePicker
End Class
