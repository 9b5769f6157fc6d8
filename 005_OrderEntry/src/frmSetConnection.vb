' Lets the user view and edit the connection settings and port settings that are stored in the
' current settings file. On load, the socket compression list is filled first, then both settings
' objects are read from gstrCurrSettingsFile and copied into the controls. Save checks the input,
' writes the controls back into the same two objects, writes both to the file, and copies the
' values into the global variables used elsewhere. The option-button handlers share the
' mblnEnableDisable flag, so that EnableDisable runs once for each user change even while its own
' changes raise more events.
Option Strict Off
Option Explicit On
Imports GUI
Imports Constants

Partial Public Class frmSetConnection

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Re-entry guard for the option-button handlers. It is False by default, so no handler calls
    ''' EnableDisable while FillConnPorts sets the option buttons during load. It is also cleared
    ''' while EnableDisable runs, because setting optMulticast inside it raises another
    ''' CheckedChanged.
    ''' </summary>
    Private mblnEnableDisable As Boolean

    ''' <summary>
    ''' Both objects are created in Load and released in btnSave_Click after saving, so they hold
    ''' the editing state only while this form is open.
    ''' </summary>
    Private mobjConnSettings As ConnSettings
    Private mobjConnPorts As ConnPorts

    ''' <summary>
    ''' The order of steps matters. The combo is filled before the settings are read, so that
    ''' SetSocketCompressionType (called from FillConnSettings) has items to match. The flag is set
    ''' to True only after the fill steps, and EnableDisable is then called once to set the enabled
    ''' state of the controls.
    ''' </summary>
    Private Sub frmSetPorts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddHandler txtHTTPTimeOut.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtLockDownTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        mobjConnSettings = New ConnSettings
        mobjConnPorts = New ConnPorts()

        FillSocketCompressionTypeCombo()
        ' This first selection comes from the global gstrSocketCompression. FillConnSettings later
        ' selects the item whose code matches the value read from the file.
        For Each objTypes As SocketConnection.SocketCompressionTypes In SocketConnection.SocketHelper.GetCompressionTypes
            If objTypes.CompressionType = gstrSocketCompression.Trim Then
                cboSocketCompression.SelectedText = objTypes.CompressionTypeName
                Exit For
            End If
        Next

        mobjConnSettings.ReadSettings(gstrCurrSettingsFile)
        mobjConnPorts.ReadPorts(gstrCurrSettingsFile)
        FillConnSettings()
        FillConnPorts()

        AcceptButton = btnSave
        mblnEnableDisable = True
        EnableDisable()

        txtMainServerIP1.Focus()

    End Sub

    ''' <summary>
    ''' Copies the stored connection settings into the controls. Optional sections (proxy, FTP, lock
    ''' time, timeout) are left blank when their stored value is missing, empty or zero.
    ''' </summary>
    Private Sub FillConnSettings()
        Dim strIP As String = ""

        If Not (mobjConnSettings.Server Is Nothing) Then strIP = mobjConnSettings.Server
        ' A comma after the first character means the server value holds a list of addresses, so
        ' the button that opens the sorting dialog is shown.
        If strIP.IndexOf(",") > 0 Then btnOpenSortIPs.Visible = True
        txtMainServerIP1.Text = strIP

        If Not (mobjConnSettings.ProxyServer Is Nothing) Then
            If mobjConnSettings.ProxyServer.Length > 0 Then
                ' The stored proxy address is split on dots into the four boxes, so it needs at
                ' least four dot-separated parts.
                Dim strServerIP() As String = mobjConnSettings.ProxyServer.Split(".")
                txtProxyServerIP1.Text = strServerIP(0)
                txtProxyServerIP2.Text = strServerIP(1)
                txtProxyServerIP3.Text = strServerIP(2)
                txtProxyServerIP4.Text = strServerIP(3)
                txtProxyServerPort.Text = mobjConnSettings.ProxyPort
                txtProxyUser.Text = mobjConnSettings.ProxyUser
                txtProxyPassword.Text = mobjConnSettings.ProxyPassword

            End If
        End If


        If Not (mobjConnSettings.FtpServer Is Nothing) Then
            If mobjConnSettings.FtpServer.Length > 0 Then
                txtFTPServerIp.Text = mobjConnSettings.FtpServer
                txtFTPUserName.Text = mobjConnSettings.FtpUserName
                txtFTPPassword.Text = mobjConnSettings.FtpPassword
            End If
        End If

        If mobjConnSettings.LockInterval > 0 Then
            ' The lock interval is stored in milliseconds and shown in minutes. For example,
            ' 300000 / 60000 = 5, which is formatted as "5".
            txtLockDownTime.Text = Format(mobjConnSettings.LockInterval / 60000, "####0")
        End If

        If mobjConnSettings.HTTPTimeOut > 0 Then
            ' The HTTP timeout is stored in milliseconds and shown in seconds. For example, 30000
            ' / 1000 shows "30".
            txtHTTPTimeOut.Text = Format(mobjConnSettings.HTTPTimeOut / 1000, "####0")
        End If

        chkHTTPCompression.Checked = mobjConnSettings.HTTPCompressed
        SetSocketCompressionType(mobjConnSettings.SocketCompression)

        chkCombinedMBP.Checked = mobjConnSettings.CombinedMBP

    End Sub

    ''' <summary>
    ''' Opens the sorting dialog with the current address text. Only an OK result replaces the text
    ''' with the dialog's SelectedIp. The dialog is disposed on either result.
    ''' </summary>
    Private Sub btnOpenSortIPs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSortIPs.Click
        Dim objSortIPs As New frmSortIPs(txtMainServerIP1.Text)
        Parent = objSortIPs.ActiveMdiChild
        If objSortIPs.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtMainServerIP1.Clear()
            txtMainServerIP1.Text = objSortIPs.SelectedIp
        End If
        objSortIPs.Dispose()
    End Sub

    ''' <summary>
    ''' Selects the option button that matches the stored connection mode string. A value that
    ''' matches no case leaves all four unchanged. Broadcast mode is applied only when the mode is
    ''' LOCALLAN.
    ''' </summary>
    Private Sub FillConnPorts()

        Dim strBroadcastMode As String

        Select Case mobjConnPorts.ConnectionMode
            Case "VSAT"
                Me.optVSAT.Checked = True
            Case "LOCALLAN"
                Me.optLocalLAN.Checked = True
            Case "DIALUP"
                Me.optDialUp.Checked = True
            Case "LEASEDLINE"
                Me.optLeasedLine.Checked = True
        End Select

        txtReceiveIP1.Text = mobjConnPorts.BroadcastReceiveIP
        txtServerIP1.Text = mobjConnPorts.BroadcastServerIP
        Me.txtInteractiveIP1.Text = mobjConnPorts.InteractiveIP

        strBroadcastMode = mobjConnPorts.BroadcastMode
        If Me.optLocalLAN.Checked Then
            If strBroadcastMode = "UDP" Then
                Me.optUDP.Checked = True
            Else
                Me.optMulticast.Checked = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the controls back into mobjConnSettings and saves it to the current settings file. It
    ''' relies on ValidateData having passed first, because the lock time and timeout boxes are
    ''' parsed without checks.
    ''' </summary>
    Private Sub SaveToConnSettings()

        mobjConnSettings.Server = txtMainServerIP1.Text
        If txtProxyServerIP1.Text.Trim.Length > 0 Then
            mobjConnSettings.ProxyServer = txtProxyServerIP1.Text & "." & txtProxyServerIP2.Text & "." & txtProxyServerIP3.Text & "." & txtProxyServerIP4.Text
        Else
            mobjConnSettings.ProxyServer = ""
        End If

        If txtProxyServerPort.Text.Trim.Length > 0 Then
            mobjConnSettings.ProxyPort = Convert.ToInt32(txtProxyServerPort.Text.Trim)
        Else
            ' A blank port box falls back to 80.
            mobjConnSettings.ProxyPort = 80
        End If

        mobjConnSettings.ProxyUser = txtProxyUser.Text.Trim
        mobjConnSettings.ProxyPassword = txtProxyPassword.Text.Trim

        mobjConnSettings.FtpServer = txtFTPServerIp.Text
        mobjConnSettings.FtpUserName = txtFTPUserName.Text.Trim
        mobjConnSettings.FtpPassword = txtFTPPassword.Text.Trim

        ' Minutes are converted back to milliseconds. For example, "5" * 60000 = 300000.
        mobjConnSettings.LockInterval = (Long.Parse(txtLockDownTime.Text) * 60000)
        ' Seconds become milliseconds by appending three zeros to the text before parsing. For
        ' example, "30" becomes "30000".
        mobjConnSettings.HTTPTimeOut = Integer.Parse(txtHTTPTimeOut.Text & "000")

        mobjConnSettings.HTTPCompressed = chkHTTPCompression.Checked
        ' With no item selected, for example when GetCompressionTypes returned Nothing and the
        ' combo is empty, the normal compression constant is stored.
        If cboSocketCompression.SelectedItem Is Nothing Then
            mobjConnSettings.SocketCompression = SocketConnection.SocketHelper.Compression_Normal
        Else
            mobjConnSettings.SocketCompression = CType(cboSocketCompression.SelectedItem, SocketCompressionItem).SocketConnectionType
        End If
        mobjConnSettings.CombinedMBP = chkCombinedMBP.Checked
        mobjConnSettings.SaveSettings(gstrCurrSettingsFile)

    End Sub

    ''' <summary>
    ''' Writes the mode, broadcast addresses and broadcast protocol for the checked option button,
    ''' then saves the ports to the same settings file. VSAT and LEASEDLINE store UDP, and DIALUP
    ''' stores TCP. LOCALLAN takes UDP or MULTICAST from its own option buttons.
    ''' </summary>
    Private Sub SaveToConnPorts()

        If Me.optVSAT.Checked Then
            mobjConnPorts.ConnectionMode = "VSAT"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "UDP"
        ElseIf Me.optDialUp.Checked Then
            mobjConnPorts.ConnectionMode = "DIALUP"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "TCP"
        ElseIf Me.optLeasedLine.Checked Then
            mobjConnPorts.ConnectionMode = "LEASEDLINE"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "UDP"
        ElseIf Me.optLocalLAN.Checked Then
            mobjConnPorts.ConnectionMode = "LOCALLAN"
            If mobjConnPorts.BroadcastMode = "MULTICAST" Then
                mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            Else
                mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            End If
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            If Me.optUDP.Checked Then
                mobjConnPorts.BroadcastMode = "UDP"
            Else
                mobjConnPorts.BroadcastMode = "MULTICAST"
            End If
        End If

        ' The interactive address is stored in every mode.
        mobjConnPorts.InteractiveIP = txtInteractiveIP1.Text

        mobjConnPorts.SavePorts(gstrCurrSettingsFile)

    End Sub


    ''' <summary>
    ''' The settings must be saved to the file before the two global read routines run, because both
    ''' are given no values and the status check runs after them. A non-blank status string from
    ''' AllConnectionValuesAvaiable is shown as information only and does not stop the save.
    ''' </summary>
    Private Sub SaveSettings()
        Dim strStatus As String

        SaveToConnSettings()
        SaveToConnPorts()

        ReadSettingsInGlobalVars()
        ReadPortsInGlobalVar()
        strStatus = AllConnectionValuesAvaiable()
        If strStatus.Trim.Length <> 0 Then
            MessageBox.Show(strStatus, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub


    ''' <summary>
    ''' Checks the fields in a fixed order. It stops at the first failure, shows a fixed message,
    ''' and moves focus where a box is named. ValidateNumber is called with blanks allowed, so empty
    ''' proxy boxes pass here and the all-or-nothing proxy check below catches partial entries.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Dim strMessage As String

        ' strMessage is never assigned here, so ValidateNumber receives Nothing and writes no
        ' message into it. This method shows its own fixed text instead.
        If ValidateNumber(txtProxyServerIP1.Text, 1, 255, True, "Proxy IP Address", strMessage) = False Then
            MessageBox.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle)
            txtProxyServerIP1.Focus()
            Return False
        End If

        If ValidateNumber(txtProxyServerIP2.Text, 1, 255, True, "Proxy IP Address", strMessage) = False Then
            MessageBox.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtProxyServerIP2.Focus()
            Return False
        End If

        If ValidateNumber(txtProxyServerIP3.Text, 1, 255, True, "Proxy IP Address", strMessage) = False Then
            MessageBox.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtProxyServerIP3.Focus()
            Return False
        End If

        If ValidateNumber(txtProxyServerIP4.Text, 1, 255, True, "Proxy IP Address", strMessage) = False Then
            MessageBox.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtProxyServerIP4.Focus()
            Return False
        End If

        If ValidateNumber(txtProxyServerPort.Text, 1, 65535, True, "Proxy Port", strMessage) = False Then
            MessageBox.Show("Please enter a valid Proxy Port to connect to", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtProxyServerPort.Focus()
            Return False
        End If


        ' If any proxy box has text, then all four octets and the port must have text. For
        ' example, "10" in the first box with the others blank fails.
        If txtProxyServerIP1.Text.Trim.Length > 0 _
        Or txtProxyServerIP2.Text.Trim.Length > 0 _
        Or txtProxyServerIP3.Text.Trim.Length > 0 _
        Or txtProxyServerIP4.Text.Trim.Length > 0 _
        Or txtProxyServerPort.Text.Trim.Length > 0 Then

            ' This means with proxy server. So validate for proxy server and port
            If txtProxyServerIP1.Text.Trim.Length = 0 _
            Or txtProxyServerIP2.Text.Trim.Length = 0 _
            Or txtProxyServerIP3.Text.Trim.Length = 0 _
            Or txtProxyServerIP4.Text.Trim.Length = 0 _
            Or txtProxyServerPort.Text.Trim.Length = 0 Then

                MessageBox.Show("Please enter a valid Proxy Server", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtProxyServerIP1.Focus()
                Return False
            End If

        End If


        ' The FTP server, lock time and timeout are required. The lock time and timeout must be
        ' non-blank because SaveToConnSettings parses them directly.
        If txtFTPServerIp.Text.Trim.Length = 0 Then
            MessageBox.Show("Please enter a valid FTP Server", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        If txtLockDownTime.Text.Trim.Length = 0 Then
            MessageBox.Show("Please enter Lock Down Time", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        If txtHTTPTimeOut.Text.Trim.Length = 0 Then
            MessageBox.Show("Please enter HTTP Time-out", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Returns True for a blank or Nothing string when pblnBlankAllowed is set. Otherwise the
    ''' trimmed text must parse as a Long within plngMinimum..plngMaximum, both inclusive. For
    ''' example, with limits 1..255, "0" fails as below the minimum, "256" fails as above the
    ''' maximum, and " 12 " passes after trimming. pstrMessage is written only when the caller
    ''' passes a non-Nothing string.
    ''' </summary>
    Private Shared Function ValidateNumber(ByVal pstrNumericString As String, ByVal plngMinimum As Long, ByVal plngMaximum As Long, ByVal pblnBlankAllowed As Boolean, ByVal pstrName As String, ByRef pstrMessage As String) As Boolean
        Dim lblnStatus As Boolean = False
        Dim llngNumericValue As Long

        If Not pstrMessage Is Nothing Then
            pstrMessage = ""
        End If

        If pstrNumericString Is Nothing Then
            If pblnBlankAllowed = True Then
                If Not pstrMessage Is Nothing Then
                    pstrMessage = pstrName & " must be a valid number."
                End If
                lblnStatus = True
            Else
                lblnStatus = False
            End If

            Return lblnStatus
        End If

        If pstrNumericString.Trim.Length = 0 Then
            If pblnBlankAllowed = True Then
                If Not pstrMessage Is Nothing Then
                    pstrMessage = pstrName & " must be a valid number."
                End If
                lblnStatus = True
            Else
                lblnStatus = False
            End If
            Return lblnStatus
        End If

        pstrNumericString = pstrNumericString.Trim

        ' Now pstrNumericString is not blank
        If Not Long.TryParse(pstrNumericString, llngNumericValue) Then
            If Not pstrMessage Is Nothing Then
                pstrMessage = "Please enter a valid number for " & pstrName
            End If
            Return False
        End If

        If llngNumericValue < plngMinimum Then
            If Not pstrMessage Is Nothing Then
                pstrMessage = pstrName & " must be greater than " & plngMinimum
            End If
            Return False
        ElseIf llngNumericValue > plngMaximum Then
            If Not pstrMessage Is Nothing Then
                pstrMessage = pstrName & " must be less than " & plngMaximum
            End If
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' SaveToGlobalVars reads from mobjConnSettings, so it must run before that object is set to
    ''' Nothing. Nothing is saved and the form stays open if validation fails.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If ValidateData() = True Then
            SaveSettings()
            SaveToGlobalVars()
            mobjConnSettings = Nothing
            mobjConnPorts = Nothing
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes without writing. The values read into the two objects on load are discarded.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the saved connection values into the global variables and into the DataForStocks HTTP
    ''' timeout. It then calls SetLockTerminal on the main MDI form, so the new lock interval is
    ''' already in glngLockInterval when that call runs.
    ''' </summary>
    Private Sub SaveToGlobalVars()
        gblnCombinedMBP = mobjConnSettings.CombinedMBP
        glngLockInterval = mobjConnSettings.LockInterval
        gintHTTPTimeOut = mobjConnSettings.HTTPTimeOut
        DataForStocks.GetDataForStocks.HttpTimeOut() = mobjConnSettings.HTTPTimeOut
        gobjUtilityConnParameters.PROXYSERVER = mobjConnSettings.ProxyServer
        gobjUtilityConnParameters.PROXYUSER = mobjConnSettings.ProxyUser
        gobjUtilityConnParameters.PROXYPASSWORD = mobjConnSettings.ProxyPassword
        gstrFtpServer = mobjConnSettings.FtpServer
        gstrFtpUserName = mobjConnSettings.FtpUserName
        gstrFtpPassword = mobjConnSettings.FtpPassword
        gfrmMDIMain.SetLockTerminal()
    End Sub


    ''' <summary>
    ''' Disables both broadcast address boxes and the local LAN group, then enables them again by
    ''' mode. VSAT and leased line enable both boxes, and dial-up enables only the server box. Local
    ''' LAN enables the group, chooses Multicast when neither protocol is checked, and then enables
    ''' both boxes for UDP or only the receive box for Multicast.
    ''' </summary>
    Private Sub EnableDisable()

        txtReceiveIP1.Enabled = False
        txtServerIP1.Enabled = False

        grpForLocalLAN.Enabled = False

        If Me.optVSAT.Checked Then
            txtReceiveIP1.Enabled = True
            txtServerIP1.Enabled = True

        ElseIf Me.optDialUp.Checked Then
            txtServerIP1.Enabled = True

        ElseIf Me.optLeasedLine.Checked Then
            txtReceiveIP1.Enabled = True
            txtServerIP1.Enabled = True

        ElseIf Me.optLocalLAN.Checked Then
            grpForLocalLAN.Enabled = True
            If Me.optMulticast.Checked = False And Me.optUDP.Checked = False Then
                ' Setting this raises optMulticast_CheckedChanged. The caller has already cleared
                ' mblnEnableDisable, so that handler does nothing.
                optMulticast.Checked = True
            End If

            If Me.optUDP.Checked Then
                txtReceiveIP1.Enabled = True
                txtServerIP1.Enabled = True
            ElseIf Me.optMulticast.Checked Then
                txtReceiveIP1.Enabled = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' A radio switch raises CheckedChanged on both the button being unchecked and the one being
    ''' checked. Testing Checked lets only the newly checked button act. The flag is cleared around
    ''' the call so nested events skip, and it is restored afterwards. The five handlers below
    ''' follow the same pattern.
    ''' </summary>
    Private Sub optVSAT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVSAT.CheckedChanged
        If mblnEnableDisable And optVSAT.Checked Then
            mblnEnableDisable = False
            EnableDisable()
            optVSAT.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    Private Sub optLeasedLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLeasedLine.CheckedChanged
        If mblnEnableDisable And optLeasedLine.Checked Then
            mblnEnableDisable = False
            EnableDisable()
            optLeasedLine.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    Private Sub optDialUp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDialUp.CheckedChanged
        If mblnEnableDisable And optDialUp.Checked Then
            mblnEnableDisable = False
            EnableDisable()
            optDialUp.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    Private Sub optLocalLAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLocalLAN.CheckedChanged
        If mblnEnableDisable And optLocalLAN.Checked Then
            mblnEnableDisable = False
            EnableDisable()
            optLocalLAN.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    Private Sub optUDP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUDP.CheckedChanged
        If mblnEnableDisable And optUDP.Checked Then
            mblnEnableDisable = False
            EnableDisable()
            optUDP.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    Private Sub optMulticast_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMulticast.CheckedChanged
        If mblnEnableDisable And optMulticast.Checked Then
            mblnEnableDisable = False
            EnableDisable()
            optMulticast.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    ''' <summary>
    ''' Selects the combo item whose code, not display name, equals pstrType. If nothing matches,
    ''' the current selection is left as it was.
    ''' </summary>
    Private Sub SetSocketCompressionType(ByVal pstrType As String)
        Dim objTypeItem As SocketCompressionItem

        For Each objTypeItem In cboSocketCompression.Items
            If objTypeItem.SocketConnectionType = pstrType Then
                cboSocketCompression.SelectedItem = objTypeItem
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the combo from GetCompressionTypes, with one item for each type. DisplayMember
    ''' "Text" shows the ListViewItem text set in the item constructor, and Sorted orders the items
    ''' by that text. A Nothing array leaves the combo empty.
    ''' </summary>
    Private Sub FillSocketCompressionTypeCombo()
        cboSocketCompression.Items.Clear()
        cboSocketCompression.DisplayMember = "Text"
        cboSocketCompression.Sorted = True

        Dim objTypes() As SocketConnection.SocketCompressionTypes
        Dim i As Integer

        objTypes = SocketConnection.SocketHelper.GetCompressionTypes
        If Not objTypes Is Nothing Then
            For i = 0 To objTypes.Length - 1
                cboSocketCompression.Items.Add(New SocketCompressionItem(objTypes(i).CompressionType, objTypes(i).CompressionTypeName))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Combo item that pairs a compression code with its display name. The code is what gets saved
    ''' and matched, and the name is shown as Text.
    ''' </summary>
    Private Class SocketCompressionItem
        Inherits System.Windows.Forms.ListViewItem

        Private mstrSocketConnectionType As String
        Private mstrSocketConnectionTypeName As String

        Sub New(ByVal pstrSocketConnectionType As String, ByVal pstrSocketConnectionTypeName As String)
            mstrSocketConnectionType = pstrSocketConnectionType
            mstrSocketConnectionTypeName = pstrSocketConnectionTypeName
            Text = mstrSocketConnectionTypeName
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
End Class
