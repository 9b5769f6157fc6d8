Imports Constants
Imports UserConfiguration
Imports Utilities
Imports GUI

Partial Public Class frmProfile
    Inherits GUI.cmpForm
#Region "Windows Form Designer generated code"

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlProfileSearch = New GUI.cmpPanel(Me.components)
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.btnGetProfileDetails = New GUI.cmpButton(Me.components)
        Me.btnFindProfiles = New GUI.cmpButton(Me.components)
        Me.lblProfileName = New GUI.cmpLabel(Me.components)
        Me.txtProfileName = New GUI.cmpTextbox(Me.components)
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.lstProfiles = New System.Windows.Forms.ListView
        Me.pnlProfileActions = New GUI.cmpPanel(Me.components)
        Me.TabProfile = New GUI.cmpTabControl(Me.components)
        Me.TabPageProfileDetails = New GUI.cmpTabPage(Me.components)
        Me.pnlProfileDetails = New GUI.cmpPanel(Me.components)
        Me.lblPFRowstate = New GUI.cmpLabel(Me.components)
        Me.txtPFROWSTATE = New GUI.cmpTextbox(Me.components)
        Me.btnCancelProfile = New GUI.cmpButton(Me.components)
        Me.btnSaveProfile = New GUI.cmpButton(Me.components)
        Me.btnDeleteProfile = New GUI.cmpButton(Me.components)
        Me.txtPFDescription = New GUI.cmpTextbox(Me.components)
        Me.lblPFDesc = New GUI.cmpLabel(Me.components)
        Me.txtPFName = New GUI.cmpTextbox(Me.components)
        Me.lblPFName = New GUI.cmpLabel(Me.components)
        Me.btnAddProfile = New GUI.cmpButton(Me.components)
        Me.lblProfileId = New GUI.cmpLabel(Me.components)
        Me.txtPFID = New GUI.cmpTextbox(Me.components)
        Me.TabPageRightsLimits = New GUI.cmpTabPage(Me.components)
        Me.pnlRightLimits = New GUI.cmpPanel(Me.components)
        Me.ctlListRightLimits = New UserConfiguration.ListRightLimits
        Me.TabPageContractMargin = New GUI.cmpTabPage(Me.components)
        Me.pnlContractMargin = New GUI.cmpPanel(Me.components)
        Me.ctlListContractMargin = New UserConfiguration.ListContractMargin
        Me.TabPageTradingRights = New GUI.cmpTabPage(Me.components)
        Me.pnlTradingRights = New GUI.cmpPanel(Me.components)
        Me.ctlListTradingRights = New UserConfiguration.ListTradingRights
        Me.TabPageMarkToMarket = New GUI.cmpTabPage(Me.components)
        Me.pnlMarkToMarket = New GUI.cmpPanel(Me.components)
        Me.ctlListMarkToMarket = New UserConfiguration.ListMarkToMarket
        Me.TabPageUserConfig = New GUI.cmpTabPage(Me.components)
        Me.ctlUserConfigurationDetails = New UserConfiguration.UserConfigurationDetails
        Me.CmpCheckbox1 = New GUI.cmpCheckbox(Me.components)
        Me.CmpTextbox1 = New GUI.cmpTextbox(Me.components)
        Me.CmpTextbox2 = New GUI.cmpTextbox(Me.components)
        Me.CmpCombobox1 = New GUI.cmpCombobox(Me.components)
        Me.CmpGroupBox1 = New GUI.cmpGroupBox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.CmpTextbox3 = New GUI.cmpTextbox(Me.components)
        Me.CmpCheckbox2 = New GUI.cmpCheckbox(Me.components)
        Me.useraction = New GUI.cmpGroupBox(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.CmpTextbox4 = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.CmpTextbox5 = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.CmpTextbox6 = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.CmpTextbox7 = New GUI.cmpTextbox(Me.components)
        Me.CmpTextbox8 = New GUI.cmpTextbox(Me.components)
        Me.CmpTextbox9 = New GUI.cmpTextbox(Me.components)
        Me.CmpTextbox10 = New GUI.cmpTextbox(Me.components)
        Me.CmpTextbox11 = New GUI.cmpTextbox(Me.components)
        Me.CmpTextbox12 = New GUI.cmpTextbox(Me.components)
        Me.CmpTextbox13 = New GUI.cmpTextbox(Me.components)
        Me.CmpTextbox14 = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel7 = New GUI.cmpLabel(Me.components)
        Me.CmpCombobox2 = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel8 = New GUI.cmpLabel(Me.components)
        Me.CmpCheckbox3 = New GUI.cmpCheckbox(Me.components)
        Me.CmpCheckbox4 = New GUI.cmpCheckbox(Me.components)
        Me.CmpGroupBox3 = New GUI.cmpGroupBox(Me.components)
        Me.CmpTextbox15 = New GUI.cmpTextbox(Me.components)
        Me.CmpTextbox16 = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel9 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel10 = New GUI.cmpLabel(Me.components)
        Me.CmpButton1 = New GUI.cmpButton(Me.components)
        Me.CmpLabel11 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel12 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel13 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel14 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel15 = New GUI.cmpLabel(Me.components)
        Me.CmpButton2 = New GUI.cmpButton(Me.components)
        Me.CmpCheckbox5 = New GUI.cmpCheckbox(Me.components)
        Me.CmpLabel16 = New GUI.cmpLabel(Me.components)
        Me.CmpTextbox17 = New GUI.cmpTextbox(Me.components)
        Me.CmpTextbox18 = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel17 = New GUI.cmpLabel(Me.components)
        Me.CmpPanel1 = New GUI.cmpPanel(Me.components)
        Me.CmpTextbox19 = New GUI.cmpTextbox(Me.components)
        Me.CmpTextbox20 = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel18 = New GUI.cmpLabel(Me.components)
        Me.CmpButton3 = New GUI.cmpButton(Me.components)
        Me.CmpTextbox21 = New GUI.cmpTextbox(Me.components)
        Me.CmpPanel2 = New GUI.cmpPanel(Me.components)
        Me.CmpTextbox22 = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel19 = New GUI.cmpLabel(Me.components)
        Me.CmpButton4 = New GUI.cmpButton(Me.components)
        Me.CmpTextbox23 = New GUI.cmpTextbox(Me.components)
        Me.pnlUserConfiguration = New GUI.cmpPanel(Me.components)
        Me.CmpButton5 = New GUI.cmpButton(Me.components)
        Me.CmpButton6 = New GUI.cmpButton(Me.components)
        Me.CmpButton7 = New GUI.cmpButton(Me.components)
        Me.CmpButton8 = New GUI.cmpButton(Me.components)
        Me.CmpButton9 = New GUI.cmpButton(Me.components)
        Me.CmpButton10 = New GUI.cmpButton(Me.components)
        Me.CmpButton11 = New GUI.cmpButton(Me.components)
        Me.CmpButton12 = New GUI.cmpButton(Me.components)
        Me.CmpButton13 = New GUI.cmpButton(Me.components)
        Me.CmpButton14 = New GUI.cmpButton(Me.components)
        Me.CmpButton15 = New GUI.cmpButton(Me.components)
        Me.CmpButton16 = New GUI.cmpButton(Me.components)
        Me.CmpButton17 = New GUI.cmpButton(Me.components)
        Me.CmpButton18 = New GUI.cmpButton(Me.components)
        Me.CmpButton19 = New GUI.cmpButton(Me.components)
        Me.CmpButton20 = New GUI.cmpButton(Me.components)
        Me.CmpCombobox3 = New GUI.cmpCombobox(Me.components)
        Me.CmpCombobox4 = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel20 = New GUI.cmpLabel(Me.components)
        Me.CmpButton21 = New GUI.cmpButton(Me.components)
        Me.CmpButton22 = New GUI.cmpButton(Me.components)
        Me.CmpButton23 = New GUI.cmpButton(Me.components)
        Me.CmpButton24 = New GUI.cmpButton(Me.components)
        Me.CmpLabel21 = New GUI.cmpLabel(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlProfileSearch.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlProfileActions.SuspendLayout()
        Me.TabProfile.SuspendLayout()
        Me.TabPageProfileDetails.SuspendLayout()
        Me.pnlProfileDetails.SuspendLayout()
        Me.TabPageRightsLimits.SuspendLayout()
        Me.pnlRightLimits.SuspendLayout()
        Me.TabPageContractMargin.SuspendLayout()
        Me.pnlContractMargin.SuspendLayout()
        Me.TabPageTradingRights.SuspendLayout()
        Me.pnlTradingRights.SuspendLayout()
        Me.TabPageMarkToMarket.SuspendLayout()
        Me.pnlMarkToMarket.SuspendLayout()
        Me.TabPageUserConfig.SuspendLayout()
        Me.ctlUserConfigurationDetails.SuspendLayout()
        Me.CmpGroupBox1.SuspendLayout()
        Me.useraction.SuspendLayout()
        Me.CmpGroupBox3.SuspendLayout()
        Me.CmpPanel1.SuspendLayout()
        Me.CmpPanel2.SuspendLayout()
        Me.SuspendLayout()
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 548)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(952, 22)
        Me.pnlProfileSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlProfileSearch.Controls.Add(Me.pnlFind)
        Me.pnlProfileSearch.Controls.Add(Me.Splitter2)
        Me.pnlProfileSearch.Controls.Add(Me.lstProfiles)
        Me.pnlProfileSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlProfileSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlProfileSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlProfileSearch.Location = New System.Drawing.Point(0, 19)
        Me.pnlProfileSearch.Name = "pnlProfileSearch"
        Me.pnlProfileSearch.Size = New System.Drawing.Size(190, 529)
        Me.pnlProfileSearch.SkipBackColorOverride = False
        Me.pnlProfileSearch.TabIndex = 3
        Me.pnlFind.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFind.Controls.Add(Me.Splitter1)
        Me.pnlFind.Controls.Add(Me.btnGetProfileDetails)
        Me.pnlFind.Controls.Add(Me.btnFindProfiles)
        Me.pnlFind.Controls.Add(Me.lblProfileName)
        Me.pnlFind.Controls.Add(Me.txtProfileName)
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFind.Location = New System.Drawing.Point(0, 313)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(189, 216)
        Me.pnlFind.SkipBackColorOverride = False
        Me.pnlFind.TabIndex = 0
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(189, 1)
        Me.Splitter1.TabIndex = 37
        Me.Splitter1.TabStop = False
        Me.btnGetProfileDetails.ChangeBackGroundImageAtRunTime = False
        Me.btnGetProfileDetails.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetProfileDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetProfileDetails.Location = New System.Drawing.Point(72, 96)
        Me.btnGetProfileDetails.Name = "btnGetProfileDetails"
        Me.btnGetProfileDetails.OverrideForeColor = False
        Me.btnGetProfileDetails.Size = New System.Drawing.Size(104, 20)
        Me.btnGetProfileDetails.TabIndex = 3
        Me.btnGetProfileDetails.Text = "&Get Profile Detail"
        Me.btnFindProfiles.ChangeBackGroundImageAtRunTime = False
        Me.btnFindProfiles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindProfiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindProfiles.Location = New System.Drawing.Point(8, 96)
        Me.btnFindProfiles.Name = "btnFindProfiles"
        Me.btnFindProfiles.OverrideForeColor = False
        Me.btnFindProfiles.Size = New System.Drawing.Size(58, 20)
        Me.btnFindProfiles.TabIndex = 2
        Me.btnFindProfiles.Text = "&Find"
        Me.lblProfileName.AutoSize = True
        Me.lblProfileName.BackColor = System.Drawing.SystemColors.Control
        Me.lblProfileName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProfileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProfileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProfileName.Location = New System.Drawing.Point(6, 48)
        Me.lblProfileName.Name = "lblProfileName"
        Me.lblProfileName.Size = New System.Drawing.Size(70, 16)
        Me.lblProfileName.SkipBackColorOverride = False
        Me.lblProfileName.SkipFontOverride = False
        Me.lblProfileName.SkipForeColorOverride = False
        Me.lblProfileName.TabIndex = 34
        Me.lblProfileName.Text = "Profile Name"
        Me.txtProfileName.AcceptsReturn = True
        Me.txtProfileName.BackColor = System.Drawing.Color.White
        Me.txtProfileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProfileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProfileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtProfileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProfileName.Location = New System.Drawing.Point(78, 48)
        Me.txtProfileName.Name = "txtProfileName"
        Me.txtProfileName.Size = New System.Drawing.Size(88, 20)
        Me.txtProfileName.TabIndex = 1
        Me.txtProfileName.Text = ""
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter2.Location = New System.Drawing.Point(189, 0)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(1, 529)
        Me.Splitter2.TabIndex = 1
        Me.Splitter2.TabStop = False
        Me.lstProfiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lstProfiles.FullRowSelect = True
        Me.lstProfiles.HideSelection = False
        Me.lstProfiles.Location = New System.Drawing.Point(0, 0)
        Me.lstProfiles.Name = "lstProfiles"
        Me.lstProfiles.Size = New System.Drawing.Size(192, 338)
        Me.lstProfiles.TabIndex = 1
        Me.lstProfiles.View = System.Windows.Forms.View.Details
        Me.pnlProfileActions.BackColor = System.Drawing.SystemColors.Control
        Me.pnlProfileActions.Controls.Add(Me.TabProfile)
        Me.pnlProfileActions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProfileActions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlProfileActions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlProfileActions.Location = New System.Drawing.Point(190, 19)
        Me.pnlProfileActions.Name = "pnlProfileActions"
        Me.pnlProfileActions.Size = New System.Drawing.Size(762, 529)
        Me.pnlProfileActions.SkipBackColorOverride = False
        Me.pnlProfileActions.TabIndex = 4
        Me.TabProfile.BackColor = System.Drawing.SystemColors.Control
        Me.TabProfile.Controls.Add(Me.TabPageProfileDetails)
        Me.TabProfile.Controls.Add(Me.TabPageRightsLimits)
        Me.TabProfile.Controls.Add(Me.TabPageContractMargin)
        Me.TabProfile.Controls.Add(Me.TabPageTradingRights)
        Me.TabProfile.Controls.Add(Me.TabPageMarkToMarket)
        Me.TabProfile.Controls.Add(Me.TabPageUserConfig)
        Me.TabProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.TabProfile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabProfile.Location = New System.Drawing.Point(0, 8)
        Me.TabProfile.Name = "TabProfile"
        Me.TabProfile.SelectedIndex = 0
        Me.TabProfile.Size = New System.Drawing.Size(768, 544)
        Me.TabProfile.TabIndex = 0
        Me.TabPageProfileDetails.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageProfileDetails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPageProfileDetails.Controls.Add(Me.pnlProfileDetails)
        Me.TabPageProfileDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabPageProfileDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPageProfileDetails.Location = New System.Drawing.Point(4, 25)
        Me.TabPageProfileDetails.MyText = "Profile Details"
        Me.TabPageProfileDetails.Name = "TabPageProfileDetails"
        Me.TabPageProfileDetails.ShowCloseButton = False
        Me.TabPageProfileDetails.Size = New System.Drawing.Size(760, 515)
        Me.TabPageProfileDetails.TabIndex = 4
        Me.TabPageProfileDetails.Text = "Profile Details"
        Me.pnlProfileDetails.BackColor = System.Drawing.SystemColors.Control
        Me.pnlProfileDetails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlProfileDetails.Controls.Add(Me.lblPFRowstate)
        Me.pnlProfileDetails.Controls.Add(Me.txtPFROWSTATE)
        Me.pnlProfileDetails.Controls.Add(Me.btnCancelProfile)
        Me.pnlProfileDetails.Controls.Add(Me.btnSaveProfile)
        Me.pnlProfileDetails.Controls.Add(Me.btnDeleteProfile)
        Me.pnlProfileDetails.Controls.Add(Me.txtPFDescription)
        Me.pnlProfileDetails.Controls.Add(Me.lblPFDesc)
        Me.pnlProfileDetails.Controls.Add(Me.txtPFName)
        Me.pnlProfileDetails.Controls.Add(Me.lblPFName)
        Me.pnlProfileDetails.Controls.Add(Me.btnAddProfile)
        Me.pnlProfileDetails.Controls.Add(Me.lblProfileId)
        Me.pnlProfileDetails.Controls.Add(Me.txtPFID)
        Me.pnlProfileDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProfileDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlProfileDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlProfileDetails.Location = New System.Drawing.Point(0, 0)
        Me.pnlProfileDetails.Name = "pnlProfileDetails"
        Me.pnlProfileDetails.Size = New System.Drawing.Size(760, 515)
        Me.pnlProfileDetails.SkipBackColorOverride = False
        Me.pnlProfileDetails.TabIndex = 0
        Me.lblPFRowstate.AutoSize = True
        Me.lblPFRowstate.BackColor = System.Drawing.SystemColors.Control
        Me.lblPFRowstate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPFRowstate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPFRowstate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPFRowstate.Location = New System.Drawing.Point(104, 328)
        Me.lblPFRowstate.Name = "lblPFRowstate"
        Me.lblPFRowstate.Size = New System.Drawing.Size(66, 16)
        Me.lblPFRowstate.SkipBackColorOverride = False
        Me.lblPFRowstate.SkipFontOverride = False
        Me.lblPFRowstate.SkipForeColorOverride = False
        Me.lblPFRowstate.TabIndex = 49
        Me.lblPFRowstate.Text = "PFRowstate"
        Me.lblPFRowstate.Visible = False
        Me.txtPFROWSTATE.BackColor = System.Drawing.Color.White
        Me.txtPFROWSTATE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPFROWSTATE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPFROWSTATE.Location = New System.Drawing.Point(184, 328)
        Me.txtPFROWSTATE.Name = "txtPFROWSTATE"
        Me.txtPFROWSTATE.TabIndex = 48
        Me.txtPFROWSTATE.Text = ""
        Me.txtPFROWSTATE.Visible = False
        Me.btnCancelProfile.ChangeBackGroundImageAtRunTime = False
        Me.btnCancelProfile.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancelProfile.Location = New System.Drawing.Point(280, 240)
        Me.btnCancelProfile.Name = "btnCancelProfile"
        Me.btnCancelProfile.OverrideForeColor = False
        Me.btnCancelProfile.Size = New System.Drawing.Size(68, 20)
        Me.btnCancelProfile.TabIndex = 47
        Me.btnCancelProfile.Text = "&Cancel"
        Me.btnSaveProfile.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveProfile.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveProfile.Location = New System.Drawing.Point(136, 240)
        Me.btnSaveProfile.Name = "btnSaveProfile"
        Me.btnSaveProfile.OverrideForeColor = False
        Me.btnSaveProfile.Size = New System.Drawing.Size(68, 20)
        Me.btnSaveProfile.TabIndex = 46
        Me.btnSaveProfile.Text = "&Save"
        Me.btnDeleteProfile.ChangeBackGroundImageAtRunTime = False
        Me.btnDeleteProfile.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDeleteProfile.Location = New System.Drawing.Point(208, 240)
        Me.btnDeleteProfile.Name = "btnDeleteProfile"
        Me.btnDeleteProfile.OverrideForeColor = False
        Me.btnDeleteProfile.Size = New System.Drawing.Size(68, 20)
        Me.btnDeleteProfile.TabIndex = 45
        Me.btnDeleteProfile.Text = "&Delete"
        Me.txtPFDescription.BackColor = System.Drawing.Color.White
        Me.txtPFDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPFDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPFDescription.Location = New System.Drawing.Point(152, 136)
        Me.txtPFDescription.Name = "txtPFDescription"
        Me.txtPFDescription.Size = New System.Drawing.Size(144, 20)
        Me.txtPFDescription.TabIndex = 44
        Me.txtPFDescription.Text = ""
        Me.lblPFDesc.AutoSize = True
        Me.lblPFDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblPFDesc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPFDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPFDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPFDesc.Location = New System.Drawing.Point(64, 136)
        Me.lblPFDesc.Name = "lblPFDesc"
        Me.lblPFDesc.Size = New System.Drawing.Size(61, 16)
        Me.lblPFDesc.SkipBackColorOverride = False
        Me.lblPFDesc.SkipFontOverride = False
        Me.lblPFDesc.SkipForeColorOverride = False
        Me.lblPFDesc.TabIndex = 43
        Me.lblPFDesc.Text = "Description"
        Me.txtPFName.BackColor = System.Drawing.Color.White
        Me.txtPFName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPFName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPFName.Location = New System.Drawing.Point(152, 96)
        Me.txtPFName.MaxLength = 30
        Me.txtPFName.Name = "txtPFName"
        Me.txtPFName.Size = New System.Drawing.Size(144, 20)
        Me.txtPFName.TabIndex = 42
        Me.txtPFName.Text = ""
        Me.lblPFName.AutoSize = True
        Me.lblPFName.BackColor = System.Drawing.SystemColors.Control
        Me.lblPFName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPFName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPFName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPFName.Location = New System.Drawing.Point(64, 96)
        Me.lblPFName.Name = "lblPFName"
        Me.lblPFName.Size = New System.Drawing.Size(34, 16)
        Me.lblPFName.SkipBackColorOverride = False
        Me.lblPFName.SkipFontOverride = False
        Me.lblPFName.SkipForeColorOverride = False
        Me.lblPFName.TabIndex = 41
        Me.lblPFName.Text = "Name"
        Me.btnAddProfile.ChangeBackGroundImageAtRunTime = False
        Me.btnAddProfile.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddProfile.Location = New System.Drawing.Point(64, 240)
        Me.btnAddProfile.Name = "btnAddProfile"
        Me.btnAddProfile.OverrideForeColor = False
        Me.btnAddProfile.Size = New System.Drawing.Size(68, 20)
        Me.btnAddProfile.TabIndex = 40
        Me.btnAddProfile.Text = "&Add"
        Me.lblProfileId.AutoSize = True
        Me.lblProfileId.BackColor = System.Drawing.SystemColors.Control
        Me.lblProfileId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProfileId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProfileId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProfileId.Location = New System.Drawing.Point(64, 56)
        Me.lblProfileId.Name = "lblProfileId"
        Me.lblProfileId.Size = New System.Drawing.Size(52, 16)
        Me.lblProfileId.SkipBackColorOverride = False
        Me.lblProfileId.SkipFontOverride = False
        Me.lblProfileId.SkipForeColorOverride = False
        Me.lblProfileId.TabIndex = 39
        Me.lblProfileId.Text = "Profile  Id"
        Me.lblProfileId.Visible = False
        Me.txtPFID.BackColor = System.Drawing.Color.White
        Me.txtPFID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPFID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPFID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPFID.Location = New System.Drawing.Point(152, 56)
        Me.txtPFID.Name = "txtPFID"
        Me.txtPFID.Size = New System.Drawing.Size(104, 20)
        Me.txtPFID.TabIndex = 38
        Me.txtPFID.Text = ""
        Me.txtPFID.Visible = False
        Me.TabPageRightsLimits.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageRightsLimits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPageRightsLimits.Controls.Add(Me.pnlRightLimits)
        Me.TabPageRightsLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabPageRightsLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPageRightsLimits.Location = New System.Drawing.Point(4, 25)
        Me.TabPageRightsLimits.MyText = "Rights Limits"
        Me.TabPageRightsLimits.Name = "TabPageRightsLimits"
        Me.TabPageRightsLimits.ShowCloseButton = False
        Me.TabPageRightsLimits.Size = New System.Drawing.Size(760, 515)
        Me.TabPageRightsLimits.TabIndex = 5
        Me.TabPageRightsLimits.Text = "Rights Limits"
        Me.pnlRightLimits.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRightLimits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRightLimits.Controls.Add(Me.ctlListRightLimits)
        Me.pnlRightLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRightLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlRightLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlRightLimits.Location = New System.Drawing.Point(0, 0)
        Me.pnlRightLimits.Name = "pnlRightLimits"
        Me.pnlRightLimits.Size = New System.Drawing.Size(760, 515)
        Me.pnlRightLimits.SkipBackColorOverride = False
        Me.pnlRightLimits.TabIndex = 51
        Me.ctlListRightLimits.BackColor = System.Drawing.SystemColors.Control
        Me.ctlListRightLimits.BackofficeId = Nothing
        Me.ctlListRightLimits.CalledForm = Nothing
        Me.ctlListRightLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListRightLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListRightLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlListRightLimits.IsMdiChild = False
        Me.ctlListRightLimits.Location = New System.Drawing.Point(0, 0)
        Me.ctlListRightLimits.LoginId = Nothing
        Me.ctlListRightLimits.MakeDockableSearchPnl = True
        Me.ctlListRightLimits.Name = "ctlListRightLimits"
        Me.ctlListRightLimits.ProfileId = Nothing
        Me.ctlListRightLimits.ProfileName = Nothing
        Me.ctlListRightLimits.ProfileVisible = False
        Me.ctlListRightLimits.RightsLimits = Nothing
        Me.ctlListRightLimits.ShowRightsLimits = False
        Me.ctlListRightLimits.Size = New System.Drawing.Size(758, 513)
        Me.ctlListRightLimits.SkipOverride = False
        Me.ctlListRightLimits.TabIndex = 0
        Me.ctlListRightLimits.UseAcceptButton = True
        Me.ctlListRightLimits.UseCancelButton = True
        Me.TabPageContractMargin.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageContractMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPageContractMargin.Controls.Add(Me.pnlContractMargin)
        Me.TabPageContractMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabPageContractMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPageContractMargin.Location = New System.Drawing.Point(4, 25)
        Me.TabPageContractMargin.MyText = "Contract Margin"
        Me.TabPageContractMargin.Name = "TabPageContractMargin"
        Me.TabPageContractMargin.ShowCloseButton = False
        Me.TabPageContractMargin.Size = New System.Drawing.Size(760, 515)
        Me.TabPageContractMargin.TabIndex = 3
        Me.TabPageContractMargin.Text = "Contract Margin"
        Me.pnlContractMargin.BackColor = System.Drawing.SystemColors.Control
        Me.pnlContractMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlContractMargin.Controls.Add(Me.ctlListContractMargin)
        Me.pnlContractMargin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContractMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlContractMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlContractMargin.Location = New System.Drawing.Point(0, 0)
        Me.pnlContractMargin.Name = "pnlContractMargin"
        Me.pnlContractMargin.Size = New System.Drawing.Size(760, 515)
        Me.pnlContractMargin.SkipBackColorOverride = False
        Me.pnlContractMargin.TabIndex = 51
        Me.ctlListContractMargin.BackColor = System.Drawing.SystemColors.Control
        Me.ctlListContractMargin.BackofficeId = Nothing
        Me.ctlListContractMargin.CalledForm = Nothing
        Me.ctlListContractMargin.ContractMargin = Nothing
        Me.ctlListContractMargin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListContractMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListContractMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlListContractMargin.IsMdiChild = False
        Me.ctlListContractMargin.Location = New System.Drawing.Point(0, 0)
        Me.ctlListContractMargin.LoginId = Nothing
        Me.ctlListContractMargin.MakeSearchPnlDockable = True
        Me.ctlListContractMargin.Name = "ctlListContractMargin"
        Me.ctlListContractMargin.ProfileId = Nothing
        Me.ctlListContractMargin.ProfileName = Nothing
        Me.ctlListContractMargin.ProfileVisible = False
        Me.ctlListContractMargin.ShowContractMargin = False
        Me.ctlListContractMargin.Size = New System.Drawing.Size(758, 513)
        Me.ctlListContractMargin.SkipOverride = False
        Me.ctlListContractMargin.TabIndex = 0
        Me.ctlListContractMargin.UseAcceptButton = True
        Me.ctlListContractMargin.UseCancelButton = True
        Me.TabPageTradingRights.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageTradingRights.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPageTradingRights.Controls.Add(Me.pnlTradingRights)
        Me.TabPageTradingRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabPageTradingRights.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPageTradingRights.Location = New System.Drawing.Point(4, 25)
        Me.TabPageTradingRights.MyText = "Trading Rights"
        Me.TabPageTradingRights.Name = "TabPageTradingRights"
        Me.TabPageTradingRights.ShowCloseButton = False
        Me.TabPageTradingRights.Size = New System.Drawing.Size(760, 515)
        Me.TabPageTradingRights.TabIndex = 1
        Me.TabPageTradingRights.Text = "Trading Rights"
        Me.pnlTradingRights.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTradingRights.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTradingRights.Controls.Add(Me.ctlListTradingRights)
        Me.pnlTradingRights.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTradingRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTradingRights.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTradingRights.Location = New System.Drawing.Point(0, 0)
        Me.pnlTradingRights.Name = "pnlTradingRights"
        Me.pnlTradingRights.Size = New System.Drawing.Size(760, 515)
        Me.pnlTradingRights.SkipBackColorOverride = False
        Me.pnlTradingRights.TabIndex = 51
        Me.ctlListTradingRights.BackColor = System.Drawing.SystemColors.Control
        Me.ctlListTradingRights.BackOfficeId = Nothing
        Me.ctlListTradingRights.CalledForm = Nothing
        Me.ctlListTradingRights.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListTradingRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListTradingRights.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlListTradingRights.IsMdiChild = False
        Me.ctlListTradingRights.Location = New System.Drawing.Point(0, 0)
        Me.ctlListTradingRights.LoginId = Nothing
        Me.ctlListTradingRights.MakeSearchPnlDockable = True
        Me.ctlListTradingRights.Name = "ctlListTradingRights"
        Me.ctlListTradingRights.ProfileId = Nothing
        Me.ctlListTradingRights.ProfileName = Nothing
        Me.ctlListTradingRights.ProfileVisible = False
        Me.ctlListTradingRights.ShowTradingRights = False
        Me.ctlListTradingRights.Size = New System.Drawing.Size(758, 513)
        Me.ctlListTradingRights.SkipOverride = False
        Me.ctlListTradingRights.TabIndex = 0
        Me.ctlListTradingRights.TradingRights = Nothing
        Me.ctlListTradingRights.UseAcceptButton = True
        Me.ctlListTradingRights.UseCancelButton = True
        Me.TabPageMarkToMarket.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageMarkToMarket.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPageMarkToMarket.Controls.Add(Me.pnlMarkToMarket)
        Me.TabPageMarkToMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabPageMarkToMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPageMarkToMarket.Location = New System.Drawing.Point(4, 25)
        Me.TabPageMarkToMarket.MyText = "Mark To Market"
        Me.TabPageMarkToMarket.Name = "TabPageMarkToMarket"
        Me.TabPageMarkToMarket.ShowCloseButton = False
        Me.TabPageMarkToMarket.Size = New System.Drawing.Size(760, 515)
        Me.TabPageMarkToMarket.TabIndex = 2
        Me.TabPageMarkToMarket.Text = "Mark To Market"
        Me.pnlMarkToMarket.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMarkToMarket.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMarkToMarket.Controls.Add(Me.ctlListMarkToMarket)
        Me.pnlMarkToMarket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMarkToMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMarkToMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMarkToMarket.Location = New System.Drawing.Point(0, 0)
        Me.pnlMarkToMarket.Name = "pnlMarkToMarket"
        Me.pnlMarkToMarket.Size = New System.Drawing.Size(760, 515)
        Me.pnlMarkToMarket.SkipBackColorOverride = False
        Me.pnlMarkToMarket.TabIndex = 51
        Me.ctlListMarkToMarket.BackColor = System.Drawing.SystemColors.Control
        Me.ctlListMarkToMarket.BackofficeId = Nothing
        Me.ctlListMarkToMarket.CalledForm = Nothing
        Me.ctlListMarkToMarket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListMarkToMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListMarkToMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlListMarkToMarket.IsMdiChild = False
        Me.ctlListMarkToMarket.Location = New System.Drawing.Point(0, 0)
        Me.ctlListMarkToMarket.LoginId = Nothing
        Me.ctlListMarkToMarket.MarkToMarket = Nothing
        Me.ctlListMarkToMarket.Name = "ctlListMarkToMarket"
        Me.ctlListMarkToMarket.ProfileId = Nothing
        Me.ctlListMarkToMarket.ProfileName = Nothing
        Me.ctlListMarkToMarket.ProfileVisible = False
        Me.ctlListMarkToMarket.ShowMarkToMarket = False
        Me.ctlListMarkToMarket.Size = New System.Drawing.Size(758, 513)
        Me.ctlListMarkToMarket.SkipOverride = False
        Me.ctlListMarkToMarket.TabIndex = 0
        Me.ctlListMarkToMarket.UseAcceptButton = True
        Me.ctlListMarkToMarket.UseCancelButton = True
        Me.TabPageUserConfig.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageUserConfig.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPageUserConfig.Controls.Add(Me.ctlUserConfigurationDetails)
        Me.TabPageUserConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabPageUserConfig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPageUserConfig.Location = New System.Drawing.Point(4, 25)
        Me.TabPageUserConfig.MyText = "User Configuration"
        Me.TabPageUserConfig.Name = "TabPageUserConfig"
        Me.TabPageUserConfig.ShowCloseButton = False
        Me.TabPageUserConfig.Size = New System.Drawing.Size(760, 515)
        Me.TabPageUserConfig.TabIndex = 0
        Me.TabPageUserConfig.Text = "User Configuration"
        Me.ctlUserConfigurationDetails.AutoScroll = True
        Me.ctlUserConfigurationDetails.BackColor = System.Drawing.SystemColors.Control
        Me.ctlUserConfigurationDetails.BackofficeId = Nothing
        Me.ctlUserConfigurationDetails.BusinessLayer = Nothing
        Me.ctlUserConfigurationDetails.CallingForm = Nothing
        Me.ctlUserConfigurationDetails.ConnectionParameters = Nothing
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpCheckbox1)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpTextbox1)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpTextbox2)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpCombobox1)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpGroupBox1)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.useraction)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpTextbox8)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpTextbox9)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpTextbox10)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpTextbox11)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpTextbox12)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpTextbox13)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpTextbox14)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpLabel6)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpLabel7)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpCombobox2)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpLabel8)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpCheckbox3)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpCheckbox4)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpGroupBox3)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpButton1)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpLabel11)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpLabel12)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpLabel13)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpLabel14)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpLabel15)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpButton2)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpCheckbox5)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpLabel16)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpTextbox17)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpTextbox18)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpLabel17)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpPanel1)
        Me.ctlUserConfigurationDetails.Controls.Add(Me.CmpPanel2)
        Me.ctlUserConfigurationDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlUserConfigurationDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlUserConfigurationDetails.GetDataFromServer = Nothing
        Me.ctlUserConfigurationDetails.Id = Nothing
        Me.ctlUserConfigurationDetails.IsMdiChild = False
        Me.ctlUserConfigurationDetails.ListUserConfiguration = Nothing
        Me.ctlUserConfigurationDetails.Location = New System.Drawing.Point(16, 8)
        Me.ctlUserConfigurationDetails.LoginId = Nothing
        Me.ctlUserConfigurationDetails.Name = "ctlUserConfigurationDetails"
        Me.ctlUserConfigurationDetails.ProfileId = Nothing
        Me.ctlUserConfigurationDetails.ProfileName = Nothing
        Me.ctlUserConfigurationDetails.ProfileVisible = True
        Me.ctlUserConfigurationDetails.Size = New System.Drawing.Size(648, 504)
        Me.ctlUserConfigurationDetails.SkipOverride = False
        Me.ctlUserConfigurationDetails.TabIndex = 0
        Me.ctlUserConfigurationDetails.UseAcceptButton = True
        Me.ctlUserConfigurationDetails.UseCancelButton = True
        Me.ctlUserConfigurationDetails.UserId = Nothing
        Me.CmpCheckbox1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpCheckbox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpCheckbox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpCheckbox1.Location = New System.Drawing.Point(344, 200)
        Me.CmpCheckbox1.Name = "CmpCheckbox1"
        Me.CmpCheckbox1.Size = New System.Drawing.Size(128, 16)
        Me.CmpCheckbox1.SkipBackColorOverride = False
        Me.CmpCheckbox1.SkipFontOverride = False
        Me.CmpCheckbox1.SkipForeColorOverride = False
        Me.CmpCheckbox1.TabIndex = 16
        Me.CmpCheckbox1.Text = "Socket Compression"
        Me.CmpTextbox1.BackColor = System.Drawing.Color.White
        Me.CmpTextbox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox1.Location = New System.Drawing.Point(376, 112)
        Me.CmpTextbox1.Name = "CmpTextbox1"
        Me.CmpTextbox1.Size = New System.Drawing.Size(64, 20)
        Me.CmpTextbox1.TabIndex = 110
        Me.CmpTextbox1.Text = ""
        Me.CmpTextbox1.Visible = False
        Me.CmpTextbox2.BackColor = System.Drawing.Color.White
        Me.CmpTextbox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox2.Location = New System.Drawing.Point(376, 88)
        Me.CmpTextbox2.Name = "CmpTextbox2"
        Me.CmpTextbox2.Size = New System.Drawing.Size(64, 20)
        Me.CmpTextbox2.TabIndex = 109
        Me.CmpTextbox2.Text = ""
        Me.CmpTextbox2.Visible = False
        Me.CmpCombobox1.BackColor = System.Drawing.Color.White
        Me.CmpCombobox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpCombobox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpCombobox1.Items.AddRange(New Object() {"TCP", "UDP"})
        Me.CmpCombobox1.Location = New System.Drawing.Point(136, 96)
        Me.CmpCombobox1.Name = "CmpCombobox1"
        Me.CmpCombobox1.Size = New System.Drawing.Size(104, 21)
        Me.CmpCombobox1.TabIndex = 6
        Me.CmpGroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpGroupBox1.Controls.Add(Me.CmpLabel1)
        Me.CmpGroupBox1.Controls.Add(Me.CmpTextbox3)
        Me.CmpGroupBox1.Controls.Add(Me.CmpCheckbox2)
        Me.CmpGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpGroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpGroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpGroupBox1.Location = New System.Drawing.Point(8, 293)
        Me.CmpGroupBox1.Name = "CmpGroupBox1"
        Me.CmpGroupBox1.Size = New System.Drawing.Size(480, 45)
        Me.CmpGroupBox1.SkipBackColorOverride = False
        Me.CmpGroupBox1.SkipFontOverride = False
        Me.CmpGroupBox1.SkipForeColorOverride = False
        Me.CmpGroupBox1.TabIndex = 18
        Me.CmpGroupBox1.TabStop = False
        Me.CmpGroupBox1.Text = "HTTP"
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(5, 16)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(113, 16)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 0
        Me.CmpLabel1.Text = "HTTP Download URL"
        Me.CmpTextbox3.BackColor = System.Drawing.Color.White
        Me.CmpTextbox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox3.Location = New System.Drawing.Point(128, 16)
        Me.CmpTextbox3.Name = "CmpTextbox3"
        Me.CmpTextbox3.Size = New System.Drawing.Size(184, 20)
        Me.CmpTextbox3.TabIndex = 1
        Me.CmpTextbox3.Text = ""
        Me.CmpCheckbox2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpCheckbox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpCheckbox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpCheckbox2.Location = New System.Drawing.Point(352, 16)
        Me.CmpCheckbox2.Name = "CmpCheckbox2"
        Me.CmpCheckbox2.Size = New System.Drawing.Size(123, 16)
        Me.CmpCheckbox2.SkipBackColorOverride = False
        Me.CmpCheckbox2.SkipFontOverride = False
        Me.CmpCheckbox2.SkipForeColorOverride = False
        Me.CmpCheckbox2.TabIndex = 2
        Me.CmpCheckbox2.Text = "HTTP Compression"
        Me.useraction.BackColor = System.Drawing.SystemColors.Control
        Me.useraction.Controls.Add(Me.CmpLabel2)
        Me.useraction.Controls.Add(Me.CmpTextbox4)
        Me.useraction.Controls.Add(Me.CmpLabel3)
        Me.useraction.Controls.Add(Me.CmpTextbox5)
        Me.useraction.Controls.Add(Me.CmpLabel4)
        Me.useraction.Controls.Add(Me.CmpTextbox6)
        Me.useraction.Controls.Add(Me.CmpLabel5)
        Me.useraction.Controls.Add(Me.CmpTextbox7)
        Me.useraction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.useraction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.useraction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.useraction.Location = New System.Drawing.Point(8, 222)
        Me.useraction.Name = "useraction"
        Me.useraction.Size = New System.Drawing.Size(480, 70)
        Me.useraction.SkipBackColorOverride = False
        Me.useraction.SkipFontOverride = False
        Me.useraction.SkipForeColorOverride = False
        Me.useraction.TabIndex = 17
        Me.useraction.TabStop = False
        Me.useraction.Text = "FTP"
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(8, 16)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(62, 16)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 0
        Me.CmpLabel2.Text = "FTP Server"
        Me.CmpTextbox4.BackColor = System.Drawing.Color.White
        Me.CmpTextbox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox4.Location = New System.Drawing.Point(128, 16)
        Me.CmpTextbox4.Name = "CmpTextbox4"
        Me.CmpTextbox4.Size = New System.Drawing.Size(120, 20)
        Me.CmpTextbox4.TabIndex = 1
        Me.CmpTextbox4.Text = ""
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(8, 40)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(78, 16)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 4
        Me.CmpLabel3.Text = "FTP Password"
        Me.CmpTextbox5.BackColor = System.Drawing.Color.White
        Me.CmpTextbox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox5.Location = New System.Drawing.Point(128, 43)
        Me.CmpTextbox5.Name = "CmpTextbox5"
        Me.CmpTextbox5.PasswordChar = "*"c
        Me.CmpTextbox5.Size = New System.Drawing.Size(120, 20)
        Me.CmpTextbox5.TabIndex = 5
        Me.CmpTextbox5.Text = ""
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel4.Location = New System.Drawing.Point(272, 16)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(86, 16)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = False
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 2
        Me.CmpLabel4.Text = "FTP User Name"
        Me.CmpTextbox6.BackColor = System.Drawing.Color.White
        Me.CmpTextbox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox6.Location = New System.Drawing.Point(360, 16)
        Me.CmpTextbox6.Name = "CmpTextbox6"
        Me.CmpTextbox6.Size = New System.Drawing.Size(104, 20)
        Me.CmpTextbox6.TabIndex = 3
        Me.CmpTextbox6.Text = ""
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel5.Location = New System.Drawing.Point(272, 48)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(52, 16)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = False
        Me.CmpLabel5.SkipForeColorOverride = False
        Me.CmpLabel5.TabIndex = 6
        Me.CmpLabel5.Text = "FTP Path"
        Me.CmpTextbox7.BackColor = System.Drawing.Color.White
        Me.CmpTextbox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox7.Location = New System.Drawing.Point(360, 43)
        Me.CmpTextbox7.Name = "CmpTextbox7"
        Me.CmpTextbox7.Size = New System.Drawing.Size(104, 20)
        Me.CmpTextbox7.TabIndex = 7
        Me.CmpTextbox7.Text = ""
        Me.CmpTextbox8.BackColor = System.Drawing.Color.White
        Me.CmpTextbox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox8.Location = New System.Drawing.Point(264, 149)
        Me.CmpTextbox8.Name = "CmpTextbox8"
        Me.CmpTextbox8.Size = New System.Drawing.Size(48, 20)
        Me.CmpTextbox8.TabIndex = 11
        Me.CmpTextbox8.Text = ""
        Me.CmpTextbox9.BackColor = System.Drawing.Color.White
        Me.CmpTextbox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox9.Location = New System.Drawing.Point(136, 200)
        Me.CmpTextbox9.Name = "CmpTextbox9"
        Me.CmpTextbox9.Size = New System.Drawing.Size(120, 20)
        Me.CmpTextbox9.TabIndex = 15
        Me.CmpTextbox9.Text = ""
        Me.CmpTextbox10.BackColor = System.Drawing.Color.White
        Me.CmpTextbox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox10.Location = New System.Drawing.Point(136, 149)
        Me.CmpTextbox10.Name = "CmpTextbox10"
        Me.CmpTextbox10.Size = New System.Drawing.Size(120, 20)
        Me.CmpTextbox10.TabIndex = 10
        Me.CmpTextbox10.Text = ""
        Me.CmpTextbox11.BackColor = System.Drawing.Color.White
        Me.CmpTextbox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox11.Location = New System.Drawing.Point(136, 175)
        Me.CmpTextbox11.Name = "CmpTextbox11"
        Me.CmpTextbox11.Size = New System.Drawing.Size(175, 20)
        Me.CmpTextbox11.TabIndex = 13
        Me.CmpTextbox11.Text = ""
        Me.CmpTextbox12.BackColor = System.Drawing.Color.White
        Me.CmpTextbox12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox12.Location = New System.Drawing.Point(136, 122)
        Me.CmpTextbox12.Name = "CmpTextbox12"
        Me.CmpTextbox12.Size = New System.Drawing.Size(175, 20)
        Me.CmpTextbox12.TabIndex = 8
        Me.CmpTextbox12.Text = ""
        Me.CmpTextbox13.BackColor = System.Drawing.Color.White
        Me.CmpTextbox13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox13.Location = New System.Drawing.Point(136, 70)
        Me.CmpTextbox13.Name = "CmpTextbox13"
        Me.CmpTextbox13.Size = New System.Drawing.Size(175, 20)
        Me.CmpTextbox13.TabIndex = 6
        Me.CmpTextbox13.Text = ""
        Me.CmpTextbox14.BackColor = System.Drawing.Color.White
        Me.CmpTextbox14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox14.Location = New System.Drawing.Point(136, 44)
        Me.CmpTextbox14.Name = "CmpTextbox14"
        Me.CmpTextbox14.Size = New System.Drawing.Size(175, 20)
        Me.CmpTextbox14.TabIndex = 4
        Me.CmpTextbox14.Text = ""
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel6.Location = New System.Drawing.Point(8, 200)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(136, 16)
        Me.CmpLabel6.SkipBackColorOverride = False
        Me.CmpLabel6.SkipFontOverride = False
        Me.CmpLabel6.SkipForeColorOverride = False
        Me.CmpLabel6.TabIndex = 14
        Me.CmpLabel6.Text = "BCast KeepAlive TimeOut"
        Me.CmpLabel7.AutoSize = True
        Me.CmpLabel7.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel7.Location = New System.Drawing.Point(8, 175)
        Me.CmpLabel7.Name = "CmpLabel7"
        Me.CmpLabel7.Size = New System.Drawing.Size(120, 16)
        Me.CmpLabel7.SkipBackColorOverride = False
        Me.CmpLabel7.SkipFontOverride = False
        Me.CmpLabel7.SkipForeColorOverride = False
        Me.CmpLabel7.TabIndex = 12
        Me.CmpLabel7.Text = "Thin Broadcast  Server"
        Me.CmpCombobox2.BackColor = System.Drawing.Color.White
        Me.CmpCombobox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpCombobox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpCombobox2.Items.AddRange(New Object() {"", "USER", "PROFILE"})
        Me.CmpCombobox2.Location = New System.Drawing.Point(136, 14)
        Me.CmpCombobox2.Name = "CmpCombobox2"
        Me.CmpCombobox2.Size = New System.Drawing.Size(88, 21)
        Me.CmpCombobox2.TabIndex = 1
        Me.CmpLabel8.AutoSize = True
        Me.CmpLabel8.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel8.Location = New System.Drawing.Point(8, 16)
        Me.CmpLabel8.Name = "CmpLabel8"
        Me.CmpLabel8.Size = New System.Drawing.Size(94, 16)
        Me.CmpLabel8.SkipBackColorOverride = False
        Me.CmpLabel8.SkipFontOverride = False
        Me.CmpLabel8.SkipForeColorOverride = False
        Me.CmpLabel8.TabIndex = 0
        Me.CmpLabel8.Text = "User/Profile Level"
        Me.CmpCheckbox3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpCheckbox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpCheckbox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpCheckbox3.Location = New System.Drawing.Point(280, 435)
        Me.CmpCheckbox3.Name = "CmpCheckbox3"
        Me.CmpCheckbox3.Size = New System.Drawing.Size(80, 16)
        Me.CmpCheckbox3.SkipBackColorOverride = False
        Me.CmpCheckbox3.SkipFontOverride = False
        Me.CmpCheckbox3.SkipForeColorOverride = False
        Me.CmpCheckbox3.TabIndex = 25
        Me.CmpCheckbox3.Text = "NORVEVO Ticker"
        Me.CmpCheckbox4.BackColor = System.Drawing.SystemColors.Control
        Me.CmpCheckbox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpCheckbox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpCheckbox4.Location = New System.Drawing.Point(376, 435)
        Me.CmpCheckbox4.Name = "CmpCheckbox4"
        Me.CmpCheckbox4.Size = New System.Drawing.Size(96, 16)
        Me.CmpCheckbox4.SkipBackColorOverride = False
        Me.CmpCheckbox4.SkipFontOverride = False
        Me.CmpCheckbox4.SkipForeColorOverride = False
        Me.CmpCheckbox4.TabIndex = 26
        Me.CmpCheckbox4.Text = "BSE Ticker"
        Me.CmpGroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpGroupBox3.Controls.Add(Me.CmpTextbox15)
        Me.CmpGroupBox3.Controls.Add(Me.CmpTextbox16)
        Me.CmpGroupBox3.Controls.Add(Me.CmpLabel9)
        Me.CmpGroupBox3.Controls.Add(Me.CmpLabel10)
        Me.CmpGroupBox3.Enabled = False
        Me.CmpGroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpGroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpGroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpGroupBox3.Location = New System.Drawing.Point(8, 357)
        Me.CmpGroupBox3.Name = "CmpGroupBox3"
        Me.CmpGroupBox3.Size = New System.Drawing.Size(480, 72)
        Me.CmpGroupBox3.SkipBackColorOverride = False
        Me.CmpGroupBox3.SkipFontOverride = False
        Me.CmpGroupBox3.SkipForeColorOverride = False
        Me.CmpGroupBox3.TabIndex = 20
        Me.CmpGroupBox3.TabStop = False
        Me.CmpGroupBox3.Text = "CHARTS"
        Me.CmpTextbox15.BackColor = System.Drawing.Color.White
        Me.CmpTextbox15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox15.Location = New System.Drawing.Point(128, 43)
        Me.CmpTextbox15.Name = "CmpTextbox15"
        Me.CmpTextbox15.Size = New System.Drawing.Size(192, 20)
        Me.CmpTextbox15.TabIndex = 3
        Me.CmpTextbox15.Text = ""
        Me.CmpTextbox16.BackColor = System.Drawing.Color.White
        Me.CmpTextbox16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox16.Location = New System.Drawing.Point(128, 16)
        Me.CmpTextbox16.Name = "CmpTextbox16"
        Me.CmpTextbox16.Size = New System.Drawing.Size(192, 20)
        Me.CmpTextbox16.TabIndex = 1
        Me.CmpTextbox16.Text = ""
        Me.CmpLabel9.AutoSize = True
        Me.CmpLabel9.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel9.Location = New System.Drawing.Point(8, 43)
        Me.CmpLabel9.Name = "CmpLabel9"
        Me.CmpLabel9.Size = New System.Drawing.Size(88, 16)
        Me.CmpLabel9.SkipBackColorOverride = False
        Me.CmpLabel9.SkipFontOverride = False
        Me.CmpLabel9.SkipForeColorOverride = False
        Me.CmpLabel9.TabIndex = 2
        Me.CmpLabel9.Text = "Charts Server IP"
        Me.CmpLabel10.AutoSize = True
        Me.CmpLabel10.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel10.Location = New System.Drawing.Point(8, 19)
        Me.CmpLabel10.Name = "CmpLabel10"
        Me.CmpLabel10.Size = New System.Drawing.Size(113, 16)
        Me.CmpLabel10.SkipBackColorOverride = False
        Me.CmpLabel10.SkipFontOverride = False
        Me.CmpLabel10.SkipForeColorOverride = False
        Me.CmpLabel10.TabIndex = 0
        Me.CmpLabel10.Text = "BCast Chart ServerIP"
        Me.CmpButton1.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmpButton1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpButton1.Location = New System.Drawing.Point(392, 464)
        Me.CmpButton1.Name = "CmpButton1"
        Me.CmpButton1.OverrideForeColor = False
        Me.CmpButton1.Size = New System.Drawing.Size(68, 20)
        Me.CmpButton1.TabIndex = 28
        Me.CmpButton1.Text = "Cancel"
        Me.CmpLabel11.AutoSize = True
        Me.CmpLabel11.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel11.Location = New System.Drawing.Point(8, 45)
        Me.CmpLabel11.Name = "CmpLabel11"
        Me.CmpLabel11.Size = New System.Drawing.Size(96, 16)
        Me.CmpLabel11.SkipBackColorOverride = False
        Me.CmpLabel11.SkipFontOverride = False
        Me.CmpLabel11.SkipForeColorOverride = False
        Me.CmpLabel11.TabIndex = 3
        Me.CmpLabel11.Text = "Application Server"
        Me.CmpLabel12.AutoSize = True
        Me.CmpLabel12.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel12.Location = New System.Drawing.Point(8, 97)
        Me.CmpLabel12.Name = "CmpLabel12"
        Me.CmpLabel12.Size = New System.Drawing.Size(87, 16)
        Me.CmpLabel12.SkipBackColorOverride = False
        Me.CmpLabel12.SkipFontOverride = False
        Me.CmpLabel12.SkipForeColorOverride = False
        Me.CmpLabel12.TabIndex = 5
        Me.CmpLabel12.Text = "Broadcast Mode"
        Me.CmpLabel13.AutoSize = True
        Me.CmpLabel13.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel13.Location = New System.Drawing.Point(8, 148)
        Me.CmpLabel13.Name = "CmpLabel13"
        Me.CmpLabel13.Size = New System.Drawing.Size(99, 16)
        Me.CmpLabel13.SkipBackColorOverride = False
        Me.CmpLabel13.SkipFontOverride = False
        Me.CmpLabel13.SkipForeColorOverride = False
        Me.CmpLabel13.TabIndex = 9
        Me.CmpLabel13.Text = "Broadcast Receive"
        Me.CmpLabel14.AutoSize = True
        Me.CmpLabel14.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel14.Location = New System.Drawing.Point(8, 123)
        Me.CmpLabel14.Name = "CmpLabel14"
        Me.CmpLabel14.Size = New System.Drawing.Size(92, 16)
        Me.CmpLabel14.SkipBackColorOverride = False
        Me.CmpLabel14.SkipFontOverride = False
        Me.CmpLabel14.SkipForeColorOverride = False
        Me.CmpLabel14.TabIndex = 7
        Me.CmpLabel14.Text = "Broadcast Server"
        Me.CmpLabel15.AutoSize = True
        Me.CmpLabel15.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel15.Location = New System.Drawing.Point(8, 70)
        Me.CmpLabel15.Name = "CmpLabel15"
        Me.CmpLabel15.Size = New System.Drawing.Size(93, 16)
        Me.CmpLabel15.SkipBackColorOverride = False
        Me.CmpLabel15.SkipFontOverride = False
        Me.CmpLabel15.SkipForeColorOverride = False
        Me.CmpLabel15.TabIndex = 5
        Me.CmpLabel15.Text = "Interactive Server"
        Me.CmpButton2.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmpButton2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpButton2.Location = New System.Drawing.Point(320, 464)
        Me.CmpButton2.Name = "CmpButton2"
        Me.CmpButton2.OverrideForeColor = False
        Me.CmpButton2.Size = New System.Drawing.Size(68, 20)
        Me.CmpButton2.TabIndex = 27
        Me.CmpButton2.Text = "Save"
        Me.CmpCheckbox5.BackColor = System.Drawing.SystemColors.Control
        Me.CmpCheckbox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpCheckbox5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpCheckbox5.Location = New System.Drawing.Point(8, 338)
        Me.CmpCheckbox5.Name = "CmpCheckbox5"
        Me.CmpCheckbox5.Size = New System.Drawing.Size(128, 16)
        Me.CmpCheckbox5.SkipBackColorOverride = False
        Me.CmpCheckbox5.SkipFontOverride = False
        Me.CmpCheckbox5.SkipForeColorOverride = False
        Me.CmpCheckbox5.TabIndex = 19
        Me.CmpCheckbox5.Text = "Show Charts"
        Me.CmpLabel16.AutoSize = True
        Me.CmpLabel16.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel16.Location = New System.Drawing.Point(8, 459)
        Me.CmpLabel16.Name = "CmpLabel16"
        Me.CmpLabel16.Size = New System.Drawing.Size(108, 16)
        Me.CmpLabel16.SkipBackColorOverride = False
        Me.CmpLabel16.SkipFontOverride = False
        Me.CmpLabel16.SkipForeColorOverride = False
        Me.CmpLabel16.TabIndex = 23
        Me.CmpLabel16.Text = "Max Tokens per MW"
        Me.CmpTextbox17.BackColor = System.Drawing.Color.White
        Me.CmpTextbox17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox17.Location = New System.Drawing.Point(136, 458)
        Me.CmpTextbox17.Name = "CmpTextbox17"
        Me.CmpTextbox17.Size = New System.Drawing.Size(104, 20)
        Me.CmpTextbox17.TabIndex = 24
        Me.CmpTextbox17.Text = ""
        Me.CmpTextbox18.BackColor = System.Drawing.Color.White
        Me.CmpTextbox18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox18.Location = New System.Drawing.Point(136, 432)
        Me.CmpTextbox18.Name = "CmpTextbox18"
        Me.CmpTextbox18.Size = New System.Drawing.Size(104, 20)
        Me.CmpTextbox18.TabIndex = 22
        Me.CmpTextbox18.Text = ""
        Me.CmpLabel17.AutoSize = True
        Me.CmpLabel17.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel17.Location = New System.Drawing.Point(8, 432)
        Me.CmpLabel17.Name = "CmpLabel17"
        Me.CmpLabel17.Size = New System.Drawing.Size(110, 16)
        Me.CmpLabel17.SkipBackColorOverride = False
        Me.CmpLabel17.SkipFontOverride = False
        Me.CmpLabel17.SkipForeColorOverride = False
        Me.CmpLabel17.TabIndex = 21
        Me.CmpLabel17.Text = "Max Market Watches"
        Me.CmpPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel1.Controls.Add(Me.CmpTextbox19)
        Me.CmpPanel1.Controls.Add(Me.CmpTextbox20)
        Me.CmpPanel1.Controls.Add(Me.CmpLabel18)
        Me.CmpPanel1.Controls.Add(Me.CmpButton3)
        Me.CmpPanel1.Controls.Add(Me.CmpTextbox21)
        Me.CmpPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel1.Location = New System.Drawing.Point(248, 6)
        Me.CmpPanel1.Name = "CmpPanel1"
        Me.CmpPanel1.Size = New System.Drawing.Size(240, 35)
        Me.CmpPanel1.SkipBackColorOverride = False
        Me.CmpPanel1.TabIndex = 2
        Me.CmpTextbox19.BackColor = System.Drawing.Color.White
        Me.CmpTextbox19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox19.Location = New System.Drawing.Point(312, 8)
        Me.CmpTextbox19.Name = "CmpTextbox19"
        Me.CmpTextbox19.Size = New System.Drawing.Size(80, 20)
        Me.CmpTextbox19.TabIndex = 79
        Me.CmpTextbox19.Text = ""
        Me.CmpTextbox19.Visible = False
        Me.CmpTextbox20.BackColor = System.Drawing.Color.White
        Me.CmpTextbox20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox20.Location = New System.Drawing.Point(248, 8)
        Me.CmpTextbox20.Name = "CmpTextbox20"
        Me.CmpTextbox20.Size = New System.Drawing.Size(56, 20)
        Me.CmpTextbox20.TabIndex = 78
        Me.CmpTextbox20.Text = ""
        Me.CmpTextbox20.Visible = False
        Me.CmpLabel18.AutoSize = True
        Me.CmpLabel18.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel18.Location = New System.Drawing.Point(12, 10)
        Me.CmpLabel18.Name = "CmpLabel18"
        Me.CmpLabel18.Size = New System.Drawing.Size(68, 16)
        Me.CmpLabel18.SkipBackColorOverride = False
        Me.CmpLabel18.SkipFontOverride = False
        Me.CmpLabel18.SkipForeColorOverride = False
        Me.CmpLabel18.TabIndex = 0
        Me.CmpLabel18.Text = "BackOfficeId"
        Me.CmpButton3.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpButton3.Location = New System.Drawing.Point(208, 8)
        Me.CmpButton3.Name = "CmpButton3"
        Me.CmpButton3.OverrideForeColor = False
        Me.CmpButton3.Size = New System.Drawing.Size(24, 20)
        Me.CmpButton3.TabIndex = 2
        Me.CmpButton3.Text = "+"
        Me.CmpTextbox21.BackColor = System.Drawing.Color.White
        Me.CmpTextbox21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox21.Location = New System.Drawing.Point(88, 8)
        Me.CmpTextbox21.Name = "CmpTextbox21"
        Me.CmpTextbox21.Size = New System.Drawing.Size(112, 20)
        Me.CmpTextbox21.TabIndex = 1
        Me.CmpTextbox21.Text = ""
        Me.CmpPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel2.Controls.Add(Me.CmpTextbox22)
        Me.CmpPanel2.Controls.Add(Me.CmpLabel19)
        Me.CmpPanel2.Controls.Add(Me.CmpButton4)
        Me.CmpPanel2.Controls.Add(Me.CmpTextbox23)
        Me.CmpPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel2.Location = New System.Drawing.Point(248, 6)
        Me.CmpPanel2.Name = "CmpPanel2"
        Me.CmpPanel2.Size = New System.Drawing.Size(240, 35)
        Me.CmpPanel2.SkipBackColorOverride = False
        Me.CmpPanel2.TabIndex = 2
        Me.CmpTextbox22.BackColor = System.Drawing.Color.White
        Me.CmpTextbox22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox22.Location = New System.Drawing.Point(248, 8)
        Me.CmpTextbox22.Name = "CmpTextbox22"
        Me.CmpTextbox22.Size = New System.Drawing.Size(64, 20)
        Me.CmpTextbox22.TabIndex = 78
        Me.CmpTextbox22.Text = ""
        Me.CmpTextbox22.Visible = False
        Me.CmpLabel19.AutoSize = True
        Me.CmpLabel19.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel19.Location = New System.Drawing.Point(16, 8)
        Me.CmpLabel19.Name = "CmpLabel19"
        Me.CmpLabel19.Size = New System.Drawing.Size(70, 16)
        Me.CmpLabel19.SkipBackColorOverride = False
        Me.CmpLabel19.SkipFontOverride = False
        Me.CmpLabel19.SkipForeColorOverride = False
        Me.CmpLabel19.TabIndex = 0
        Me.CmpLabel19.Text = "Profile Name"
        Me.CmpButton4.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpButton4.Location = New System.Drawing.Point(208, 8)
        Me.CmpButton4.Name = "CmpButton4"
        Me.CmpButton4.OverrideForeColor = False
        Me.CmpButton4.Size = New System.Drawing.Size(24, 20)
        Me.CmpButton4.TabIndex = 2
        Me.CmpButton4.Text = "+"
        Me.CmpTextbox23.BackColor = System.Drawing.Color.White
        Me.CmpTextbox23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpTextbox23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox23.Location = New System.Drawing.Point(88, 8)
        Me.CmpTextbox23.Name = "CmpTextbox23"
        Me.CmpTextbox23.Size = New System.Drawing.Size(112, 20)
        Me.CmpTextbox23.TabIndex = 1
        Me.CmpTextbox23.Text = ""
        Me.pnlUserConfiguration.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlUserConfiguration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlUserConfiguration.ForeColor = System.Drawing.Color.Black
        Me.pnlUserConfiguration.Location = New System.Drawing.Point(-189, -244)
        Me.pnlUserConfiguration.Name = "pnlUserConfiguration"
        Me.pnlUserConfiguration.Size = New System.Drawing.Size(730, 528)
        Me.pnlUserConfiguration.SkipBackColorOverride = False
        Me.pnlUserConfiguration.TabIndex = 51
        Me.CmpButton5.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpButton5.Location = New System.Drawing.Point(579, 40)
        Me.CmpButton5.Name = "CmpButton5"
        Me.CmpButton5.OverrideForeColor = False
        Me.CmpButton5.Size = New System.Drawing.Size(50, 20)
        Me.CmpButton5.TabIndex = 6
        Me.CmpButton5.Text = "&Delete"
        Me.CmpButton6.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpButton6.Location = New System.Drawing.Point(527, 40)
        Me.CmpButton6.Name = "CmpButton6"
        Me.CmpButton6.OverrideForeColor = False
        Me.CmpButton6.Size = New System.Drawing.Size(50, 20)
        Me.CmpButton6.TabIndex = 3
        Me.CmpButton6.Text = "&Edit"
        Me.CmpButton7.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpButton7.Location = New System.Drawing.Point(475, 16)
        Me.CmpButton7.Name = "CmpButton7"
        Me.CmpButton7.OverrideForeColor = False
        Me.CmpButton7.Size = New System.Drawing.Size(75, 20)
        Me.CmpButton7.TabIndex = 1
        Me.CmpButton7.Text = "&Refresh"
        Me.CmpButton8.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton8.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmpButton8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpButton8.Location = New System.Drawing.Point(554, 16)
        Me.CmpButton8.Name = "CmpButton8"
        Me.CmpButton8.OverrideForeColor = False
        Me.CmpButton8.Size = New System.Drawing.Size(75, 20)
        Me.CmpButton8.TabIndex = 4
        Me.CmpButton8.Text = "&Close"
        Me.CmpButton9.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpButton9.Location = New System.Drawing.Point(475, 40)
        Me.CmpButton9.Name = "CmpButton9"
        Me.CmpButton9.OverrideForeColor = False
        Me.CmpButton9.Size = New System.Drawing.Size(50, 20)
        Me.CmpButton9.TabIndex = 2
        Me.CmpButton9.Text = "&Add"
        Me.CmpButton10.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton10.Location = New System.Drawing.Point(552, 40)
        Me.CmpButton10.Name = "CmpButton10"
        Me.CmpButton10.OverrideForeColor = False
        Me.CmpButton10.Size = New System.Drawing.Size(50, 20)
        Me.CmpButton10.TabIndex = 9
        Me.CmpButton10.Text = "Delete"
        Me.CmpButton11.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton11.Location = New System.Drawing.Point(448, 16)
        Me.CmpButton11.Name = "CmpButton11"
        Me.CmpButton11.OverrideForeColor = False
        Me.CmpButton11.Size = New System.Drawing.Size(75, 20)
        Me.CmpButton11.TabIndex = 0
        Me.CmpButton11.Text = "Refresh"
        Me.CmpButton12.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton12.Location = New System.Drawing.Point(500, 40)
        Me.CmpButton12.Name = "CmpButton12"
        Me.CmpButton12.OverrideForeColor = False
        Me.CmpButton12.Size = New System.Drawing.Size(50, 20)
        Me.CmpButton12.TabIndex = 2
        Me.CmpButton12.Text = "Edit"
        Me.CmpButton13.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton13.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton13.Location = New System.Drawing.Point(448, 40)
        Me.CmpButton13.Name = "CmpButton13"
        Me.CmpButton13.OverrideForeColor = False
        Me.CmpButton13.Size = New System.Drawing.Size(50, 20)
        Me.CmpButton13.TabIndex = 1
        Me.CmpButton13.Text = "Add"
        Me.CmpButton14.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton14.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton14.Location = New System.Drawing.Point(527, 16)
        Me.CmpButton14.Name = "CmpButton14"
        Me.CmpButton14.OverrideForeColor = False
        Me.CmpButton14.Size = New System.Drawing.Size(75, 20)
        Me.CmpButton14.TabIndex = 3
        Me.CmpButton14.Text = "Close"
        Me.CmpButton15.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpButton15.Location = New System.Drawing.Point(579, 40)
        Me.CmpButton15.Name = "CmpButton15"
        Me.CmpButton15.OverrideForeColor = False
        Me.CmpButton15.Size = New System.Drawing.Size(50, 20)
        Me.CmpButton15.TabIndex = 6
        Me.CmpButton15.Text = "&Delete"
        Me.CmpButton16.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpButton16.Location = New System.Drawing.Point(527, 40)
        Me.CmpButton16.Name = "CmpButton16"
        Me.CmpButton16.OverrideForeColor = False
        Me.CmpButton16.Size = New System.Drawing.Size(50, 20)
        Me.CmpButton16.TabIndex = 2
        Me.CmpButton16.Text = "&Edit"
        Me.CmpButton17.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpButton17.Location = New System.Drawing.Point(475, 16)
        Me.CmpButton17.Name = "CmpButton17"
        Me.CmpButton17.OverrideForeColor = False
        Me.CmpButton17.Size = New System.Drawing.Size(75, 20)
        Me.CmpButton17.TabIndex = 1
        Me.CmpButton17.Text = "&Refresh"
        Me.CmpButton18.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton18.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmpButton18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpButton18.Location = New System.Drawing.Point(554, 16)
        Me.CmpButton18.Name = "CmpButton18"
        Me.CmpButton18.OverrideForeColor = False
        Me.CmpButton18.Size = New System.Drawing.Size(75, 20)
        Me.CmpButton18.TabIndex = 4
        Me.CmpButton18.Text = "&Close"
        Me.CmpButton19.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpButton19.Location = New System.Drawing.Point(475, 40)
        Me.CmpButton19.Name = "CmpButton19"
        Me.CmpButton19.OverrideForeColor = False
        Me.CmpButton19.Size = New System.Drawing.Size(50, 20)
        Me.CmpButton19.TabIndex = 3
        Me.CmpButton19.Text = "&Add"
        Me.CmpButton20.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpButton20.Location = New System.Drawing.Point(727, 40)
        Me.CmpButton20.Name = "CmpButton20"
        Me.CmpButton20.OverrideForeColor = False
        Me.CmpButton20.Size = New System.Drawing.Size(50, 20)
        Me.CmpButton20.TabIndex = 19
        Me.CmpButton20.Text = "&Delete"
        Me.CmpCombobox3.BackColor = System.Drawing.Color.White
        Me.CmpCombobox3.DisplayMember = "Text"
        Me.CmpCombobox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox3.ForeColor = System.Drawing.Color.Black
        Me.CmpCombobox3.Location = New System.Drawing.Point(512, 40)
        Me.CmpCombobox3.Name = "CmpCombobox3"
        Me.CmpCombobox3.Size = New System.Drawing.Size(104, 21)
        Me.CmpCombobox3.TabIndex = 16
        Me.CmpCombobox4.BackColor = System.Drawing.Color.White
        Me.CmpCombobox4.DisplayMember = "Text"
        Me.CmpCombobox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox4.ForeColor = System.Drawing.Color.Black
        Me.CmpCombobox4.Location = New System.Drawing.Point(512, 16)
        Me.CmpCombobox4.Name = "CmpCombobox4"
        Me.CmpCombobox4.Size = New System.Drawing.Size(104, 21)
        Me.CmpCombobox4.TabIndex = 15
        Me.CmpLabel20.AutoSize = True
        Me.CmpLabel20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel20.ForeColor = System.Drawing.Color.Black
        Me.CmpLabel20.Location = New System.Drawing.Point(448, 40)
        Me.CmpLabel20.Name = "CmpLabel20"
        Me.CmpLabel20.Size = New System.Drawing.Size(60, 16)
        Me.CmpLabel20.SkipBackColorOverride = False
        Me.CmpLabel20.SkipFontOverride = False
        Me.CmpLabel20.SkipForeColorOverride = False
        Me.CmpLabel20.TabIndex = 17
        Me.CmpLabel20.Text = "Permission"
        Me.CmpLabel20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CmpButton21.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpButton21.Location = New System.Drawing.Point(623, 40)
        Me.CmpButton21.Name = "CmpButton21"
        Me.CmpButton21.OverrideForeColor = False
        Me.CmpButton21.Size = New System.Drawing.Size(50, 20)
        Me.CmpButton21.TabIndex = 10
        Me.CmpButton21.Text = "&Add"
        Me.CmpButton22.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpButton22.Location = New System.Drawing.Point(623, 16)
        Me.CmpButton22.Name = "CmpButton22"
        Me.CmpButton22.OverrideForeColor = False
        Me.CmpButton22.Size = New System.Drawing.Size(75, 20)
        Me.CmpButton22.TabIndex = 6
        Me.CmpButton22.Text = "&Refresh"
        Me.CmpButton23.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton23.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmpButton23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpButton23.Location = New System.Drawing.Point(701, 16)
        Me.CmpButton23.Name = "CmpButton23"
        Me.CmpButton23.OverrideForeColor = False
        Me.CmpButton23.Size = New System.Drawing.Size(75, 20)
        Me.CmpButton23.TabIndex = 9
        Me.CmpButton23.Text = "&Close"
        Me.CmpButton24.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpButton24.Location = New System.Drawing.Point(675, 40)
        Me.CmpButton24.Name = "CmpButton24"
        Me.CmpButton24.OverrideForeColor = False
        Me.CmpButton24.Size = New System.Drawing.Size(50, 20)
        Me.CmpButton24.TabIndex = 8
        Me.CmpButton24.Text = "&Edit"
        Me.CmpLabel21.AutoSize = True
        Me.CmpLabel21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel21.ForeColor = System.Drawing.Color.Black
        Me.CmpLabel21.Location = New System.Drawing.Point(472, 16)
        Me.CmpLabel21.Name = "CmpLabel21"
        Me.CmpLabel21.Size = New System.Drawing.Size(31, 16)
        Me.CmpLabel21.SkipBackColorOverride = False
        Me.CmpLabel21.SkipFontOverride = False
        Me.CmpLabel21.SkipForeColorOverride = False
        Me.CmpLabel21.TabIndex = 18
        Me.CmpLabel21.Text = "Level"
        Me.CmpLabel21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AcceptButton = Me.CmpButton2
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.CmpButton1
        Me.ClientSize = New System.Drawing.Size(952, 570)
        Me.Controls.Add(Me.pnlProfileActions)
        Me.Controls.Add(Me.pnlProfileSearch)
        Me.MyText = "Profile"
        Me.Name = "frmProfile"
        Me.Text = "Profile"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlProfileSearch, 0)
        Me.Controls.SetChildIndex(Me.pnlProfileActions, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlProfileSearch.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlProfileActions.ResumeLayout(False)
        Me.TabProfile.ResumeLayout(False)
        Me.TabPageProfileDetails.ResumeLayout(False)
        Me.pnlProfileDetails.ResumeLayout(False)
        Me.TabPageRightsLimits.ResumeLayout(False)
        Me.pnlRightLimits.ResumeLayout(False)
        Me.TabPageContractMargin.ResumeLayout(False)
        Me.pnlContractMargin.ResumeLayout(False)
        Me.TabPageTradingRights.ResumeLayout(False)
        Me.pnlTradingRights.ResumeLayout(False)
        Me.TabPageMarkToMarket.ResumeLayout(False)
        Me.pnlMarkToMarket.ResumeLayout(False)
        Me.TabPageUserConfig.ResumeLayout(False)
        Me.ctlUserConfigurationDetails.ResumeLayout(False)
        Me.CmpGroupBox1.ResumeLayout(False)
        Me.useraction.ResumeLayout(False)
        Me.CmpGroupBox3.ResumeLayout(False)
        Me.CmpPanel1.ResumeLayout(False)
        Me.CmpPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
#End Region

End Class
