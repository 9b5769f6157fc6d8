Imports Constants
Imports Utilities
Imports System.Data.OleDb
Imports MyColorConfiguration
Imports System.ComponentModel
Imports System.Drawing

Partial Public Class frmMypf
    Inherits GUI.cmpForm
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblMyPF = New GUI.cmpLabel(components)
        Me.pnlSearch = New GUI.cmpPanel(components)
        Me.btnScriptdelete = New GUI.cmpButton(components)
        Me.btnDelete = New GUI.cmpButton(components)
        Me.cmbMarket = New GUI.cmpCombobox(components)
        Me.lblMarket = New GUI.cmpLabel(components)
        Me.btnAdd = New GUI.cmpButton(components)
        Me.btnModify = New GUI.cmpButton(components)
        Me.btnSell = New GUI.cmpButton(components)
        Me.btnMbp = New GUI.cmpButton(components)
        Me.btnBuy = New GUI.cmpButton(components)
        Me.todate = New System.Windows.Forms.DateTimePicker
        Me.frmdate = New System.Windows.Forms.DateTimePicker
        Me.lblExchange = New GUI.cmpLabel(components)
        Me.cmbExchange = New GUI.cmpCombobox(components)
        Me.lblPFType = New GUI.cmpLabel(components)
        Me.cmbPFType = New GUI.cmpCombobox(components)
        Me.lblCc = New GUI.cmpLabel(components)
        Me.lblFrmdate = New GUI.cmpLabel(components)
        Me.lblTodate = New GUI.cmpLabel(components)
        Me.btnRefresh = New GUI.cmpButton(components)
        Me.btnClose = New GUI.cmpButton(components)
        Me.ctlBackOffice = New LoginBackOfficeIdControl.BackOffice
        Me.btnEdit = New GUI.cmpButton(components)
        Me.ctlInheritedList = New InheritedList.InheritedList
        Me.mnuRightClick = New System.Windows.Forms.ContextMenu
        Me.mntExportAsCSV = New System.Windows.Forms.MenuItem
        Me.pnlAdd = New GUI.cmpPanel(components)
        Me.btnPnlclose = New GUI.cmpButton(components)
        Me.btnScrpitmodify = New GUI.cmpButton(components)
        Me.btnScriptadd = New GUI.cmpButton(components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.pnlSecuritySearch = New GUI.cmpPanel(components)
        Me.btnSecuritySearch = New System.Windows.Forms.Button
        Me.CmpPanel1 = New GUI.cmpPanel(components)
        Me.txtSaudaDate = New System.Windows.Forms.DateTimePicker
        Me.lblDate = New GUI.cmpLabel(components)
        Me.pnlPrice = New GUI.cmpPanel(components)
        Me.txtPrice = New GUI.AutoCompleteTextBox
        Me.lblPrice = New GUI.cmpLabel(components)
        Me.pnlQty = New GUI.cmpPanel(components)
        Me.txtQty = New GUI.AutoCompleteTextBox
        Me.lblQty = New GUI.cmpLabel(components)
        Me.pnlBuySell = New GUI.cmpPanel(components)
        Me.cboBUYSELL = New GUI.cmpCombobox(components)
        Me.lblBuySell = New GUI.cmpLabel(components)
        Me.pnlSeries = New GUI.cmpPanel(components)
        Me.cboSeries = New GUI.cmpCombobox(components)
        Me.lblSeries = New GUI.cmpLabel(components)
        Me.pnlSymbol = New GUI.cmpPanel(components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.lblSymbol = New GUI.cmpLabel(components)
        Me.pnlExchange = New GUI.cmpPanel(components)
        Me.cboExchange = New GUI.cmpCombobox(components)
        Me.CmpLabel1 = New GUI.cmpLabel(components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.pnlAdd.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlSecuritySearch.SuspendLayout()
        Me.CmpPanel1.SuspendLayout()
        Me.pnlPrice.SuspendLayout()
        Me.pnlQty.SuspendLayout()
        Me.pnlBuySell.SuspendLayout()
        Me.pnlSeries.SuspendLayout()
        Me.pnlSymbol.SuspendLayout()
        Me.pnlExchange.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 344)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(888, 16)
        '
        'lblMyPF
        '
        Me.lblMyPF.AutoSize = True
        Me.lblMyPF.BackColor = System.Drawing.SystemColors.Control
        Me.lblMyPF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMyPF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMyPF.Location = New System.Drawing.Point(385, 10)
        Me.lblMyPF.Name = "lblMyPF"
        Me.lblMyPF.Size = New System.Drawing.Size(92, 16)
        Me.lblMyPF.SkipBackColorOverride = False
        Me.lblMyPF.SkipFontOverride = True
        Me.lblMyPF.SkipForeColorOverride = False
        Me.lblMyPF.TabIndex = 17
        Me.lblMyPF.Text = "MY PORTFOLIO"
        Me.lblMyPF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearch.Controls.Add(Me.btnScriptdelete)
        Me.pnlSearch.Controls.Add(Me.btnDelete)
        Me.pnlSearch.Controls.Add(Me.cmbMarket)
        Me.pnlSearch.Controls.Add(Me.lblMarket)
        Me.pnlSearch.Controls.Add(Me.btnAdd)
        Me.pnlSearch.Controls.Add(Me.btnModify)
        Me.pnlSearch.Controls.Add(Me.btnSell)
        Me.pnlSearch.Controls.Add(Me.btnMbp)
        Me.pnlSearch.Controls.Add(Me.btnBuy)
        Me.pnlSearch.Controls.Add(Me.todate)
        Me.pnlSearch.Controls.Add(Me.frmdate)
        Me.pnlSearch.Controls.Add(Me.lblExchange)
        Me.pnlSearch.Controls.Add(Me.cmbExchange)
        Me.pnlSearch.Controls.Add(Me.lblPFType)
        Me.pnlSearch.Controls.Add(Me.cmbPFType)
        Me.pnlSearch.Controls.Add(Me.lblCc)
        Me.pnlSearch.Controls.Add(Me.lblFrmdate)
        Me.pnlSearch.Controls.Add(Me.lblTodate)
        Me.pnlSearch.Controls.Add(Me.btnRefresh)
        Me.pnlSearch.Controls.Add(Me.btnClose)
        Me.pnlSearch.Controls.Add(Me.lblMyPF)
        Me.pnlSearch.Controls.Add(Me.ctlBackOffice)
        Me.pnlSearch.Controls.Add(Me.btnEdit)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 19)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(888, 125)
        Me.pnlSearch.SkipBackColorOverride = False
        Me.pnlSearch.TabIndex = 99
        '
        'btnScriptdelete
        '
        Me.btnScriptdelete.ChangeBackGroundImageAtRunTime = False
        Me.btnScriptdelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnScriptdelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnScriptdelete.Location = New System.Drawing.Point(808, 88)
        Me.btnScriptdelete.Name = "btnScriptdelete"
        Me.btnScriptdelete.OverrideForeColor = False
        Me.btnScriptdelete.Size = New System.Drawing.Size(68, 20)
        Me.btnScriptdelete.TabIndex = 14
        Me.btnScriptdelete.Text = "&Delete"
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.Location = New System.Drawing.Point(808, 88)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.OverrideForeColor = False
        Me.btnDelete.Size = New System.Drawing.Size(68, 20)
        Me.btnDelete.TabIndex = 28
        Me.btnDelete.Text = "&Delete"
        '
        'cmbMarket
        '
        Me.cmbMarket.BackColor = System.Drawing.Color.White
        Me.cmbMarket.DisplayMember = "1"
        Me.cmbMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMarket.Items.AddRange(New Object() {"Cash", "Future ", "Options"})
        Me.cmbMarket.Location = New System.Drawing.Point(400, 40)
        Me.cmbMarket.Name = "cmbMarket"
        Me.cmbMarket.Size = New System.Drawing.Size(78, 21)
        Me.cmbMarket.TabIndex = 2
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(328, 40)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(39, 16)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 26
        Me.lblMarket.Text = "Market"
        Me.lblMarket.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(647, 88)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(68, 20)
        Me.btnAdd.TabIndex = 12
        Me.btnAdd.Text = "&Add"
        '
        'btnModify
        '
        Me.btnModify.ChangeBackGroundImageAtRunTime = False
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnModify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnModify.Location = New System.Drawing.Point(728, 24)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.OverrideForeColor = False
        Me.btnModify.Size = New System.Drawing.Size(68, 20)
        Me.btnModify.TabIndex = 7
        Me.btnModify.Text = "&Modify"
        '
        'btnSell
        '
        Me.btnSell.ChangeBackGroundImageAtRunTime = False
        Me.btnSell.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSell.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSell.Location = New System.Drawing.Point(728, 56)
        Me.btnSell.Name = "btnSell"
        Me.btnSell.OverrideForeColor = False
        Me.btnSell.Size = New System.Drawing.Size(67, 20)
        Me.btnSell.TabIndex = 10
        Me.btnSell.Text = "&Sell"
        '
        'btnMbp
        '
        Me.btnMbp.ChangeBackGroundImageAtRunTime = False
        Me.btnMbp.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnMbp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMbp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnMbp.Location = New System.Drawing.Point(808, 56)
        Me.btnMbp.Name = "btnMbp"
        Me.btnMbp.OverrideForeColor = False
        Me.btnMbp.Size = New System.Drawing.Size(67, 20)
        Me.btnMbp.TabIndex = 11
        Me.btnMbp.Text = "&MBP"
        '
        'btnBuy
        '
        Me.btnBuy.ChangeBackGroundImageAtRunTime = False
        Me.btnBuy.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBuy.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnBuy.Location = New System.Drawing.Point(648, 56)
        Me.btnBuy.Name = "btnBuy"
        Me.btnBuy.OverrideForeColor = False
        Me.btnBuy.Size = New System.Drawing.Size(67, 20)
        Me.btnBuy.TabIndex = 9
        Me.btnBuy.Text = "&Buy"
        '
        'todate
        '
        Me.todate.CustomFormat = "dd/MM/yyyy"
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.todate.Location = New System.Drawing.Point(232, 80)
        Me.todate.Name = "todate"
        Me.todate.Size = New System.Drawing.Size(96, 20)
        Me.todate.TabIndex = 4
        Me.todate.Value = New Date(2008, 4, 28, 0, 0, 0, 0)
        '
        'frmdate
        '
        Me.frmdate.CustomFormat = "dd/MM/yyyy"
        Me.frmdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.frmdate.Location = New System.Drawing.Point(72, 80)
        Me.frmdate.Name = "frmdate"
        Me.frmdate.Size = New System.Drawing.Size(96, 20)
        Me.frmdate.TabIndex = 3
        Me.frmdate.Value = New Date(2008, 4, 28, 0, 0, 0, 0)
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(176, 40)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 16)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 17
        Me.lblExchange.Text = "Exchange"
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbExchange
        '
        Me.cmbExchange.BackColor = System.Drawing.Color.White
        Me.cmbExchange.DisplayMember = "1"
        Me.cmbExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbExchange.Items.AddRange(New Object() {"BSE", "NORVEVO", "ALL"})
        Me.cmbExchange.Location = New System.Drawing.Point(232, 40)
        Me.cmbExchange.Name = "cmbExchange"
        Me.cmbExchange.Size = New System.Drawing.Size(78, 21)
        Me.cmbExchange.TabIndex = 1
        '
        'lblPFType
        '
        Me.lblPFType.AutoSize = True
        Me.lblPFType.BackColor = System.Drawing.SystemColors.Control
        Me.lblPFType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPFType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPFType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPFType.Location = New System.Drawing.Point(328, 80)
        Me.lblPFType.Name = "lblPFType"
        Me.lblPFType.Size = New System.Drawing.Size(70, 16)
        Me.lblPFType.SkipBackColorOverride = False
        Me.lblPFType.SkipFontOverride = False
        Me.lblPFType.SkipForeColorOverride = False
        Me.lblPFType.TabIndex = 17
        Me.lblPFType.Text = "Portfolio type"
        Me.lblPFType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbPFType
        '
        Me.cmbPFType.BackColor = System.Drawing.Color.White
        Me.cmbPFType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPFType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbPFType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbPFType.Items.AddRange(New Object() {"Current Holdings", "Zero Holdings", "Negative Holdings"})
        Me.cmbPFType.Location = New System.Drawing.Point(400, 80)
        Me.cmbPFType.Name = "cmbPFType"
        Me.cmbPFType.Size = New System.Drawing.Size(102, 21)
        Me.cmbPFType.TabIndex = 5
        '
        'lblCc
        '
        Me.lblCc.AutoSize = True
        Me.lblCc.BackColor = System.Drawing.SystemColors.Control
        Me.lblCc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCc.Location = New System.Drawing.Point(8, 40)
        Me.lblCc.Name = "lblCc"
        Me.lblCc.Size = New System.Drawing.Size(63, 16)
        Me.lblCc.SkipBackColorOverride = False
        Me.lblCc.SkipFontOverride = False
        Me.lblCc.SkipForeColorOverride = False
        Me.lblCc.TabIndex = 17
        Me.lblCc.Text = "Client Code"
        Me.lblCc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFrmdate
        '
        Me.lblFrmdate.AutoSize = True
        Me.lblFrmdate.BackColor = System.Drawing.SystemColors.Control
        Me.lblFrmdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFrmdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFrmdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFrmdate.Location = New System.Drawing.Point(8, 80)
        Me.lblFrmdate.Name = "lblFrmdate"
        Me.lblFrmdate.Size = New System.Drawing.Size(58, 16)
        Me.lblFrmdate.SkipBackColorOverride = False
        Me.lblFrmdate.SkipFontOverride = False
        Me.lblFrmdate.SkipForeColorOverride = False
        Me.lblFrmdate.TabIndex = 17
        Me.lblFrmdate.Text = "From Date"
        Me.lblFrmdate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTodate
        '
        Me.lblTodate.AutoSize = True
        Me.lblTodate.BackColor = System.Drawing.SystemColors.Control
        Me.lblTodate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTodate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTodate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTodate.Location = New System.Drawing.Point(176, 80)
        Me.lblTodate.Name = "lblTodate"
        Me.lblTodate.Size = New System.Drawing.Size(44, 16)
        Me.lblTodate.SkipBackColorOverride = False
        Me.lblTodate.SkipFontOverride = False
        Me.lblTodate.SkipForeColorOverride = False
        Me.lblTodate.TabIndex = 17
        Me.lblTodate.Text = "To Date"
        Me.lblTodate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRefresh
        '
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(648, 24)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(68, 20)
        Me.btnRefresh.TabIndex = 6
        Me.btnRefresh.Text = "&Refresh"
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(808, 24)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(67, 20)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "&Close"
        '
        'ctlBackOffice
        '
        Me.ctlBackOffice.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOffice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOffice.Location = New System.Drawing.Point(72, 40)
        Me.ctlBackOffice.LoginDetails = Nothing
        Me.ctlBackOffice.Name = "ctlBackOffice"
        Me.ctlBackOffice.ShowAccountPrefix = False
        Me.ctlBackOffice.Size = New System.Drawing.Size(96, 20)
        Me.ctlBackOffice.SkipOverride = False
        Me.ctlBackOffice.TabIndex = 0
        Me.ctlBackOffice.UserId = 0
        '
        'btnEdit
        '
        Me.btnEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.Location = New System.Drawing.Point(728, 88)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.OverrideForeColor = False
        Me.btnEdit.Size = New System.Drawing.Size(68, 20)
        Me.btnEdit.TabIndex = 13
        Me.btnEdit.Text = "&Edit"
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.CheckBoxes = True
        Me.ctlInheritedList.ContextMenu = Me.mnuRightClick
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = True
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToLDB = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 144)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = Nothing
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(888, 200)
        Me.ctlInheritedList.TabIndex = 93
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'mnuRightClick
        '
        Me.mnuRightClick.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntExportAsCSV})
        '
        'mntExportAsCSV
        '
        Me.mntExportAsCSV.Index = 0
        Me.mntExportAsCSV.Text = "Export as CSV"
        '
        'pnlAdd
        '
        Me.pnlAdd.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAdd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAdd.Controls.Add(Me.btnPnlclose)
        Me.pnlAdd.Controls.Add(Me.btnScrpitmodify)
        Me.pnlAdd.Controls.Add(Me.btnScriptadd)
        Me.pnlAdd.Controls.Add(Me.Panel1)
        Me.pnlAdd.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAdd.Location = New System.Drawing.Point(0, 294)
        Me.pnlAdd.Name = "pnlAdd"
        Me.pnlAdd.Size = New System.Drawing.Size(888, 50)
        Me.pnlAdd.SkipBackColorOverride = False
        Me.pnlAdd.TabIndex = 101
        '
        'btnPnlclose
        '
        Me.btnPnlclose.ChangeBackGroundImageAtRunTime = False
        Me.btnPnlclose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPnlclose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPnlclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPnlclose.Location = New System.Drawing.Point(824, 24)
        Me.btnPnlclose.Name = "btnPnlclose"
        Me.btnPnlclose.OverrideForeColor = False
        Me.btnPnlclose.Size = New System.Drawing.Size(48, 20)
        Me.btnPnlclose.TabIndex = 28
        Me.btnPnlclose.Text = "&Close"
        '
        'btnScrpitmodify
        '
        Me.btnScrpitmodify.ChangeBackGroundImageAtRunTime = False
        Me.btnScrpitmodify.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnScrpitmodify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnScrpitmodify.Location = New System.Drawing.Point(824, 0)
        Me.btnScrpitmodify.Name = "btnScrpitmodify"
        Me.btnScrpitmodify.OverrideForeColor = False
        Me.btnScrpitmodify.Size = New System.Drawing.Size(56, 20)
        Me.btnScrpitmodify.TabIndex = 27
        Me.btnScrpitmodify.Text = "&Modify"
        '
        'btnScriptadd
        '
        Me.btnScriptadd.ChangeBackGroundImageAtRunTime = False
        Me.btnScriptadd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnScriptadd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnScriptadd.Location = New System.Drawing.Point(832, 0)
        Me.btnScriptadd.Name = "btnScriptadd"
        Me.btnScriptadd.OverrideForeColor = False
        Me.btnScriptadd.Size = New System.Drawing.Size(40, 20)
        Me.btnScriptadd.TabIndex = 24
        Me.btnScriptadd.Text = "&Add"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pnlSecuritySearch)
        Me.Panel1.Controls.Add(Me.CmpPanel1)
        Me.Panel1.Controls.Add(Me.pnlPrice)
        Me.Panel1.Controls.Add(Me.pnlQty)
        Me.Panel1.Controls.Add(Me.pnlBuySell)
        Me.Panel1.Controls.Add(Me.pnlSeries)
        Me.Panel1.Controls.Add(Me.pnlSymbol)
        Me.Panel1.Controls.Add(Me.pnlExchange)
        Me.Panel1.Location = New System.Drawing.Point(0, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(848, 30)
        Me.Panel1.TabIndex = 0
        '
        'pnlSecuritySearch
        '
        Me.pnlSecuritySearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSecuritySearch.Controls.Add(Me.btnSecuritySearch)
        Me.pnlSecuritySearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSecuritySearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSecuritySearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSecuritySearch.Location = New System.Drawing.Point(792, 0)
        Me.pnlSecuritySearch.Name = "pnlSecuritySearch"
        Me.pnlSecuritySearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlSecuritySearch.Size = New System.Drawing.Size(32, 30)
        Me.pnlSecuritySearch.SkipBackColorOverride = False
        Me.pnlSecuritySearch.TabIndex = 18
        '
        'btnSecuritySearch
        '
        Me.btnSecuritySearch.Location = New System.Drawing.Point(6, 7)
        Me.btnSecuritySearch.Name = "btnSecuritySearch"
        Me.btnSecuritySearch.Size = New System.Drawing.Size(20, 23)
        Me.btnSecuritySearch.TabIndex = 2
        Me.btnSecuritySearch.Text = "+"
        '
        'CmpPanel1
        '
        Me.CmpPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel1.Controls.Add(Me.txtSaudaDate)
        Me.CmpPanel1.Controls.Add(Me.lblDate)
        Me.CmpPanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.CmpPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel1.Location = New System.Drawing.Point(648, 0)
        Me.CmpPanel1.Name = "CmpPanel1"
        Me.CmpPanel1.Size = New System.Drawing.Size(144, 30)
        Me.CmpPanel1.SkipBackColorOverride = False
        Me.CmpPanel1.TabIndex = 17
        '
        'txtSaudaDate
        '
        Me.txtSaudaDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtSaudaDate.Location = New System.Drawing.Point(40, 7)
        Me.txtSaudaDate.Name = "txtSaudaDate"
        Me.txtSaudaDate.Size = New System.Drawing.Size(96, 20)
        Me.txtSaudaDate.TabIndex = 5
        Me.txtSaudaDate.Value = New Date(2008, 4, 28, 0, 0, 0, 0)
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate.Location = New System.Drawing.Point(5, 7)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(28, 16)
        Me.lblDate.SkipBackColorOverride = False
        Me.lblDate.SkipFontOverride = False
        Me.lblDate.SkipForeColorOverride = False
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Date"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPrice
        '
        Me.pnlPrice.BackColor = System.Drawing.SystemColors.Control
        Me.pnlPrice.Controls.Add(Me.txtPrice)
        Me.pnlPrice.Controls.Add(Me.lblPrice)
        Me.pnlPrice.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlPrice.Location = New System.Drawing.Point(552, 0)
        Me.pnlPrice.Name = "pnlPrice"
        Me.pnlPrice.Size = New System.Drawing.Size(96, 30)
        Me.pnlPrice.SkipBackColorOverride = False
        Me.pnlPrice.TabIndex = 16
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.White
        Me.txtPrice.Choices = New String(-1) {}
        Me.txtPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPrice.Location = New System.Drawing.Point(40, 7)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(56, 21)
        Me.txtPrice.TabIndex = 1
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrice.Location = New System.Drawing.Point(5, 7)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(30, 16)
        Me.lblPrice.SkipBackColorOverride = False
        Me.lblPrice.SkipFontOverride = False
        Me.lblPrice.SkipForeColorOverride = False
        Me.lblPrice.TabIndex = 0
        Me.lblPrice.Text = "Price"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlQty
        '
        Me.pnlQty.BackColor = System.Drawing.SystemColors.Control
        Me.pnlQty.Controls.Add(Me.txtQty)
        Me.pnlQty.Controls.Add(Me.lblQty)
        Me.pnlQty.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlQty.Location = New System.Drawing.Point(456, 0)
        Me.pnlQty.Name = "pnlQty"
        Me.pnlQty.Size = New System.Drawing.Size(96, 30)
        Me.pnlQty.SkipBackColorOverride = False
        Me.pnlQty.TabIndex = 15
        '
        'txtQty
        '
        Me.txtQty.BackColor = System.Drawing.Color.White
        Me.txtQty.Choices = New String(-1) {}
        Me.txtQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtQty.Location = New System.Drawing.Point(32, 7)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(56, 21)
        Me.txtQty.TabIndex = 1
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQty.Location = New System.Drawing.Point(5, 7)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(22, 16)
        Me.lblQty.SkipBackColorOverride = False
        Me.lblQty.SkipFontOverride = False
        Me.lblQty.SkipForeColorOverride = False
        Me.lblQty.TabIndex = 0
        Me.lblQty.Text = "Qty"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlBuySell
        '
        Me.pnlBuySell.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBuySell.Controls.Add(Me.cboBUYSELL)
        Me.pnlBuySell.Controls.Add(Me.lblBuySell)
        Me.pnlBuySell.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlBuySell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBuySell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBuySell.Location = New System.Drawing.Point(352, 0)
        Me.pnlBuySell.Name = "pnlBuySell"
        Me.pnlBuySell.Size = New System.Drawing.Size(104, 30)
        Me.pnlBuySell.SkipBackColorOverride = False
        Me.pnlBuySell.TabIndex = 14
        '
        'cboBUYSELL
        '
        Me.cboBUYSELL.BackColor = System.Drawing.Color.White
        Me.cboBUYSELL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBUYSELL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBUYSELL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBUYSELL.Items.AddRange(New Object() {"Buy", "Sell"})
        Me.cboBUYSELL.Location = New System.Drawing.Point(56, 7)
        Me.cboBUYSELL.Name = "cboBUYSELL"
        Me.cboBUYSELL.Size = New System.Drawing.Size(48, 21)
        Me.cboBUYSELL.TabIndex = 3
        '
        'lblBuySell
        '
        Me.lblBuySell.AutoSize = True
        Me.lblBuySell.BackColor = System.Drawing.SystemColors.Control
        Me.lblBuySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuySell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuySell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuySell.Location = New System.Drawing.Point(5, 7)
        Me.lblBuySell.Name = "lblBuySell"
        Me.lblBuySell.Size = New System.Drawing.Size(46, 16)
        Me.lblBuySell.SkipBackColorOverride = False
        Me.lblBuySell.SkipFontOverride = False
        Me.lblBuySell.SkipForeColorOverride = False
        Me.lblBuySell.TabIndex = 0
        Me.lblBuySell.Text = "Buy/Sell"
        Me.lblBuySell.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSeries
        '
        Me.pnlSeries.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSeries.Controls.Add(Me.cboSeries)
        Me.pnlSeries.Controls.Add(Me.lblSeries)
        Me.pnlSeries.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSeries.Location = New System.Drawing.Point(264, 0)
        Me.pnlSeries.Name = "pnlSeries"
        Me.pnlSeries.Size = New System.Drawing.Size(88, 30)
        Me.pnlSeries.SkipBackColorOverride = False
        Me.pnlSeries.TabIndex = 13
        '
        'cboSeries
        '
        Me.cboSeries.BackColor = System.Drawing.Color.White
        Me.cboSeries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSeries.Items.AddRange(New Object() {"EQ", "BE"})
        Me.cboSeries.Location = New System.Drawing.Point(48, 7)
        Me.cboSeries.Name = "cboSeries"
        Me.cboSeries.Size = New System.Drawing.Size(40, 21)
        Me.cboSeries.TabIndex = 3
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeries.Location = New System.Drawing.Point(5, 7)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 16)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 0
        Me.lblSeries.Text = "Series"
        Me.lblSeries.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSymbol
        '
        Me.pnlSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSymbol.Controls.Add(Me.txtSymbol)
        Me.pnlSymbol.Controls.Add(Me.lblSymbol)
        Me.pnlSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSymbol.Location = New System.Drawing.Point(120, 0)
        Me.pnlSymbol.Name = "pnlSymbol"
        Me.pnlSymbol.Size = New System.Drawing.Size(144, 30)
        Me.pnlSymbol.SkipBackColorOverride = False
        Me.pnlSymbol.TabIndex = 12
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.Location = New System.Drawing.Point(56, 7)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(88, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(8, 7)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(42, 16)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 0
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlExchange
        '
        Me.pnlExchange.BackColor = System.Drawing.SystemColors.Control
        Me.pnlExchange.Controls.Add(Me.cboExchange)
        Me.pnlExchange.Controls.Add(Me.CmpLabel1)
        Me.pnlExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlExchange.Location = New System.Drawing.Point(0, 0)
        Me.pnlExchange.Name = "pnlExchange"
        Me.pnlExchange.Size = New System.Drawing.Size(120, 30)
        Me.pnlExchange.SkipBackColorOverride = False
        Me.pnlExchange.TabIndex = 10
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.Items.AddRange(New Object() {"BSE", "NORVEVO"})
        Me.cboExchange.Location = New System.Drawing.Point(56, 7)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(60, 21)
        Me.cboExchange.TabIndex = 2
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(0, 7)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(55, 16)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 0
        Me.CmpLabel1.Text = "Exchange"
        Me.CmpLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmMypf
        '
        Me.AcceptButton = Me.btnRefresh
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(888, 360)
        Me.Controls.Add(Me.pnlAdd)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlSearch)
        Me.MyText = "My Portfolio"
        Me.Name = "frmMypf"
        Me.Text = "My Portfolio"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        Me.Controls.SetChildIndex(Me.pnlAdd, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlAdd.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlSecuritySearch.ResumeLayout(False)
        Me.CmpPanel1.ResumeLayout(False)
        Me.pnlPrice.ResumeLayout(False)
        Me.pnlQty.ResumeLayout(False)
        Me.pnlBuySell.ResumeLayout(False)
        Me.pnlSeries.ResumeLayout(False)
        Me.pnlSymbol.ResumeLayout(False)
        Me.pnlExchange.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


End Class
