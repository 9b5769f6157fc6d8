Option Strict On
Imports System.Text
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates

''' <summary>
''' Accepts one chart connection on a local port, polls it once a second and relays each read to the
''' trading server. CLOSEMBP requests are dropped while the instrument is still shown in another
''' open window.
''' </summary>
Public Class ChartsListner
    Private mtcpListener As TcpListener
    Private mtcpClient As TcpClient
    Private mtcpStream As NetworkStream
    Private mintPort As Short = 6060

    Private mlistenerThread As Threading.Thread
    Private mblnStop As Boolean = False

    Public WriteOnly Property stopListner() As Boolean
        Set(ByVal Value As Boolean)
            mblnStop = Value
        End Set
    End Property

    Public Sub startListner()
        ' Bound to loopback, so only processes on this machine can connect.
        mtcpListener = New TcpListener(IPAddress.Loopback, mintPort)

        ' Only one polling thread may run, so a restart aborts the previous one first.
        If mlistenerThread IsNot Nothing Then
            mlistenerThread.Abort()
            mlistenerThread = Nothing
        End If

        mlistenerThread = New Threading.Thread(AddressOf listenToClient)
        mlistenerThread.Start()
    End Sub

    Public Sub stopListenerthread()
        If mtcpListener IsNot Nothing Then
            mtcpListener.Stop()
        End If
        If mlistenerThread IsNot Nothing Then
            mlistenerThread.Abort()
            mlistenerThread = Nothing
        End If
    End Sub


    Private Sub acceptClient()
        Try
            ' Pending is checked first so AcceptTcpClient never blocks. The caller retries every
            ' second.
            If mtcpListener.Pending Then
                mtcpClient = mtcpListener.AcceptTcpClient()
                mtcpStream = mtcpClient.GetStream()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub listenToClient()
        ' A VB array bound of 4096 gives 4097 bytes, which still fits the Short read count.
        Dim bytData(4096) As Byte
        Dim strMsg As String = ""
        Dim shtReadChar As Short
        mtcpListener.Start()

        While Not mblnStop

            Try
                ' Waits here until the first chart connects. After that this thread accepts no new
                ' client; only a failed send in sendBroadcastToChart accepts a pending one.
                While mtcpClient Is Nothing
                    acceptClient()
                    Thread.Sleep(1000)
                End While

                If mtcpStream IsNot Nothing Then
                    If mtcpStream.DataAvailable Then
                        ' Each read is forwarded as one message, however many bytes arrived in it.
                        shtReadChar = CShort((mtcpStream.Read(bytData, 0, bytData.Length)))
                        strMsg = ASCIIEncoding.ASCII.GetString(bytData, 0, shtReadChar)
                        If strMsg.Length > 0 Then
                            sendopenBroadCastMsg(strMsg)
                        End If
                    End If
                End If

            Catch ex As Exception

            End Try
            Thread.Sleep(1000)
        End While

    End Sub

    Public Sub sendBroadcastToChart(ByVal pstrData As String)
        Try

            If mtcpClient IsNot Nothing AndAlso mtcpStream IsNot Nothing Then
                If mtcpStream.CanWrite Then
                    ' ASCII encodes one byte per character, so the string length equals the byte
                    ' count.
                    mtcpStream.Write((ASCIIEncoding.ASCII.GetBytes(pstrData)), 0, pstrData.Length)
                    mtcpStream.Flush()
                End If
            End If
        Catch ex As Exception
            acceptClient()
        End Try
    End Sub

    Private Sub sendopenBroadCastMsg(ByVal pstrMsg As String)
        Try
            Dim strKey As String = ""
            Dim strControlCommand As String = ""
            Dim strMsgwithKey() As String
            ' Fields are separated by "|": field 0 is the command and field 3 the instrument key.
            ' A message with fewer than four fields throws and is dropped silently.
            strMsgwithKey = pstrMsg.Split(CChar("|"))
            strControlCommand = strMsgwithKey(0)
            strKey = strMsgwithKey(3)

            If strControlCommand.Trim = "CLOSEMBP" Then
                If isTokenAlreadyOpen(strKey) Then Exit Sub
            Else
                'do Nothing 
            End If

            Dim objSckHB As SocketConnection.SocketHelper = Nothing

            ' The heartbeat socket is preferred. With neither socket present, the message is
            ' dropped.
            If gobjHBSocket IsNot Nothing Then
                objSckHB = gobjHBSocket
            ElseIf gobjReceiveSocket IsNot Nothing Then
                objSckHB = gobjReceiveSocket
            End If

            If objSckHB IsNot Nothing Then
                If Not gblnConnectOnHTTP Then
                    If objSckHB.ConnectedToServer Then
                        objSckHB.send(pstrMsg)
                        objSckHB.MarketWatchSent = True
                    End If
                Else
                    ' Over HTTP the message goes out without the socket connection check.
                    SendMSGOverHTTP(pstrMsg)
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns True if the key is shown in gfrmMarketByPrice, the frmListNetPosition window or
    ''' gfrmOnlineMTMPL. Any failure returns False, so the close request is then relayed.
    ''' </summary>
    Private Function isTokenAlreadyOpen(ByVal pstrKey As String) As Boolean
        Dim blnAlreadyopen As Boolean = False
        Dim strKey As String = ""
        Dim strKey1 As String = ""

        Try

            strKey = ""
            strKey1 = ""
            If gfrmMarketByPrice IsNot Nothing Then
                If gfrmMarketByPrice.Visible Then

                    Dim strTick1, strTick2 As String
                    Dim arrTicks() As String
                    ' TokenString holds one or two entries separated by "~". Each entry's key is
                    ' built as field 2 ^ exchange id of field 4 ^ field 0, to match the incoming
                    ' key.
                    arrTicks = gfrmMarketByPrice.TokenString.Split(CChar("~"))

                    strTick1 = arrTicks(0)
                    Dim arrMBPTicks1() As String
                    arrMBPTicks1 = strTick1.Split(CChar("|"))
                    strKey = arrMBPTicks1(2) & "^" & gobjUtilityEMS.GetExchangeId(arrMBPTicks1(4)) & "^" & arrMBPTicks1(0)
                    If strKey = pstrKey Then
                        blnAlreadyopen = True
                    End If

                    If arrTicks.Length = 2 Then
                        strTick2 = arrTicks(1)
                        Dim arrMBPTicks2() As String
                        arrMBPTicks2 = strTick2.Split(CChar("|"))
                        strKey1 = arrMBPTicks2(2) & "^" & gobjUtilityEMS.GetExchangeId(arrMBPTicks2(4)) & "^" & arrMBPTicks2(0)
                        If strKey1 = pstrKey Then
                            blnAlreadyopen = True
                        End If
                    End If
                    arrMBPTicks1 = Nothing
                    arrTicks = Nothing
                End If
            End If

            If gfrmPopupWinColl IsNot Nothing Then
                If gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                    Dim objfrm As frmListNetPosition
                    objfrm = CType(gfrmPopupWinColl("frmListNetPosition"), frmListNetPosition)
                    If objfrm.Visible Then
                        If objfrm.TokenColl IsNot Nothing Then
                            If objfrm.TokenColl.Contains(pstrKey) Then
                                blnAlreadyopen = True
                            End If
                        End If
                    End If
                End If
            End If

            If gblnOnlineMTMPL Then
                Try
                    If gfrmOnlineMTMPL IsNot Nothing Then
                        If gfrmOnlineMTMPL.TokenColl IsNot Nothing Then
                            If gfrmOnlineMTMPL.TokenColl.Contains(pstrKey) Then
                                blnAlreadyopen = True
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            blnAlreadyopen = False
        End Try
        Return blnAlreadyopen
    End Function

End Class
