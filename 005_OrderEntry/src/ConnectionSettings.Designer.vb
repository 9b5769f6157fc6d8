Option Strict On
Option Explicit On

Partial Class ConnectionSettings
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.grpCompression = New GUI.cmpGroupBox(Me.components)
        Me.lblSocketCompression = New GUI.cmpLabel(Me.components)
        Me.cboSocketCompression = New GUI.cmpCombobox(Me.components)
        Me.chkHTTPCompression = New GUI.cmpCheckbox(Me.components)
        Me.grpLockDownSettings = New GUI.cmpGroupBox(Me.components)
        Me.chkUseSecureHTTP = New GUI.cmpCheckbox(Me.components)
        Me.txtLogOutTime = New GUI.cmpTextbox(Me.components)
        Me.lblLogOutTime = New GUI.cmpLabel(Me.components)
        Me.txtLockDownTime = New GUI.cmpTextbox(Me.components)
        Me.lblLockDownTime = New GUI.cmpLabel(Me.components)
        Me.lblHTTPTimeOut = New GUI.cmpLabel(Me.components)
        Me.txtHTTPTimeOut = New GUI.cmpTextbox(Me.components)
        Me.chkCombinedMBP = New GUI.cmpCheckbox(Me.components)
        Me.grpFTPSettings = New GUI.cmpGroupBox(Me.components)
        Me.txtFTPPassword = New GUI.cmpTextbox(Me.components)
        Me.txtFTPUserName = New GUI.cmpTextbox(Me.components)
        Me.lblFTPPassword = New GUI.cmpLabel(Me.components)
        Me.lblFTPUserName = New GUI.cmpLabel(Me.components)
        Me.txtFTPServerIp = New GUI.cmpTextbox(Me.components)
        Me.lblFTPServer = New GUI.cmpLabel(Me.components)
        Me.grpProxyServerSettings = New GUI.cmpGroupBox(Me.components)
        Me.txtProxyPassword = New GUI.cmpTextbox(Me.components)
        Me.txtProxyUser = New GUI.cmpTextbox(Me.components)
        Me.lblProxyPassword = New GUI.cmpLabel(Me.components)
        Me.lblProxyUser = New GUI.cmpLabel(Me.components)
        Me.txtProxyServerIP4 = New GUI.cmpTextbox(Me.components)
        Me.txtProxyServerIP3 = New GUI.cmpTextbox(Me.components)
        Me.txtProxyServerIP2 = New GUI.cmpTextbox(Me.components)
        Me.txtProxyServerPort = New GUI.cmpTextbox(Me.components)
        Me.txtProxyServerIP1 = New GUI.cmpTextbox(Me.components)
        Me.lblProxyPort = New GUI.cmpLabel(Me.components)
        Me.lblProxyServer = New GUI.cmpLabel(Me.components)
        Me.grpBroadcastSettings = New GUI.cmpGroupBox(Me.components)
        Me.chkBroadcastoverHTTP = New GUI.cmpCheckbox(Me.components)
        Me.grpForLocalLAN = New GUI.cmpGroupBox(Me.components)
        Me.optUDP = New GUI.cmpRadioButton(Me.components)
        Me.optMulticast = New GUI.cmpRadioButton(Me.components)
        Me.grpConnectionType = New GUI.cmpGroupBox(Me.components)
        Me.optDialUp = New GUI.cmpRadioButton(Me.components)
        Me.optLeasedLine = New GUI.cmpRadioButton(Me.components)
        Me.optVSAT = New GUI.cmpRadioButton(Me.components)
        Me.optLocalLAN = New GUI.cmpRadioButton(Me.components)
        Me.txtReceiveIP1 = New GUI.cmpTextbox(Me.components)
        Me.lblBroadRecieveIP = New GUI.cmpLabel(Me.components)
        Me.txtServerIP1 = New GUI.cmpTextbox(Me.components)
        Me.lblBroadServerIP = New GUI.cmpLabel(Me.components)
        Me.grpInteractiveSettings = New GUI.cmpGroupBox(Me.components)
        Me.txtInteractiveIP1 = New GUI.cmpTextbox(Me.components)
        Me.lblInteractiveIp = New GUI.cmpLabel(Me.components)
        Me.grpMainServerSettings = New GUI.cmpGroupBox(Me.components)
        Me.txtMainServerIP1 = New GUI.cmpTextbox(Me.components)
        Me.lblMainIP = New GUI.cmpLabel(Me.components)
        Me.btnOpenSortIPs = New GUI.cmpButton(Me.components)
        Me.btnEdit = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.lblConnType = New System.Windows.Forms.Label
        Me.cboConnType = New GUI.cmpCombobox(Me.components)
        Me.grpCompression.SuspendLayout()
        Me.grpLockDownSettings.SuspendLayout()
        Me.grpFTPSettings.SuspendLayout()
        Me.grpProxyServerSettings.SuspendLayout()
        Me.grpBroadcastSettings.SuspendLayout()
        Me.grpForLocalLAN.SuspendLayout()
        Me.grpConnectionType.SuspendLayout()
        Me.grpInteractiveSettings.SuspendLayout()
        Me.grpMainServerSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCompression
        '
        Me.grpCompression.BackColor = System.Drawing.SystemColors.Control
        Me.grpCompression.Controls.Add(Me.lblSocketCompression)
        Me.grpCompression.Controls.Add(Me.cboSocketCompression)
        Me.grpCompression.Controls.Add(Me.chkHTTPCompression)
        Me.grpCompression.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpCompression.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpCompression.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpCompression.Location = New System.Drawing.Point(0, 312)
        Me.grpCompression.Name = "grpCompression"
        Me.grpCompression.Size = New System.Drawing.Size(448, 39)
        Me.grpCompression.SkipBackColorOverride = False
        Me.grpCompression.SkipFontOverride = False
        Me.grpCompression.SkipForeColorOverride = False
        Me.grpCompression.TabIndex = 68
        Me.grpCompression.TabStop = False
        Me.grpCompression.Text = "Compression"
        '
        'lblSocketCompression
        '
        Me.lblSocketCompression.AutoSize = True
        Me.lblSocketCompression.BackColor = System.Drawing.SystemColors.Control
        Me.lblSocketCompression.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSocketCompression.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSocketCompression.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSocketCompression.Location = New System.Drawing.Point(8, 16)
        Me.lblSocketCompression.Name = "lblSocketCompression"
        Me.lblSocketCompression.Size = New System.Drawing.Size(109, 16)
        Me.lblSocketCompression.SkipBackColorOverride = False
        Me.lblSocketCompression.SkipFontOverride = False
        Me.lblSocketCompression.SkipForeColorOverride = False
        Me.lblSocketCompression.TabIndex = 60
        Me.lblSocketCompression.Text = "Socket Compression"
        '
        'cboSocketCompression
        '
        Me.cboSocketCompression.BackColor = System.Drawing.Color.White
        Me.cboSocketCompression.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSocketCompression.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSocketCompression.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSocketCompression.Location = New System.Drawing.Point(117, 12)
        Me.cboSocketCompression.Name = "cboSocketCompression"
        Me.cboSocketCompression.Size = New System.Drawing.Size(135, 21)
        Me.cboSocketCompression.Sorted = True
        Me.cboSocketCompression.TabIndex = 0
        '
        'chkHTTPCompression
        '
        Me.chkHTTPCompression.BackColor = System.Drawing.SystemColors.Control
        Me.chkHTTPCompression.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkHTTPCompression.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHTTPCompression.Location = New System.Drawing.Point(264, 17)
        Me.chkHTTPCompression.Name = "chkHTTPCompression"
        Me.chkHTTPCompression.Size = New System.Drawing.Size(160, 16)
        Me.chkHTTPCompression.SkipBackColorOverride = False
        Me.chkHTTPCompression.SkipFontOverride = False
        Me.chkHTTPCompression.SkipForeColorOverride = False
        Me.chkHTTPCompression.TabIndex = 1
        Me.chkHTTPCompression.Text = "Use HTTP Compression"
        '
        'grpLockDownSettings
        '
        Me.grpLockDownSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpLockDownSettings.Controls.Add(Me.chkUseSecureHTTP)
        Me.grpLockDownSettings.Controls.Add(Me.txtLogOutTime)
        Me.grpLockDownSettings.Controls.Add(Me.lblLogOutTime)
        Me.grpLockDownSettings.Controls.Add(Me.txtLockDownTime)
        Me.grpLockDownSettings.Controls.Add(Me.lblLockDownTime)
        Me.grpLockDownSettings.Controls.Add(Me.lblHTTPTimeOut)
        Me.grpLockDownSettings.Controls.Add(Me.txtHTTPTimeOut)
        Me.grpLockDownSettings.Controls.Add(Me.chkCombinedMBP)
        Me.grpLockDownSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpLockDownSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpLockDownSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpLockDownSettings.Location = New System.Drawing.Point(1, 352)
        Me.grpLockDownSettings.Name = "grpLockDownSettings"
        Me.grpLockDownSettings.Size = New System.Drawing.Size(447, 56)
        Me.grpLockDownSettings.SkipBackColorOverride = False
        Me.grpLockDownSettings.SkipFontOverride = False
        Me.grpLockDownSettings.SkipForeColorOverride = False
        Me.grpLockDownSettings.TabIndex = 69
        Me.grpLockDownSettings.TabStop = False
        '
        'chkUseSecureHTTP
        '
        Me.chkUseSecureHTTP.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseSecureHTTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUseSecureHTTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseSecureHTTP.Location = New System.Drawing.Point(8, 32)
        Me.chkUseSecureHTTP.Name = "chkUseSecureHTTP"
        Me.chkUseSecureHTTP.Size = New System.Drawing.Size(120, 16)
        Me.chkUseSecureHTTP.SkipBackColorOverride = False
        Me.chkUseSecureHTTP.SkipFontOverride = False
        Me.chkUseSecureHTTP.SkipForeColorOverride = False
        Me.chkUseSecureHTTP.TabIndex = 48
        Me.chkUseSecureHTTP.Text = "Use Secure HTTP"
        '
        'txtLogOutTime
        '
        Me.txtLogOutTime.BackColor = System.Drawing.Color.White
        Me.txtLogOutTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLogOutTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLogOutTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLogOutTime.Location = New System.Drawing.Point(400, 12)
        Me.txtLogOutTime.MaxLength = 10
        Me.txtLogOutTime.Name = "txtLogOutTime"
        Me.txtLogOutTime.Size = New System.Drawing.Size(43, 20)
        Me.txtLogOutTime.TabIndex = 1
        Me.txtLogOutTime.Text = ""
        '
        'lblLogOutTime
        '
        Me.lblLogOutTime.AutoSize = True
        Me.lblLogOutTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblLogOutTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLogOutTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLogOutTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLogOutTime.Location = New System.Drawing.Point(296, 12)
        Me.lblLogOutTime.Name = "lblLogOutTime"
        Me.lblLogOutTime.Size = New System.Drawing.Size(95, 16)
        Me.lblLogOutTime.SkipBackColorOverride = False
        Me.lblLogOutTime.SkipFontOverride = False
        Me.lblLogOutTime.SkipForeColorOverride = False
        Me.lblLogOutTime.TabIndex = 47
        Me.lblLogOutTime.Text = "LogOutTime (min)"
        '
        'txtLockDownTime
        '
        Me.txtLockDownTime.BackColor = System.Drawing.Color.White
        Me.txtLockDownTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLockDownTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLockDownTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLockDownTime.Location = New System.Drawing.Point(248, 8)
        Me.txtLockDownTime.MaxLength = 10
        Me.txtLockDownTime.Name = "txtLockDownTime"
        Me.txtLockDownTime.Size = New System.Drawing.Size(43, 20)
        Me.txtLockDownTime.TabIndex = 0
        Me.txtLockDownTime.Text = ""
        '
        'lblLockDownTime
        '
        Me.lblLockDownTime.AutoSize = True
        Me.lblLockDownTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblLockDownTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLockDownTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLockDownTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLockDownTime.Location = New System.Drawing.Point(160, 8)
        Me.lblLockDownTime.Name = "lblLockDownTime"
        Me.lblLockDownTime.Size = New System.Drawing.Size(82, 16)
        Me.lblLockDownTime.SkipBackColorOverride = False
        Me.lblLockDownTime.SkipFontOverride = False
        Me.lblLockDownTime.SkipForeColorOverride = False
        Me.lblLockDownTime.TabIndex = 15
        Me.lblLockDownTime.Text = "LockTime (min)"
        '
        'lblHTTPTimeOut
        '
        Me.lblHTTPTimeOut.AutoSize = True
        Me.lblHTTPTimeOut.BackColor = System.Drawing.SystemColors.Control
        Me.lblHTTPTimeOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblHTTPTimeOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblHTTPTimeOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHTTPTimeOut.Location = New System.Drawing.Point(134, 32)
        Me.lblHTTPTimeOut.Name = "lblHTTPTimeOut"
        Me.lblHTTPTimeOut.Size = New System.Drawing.Size(108, 16)
        Me.lblHTTPTimeOut.SkipBackColorOverride = False
        Me.lblHTTPTimeOut.SkipFontOverride = False
        Me.lblHTTPTimeOut.SkipForeColorOverride = False
        Me.lblHTTPTimeOut.TabIndex = 8
        Me.lblHTTPTimeOut.Text = "HTTP TimeOut (sec)"
        '
        'txtHTTPTimeOut
        '
        Me.txtHTTPTimeOut.BackColor = System.Drawing.Color.White
        Me.txtHTTPTimeOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHTTPTimeOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtHTTPTimeOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtHTTPTimeOut.Location = New System.Drawing.Point(248, 32)
        Me.txtHTTPTimeOut.MaxLength = 3
        Me.txtHTTPTimeOut.Name = "txtHTTPTimeOut"
        Me.txtHTTPTimeOut.Size = New System.Drawing.Size(43, 20)
        Me.txtHTTPTimeOut.TabIndex = 2
        Me.txtHTTPTimeOut.Text = ""
        '
        'chkCombinedMBP
        '
        Me.chkCombinedMBP.BackColor = System.Drawing.SystemColors.Control
        Me.chkCombinedMBP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCombinedMBP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCombinedMBP.Location = New System.Drawing.Point(8, 12)
        Me.chkCombinedMBP.Name = "chkCombinedMBP"
        Me.chkCombinedMBP.Size = New System.Drawing.Size(104, 16)
        Me.chkCombinedMBP.SkipBackColorOverride = False
        Me.chkCombinedMBP.SkipFontOverride = False
        Me.chkCombinedMBP.SkipForeColorOverride = False
        Me.chkCombinedMBP.TabIndex = 3
        Me.chkCombinedMBP.Text = "Combined MBP"
        '
        'grpFTPSettings
        '
        Me.grpFTPSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpFTPSettings.Controls.Add(Me.txtFTPPassword)
        Me.grpFTPSettings.Controls.Add(Me.txtFTPUserName)
        Me.grpFTPSettings.Controls.Add(Me.lblFTPPassword)
        Me.grpFTPSettings.Controls.Add(Me.lblFTPUserName)
        Me.grpFTPSettings.Controls.Add(Me.txtFTPServerIp)
        Me.grpFTPSettings.Controls.Add(Me.lblFTPServer)
        Me.grpFTPSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpFTPSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpFTPSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpFTPSettings.Location = New System.Drawing.Point(0, 272)
        Me.grpFTPSettings.Name = "grpFTPSettings"
        Me.grpFTPSettings.Size = New System.Drawing.Size(448, 41)
        Me.grpFTPSettings.SkipBackColorOverride = False
        Me.grpFTPSettings.SkipFontOverride = False
        Me.grpFTPSettings.SkipForeColorOverride = False
        Me.grpFTPSettings.TabIndex = 67
        Me.grpFTPSettings.TabStop = False
        Me.grpFTPSettings.Text = "FTP Settings"
        '
        'txtFTPPassword
        '
        Me.txtFTPPassword.BackColor = System.Drawing.Color.White
        Me.txtFTPPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFTPPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtFTPPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFTPPassword.Location = New System.Drawing.Point(361, 16)
        Me.txtFTPPassword.MaxLength = 50
        Me.txtFTPPassword.Name = "txtFTPPassword"
        Me.txtFTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtFTPPassword.Size = New System.Drawing.Size(81, 20)
        Me.txtFTPPassword.TabIndex = 2
        Me.txtFTPPassword.Text = ""
        '
        'txtFTPUserName
        '
        Me.txtFTPUserName.BackColor = System.Drawing.Color.White
        Me.txtFTPUserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFTPUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtFTPUserName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFTPUserName.Location = New System.Drawing.Point(252, 16)
        Me.txtFTPUserName.MaxLength = 50
        Me.txtFTPUserName.Name = "txtFTPUserName"
        Me.txtFTPUserName.Size = New System.Drawing.Size(77, 20)
        Me.txtFTPUserName.TabIndex = 1
        Me.txtFTPUserName.Text = ""
        '
        'lblFTPPassword
        '
        Me.lblFTPPassword.AutoSize = True
        Me.lblFTPPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblFTPPassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFTPPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFTPPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFTPPassword.Location = New System.Drawing.Point(331, 17)
        Me.lblFTPPassword.Name = "lblFTPPassword"
        Me.lblFTPPassword.Size = New System.Drawing.Size(26, 16)
        Me.lblFTPPassword.SkipBackColorOverride = False
        Me.lblFTPPassword.SkipFontOverride = False
        Me.lblFTPPassword.SkipForeColorOverride = False
        Me.lblFTPPassword.TabIndex = 8
        Me.lblFTPPassword.Text = "Pwd"
        '
        'lblFTPUserName
        '
        Me.lblFTPUserName.AutoSize = True
        Me.lblFTPUserName.BackColor = System.Drawing.SystemColors.Control
        Me.lblFTPUserName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFTPUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFTPUserName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFTPUserName.Location = New System.Drawing.Point(188, 16)
        Me.lblFTPUserName.Name = "lblFTPUserName"
        Me.lblFTPUserName.Size = New System.Drawing.Size(58, 16)
        Me.lblFTPUserName.SkipBackColorOverride = False
        Me.lblFTPUserName.SkipFontOverride = False
        Me.lblFTPUserName.SkipForeColorOverride = False
        Me.lblFTPUserName.TabIndex = 7
        Me.lblFTPUserName.Text = "UserName"
        Me.lblFTPUserName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFTPServerIp
        '
        Me.txtFTPServerIp.BackColor = System.Drawing.Color.White
        Me.txtFTPServerIp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFTPServerIp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtFTPServerIp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFTPServerIp.Location = New System.Drawing.Point(76, 13)
        Me.txtFTPServerIp.Name = "txtFTPServerIp"
        Me.txtFTPServerIp.Size = New System.Drawing.Size(110, 20)
        Me.txtFTPServerIp.TabIndex = 0
        Me.txtFTPServerIp.Text = ""
        '
        'lblFTPServer
        '
        Me.lblFTPServer.AutoSize = True
        Me.lblFTPServer.BackColor = System.Drawing.SystemColors.Control
        Me.lblFTPServer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFTPServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFTPServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFTPServer.Location = New System.Drawing.Point(8, 15)
        Me.lblFTPServer.Name = "lblFTPServer"
        Me.lblFTPServer.Size = New System.Drawing.Size(62, 16)
        Me.lblFTPServer.SkipBackColorOverride = False
        Me.lblFTPServer.SkipFontOverride = False
        Me.lblFTPServer.SkipForeColorOverride = False
        Me.lblFTPServer.TabIndex = 0
        Me.lblFTPServer.Text = "FTP Server"
        Me.lblFTPServer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpProxyServerSettings
        '
        Me.grpProxyServerSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyPassword)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyUser)
        Me.grpProxyServerSettings.Controls.Add(Me.lblProxyPassword)
        Me.grpProxyServerSettings.Controls.Add(Me.lblProxyUser)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyServerIP4)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyServerIP3)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyServerIP2)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyServerPort)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyServerIP1)
        Me.grpProxyServerSettings.Controls.Add(Me.lblProxyPort)
        Me.grpProxyServerSettings.Controls.Add(Me.lblProxyServer)
        Me.grpProxyServerSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpProxyServerSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpProxyServerSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpProxyServerSettings.Location = New System.Drawing.Point(0, 65)
        Me.grpProxyServerSettings.Name = "grpProxyServerSettings"
        Me.grpProxyServerSettings.Size = New System.Drawing.Size(448, 65)
        Me.grpProxyServerSettings.SkipBackColorOverride = False
        Me.grpProxyServerSettings.SkipFontOverride = False
        Me.grpProxyServerSettings.SkipForeColorOverride = False
        Me.grpProxyServerSettings.TabIndex = 64
        Me.grpProxyServerSettings.TabStop = False
        Me.grpProxyServerSettings.Text = "Proxy Server Settings"
        '
        'txtProxyPassword
        '
        Me.txtProxyPassword.BackColor = System.Drawing.Color.White
        Me.txtProxyPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtProxyPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProxyPassword.Location = New System.Drawing.Point(224, 41)
        Me.txtProxyPassword.MaxLength = 50
        Me.txtProxyPassword.Name = "txtProxyPassword"
        Me.txtProxyPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtProxyPassword.Size = New System.Drawing.Size(88, 20)
        Me.txtProxyPassword.TabIndex = 14
        Me.txtProxyPassword.Text = ""
        '
        'txtProxyUser
        '
        Me.txtProxyUser.BackColor = System.Drawing.Color.White
        Me.txtProxyUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtProxyUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProxyUser.Location = New System.Drawing.Point(80, 41)
        Me.txtProxyUser.MaxLength = 50
        Me.txtProxyUser.Name = "txtProxyUser"
        Me.txtProxyUser.Size = New System.Drawing.Size(72, 20)
        Me.txtProxyUser.TabIndex = 13
        Me.txtProxyUser.Text = ""
        '
        'lblProxyPassword
        '
        Me.lblProxyPassword.AutoSize = True
        Me.lblProxyPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblProxyPassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProxyPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProxyPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProxyPassword.Location = New System.Drawing.Point(160, 41)
        Me.lblProxyPassword.Name = "lblProxyPassword"
        Me.lblProxyPassword.Size = New System.Drawing.Size(54, 16)
        Me.lblProxyPassword.SkipBackColorOverride = False
        Me.lblProxyPassword.SkipFontOverride = False
        Me.lblProxyPassword.SkipForeColorOverride = False
        Me.lblProxyPassword.TabIndex = 8
        Me.lblProxyPassword.Text = "Password"
        Me.lblProxyPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProxyUser
        '
        Me.lblProxyUser.AutoSize = True
        Me.lblProxyUser.BackColor = System.Drawing.SystemColors.Control
        Me.lblProxyUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProxyUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProxyUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProxyUser.Location = New System.Drawing.Point(8, 41)
        Me.lblProxyUser.Name = "lblProxyUser"
        Me.lblProxyUser.Size = New System.Drawing.Size(28, 16)
        Me.lblProxyUser.SkipBackColorOverride = False
        Me.lblProxyUser.SkipFontOverride = False
        Me.lblProxyUser.SkipForeColorOverride = False
        Me.lblProxyUser.TabIndex = 7
        Me.lblProxyUser.Text = "User"
        Me.lblProxyUser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtProxyServerIP4
        '
        Me.txtProxyServerIP4.BackColor = System.Drawing.Color.White
        Me.txtProxyServerIP4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyServerIP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtProxyServerIP4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProxyServerIP4.Location = New System.Drawing.Point(176, 18)
        Me.txtProxyServerIP4.MaxLength = 3
        Me.txtProxyServerIP4.Name = "txtProxyServerIP4"
        Me.txtProxyServerIP4.Size = New System.Drawing.Size(32, 20)
        Me.txtProxyServerIP4.TabIndex = 11
        Me.txtProxyServerIP4.Text = ""
        '
        'txtProxyServerIP3
        '
        Me.txtProxyServerIP3.BackColor = System.Drawing.Color.White
        Me.txtProxyServerIP3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyServerIP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtProxyServerIP3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProxyServerIP3.Location = New System.Drawing.Point(144, 18)
        Me.txtProxyServerIP3.MaxLength = 3
        Me.txtProxyServerIP3.Name = "txtProxyServerIP3"
        Me.txtProxyServerIP3.Size = New System.Drawing.Size(32, 20)
        Me.txtProxyServerIP3.TabIndex = 10
        Me.txtProxyServerIP3.Text = ""
        '
        'txtProxyServerIP2
        '
        Me.txtProxyServerIP2.BackColor = System.Drawing.Color.White
        Me.txtProxyServerIP2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyServerIP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtProxyServerIP2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProxyServerIP2.Location = New System.Drawing.Point(112, 18)
        Me.txtProxyServerIP2.MaxLength = 3
        Me.txtProxyServerIP2.Name = "txtProxyServerIP2"
        Me.txtProxyServerIP2.Size = New System.Drawing.Size(32, 20)
        Me.txtProxyServerIP2.TabIndex = 9
        Me.txtProxyServerIP2.Text = ""
        '
        'txtProxyServerPort
        '
        Me.txtProxyServerPort.BackColor = System.Drawing.Color.White
        Me.txtProxyServerPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyServerPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtProxyServerPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProxyServerPort.Location = New System.Drawing.Point(264, 18)
        Me.txtProxyServerPort.MaxLength = 5
        Me.txtProxyServerPort.Name = "txtProxyServerPort"
        Me.txtProxyServerPort.Size = New System.Drawing.Size(48, 20)
        Me.txtProxyServerPort.TabIndex = 12
        Me.txtProxyServerPort.Text = ""
        '
        'txtProxyServerIP1
        '
        Me.txtProxyServerIP1.BackColor = System.Drawing.Color.White
        Me.txtProxyServerIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyServerIP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtProxyServerIP1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProxyServerIP1.Location = New System.Drawing.Point(80, 18)
        Me.txtProxyServerIP1.MaxLength = 3
        Me.txtProxyServerIP1.Name = "txtProxyServerIP1"
        Me.txtProxyServerIP1.Size = New System.Drawing.Size(32, 20)
        Me.txtProxyServerIP1.TabIndex = 8
        Me.txtProxyServerIP1.Text = ""
        '
        'lblProxyPort
        '
        Me.lblProxyPort.AutoSize = True
        Me.lblProxyPort.BackColor = System.Drawing.SystemColors.Control
        Me.lblProxyPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProxyPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProxyPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProxyPort.Location = New System.Drawing.Point(224, 18)
        Me.lblProxyPort.Name = "lblProxyPort"
        Me.lblProxyPort.Size = New System.Drawing.Size(25, 16)
        Me.lblProxyPort.SkipBackColorOverride = False
        Me.lblProxyPort.SkipFontOverride = False
        Me.lblProxyPort.SkipForeColorOverride = False
        Me.lblProxyPort.TabIndex = 1
        Me.lblProxyPort.Text = "Port"
        Me.lblProxyPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProxyServer
        '
        Me.lblProxyServer.AutoSize = True
        Me.lblProxyServer.BackColor = System.Drawing.SystemColors.Control
        Me.lblProxyServer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProxyServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProxyServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProxyServer.Location = New System.Drawing.Point(8, 18)
        Me.lblProxyServer.Name = "lblProxyServer"
        Me.lblProxyServer.Size = New System.Drawing.Size(59, 16)
        Me.lblProxyServer.SkipBackColorOverride = False
        Me.lblProxyServer.SkipFontOverride = False
        Me.lblProxyServer.SkipForeColorOverride = False
        Me.lblProxyServer.TabIndex = 0
        Me.lblProxyServer.Text = "IP Address"
        Me.lblProxyServer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpBroadcastSettings
        '
        Me.grpBroadcastSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpBroadcastSettings.Controls.Add(Me.chkBroadcastoverHTTP)
        Me.grpBroadcastSettings.Controls.Add(Me.grpForLocalLAN)
        Me.grpBroadcastSettings.Controls.Add(Me.grpConnectionType)
        Me.grpBroadcastSettings.Controls.Add(Me.txtReceiveIP1)
        Me.grpBroadcastSettings.Controls.Add(Me.lblBroadRecieveIP)
        Me.grpBroadcastSettings.Controls.Add(Me.txtServerIP1)
        Me.grpBroadcastSettings.Controls.Add(Me.lblBroadServerIP)
        Me.grpBroadcastSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpBroadcastSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpBroadcastSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpBroadcastSettings.Location = New System.Drawing.Point(0, 169)
        Me.grpBroadcastSettings.Name = "grpBroadcastSettings"
        Me.grpBroadcastSettings.Size = New System.Drawing.Size(448, 103)
        Me.grpBroadcastSettings.SkipBackColorOverride = False
        Me.grpBroadcastSettings.SkipFontOverride = False
        Me.grpBroadcastSettings.SkipForeColorOverride = False
        Me.grpBroadcastSettings.TabIndex = 66
        Me.grpBroadcastSettings.TabStop = False
        Me.grpBroadcastSettings.Text = "Broadcast Settings"
        '
        'chkBroadcastoverHTTP
        '
        Me.chkBroadcastoverHTTP.BackColor = System.Drawing.SystemColors.Control
        Me.chkBroadcastoverHTTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBroadcastoverHTTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBroadcastoverHTTP.Location = New System.Drawing.Point(8, 14)
        Me.chkBroadcastoverHTTP.Name = "chkBroadcastoverHTTP"
        Me.chkBroadcastoverHTTP.Size = New System.Drawing.Size(136, 16)
        Me.chkBroadcastoverHTTP.SkipBackColorOverride = False
        Me.chkBroadcastoverHTTP.SkipFontOverride = False
        Me.chkBroadcastoverHTTP.SkipForeColorOverride = False
        Me.chkBroadcastoverHTTP.TabIndex = 22
        Me.chkBroadcastoverHTTP.Text = "Broadcast Over HTTP"
        '
        'grpForLocalLAN
        '
        Me.grpForLocalLAN.BackColor = System.Drawing.SystemColors.Control
        Me.grpForLocalLAN.Controls.Add(Me.optUDP)
        Me.grpForLocalLAN.Controls.Add(Me.optMulticast)
        Me.grpForLocalLAN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpForLocalLAN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpForLocalLAN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpForLocalLAN.Location = New System.Drawing.Point(296, 32)
        Me.grpForLocalLAN.Name = "grpForLocalLAN"
        Me.grpForLocalLAN.Size = New System.Drawing.Size(136, 40)
        Me.grpForLocalLAN.SkipBackColorOverride = False
        Me.grpForLocalLAN.SkipFontOverride = False
        Me.grpForLocalLAN.SkipForeColorOverride = False
        Me.grpForLocalLAN.TabIndex = 28
        Me.grpForLocalLAN.TabStop = False
        Me.grpForLocalLAN.Text = "For Local LAN"
        '
        'optUDP
        '
        Me.optUDP.BackColor = System.Drawing.SystemColors.Control
        Me.optUDP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optUDP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUDP.Location = New System.Drawing.Point(8, 16)
        Me.optUDP.Name = "optUDP"
        Me.optUDP.Size = New System.Drawing.Size(48, 16)
        Me.optUDP.SkipBackColorOverride = False
        Me.optUDP.SkipFontOverride = False
        Me.optUDP.SkipForeColorOverride = False
        Me.optUDP.TabIndex = 29
        Me.optUDP.TabStop = True
        Me.optUDP.Text = "UDP"
        '
        'optMulticast
        '
        Me.optMulticast.BackColor = System.Drawing.SystemColors.Control
        Me.optMulticast.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optMulticast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMulticast.Location = New System.Drawing.Point(58, 16)
        Me.optMulticast.Name = "optMulticast"
        Me.optMulticast.Size = New System.Drawing.Size(72, 16)
        Me.optMulticast.SkipBackColorOverride = False
        Me.optMulticast.SkipFontOverride = False
        Me.optMulticast.SkipForeColorOverride = False
        Me.optMulticast.TabIndex = 30
        Me.optMulticast.TabStop = True
        Me.optMulticast.Text = "Multicast"
        '
        'grpConnectionType
        '
        Me.grpConnectionType.BackColor = System.Drawing.SystemColors.Control
        Me.grpConnectionType.Controls.Add(Me.optDialUp)
        Me.grpConnectionType.Controls.Add(Me.optLeasedLine)
        Me.grpConnectionType.Controls.Add(Me.optVSAT)
        Me.grpConnectionType.Controls.Add(Me.optLocalLAN)
        Me.grpConnectionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpConnectionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpConnectionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpConnectionType.Location = New System.Drawing.Point(3, 32)
        Me.grpConnectionType.Name = "grpConnectionType"
        Me.grpConnectionType.Size = New System.Drawing.Size(285, 40)
        Me.grpConnectionType.SkipBackColorOverride = False
        Me.grpConnectionType.SkipFontOverride = False
        Me.grpConnectionType.SkipForeColorOverride = False
        Me.grpConnectionType.TabIndex = 23
        Me.grpConnectionType.TabStop = False
        Me.grpConnectionType.Text = "Connection Type"
        '
        'optDialUp
        '
        Me.optDialUp.BackColor = System.Drawing.SystemColors.Control
        Me.optDialUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optDialUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDialUp.Location = New System.Drawing.Point(144, 16)
        Me.optDialUp.Name = "optDialUp"
        Me.optDialUp.Size = New System.Drawing.Size(60, 16)
        Me.optDialUp.SkipBackColorOverride = False
        Me.optDialUp.SkipFontOverride = False
        Me.optDialUp.SkipForeColorOverride = False
        Me.optDialUp.TabIndex = 26
        Me.optDialUp.TabStop = True
        Me.optDialUp.Text = "Dial Up"
        '
        'optLeasedLine
        '
        Me.optLeasedLine.BackColor = System.Drawing.SystemColors.Control
        Me.optLeasedLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optLeasedLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLeasedLine.Location = New System.Drawing.Point(58, 15)
        Me.optLeasedLine.Name = "optLeasedLine"
        Me.optLeasedLine.Size = New System.Drawing.Size(85, 16)
        Me.optLeasedLine.SkipBackColorOverride = False
        Me.optLeasedLine.SkipFontOverride = False
        Me.optLeasedLine.SkipForeColorOverride = False
        Me.optLeasedLine.TabIndex = 25
        Me.optLeasedLine.TabStop = True
        Me.optLeasedLine.Text = "Leased Line"
        Me.optLeasedLine.Visible = False
        '
        'optVSAT
        '
        Me.optVSAT.BackColor = System.Drawing.SystemColors.Control
        Me.optVSAT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optVSAT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVSAT.Location = New System.Drawing.Point(4, 15)
        Me.optVSAT.Name = "optVSAT"
        Me.optVSAT.Size = New System.Drawing.Size(52, 16)
        Me.optVSAT.SkipBackColorOverride = False
        Me.optVSAT.SkipFontOverride = False
        Me.optVSAT.SkipForeColorOverride = False
        Me.optVSAT.TabIndex = 24
        Me.optVSAT.TabStop = True
        Me.optVSAT.Text = "VSAT"
        '
        'optLocalLAN
        '
        Me.optLocalLAN.BackColor = System.Drawing.SystemColors.Control
        Me.optLocalLAN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optLocalLAN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocalLAN.Location = New System.Drawing.Point(206, 16)
        Me.optLocalLAN.Name = "optLocalLAN"
        Me.optLocalLAN.Size = New System.Drawing.Size(74, 16)
        Me.optLocalLAN.SkipBackColorOverride = False
        Me.optLocalLAN.SkipFontOverride = False
        Me.optLocalLAN.SkipForeColorOverride = False
        Me.optLocalLAN.TabIndex = 27
        Me.optLocalLAN.TabStop = True
        Me.optLocalLAN.Text = "Local LAN"
        '
        'txtReceiveIP1
        '
        Me.txtReceiveIP1.BackColor = System.Drawing.Color.White
        Me.txtReceiveIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReceiveIP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtReceiveIP1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtReceiveIP1.Location = New System.Drawing.Point(344, 76)
        Me.txtReceiveIP1.Name = "txtReceiveIP1"
        Me.txtReceiveIP1.TabIndex = 32
        Me.txtReceiveIP1.Text = ""
        '
        'lblBroadRecieveIP
        '
        Me.lblBroadRecieveIP.AutoSize = True
        Me.lblBroadRecieveIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblBroadRecieveIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBroadRecieveIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBroadRecieveIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBroadRecieveIP.Location = New System.Drawing.Point(240, 77)
        Me.lblBroadRecieveIP.Name = "lblBroadRecieveIP"
        Me.lblBroadRecieveIP.Size = New System.Drawing.Size(103, 16)
        Me.lblBroadRecieveIP.SkipBackColorOverride = False
        Me.lblBroadRecieveIP.SkipFontOverride = False
        Me.lblBroadRecieveIP.SkipForeColorOverride = False
        Me.lblBroadRecieveIP.TabIndex = 12
        Me.lblBroadRecieveIP.Text = "Receive IP Address"
        Me.lblBroadRecieveIP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtServerIP1
        '
        Me.txtServerIP1.BackColor = System.Drawing.Color.White
        Me.txtServerIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServerIP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtServerIP1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtServerIP1.Location = New System.Drawing.Point(104, 74)
        Me.txtServerIP1.Name = "txtServerIP1"
        Me.txtServerIP1.Size = New System.Drawing.Size(130, 20)
        Me.txtServerIP1.TabIndex = 31
        Me.txtServerIP1.Text = ""
        '
        'lblBroadServerIP
        '
        Me.lblBroadServerIP.AutoSize = True
        Me.lblBroadServerIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblBroadServerIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBroadServerIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBroadServerIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBroadServerIP.Location = New System.Drawing.Point(8, 73)
        Me.lblBroadServerIP.Name = "lblBroadServerIP"
        Me.lblBroadServerIP.Size = New System.Drawing.Size(96, 16)
        Me.lblBroadServerIP.SkipBackColorOverride = False
        Me.lblBroadServerIP.SkipFontOverride = False
        Me.lblBroadServerIP.SkipForeColorOverride = False
        Me.lblBroadServerIP.TabIndex = 4
        Me.lblBroadServerIP.Text = "Server IP Address"
        Me.lblBroadServerIP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpInteractiveSettings
        '
        Me.grpInteractiveSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpInteractiveSettings.Controls.Add(Me.txtInteractiveIP1)
        Me.grpInteractiveSettings.Controls.Add(Me.lblInteractiveIp)
        Me.grpInteractiveSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpInteractiveSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpInteractiveSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpInteractiveSettings.Location = New System.Drawing.Point(0, 129)
        Me.grpInteractiveSettings.Name = "grpInteractiveSettings"
        Me.grpInteractiveSettings.Size = New System.Drawing.Size(448, 38)
        Me.grpInteractiveSettings.SkipBackColorOverride = False
        Me.grpInteractiveSettings.SkipFontOverride = False
        Me.grpInteractiveSettings.SkipForeColorOverride = False
        Me.grpInteractiveSettings.TabIndex = 65
        Me.grpInteractiveSettings.TabStop = False
        Me.grpInteractiveSettings.Text = "Interactive Settings"
        '
        'txtInteractiveIP1
        '
        Me.txtInteractiveIP1.BackColor = System.Drawing.Color.White
        Me.txtInteractiveIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInteractiveIP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInteractiveIP1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtInteractiveIP1.Location = New System.Drawing.Point(112, 14)
        Me.txtInteractiveIP1.Name = "txtInteractiveIP1"
        Me.txtInteractiveIP1.Size = New System.Drawing.Size(200, 20)
        Me.txtInteractiveIP1.TabIndex = 16
        Me.txtInteractiveIP1.Text = ""
        '
        'lblInteractiveIp
        '
        Me.lblInteractiveIp.AutoSize = True
        Me.lblInteractiveIp.BackColor = System.Drawing.SystemColors.Control
        Me.lblInteractiveIp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInteractiveIp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInteractiveIp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInteractiveIp.Location = New System.Drawing.Point(8, 15)
        Me.lblInteractiveIp.Name = "lblInteractiveIp"
        Me.lblInteractiveIp.Size = New System.Drawing.Size(59, 16)
        Me.lblInteractiveIp.SkipBackColorOverride = False
        Me.lblInteractiveIp.SkipFontOverride = False
        Me.lblInteractiveIp.SkipForeColorOverride = False
        Me.lblInteractiveIp.TabIndex = 0
        Me.lblInteractiveIp.Text = "IP Address"
        '
        'grpMainServerSettings
        '
        Me.grpMainServerSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpMainServerSettings.Controls.Add(Me.txtMainServerIP1)
        Me.grpMainServerSettings.Controls.Add(Me.lblMainIP)
        Me.grpMainServerSettings.Controls.Add(Me.btnOpenSortIPs)
        Me.grpMainServerSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpMainServerSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpMainServerSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpMainServerSettings.Location = New System.Drawing.Point(0, 25)
        Me.grpMainServerSettings.Name = "grpMainServerSettings"
        Me.grpMainServerSettings.Size = New System.Drawing.Size(448, 40)
        Me.grpMainServerSettings.SkipBackColorOverride = False
        Me.grpMainServerSettings.SkipFontOverride = False
        Me.grpMainServerSettings.SkipForeColorOverride = False
        Me.grpMainServerSettings.TabIndex = 63
        Me.grpMainServerSettings.TabStop = False
        Me.grpMainServerSettings.Text = "Main Server Settings"
        '
        'txtMainServerIP1
        '
        Me.txtMainServerIP1.BackColor = System.Drawing.Color.White
        Me.txtMainServerIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMainServerIP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMainServerIP1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMainServerIP1.Location = New System.Drawing.Point(80, 15)
        Me.txtMainServerIP1.Name = "txtMainServerIP1"
        Me.txtMainServerIP1.Size = New System.Drawing.Size(208, 20)
        Me.txtMainServerIP1.TabIndex = 2
        Me.txtMainServerIP1.Text = ""
        '
        'lblMainIP
        '
        Me.lblMainIP.AutoSize = True
        Me.lblMainIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMainIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMainIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMainIP.Location = New System.Drawing.Point(8, 15)
        Me.lblMainIP.Name = "lblMainIP"
        Me.lblMainIP.Size = New System.Drawing.Size(59, 16)
        Me.lblMainIP.SkipBackColorOverride = False
        Me.lblMainIP.SkipFontOverride = False
        Me.lblMainIP.SkipForeColorOverride = False
        Me.lblMainIP.TabIndex = 0
        Me.lblMainIP.Text = "IP Address"
        Me.lblMainIP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOpenSortIPs
        '
        Me.btnOpenSortIPs.ChangeBackGroundImageAtRunTime = False
        Me.btnOpenSortIPs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOpenSortIPs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnOpenSortIPs.Location = New System.Drawing.Point(296, 16)
        Me.btnOpenSortIPs.Name = "btnOpenSortIPs"
        Me.btnOpenSortIPs.OverrideForeColor = False
        Me.btnOpenSortIPs.Size = New System.Drawing.Size(16, 20)
        Me.btnOpenSortIPs.TabIndex = 61
        Me.btnOpenSortIPs.Text = "+"
        Me.btnOpenSortIPs.Visible = False
        '
        'btnEdit
        '
        Me.btnEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.Location = New System.Drawing.Point(307, 4)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.OverrideForeColor = False
        Me.btnEdit.Size = New System.Drawing.Size(68, 20)
        Me.btnEdit.TabIndex = 70
        Me.btnEdit.Text = "&Edit"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(379, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(68, 20)
        Me.btnCancel.TabIndex = 71
        Me.btnCancel.Text = "&Cancel"
        '
        'lblConnType
        '
        Me.lblConnType.AutoSize = True
        Me.lblConnType.BackColor = System.Drawing.SystemColors.Control
        Me.lblConnType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblConnType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConnType.Location = New System.Drawing.Point(8, 3)
        Me.lblConnType.Name = "lblConnType"
        Me.lblConnType.Size = New System.Drawing.Size(135, 17)
        Me.lblConnType.TabIndex = 72
        Me.lblConnType.Text = "Select connection Type"
        Me.lblConnType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboConnType
        '
        Me.cboConnType.BackColor = System.Drawing.Color.White
        Me.cboConnType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConnType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboConnType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboConnType.Items.AddRange(New Object() {"LAN", "INTERNET", "LEASED LINE"})
        Me.cboConnType.Location = New System.Drawing.Point(144, 3)
        Me.cboConnType.Name = "cboConnType"
        Me.cboConnType.Size = New System.Drawing.Size(142, 21)
        Me.cboConnType.TabIndex = 73
        '
        'ConnectionSettings
        '
        Me.Controls.Add(Me.cboConnType)
        Me.Controls.Add(Me.lblConnType)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.grpCompression)
        Me.Controls.Add(Me.grpLockDownSettings)
        Me.Controls.Add(Me.grpFTPSettings)
        Me.Controls.Add(Me.grpProxyServerSettings)
        Me.Controls.Add(Me.grpBroadcastSettings)
        Me.Controls.Add(Me.grpInteractiveSettings)
        Me.Controls.Add(Me.grpMainServerSettings)
        Me.Name = "ConnectionSettings"
        Me.Size = New System.Drawing.Size(456, 416)
        Me.grpCompression.ResumeLayout(False)
        Me.grpLockDownSettings.ResumeLayout(False)
        Me.grpFTPSettings.ResumeLayout(False)
        Me.grpProxyServerSettings.ResumeLayout(False)
        Me.grpBroadcastSettings.ResumeLayout(False)
        Me.grpForLocalLAN.ResumeLayout(False)
        Me.grpConnectionType.ResumeLayout(False)
        Me.grpInteractiveSettings.ResumeLayout(False)
        Me.grpMainServerSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpCompression As GUI.cmpGroupBox
    Friend WithEvents lblSocketCompression As GUI.cmpLabel
    Friend WithEvents cboSocketCompression As GUI.cmpCombobox
    Friend WithEvents chkHTTPCompression As GUI.cmpCheckbox
    Friend WithEvents grpLockDownSettings As GUI.cmpGroupBox
    Friend WithEvents txtLockDownTime As GUI.cmpTextbox
    Friend WithEvents lblLockDownTime As GUI.cmpLabel
    Friend WithEvents lblHTTPTimeOut As GUI.cmpLabel
    Friend WithEvents txtHTTPTimeOut As GUI.cmpTextbox
    Friend WithEvents chkCombinedMBP As GUI.cmpCheckbox
    Friend WithEvents grpFTPSettings As GUI.cmpGroupBox
    Friend WithEvents txtFTPPassword As GUI.cmpTextbox
    Friend WithEvents txtFTPUserName As GUI.cmpTextbox
    Friend WithEvents lblFTPPassword As GUI.cmpLabel
    Friend WithEvents lblFTPUserName As GUI.cmpLabel
    Friend WithEvents txtFTPServerIp As GUI.cmpTextbox
    Friend WithEvents lblFTPServer As GUI.cmpLabel
    Friend WithEvents grpProxyServerSettings As GUI.cmpGroupBox
    Friend WithEvents txtProxyPassword As GUI.cmpTextbox
    Friend WithEvents txtProxyUser As GUI.cmpTextbox
    Friend WithEvents lblProxyPassword As GUI.cmpLabel
    Friend WithEvents lblProxyUser As GUI.cmpLabel
    Friend WithEvents txtProxyServerIP4 As GUI.cmpTextbox
    Friend WithEvents txtProxyServerIP3 As GUI.cmpTextbox
    Friend WithEvents txtProxyServerIP2 As GUI.cmpTextbox
    Friend WithEvents txtProxyServerPort As GUI.cmpTextbox
    Friend WithEvents txtProxyServerIP1 As GUI.cmpTextbox
    Friend WithEvents lblProxyPort As GUI.cmpLabel
    Friend WithEvents lblProxyServer As GUI.cmpLabel
    Friend WithEvents grpBroadcastSettings As GUI.cmpGroupBox
    Friend WithEvents grpForLocalLAN As GUI.cmpGroupBox
    Friend WithEvents optUDP As GUI.cmpRadioButton
    Friend WithEvents optMulticast As GUI.cmpRadioButton
    Friend WithEvents grpConnectionType As GUI.cmpGroupBox
    Friend WithEvents optDialUp As GUI.cmpRadioButton
    Friend WithEvents optLeasedLine As GUI.cmpRadioButton
    Friend WithEvents optVSAT As GUI.cmpRadioButton
    Friend WithEvents optLocalLAN As GUI.cmpRadioButton
    Friend WithEvents txtReceiveIP1 As GUI.cmpTextbox
    Friend WithEvents lblBroadRecieveIP As GUI.cmpLabel
    Friend WithEvents txtServerIP1 As GUI.cmpTextbox
    Friend WithEvents lblBroadServerIP As GUI.cmpLabel
    Friend WithEvents grpInteractiveSettings As GUI.cmpGroupBox
    Friend WithEvents txtInteractiveIP1 As GUI.cmpTextbox
    Friend WithEvents lblInteractiveIp As GUI.cmpLabel
    Friend WithEvents grpMainServerSettings As GUI.cmpGroupBox
    Friend WithEvents txtMainServerIP1 As GUI.cmpTextbox
    Friend WithEvents lblMainIP As GUI.cmpLabel
    Friend WithEvents btnOpenSortIPs As GUI.cmpButton
    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents chkUseSecureHTTP As GUI.cmpCheckbox
    Friend WithEvents cboConnType As GUI.cmpCombobox
    Friend WithEvents lblConnType As System.Windows.Forms.Label
    Friend WithEvents chkBroadcastoverHTTP As GUI.cmpCheckbox
    Friend WithEvents lblLogOutTime As GUI.cmpLabel
    Friend WithEvents txtLogOutTime As GUI.cmpTextbox
End Class
