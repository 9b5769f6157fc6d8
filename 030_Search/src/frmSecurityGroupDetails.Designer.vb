Partial Class frmSecurityGroupDetails
    Inherits GUI.cmpForm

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
        Me.components = New System.ComponentModel.Container()
        Me.pnlSecurityGroupDetails = New GUI.cmpPanel(Me.components)
        Me.btnDeleteSecurityGroup = New GUI.cmpButton(Me.components)
        Me.btnFindSecurityGroups = New GUI.cmpButton(Me.components)
        Me.txtSecurityGroupName = New GUI.cmpTextbox(Me.components)
        Me.lvwSecurityGroup = New System.Windows.Forms.ListView()
        Me.lblSelectSecurityGroupName = New GUI.cmpLabel(Me.components)
        Me.txtSymbol = New GUI.cmpTextbox(Me.components)
        Me.lblSecurityName = New GUI.cmpLabel(Me.components)
        Me.btnGetSecurityGroupDetails = New GUI.cmpButton(Me.components)
        Me.lvwSecurities = New System.Windows.Forms.ListView()
        Me.btnAssignAllSecurities = New GUI.cmpButton(Me.components)
        Me.btnAssignSelectedSecurities = New GUI.cmpButton(Me.components)
        Me.btnRemSelectedSecurities = New GUI.cmpButton(Me.components)
        Me.btnRemAllSecurities = New GUI.cmpButton(Me.components)
        Me.btnSaveSecurityGroupDetails = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.btnFindSecurities = New GUI.cmpButton(Me.components)
        Me.txtSelectSecurityName = New GUI.cmpTextbox(Me.components)
        Me.lblSelectSecurityName = New GUI.cmpLabel(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.btnAddSecurityGroup = New GUI.cmpButton(Me.components)
        Me.btnEditSecurityGroup = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.txtSGName = New GUI.cmpTextbox(Me.components)
        Me.lblSecurityGroupName = New GUI.cmpLabel(Me.components)
        Me.txtSGPurpose = New GUI.cmpTextbox(Me.components)
        Me.txtSGForLimits = New GUI.cmpTextbox(Me.components)
        Me.lbxAssignedSecurities = New System.Windows.Forms.ListBox()
        Me.lblAssignedSecuritiesContracts = New GUI.cmpLabel(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSecurityGroupDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 514)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(792, 22)
        '
        'pnlSecurityGroupDetails
        '
        Me.pnlSecurityGroupDetails.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSecurityGroupDetails.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSecurityGroupDetails.Controls.Add(Me.btnDeleteSecurityGroup)
        Me.pnlSecurityGroupDetails.Controls.Add(Me.btnFindSecurityGroups)
        Me.pnlSecurityGroupDetails.Controls.Add(Me.txtSecurityGroupName)
        Me.pnlSecurityGroupDetails.Controls.Add(Me.lvwSecurityGroup)
        Me.pnlSecurityGroupDetails.Controls.Add(Me.lblSelectSecurityGroupName)
        Me.pnlSecurityGroupDetails.Controls.Add(Me.txtSymbol)
        Me.pnlSecurityGroupDetails.Controls.Add(Me.lblSecurityName)
        Me.pnlSecurityGroupDetails.Controls.Add(Me.btnGetSecurityGroupDetails)
        Me.pnlSecurityGroupDetails.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSecurityGroupDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSecurityGroupDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSecurityGroupDetails.Location = New System.Drawing.Point(0, 19)
        Me.pnlSecurityGroupDetails.Name = "pnlSecurityGroupDetails"
        Me.pnlSecurityGroupDetails.Size = New System.Drawing.Size(235, 495)
        Me.pnlSecurityGroupDetails.SkipBackColorOverride = False
        Me.pnlSecurityGroupDetails.TabIndex = 3
        '
        'btnDeleteSecurityGroup
        '
        Me.btnDeleteSecurityGroup.ChangeBackGroundImageAtRunTime = False
        Me.btnDeleteSecurityGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteSecurityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDeleteSecurityGroup.Location = New System.Drawing.Point(16, 465)
        Me.btnDeleteSecurityGroup.Name = "btnDeleteSecurityGroup"
        Me.btnDeleteSecurityGroup.OverrideForeColor = False
        Me.btnDeleteSecurityGroup.Size = New System.Drawing.Size(72, 24)
        Me.btnDeleteSecurityGroup.TabIndex = 28
        Me.btnDeleteSecurityGroup.Text = "&Delete"
        '
        'btnFindSecurityGroups
        '
        Me.btnFindSecurityGroups.ChangeBackGroundImageAtRunTime = False
        Me.btnFindSecurityGroups.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindSecurityGroups.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindSecurityGroups.Location = New System.Drawing.Point(136, 45)
        Me.btnFindSecurityGroups.Name = "btnFindSecurityGroups"
        Me.btnFindSecurityGroups.OverrideForeColor = False
        Me.btnFindSecurityGroups.Size = New System.Drawing.Size(72, 24)
        Me.btnFindSecurityGroups.TabIndex = 2
        Me.btnFindSecurityGroups.Text = "&Find  "
        '
        'txtSecurityGroupName
        '
        Me.txtSecurityGroupName.BackColor = System.Drawing.Color.White
        Me.txtSecurityGroupName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSecurityGroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSecurityGroupName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSecurityGroupName.Location = New System.Drawing.Point(16, 48)
        Me.txtSecurityGroupName.Name = "txtSecurityGroupName"
        Me.txtSecurityGroupName.Size = New System.Drawing.Size(112, 20)
        Me.txtSecurityGroupName.TabIndex = 1
        Me.txtSecurityGroupName.Text = ""
        '
        'lvwSecurityGroup
        '
        Me.lvwSecurityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lvwSecurityGroup.FullRowSelect = True
        Me.lvwSecurityGroup.HideSelection = False
        Me.lvwSecurityGroup.Location = New System.Drawing.Point(16, 90)
        Me.lvwSecurityGroup.MultiSelect = False
        Me.lvwSecurityGroup.Name = "lvwSecurityGroup"
        Me.lvwSecurityGroup.Size = New System.Drawing.Size(200, 342)
        Me.lvwSecurityGroup.TabIndex = 0
        Me.lvwSecurityGroup.View = System.Windows.Forms.View.Details
        '
        'lblSelectSecurityGroupName
        '
        Me.lblSelectSecurityGroupName.AutoSize = True
        Me.lblSelectSecurityGroupName.BackColor = System.Drawing.SystemColors.Control
        Me.lblSelectSecurityGroupName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSelectSecurityGroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSelectSecurityGroupName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelectSecurityGroupName.Location = New System.Drawing.Point(16, 24)
        Me.lblSelectSecurityGroupName.Name = "lblSelectSecurityGroupName"
        Me.lblSelectSecurityGroupName.Size = New System.Drawing.Size(83, 16)
        Me.lblSelectSecurityGroupName.SkipBackColorOverride = False
        Me.lblSelectSecurityGroupName.SkipFontOverride = False
        Me.lblSelectSecurityGroupName.SkipForeColorOverride = False
        Me.lblSelectSecurityGroupName.TabIndex = 16
        Me.lblSelectSecurityGroupName.Text = "SecurityGroup  "
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.Location = New System.Drawing.Point(96, 440)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(104, 20)
        Me.txtSymbol.TabIndex = 18
        Me.txtSymbol.Text = ""
        Me.txtSymbol.Visible = False
        '
        'lblSecurityName
        '
        Me.lblSecurityName.AutoSize = True
        Me.lblSecurityName.BackColor = System.Drawing.SystemColors.Control
        Me.lblSecurityName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSecurityName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSecurityName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSecurityName.Location = New System.Drawing.Point(16, 440)
        Me.lblSecurityName.Name = "lblSecurityName"
        Me.lblSecurityName.Size = New System.Drawing.Size(42, 16)
        Me.lblSecurityName.SkipBackColorOverride = False
        Me.lblSecurityName.SkipFontOverride = False
        Me.lblSecurityName.SkipForeColorOverride = False
        Me.lblSecurityName.TabIndex = 22
        Me.lblSecurityName.Text = "Symbol"
        Me.lblSecurityName.Visible = False
        '
        'btnGetSecurityGroupDetails
        '
        Me.btnGetSecurityGroupDetails.ChangeBackGroundImageAtRunTime = False
        Me.btnGetSecurityGroupDetails.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetSecurityGroupDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetSecurityGroupDetails.Location = New System.Drawing.Point(96, 465)
        Me.btnGetSecurityGroupDetails.Name = "btnGetSecurityGroupDetails"
        Me.btnGetSecurityGroupDetails.OverrideForeColor = False
        Me.btnGetSecurityGroupDetails.Size = New System.Drawing.Size(120, 24)
        Me.btnGetSecurityGroupDetails.TabIndex = 3
        Me.btnGetSecurityGroupDetails.Text = "&Get Group Details"
        '
        'lvwSecurities
        '
        Me.lvwSecurities.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lvwSecurities.FullRowSelect = True
        Me.lvwSecurities.Location = New System.Drawing.Point(576, 112)
        Me.lvwSecurities.Name = "lvwSecurities"
        Me.lvwSecurities.Size = New System.Drawing.Size(200, 342)
        Me.lvwSecurities.TabIndex = 5
        Me.lvwSecurities.View = System.Windows.Forms.View.Details
        '
        'btnAssignAllSecurities
        '
        Me.btnAssignAllSecurities.ChangeBackGroundImageAtRunTime = False
        Me.btnAssignAllSecurities.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAssignAllSecurities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAssignAllSecurities.Location = New System.Drawing.Point(480, 194)
        Me.btnAssignAllSecurities.Name = "btnAssignAllSecurities"
        Me.btnAssignAllSecurities.OverrideForeColor = False
        Me.btnAssignAllSecurities.Size = New System.Drawing.Size(72, 32)
        Me.btnAssignAllSecurities.TabIndex = 6
        Me.btnAssignAllSecurities.Text = "<<"
        '
        'btnAssignSelectedSecurities
        '
        Me.btnAssignSelectedSecurities.ChangeBackGroundImageAtRunTime = False
        Me.btnAssignSelectedSecurities.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAssignSelectedSecurities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAssignSelectedSecurities.Location = New System.Drawing.Point(480, 228)
        Me.btnAssignSelectedSecurities.Name = "btnAssignSelectedSecurities"
        Me.btnAssignSelectedSecurities.OverrideForeColor = False
        Me.btnAssignSelectedSecurities.Size = New System.Drawing.Size(72, 32)
        Me.btnAssignSelectedSecurities.TabIndex = 7
        Me.btnAssignSelectedSecurities.Text = "<"
        '
        'btnRemSelectedSecurities
        '
        Me.btnRemSelectedSecurities.ChangeBackGroundImageAtRunTime = False
        Me.btnRemSelectedSecurities.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemSelectedSecurities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemSelectedSecurities.Location = New System.Drawing.Point(480, 262)
        Me.btnRemSelectedSecurities.Name = "btnRemSelectedSecurities"
        Me.btnRemSelectedSecurities.OverrideForeColor = False
        Me.btnRemSelectedSecurities.Size = New System.Drawing.Size(72, 32)
        Me.btnRemSelectedSecurities.TabIndex = 8
        Me.btnRemSelectedSecurities.Text = ">"
        '
        'btnRemAllSecurities
        '
        Me.btnRemAllSecurities.ChangeBackGroundImageAtRunTime = False
        Me.btnRemAllSecurities.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemAllSecurities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemAllSecurities.Location = New System.Drawing.Point(480, 296)
        Me.btnRemAllSecurities.Name = "btnRemAllSecurities"
        Me.btnRemAllSecurities.OverrideForeColor = False
        Me.btnRemAllSecurities.Size = New System.Drawing.Size(72, 32)
        Me.btnRemAllSecurities.TabIndex = 9
        Me.btnRemAllSecurities.Text = ">>"
        '
        'btnSaveSecurityGroupDetails
        '
        Me.btnSaveSecurityGroupDetails.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveSecurityGroupDetails.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveSecurityGroupDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveSecurityGroupDetails.Location = New System.Drawing.Point(423, 488)
        Me.btnSaveSecurityGroupDetails.Name = "btnSaveSecurityGroupDetails"
        Me.btnSaveSecurityGroupDetails.OverrideForeColor = False
        Me.btnSaveSecurityGroupDetails.Size = New System.Drawing.Size(80, 24)
        Me.btnSaveSecurityGroupDetails.TabIndex = 12
        Me.btnSaveSecurityGroupDetails.Text = "&Save"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(506, 488)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "&Cancel"
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.Location = New System.Drawing.Point(640, 32)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(120, 21)
        Me.cboMarket.TabIndex = 17
        '
        'btnFindSecurities
        '
        Me.btnFindSecurities.ChangeBackGroundImageAtRunTime = False
        Me.btnFindSecurities.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindSecurities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindSecurities.Location = New System.Drawing.Point(696, 72)
        Me.btnFindSecurities.Name = "btnFindSecurities"
        Me.btnFindSecurities.OverrideForeColor = False
        Me.btnFindSecurities.Size = New System.Drawing.Size(74, 23)
        Me.btnFindSecurities.TabIndex = 20
        Me.btnFindSecurities.Text = "&Find"
        '
        'txtSelectSecurityName
        '
        Me.txtSelectSecurityName.BackColor = System.Drawing.Color.White
        Me.txtSelectSecurityName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSelectSecurityName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSelectSecurityName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSelectSecurityName.Location = New System.Drawing.Point(576, 75)
        Me.txtSelectSecurityName.Name = "txtSelectSecurityName"
        Me.txtSelectSecurityName.Size = New System.Drawing.Size(112, 20)
        Me.txtSelectSecurityName.TabIndex = 21
        Me.txtSelectSecurityName.Text = ""
        '
        'lblSelectSecurityName
        '
        Me.lblSelectSecurityName.AutoSize = True
        Me.lblSelectSecurityName.BackColor = System.Drawing.SystemColors.Control
        Me.lblSelectSecurityName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSelectSecurityName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSelectSecurityName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelectSecurityName.Location = New System.Drawing.Point(576, 57)
        Me.lblSelectSecurityName.Name = "lblSelectSecurityName"
        Me.lblSelectSecurityName.Size = New System.Drawing.Size(42, 16)
        Me.lblSelectSecurityName.SkipBackColorOverride = False
        Me.lblSelectSecurityName.SkipFontOverride = False
        Me.lblSelectSecurityName.SkipForeColorOverride = False
        Me.lblSelectSecurityName.TabIndex = 23
        Me.lblSelectSecurityName.Text = "Symbol"
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(576, 32)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(39, 16)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 24
        Me.lblMarket.Text = "Market"
        '
        'btnAddSecurityGroup
        '
        Me.btnAddSecurityGroup.ChangeBackGroundImageAtRunTime = False
        Me.btnAddSecurityGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddSecurityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddSecurityGroup.Location = New System.Drawing.Point(256, 488)
        Me.btnAddSecurityGroup.Name = "btnAddSecurityGroup"
        Me.btnAddSecurityGroup.OverrideForeColor = False
        Me.btnAddSecurityGroup.Size = New System.Drawing.Size(80, 24)
        Me.btnAddSecurityGroup.TabIndex = 27
        Me.btnAddSecurityGroup.Text = "&Add"
        '
        'btnEditSecurityGroup
        '
        Me.btnEditSecurityGroup.ChangeBackGroundImageAtRunTime = False
        Me.btnEditSecurityGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditSecurityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEditSecurityGroup.Location = New System.Drawing.Point(340, 488)
        Me.btnEditSecurityGroup.Name = "btnEditSecurityGroup"
        Me.btnEditSecurityGroup.OverrideForeColor = False
        Me.btnEditSecurityGroup.Size = New System.Drawing.Size(80, 24)
        Me.btnEditSecurityGroup.TabIndex = 28
        Me.btnEditSecurityGroup.Text = "&Edit"
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(589, 488)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.TabIndex = 29
        Me.btnClose.Text = "&Close"
        '
        'txtSGName
        '
        Me.txtSGName.BackColor = System.Drawing.Color.White
        Me.txtSGName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSGName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSGName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSGName.Location = New System.Drawing.Point(256, 55)
        Me.txtSGName.Name = "txtSGName"
        Me.txtSGName.Size = New System.Drawing.Size(136, 20)
        Me.txtSGName.TabIndex = 30
        Me.txtSGName.Text = ""
        '
        'lblSecurityGroupName
        '
        Me.lblSecurityGroupName.AutoSize = True
        Me.lblSecurityGroupName.BackColor = System.Drawing.SystemColors.Control
        Me.lblSecurityGroupName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSecurityGroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSecurityGroupName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSecurityGroupName.Location = New System.Drawing.Point(256, 35)
        Me.lblSecurityGroupName.Name = "lblSecurityGroupName"
        Me.lblSecurityGroupName.Size = New System.Drawing.Size(80, 16)
        Me.lblSecurityGroupName.SkipBackColorOverride = False
        Me.lblSecurityGroupName.SkipFontOverride = False
        Me.lblSecurityGroupName.SkipForeColorOverride = False
        Me.lblSecurityGroupName.TabIndex = 31
        Me.lblSecurityGroupName.Text = "Security Group"
        '
        'txtSGPurpose
        '
        Me.txtSGPurpose.BackColor = System.Drawing.Color.White
        Me.txtSGPurpose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSGPurpose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSGPurpose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSGPurpose.Location = New System.Drawing.Point(472, 48)
        Me.txtSGPurpose.Name = "txtSGPurpose"
        Me.txtSGPurpose.Size = New System.Drawing.Size(56, 20)
        Me.txtSGPurpose.TabIndex = 32
        Me.txtSGPurpose.Text = ""
        Me.txtSGPurpose.Visible = False
        '
        'txtSGForLimits
        '
        Me.txtSGForLimits.BackColor = System.Drawing.Color.White
        Me.txtSGForLimits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSGForLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSGForLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSGForLimits.Location = New System.Drawing.Point(472, 72)
        Me.txtSGForLimits.Name = "txtSGForLimits"
        Me.txtSGForLimits.Size = New System.Drawing.Size(56, 20)
        Me.txtSGForLimits.TabIndex = 33
        Me.txtSGForLimits.Text = ""
        Me.txtSGForLimits.Visible = False
        '
        'lbxAssignedSecurities
        '
        Me.lbxAssignedSecurities.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lbxAssignedSecurities.Location = New System.Drawing.Point(256, 112)
        Me.lbxAssignedSecurities.Name = "lbxAssignedSecurities"
        Me.lbxAssignedSecurities.Size = New System.Drawing.Size(200, 342)
        Me.lbxAssignedSecurities.TabIndex = 34
        '
        'lblAssignedSecuritiesContracts
        '
        Me.lblAssignedSecuritiesContracts.AutoSize = True
        Me.lblAssignedSecuritiesContracts.BackColor = System.Drawing.SystemColors.Control
        Me.lblAssignedSecuritiesContracts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAssignedSecuritiesContracts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAssignedSecuritiesContracts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAssignedSecuritiesContracts.Location = New System.Drawing.Point(256, 94)
        Me.lblAssignedSecuritiesContracts.Name = "lblAssignedSecuritiesContracts"
        Me.lblAssignedSecuritiesContracts.Size = New System.Drawing.Size(194, 16)
        Me.lblAssignedSecuritiesContracts.SkipBackColorOverride = False
        Me.lblAssignedSecuritiesContracts.SkipFontOverride = False
        Me.lblAssignedSecuritiesContracts.SkipForeColorOverride = False
        Me.lblAssignedSecuritiesContracts.TabIndex = 35
        Me.lblAssignedSecuritiesContracts.Text = "Assigned  Securities  And  Contracts :"
        '
        'frmSecurityGroupDetails
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 536)
        Me.Controls.Add(Me.lblAssignedSecuritiesContracts)
        Me.Controls.Add(Me.lbxAssignedSecurities)
        Me.Controls.Add(Me.txtSGForLimits)
        Me.Controls.Add(Me.txtSGPurpose)
        Me.Controls.Add(Me.lblSecurityGroupName)
        Me.Controls.Add(Me.txtSGName)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnEditSecurityGroup)
        Me.Controls.Add(Me.btnAddSecurityGroup)
        Me.Controls.Add(Me.lblMarket)
        Me.Controls.Add(Me.lblSelectSecurityName)
        Me.Controls.Add(Me.txtSelectSecurityName)
        Me.Controls.Add(Me.btnFindSecurities)
        Me.Controls.Add(Me.cboMarket)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSaveSecurityGroupDetails)
        Me.Controls.Add(Me.btnRemAllSecurities)
        Me.Controls.Add(Me.btnRemSelectedSecurities)
        Me.Controls.Add(Me.btnAssignSelectedSecurities)
        Me.Controls.Add(Me.btnAssignAllSecurities)
        Me.Controls.Add(Me.lvwSecurities)
        Me.Controls.Add(Me.pnlSecurityGroupDetails)
        Me.MaximizeBox = False
        Me.MyText = "SecurityGroup Details"
        Me.Name = "frmSecurityGroupDetails"
        Me.Text = "SecurityGroup Details"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlSecurityGroupDetails, 0)
        Me.Controls.SetChildIndex(Me.lvwSecurities, 0)
        Me.Controls.SetChildIndex(Me.btnAssignAllSecurities, 0)
        Me.Controls.SetChildIndex(Me.btnAssignSelectedSecurities, 0)
        Me.Controls.SetChildIndex(Me.btnRemSelectedSecurities, 0)
        Me.Controls.SetChildIndex(Me.btnRemAllSecurities, 0)
        Me.Controls.SetChildIndex(Me.btnSaveSecurityGroupDetails, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.cboMarket, 0)
        Me.Controls.SetChildIndex(Me.btnFindSecurities, 0)
        Me.Controls.SetChildIndex(Me.txtSelectSecurityName, 0)
        Me.Controls.SetChildIndex(Me.lblSelectSecurityName, 0)
        Me.Controls.SetChildIndex(Me.lblMarket, 0)
        Me.Controls.SetChildIndex(Me.btnAddSecurityGroup, 0)
        Me.Controls.SetChildIndex(Me.btnEditSecurityGroup, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.txtSGName, 0)
        Me.Controls.SetChildIndex(Me.lblSecurityGroupName, 0)
        Me.Controls.SetChildIndex(Me.txtSGPurpose, 0)
        Me.Controls.SetChildIndex(Me.txtSGForLimits, 0)
        Me.Controls.SetChildIndex(Me.lbxAssignedSecurities, 0)
        Me.Controls.SetChildIndex(Me.lblAssignedSecuritiesContracts, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSecurityGroupDetails.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlSecurityGroupDetails As GUI.cmpPanel
    Friend WithEvents btnFindSecurityGroups As GUI.cmpButton
    Friend WithEvents txtSecurityGroupName As GUI.cmpTextbox
    Friend WithEvents btnGetSecurityGroupDetails As GUI.cmpButton
    Friend WithEvents btnAssignAllSecurities As GUI.cmpButton
    Friend WithEvents btnAssignSelectedSecurities As GUI.cmpButton
    Friend WithEvents btnRemSelectedSecurities As GUI.cmpButton
    Friend WithEvents btnRemAllSecurities As GUI.cmpButton
    Friend WithEvents btnSaveSecurityGroupDetails As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnFindSecurities As GUI.cmpButton
    Friend WithEvents txtSelectSecurityName As GUI.cmpTextbox
    Friend WithEvents lblSecurityName As GUI.cmpLabel
    Friend WithEvents lblSelectSecurityName As GUI.cmpLabel
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents lvwSecurityGroup As System.Windows.Forms.ListView
    Friend WithEvents lvwSecurities As System.Windows.Forms.ListView
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents txtSymbol As GUI.cmpTextbox
    Friend WithEvents lblSelectSecurityGroupName As GUI.cmpLabel
    Friend WithEvents btnAddSecurityGroup As GUI.cmpButton
    Friend WithEvents btnEditSecurityGroup As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnDeleteSecurityGroup As GUI.cmpButton
    Friend WithEvents lblSecurityGroupName As GUI.cmpLabel
    Friend WithEvents txtSGPurpose As GUI.cmpTextbox
    Friend WithEvents txtSGForLimits As GUI.cmpTextbox
    Friend WithEvents txtSGName As GUI.cmpTextbox
    Friend WithEvents lbxAssignedSecurities As System.Windows.Forms.ListBox
    Friend WithEvents lblAssignedSecuritiesContracts As GUI.cmpLabel

End Class
