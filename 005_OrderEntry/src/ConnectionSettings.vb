' Lets the user view and edit the connection profile named by modMDI.gstrCurrSettingsFile, or
' another profile picked in cboConnType, and pushes saved values into shared globals. Values are
' read from the profile into a ConnSettings object and a ConnPorts object, then copied into the
' controls by FillConnSettings and FillConnPorts. On save they go back through SaveToConnSettings
' and SaveToConnPorts, are written to the profile, and are copied into modMDI and DataForStocks by
' SaveToGlobalVars. The controls start read-only: Edit unlocks them, Cancel rereads the current
' profile, and SaveConnectionSettings validates before anything is written.
Option Strict On
Option Explicit On
Imports Utilities
Imports SocketConnection
Imports modMDI
Imports DataForStocks.GetDataForStocks

Public Class ConnectionSettings
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Holds the general settings (server, proxy, FTP, timeouts, compression) of the profile on
    ''' screen. It is replaced by a new object each time a profile is loaded, so unsaved edits are
    ''' never carried into another profile.
    ''' </summary>
    Private mobjConnSettings As ConnSettings
    ''' <summary>
    ''' Holds the port and broadcast settings of the profile on screen. It is replaced together with
    ''' mobjConnSettings whenever a profile is loaded.
    ''' </summary>
    Private mobjConnPorts As modMDI.ConnPorts

    ''' <summary>
    ''' Combo item that shows a compression type's display name while keeping its type code.
    ''' SaveToConnSettings and SetSocketCompressionType work with the code, not with the text shown.
    ''' </summary>
    Private Class SocketCompressionItem
        Inherits ListViewItem
        Private mstrSocketConnectionType As String
        Private mstrSocketConnectionTypeName As String

        Public Sub New(ByVal pstrSocketConnectionType As String, ByVal pstrSocketConnectionTypeName As String)
            MyBase.New()
            mstrSocketConnectionType = pstrSocketConnectionType
            mstrSocketConnectionTypeName = pstrSocketConnectionTypeName
            ' Setting Text to the name is what makes the combo show it, because
            ' FillSocketCompressionTypeCombo sets DisplayMember to "Text".
            MyBase.Text = mstrSocketConnectionTypeName
        End Sub

        Public ReadOnly Property SocketConnectionType() As String
            Get
                Return mstrSocketConnectionType
            End Get
        End Property

        Public ReadOnly Property SocketConnectionTypeName() As String
            Get
                Return mstrSocketConnectionTypeName
            End Get
        End Property
    End Class

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Loads the current profile into the controls before the control is first shown, so Load
        ' only has to lock them.
        InitializeConnectionParametes()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole editing state from the current profile. Cancel calls it again, so it must
    ''' work when run more than once.
    ''' </summary>
    Private Sub InitializeConnectionParametes()
        Dim lobjvalue As SocketConnection.SocketCompressionTypes
        Dim mobjSocketCompressionTypes() As SocketConnection.SocketCompressionTypes

        ' The handler is removed before it is added so that a second call from Cancel leaves one
        ' numeric filter on each box rather than two.
        RemoveHandler txtHTTPTimeOut.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtLockDownTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtLogOutTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtHTTPTimeOut.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtLockDownTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtLogOutTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        ' New objects drop whatever the user typed into the old ones. This is how Cancel discards
        ' edits.
        mobjConnSettings = New ConnSettings
        mobjConnPorts = New modMDI.ConnPorts

        ' The combo must be filled before the selection steps below and before FillConnSettings,
        ' which both look for items in it.
        FillSocketCompressionTypeCombo()

        mobjSocketCompressionTypes = SocketHelper.GetCompressionTypes()
        For Each lobjvalue In mobjSocketCompressionTypes
            ' Matches the global compression code against each type and writes the matching
            ' display name into the combo's text. FillConnSettings later selects the item for the
            ' profile's own code, which replaces this selection when that code is found.
            If lobjvalue.CompressionType = modMDI.gstrSocketCompression.Trim Then
                Me.cboSocketCompression.SelectedText = lobjvalue.CompressionTypeName
                Exit For
            End If
        Next

        ' Both objects read from the same profile file, which is the one recorded as current, not
        ' necessarily the one shown in cboConnType.
        mobjConnSettings.ReadSettings(modMDI.gstrCurrSettingsFile)
        mobjConnPorts.ReadPorts(modMDI.gstrCurrSettingsFile)
        FillConnSettings()
        FillConnPorts()


    End Sub

    Private Sub ConnectionSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The control opens read-only. Nothing can change until Edit is pressed.
        Me.EnableDisableControl(False)
        btnEdit.Focus()
        Me.cboConnType.Text = modMDI.gstrCurrSettingsFile
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Me.EnableDisableControl(True)
        ' EnableDisableControl(True) turns on every mode radio and IP box. This call then narrows
        ' them to what the broadcast-over-HTTP box and the chosen mode allow.
        Me.EnableDisableBroadcastType()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Rereads the saved profile and puts its name back in the combo, dropping any edits and
        ' any profile the user picked but did not save.
        InitializeConnectionParametes()
        Me.cboConnType.Text = modMDI.gstrCurrSettingsFile
        EnableDisableControl(False)
    End Sub

    Private Sub btnOpenSortIPs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSortIPs.Click
        ' The dialog gets the server text, which may be a comma-separated list. On OK the box is
        ' replaced by the single address the dialog returns.
        Dim lfrmSortIPs As New frmSortIPs(Me.txtMainServerIP1.Text)
        If lfrmSortIPs.ShowDialog() = DialogResult.OK Then
            Me.txtMainServerIP1.Clear()
            Me.txtMainServerIP1.Text = CStr(lfrmSortIPs.SelectedIp)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when validation passes and the save runs without an exception. Callers use
    ''' it to decide whether to report success.
    ''' </summary>
    Public Function SaveConnectionSettings() As Boolean
        ' Nothing is saved unless every check passes; each failed check shows its own message and
        ' False is returned, so a caller can stop before it reports success.
        If Not ValidateData() Then Return False
        Try
            SaveSettings()
            If modMDI.AllConnectionValuesAvaiable.Trim.Length = 0 Then SaveToGlobalVars()
            EnableDisableControl(False)

            ' Records the profile in the combo as the current one, so later loads, Cancel
            ' included, read from it.
            gstrCurrSettingsFile = Me.cboConnType.Text
            setCurrSettingsFile()
            Return True
        Catch ex As Exception
            ' Errors reach debug output and the user is shown a message. A failure before
            ' EnableDisableControl leaves the controls editable.
            Debug.WriteLine(" Error while saving Connection Settings " & ex.StackTrace)
            Debug.WriteLine(" Error while saving Connection Settings " & ex.Message)
            MessageBox.Show("Error while saving Connection Settings: " & ex.Message, modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Switches every editable control on or off together. grpForLocalLAN is not touched here;
    ''' EnableDisable and optLocalLAN_CheckedChanged set it.
    ''' </summary>
    Private Sub EnableDisableControl(ByVal pblnEnableControls As Boolean)
        Me.cboConnType.Enabled = pblnEnableControls
        'configuration controls
        txtMainServerIP1.Enabled = pblnEnableControls

        txtProxyServerIP1.Enabled = pblnEnableControls
        txtProxyServerIP2.Enabled = pblnEnableControls
        txtProxyServerIP3.Enabled = pblnEnableControls
        txtProxyServerIP4.Enabled = pblnEnableControls
        txtProxyServerPort.Enabled = pblnEnableControls
        txtProxyUser.Enabled = pblnEnableControls
        txtProxyPassword.Enabled = pblnEnableControls
        txtInteractiveIP1.Enabled = pblnEnableControls

        optVSAT.Enabled = pblnEnableControls
        optDialUp.Enabled = pblnEnableControls
        optLeasedLine.Enabled = pblnEnableControls
        optLocalLAN.Enabled = pblnEnableControls
        optUDP.Enabled = pblnEnableControls
        optMulticast.Enabled = pblnEnableControls

        txtServerIP1.Enabled = pblnEnableControls
        txtReceiveIP1.Enabled = pblnEnableControls

        txtFTPServerIp.Enabled = pblnEnableControls
        txtFTPPassword.Enabled = pblnEnableControls
        txtFTPUserName.Enabled = pblnEnableControls

        cboSocketCompression.Enabled = pblnEnableControls
        chkHTTPCompression.Enabled = pblnEnableControls
        chkCombinedMBP.Enabled = pblnEnableControls
        chkUseSecureHTTP.Enabled = pblnEnableControls

        txtLockDownTime.Enabled = pblnEnableControls
        txtLogOutTime.Enabled = pblnEnableControls
        txtHTTPTimeOut.Enabled = pblnEnableControls

        chkBroadcastoverHTTP.Enabled = pblnEnableControls


    End Sub

    ''' <summary>
    ''' Enables only the broadcast IP boxes the chosen mode uses. VSAT and leased line enable both
    ''' boxes, dial-up only the server box, and local LAN the UDP/multicast group. Both boxes and
    ''' the group start disabled, so with no mode checked all three stay off.
    ''' </summary>
    Private Sub EnableDisable()
        txtReceiveIP1.Enabled = False
        txtServerIP1.Enabled = False
        grpForLocalLAN.Enabled = False
        If optVSAT.Checked Then
            txtReceiveIP1.Enabled = True
            txtServerIP1.Enabled = True
        ElseIf optDialUp.Checked Then
            txtServerIP1.Enabled = True
        ElseIf optLeasedLine.Checked Then
            txtReceiveIP1.Enabled = True
            txtServerIP1.Enabled = True
        ElseIf optLocalLAN.Checked Then
            grpForLocalLAN.Enabled = True
            ' Local LAN needs a sub-mode. Multicast is chosen when neither radio is set, so
            ' SaveToConnPorts always finds one.
            If Not optMulticast.Checked And Not optUDP.Checked Then
                optMulticast.Checked = True
            End If
            ' Under local LAN, UDP uses both the server and receive addresses, while multicast
            ' enables only the receive address.
            If optUDP.Checked Then
                txtReceiveIP1.Enabled = True
                txtServerIP1.Enabled = True
            ElseIf optMulticast.Checked Then
                txtReceiveIP1.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' With broadcast over HTTP checked, the mode radios and the broadcast IP boxes are all
    ''' disabled. Unchecking enables them all first, then EnableDisable turns off the ones the
    ''' chosen mode does not use, so this order of steps matters.
    ''' </summary>
    Private Sub EnableDisableBroadcastType()
        optVSAT.Enabled = Not chkBroadcastoverHTTP.Checked
        optLeasedLine.Enabled = Not chkBroadcastoverHTTP.Checked
        optDialUp.Enabled = Not chkBroadcastoverHTTP.Checked
        optLocalLAN.Enabled = Not chkBroadcastoverHTTP.Checked
        optUDP.Enabled = Not chkBroadcastoverHTTP.Checked
        optMulticast.Enabled = Not chkBroadcastoverHTTP.Checked
        txtServerIP1.Enabled = Not chkBroadcastoverHTTP.Checked
        txtReceiveIP1.Enabled = Not chkBroadcastoverHTTP.Checked

        If Not chkBroadcastoverHTTP.Checked Then
            EnableDisable()
        End If
    End Sub
    ''' <summary>
    ''' Copies mobjConnSettings into the controls. An exception stops the fill where it happens and
    ''' only reaches debug output, so later fields keep the text they already had.
    ''' </summary>
    Private Sub FillConnSettings()
        Dim lstrIP As String = ""
        Dim lstrIPs() As String
        Try
            If Not mobjConnSettings.Server Is Nothing Then lstrIP = mobjConnSettings.Server
            ' A comma after the first character means the server holds several addresses. The sort
            ' button is shown then; this method never hides it.
            If lstrIP.IndexOf(",") > 0 Then
                Me.btnOpenSortIPs.Visible = True
            End If
            Me.txtMainServerIP1.Text = lstrIP

            'proxy controls
            If Not mobjConnSettings.ProxyServer Is Nothing Then
                If mobjConnSettings.ProxyServer.Length > 0 Then
                    ' The proxy address is split into four octet boxes. Indexes 0 to 3 are read,
                    ' so a value with fewer than four dot-separated parts raises an error, and the
                    ' catch below ends the fill.
                    lstrIPs = (mobjConnSettings.ProxyServer.Split(CChar(".")))
                    Me.txtProxyServerIP1.Text = lstrIPs(0)
                    Me.txtProxyServerIP2.Text = lstrIPs(1)
                    Me.txtProxyServerIP3.Text = lstrIPs(2)
                    Me.txtProxyServerIP4.Text = lstrIPs(3)
                    Me.txtProxyServerPort.Text = CStr(mobjConnSettings.ProxyPort)
                    Me.txtProxyUser.Text = mobjConnSettings.ProxyUser
                    Me.txtProxyPassword.Text = mobjConnSettings.ProxyPassword

                End If
            End If

            'FTP Settings
            If Not mobjConnSettings.FtpServer Is Nothing Then
                If mobjConnSettings.FtpServer.Length > 0 Then
                    Me.txtFTPServerIp.Text = mobjConnSettings.FtpServer
                    Me.txtFTPUserName.Text = mobjConnSettings.FtpUserName
                    Me.txtFTPPassword.Text = mobjConnSettings.FtpPassword
                End If
            End If

            'Lock and LogOut Interval
            If mobjConnSettings.LockInterval > 0 Then Me.txtLockDownTime.Text = Format(mobjConnSettings.LockInterval / 60000, "####0")
            If mobjConnSettings.LogOutTime > 0 Then Me.txtLogOutTime.Text = Format(mobjConnSettings.LogOutTime / 60000, "####0")
            If mobjConnSettings.HTTPTimeOut > 0 Then Me.txtHTTPTimeOut.Text = Format(mobjConnSettings.HTTPTimeOut / 1000, "####0")
            Me.chkHTTPCompression.Checked = mobjConnSettings.HTTPCompressed
            Me.chkUseSecureHTTP.Checked = mobjConnSettings.UseSecureHTTP

            ' Selects the combo item whose code matches the profile. If none matches, the current
            ' selection is left as it is.
            SetSocketCompressionType(mobjConnSettings.SocketCompression)
            Me.chkCombinedMBP.Checked = mobjConnSettings.CombinedMBP
        Catch ex As Exception
            Debug.WriteLine("Error in FillConnSettins" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the mode radio from the stored mode text. Text other than the four known modes leaves
    ''' every radio as it was.
    ''' </summary>
    Private Sub FillConnPorts()
        Dim lstrBroadCastMode As String

        Select Case mobjConnPorts.ConnectionMode
            Case "VSAT"
                optVSAT.Checked = True
            Case "LOCALLAN"
                optLocalLAN.Checked = True
            Case "DIALUP"
                optDialUp.Checked = True
            Case "LEASEDLINE"
                optLeasedLine.Checked = True
        End Select
        txtReceiveIP1.Text = mobjConnPorts.BroadcastReceiveIP
        txtServerIP1.Text = mobjConnPorts.BroadcastServerIP
        txtInteractiveIP1.Text = mobjConnPorts.InteractiveIP
        chkBroadcastoverHTTP.Checked = mobjConnPorts.BroadCastOverHTTP
        lstrBroadCastMode = mobjConnPorts.BroadcastMode
        ' The sub-mode is applied only under local LAN. Any stored broadcast mode other than "UDP"
        ' selects multicast.
        If optLocalLAN.Checked Then
            If lstrBroadCastMode = "UDP" Then
                optUDP.Checked = True
            Else
                optMulticast.Checked = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the controls into mobjConnSettings and saves it to the profile chosen in cboConnType.
    ''' It then saves the port settings too.
    ''' </summary>
    Private Sub SaveToConnSettings()
        Dim lstrPort As String

        ' Must come before SaveSettings below, because the profile file written is taken from this
        ' global.
        gstrCurrSettingsFile = Me.cboConnType.Text

        mobjConnSettings.Server = txtMainServerIP1.Text
        If txtProxyServerIP1.Text.Trim.Length > 0 Then
            mobjConnSettings.ProxyServer = txtProxyServerIP1.Text & "." & txtProxyServerIP2.Text & "." & _
                                            txtProxyServerIP3.Text & "." & txtProxyServerIP4.Text
        Else
            mobjConnSettings.ProxyServer = ""
        End If


        If txtProxyServerPort.Text.Trim.Length > 0 Then
            mobjConnSettings.ProxyPort = Convert.ToInt32(txtProxyServerPort.Text.Trim)
        Else
            ' A blank port is stored as 80. ValidateData only lets the port be blank when all four
            ' proxy octets are blank as well.
            mobjConnSettings.ProxyPort = 80
        End If
        mobjConnSettings.ProxyUser = txtProxyUser.Text.Trim
        mobjConnSettings.ProxyPassword = txtProxyPassword.Text.Trim

        mobjConnSettings.FtpServer = txtFTPServerIp.Text
        mobjConnSettings.FtpUserName = txtFTPUserName.Text.Trim
        mobjConnSettings.FtpPassword = txtFTPPassword.Text.Trim

        ' Minutes become milliseconds, for example "10" becomes 600000. ValidateData has checked
        ' before this point that the box is not blank.
        mobjConnSettings.LockInterval = Long.Parse(Me.txtLockDownTime.Text) * 60000 ' Minutes To Milliseconds
        mobjConnSettings.LogOutTime = Long.Parse(Me.txtLogOutTime.Text.Trim) * 60000
        ' Seconds become milliseconds by adding three zeros to the text, for example "30" becomes
        ' "30000", which is 30000 ms.
        mobjConnSettings.HTTPTimeOut = Int32.Parse(Me.txtHTTPTimeOut.Text + "000") ' to millisecond
        mobjConnSettings.HTTPCompressed = Me.chkHTTPCompression.Checked
        ' With no item selected, for example when GetCompressionTypes returned no types, the
        ' normal compression code from SocketHelper is saved instead.
        If cboSocketCompression.SelectedItem Is Nothing Then
            mobjConnSettings.SocketCompression = SocketHelper.Compression_Normal
        Else
            mobjConnSettings.SocketCompression = CType(Me.cboSocketCompression.SelectedItem, SocketCompressionItem).SocketConnectionType
        End If
        mobjConnSettings.CombinedMBP = Me.chkCombinedMBP.Checked
        mobjConnSettings.UseSecureHTTP = chkUseSecureHTTP.Checked
        mobjConnSettings.SaveSettings(modMDI.gstrCurrSettingsFile)
        setCurrSettingsFile()

        Call SaveToConnPorts()


    End Sub

    ''' <summary>
    ''' Writes the mode and broadcast settings into mobjConnPorts and saves them. Each mode sets its
    ''' own broadcast protocol: VSAT and leased line use UDP, dial-up uses TCP, and local LAN
    ''' follows its UDP or multicast radio. With no mode radio checked, the mode, IPs and protocol
    ''' keep the values that were read in.
    ''' </summary>
    Private Sub SaveToConnPorts()

        If optVSAT.Checked Then
            mobjConnPorts.ConnectionMode = "VSAT"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "UDP"
        ElseIf optDialUp.Checked Then
            mobjConnPorts.ConnectionMode = "DIALUP"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "TCP"
        ElseIf optLeasedLine.Checked Then
            mobjConnPorts.ConnectionMode = "LEASEDLINE"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "UDP"
        ElseIf optLocalLAN.Checked Then
            mobjConnPorts.ConnectionMode = "LOCALLAN"
            If mobjConnPorts.BroadcastMode = "MULTICAST" Then
                mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            Else
                mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            End If
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            If optUDP.Checked Then
                mobjConnPorts.BroadcastMode = "UDP"
            Else
                mobjConnPorts.BroadcastMode = "MULTICAST"
            End If
        End If

        ' The interactive IP and the HTTP broadcast flag are written whatever the mode is.
        mobjConnPorts.InteractiveIP = txtInteractiveIP1.Text
        mobjConnPorts.BroadCastOverHTTP = chkBroadcastoverHTTP.Checked

        ' Saves to the profile named by the global that SaveToConnSettings has just set from
        ' cboConnType.
        mobjConnPorts.SavePorts(modMDI.gstrCurrSettingsFile)

    End Sub

    Private Sub SaveSettings()
        Dim lstrAllConnectionValuesMessage As String

        SaveToConnSettings()
        SaveToConnPorts()

        ' By this point both objects are already written to the profile. A non-empty message only
        ' stops the global update here, and SaveConnectionSettings repeats the same check before
        ' it calls SaveToGlobalVars.
        lstrAllConnectionValuesMessage = modMDI.AllConnectionValuesAvaiable
        If lstrAllConnectionValuesMessage.Trim.Length <> 0 Then
            MessageBox.Show(lstrAllConnectionValuesMessage, modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        SaveToGlobalVars()

    End Sub

    ''' <summary>
    ''' Copies the saved settings into the globals and shared properties that the rest of the
    ''' program reads. The timeout and secure-connection flag are also copied into
    ''' DataForStocks.GetDataForStocks, so the two stay in step.
    ''' </summary>
    Private Sub SaveToGlobalVars()

        modMDI.gblnCombinedMBP = mobjConnSettings.CombinedMBP
        modMDI.glngLockInterval = mobjConnSettings.LockInterval
        modMDI.gintHTTPTimeOut = mobjConnSettings.HTTPTimeOut
        DataForStocks.GetDataForStocks.HttpTimeOut = mobjConnSettings.HTTPTimeOut
        modMDI.gblnSecureConnection = mobjConnSettings.UseSecureHTTP
        DataForStocks.GetDataForStocks.Use_SecureConnection = mobjConnSettings.UseSecureHTTP
        modMDI.gstrBroadcastMode = mobjConnPorts.BroadcastMode
        modMDI.gstrBroadcastServerIP = mobjConnPorts.BroadcastServerIP
        modMDI.gstrBroadcastReceiveIP = mobjConnPorts.BroadcastReceiveIP
        modMDI.gstrSocketCompression = mobjConnSettings.SocketCompression
        modMDI.gblnBroadcastOverHTTP = mobjConnPorts.BroadCastOverHTTP

        modMDI.gobjUtilityConnParameters.SERVER = mobjConnSettings.Server
        modMDI.gobjUtilityConnParameters.PROXYSERVER = mobjConnSettings.ProxyServer
        modMDI.gobjUtilityConnParameters.PROXYUSER = mobjConnSettings.ProxyUser
        ' ProxyPort is converted with CInt; SaveToConnSettings only stores values that
        ' ValidateData kept within 1 to 65535, or the default of 80.
        modMDI.gobjUtilityConnParameters.PROXYPORT = CInt(mobjConnSettings.ProxyPort)
        modMDI.gobjUtilityConnParameters.PROXYPASSWORD = mobjConnSettings.ProxyPassword

        ' Called last, after glngLockInterval has been updated, so the main form sees the new lock
        ' interval.
        modMDI.gfrmMDIMain.SetLockTerminal()
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, with a fixed message. The number messages
    ''' built by ValidateNumber are not shown, since lstrMsg stays Nothing and ValidateNumber fills
    ''' a message only when one is passed in.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Dim lstrMsg As String = Nothing
        ' Each octet may be blank, or a whole number from 1 to 255. For example, "256" fails the
        ' maximum, "0" fails the minimum, and "1.5" fails the whole-number parse.
        If Not ValidateNumber(txtProxyServerIP1.Text, 1, 255, True, "Proxy IP Address", lstrMsg) Then
            MessageBox.Show("Please enter a valid Proxy IP Address to connect to", modMDI.gstrMyTitle)
            txtProxyServerIP1.Focus()
            Return False
        End If

        If Not ValidateNumber(txtProxyServerIP2.Text, 1, 255, True, "Proxy IP Address", lstrMsg) Then
            MessageBox.Show("Please enter a valid Proxy IP Address to connect to", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtProxyServerIP2.Focus()
            Return False
        End If
        If Not ValidateNumber(txtProxyServerIP3.Text, 1, 255, True, "Proxy IP Address", lstrMsg) Then
            MessageBox.Show("Please enter a valid Proxy IP Address to connect to", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtProxyServerIP3.Focus()
            Return False
        End If
        If Not ValidateNumber(txtProxyServerIP4.Text, 1, 255, True, "Proxy IP Address", lstrMsg) Then
            MessageBox.Show("Please enter a valid Proxy IP Address to connect to", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtProxyServerIP4.Focus()
            Return False
        End If
        If Not ValidateNumber(txtProxyServerPort.Text, 1, 65535, True, "Proxy Port", lstrMsg) Then
            MessageBox.Show("Please enter a valid Proxy Port to connect to", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtProxyServerPort.Focus()
            Return False
        End If

        ' The proxy is all or nothing: if any of the four octets or the port has text, all five
        ' must have text.
        If txtProxyServerIP1.Text.Trim.Length > 0 Or _
           txtProxyServerIP2.Text.Trim.Length > 0 Or _
           txtProxyServerIP3.Text.Trim.Length > 0 Or _
           txtProxyServerIP4.Text.Trim.Length > 0 Or _
           txtProxyServerPort.Text.Trim.Length > 0 Then
            If txtProxyServerIP1.Text.Trim.Length = 0 Or _
               txtProxyServerIP2.Text.Trim.Length = 0 Or _
               txtProxyServerIP3.Text.Trim.Length = 0 Or _
               txtProxyServerIP4.Text.Trim.Length = 0 Or _
               txtProxyServerPort.Text.Trim.Length = 0 Then
                MessageBox.Show("Please enter a valid Proxy Server", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtProxyServerIP1.Focus()
                Return False
            End If
        End If

        If txtFTPServerIp.Text.Trim.Length = 0 Then
            MessageBox.Show("Please enter a valid FTP Server", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        If txtLockDownTime.Text.Trim.Length = 0 Then
            MessageBox.Show("Please enter Lock Down Time", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If txtLogOutTime.Text.Trim.Length = 0 Then
            MessageBox.Show("Please enter LogOut Time", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtLogOutTime.Focus()
            Return False
        ElseIf CInt(txtLogOutTime.Text.Trim) < CInt(txtLockDownTime.Text.Trim) Then
            MessageBox.Show("LogOut Time should be greater than Lock Interval ", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtLogOutTime.Focus()
            Return False
        End If
        If txtHTTPTimeOut.Text.Trim.Length = 0 Then
            MessageBox.Show("Please enter HTTP Time-out", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns True for a blank or Nothing value when blanks are allowed, and otherwise only for a
    ''' whole number within the inclusive range from plngMinimum to plngMaximum. The text is trimmed
    ''' before it is parsed.
    ''' </summary>
    Private Shared Function ValidateNumber(ByVal pstrNumericString As String, ByVal plngMinimum As Long, ByVal plngMaximum As Long, ByVal pblnBlankAllowed As Boolean, ByVal pstrName As String, ByRef pstrMessage As String) As Boolean
        Dim llngValue As Long
        ValidateNumber = False

        If pstrMessage IsNot Nothing Then pstrMessage = ""
        If pstrNumericString Is Nothing Then
            ' No value is passed
            If pblnBlankAllowed Then
                ' This is OK
                If pstrMessage IsNot Nothing Then pstrMessage = pstrName & " must be a valid number."
                ValidateNumber = True
            Else
                ' Blanks not allowed.
                ValidateNumber = False
            End If
        ElseIf pstrNumericString.Trim.Length = 0 Then
            ' A blank string is passed.
            If pblnBlankAllowed Then
                ' This is OK
                If pstrMessage IsNot Nothing Then pstrMessage = pstrName & " must be a valid number."
                ValidateNumber = True
            Else
                ' Blanks not allowed.
                ValidateNumber = False
            End If
        Else
            ' See if what was passed is actually a number.
            pstrNumericString = pstrNumericString.Trim
            ' IsNumeric alone would accept decimals. Long.TryParse also requires a whole number
            ' that fits in a Long.
            If IsNumeric(pstrNumericString) AndAlso Long.TryParse(pstrNumericString, llngValue) Then
                ' See if it is within range.
                llngValue = Convert.ToInt64(pstrNumericString)
                If llngValue < plngMinimum Then
                    If pstrMessage IsNot Nothing Then pstrMessage = pstrName & " must be greater than " & plngMinimum
                    ValidateNumber = False
                ElseIf llngValue > plngMaximum Then
                    If pstrMessage IsNot Nothing Then pstrMessage = pstrName & " must be less than " & plngMaximum
                    ValidateNumber = False
                Else
                    ' In the range.
                    ValidateNumber = True
                End If
            Else
                ' This string is not a valid number.
                If pstrMessage IsNot Nothing Then pstrMessage = "Please enter a valid number for " & pstrName

                ValidateNumber = False
            End If
        End If

    End Function

    ''' <summary>
    ''' The loop variable is typed, so each combo item is cast to SocketCompressionItem.
    ''' FillSocketCompressionTypeCombo adds only items of that type.
    ''' </summary>
    Private Sub SetSocketCompressionType(ByVal pstrType As String)
        Dim lobjSpecificSocketCompressionItem As ConnectionSettings.SocketCompressionItem
        For Each lobjSpecificSocketCompressionItem In Me.cboSocketCompression.Items
            If lobjSpecificSocketCompressionItem.SocketConnectionType = pstrType Then
                Me.cboSocketCompression.SelectedItem = lobjSpecificSocketCompressionItem
                Exit For
            End If
        Next lobjSpecificSocketCompressionItem
    End Sub

    Private Sub FillSocketCompressionTypeCombo()
        Dim lobjSpecificSocketCompressionType As SocketCompressionTypes
        Dim lobjSocketCompressionTypes() As SocketCompressionTypes
        Dim lintCounter As Integer

        ' The combo is cleared first so that refilling it from Cancel does not add duplicate
        ' entries. With Sorted set, items are ordered by display name, not by the order
        ' GetCompressionTypes returns them.
        Me.cboSocketCompression.Items.Clear()
        Me.cboSocketCompression.DisplayMember = "Text"
        Me.cboSocketCompression.Sorted = True

        lobjSocketCompressionTypes = SocketHelper.GetCompressionTypes()

        ' A Nothing result leaves the combo empty, and saving then falls back to the normal
        ' compression code.
        If lobjSocketCompressionTypes IsNot Nothing Then
            For lintCounter = 0 To lobjSocketCompressionTypes.Length - 1
                Call Me.cboSocketCompression.Items.Add(New SocketCompressionItem(lobjSocketCompressionTypes(lintCounter).CompressionType, lobjSocketCompressionTypes(lintCounter).CompressionTypeName))
            Next lintCounter
        End If
    End Sub

    Private Sub optLocalLAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLocalLAN.CheckedChanged
        If optLocalLAN.Checked Then
            grpForLocalLAN.Enabled = True
        Else
            grpForLocalLAN.Enabled = False
        End If
    End Sub

    Private Sub chkBroadcasttype_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBroadcastoverHTTP.CheckedChanged
        EnableDisableBroadcastType()
    End Sub

    ''' <summary>
    ''' Loads the picked profile into new objects and the controls for editing. The current-profile
    ''' global and the shared globals keep their values until the profile is saved.
    ''' </summary>
    Private Sub cboConnType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboConnType.SelectedIndexChanged
        mobjConnSettings = New ConnSettings
        mobjConnPorts = New modMDI.ConnPorts
        mobjConnSettings.ReadSettings(Me.cboConnType.Text)
        mobjConnPorts.ReadPorts(Me.cboConnType.Text)
        FillConnSettings()
        FillConnPorts()
    End Sub

End Class
