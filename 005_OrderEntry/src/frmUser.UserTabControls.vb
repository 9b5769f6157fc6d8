Option Strict Off
Option Explicit On

Partial Public Class frmUser
    Inherits GUI.cmpForm

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponentPart2()
    '
    'chkBlockTradingOnMTMCutOff
    '
    Me.chkBlockTradingOnMTMCutOff.Size = New System.Drawing.Size(184, 16)
    Me.chkBlockTradingOnMTMCutOff.SkipBackColorOverride = False
    Me.chkBlockTradingOnMTMCutOff.SkipFontOverride = False
    Me.chkBlockTradingOnMTMCutOff.SkipForeColorOverride = False
    Me.chkBlockTradingOnMTMCutOff.TabIndex = 16
    Me.chkBlockTradingOnMTMCutOff.Text = "Block Trading on MTM Cut-Off"
    '
    'chkEnforceTradingRights
    '
    Me.chkEnforceTradingRights.BackColor = System.Drawing.SystemColors.Control
    Me.chkEnforceTradingRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkEnforceTradingRights.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkEnforceTradingRights.Location = New System.Drawing.Point(8, 320)
    Me.chkEnforceTradingRights.Name = "chkEnforceTradingRights"
    Me.chkEnforceTradingRights.Size = New System.Drawing.Size(192, 16)
    Me.chkEnforceTradingRights.SkipBackColorOverride = False
    Me.chkEnforceTradingRights.SkipFontOverride = False
    Me.chkEnforceTradingRights.SkipForeColorOverride = False
    Me.chkEnforceTradingRights.TabIndex = 13
    Me.chkEnforceTradingRights.Text = "Enforce Trading Rights on Group"
    '
    'chkAllowFetchFromServer
    '
    Me.chkAllowFetchFromServer.BackColor = System.Drawing.SystemColors.Control
    Me.chkAllowFetchFromServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkAllowFetchFromServer.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkAllowFetchFromServer.Location = New System.Drawing.Point(258, 400)
    Me.chkAllowFetchFromServer.Name = "chkAllowFetchFromServer"
    Me.chkAllowFetchFromServer.Size = New System.Drawing.Size(168, 15)
    Me.chkAllowFetchFromServer.SkipBackColorOverride = False
    Me.chkAllowFetchFromServer.SkipFontOverride = False
    Me.chkAllowFetchFromServer.SkipForeColorOverride = False
    Me.chkAllowFetchFromServer.TabIndex = 29
    Me.chkAllowFetchFromServer.Text = "Allow Fetch From Server"
    Me.chkAllowFetchFromServer.Visible = False
    '
    'chkEnableLDB
    '
    Me.chkEnableLDB.BackColor = System.Drawing.SystemColors.Control
    Me.chkEnableLDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkEnableLDB.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkEnableLDB.Location = New System.Drawing.Point(8, 344)
    Me.chkEnableLDB.Name = "chkEnableLDB"
    Me.chkEnableLDB.Size = New System.Drawing.Size(144, 16)
    Me.chkEnableLDB.SkipBackColorOverride = False
    Me.chkEnableLDB.SkipFontOverride = False
    Me.chkEnableLDB.SkipForeColorOverride = False
    Me.chkEnableLDB.TabIndex = 14
    Me.chkEnableLDB.Text = "Enable Local Database"
    '
    'chkSendAllData
    '
    Me.chkSendAllData.BackColor = System.Drawing.SystemColors.Control
    Me.chkSendAllData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkSendAllData.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkSendAllData.Location = New System.Drawing.Point(259, 368)
    Me.chkSendAllData.Name = "chkSendAllData"
    Me.chkSendAllData.Size = New System.Drawing.Size(96, 16)
    Me.chkSendAllData.SkipBackColorOverride = False
    Me.chkSendAllData.SkipFontOverride = False
    Me.chkSendAllData.SkipForeColorOverride = False
    Me.chkSendAllData.TabIndex = 28
    Me.chkSendAllData.Text = "Send All Data"
    Me.chkSendAllData.Visible = False
    '
    'chkExpireMobilePassword
    '
    Me.chkExpireMobilePassword.BackColor = System.Drawing.SystemColors.Control
    Me.chkExpireMobilePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkExpireMobilePassword.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkExpireMobilePassword.Location = New System.Drawing.Point(259, 352)
    Me.chkExpireMobilePassword.Name = "chkExpireMobilePassword"
    Me.chkExpireMobilePassword.Size = New System.Drawing.Size(192, 16)
    Me.chkExpireMobilePassword.SkipBackColorOverride = False
    Me.chkExpireMobilePassword.SkipFontOverride = False
    Me.chkExpireMobilePassword.SkipForeColorOverride = False
    Me.chkExpireMobilePassword.TabIndex = 27
    Me.chkExpireMobilePassword.Text = "Never Expire Mobile Password"
    Me.chkExpireMobilePassword.Visible = False
    '
    'chkExpireTransactionPassword
    '
    Me.chkExpireTransactionPassword.BackColor = System.Drawing.SystemColors.Control
    Me.chkExpireTransactionPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkExpireTransactionPassword.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkExpireTransactionPassword.Location = New System.Drawing.Point(259, 336)
    Me.chkExpireTransactionPassword.Name = "chkExpireTransactionPassword"
    Me.chkExpireTransactionPassword.Size = New System.Drawing.Size(216, 16)
    Me.chkExpireTransactionPassword.SkipBackColorOverride = False
    Me.chkExpireTransactionPassword.SkipFontOverride = False
    Me.chkExpireTransactionPassword.SkipForeColorOverride = False
    Me.chkExpireTransactionPassword.TabIndex = 26
    Me.chkExpireTransactionPassword.Text = "Never Expire Transaction Password"
    Me.chkExpireTransactionPassword.Visible = False
    '
    'chkExpirePassword
    '
    Me.chkExpirePassword.BackColor = System.Drawing.SystemColors.Control
    Me.chkExpirePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkExpirePassword.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkExpirePassword.Location = New System.Drawing.Point(259, 320)
    Me.chkExpirePassword.Name = "chkExpirePassword"
    Me.chkExpirePassword.Size = New System.Drawing.Size(160, 16)
    Me.chkExpirePassword.SkipBackColorOverride = False
    Me.chkExpirePassword.SkipFontOverride = False
    Me.chkExpirePassword.SkipForeColorOverride = False
    Me.chkExpirePassword.TabIndex = 25
    Me.chkExpirePassword.Text = "Never Expire Password"
    Me.chkExpirePassword.Visible = False
    '
    'chkLoginWeb
    '
    Me.chkLoginWeb.BackColor = System.Drawing.SystemColors.Control
    Me.chkLoginWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkLoginWeb.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkLoginWeb.Location = New System.Drawing.Point(8, 16)
    Me.chkLoginWeb.Name = "chkLoginWeb"
    Me.chkLoginWeb.Size = New System.Drawing.Size(160, 16)
    Me.chkLoginWeb.SkipBackColorOverride = False
    Me.chkLoginWeb.SkipFontOverride = False
    Me.chkLoginWeb.SkipForeColorOverride = False
    Me.chkLoginWeb.TabIndex = 0
    Me.chkLoginWeb.Text = "Allow Login Through Web"
    '
    'chkMobileCredit
    '
    Me.chkMobileCredit.BackColor = System.Drawing.SystemColors.Control
    Me.chkMobileCredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkMobileCredit.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkMobileCredit.Location = New System.Drawing.Point(259, 256)
    Me.chkMobileCredit.Name = "chkMobileCredit"
    Me.chkMobileCredit.Size = New System.Drawing.Size(200, 16)
    Me.chkMobileCredit.SkipBackColorOverride = False
    Me.chkMobileCredit.SkipFontOverride = False
    Me.chkMobileCredit.SkipForeColorOverride = False
    Me.chkMobileCredit.TabIndex = 21
    Me.chkMobileCredit.Text = "Force Mobile Password Change"
    Me.chkMobileCredit.Visible = False
    '
    'chkAllowCredit
    '
    Me.chkAllowCredit.BackColor = System.Drawing.SystemColors.Control
    Me.chkAllowCredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkAllowCredit.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkAllowCredit.Location = New System.Drawing.Point(8, 88)
    Me.chkAllowCredit.Name = "chkAllowCredit"
    Me.chkAllowCredit.Size = New System.Drawing.Size(168, 16)
    Me.chkAllowCredit.SkipBackColorOverride = False
    Me.chkAllowCredit.SkipFontOverride = False
    Me.chkAllowCredit.SkipForeColorOverride = False
    Me.chkAllowCredit.TabIndex = 3
    Me.chkAllowCredit.Text = "Give Credit for Delivery Sales"
    '
    'chkChangeTransactionalPassword
    '
    Me.chkChangeTransactionalPassword.BackColor = System.Drawing.SystemColors.Control
    Me.chkChangeTransactionalPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkChangeTransactionalPassword.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkChangeTransactionalPassword.Location = New System.Drawing.Point(259, 240)
    Me.chkChangeTransactionalPassword.Name = "chkChangeTransactionalPassword"
    Me.chkChangeTransactionalPassword.Size = New System.Drawing.Size(224, 16)
    Me.chkChangeTransactionalPassword.SkipBackColorOverride = False
    Me.chkChangeTransactionalPassword.SkipFontOverride = False
    Me.chkChangeTransactionalPassword.SkipForeColorOverride = False
    Me.chkChangeTransactionalPassword.TabIndex = 20
    Me.chkChangeTransactionalPassword.Text = "Force Transaction Password Change"
    Me.chkChangeTransactionalPassword.Visible = False
    '
    'chkSpeculativeUser
    '
    Me.chkSpeculativeUser.BackColor = System.Drawing.SystemColors.Control
    Me.chkSpeculativeUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkSpeculativeUser.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkSpeculativeUser.Location = New System.Drawing.Point(8, 112)
    Me.chkSpeculativeUser.Name = "chkSpeculativeUser"
    Me.chkSpeculativeUser.Size = New System.Drawing.Size(112, 16)
    Me.chkSpeculativeUser.SkipBackColorOverride = False
    Me.chkSpeculativeUser.SkipFontOverride = False
    Me.chkSpeculativeUser.SkipForeColorOverride = False
    Me.chkSpeculativeUser.TabIndex = 4
    Me.chkSpeculativeUser.Text = "Speculative User"
    '
    'chkChangePassword
    '
    Me.chkChangePassword.BackColor = System.Drawing.SystemColors.Control
    Me.chkChangePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkChangePassword.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkChangePassword.Location = New System.Drawing.Point(259, 224)
    Me.chkChangePassword.Name = "chkChangePassword"
    Me.chkChangePassword.Size = New System.Drawing.Size(152, 16)
    Me.chkChangePassword.SkipBackColorOverride = False
    Me.chkChangePassword.SkipFontOverride = False
    Me.chkChangePassword.SkipForeColorOverride = False
    Me.chkChangePassword.TabIndex = 19
    Me.chkChangePassword.Text = "Force Password Change"
    Me.chkChangePassword.Visible = False
    '
    'chkExceedLimits
    '
    Me.chkExceedLimits.BackColor = System.Drawing.SystemColors.Control
    Me.chkExceedLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkExceedLimits.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkExceedLimits.Location = New System.Drawing.Point(259, 288)
    Me.chkExceedLimits.Name = "chkExceedLimits"
    Me.chkExceedLimits.Size = New System.Drawing.Size(248, 16)
    Me.chkExceedLimits.SkipBackColorOverride = False
    Me.chkExceedLimits.SkipFontOverride = False
    Me.chkExceedLimits.SkipForeColorOverride = False
    Me.chkExceedLimits.TabIndex = 23
    Me.chkExceedLimits.Text = "Send Orders for approval after limit exceeds"
    Me.chkExceedLimits.Visible = False
    '
    'chkLoginMobile
    '
    Me.chkLoginMobile.BackColor = System.Drawing.SystemColors.Control
    Me.chkLoginMobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkLoginMobile.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkLoginMobile.Location = New System.Drawing.Point(8, 64)
    Me.chkLoginMobile.Name = "chkLoginMobile"
    Me.chkLoginMobile.Size = New System.Drawing.Size(176, 16)
    Me.chkLoginMobile.SkipBackColorOverride = False
    Me.chkLoginMobile.SkipFontOverride = False
    Me.chkLoginMobile.SkipForeColorOverride = False
    Me.chkLoginMobile.TabIndex = 2
    Me.chkLoginMobile.Text = "Allow Login through Mobile"
    '
    'chkOrderApproval
    '
    Me.chkOrderApproval.BackColor = System.Drawing.SystemColors.Control
    Me.chkOrderApproval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkOrderApproval.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkOrderApproval.Location = New System.Drawing.Point(259, 272)
    Me.chkOrderApproval.Name = "chkOrderApproval"
    Me.chkOrderApproval.Size = New System.Drawing.Size(160, 16)
    Me.chkOrderApproval.SkipBackColorOverride = False
    Me.chkOrderApproval.SkipFontOverride = False
    Me.chkOrderApproval.SkipForeColorOverride = False
    Me.chkOrderApproval.TabIndex = 22
    Me.chkOrderApproval.Text = "Orders must be approved"
    Me.chkOrderApproval.Visible = False
    '
    'chkLoginThickClient
    '
    Me.chkLoginThickClient.BackColor = System.Drawing.SystemColors.Control
    Me.chkLoginThickClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkLoginThickClient.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkLoginThickClient.Location = New System.Drawing.Point(8, 40)
    Me.chkLoginThickClient.Name = "chkLoginThickClient"
    Me.chkLoginThickClient.Size = New System.Drawing.Size(192, 16)
    Me.chkLoginThickClient.SkipBackColorOverride = False
    Me.chkLoginThickClient.SkipFontOverride = False
    Me.chkLoginThickClient.SkipForeColorOverride = False
    Me.chkLoginThickClient.TabIndex = 1
    Me.chkLoginThickClient.Text = "Allow Login through Thick Client"
    '
    'chkSeperateDepost
    '
    Me.chkSeperateDepost.BackColor = System.Drawing.SystemColors.Control
    Me.chkSeperateDepost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkSeperateDepost.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkSeperateDepost.Location = New System.Drawing.Point(259, 304)
    Me.chkSeperateDepost.Name = "chkSeperateDepost"
    Me.chkSeperateDepost.Size = New System.Drawing.Size(200, 16)
    Me.chkSeperateDepost.SkipBackColorOverride = False
    Me.chkSeperateDepost.SkipFontOverride = False
    Me.chkSeperateDepost.SkipForeColorOverride = False
    Me.chkSeperateDepost.TabIndex = 24
    Me.chkSeperateDepost.Text = "Does not have Seperate Deposit"
    Me.chkSeperateDepost.Visible = False
    '
    'chkCheckGroupMargin
    '
    Me.chkCheckGroupMargin.BackColor = System.Drawing.SystemColors.Control
    Me.chkCheckGroupMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkCheckGroupMargin.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkCheckGroupMargin.Location = New System.Drawing.Point(8, 136)
    Me.chkCheckGroupMargin.Name = "chkCheckGroupMargin"
    Me.chkCheckGroupMargin.Size = New System.Drawing.Size(136, 16)
    Me.chkCheckGroupMargin.SkipBackColorOverride = False
    Me.chkCheckGroupMargin.SkipFontOverride = False
    Me.chkCheckGroupMargin.SkipForeColorOverride = False
    Me.chkCheckGroupMargin.TabIndex = 5
    Me.chkCheckGroupMargin.Text = "Check Group Margin"
    '
    'chkProClient
    '
    Me.chkProClient.BackColor = System.Drawing.SystemColors.Control
    Me.chkProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkProClient.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkProClient.Location = New System.Drawing.Point(8, 160)
    Me.chkProClient.Name = "chkProClient"
    Me.chkProClient.Size = New System.Drawing.Size(104, 16)
    Me.chkProClient.SkipBackColorOverride = False
    Me.chkProClient.SkipFontOverride = False
    Me.chkProClient.SkipForeColorOverride = False
    Me.chkProClient.TabIndex = 6
    Me.chkProClient.Text = "Allow ProClient"
    '
    'chkInstitutional
    '
    Me.chkInstitutional.BackColor = System.Drawing.SystemColors.Control
    Me.chkInstitutional.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkInstitutional.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkInstitutional.Location = New System.Drawing.Point(8, 184)
    Me.chkInstitutional.Name = "chkInstitutional"
    Me.chkInstitutional.Size = New System.Drawing.Size(160, 16)
    Me.chkInstitutional.SkipBackColorOverride = False
    Me.chkInstitutional.SkipFontOverride = False
    Me.chkInstitutional.SkipForeColorOverride = False
    Me.chkInstitutional.TabIndex = 7
    Me.chkInstitutional.Text = "Institutional Dealer"
    '
    'chkUseVarMargin
    '
    Me.chkUseVarMargin.BackColor = System.Drawing.SystemColors.Control
    Me.chkUseVarMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkUseVarMargin.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkUseVarMargin.Location = New System.Drawing.Point(8, 208)
    Me.chkUseVarMargin.Name = "chkUseVarMargin"
    Me.chkUseVarMargin.Size = New System.Drawing.Size(152, 16)
    Me.chkUseVarMargin.SkipBackColorOverride = False
    Me.chkUseVarMargin.SkipFontOverride = False
    Me.chkUseVarMargin.SkipForeColorOverride = False
    Me.chkUseVarMargin.TabIndex = 8
    Me.chkUseVarMargin.Text = "Use VAR Margin (Equity)"
    '
    'chkUseUserMargin
    '
    Me.chkUseUserMargin.BackColor = System.Drawing.SystemColors.Control
    Me.chkUseUserMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkUseUserMargin.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkUseUserMargin.Location = New System.Drawing.Point(8, 232)
    Me.chkUseUserMargin.Name = "chkUseUserMargin"
    Me.chkUseUserMargin.Size = New System.Drawing.Size(147, 16)
    Me.chkUseUserMargin.SkipBackColorOverride = False
    Me.chkUseUserMargin.SkipFontOverride = False
    Me.chkUseUserMargin.SkipForeColorOverride = False
    Me.chkUseUserMargin.TabIndex = 9
    Me.chkUseUserMargin.Text = "Use User Margin (Equity)"
    '
    'chkUseHighestMargin
    '
    Me.chkUseHighestMargin.BackColor = System.Drawing.SystemColors.Control
    Me.chkUseHighestMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkUseHighestMargin.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkUseHighestMargin.Location = New System.Drawing.Point(8, 254)
    Me.chkUseHighestMargin.Name = "chkUseHighestMargin"
    Me.chkUseHighestMargin.Size = New System.Drawing.Size(136, 16)
    Me.chkUseHighestMargin.SkipBackColorOverride = False
    Me.chkUseHighestMargin.SkipFontOverride = False
    Me.chkUseHighestMargin.SkipForeColorOverride = False
    Me.chkUseHighestMargin.TabIndex = 10
    Me.chkUseHighestMargin.Text = "Use Highest (Equity)"
    '
    'chkAutoSquareOff
    '
    Me.chkAutoSquareOff.BackColor = System.Drawing.SystemColors.Control
    Me.chkAutoSquareOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.chkAutoSquareOff.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkAutoSquareOff.Location = New System.Drawing.Point(8, 368)
    Me.chkAutoSquareOff.Name = "chkAutoSquareOff"
    Me.chkAutoSquareOff.Size = New System.Drawing.Size(144, 16)
    Me.chkAutoSquareOff.SkipBackColorOverride = False
    Me.chkAutoSquareOff.SkipFontOverride = False
    Me.chkAutoSquareOff.SkipForeColorOverride = False
    Me.chkAutoSquareOff.TabIndex = 15
    Me.chkAutoSquareOff.Text = "Auto Square Off"
    Me.chkAutoSquareOff.Visible = False
    '
    'cboUSType
    '
    Me.cboUSType.BackColor = System.Drawing.Color.White
    Me.cboUSType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboUSType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.cboUSType.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cboUSType.Items.AddRange(New Object() {"Normal", "Employee", "Administrator"})
    Me.cboUSType.Location = New System.Drawing.Point(128, 112)
    Me.cboUSType.Name = "cboUSType"
    Me.cboUSType.Size = New System.Drawing.Size(104, 21)
    Me.cboUSType.TabIndex = 6

    '
    'cboUSStatus
    '
    Me.cboUSStatus.BackColor = System.Drawing.Color.White
    Me.cboUSStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboUSStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.cboUSStatus.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cboUSStatus.Items.AddRange(New Object() {"Active", "InActive", "Suspended"})
    Me.cboUSStatus.Location = New System.Drawing.Point(128, 88)
    Me.cboUSStatus.Name = "cboUSStatus"
    Me.cboUSStatus.Size = New System.Drawing.Size(104, 21)
    Me.cboUSStatus.TabIndex = 5

    '
    'btnEditUser
    '
    Me.btnEditUser.ChangeBackGroundImageAtRunTime = False
    Me.btnEditUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnEditUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
    Me.btnEditUser.Location = New System.Drawing.Point(252, 472)
    Me.btnEditUser.Name = "btnEditUser"
    Me.btnEditUser.OverrideForeColor = False
    Me.btnEditUser.Size = New System.Drawing.Size(60, 20)
    Me.btnEditUser.TabIndex = 1
    Me.btnEditUser.Text = "&Edit"
    '
    'btnSaveUser
    '
    Me.btnSaveUser.ChangeBackGroundImageAtRunTime = False
    Me.btnSaveUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnSaveUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
    Me.btnSaveUser.Location = New System.Drawing.Point(316, 472)
    Me.btnSaveUser.Name = "btnSaveUser"
    Me.btnSaveUser.OverrideForeColor = False
    Me.btnSaveUser.Size = New System.Drawing.Size(60, 20)
    Me.btnSaveUser.TabIndex = 18
    Me.btnSaveUser.Text = "&Save"
    '
    'btnAddUser
    '
    Me.btnAddUser.ChangeBackGroundImageAtRunTime = False
    Me.btnAddUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnAddUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
    Me.btnAddUser.Location = New System.Drawing.Point(188, 472)
    Me.btnAddUser.Name = "btnAddUser"
    Me.btnAddUser.OverrideForeColor = False
    Me.btnAddUser.Size = New System.Drawing.Size(60, 20)
    Me.btnAddUser.TabIndex = 0
    Me.btnAddUser.Text = "&Add"
    '
    'dtpUSFIELD2
    '
    Me.dtpUSFIELD2.CustomFormat = "dd-MMM-yyyy"
    Me.dtpUSFIELD2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    Me.dtpUSFIELD2.Location = New System.Drawing.Point(408, 480)
    Me.dtpUSFIELD2.Name = "dtpUSFIELD2"
    Me.dtpUSFIELD2.ShowCheckBox = True
    Me.dtpUSFIELD2.Size = New System.Drawing.Size(100, 20)
    Me.dtpUSFIELD2.TabIndex = 106
    Me.dtpUSFIELD2.Visible = False
    '
    'dtpUSLastUpdatedAt
    '
    Me.dtpUSLastUpdatedAt.CustomFormat = "dd-MMM-yyyy"
    Me.dtpUSLastUpdatedAt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    Me.dtpUSLastUpdatedAt.Location = New System.Drawing.Point(408, 480)
    Me.dtpUSLastUpdatedAt.Name = "dtpUSLastUpdatedAt"
    Me.dtpUSLastUpdatedAt.ShowCheckBox = True
    Me.dtpUSLastUpdatedAt.Size = New System.Drawing.Size(100, 20)
    Me.dtpUSLastUpdatedAt.TabIndex = 105
    Me.dtpUSLastUpdatedAt.Visible = False
    '
    'dtpUSCreatedAt
    '
    Me.dtpUSCreatedAt.CustomFormat = "dd-MMM-yyyy"
    Me.dtpUSCreatedAt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    Me.dtpUSCreatedAt.Location = New System.Drawing.Point(160, 456)
    Me.dtpUSCreatedAt.Name = "dtpUSCreatedAt"
    Me.dtpUSCreatedAt.ShowCheckBox = True
    Me.dtpUSCreatedAt.Size = New System.Drawing.Size(100, 20)
    Me.dtpUSCreatedAt.TabIndex = 104
    Me.dtpUSCreatedAt.Visible = False
    '
    'txtUSROWSTATE
    '
    Me.txtUSROWSTATE.BackColor = System.Drawing.Color.White
    Me.txtUSROWSTATE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSROWSTATE.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSROWSTATE.Location = New System.Drawing.Point(408, 480)
    Me.txtUSROWSTATE.Name = "txtUSROWSTATE"
    Me.txtUSROWSTATE.TabIndex = 103
    Me.txtUSROWSTATE.Text = ""
    Me.txtUSROWSTATE.Visible = False
    '
    'txtUSFIELD4
    '
    Me.txtUSFIELD4.BackColor = System.Drawing.Color.White
    Me.txtUSFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSFIELD4.Location = New System.Drawing.Point(129, 352)
    Me.txtUSFIELD4.Name = "txtUSFIELD4"
    Me.txtUSFIELD4.TabIndex = 102
    Me.txtUSFIELD4.Text = ""
    '
    'txtUSFIELD1
    '
    Me.txtUSFIELD1.BackColor = System.Drawing.Color.White
    Me.txtUSFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSFIELD1.Location = New System.Drawing.Point(416, 464)
    Me.txtUSFIELD1.Name = "txtUSFIELD1"
    Me.txtUSFIELD1.TabIndex = 100
    Me.txtUSFIELD1.Text = ""
    Me.txtUSFIELD1.Visible = False
    '
    'txtUSLastUpdatedBy
    '
    Me.txtUSLastUpdatedBy.BackColor = System.Drawing.Color.White
    Me.txtUSLastUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSLastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSLastUpdatedBy.Location = New System.Drawing.Point(160, 480)
    Me.txtUSLastUpdatedBy.Name = "txtUSLastUpdatedBy"
    Me.txtUSLastUpdatedBy.TabIndex = 99
    Me.txtUSLastUpdatedBy.Text = ""
    Me.txtUSLastUpdatedBy.Visible = False
    '
    'txtUSCreatedBy
    '
    Me.txtUSCreatedBy.BackColor = System.Drawing.Color.White
    Me.txtUSCreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSCreatedBy.Location = New System.Drawing.Point(160, 496)
    Me.txtUSCreatedBy.Name = "txtUSCreatedBy"
    Me.txtUSCreatedBy.TabIndex = 98
    Me.txtUSCreatedBy.Text = ""
    Me.txtUSCreatedBy.Visible = False
    '
    'txtUSBackOfficeId
    '
    Me.txtUSBackOfficeId.BackColor = System.Drawing.Color.White
    Me.txtUSBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSBackOfficeId.Location = New System.Drawing.Point(129, 400)
    Me.txtUSBackOfficeId.Name = "txtUSBackOfficeId"
    Me.txtUSBackOfficeId.TabIndex = 16
    Me.txtUSBackOfficeId.Text = ""
    Me.txtUSBackOfficeId.Visible = False
    '
    'txtUSEmail
    '
    Me.txtUSEmail.BackColor = System.Drawing.Color.White
    Me.txtUSEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSEmail.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSEmail.Location = New System.Drawing.Point(129, 304)
    Me.txtUSEmail.Name = "txtUSEmail"
    Me.txtUSEmail.TabIndex = 14
    Me.txtUSEmail.Text = ""
    '
    'txtUSMobileNumber
    '
    Me.txtUSMobileNumber.BackColor = System.Drawing.Color.White
    Me.txtUSMobileNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSMobileNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSMobileNumber.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSMobileNumber.Location = New System.Drawing.Point(129, 280)
    Me.txtUSMobileNumber.Name = "txtUSMobileNumber"
    Me.txtUSMobileNumber.TabIndex = 13
    Me.txtUSMobileNumber.Text = ""
    '
    'txtUSLastName
    '
    Me.txtUSLastName.BackColor = System.Drawing.Color.White
    Me.txtUSLastName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSLastName.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSLastName.Location = New System.Drawing.Point(129, 256)
    Me.txtUSLastName.Name = "txtUSLastName"
    Me.txtUSLastName.TabIndex = 12
    Me.txtUSLastName.Text = ""
    '
    'txtUSMiddleName
    '
    Me.txtUSMiddleName.BackColor = System.Drawing.Color.White
    Me.txtUSMiddleName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSMiddleName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSMiddleName.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSMiddleName.Location = New System.Drawing.Point(129, 232)
    Me.txtUSMiddleName.Name = "txtUSMiddleName"
    Me.txtUSMiddleName.TabIndex = 11
    Me.txtUSMiddleName.Text = ""
    '
    'txtUSFirstName
    '
    Me.txtUSFirstName.BackColor = System.Drawing.Color.White
    Me.txtUSFirstName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSFirstName.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSFirstName.Location = New System.Drawing.Point(129, 208)
    Me.txtUSFirstName.Name = "txtUSFirstName"
    Me.txtUSFirstName.TabIndex = 10
    Me.txtUSFirstName.Text = ""
    '
    'txtUSSalutation
    '
    Me.txtUSSalutation.BackColor = System.Drawing.Color.White
    Me.txtUSSalutation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSSalutation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSSalutation.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSSalutation.Location = New System.Drawing.Point(129, 328)
    Me.txtUSSalutation.Name = "txtUSSalutation"
    Me.txtUSSalutation.TabIndex = 15
    Me.txtUSSalutation.Text = ""
    '
    'txtUSTransactionPassword
    '
    Me.txtUSTransactionPassword.BackColor = System.Drawing.Color.White
    Me.txtUSTransactionPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSTransactionPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSTransactionPassword.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSTransactionPassword.Location = New System.Drawing.Point(129, 184)
    Me.txtUSTransactionPassword.Name = "txtUSTransactionPassword"
    Me.txtUSTransactionPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.txtUSTransactionPassword.TabIndex = 9
    Me.txtUSTransactionPassword.Text = ""
    '
    'txtUSMobilePassword
    '
    Me.txtUSMobilePassword.BackColor = System.Drawing.Color.White
    Me.txtUSMobilePassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSMobilePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSMobilePassword.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSMobilePassword.Location = New System.Drawing.Point(129, 160)
    Me.txtUSMobilePassword.Name = "txtUSMobilePassword"
    Me.txtUSMobilePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.txtUSMobilePassword.TabIndex = 8
    Me.txtUSMobilePassword.Text = ""
    '
    'txtUSPassword
    '
    Me.txtUSPassword.BackColor = System.Drawing.Color.White
    Me.txtUSPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSPassword.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSPassword.Location = New System.Drawing.Point(129, 136)
    Me.txtUSPassword.Name = "txtUSPassword"
    Me.txtUSPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.txtUSPassword.TabIndex = 7
    Me.txtUSPassword.Text = ""
    '
    'txtUSLOGINID
    '
    Me.txtUSLOGINID.BackColor = System.Drawing.Color.White
    Me.txtUSLOGINID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSLOGINID.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSLOGINID.Location = New System.Drawing.Point(128, 64)
    Me.txtUSLOGINID.Name = "txtUSLOGINID"
    Me.txtUSLOGINID.TabIndex = 4
    Me.txtUSLOGINID.Text = ""
    '
    'txtUSOWNERID
    '
    Me.txtUSOWNERID.BackColor = System.Drawing.Color.White
    Me.txtUSOWNERID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSOWNERID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSOWNERID.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSOWNERID.Location = New System.Drawing.Point(128, 16)
    Me.txtUSOWNERID.Name = "txtUSOWNERID"
    Me.txtUSOWNERID.Size = New System.Drawing.Size(72, 20)
    Me.txtUSOWNERID.TabIndex = 2
    Me.txtUSOWNERID.Text = ""
    '
    'txtUSBrokerId
    '
    Me.txtUSBrokerId.BackColor = System.Drawing.Color.White
    Me.txtUSBrokerId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSBrokerId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSBrokerId.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSBrokerId.Location = New System.Drawing.Point(160, 472)
    Me.txtUSBrokerId.Name = "txtUSBrokerId"
    Me.txtUSBrokerId.TabIndex = 82
    Me.txtUSBrokerId.Text = ""
    Me.txtUSBrokerId.Visible = False
    '
    'txtUSID
    '
    Me.txtUSID.BackColor = System.Drawing.Color.White
    Me.txtUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.txtUSID.ForeColor = System.Drawing.SystemColors.ControlText
    Me.txtUSID.Location = New System.Drawing.Point(160, 448)
    Me.txtUSID.Name = "txtUSID"
    Me.txtUSID.TabIndex = 81
    Me.txtUSID.Text = ""
    Me.txtUSID.Visible = False
    '
    'lblUSROWSTATE
    '
    Me.lblUSROWSTATE.AutoSize = True
    Me.lblUSROWSTATE.BackColor = System.Drawing.SystemColors.Control
    Me.lblUSROWSTATE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblUSROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblUSROWSTATE.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblUSROWSTATE.Location = New System.Drawing.Point(280, 472)
    Me.lblUSROWSTATE.Name = "lblUSROWSTATE"
    Me.lblUSROWSTATE.Size = New System.Drawing.Size(68, 16)
    Me.lblUSROWSTATE.SkipBackColorOverride = False
    Me.lblUSROWSTATE.SkipFontOverride = False
    Me.lblUSROWSTATE.SkipForeColorOverride = False
    Me.lblUSROWSTATE.TabIndex = 80
    Me.lblUSROWSTATE.Text = "ROWSTATE"
    Me.lblUSROWSTATE.Visible = False
    '
    'lblUSFIELD3
    '
    Me.lblUSFIELD3.AutoSize = True
    Me.lblUSFIELD3.BackColor = System.Drawing.SystemColors.Control
    Me.lblUSFIELD3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblUSFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblUSFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblUSFIELD3.Location = New System.Drawing.Point(8, 376)
    Me.lblUSFIELD3.Name = "lblUSFIELD3"
    Me.lblUSFIELD3.Size = New System.Drawing.Size(129, 16)
    Me.lblUSFIELD3.SkipBackColorOverride = False
    Me.lblUSFIELD3.SkipFontOverride = False
    Me.lblUSFIELD3.SkipForeColorOverride = False
    Me.lblUSFIELD3.TabIndex = 78
    Me.lblUSFIELD3.Text = "Client Code for ProOrder"
    '
    'lblUSFIELD2
    '
    Me.lblUSFIELD2.AutoSize = True
    Me.lblUSFIELD2.BackColor = System.Drawing.SystemColors.Control
    Me.lblUSFIELD2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblUSFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblUSFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblUSFIELD2.Location = New System.Drawing.Point(280, 472)
    Me.lblUSFIELD2.Name = "lblUSFIELD2"
    Me.lblUSFIELD2.Size = New System.Drawing.Size(43, 16)
    Me.lblUSFIELD2.SkipBackColorOverride = False
    Me.lblUSFIELD2.SkipFontOverride = False
    Me.lblUSFIELD2.SkipForeColorOverride = False
    Me.lblUSFIELD2.TabIndex = 77
    Me.lblUSFIELD2.Text = "FIELD2"
    Me.lblUSFIELD2.Visible = False
    '
    'lblUSFIELD1
    '
    Me.lblUSFIELD1.AutoSize = True
    Me.lblUSFIELD1.BackColor = System.Drawing.SystemColors.Control
    Me.lblUSFIELD1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblUSFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblUSFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblUSFIELD1.Location = New System.Drawing.Point(280, 448)
    Me.lblUSFIELD1.Name = "lblUSFIELD1"
    Me.lblUSFIELD1.Size = New System.Drawing.Size(43, 16)
    Me.lblUSFIELD1.SkipBackColorOverride = False
    Me.lblUSFIELD1.SkipFontOverride = False
    Me.lblUSFIELD1.SkipForeColorOverride = False
    Me.lblUSFIELD1.TabIndex = 76
    Me.lblUSFIELD1.Text = "FIELD1"
    Me.lblUSFIELD1.Visible = False
    '
    'lblUSLastUpdatedAt
    '
    Me.lblUSLastUpdatedAt.AutoSize = True
    Me.lblUSLastUpdatedAt.BackColor = System.Drawing.SystemColors.Control
    Me.lblUSLastUpdatedAt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblUSLastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblUSLastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblUSLastUpdatedAt.Location = New System.Drawing.Point(280, 480)
    Me.lblUSLastUpdatedAt.Name = "lblUSLastUpdatedAt"
    Me.lblUSLastUpdatedAt.Size = New System.Drawing.Size(79, 16)
    Me.lblUSLastUpdatedAt.SkipBackColorOverride = False
    Me.lblUSLastUpdatedAt.SkipFontOverride = False
    Me.lblUSLastUpdatedAt.SkipForeColorOverride = False
    Me.lblUSLastUpdatedAt.TabIndex = 75
    Me.lblUSLastUpdatedAt.Text = "LastUpdatedAt"
    Me.lblUSLastUpdatedAt.Visible = False
    '
    'lblUSLastUpdatedBy
    '
    Me.lblUSLastUpdatedBy.AutoSize = True
    Me.lblUSLastUpdatedBy.BackColor = System.Drawing.SystemColors.Control
    Me.lblUSLastUpdatedBy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblUSLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblUSLastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblUSLastUpdatedBy.Location = New System.Drawing.Point(32, 488)
    Me.lblUSLastUpdatedBy.Name = "lblUSLastUpdatedBy"
    Me.lblUSLastUpdatedBy.Size = New System.Drawing.Size(82, 16)
    Me.lblUSLastUpdatedBy.SkipBackColorOverride = False
    Me.lblUSLastUpdatedBy.SkipFontOverride = False
    Me.lblUSLastUpdatedBy.SkipForeColorOverride = False
    Me.lblUSLastUpdatedBy.TabIndex = 74
    Me.lblUSLastUpdatedBy.Text = "LastUpdatedBy"
    Me.lblUSLastUpdatedBy.Visible = False
    '
    'lblUSCreatedAt
    '
    Me.lblUSCreatedAt.AutoSize = True
    Me.lblUSCreatedAt.BackColor = System.Drawing.SystemColors.Control
    Me.lblUSCreatedAt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblUSCreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblUSCreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblUSCreatedAt.Location = New System.Drawing.Point(32, 464)
    Me.lblUSCreatedAt.Name = "lblUSCreatedAt"
    Me.lblUSCreatedAt.Size = New System.Drawing.Size(55, 16)
    Me.lblUSCreatedAt.SkipBackColorOverride = False
    Me.lblUSCreatedAt.SkipFontOverride = False
    Me.lblUSCreatedAt.SkipForeColorOverride = False
    Me.lblUSCreatedAt.TabIndex = 73
    Me.lblUSCreatedAt.Text = "CreatedAt"
    Me.lblUSCreatedAt.Visible = False
    '
    'lblUSCreatedBy
    '
    Me.lblUSCreatedBy.AutoSize = True
    Me.lblUSCreatedBy.BackColor = System.Drawing.SystemColors.Control
    Me.lblUSCreatedBy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblUSCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblUSCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblUSCreatedBy.Location = New System.Drawing.Point(32, 481)
    Me.lblUSCreatedBy.Name = "lblUSCreatedBy"
    Me.lblUSCreatedBy.Size = New System.Drawing.Size(58, 16)
    Me.lblUSCreatedBy.SkipBackColorOverride = False
    Me.lblUSCreatedBy.SkipFontOverride = False
    Me.lblUSCreatedBy.SkipForeColorOverride = False
    Me.lblUSCreatedBy.TabIndex = 72
    Me.lblUSCreatedBy.Text = "CreatedBy"
    Me.lblUSCreatedBy.Visible = False
    '
    'lblUSBackOfficeId
    '
    Me.lblUSBackOfficeId.AutoSize = True
    Me.lblUSBackOfficeId.BackColor = System.Drawing.SystemColors.Control

  End Sub

End Class
