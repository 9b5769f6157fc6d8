<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserExchangeIdentifier
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnSearchUser As GUI.cmpButton
    Friend WithEvents txtUserId As GUI.cmpTextbox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents lblExchangeIdentifier As GUI.cmpLabel
    Friend WithEvents txtExchangeIdentifier As GUI.cmpTextbox
    Friend WithEvents cmbExchange As GUI.cmpCombobox
    Friend WithEvents cmbSegment As GUI.cmpCombobox
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents ctlExchangeIdentifier As InheritedList.InheritedList
    Friend WithEvents txtBrokerId As GUI.cmpTextbox
    Friend WithEvents lblBrokerId As GUI.cmpLabel
    Friend WithEvents txtTraderID As GUI.cmpTextbox
    Friend WithEvents lblTraderid As GUI.cmpLabel
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents cmbMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel

    Friend WithEvents btnDelete As GUI.cmpButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.txtUserId = New GUI.cmpTextbox(Me.components)
        Me.btnSearchUser = New GUI.cmpButton(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.lblExchangeIdentifier = New GUI.cmpLabel(Me.components)
        Me.txtExchangeIdentifier = New GUI.cmpTextbox(Me.components)
        Me.cmbExchange = New GUI.cmpCombobox(Me.components)
        Me.cmbSegment = New GUI.cmpCombobox(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.ctlExchangeIdentifier = New InheritedList.InheritedList()
        Me.txtBrokerId = New GUI.cmpTextbox(Me.components)
        Me.lblBrokerId = New GUI.cmpLabel(Me.components)
        Me.txtTraderID = New GUI.cmpTextbox(Me.components)
        Me.lblTraderid = New GUI.cmpLabel(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.btnEdit = New GUI.cmpButton(Me.components)
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.btnDelete = New GUI.cmpButton(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.cmbMarket = New GUI.cmpCombobox(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 321)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(928, 22)
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoginId.Location = New System.Drawing.Point(4, 9)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(44, 16)
        Me.lblLoginId.SkipBackColorOverride = False
        Me.lblLoginId.SkipFontOverride = False
        Me.lblLoginId.SkipForeColorOverride = False
        Me.lblLoginId.TabIndex = 3
        Me.lblLoginId.Text = "Login Id"
        Me.lblLoginId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserId
        '
        Me.txtUserId.BackColor = System.Drawing.Color.White
        Me.txtUserId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUserId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUserId.Location = New System.Drawing.Point(56, 7)
        Me.txtUserId.MaxLength = 10
        Me.txtUserId.Name = "txtUserId"
        Me.txtUserId.Size = New System.Drawing.Size(125, 20)
        Me.txtUserId.TabIndex = 0
        Me.txtUserId.Text = ""
        '
        'btnSearchUser
        '
        Me.btnSearchUser.ChangeBackGroundImageAtRunTime = False
        Me.btnSearchUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearchUser.Location = New System.Drawing.Point(184, 7)
        Me.btnSearchUser.Name = "btnSearchUser"
        Me.btnSearchUser.OverrideForeColor = False
        Me.btnSearchUser.Size = New System.Drawing.Size(16, 20)
        Me.btnSearchUser.TabIndex = 1
        Me.btnSearchUser.Text = "+"
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(384, 9)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 16)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 116
        Me.lblExchange.Text = "Exchange"
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Control
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.Location = New System.Drawing.Point(736, 10)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(50, 16)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 117
        Me.lblSegment.Text = "Segment"
        Me.lblSegment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExchangeIdentifier
        '
        Me.lblExchangeIdentifier.AutoSize = True
        Me.lblExchangeIdentifier.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchangeIdentifier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchangeIdentifier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchangeIdentifier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchangeIdentifier.Location = New System.Drawing.Point(185, 37)
        Me.lblExchangeIdentifier.Name = "lblExchangeIdentifier"
        Me.lblExchangeIdentifier.Size = New System.Drawing.Size(98, 16)
        Me.lblExchangeIdentifier.SkipBackColorOverride = False
        Me.lblExchangeIdentifier.SkipFontOverride = False
        Me.lblExchangeIdentifier.SkipForeColorOverride = False
        Me.lblExchangeIdentifier.TabIndex = 118
        Me.lblExchangeIdentifier.Text = "ExchangeIdentifier"
        Me.lblExchangeIdentifier.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtExchangeIdentifier
        '
        Me.txtExchangeIdentifier.BackColor = System.Drawing.Color.White
        Me.txtExchangeIdentifier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExchangeIdentifier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExchangeIdentifier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExchangeIdentifier.Location = New System.Drawing.Point(283, 37)
        Me.txtExchangeIdentifier.Name = "txtExchangeIdentifier"
        Me.txtExchangeIdentifier.Size = New System.Drawing.Size(125, 20)
        Me.txtExchangeIdentifier.TabIndex = 7
        Me.txtExchangeIdentifier.Text = ""
        '
        'cmbExchange
        '
        Me.cmbExchange.BackColor = System.Drawing.Color.White
        Me.cmbExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbExchange.Location = New System.Drawing.Point(440, 8)
        Me.cmbExchange.Name = "cmbExchange"
        Me.cmbExchange.Size = New System.Drawing.Size(125, 21)
        Me.cmbExchange.TabIndex = 3
        '
        'cmbSegment
        '
        Me.cmbSegment.BackColor = System.Drawing.Color.White
        Me.cmbSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSegment.Location = New System.Drawing.Point(785, 8)
        Me.cmbSegment.Name = "cmbSegment"
        Me.cmbSegment.Size = New System.Drawing.Size(125, 21)
        Me.cmbSegment.TabIndex = 5
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(708, 37)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(65, 20)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "&Save"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(572, 37)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(65, 20)
        Me.btnFind.TabIndex = 8
        Me.btnFind.Text = "&Find"
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(844, 37)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(65, 20)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "&Close"
        '
        'ctlExchangeIdentifier
        '
        Me.ctlExchangeIdentifier.AllowColumnReorder = True
        Me.ctlExchangeIdentifier.AllowTextFileSaveOption = False
        Me.ctlExchangeIdentifier.AutoAdjustSize = False
        Me.ctlExchangeIdentifier.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlExchangeIdentifier.DisableRightClick = False
        Me.ctlExchangeIdentifier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlExchangeIdentifier.FetchNSaveToLDB = False
        Me.ctlExchangeIdentifier.ForeColor = System.Drawing.Color.Black
        Me.ctlExchangeIdentifier.FullRowSelect = True
        Me.ctlExchangeIdentifier.GridLines = True
        Me.ctlExchangeIdentifier.HideSelection = False
        Me.ctlExchangeIdentifier.Location = New System.Drawing.Point(0, 80)
        Me.ctlExchangeIdentifier.Name = "ctlExchangeIdentifier"
        Me.ctlExchangeIdentifier.SaveCheckBoxColumn = False
        Me.ctlExchangeIdentifier.ScreenId = Nothing
        Me.ctlExchangeIdentifier.ShowGetColumnsWidth = False
        Me.ctlExchangeIdentifier.ShowSaveSettings = True
        Me.ctlExchangeIdentifier.ShowSaveToTextFile = True
        Me.ctlExchangeIdentifier.ShowSelectColumns = True
        Me.ctlExchangeIdentifier.Size = New System.Drawing.Size(928, 241)
        Me.ctlExchangeIdentifier.TabIndex = 126
        Me.ctlExchangeIdentifier.TotalIncluded = False
        Me.ctlExchangeIdentifier.View = System.Windows.Forms.View.Details
        '
        'txtBrokerId
        '
        Me.txtBrokerId.BackColor = System.Drawing.Color.White
        Me.txtBrokerId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBrokerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBrokerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBrokerId.Location = New System.Drawing.Point(256, 7)
        Me.txtBrokerId.MaxLength = 10
        Me.txtBrokerId.Name = "txtBrokerId"
        Me.txtBrokerId.Size = New System.Drawing.Size(125, 20)
        Me.txtBrokerId.TabIndex = 2
        Me.txtBrokerId.Text = ""
        '
        'lblBrokerId
        '
        Me.lblBrokerId.AutoSize = True
        Me.lblBrokerId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBrokerId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBrokerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBrokerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBrokerId.Location = New System.Drawing.Point(208, 10)
        Me.lblBrokerId.Name = "lblBrokerId"
        Me.lblBrokerId.Size = New System.Drawing.Size(49, 16)
        Me.lblBrokerId.SkipBackColorOverride = False
        Me.lblBrokerId.SkipFontOverride = False
        Me.lblBrokerId.SkipForeColorOverride = False
        Me.lblBrokerId.TabIndex = 127
        Me.lblBrokerId.Text = "BrokerID"
        Me.lblBrokerId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTraderID
        '
        Me.txtTraderID.BackColor = System.Drawing.Color.White
        Me.txtTraderID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTraderID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTraderID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTraderID.Location = New System.Drawing.Point(56, 37)
        Me.txtTraderID.MaxLength = 10
        Me.txtTraderID.Name = "txtTraderID"
        Me.txtTraderID.Size = New System.Drawing.Size(125, 20)
        Me.txtTraderID.TabIndex = 6
        Me.txtTraderID.Text = ""
        '
        'lblTraderid
        '
        Me.lblTraderid.AutoSize = True
        Me.lblTraderid.BackColor = System.Drawing.SystemColors.Control
        Me.lblTraderid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTraderid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTraderid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTraderid.Location = New System.Drawing.Point(3, 37)
        Me.lblTraderid.Name = "lblTraderid"
        Me.lblTraderid.Size = New System.Drawing.Size(49, 16)
        Me.lblTraderid.SkipBackColorOverride = False
        Me.lblTraderid.SkipFontOverride = False
        Me.lblTraderid.SkipForeColorOverride = False
        Me.lblTraderid.TabIndex = 129
        Me.lblTraderid.Text = "TraderID"
        Me.lblTraderid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(776, 37)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(65, 20)
        Me.btnCancel.TabIndex = 130
        Me.btnCancel.Text = "Cancel"
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(708, 37)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(65, 20)
        Me.btnAdd.TabIndex = 131
        Me.btnAdd.Text = "&Add"
        '
        'btnEdit
        '
        Me.btnEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.Location = New System.Drawing.Point(776, 37)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.OverrideForeColor = False
        Me.btnEdit.Size = New System.Drawing.Size(65, 20)
        Me.btnEdit.TabIndex = 11
        Me.btnEdit.Text = "&Edit"
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearch.Controls.Add(Me.btnDelete)
        Me.pnlSearch.Controls.Add(Me.lblMarket)
        Me.pnlSearch.Controls.Add(Me.cmbMarket)
        Me.pnlSearch.Controls.Add(Me.lblSegment)
        Me.pnlSearch.Controls.Add(Me.btnEdit)
        Me.pnlSearch.Controls.Add(Me.btnSave)
        Me.pnlSearch.Controls.Add(Me.btnFind)
        Me.pnlSearch.Controls.Add(Me.btnClose)
        Me.pnlSearch.Controls.Add(Me.cmbSegment)
        Me.pnlSearch.Controls.Add(Me.lblExchangeIdentifier)
        Me.pnlSearch.Controls.Add(Me.txtBrokerId)
        Me.pnlSearch.Controls.Add(Me.txtExchangeIdentifier)
        Me.pnlSearch.Controls.Add(Me.lblBrokerId)
        Me.pnlSearch.Controls.Add(Me.txtTraderID)
        Me.pnlSearch.Controls.Add(Me.txtUserId)
        Me.pnlSearch.Controls.Add(Me.lblTraderid)
        Me.pnlSearch.Controls.Add(Me.lblLoginId)
        Me.pnlSearch.Controls.Add(Me.btnCancel)
        Me.pnlSearch.Controls.Add(Me.btnSearchUser)
        Me.pnlSearch.Controls.Add(Me.btnAdd)
        Me.pnlSearch.Controls.Add(Me.lblExchange)
        Me.pnlSearch.Controls.Add(Me.cmbExchange)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 19)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(928, 61)
        Me.pnlSearch.SkipBackColorOverride = False
        Me.pnlSearch.TabIndex = 133
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.Location = New System.Drawing.Point(640, 37)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.OverrideForeColor = False
        Me.btnDelete.Size = New System.Drawing.Size(65, 20)
        Me.btnDelete.TabIndex = 9
        Me.btnDelete.Text = "&Delete"
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(568, 10)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(39, 16)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 134
        Me.lblMarket.Text = "Market"
        Me.lblMarket.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbMarket
        '
        Me.cmbMarket.BackColor = System.Drawing.Color.White
        Me.cmbMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMarket.Location = New System.Drawing.Point(608, 8)
        Me.cmbMarket.Name = "cmbMarket"
        Me.cmbMarket.Size = New System.Drawing.Size(125, 21)
        Me.cmbMarket.TabIndex = 4
        '
        'frmUserExchangeIdentifier
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(928, 343)
        Me.Controls.Add(Me.ctlExchangeIdentifier)
        Me.Controls.Add(Me.pnlSearch)
        Me.MinimumSize = New System.Drawing.Size(792, 352)
        Me.MyText = "User Exchange Identifier"
        Me.Name = "frmUserExchangeIdentifier"
        Me.Text = "User Exchange Identifier"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlExchangeIdentifier, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
