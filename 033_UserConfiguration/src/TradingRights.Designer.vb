Partial Public Class TradingRights
    Inherits GUI.CmpUserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtUSLOGINID = New GUI.CmpTextbox(Me.components)
        Me.txtTRGUSID = New GUI.CmpTextbox(Me.components)
        Me.btnFindUser = New GUI.CmpButton(Me.components)
        Me.cboTRGExchange = New GUI.CmpCombobox(Me.components)
        Me.cboTRGSegment = New GUI.CmpCombobox(Me.components)
        Me.grpTRGPermissions = New GUI.CmpGroupBox(Me.components)
        Me.chkBroadcastAllowed = New GUI.CmpCheckbox(Me.components)
        Me.chkProOrdersAllowed = New GUI.CmpCheckbox(Me.components)
        Me.lblOtherPermissions = New GUI.CmpLabel(Me.components)
        Me.lblSelf = New GUI.CmpLabel(Me.components)
        Me.lblOtherUsers = New GUI.CmpLabel(Me.components)
        Me.chkCancelForOtherAllowed = New GUI.CmpCheckbox(Me.components)
        Me.chkModificationForOtherAllowed = New GUI.CmpCheckbox(Me.components)
        Me.chkSellForOtherAllowed = New GUI.CmpCheckbox(Me.components)
        Me.chkBuyForOtherAllowed = New GUI.CmpCheckbox(Me.components)
        Me.chkSquareOffForOtherAllowed = New GUI.CmpCheckbox(Me.components)
        Me.chkModificationAllowed = New GUI.CmpCheckbox(Me.components)
        Me.chkSquareOffAllowed = New GUI.CmpCheckbox(Me.components)
        Me.chkSellAllowed = New GUI.CmpCheckbox(Me.components)
        Me.chkBuyAllowed = New GUI.CmpCheckbox(Me.components)
        Me.chkCancellationAllowed = New GUI.CmpCheckbox(Me.components)
        Me.chkSelectALL = New GUI.CmpCheckbox(Me.components)
        Me.lblExchange = New GUI.CmpLabel(Me.components)
        Me.lblSegment = New GUI.CmpLabel(Me.components)
        Me.lblBackOfficeId = New GUI.CmpLabel(Me.components)
        Me.lblLoginId = New GUI.CmpLabel(Me.components)
        Me.txtTRGFIELD4 = New GUI.CmpTextbox(Me.components)
        Me.txtTRGFIELD1 = New GUI.CmpTextbox(Me.components)
        Me.txtTRGFIELD3 = New GUI.CmpTextbox(Me.components)
        Me.txtTRGFIELD2 = New GUI.CmpTextbox(Me.components)
        Me.txtTRGOptionType = New GUI.CmpTextbox(Me.components)
        Me.txtTRGStrikePrice = New GUI.CmpTextbox(Me.components)
        Me.txtTRGInstrumentName = New GUI.CmpTextbox(Me.components)
        Me.txtTRGType = New GUI.CmpTextbox(Me.components)
        Me.txtTRGBRID = New GUI.CmpTextbox(Me.components)
        Me.txtTRGUserLevel = New GUI.CmpTextbox(Me.components)
        Me.txtTRGSecurityGroup = New GUI.CmpTextbox(Me.components)
        Me.lblTRGFIELD2 = New GUI.CmpLabel(Me.components)
        Me.lblTRGFIELD1 = New GUI.CmpLabel(Me.components)
        Me.lblTRGFIELD3 = New GUI.CmpLabel(Me.components)
        Me.lblTRGFIELD4 = New GUI.CmpLabel(Me.components)
        Me.lblOptionType = New GUI.CmpLabel(Me.components)
        Me.lblInstName = New GUI.CmpLabel(Me.components)
        Me.lblExpiryDate = New GUI.CmpLabel(Me.components)
        Me.lblStrikePrice = New GUI.CmpLabel(Me.components)
        Me.lblTRGType = New GUI.CmpLabel(Me.components)
        Me.lblTRGBRID = New GUI.CmpLabel(Me.components)
        Me.lblUSERLEVEL = New GUI.CmpLabel(Me.components)
        Me.lblSecurityGroup = New GUI.CmpLabel(Me.components)
        Me.btnSave = New GUI.CmpButton(Me.components)
        Me.txtTRGExpiryDate = New GUI.CmpTextbox(Me.components)
        Me.pnlSymbolSeries = New GUI.CmpPanel(Me.components)
        Me.txtTRGSeries = New GUI.CmpTextbox(Me.components)
        Me.lblTRGSeries = New GUI.CmpLabel(Me.components)
        Me.lblSeries = New GUI.CmpLabel(Me.components)
        Me.Label1 = New GUI.CmpLabel(Me.components)
        Me.txtTRGSymbol = New GUI.CmpTextbox(Me.components)
        Me.lblSymbol = New GUI.CmpLabel(Me.components)
        Me.btnFindSymbol = New GUI.CmpButton(Me.components)
        Me.btnFindContract = New GUI.CmpButton(Me.components)
        Me.btnCancel = New GUI.CmpButton(Me.components)
        Me.txtUSBackOfficeId = New GUI.CmpTextbox(Me.components)
        Me.btnClearContract = New GUI.CmpButton(Me.components)
        Me.cboTRGMarket = New GUI.CmpCombobox(Me.components)
        Me.lblMarket = New GUI.CmpLabel(Me.components)
        Me.ctlContractSelector = New ContractSelector.ContractSelector
        Me.dtpTRGValidTill = New System.Windows.Forms.DateTimePicker
        Me.txtTRGPFID = New GUI.CmpTextbox(Me.components)
        Me.lbxTRGOrderType = New System.Windows.Forms.ListBox
        Me.cboUserLevel = New GUI.CmpCombobox(Me.components)
        Me.lblPFName = New GUI.CmpLabel(Me.components)
        Me.txtUSProfileId = New GUI.CmpTextbox(Me.components)
        Me.btnProfileSearch = New GUI.CmpButton(Me.components)
        Me.pnlProfile = New GUI.CmpPanel(Me.components)
        Me.cboTRGCategory = New GUI.CmpCombobox(Me.components)
        Me.lblCategory = New GUI.CmpLabel(Me.components)
        Me.lblLevel = New GUI.CmpLabel(Me.components)
        Me.grpTRGPermissions.SuspendLayout()
        Me.pnlSymbolSeries.SuspendLayout()
        Me.pnlProfile.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtUSLOGINID
        '
        Me.txtUSLOGINID.BackColor = System.Drawing.Color.White
        Me.txtUSLOGINID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSLOGINID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSLOGINID.Location = New System.Drawing.Point(248, 5)
        Me.txtUSLOGINID.Name = "txtUSLOGINID"
        Me.txtUSLOGINID.Size = New System.Drawing.Size(125, 20)
        Me.txtUSLOGINID.TabIndex = 1
        Me.txtUSLOGINID.Text = ""
        '
        'txtTRGUSID
        '
        Me.txtTRGUSID.BackColor = System.Drawing.Color.White
        Me.txtTRGUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGUSID.Location = New System.Drawing.Point(496, 168)
        Me.txtTRGUSID.Name = "txtTRGUSID"
        Me.txtTRGUSID.Size = New System.Drawing.Size(56, 20)
        Me.txtTRGUSID.TabIndex = 0
        Me.txtTRGUSID.Text = ""
        Me.txtTRGUSID.Visible = False
        '
        'btnFindUser
        '
        Me.btnFindUser.ChangeBackGroundImageAtRunTime = False
        Me.btnFindUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindUser.Location = New System.Drawing.Point(584, 5)
        Me.btnFindUser.Name = "btnFindUser"
        Me.btnFindUser.OverrideForeColor = False
        Me.btnFindUser.Size = New System.Drawing.Size(16, 20)
        Me.btnFindUser.TabIndex = 2
        Me.btnFindUser.Text = "+"
        '
        'cboTRGExchange
        '
        Me.cboTRGExchange.BackColor = System.Drawing.Color.White
        Me.cboTRGExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTRGExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTRGExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTRGExchange.Location = New System.Drawing.Point(248, 40)
        Me.cboTRGExchange.Name = "cboTRGExchange"
        Me.cboTRGExchange.Size = New System.Drawing.Size(125, 21)
        Me.cboTRGExchange.TabIndex = 5
        '
        'cboTRGSegment
        '
        Me.cboTRGSegment.BackColor = System.Drawing.Color.White
        Me.cboTRGSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTRGSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTRGSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTRGSegment.Location = New System.Drawing.Point(640, 40)
        Me.cboTRGSegment.Name = "cboTRGSegment"
        Me.cboTRGSegment.Size = New System.Drawing.Size(125, 21)
        Me.cboTRGSegment.TabIndex = 7
        '
        'grpTRGPermissions
        '
        Me.grpTRGPermissions.BackColor = System.Drawing.SystemColors.Window
        Me.grpTRGPermissions.Controls.Add(Me.chkBroadcastAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkProOrdersAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.lblOtherPermissions)
        Me.grpTRGPermissions.Controls.Add(Me.lblSelf)
        Me.grpTRGPermissions.Controls.Add(Me.lblOtherUsers)
        Me.grpTRGPermissions.Controls.Add(Me.chkCancelForOtherAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkModificationForOtherAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkSellForOtherAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkBuyForOtherAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkSquareOffForOtherAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkModificationAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkSquareOffAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkSellAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkBuyAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkCancellationAllowed)
        Me.grpTRGPermissions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpTRGPermissions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpTRGPermissions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpTRGPermissions.Location = New System.Drawing.Point(14, 168)
        Me.grpTRGPermissions.Name = "grpTRGPermissions"
        Me.grpTRGPermissions.Size = New System.Drawing.Size(466, 162)
        Me.grpTRGPermissions.SkipBackColorOverride = False
        Me.grpTRGPermissions.SkipFontOverride = False
        Me.grpTRGPermissions.SkipForeColorOverride = False
        Me.grpTRGPermissions.TabIndex = 14
        Me.grpTRGPermissions.TabStop = False
        Me.grpTRGPermissions.Text = "Permissions"
        '
        'chkBroadcastAllowed
        '
        Me.chkBroadcastAllowed.BackColor = System.Drawing.SystemColors.Window
        Me.chkBroadcastAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBroadcastAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBroadcastAllowed.Location = New System.Drawing.Point(320, 64)
        Me.chkBroadcastAllowed.Name = "chkBroadcastAllowed"
        Me.chkBroadcastAllowed.Size = New System.Drawing.Size(136, 24)
        Me.chkBroadcastAllowed.SkipBackColorOverride = False
        Me.chkBroadcastAllowed.SkipFontOverride = False
        Me.chkBroadcastAllowed.SkipForeColorOverride = False
        Me.chkBroadcastAllowed.TabIndex = 14
        Me.chkBroadcastAllowed.Text = "Broadcast Allowed"
        '
        'chkProOrdersAllowed
        '
        Me.chkProOrdersAllowed.BackColor = System.Drawing.SystemColors.Window
        Me.chkProOrdersAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkProOrdersAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProOrdersAllowed.Location = New System.Drawing.Point(320, 40)
        Me.chkProOrdersAllowed.Name = "chkProOrdersAllowed"
        Me.chkProOrdersAllowed.Size = New System.Drawing.Size(136, 24)
        Me.chkProOrdersAllowed.SkipBackColorOverride = False
        Me.chkProOrdersAllowed.SkipFontOverride = False
        Me.chkProOrdersAllowed.SkipForeColorOverride = False
        Me.chkProOrdersAllowed.TabIndex = 13
        Me.chkProOrdersAllowed.Text = "ProOrders Allowed"
        '
        'lblOtherPermissions
        '
        Me.lblOtherPermissions.AutoSize = True
        Me.lblOtherPermissions.BackColor = System.Drawing.SystemColors.Window
        Me.lblOtherPermissions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOtherPermissions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOtherPermissions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOtherPermissions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOtherPermissions.Location = New System.Drawing.Point(320, 16)
        Me.lblOtherPermissions.Name = "lblOtherPermissions"
        Me.lblOtherPermissions.Size = New System.Drawing.Size(128, 19)
        Me.lblOtherPermissions.SkipBackColorOverride = False
        Me.lblOtherPermissions.SkipFontOverride = False
        Me.lblOtherPermissions.SkipForeColorOverride = False
        Me.lblOtherPermissions.TabIndex = 12
        Me.lblOtherPermissions.Text = "OTHER PERMISSIONS"
        Me.lblOtherPermissions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSelf
        '
        Me.lblSelf.AutoSize = True
        Me.lblSelf.BackColor = System.Drawing.SystemColors.Window
        Me.lblSelf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSelf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSelf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSelf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelf.Location = New System.Drawing.Point(8, 16)
        Me.lblSelf.Name = "lblSelf"
        Me.lblSelf.Size = New System.Drawing.Size(35, 19)
        Me.lblSelf.SkipBackColorOverride = False
        Me.lblSelf.SkipFontOverride = False
        Me.lblSelf.SkipForeColorOverride = False
        Me.lblSelf.TabIndex = 0
        Me.lblSelf.Text = "SELF"
        Me.lblSelf.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOtherUsers
        '
        Me.lblOtherUsers.AutoSize = True
        Me.lblOtherUsers.BackColor = System.Drawing.SystemColors.Window
        Me.lblOtherUsers.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOtherUsers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOtherUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOtherUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOtherUsers.Location = New System.Drawing.Point(160, 16)
        Me.lblOtherUsers.Name = "lblOtherUsers"
        Me.lblOtherUsers.Size = New System.Drawing.Size(88, 19)
        Me.lblOtherUsers.SkipBackColorOverride = False
        Me.lblOtherUsers.SkipFontOverride = False
        Me.lblOtherUsers.SkipForeColorOverride = False
        Me.lblOtherUsers.TabIndex = 6
        Me.lblOtherUsers.Text = "OTHER USERS"
        Me.lblOtherUsers.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkCancelForOtherAllowed
        '
        Me.chkCancelForOtherAllowed.BackColor = System.Drawing.SystemColors.Window
        Me.chkCancelForOtherAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCancelForOtherAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCancelForOtherAllowed.Location = New System.Drawing.Point(160, 136)
        Me.chkCancelForOtherAllowed.Name = "chkCancelForOtherAllowed"
        Me.chkCancelForOtherAllowed.Size = New System.Drawing.Size(136, 24)
        Me.chkCancelForOtherAllowed.SkipBackColorOverride = False
        Me.chkCancelForOtherAllowed.SkipFontOverride = False
        Me.chkCancelForOtherAllowed.SkipForeColorOverride = False
        Me.chkCancelForOtherAllowed.TabIndex = 11
        Me.chkCancelForOtherAllowed.Text = "Cancellation Allowed"
        '
        'chkModificationForOtherAllowed
        '
        Me.chkModificationForOtherAllowed.BackColor = System.Drawing.SystemColors.Window
        Me.chkModificationForOtherAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkModificationForOtherAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkModificationForOtherAllowed.Location = New System.Drawing.Point(160, 112)
        Me.chkModificationForOtherAllowed.Name = "chkModificationForOtherAllowed"
        Me.chkModificationForOtherAllowed.Size = New System.Drawing.Size(136, 24)
        Me.chkModificationForOtherAllowed.SkipBackColorOverride = False
        Me.chkModificationForOtherAllowed.SkipFontOverride = False
        Me.chkModificationForOtherAllowed.SkipForeColorOverride = False
        Me.chkModificationForOtherAllowed.TabIndex = 10
        Me.chkModificationForOtherAllowed.Text = "Modification Allowed"
        '
        'chkSellForOtherAllowed
        '
        Me.chkSellForOtherAllowed.BackColor = System.Drawing.SystemColors.Window
        Me.chkSellForOtherAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSellForOtherAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSellForOtherAllowed.Location = New System.Drawing.Point(160, 64)
        Me.chkSellForOtherAllowed.Name = "chkSellForOtherAllowed"
        Me.chkSellForOtherAllowed.Size = New System.Drawing.Size(136, 24)
        Me.chkSellForOtherAllowed.SkipBackColorOverride = False
        Me.chkSellForOtherAllowed.SkipFontOverride = False
        Me.chkSellForOtherAllowed.SkipForeColorOverride = False
        Me.chkSellForOtherAllowed.TabIndex = 8
        Me.chkSellForOtherAllowed.Text = "Sell Allowed"
        '
        'chkBuyForOtherAllowed
        '
        Me.chkBuyForOtherAllowed.BackColor = System.Drawing.SystemColors.Window
        Me.chkBuyForOtherAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBuyForOtherAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBuyForOtherAllowed.Location = New System.Drawing.Point(160, 40)
        Me.chkBuyForOtherAllowed.Name = "chkBuyForOtherAllowed"
        Me.chkBuyForOtherAllowed.Size = New System.Drawing.Size(136, 24)
        Me.chkBuyForOtherAllowed.SkipBackColorOverride = False
        Me.chkBuyForOtherAllowed.SkipFontOverride = False
        Me.chkBuyForOtherAllowed.SkipForeColorOverride = False
        Me.chkBuyForOtherAllowed.TabIndex = 7
        Me.chkBuyForOtherAllowed.Text = "Buy Allowed"
        '
        'chkSquareOffForOtherAllowed
        '
        Me.chkSquareOffForOtherAllowed.BackColor = System.Drawing.SystemColors.Window
        Me.chkSquareOffForOtherAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSquareOffForOtherAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSquareOffForOtherAllowed.Location = New System.Drawing.Point(160, 88)
        Me.chkSquareOffForOtherAllowed.Name = "chkSquareOffForOtherAllowed"
        Me.chkSquareOffForOtherAllowed.Size = New System.Drawing.Size(136, 24)
        Me.chkSquareOffForOtherAllowed.SkipBackColorOverride = False
        Me.chkSquareOffForOtherAllowed.SkipFontOverride = False
        Me.chkSquareOffForOtherAllowed.SkipForeColorOverride = False
        Me.chkSquareOffForOtherAllowed.TabIndex = 9
        Me.chkSquareOffForOtherAllowed.Text = "Square Allowed"
        '
        'chkModificationAllowed
        '
        Me.chkModificationAllowed.BackColor = System.Drawing.SystemColors.Window
        Me.chkModificationAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkModificationAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkModificationAllowed.Location = New System.Drawing.Point(8, 112)
        Me.chkModificationAllowed.Name = "chkModificationAllowed"
        Me.chkModificationAllowed.Size = New System.Drawing.Size(128, 24)
        Me.chkModificationAllowed.SkipBackColorOverride = False
        Me.chkModificationAllowed.SkipFontOverride = False
        Me.chkModificationAllowed.SkipForeColorOverride = False
        Me.chkModificationAllowed.TabIndex = 4
        Me.chkModificationAllowed.Text = "Modification Allowed"
        '
        'chkSquareOffAllowed
        '
        Me.chkSquareOffAllowed.BackColor = System.Drawing.SystemColors.Window
        Me.chkSquareOffAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSquareOffAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSquareOffAllowed.Location = New System.Drawing.Point(8, 88)
        Me.chkSquareOffAllowed.Name = "chkSquareOffAllowed"
        Me.chkSquareOffAllowed.Size = New System.Drawing.Size(128, 24)
        Me.chkSquareOffAllowed.SkipBackColorOverride = False
        Me.chkSquareOffAllowed.SkipFontOverride = False
        Me.chkSquareOffAllowed.SkipForeColorOverride = False
        Me.chkSquareOffAllowed.TabIndex = 3
        Me.chkSquareOffAllowed.Text = "Square-Off Allowed"
        '
        'chkSellAllowed
        '
        Me.chkSellAllowed.BackColor = System.Drawing.SystemColors.Window
        Me.chkSellAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSellAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSellAllowed.Location = New System.Drawing.Point(8, 64)
        Me.chkSellAllowed.Name = "chkSellAllowed"
        Me.chkSellAllowed.Size = New System.Drawing.Size(128, 24)
        Me.chkSellAllowed.SkipBackColorOverride = False
        Me.chkSellAllowed.SkipFontOverride = False
        Me.chkSellAllowed.SkipForeColorOverride = False
        Me.chkSellAllowed.TabIndex = 2
        Me.chkSellAllowed.Text = "Sell Allowed"
        '
        'chkBuyAllowed
        '
        Me.chkBuyAllowed.BackColor = System.Drawing.SystemColors.Window
        Me.chkBuyAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBuyAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBuyAllowed.Location = New System.Drawing.Point(8, 40)
        Me.chkBuyAllowed.Name = "chkBuyAllowed"
        Me.chkBuyAllowed.Size = New System.Drawing.Size(128, 24)
        Me.chkBuyAllowed.SkipBackColorOverride = False
        Me.chkBuyAllowed.SkipFontOverride = False
        Me.chkBuyAllowed.SkipForeColorOverride = False
        Me.chkBuyAllowed.TabIndex = 1
        Me.chkBuyAllowed.Text = "Buy Allowed"
        '
        'chkCancellationAllowed
        '
        Me.chkCancellationAllowed.BackColor = System.Drawing.SystemColors.Window
        Me.chkCancellationAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCancellationAllowed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCancellationAllowed.Location = New System.Drawing.Point(8, 136)
        Me.chkCancellationAllowed.Name = "chkCancellationAllowed"
        Me.chkCancellationAllowed.Size = New System.Drawing.Size(128, 24)
        Me.chkCancellationAllowed.SkipBackColorOverride = False
        Me.chkCancellationAllowed.SkipFontOverride = False
        Me.chkCancellationAllowed.SkipForeColorOverride = False
        Me.chkCancellationAllowed.TabIndex = 5
        Me.chkCancellationAllowed.Text = "Cancellation Allowed "
        '
        'chkSelectALL
        '
        Me.chkSelectALL.BackColor = System.Drawing.SystemColors.Window
        Me.chkSelectALL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSelectALL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSelectALL.Location = New System.Drawing.Point(16, 144)
        Me.chkSelectALL.Name = "chkSelectALL"
        Me.chkSelectALL.Size = New System.Drawing.Size(136, 24)
        Me.chkSelectALL.SkipBackColorOverride = False
        Me.chkSelectALL.SkipFontOverride = False
        Me.chkSelectALL.SkipForeColorOverride = False
        Me.chkSelectALL.TabIndex = 13
        Me.chkSelectALL.Text = "All Permissions"
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Window
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(192, 40)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 16)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 96
        Me.lblExchange.Text = "Exchange"
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Window
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.Location = New System.Drawing.Point(584, 40)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(50, 16)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 94
        Me.lblSegment.Text = "Segment"
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Window
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeId.Location = New System.Drawing.Point(400, 8)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(46, 16)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 91
        Me.lblBackOfficeId.Text = "Login/ID"
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.BackColor = System.Drawing.SystemColors.Window
        Me.lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoginId.Location = New System.Drawing.Point(192, 8)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(44, 16)
        Me.lblLoginId.SkipBackColorOverride = False
        Me.lblLoginId.SkipFontOverride = False
        Me.lblLoginId.SkipForeColorOverride = False
        Me.lblLoginId.TabIndex = 100
        Me.lblLoginId.Text = "Login Id"
        '
        'txtTRGFIELD4
        '
        Me.txtTRGFIELD4.BackColor = System.Drawing.Color.White
        Me.txtTRGFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGFIELD4.Location = New System.Drawing.Point(96, 424)
        Me.txtTRGFIELD4.Name = "txtTRGFIELD4"
        Me.txtTRGFIELD4.Size = New System.Drawing.Size(48, 20)
        Me.txtTRGFIELD4.TabIndex = 123
        Me.txtTRGFIELD4.Text = ""
        Me.txtTRGFIELD4.Visible = False
        '
        'txtTRGFIELD1
        '
        Me.txtTRGFIELD1.BackColor = System.Drawing.Color.White
        Me.txtTRGFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGFIELD1.Location = New System.Drawing.Point(96, 352)
        Me.txtTRGFIELD1.Name = "txtTRGFIELD1"
        Me.txtTRGFIELD1.Size = New System.Drawing.Size(48, 20)
        Me.txtTRGFIELD1.TabIndex = 120
        Me.txtTRGFIELD1.Text = ""
        Me.txtTRGFIELD1.Visible = False
        '
        'txtTRGFIELD3
        '
        Me.txtTRGFIELD3.BackColor = System.Drawing.Color.White
        Me.txtTRGFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGFIELD3.Location = New System.Drawing.Point(96, 400)
        Me.txtTRGFIELD3.Name = "txtTRGFIELD3"
        Me.txtTRGFIELD3.Size = New System.Drawing.Size(48, 20)
        Me.txtTRGFIELD3.TabIndex = 122
        Me.txtTRGFIELD3.Text = ""
        Me.txtTRGFIELD3.Visible = False
        '
        'txtTRGFIELD2
        '
        Me.txtTRGFIELD2.BackColor = System.Drawing.Color.White
        Me.txtTRGFIELD2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGFIELD2.Location = New System.Drawing.Point(96, 376)
        Me.txtTRGFIELD2.Name = "txtTRGFIELD2"
        Me.txtTRGFIELD2.Size = New System.Drawing.Size(48, 20)
        Me.txtTRGFIELD2.TabIndex = 121
        Me.txtTRGFIELD2.Text = ""
        Me.txtTRGFIELD2.Visible = False
        '
        'txtTRGOptionType
        '
        Me.txtTRGOptionType.BackColor = System.Drawing.Color.White
        Me.txtTRGOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGOptionType.Enabled = False
        Me.txtTRGOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGOptionType.Location = New System.Drawing.Point(400, 408)
        Me.txtTRGOptionType.Name = "txtTRGOptionType"
        Me.txtTRGOptionType.Size = New System.Drawing.Size(40, 20)
        Me.txtTRGOptionType.TabIndex = 113
        Me.txtTRGOptionType.Text = ""
        Me.txtTRGOptionType.Visible = False
        '
        'txtTRGStrikePrice
        '
        Me.txtTRGStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtTRGStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGStrikePrice.Location = New System.Drawing.Point(528, 360)
        Me.txtTRGStrikePrice.Name = "txtTRGStrikePrice"
        Me.txtTRGStrikePrice.Size = New System.Drawing.Size(48, 20)
        Me.txtTRGStrikePrice.TabIndex = 111
        Me.txtTRGStrikePrice.Text = ""
        Me.txtTRGStrikePrice.Visible = False
        '
        'txtTRGInstrumentName
        '
        Me.txtTRGInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtTRGInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGInstrumentName.Enabled = False
        Me.txtTRGInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGInstrumentName.Location = New System.Drawing.Point(400, 360)
        Me.txtTRGInstrumentName.Name = "txtTRGInstrumentName"
        Me.txtTRGInstrumentName.Size = New System.Drawing.Size(40, 20)
        Me.txtTRGInstrumentName.TabIndex = 109
        Me.txtTRGInstrumentName.Text = ""
        Me.txtTRGInstrumentName.Visible = False
        '
        'txtTRGType
        '
        Me.txtTRGType.BackColor = System.Drawing.Color.White
        Me.txtTRGType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGType.Location = New System.Drawing.Point(240, 376)
        Me.txtTRGType.Name = "txtTRGType"
        Me.txtTRGType.Size = New System.Drawing.Size(40, 20)
        Me.txtTRGType.TabIndex = 103
        Me.txtTRGType.Text = ""
        Me.txtTRGType.Visible = False
        '
        'txtTRGBRID
        '
        Me.txtTRGBRID.BackColor = System.Drawing.Color.White
        Me.txtTRGBRID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGBRID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGBRID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGBRID.Location = New System.Drawing.Point(240, 352)
        Me.txtTRGBRID.Name = "txtTRGBRID"
        Me.txtTRGBRID.Size = New System.Drawing.Size(40, 20)
        Me.txtTRGBRID.TabIndex = 102
        Me.txtTRGBRID.Text = ""
        Me.txtTRGBRID.Visible = False
        '
        'txtTRGUserLevel
        '
        Me.txtTRGUserLevel.BackColor = System.Drawing.Color.White
        Me.txtTRGUserLevel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGUserLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGUserLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGUserLevel.Location = New System.Drawing.Point(240, 400)
        Me.txtTRGUserLevel.Name = "txtTRGUserLevel"
        Me.txtTRGUserLevel.Size = New System.Drawing.Size(40, 20)
        Me.txtTRGUserLevel.TabIndex = 104
        Me.txtTRGUserLevel.Text = ""
        Me.txtTRGUserLevel.Visible = False
        '
        'txtTRGSecurityGroup
        '
        Me.txtTRGSecurityGroup.BackColor = System.Drawing.Color.White
        Me.txtTRGSecurityGroup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGSecurityGroup.Enabled = False
        Me.txtTRGSecurityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGSecurityGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGSecurityGroup.Location = New System.Drawing.Point(400, 384)
        Me.txtTRGSecurityGroup.Name = "txtTRGSecurityGroup"
        Me.txtTRGSecurityGroup.Size = New System.Drawing.Size(40, 20)
        Me.txtTRGSecurityGroup.TabIndex = 106
        Me.txtTRGSecurityGroup.Text = ""
        Me.txtTRGSecurityGroup.Visible = False
        '
        'lblTRGFIELD2
        '
        Me.lblTRGFIELD2.AutoSize = True
        Me.lblTRGFIELD2.BackColor = System.Drawing.SystemColors.Window
        Me.lblTRGFIELD2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTRGFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTRGFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTRGFIELD2.Location = New System.Drawing.Point(16, 376)
        Me.lblTRGFIELD2.Name = "lblTRGFIELD2"
        Me.lblTRGFIELD2.Size = New System.Drawing.Size(66, 16)
        Me.lblTRGFIELD2.SkipBackColorOverride = False
        Me.lblTRGFIELD2.SkipFontOverride = False
        Me.lblTRGFIELD2.SkipForeColorOverride = False
        Me.lblTRGFIELD2.TabIndex = 127
        Me.lblTRGFIELD2.Text = "TRGFIELD2"
        Me.lblTRGFIELD2.Visible = False
        '
        'lblTRGFIELD1
        '
        Me.lblTRGFIELD1.AutoSize = True
        Me.lblTRGFIELD1.BackColor = System.Drawing.SystemColors.Window
        Me.lblTRGFIELD1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTRGFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTRGFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTRGFIELD1.Location = New System.Drawing.Point(16, 352)
        Me.lblTRGFIELD1.Name = "lblTRGFIELD1"
        Me.lblTRGFIELD1.Size = New System.Drawing.Size(66, 16)
        Me.lblTRGFIELD1.SkipBackColorOverride = False
        Me.lblTRGFIELD1.SkipFontOverride = False
        Me.lblTRGFIELD1.SkipForeColorOverride = False
        Me.lblTRGFIELD1.TabIndex = 126
        Me.lblTRGFIELD1.Text = "TRGFIELD1"
        Me.lblTRGFIELD1.Visible = False
        '
        'lblTRGFIELD3
        '
        Me.lblTRGFIELD3.AutoSize = True
        Me.lblTRGFIELD3.BackColor = System.Drawing.SystemColors.Window
        Me.lblTRGFIELD3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTRGFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTRGFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTRGFIELD3.Location = New System.Drawing.Point(16, 400)
        Me.lblTRGFIELD3.Name = "lblTRGFIELD3"
        Me.lblTRGFIELD3.Size = New System.Drawing.Size(66, 16)
        Me.lblTRGFIELD3.SkipBackColorOverride = False
        Me.lblTRGFIELD3.SkipFontOverride = False
        Me.lblTRGFIELD3.SkipForeColorOverride = False
        Me.lblTRGFIELD3.TabIndex = 125
        Me.lblTRGFIELD3.Text = "TRGFIELD3"
        Me.lblTRGFIELD3.Visible = False
        '
        'lblTRGFIELD4
        '
        Me.lblTRGFIELD4.AutoSize = True
        Me.lblTRGFIELD4.BackColor = System.Drawing.SystemColors.Window
        Me.lblTRGFIELD4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTRGFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTRGFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTRGFIELD4.Location = New System.Drawing.Point(16, 424)
        Me.lblTRGFIELD4.Name = "lblTRGFIELD4"
        Me.lblTRGFIELD4.Size = New System.Drawing.Size(66, 16)
        Me.lblTRGFIELD4.SkipBackColorOverride = False
        Me.lblTRGFIELD4.SkipFontOverride = False
        Me.lblTRGFIELD4.SkipForeColorOverride = False
        Me.lblTRGFIELD4.TabIndex = 124
        Me.lblTRGFIELD4.Text = "TRGFIELD4"
        Me.lblTRGFIELD4.Visible = False
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.BackColor = System.Drawing.SystemColors.Window
        Me.lblOptionType.Enabled = False
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptionType.Location = New System.Drawing.Point(304, 408)
        Me.lblOptionType.Name = "lblOptionType"
        Me.lblOptionType.Size = New System.Drawing.Size(66, 16)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 119
        Me.lblOptionType.Text = "Option Type"
        Me.lblOptionType.Visible = False
        '
        'lblInstName
        '
        Me.lblInstName.AutoSize = True
        Me.lblInstName.BackColor = System.Drawing.SystemColors.Window
        Me.lblInstName.Enabled = False
        Me.lblInstName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstName.Location = New System.Drawing.Point(304, 360)
        Me.lblInstName.Name = "lblInstName"
        Me.lblInstName.Size = New System.Drawing.Size(91, 16)
        Me.lblInstName.SkipBackColorOverride = False
        Me.lblInstName.SkipFontOverride = False
        Me.lblInstName.SkipForeColorOverride = False
        Me.lblInstName.TabIndex = 118
        Me.lblInstName.Text = "Instrument Name"
        Me.lblInstName.Visible = False
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.BackColor = System.Drawing.SystemColors.Window
        Me.lblExpiryDate.Enabled = False
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpiryDate.Location = New System.Drawing.Point(456, 384)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(63, 16)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 117
        Me.lblExpiryDate.Text = "Expiry Date"
        Me.lblExpiryDate.Visible = False
        '
        'lblStrikePrice
        '
        Me.lblStrikePrice.AutoSize = True
        Me.lblStrikePrice.BackColor = System.Drawing.SystemColors.Window
        Me.lblStrikePrice.Enabled = False
        Me.lblStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStrikePrice.Location = New System.Drawing.Point(456, 360)
        Me.lblStrikePrice.Name = "lblStrikePrice"
        Me.lblStrikePrice.Size = New System.Drawing.Size(62, 16)
        Me.lblStrikePrice.SkipBackColorOverride = False
        Me.lblStrikePrice.SkipFontOverride = False
        Me.lblStrikePrice.SkipForeColorOverride = False
        Me.lblStrikePrice.TabIndex = 116
        Me.lblStrikePrice.Text = "Strike Price"
        Me.lblStrikePrice.Visible = False
        '
        'lblTRGType
        '
        Me.lblTRGType.AutoSize = True
        Me.lblTRGType.BackColor = System.Drawing.SystemColors.Window
        Me.lblTRGType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTRGType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTRGType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTRGType.Location = New System.Drawing.Point(176, 376)
        Me.lblTRGType.Name = "lblTRGType"
        Me.lblTRGType.Size = New System.Drawing.Size(56, 16)
        Me.lblTRGType.SkipBackColorOverride = False
        Me.lblTRGType.SkipFontOverride = False
        Me.lblTRGType.SkipForeColorOverride = False
        Me.lblTRGType.TabIndex = 114
        Me.lblTRGType.Text = "TRG Type"
        Me.lblTRGType.Visible = False
        '
        'lblTRGBRID
        '
        Me.lblTRGBRID.AutoSize = True
        Me.lblTRGBRID.BackColor = System.Drawing.SystemColors.Window
        Me.lblTRGBRID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTRGBRID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTRGBRID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTRGBRID.Location = New System.Drawing.Point(152, 352)
        Me.lblTRGBRID.Name = "lblTRGBRID"
        Me.lblTRGBRID.Size = New System.Drawing.Size(79, 16)
        Me.lblTRGBRID.SkipBackColorOverride = False
        Me.lblTRGBRID.SkipFontOverride = False
        Me.lblTRGBRID.SkipForeColorOverride = False
        Me.lblTRGBRID.TabIndex = 112
        Me.lblTRGBRID.Text = "TRG Broker ID"
        Me.lblTRGBRID.Visible = False
        '
        'lblUSERLEVEL
        '
        Me.lblUSERLEVEL.AutoSize = True
        Me.lblUSERLEVEL.BackColor = System.Drawing.SystemColors.Window
        Me.lblUSERLEVEL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSERLEVEL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSERLEVEL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSERLEVEL.Location = New System.Drawing.Point(176, 400)
        Me.lblUSERLEVEL.Name = "lblUSERLEVEL"
        Me.lblUSERLEVEL.Size = New System.Drawing.Size(58, 16)
        Me.lblUSERLEVEL.SkipBackColorOverride = False
        Me.lblUSERLEVEL.SkipFontOverride = False
        Me.lblUSERLEVEL.SkipForeColorOverride = False
        Me.lblUSERLEVEL.TabIndex = 108
        Me.lblUSERLEVEL.Text = "User Level"
        Me.lblUSERLEVEL.Visible = False
        '
        'lblSecurityGroup
        '
        Me.lblSecurityGroup.AutoSize = True
        Me.lblSecurityGroup.BackColor = System.Drawing.SystemColors.Window
        Me.lblSecurityGroup.Enabled = False
        Me.lblSecurityGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSecurityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSecurityGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSecurityGroup.Location = New System.Drawing.Point(304, 384)
        Me.lblSecurityGroup.Name = "lblSecurityGroup"
        Me.lblSecurityGroup.Size = New System.Drawing.Size(80, 16)
        Me.lblSecurityGroup.SkipBackColorOverride = False
        Me.lblSecurityGroup.SkipFontOverride = False
        Me.lblSecurityGroup.SkipForeColorOverride = False
        Me.lblSecurityGroup.TabIndex = 105
        Me.lblSecurityGroup.Text = "Security Group"
        Me.lblSecurityGroup.Visible = False
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(349, 336)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(68, 20)
        Me.btnSave.TabIndex = 15
        Me.btnSave.Text = "&Save"
        '
        'txtTRGExpiryDate
        '
        Me.txtTRGExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtTRGExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGExpiryDate.Location = New System.Drawing.Point(528, 384)
        Me.txtTRGExpiryDate.Name = "txtTRGExpiryDate"
        Me.txtTRGExpiryDate.Size = New System.Drawing.Size(48, 20)
        Me.txtTRGExpiryDate.TabIndex = 130
        Me.txtTRGExpiryDate.Text = ""
        Me.txtTRGExpiryDate.Visible = False
        '
        'pnlSymbolSeries
        '
        Me.pnlSymbolSeries.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSymbolSeries.Controls.Add(Me.txtTRGSeries)
        Me.pnlSymbolSeries.Controls.Add(Me.lblTRGSeries)
        Me.pnlSymbolSeries.Controls.Add(Me.lblSeries)
        Me.pnlSymbolSeries.Controls.Add(Me.Label1)
        Me.pnlSymbolSeries.Controls.Add(Me.txtTRGSymbol)
        Me.pnlSymbolSeries.Controls.Add(Me.lblSymbol)
        Me.pnlSymbolSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbolSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSymbolSeries.Location = New System.Drawing.Point(0, 104)
        Me.pnlSymbolSeries.Name = "pnlSymbolSeries"
        Me.pnlSymbolSeries.Size = New System.Drawing.Size(288, 32)
        Me.pnlSymbolSeries.SkipBackColorOverride = False
        Me.pnlSymbolSeries.TabIndex = 11
        '
        'txtTRGSeries
        '
        Me.txtTRGSeries.BackColor = System.Drawing.Color.White
        Me.txtTRGSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGSeries.Location = New System.Drawing.Point(216, 8)
        Me.txtTRGSeries.MaxLength = 2
        Me.txtTRGSeries.Name = "txtTRGSeries"
        Me.txtTRGSeries.Size = New System.Drawing.Size(48, 20)
        Me.txtTRGSeries.TabIndex = 1
        Me.txtTRGSeries.Text = ""
        '
        'lblTRGSeries
        '
        Me.lblTRGSeries.AutoSize = True
        Me.lblTRGSeries.BackColor = System.Drawing.SystemColors.Window
        Me.lblTRGSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTRGSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTRGSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTRGSeries.Location = New System.Drawing.Point(172, 9)
        Me.lblTRGSeries.Name = "lblTRGSeries"
        Me.lblTRGSeries.Size = New System.Drawing.Size(36, 16)
        Me.lblTRGSeries.SkipBackColorOverride = False
        Me.lblTRGSeries.SkipFontOverride = False
        Me.lblTRGSeries.SkipForeColorOverride = False
        Me.lblTRGSeries.TabIndex = 3
        Me.lblTRGSeries.Text = "Series"
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Window
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeries.Location = New System.Drawing.Point(176, 112)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 16)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 135
        Me.lblSeries.Text = "Series"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Window
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(24, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 16)
        Me.Label1.SkipBackColorOverride = False
        Me.Label1.SkipFontOverride = False
        Me.Label1.SkipForeColorOverride = False
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Symbol"
        Me.Label1.Visible = False
        '
        'txtTRGSymbol
        '
        Me.txtTRGSymbol.BackColor = System.Drawing.Color.White
        Me.txtTRGSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGSymbol.Location = New System.Drawing.Point(64, 8)
        Me.txtTRGSymbol.MaxLength = 10
        Me.txtTRGSymbol.Name = "txtTRGSymbol"
        Me.txtTRGSymbol.Size = New System.Drawing.Size(104, 20)
        Me.txtTRGSymbol.TabIndex = 0
        Me.txtTRGSymbol.Text = ""
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(8, 8)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(42, 16)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 2
        Me.lblSymbol.Text = "Symbol"
        '
        'btnFindSymbol
        '
        Me.btnFindSymbol.ChangeBackGroundImageAtRunTime = False
        Me.btnFindSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindSymbol.Location = New System.Drawing.Point(304, 112)
        Me.btnFindSymbol.Name = "btnFindSymbol"
        Me.btnFindSymbol.OverrideForeColor = False
        Me.btnFindSymbol.Size = New System.Drawing.Size(100, 20)
        Me.btnFindSymbol.TabIndex = 12
        Me.btnFindSymbol.Text = "Security Search"
        '
        'btnFindContract
        '
        Me.btnFindContract.ChangeBackGroundImageAtRunTime = False
        Me.btnFindContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindContract.Location = New System.Drawing.Point(520, 112)
        Me.btnFindContract.Name = "btnFindContract"
        Me.btnFindContract.OverrideForeColor = False
        Me.btnFindContract.Size = New System.Drawing.Size(112, 20)
        Me.btnFindContract.TabIndex = 10
        Me.btnFindContract.Text = "Contract Search"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(425, 336)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(68, 20)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "&Cancel"
        '
        'txtUSBackOfficeId
        '
        Me.txtUSBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtUSBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSBackOfficeId.Location = New System.Drawing.Point(456, 5)
        Me.txtUSBackOfficeId.Name = "txtUSBackOfficeId"
        Me.txtUSBackOfficeId.Size = New System.Drawing.Size(125, 20)
        Me.txtUSBackOfficeId.TabIndex = 2
        Me.txtUSBackOfficeId.Text = ""
        '
        'btnClearContract
        '
        Me.btnClearContract.ChangeBackGroundImageAtRunTime = False
        Me.btnClearContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearContract.Location = New System.Drawing.Point(408, 112)
        Me.btnClearContract.Name = "btnClearContract"
        Me.btnClearContract.OverrideForeColor = False
        Me.btnClearContract.Size = New System.Drawing.Size(104, 20)
        Me.btnClearContract.TabIndex = 9
        Me.btnClearContract.Text = "Clear Contract"
        '
        'cboTRGMarket
        '
        Me.cboTRGMarket.BackColor = System.Drawing.Color.White
        Me.cboTRGMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTRGMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTRGMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTRGMarket.Location = New System.Drawing.Point(456, 40)
        Me.cboTRGMarket.Name = "cboTRGMarket"
        Me.cboTRGMarket.Size = New System.Drawing.Size(125, 21)
        Me.cboTRGMarket.TabIndex = 6
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Window
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(376, 40)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(39, 16)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 136
        Me.lblMarket.Text = "Market"
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Window
        Me.ctlContractSelector.ContractSelectorResize = False
        Me.ctlContractSelector.CurrentToken = 0
        Me.ctlContractSelector.DisplayStrikePrice = "-1"
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.ExpiryDates = Nothing
        Me.ctlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.Location = New System.Drawing.Point(8, 64)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.SelectFirstExpiryDate = False
        Me.ctlContractSelector.ShowExpiryDate = True
        Me.ctlContractSelector.ShowInstrumentName = True
        Me.ctlContractSelector.ShowMultipleStrikePrice = False
        Me.ctlContractSelector.ShowOptionType = True
        Me.ctlContractSelector.ShowStrikePrice = True
        Me.ctlContractSelector.ShowSymbol = True
        Me.ctlContractSelector.Size = New System.Drawing.Size(696, 40)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 8
        '
        'dtpTRGValidTill
        '
        Me.dtpTRGValidTill.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpTRGValidTill.Location = New System.Drawing.Point(496, 196)
        Me.dtpTRGValidTill.Name = "dtpTRGValidTill"
        Me.dtpTRGValidTill.Size = New System.Drawing.Size(128, 20)
        Me.dtpTRGValidTill.TabIndex = 138
        Me.dtpTRGValidTill.Visible = False
        '
        'txtTRGPFID
        '
        Me.txtTRGPFID.BackColor = System.Drawing.Color.White
        Me.txtTRGPFID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGPFID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGPFID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGPFID.Location = New System.Drawing.Point(496, 224)
        Me.txtTRGPFID.Name = "txtTRGPFID"
        Me.txtTRGPFID.Size = New System.Drawing.Size(128, 20)
        Me.txtTRGPFID.TabIndex = 139
        Me.txtTRGPFID.Text = ""
        Me.txtTRGPFID.Visible = False
        '
        'lbxTRGOrderType
        '
        Me.lbxTRGOrderType.Location = New System.Drawing.Point(496, 252)
        Me.lbxTRGOrderType.Name = "lbxTRGOrderType"
        Me.lbxTRGOrderType.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbxTRGOrderType.Size = New System.Drawing.Size(128, 30)
        Me.lbxTRGOrderType.TabIndex = 140
        Me.lbxTRGOrderType.Visible = False
        '
        'cboUserLevel
        '
        Me.cboUserLevel.BackColor = System.Drawing.Color.White
        Me.cboUserLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUserLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUserLevel.Location = New System.Drawing.Point(64, 5)
        Me.cboUserLevel.Name = "cboUserLevel"
        Me.cboUserLevel.Size = New System.Drawing.Size(125, 21)
        Me.cboUserLevel.TabIndex = 0
        '
        'lblPFName
        '
        Me.lblPFName.AutoSize = True
        Me.lblPFName.BackColor = System.Drawing.SystemColors.Window
        Me.lblPFName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPFName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPFName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPFName.Location = New System.Drawing.Point(8, 8)
        Me.lblPFName.Name = "lblPFName"
        Me.lblPFName.Size = New System.Drawing.Size(70, 16)
        Me.lblPFName.SkipBackColorOverride = False
        Me.lblPFName.SkipFontOverride = False
        Me.lblPFName.SkipForeColorOverride = False
        Me.lblPFName.TabIndex = 142
        Me.lblPFName.Text = "Profile Name"
        '
        'txtUSProfileId
        '
        Me.txtUSProfileId.BackColor = System.Drawing.Color.White
        Me.txtUSProfileId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSProfileId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSProfileId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSProfileId.Location = New System.Drawing.Point(72, 5)
        Me.txtUSProfileId.Name = "txtUSProfileId"
        Me.txtUSProfileId.Size = New System.Drawing.Size(125, 20)
        Me.txtUSProfileId.TabIndex = 0
        Me.txtUSProfileId.Text = ""
        '
        'btnProfileSearch
        '
        Me.btnProfileSearch.BackColor = System.Drawing.SystemColors.Window
        Me.btnProfileSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnProfileSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnProfileSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnProfileSearch.Location = New System.Drawing.Point(200, 5)
        Me.btnProfileSearch.Name = "btnProfileSearch"
        Me.btnProfileSearch.OverrideForeColor = False
        Me.btnProfileSearch.Size = New System.Drawing.Size(16, 20)
        Me.btnProfileSearch.TabIndex = 144
        Me.btnProfileSearch.Text = "+"
        '
        'pnlProfile
        '
        Me.pnlProfile.BackColor = System.Drawing.SystemColors.Window
        Me.pnlProfile.Controls.Add(Me.txtUSProfileId)
        Me.pnlProfile.Controls.Add(Me.lblPFName)
        Me.pnlProfile.Controls.Add(Me.btnProfileSearch)
        Me.pnlProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlProfile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlProfile.Location = New System.Drawing.Point(608, 2)
        Me.pnlProfile.Name = "pnlProfile"
        Me.pnlProfile.Size = New System.Drawing.Size(224, 32)
        Me.pnlProfile.SkipBackColorOverride = False
        Me.pnlProfile.TabIndex = 3
        '
        'cboTRGCategory
        '
        Me.cboTRGCategory.BackColor = System.Drawing.Color.White
        Me.cboTRGCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTRGCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTRGCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTRGCategory.Location = New System.Drawing.Point(64, 40)
        Me.cboTRGCategory.Name = "cboTRGCategory"
        Me.cboTRGCategory.Size = New System.Drawing.Size(125, 21)
        Me.cboTRGCategory.TabIndex = 4
        '
        'lblCategory
        '
        Me.lblCategory.AutoSize = True
        Me.lblCategory.BackColor = System.Drawing.SystemColors.Window
        Me.lblCategory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCategory.Location = New System.Drawing.Point(8, 40)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(50, 16)
        Me.lblCategory.SkipBackColorOverride = False
        Me.lblCategory.SkipFontOverride = False
        Me.lblCategory.SkipForeColorOverride = False
        Me.lblCategory.TabIndex = 147
        Me.lblCategory.Text = "Category"
        '
        'lblLevel
        '
        Me.lblLevel.AutoSize = True
        Me.lblLevel.BackColor = System.Drawing.SystemColors.Window
        Me.lblLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevel.Location = New System.Drawing.Point(8, 8)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.Size = New System.Drawing.Size(31, 16)
        Me.lblLevel.SkipBackColorOverride = False
        Me.lblLevel.SkipFontOverride = False
        Me.lblLevel.SkipForeColorOverride = False
        Me.lblLevel.TabIndex = 148
        Me.lblLevel.Text = "Level"
        '
        'TradingRights
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.lblLevel)
        Me.Controls.Add(Me.cboTRGCategory)
        Me.Controls.Add(Me.lblCategory)
        Me.Controls.Add(Me.pnlProfile)
        Me.Controls.Add(Me.cboUserLevel)
        Me.Controls.Add(Me.lbxTRGOrderType)
        Me.Controls.Add(Me.txtTRGPFID)
        Me.Controls.Add(Me.dtpTRGValidTill)
        Me.Controls.Add(Me.ctlContractSelector)
        Me.Controls.Add(Me.cboTRGMarket)
        Me.Controls.Add(Me.lblMarket)
        Me.Controls.Add(Me.btnClearContract)
        Me.Controls.Add(Me.txtUSBackOfficeId)
        Me.Controls.Add(Me.txtTRGExpiryDate)
        Me.Controls.Add(Me.txtTRGFIELD4)
        Me.Controls.Add(Me.txtTRGFIELD1)
        Me.Controls.Add(Me.txtTRGFIELD3)
        Me.Controls.Add(Me.txtTRGFIELD2)
        Me.Controls.Add(Me.txtTRGOptionType)
        Me.Controls.Add(Me.txtTRGStrikePrice)
        Me.Controls.Add(Me.txtTRGInstrumentName)
        Me.Controls.Add(Me.txtTRGType)
        Me.Controls.Add(Me.txtTRGBRID)
        Me.Controls.Add(Me.txtTRGUserLevel)
        Me.Controls.Add(Me.txtTRGSecurityGroup)
        Me.Controls.Add(Me.txtUSLOGINID)
        Me.Controls.Add(Me.txtTRGUSID)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnFindContract)
        Me.Controls.Add(Me.btnFindSymbol)
        Me.Controls.Add(Me.pnlSymbolSeries)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblTRGFIELD2)
        Me.Controls.Add(Me.lblTRGFIELD1)
        Me.Controls.Add(Me.lblTRGFIELD3)
        Me.Controls.Add(Me.lblTRGFIELD4)
        Me.Controls.Add(Me.lblOptionType)
        Me.Controls.Add(Me.lblInstName)
        Me.Controls.Add(Me.lblExpiryDate)
        Me.Controls.Add(Me.lblStrikePrice)
        Me.Controls.Add(Me.lblTRGType)
        Me.Controls.Add(Me.lblTRGBRID)
        Me.Controls.Add(Me.lblUSERLEVEL)
        Me.Controls.Add(Me.lblSecurityGroup)
        Me.Controls.Add(Me.btnFindUser)
        Me.Controls.Add(Me.cboTRGExchange)
        Me.Controls.Add(Me.cboTRGSegment)
        Me.Controls.Add(Me.grpTRGPermissions)
        Me.Controls.Add(Me.lblExchange)
        Me.Controls.Add(Me.lblSegment)
        Me.Controls.Add(Me.lblBackOfficeId)
        Me.Controls.Add(Me.lblLoginId)
        Me.Controls.Add(Me.chkSelectALL)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "TradingRights"
        Me.Size = New System.Drawing.Size(878, 448)
        Me.grpTRGPermissions.ResumeLayout(False)
        Me.pnlSymbolSeries.ResumeLayout(False)
        Me.pnlProfile.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
