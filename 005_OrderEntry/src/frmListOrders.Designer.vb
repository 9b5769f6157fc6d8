Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm

    Private components As System.ComponentModel.IContainer
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents lblOrderNumber As GUI.cmpLabel
    Friend WithEvents lblBook As GUI.cmpLabel
    Friend WithEvents lblStatus As GUI.cmpLabel
    Friend WithEvents plnSearchControlExtraControls As GUI.cmpPanel
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnReleaseAll As GUI.cmpButton
    Friend WithEvents btnRelease As GUI.cmpButton
    Friend WithEvents pnlSearchResult As GUI.cmpPanel
    Friend WithEvents pnlTrade As GUI.cmpPanel
    Friend WithEvents pnlSeperator As GUI.cmpPanel
    Friend WithEvents lblTrades As System.Windows.Forms.Label
    Friend WithEvents SplitterDtls As System.Windows.Forms.Splitter
    Friend WithEvents pnlOrder As GUI.cmpPanel
    Friend WithEvents sbpTradesTotal As System.Windows.Forms.StatusBarPanel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmdFind = New GUI.cmpButton(components)
        Me.btnDelete = New GUI.cmpButton(components)
        Me.btnDeleteAll = New GUI.cmpButton(components)
        Me.pnlSearch = New GUI.cmpPanel(components)
        Me.chkShowCombinedBook = New GUI.cmpCheckbox(components)
        Me.txtOrderNumber = New GUI.cmpTextbox(components)
        Me.lblOrderNumber = New GUI.cmpLabel(components)
        Me.cboBookType = New GUI.cmpCombobox(components)
        Me.lblBook = New GUI.cmpLabel(components)
        Me.lblStatus = New GUI.cmpLabel(components)
        Me.cboStatus = New GUI.cmpCombobox(components)
        Me.ctlSearchControl = New SearchControl.SearchControl
        Me.plnSearchControlExtraControls = New GUI.cmpPanel(components)
        Me.lblNote = New System.Windows.Forms.Label
        Me.lblfrmname = New System.Windows.Forms.Label
        Me.btnCancel = New GUI.cmpButton(components)
        Me.btnReleaseAll = New GUI.cmpButton(components)
        Me.btnRelease = New GUI.cmpButton(components)
        Me.btnEditorder = New GUI.cmpButton(components)
        Me.ctlInheritedList = New InheritedList.InheritedList
        Me.pnlSearchResult = New GUI.cmpPanel(components)
        Me.pnlTrade = New GUI.cmpPanel(components)
        Me.ctlTradeInheritedListview = New InheritedList.InheritedList
        Me.pnlSeperator = New GUI.cmpPanel(components)
        Me.lblTrades = New System.Windows.Forms.Label
        Me.SplitterDtls = New System.Windows.Forms.Splitter
        Me.pnlOrder = New GUI.cmpPanel(components)
        Me.sbpTradesTotal = New System.Windows.Forms.StatusBarPanel
        Me.sbpQty = New System.Windows.Forms.StatusBarPanel
        Me.sbpPendingQty = New System.Windows.Forms.StatusBarPanel
        Me.sbpValue = New System.Windows.Forms.StatusBarPanel
        Me.sbpTradedValue = New System.Windows.Forms.StatusBarPanel
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.plnSearchControlExtraControls.SuspendLayout()
        Me.pnlSearchResult.SuspendLayout()
        Me.pnlTrade.SuspendLayout()
        Me.pnlSeperator.SuspendLayout()
        Me.pnlOrder.SuspendLayout()
        CType(Me.sbpTradesTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpPendingQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpTradedValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbpTotal
        '
        Me.sbpTotal.Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.sbpTotal.MinWidth = 100
        Me.sbpTotal.Width = 100
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 222)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpTradesTotal, Me.sbpQty, Me.sbpPendingQty, Me.sbpValue, Me.sbpTradedValue})
        Me.sbarStatusBar.Size = New System.Drawing.Size(872, 13)
        Me.sbarStatusBar.TabIndex = 6
        Me.sbarStatusBar.Visible = True
        '
        'cmdFind
        '
        Me.cmdFind.ChangeBackGroundImageAtRunTime = False
        Me.cmdFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdFind.Location = New System.Drawing.Point(0, 0)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.OverrideForeColor = False
        Me.cmdFind.Size = New System.Drawing.Size(65, 18)
        Me.cmdFind.TabIndex = 0
        Me.cmdFind.Text = "Refresh"
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.Location = New System.Drawing.Point(325, 0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.OverrideForeColor = False
        Me.btnDelete.Size = New System.Drawing.Size(65, 18)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "Cancel"
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.ChangeBackGroundImageAtRunTime = False
        Me.btnDeleteAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDeleteAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDeleteAll.Location = New System.Drawing.Point(260, 0)
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.OverrideForeColor = False
        Me.btnDeleteAll.Size = New System.Drawing.Size(65, 18)
        Me.btnDeleteAll.TabIndex = 4
        Me.btnDeleteAll.Text = "Cancel All"
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.chkShowCombinedBook)
        Me.pnlSearch.Controls.Add(Me.txtOrderNumber)
        Me.pnlSearch.Controls.Add(Me.lblOrderNumber)
        Me.pnlSearch.Controls.Add(Me.cboBookType)
        Me.pnlSearch.Controls.Add(Me.lblBook)
        Me.pnlSearch.Controls.Add(Me.lblStatus)
        Me.pnlSearch.Controls.Add(Me.cboStatus)
        Me.pnlSearch.Controls.Add(Me.ctlSearchControl)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 222)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.TabIndex = 0
        '
        'chkShowCombinedBook
        '
        Me.chkShowCombinedBook.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowCombinedBook.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowCombinedBook.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowCombinedBook.Location = New System.Drawing.Point(8, 334)
        Me.chkShowCombinedBook.Name = "chkShowCombinedBook"
        Me.chkShowCombinedBook.Size = New System.Drawing.Size(152, 15)
        Me.chkShowCombinedBook.SkipBackColorOverride = False
        Me.chkShowCombinedBook.SkipFontOverride = False
        Me.chkShowCombinedBook.SkipForeColorOverride = False
        Me.chkShowCombinedBook.TabIndex = 18
        Me.chkShowCombinedBook.Text = "Show Executed Orders"
        '
        'txtOrderNumber
        '
        Me.txtOrderNumber.BackColor = System.Drawing.Color.White
        Me.txtOrderNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrderNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOrderNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOrderNumber.Location = New System.Drawing.Point(60, 312)
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.Size = New System.Drawing.Size(132, 20)
        Me.txtOrderNumber.TabIndex = 17
        Me.txtOrderNumber.Text = ""
        '
        'lblOrderNumber
        '
        Me.lblOrderNumber.AutoSize = True
        Me.lblOrderNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrderNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrderNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrderNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrderNumber.Location = New System.Drawing.Point(8, 312)
        Me.lblOrderNumber.Name = "lblOrderNumber"
        Me.lblOrderNumber.Size = New System.Drawing.Size(47, 16)
        Me.lblOrderNumber.SkipBackColorOverride = False
        Me.lblOrderNumber.SkipFontOverride = False
        Me.lblOrderNumber.SkipForeColorOverride = False
        Me.lblOrderNumber.TabIndex = 16
        Me.lblOrderNumber.Text = "Ord. No."
        '
        'cboBookType
        '
        Me.cboBookType.BackColor = System.Drawing.Color.White
        Me.cboBookType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBookType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBookType.Location = New System.Drawing.Point(60, 267)
        Me.cboBookType.Name = "cboBookType"
        Me.cboBookType.Size = New System.Drawing.Size(132, 21)
        Me.cboBookType.TabIndex = 13
        '
        'lblBook
        '
        Me.lblBook.AutoSize = True
        Me.lblBook.BackColor = System.Drawing.SystemColors.Control
        Me.lblBook.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBook.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBook.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBook.Location = New System.Drawing.Point(2, 267)
        Me.lblBook.Name = "lblBook"
        Me.lblBook.Size = New System.Drawing.Size(55, 16)
        Me.lblBook.SkipBackColorOverride = False
        Me.lblBook.SkipFontOverride = False
        Me.lblBook.SkipForeColorOverride = False
        Me.lblBook.TabIndex = 12
        Me.lblBook.Text = "BookType"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(4, 290)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(36, 16)
        Me.lblStatus.SkipBackColorOverride = False
        Me.lblStatus.SkipFontOverride = False
        Me.lblStatus.SkipForeColorOverride = False
        Me.lblStatus.TabIndex = 14
        Me.lblStatus.Text = "Status"
        '
        'cboStatus
        '
        Me.cboStatus.BackColor = System.Drawing.Color.White
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboStatus.Location = New System.Drawing.Point(60, 290)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(132, 21)
        Me.cboStatus.TabIndex = 15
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
        Me.ctlSearchControl.ShowOptionType = True
        Me.ctlSearchControl.ShowProfile = False
        Me.ctlSearchControl.ShowSegment = True
        Me.ctlSearchControl.ShowSeries = True
        Me.ctlSearchControl.ShowSymbol = True
        Me.ctlSearchControl.ShowUserTypeSelection = True
        Me.ctlSearchControl.Size = New System.Drawing.Size(245, 262)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 0
        '
        'plnSearchControlExtraControls
        '
        Me.plnSearchControlExtraControls.BackColor = System.Drawing.SystemColors.Control
        Me.plnSearchControlExtraControls.Controls.Add(Me.lblNote)
        Me.plnSearchControlExtraControls.Controls.Add(Me.lblfrmname)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnCancel)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnDelete)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnDeleteAll)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnReleaseAll)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnRelease)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnEditorder)
        Me.plnSearchControlExtraControls.Controls.Add(Me.cmdFind)
        Me.plnSearchControlExtraControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.plnSearchControlExtraControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.plnSearchControlExtraControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.plnSearchControlExtraControls.Location = New System.Drawing.Point(0, 0)
        Me.plnSearchControlExtraControls.Name = "plnSearchControlExtraControls"
        Me.plnSearchControlExtraControls.Size = New System.Drawing.Size(627, 18)
        Me.plnSearchControlExtraControls.SkipBackColorOverride = False
        Me.plnSearchControlExtraControls.TabIndex = 0
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.Maroon
        Me.lblNote.Location = New System.Drawing.Point(455, 0)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(345, 16)
        Me.lblNote.TabIndex = 17
        Me.lblNote.Text = "COLUMN REPOSITIONING will only take place after ""Save Setting"""
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblfrmname
        '
        Me.lblfrmname.AutoSize = True
        Me.lblfrmname.BackColor = System.Drawing.Color.Transparent
        Me.lblfrmname.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblfrmname.Location = New System.Drawing.Point(563, 0)
        Me.lblfrmname.Name = "lblfrmname"
        Me.lblfrmname.Size = New System.Drawing.Size(64, 16)
        Me.lblfrmname.TabIndex = 15
        Me.lblfrmname.Text = "Order Book"
        Me.lblfrmname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(390, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(65, 18)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Close"
        '
        'btnReleaseAll
        '
        Me.btnReleaseAll.ChangeBackGroundImageAtRunTime = False
        Me.btnReleaseAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnReleaseAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReleaseAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnReleaseAll.Location = New System.Drawing.Point(195, 0)
        Me.btnReleaseAll.Name = "btnReleaseAll"
        Me.btnReleaseAll.OverrideForeColor = False
        Me.btnReleaseAll.Size = New System.Drawing.Size(65, 18)
        Me.btnReleaseAll.TabIndex = 3
        Me.btnReleaseAll.Text = "ReleaseAll"
        Me.btnReleaseAll.Visible = False
        '
        'btnRelease
        '
        Me.btnRelease.ChangeBackGroundImageAtRunTime = False
        Me.btnRelease.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRelease.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRelease.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRelease.Location = New System.Drawing.Point(130, 0)
        Me.btnRelease.Name = "btnRelease"
        Me.btnRelease.OverrideForeColor = False
        Me.btnRelease.Size = New System.Drawing.Size(65, 18)
        Me.btnRelease.TabIndex = 2
        Me.btnRelease.Text = "Release"
        Me.btnRelease.Visible = False
        '
        'btnEditorder
        '
        Me.btnEditorder.ChangeBackGroundImageAtRunTime = False
        Me.btnEditorder.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnEditorder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditorder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEditorder.Location = New System.Drawing.Point(65, 0)
        Me.btnEditorder.Name = "btnEditorder"
        Me.btnEditorder.OverrideForeColor = False
        Me.btnEditorder.Size = New System.Drawing.Size(65, 18)
        Me.btnEditorder.TabIndex = 1
        Me.btnEditorder.Text = "Modify"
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
        Me.ctlInheritedList.LabelEdit = True
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 0)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "4"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(627, 101)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 2
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlSearchResult
        '
        Me.pnlSearchResult.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearchResult.Controls.Add(Me.pnlTrade)
        Me.pnlSearchResult.Controls.Add(Me.SplitterDtls)
        Me.pnlSearchResult.Controls.Add(Me.pnlOrder)
        Me.pnlSearchResult.Controls.Add(Me.plnSearchControlExtraControls)
        Me.pnlSearchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearchResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearchResult.Location = New System.Drawing.Point(245, 0)
        Me.pnlSearchResult.Name = "pnlSearchResult"
        Me.pnlSearchResult.Size = New System.Drawing.Size(627, 222)
        Me.pnlSearchResult.SkipBackColorOverride = False
        Me.pnlSearchResult.TabIndex = 1
        '
        'pnlTrade
        '
        Me.pnlTrade.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTrade.Controls.Add(Me.ctlTradeInheritedListview)
        Me.pnlTrade.Controls.Add(Me.pnlSeperator)
        Me.pnlTrade.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTrade.Location = New System.Drawing.Point(0, 124)
        Me.pnlTrade.Name = "pnlTrade"
        Me.pnlTrade.Size = New System.Drawing.Size(627, 98)
        Me.pnlTrade.SkipBackColorOverride = False
        Me.pnlTrade.TabIndex = 3
        Me.pnlTrade.Visible = False
        '
        'ctlTradeInheritedListview
        '
        Me.ctlTradeInheritedListview.AllowColumnReorder = True
        Me.ctlTradeInheritedListview.AllowTextFileSaveOption = False
        Me.ctlTradeInheritedListview.AutoAdjustSize = False
        Me.ctlTradeInheritedListview.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlTradeInheritedListview.ControlIndex = CType(1, Short)
        Me.ctlTradeInheritedListview.DisableRightClick = False
        Me.ctlTradeInheritedListview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlTradeInheritedListview.FetchNSaveToLDB = False
        Me.ctlTradeInheritedListview.ForeColor = System.Drawing.Color.Black
        Me.ctlTradeInheritedListview.FullRowSelect = True
        Me.ctlTradeInheritedListview.HideSelection = False
        Me.ctlTradeInheritedListview.LabelEdit = True
        Me.ctlTradeInheritedListview.Location = New System.Drawing.Point(0, 15)
        Me.ctlTradeInheritedListview.Name = "ctlTradeInheritedListview"
        Me.ctlTradeInheritedListview.SaveCheckBoxColumn = False
        Me.ctlTradeInheritedListview.ScreenId = "5"
        Me.ctlTradeInheritedListview.ShowGetColumnsWidth = False
        Me.ctlTradeInheritedListview.ShowSaveSettings = True
        Me.ctlTradeInheritedListview.ShowSaveToTextFile = True
        Me.ctlTradeInheritedListview.ShowSelectColumns = True
        Me.ctlTradeInheritedListview.Size = New System.Drawing.Size(627, 83)
        Me.ctlTradeInheritedListview.stopFlicker = False
        Me.ctlTradeInheritedListview.TabIndex = 3
        Me.ctlTradeInheritedListview.Title = ""
        Me.ctlTradeInheritedListview.TotalIncluded = False
        Me.ctlTradeInheritedListview.View = System.Windows.Forms.View.Details
        '
        'pnlSeperator
        '
        Me.pnlSeperator.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSeperator.Controls.Add(Me.lblTrades)
        Me.pnlSeperator.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSeperator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSeperator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSeperator.Location = New System.Drawing.Point(0, 0)
        Me.pnlSeperator.Name = "pnlSeperator"
        Me.pnlSeperator.Size = New System.Drawing.Size(627, 15)
        Me.pnlSeperator.SkipBackColorOverride = False
        Me.pnlSeperator.TabIndex = 14
        Me.pnlSeperator.Visible = False
        '
        'lblTrades
        '
        Me.lblTrades.AutoSize = True
        Me.lblTrades.BackColor = System.Drawing.Color.Transparent
        Me.lblTrades.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblTrades.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTrades.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrades.Location = New System.Drawing.Point(495, 0)
        Me.lblTrades.Name = "lblTrades"
        Me.lblTrades.Size = New System.Drawing.Size(132, 16)
        Me.lblTrades.TabIndex = 0
        Me.lblTrades.Text = "Executed Orders/Trades"
        '
        'SplitterDtls
        '
        Me.SplitterDtls.BackColor = System.Drawing.SystemColors.GrayText
        Me.SplitterDtls.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitterDtls.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterDtls.Location = New System.Drawing.Point(0, 119)
        Me.SplitterDtls.Name = "SplitterDtls"
        Me.SplitterDtls.Size = New System.Drawing.Size(627, 5)
        Me.SplitterDtls.TabIndex = 13
        Me.SplitterDtls.TabStop = False
        '
        'pnlOrder
        '
        Me.pnlOrder.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOrder.Controls.Add(Me.ctlInheritedList)
        Me.pnlOrder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlOrder.Location = New System.Drawing.Point(0, 18)
        Me.pnlOrder.Name = "pnlOrder"
        Me.pnlOrder.Size = New System.Drawing.Size(627, 101)
        Me.pnlOrder.SkipBackColorOverride = False
        Me.pnlOrder.TabIndex = 1
        '
        'sbpTradesTotal
        '
        Me.sbpTradesTotal.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpTradesTotal.MinWidth = 100
        '
        'sbpQty
        '
        Me.sbpQty.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpQty.MinWidth = 100
        '
        'sbpPendingQty
        '
        Me.sbpPendingQty.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpPendingQty.MinWidth = 120
        Me.sbpPendingQty.Width = 120
        '
        'sbpValue
        '
        Me.sbpValue.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpValue.MinWidth = 100
        '
        'sbpTradedValue
        '
        Me.sbpTradedValue.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpTradedValue.MinWidth = 120
        Me.sbpTradedValue.Width = 120
        '
        'frmListOrders
        '
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(872, 235)
        Me.Controls.Add(Me.pnlSearchResult)
        Me.Controls.Add(Me.pnlSearch)
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Order Book"
        Me.Name = "frmListOrders"
        Me.ShowInTaskbar = False
        Me.Text = "Order Book"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.pnlSearchResult, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.plnSearchControlExtraControls.ResumeLayout(False)
        Me.pnlSearchResult.ResumeLayout(False)
        Me.pnlTrade.ResumeLayout(False)
        Me.pnlSeperator.ResumeLayout(False)
        Me.pnlOrder.ResumeLayout(False)
        CType(Me.sbpTradesTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpPendingQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpTradedValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
