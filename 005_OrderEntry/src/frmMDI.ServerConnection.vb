' Keeps the main window's links to the broadcast and interactive servers alive and sends each
' incoming line to the windows that show it. ConnectToServer, ConnectToIntractiveServer and
' ConnectOverHTTP each loop on their own thread, and SendHeartBeat runs beside the broadcast
' socket when it is not TCP. After connecting, the open windows' subscriptions are sent, and
' SendMWAndMBPCloseMessage withdraws them. Every received line reaches MessageReceived, which
' sorts it by its two-character code into the broadcast queue or the interactive queue.
' BroadcastMessagePump and InteractiveMessagePump drain those queues on their own threads. Raw
' chunks in mobjMainData are first cut into lines by splitMesgAndProcess and pass through
' mobjSync_MsgQueue, which ManageAsynchronousBroadcast drains.
Option Strict Off
Option Explicit On

Imports System.Threading
Imports SocketConnection
Imports System.Collections
Imports Microsoft.Win32
Imports System
Imports System.Runtime.Serialization.Formatters.Binary
Imports MultilegMW.MarketWatchHelper
Imports System.Runtime.InteropServices
Imports GUI
Imports LDB
Imports Constants
Imports System.Data.OleDb
Imports Utilities.ApplicationTracing
Imports Utilities.DataConversionFunctions
Imports Ticker
Imports GetDataForStocks
Imports Utilities
Imports HTTPRequestHelper

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm


#Region "Variable Declaration"


#End Region

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Streams broadcast over HTTP on its own thread until the form closes or gblnStopHTTPThread is
    ''' set. A stream is only requested while at least one window that shows broadcast data is open;
    ''' otherwise the loop sleeps a second and checks again.
    ''' </summary>
    Private Sub ConnectOverHTTP()

        'If http connection is set to false, exit sub
        If gblnConnectOnHTTP = False Then Exit Sub

        ' Two helpers are created and both get the message handler, so the Finally block must
        ' remove the handler from both of them.
        Dim objHTTPHelper(2) As HTTPRequestHelper.HTTPHelper

        gblnConnectOnHTTP = True

        ' Declared as Object under Option Strict Off, so the additions and the comparison below
        ' are late-bound. It counts the passes since the status bar was last set to ON.
        Dim objCount As Object = 0
        Dim lngCurrentArrayIndex As Integer = 0

        objHTTPHelper(0) = New HTTPHelper
        AddHandler objHTTPHelper(0).OnHTTPMessageArrived, AddressOf OnHttpMessageArrived
        objHTTPHelper(0).TimeOut = mlngTimeOutForHTTP

        objHTTPHelper(1) = New HTTPHelper
        AddHandler objHTTPHelper(1).OnHTTPMessageArrived, AddressOf OnHttpMessageArrived
        objHTTPHelper(1).TimeOut = mlngTimeOutForHTTP

        ' The same handler is passed to MarketWatchHelper and its HTTP flag is set, so that
        ' broadcast it handles arrives through OnHttpMessageArrived like the streamed lines.
        mobjDelegate = AddressOf OnHttpMessageArrived
        MultiLegMW.MarketWatchHelper.HTTPBroadCastDelegate = mobjDelegate
        MultiLegMW.MarketWatchHelper.BroadCastOverHTTP = True

        Try
            While gblnMDIClosing = False AndAlso gblnStopHTTPThread = False
                ' The inner Try keeps one failed pass from ending the outer loop, which would also
                ' remove the handlers.
                Try
                If gblnStopHTTPThread = False AndAlso gblnConnectOnHTTP = True Then
                    ' Streaming is worth starting only when a window that consumes broadcast is
                    ' open: the indices board, the active market watch, market by price, online
                    ' MTM, net position, an index window or an auction watch.
                    If (IsIndicesOpen() OrElse IsMarketWatchPresent() OrElse IsMBPPresent()) OrElse (IsOnlineMTMOpen() OrElse IsNetPositionPrensent() OrElse IsIndicesFormPresent() OrElse IsAuctionPresent()) Then
                        ' These three flags are reset before each request because the wait loop
                        ' below ends when the helper sets Terminating or ResponseCompleted.
                        objHTTPHelper(lngCurrentArrayIndex).ContinueStreaming = True
                        objHTTPHelper(lngCurrentArrayIndex).Terminating = False
                        objHTTPHelper(lngCurrentArrayIndex).ResponseCompleted = False

                        ' Sends all the current subscriptions as one HTTP request on the chosen
                        ' helper and starts the stream. Clearing mblnReconnect afterwards means a
                        ' reconnect requested before this point does not end the new stream at
                        ' once.
                        SendAllMessagesOverHTTP(objHTTPHelper(lngCurrentArrayIndex), False)
                        mblnReconnect = False

                        Try
                            SetTextToStatusBarPanel(sbpBroadcast, "ON")
                            ' The console line is written only when the panel goes from Sunken to
                            ' Raised, so a restart while the panel already shows ON is not logged
                            ' again.
                            If sbpBroadcast.BorderStyle = StatusBarPanelBorderStyle.Sunken Then
                                Console.WriteLine(Now & " Broadcast Started")
                            End If
                            SetBorderStyleToStatusBarPanel(sbpBroadcast, StatusBarPanelBorderStyle.Raised)

                            SetTextToStatusBarPanel(sbpHeartBeat, "ON")
                            If sbpHeartBeat.BorderStyle = StatusBarPanelBorderStyle.Sunken Then
                                Console.WriteLine(Now & " Broadcast Started")
                            End If
                            SetBorderStyleToStatusBarPanel(sbpHeartBeat, StatusBarPanelBorderStyle.Raised)

                            ' The byte counters have no meaning over HTTP, so both panels show the
                            ' transport name.
                            SetTextToStatusBarPanel(sbpBroadCastBytesRecd, "HTTP")
                            SetTextToStatusBarPanel(sbpBroadCastBytesSent, "HTTP")

                            objCount = 0
                        Catch ex As Exception
                            System.Diagnostics.Debug.WriteLine("Status Bar threw an exception" & ex.Message)
                        End Try
                        ' Polls once a second while the stream lasts. Setting mblnReconnect from
                        ' elsewhere breaks the wait, and control falls through to the status
                        ' update and on to a new request.
                        While gblnStopHTTPThread = False AndAlso gblnMDIClosing = False AndAlso gblnConnectOnHTTP = True AndAlso objHTTPHelper(lngCurrentArrayIndex).Terminating = False AndAlso objHTTPHelper(lngCurrentArrayIndex).ResponseCompleted = False
                            If mblnReconnect Then Exit While
                            System.Threading.Thread.Sleep(1000)
                        End While
                        Try
                            objCount = objCount + 1
                            ' The panels are set to OFF only when the count exactly equals
                            ' mintBroadCastClosedCount. With a setting of 1, the first end of a
                            ' stream after ON turns the panels off, because objCount goes from 0
                            ' to 1.
                            If (objCount = mintBroadCastClosedCount) Then
                                SetTextToStatusBarPanel(sbpBroadcast, "OFF")
                                If sbpBroadcast.BorderStyle = StatusBarPanelBorderStyle.Raised Then
                                    Console.WriteLine(Now & " Broadcast Stopped")
                                End If
                                SetBorderStyleToStatusBarPanel(sbpBroadcast, StatusBarPanelBorderStyle.Sunken)

                                SetTextToStatusBarPanel(sbpHeartBeat, "OFF")
                                If sbpHeartBeat.BorderStyle = StatusBarPanelBorderStyle.Raised Then
                                    Console.WriteLine(Now & " Broadcast Stopped")
                                End If
                                SetBorderStyleToStatusBarPanel(sbpHeartBeat, StatusBarPanelBorderStyle.Sunken)
                            End If
                            objCount = objCount + 1
                        Catch ex As Exception
                            System.Diagnostics.Debug.WriteLine("Status Bar threw an exception   1" & ex.Message)
                        End Try

                        ' When HTTP connecting has been switched off during the stream, streaming
                        ' on this helper is stopped and the server is told about the disconnect.
                        If gblnConnectOnHTTP = False Then
                            objHTTPHelper(lngCurrentArrayIndex).ContinueStreaming = False

                            Dim arrKeys, arrValues As New ArrayList
                            ' Send disconnect message to Server - over HTTP
                            Dim objDataForStocks As DataForStocks.GetDataForStocks
                            objDataForStocks = GetNewDataForStocksObject()

                            'add LKey and LValue
                            arrKeys.Add("MODE")
                            ' The request uses the same key and value layout as a broadcast
                            ' request. MESSAGECOUNT is 1, so only MESSAGE0 is read, and it carries
                            ' DISCONNECT with the user id and login key.
                            arrValues.Add("PROXY")

                            arrKeys.Add("MESSAGECOUNT")
                            arrValues.Add("1")

                            arrKeys.Add("MESSAGE0")
                            arrValues.Add("DISCONNECT|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityLoginDetails.LoginKeyValue)

                            arrKeys.Add(gobjUtilityConnParameters.LoginKeyName)
                            arrValues.Add(gobjUtilityConnParameters.LoginKeyValue)

                            arrKeys.Add(gobjUtilityConnParameters.ThickClientParameter)
                            arrValues.Add(gobjUtilityConnParameters.ThickClientValue)

                            objDataForStocks.GetDataFromServer(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET, CType(arrKeys.ToArray(GetType(System.String)), String()), CType(arrValues.ToArray(GetType(System.String)), String()), False, Nothing)
                        End If
                        ' Skips the one-second sleep at the end of the loop so the next stream is
                        ' requested straight away.
                        Continue While
                    End If
                End If
                Catch ex As Exception
                    System.Diagnostics.Debug.WriteLine("Error in ConnectOverHTTP loop : " & ex.Message)
                End Try
                System.Threading.Thread.Sleep(1000)
            End While
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in ConnectOverHTTP : " & ex.Message)
        Finally
            ' Unhooking both helpers keeps OnHttpMessageArrived from being reached through them
            ' once the thread has ended.
            RemoveHandler objHTTPHelper(0).OnHTTPMessageArrived, AddressOf OnHttpMessageArrived
            RemoveHandler objHTTPHelper(1).OnHTTPMessageArrived, AddressOf OnHttpMessageArrived
        End Try
    End Sub



    ''' <summary>
    ''' A streamed chunk may hold several lines joined by LF. Each line that is not blank is passed
    ''' to MessageReceived as if a socket had received it, with this form as sender. For example,
    ''' "61|a" LF LF "60|b" gives two calls, because the empty middle line is dropped.
    ''' </summary>
    Public Sub OnHttpMessageArrived(ByVal pstrMessage As String)

        ' A chunk that is only the TERMINATING marker carries no data, so it is not split.
        If pstrMessage.ToUpper.Trim.Equals("TERMINATING") Then
            Exit Sub
        End If

        Dim strbuffer() As String = pstrMessage.Split(ControlChars.Lf)

        For Each msgbuffer As String In strbuffer
            'Ignore blank responses and terminating responses.
            If msgbuffer.Trim.Length > 0 AndAlso Not msgbuffer.ToUpper.Trim.Equals("TERMINATING") Then
                MessageReceived(Me, New SocketConnection.MessageArrivedEventArgs(msgbuffer))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Sends open-subscription messages for every window that shows broadcast: online MTM, loaded
    ''' market watches, market by price and index windows. Each group has its own Try so that one
    ''' failing window does not stop the others from subscribing.
    ''' </summary>
    Private Sub SendMWAndMBPMessage(ByVal pobjSocket As SocketConnection.SocketHelper)

        Try
            If Not gfrmOnlineMTMPL Is Nothing Then
                gfrmOnlineMTMPL.sendOpenMBPMessage("", True)
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while sending OpenMBP msg from MTMToolbar " & ex.Message)
        End Try


        Try
            Dim lintNoOfMWOpened As Short = 0
            ' Stops early once gintNoOfMWOpen loaded watches have been counted. With ten slots and
            ' gintNoOfMWOpen = 2, where slots 0 and 3 are loaded, the loop exits after slot 3.
            For lngLoopCounter As Integer = 0 To gfrmMarketWatch.Length - 1
                If Not gfrmMarketWatch(lngLoopCounter) Is Nothing Then
                    If gfrmMarketWatch(lngLoopCounter).IsDisposed = False And gfrmMarketWatch(lngLoopCounter).Loaded = True Then
                        gfrmMarketWatch(lngLoopCounter).SendOpenBroadcastMsg(Nothing)
                        lintNoOfMWOpened = lintNoOfMWOpened + 1
                    End If
                End If
                ' The check runs after every slot, loaded or not, so a count of 0 ends the loop
                ' after the first slot if that slot is empty.
                If lintNoOfMWOpened = gintNoOfMWOpen Then Exit For
            Next
        Catch ex As Exception
            Debug.WriteLine("Error while sending open mw msg " & ex.Message)
        End Try


        Try
            If Not gfrmMarketByPrice Is Nothing Then
                If Not gfrmMarketByPrice.IsDisposed Then
                    gfrmMarketByPrice.OpenMBPMessages("", True)
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while sending openMBP from MBP " & ex.Message)
        End Try

        Try
            ' Index windows are matched by exact type, so a subclass of frmIndices is not reopened
            ' here.
            For Each objForm As System.Windows.Forms.Form In Me.MdiChildren
                If objForm.GetType Is GetType(frmIndices) Then
                    CType(objForm, frmIndices).OpenIndex()
                End If
            Next
        Catch ex As Exception
            Debug.WriteLine("Error while sending OpenIndices msg " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Withdraws the subscriptions that SendMWAndMBPMessage made. Unlike that method, it has no Try
    ''' blocks, so an exception from any window goes back to the caller and the remaining steps are
    ''' skipped.
    ''' </summary>
    Public Sub SendMWAndMBPCloseMessage()
        For intCtr As Integer = 0 To gfrmMarketWatch.Length - 1
            If Not gfrmMarketWatch(intCtr) Is Nothing Then
                If gfrmMarketWatch(intCtr).IsDisposed = False AndAlso gfrmMarketWatch(intCtr).Loaded = True Then
                    Call gfrmMarketWatch(intCtr).SendCloseBroadcastMsg(Nothing)
                End If
            End If
        Next

        If Not gfrmMarketByPrice Is Nothing Then
            If Not gfrmMarketByPrice.IsDisposed Then
                ' The market-by-price close is sent only while that window is visible, and it
                ' passes the window's own token string so that its rows are released.
                If gfrmMarketByPrice.Visible Then
                    Call gfrmMarketByPrice.CloseMBPMessages(gfrmMarketByPrice.TokenString, False)
                End If
            End If
        End If
        If Not gobjHBSocket Is Nothing Then
            If gobjHBSocket.ConnectedToServer = True Then
                ' Clearing MarketWatchSent on each connected socket marks that the market watch
                ' subscriptions must be sent again on that socket.
                gobjHBSocket.MarketWatchSent = False
            End If
        End If
        If Not gobjReceiveSocket Is Nothing Then
            If gobjReceiveSocket.ConnectedToServer = True Then
                gobjReceiveSocket.MarketWatchSent = False
            End If
        End If

        For Each objForm As System.Windows.Forms.Form In Me.MdiChildren
            If objForm.GetType Is GetType(frmIndices) Then
                CType(objForm, frmIndices).CloseIndex()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs on gobjHBThread, started by ConnectToServer when the broadcast socket is not TCP. Every
    ''' five seconds it sends HEARTBEAT with the user id and login key over the TCP command socket,
    ''' then calls receive on that same socket. When the socket is missing or not connected, the
    ''' pass is skipped and the thread keeps waiting.
    ''' </summary>
    Private Sub SendHeartBeat()

        While gblnMDIClosing = False

            If Not gobjHBSocket Is Nothing Then
                If gobjHBSocket.ConnectedToServer = True Then
                    gobjHBSocket.send("HEARTBEAT|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue)
                    gobjHBSocket.receive()
                End If
            End If
            Thread.Sleep(5000)
        End While

    End Sub

    ''' <summary>
    ''' Runs on gobjConnectThread until the form is closing. Connects the receive socket to the
    ''' broadcast server in the broadcast mode of the settings; in UDP and MULTICAST mode a TCP
    ''' heartbeat socket to the same server carries the commands and the heartbeat. Sends CONNECT
    ''' and the open windows' subscriptions, then receives until the socket is stopped or dropped
    ''' (ReConnectServer, tmrForceFullConnect, logout), and connects again a second later.
    ''' </summary>
    Private Sub ConnectToServer()
        ' A new SocketHelper is made for each attempt, and the old one is stopped at the bottom of
        ' the loop, so a dropped connection is never reused.
        Dim lobjSocket As SocketHelper
        Dim lobjCommandSocket As SocketHelper

        While gblnMDIClosing = False
            lobjSocket = New SocketHelper
            AddHandler lobjSocket.MessageArrived, AddressOf MessageReceived
            ' The broadcast mode decides the socket type. For anything but TCP, data arrives on
            ' lobjSocket, but commands and the heartbeat need a separate TCP socket.
            If lobjSocket.connect(gstrBroadcastServerIP, gstrBroadcastReceiveIP, gstrBroadcastMode) Then
                lobjCommandSocket = lobjSocket
                If lobjSocket.SocketType <> "TCP" Then
                    ' Stopping the previous heartbeat socket before replacing it keeps two TCP
                    ' command sockets from staying open to the server.
                    If Not gobjHBSocket Is Nothing Then gobjHBSocket.stop = True
                    gobjHBSocket = New SocketHelper
                    AddHandler gobjHBSocket.MessageArrived, AddressOf MessageReceived
                    gobjHBSocket.connect(gstrBroadcastServerIP, "TCP")
                    lobjCommandSocket = gobjHBSocket
                    ' A new heartbeat thread is started only when none is alive, so repeated
                    ' reconnects reuse the running thread, which picks up the new gobjHBSocket on
                    ' its next pass.
                    If gobjHBThread Is Nothing OrElse Not gobjHBThread.IsAlive Then
                        gobjHBThread = New Thread(AddressOf SendHeartBeat)
                        gobjHBThread.Name = "HeartBeat"
                        gobjHBThread.Start()
                    End If
                End If
                ' The receive loop below keeps running only while gobjReceiveSocket is still this
                ' socket, so assigning a different socket elsewhere ends this connection.
                gobjReceiveSocket = lobjSocket
                ' The market watches send their row subscriptions (Open, Remove) on these.
                mobjReceiveSocket = lobjSocket
                mobjHBSocket = gobjHBSocket

                ' CONNECT goes out before any subscription, so the server knows the session before
                ' the open messages that follow.
                lobjCommandSocket.send(GetConnectMessage())
                SendMWAndMBPMessage(lobjCommandSocket)
                ' The rest of what the HTTP CONNECT carries: indices board, auctions, net position.
                Try
                    ' Each group yields a list of message strings that are sent one by one. The
                    ' net position subscriptions are sent only when gblnRefreshMTM is set.
                    For Each lstrMessage As String In GetConcizeIndexMessageString(True)
                        lobjCommandSocket.send(lstrMessage)
                    Next
                    For Each lstrMessage As String In GetOpenAuctionMessage()
                        lobjCommandSocket.send(lstrMessage)
                    Next
                    If gblnRefreshMTM Then
                        For Each lstrMessage As String In GetOpenMBPMsgFromNetposition()
                            lobjCommandSocket.send(lstrMessage)
                        Next
                    End If
                Catch ex As Exception
                    Debug.WriteLine("Error while sending open messages : " & ex.Message)
                End Try
                SetTextToStatusBarPanel(sbpBroadcast, "ON")
                SetBorderStyleToStatusBarPanel(sbpBroadcast, StatusBarPanelBorderStyle.Raised)
                SetTextToStatusBarPanel(sbpHeartBeat, "ON")
                SetBorderStyleToStatusBarPanel(sbpHeartBeat, StatusBarPanelBorderStyle.Raised)

                ' Each call to receive raises MessageArrived, and that event goes to
                ' MessageReceived, which was hooked above.
                While gblnMDIClosing = False AndAlso lobjSocket.ConnectedToServer AndAlso gobjReceiveSocket Is lobjSocket
                    lobjSocket.receive()
                End While

                SetTextToStatusBarPanel(sbpBroadcast, "OFF")
                SetBorderStyleToStatusBarPanel(sbpBroadcast, StatusBarPanelBorderStyle.Sunken)
                SetTextToStatusBarPanel(sbpHeartBeat, "OFF")
                SetBorderStyleToStatusBarPanel(sbpHeartBeat, StatusBarPanelBorderStyle.Sunken)
            End If
            ' The handler is removed before the socket is stopped, so late events from the dead
            ' socket are not routed as live data.
            RemoveHandler lobjSocket.MessageArrived, AddressOf MessageReceived
            lobjSocket.stop = True
            ' The one-second pause spaces out reconnect attempts, and it is skipped while closing
            ' so that the thread can end promptly.
            If gblnMDIClosing = False Then Thread.Sleep(1000)
        End While
    End Sub

    ''' <summary>
    ''' Runs on gobjInteractiveThread when orders go over TCP, until the form is closing: connects
    ''' the interactive socket to the interactive server, sends CONNECT and receives the order and
    ''' trade messages until the socket is stopped or dropped, then connects again a second later.
    ''' </summary>
    Private Sub ConnectToIntractiveServer()
        ' A fresh socket is used for each attempt, in the same pattern as ConnectToServer but on
        ' TCP only and without a heartbeat socket.
        Dim lobjSocket As SocketHelper

        While gblnMDIClosing = False
            lobjSocket = New SocketHelper
            AddHandler lobjSocket.MessageArrived, AddressOf MessageReceived
            If lobjSocket.connect(gstrInteractiveIP, "TCP") Then
                ' Published as gobjInteractiveSocket as soon as it connects, so that orders can be
                ' sent on it while this thread sits in receive.
                gobjInteractiveSocket = lobjSocket
                lobjSocket.send(GetConnectMessage())
                SetTextToStatusBarPanel(sbpInteractive, "ON")
                SetBorderStyleToStatusBarPanel(sbpInteractive, StatusBarPanelBorderStyle.Raised)

                ' The loop ends when the form is closing or the socket reports that it is no
                ' longer connected to the server.
                While gblnMDIClosing = False AndAlso lobjSocket.ConnectedToServer
                    lobjSocket.receive()
                End While

                SetTextToStatusBarPanel(sbpInteractive, "OFF")
                SetBorderStyleToStatusBarPanel(sbpInteractive, StatusBarPanelBorderStyle.Sunken)
            End If
            RemoveHandler lobjSocket.MessageArrived, AddressOf MessageReceived
            lobjSocket.stop = True
            If gblnMDIClosing = False Then Thread.Sleep(1000)
        End While
    End Sub

    ''' <summary>
    ''' Each visible ticker gets the same colours and font, its own polling thread and then
    ''' TickerStart. The thread is started before the control so that data is being gathered when
    ''' scrolling begins. TickerVisibility then lays out the panels whether or not a ticker is
    ''' shown.
    ''' </summary>
    Private Sub InitialiseTicker()
        'Ticker Initialization
        If gobjTickerBSE.Visible = True Then
            ctlBSETicker.TickerBGColor = Color.FromArgb(254, 250, 235)
            ctlBSETicker.UpFGColor = Color.Green
            ctlBSETicker.UpBGColor = Color.White
            ctlBSETicker.DownFGColor = Color.Red
            ctlBSETicker.DownBGColor = Color.FromArgb(254, 250, 235)
            ctlBSETicker.NoChangeFGColor = Color.Green
            ctlBSETicker.NoChangeBGColor = Color.White
            ctlBSETicker.LineColor = Color.Maroon
            ctlBSETicker.ScriptColor = Color.FromArgb(158, 45, 49)
            ctlBSETicker.LTPColor = Color.FromArgb(217, 83, 33)
            ctlBSETicker.CPColor = Color.FromArgb(250, 143, 42)
            ctlBSETicker.TextFont = New Font("arial", 11, FontStyle.Bold, GraphicsUnit.Pixel)

            'create the ticker thread
            mobjBSETickerThread = New Thread(AddressOf PoolBSETicker)
            mobjBSETickerThread.Name = "BSE Ticker Thread"

            'start the ticker thred
            mobjBSETickerThread.Start()
            ctlBSETicker.TickerStart()
        End If

        If gobjTickerNORVEVO.Visible = True Then
            ctlTicker.TickerBGColor = Color.FromArgb(254, 250, 235)
            ctlTicker.UpFGColor = Color.Green
            ctlTicker.UpBGColor = Color.White
            ctlTicker.DownFGColor = Color.Red
            ctlTicker.DownBGColor = Color.FromArgb(254, 250, 235)
            ctlTicker.NoChangeFGColor = Color.Green
            ctlTicker.NoChangeBGColor = Color.White
            ctlTicker.LineColor = Color.Maroon
            ctlTicker.ScriptColor = Color.FromArgb(158, 45, 49)
            ctlTicker.LTPColor = Color.FromArgb(217, 83, 33)
            ctlTicker.CPColor = Color.FromArgb(250, 143, 42)
            ctlTicker.TextFont = New Font("arial", 11, FontStyle.Bold, GraphicsUnit.Pixel)

            'create the ticker thread
            mobjNORVEVOTickerThread = New Thread(AddressOf PoolNORVEVOTicker)
            mobjNORVEVOTickerThread.Name = "NORVEVO Ticker Thread"

            'start the ticker thred
            mobjNORVEVOTickerThread.Start()
            ctlTicker.TickerStart()
        End If
        TickerVisibility()


    End Sub

    Private Sub TickerVisibility()

        ' The labels take the configured ticker names even when a ticker is hidden.
        lblNORVEVO.Text = gobjTickerNORVEVO.Name
        lblBSE.Text = gobjTickerBSE.Name

        If gobjTickerNORVEVO.Visible = False AndAlso gobjTickerBSE.Visible = False Then
            pnlTickerHolder.Visible = False
        ElseIf gobjTickerNORVEVO.Visible = True OrElse _
            gobjTickerBSE.Visible = True Then
            pnlTickerHolder.Visible = True
        End If

        pnlTickerNORVEVO.Visible = gobjTickerNORVEVO.Visible
        pnlTickerBSE.Visible = gobjTickerBSE.Visible

        If pnlTickerHolder.Visible Then
            ' With only one ticker shown it fills the holder. With both, BSE docks left and NORVEVO
            ' fills the rest.
            If pnlTickerBSE.Visible = True And pnlTickerNORVEVO.Visible = False Then
                pnlTickerBSE.Dock = DockStyle.Fill
                pnlTickerNORVEVO.Dock = DockStyle.None
            ElseIf pnlTickerBSE.Visible = False And pnlTickerNORVEVO.Visible = True Then
                pnlTickerBSE.Dock = DockStyle.None
                pnlTickerNORVEVO.Dock = DockStyle.Fill
            ElseIf pnlTickerBSE.Visible = True And pnlTickerNORVEVO.Visible = True Then
                pnlTickerBSE.Dock = DockStyle.Left
                pnlTickerNORVEVO.Dock = DockStyle.Fill
            End If
        End If
        'set height of ticker panel
        If pnlTickerHolder.Visible = True Then
            ' The outer panel is the holder plus twice its own top and bottom padding. With a
            ' holder 20 high and padding of 2 and 2, the height is 20 + 8 = 28; with the tickers
            ' hidden it is only the padding, 4.
            pnlTicker.Height = pnlTickerHolder.Height + (pnlTicker.DockPadding.Top + pnlTicker.DockPadding.Bottom) * 2
        Else
            pnlTicker.Height = pnlTicker.DockPadding.Top + pnlTicker.DockPadding.Bottom
        End If

    End Sub
    ''' <summary>
    ''' Creates the LDB summary window without showing it, runs its fix action and closes it again.
    ''' The two handlers are attached before PerformFixClick, so events raised during the fix reach
    ''' frmLogin.HandleLDBFlag and InitializeAdminJunior.
    ''' </summary>
    Private Sub OpenLDBSummary()
        Dim frmlDBSummary As LDB.frmLDBSummary = New LDB.frmLDBSummary(gobjTransactionConn, gobjUserTransConn, gblnLDBSelf, gdteServerDate, gobjUtilityLoginDetails.UserId, Application.StartupPath, gstrLDBInstanceName)
        AddHandler frmlDBSummary.LDBSelfChanged, AddressOf frmLogin.HandleLDBFlag
        AddHandler frmlDBSummary.InitializeAdminJuniors, AddressOf InitializeAdminJunior
        frmlDBSummary.PerformFixClick()
        frmlDBSummary.Close()
        frmlDBSummary = Nothing
    End Sub

    ''' <summary>
    ''' Only the active market watch is checked, and it counts only when it is visible and has
    ''' scripts. A visible but empty watch does not start HTTP streaming.
    ''' </summary>
    Private Shared Function IsMarketWatchPresent() As Boolean
        If Not gfrmActiveMarketWatch Is Nothing AndAlso gfrmActiveMarketWatch.Visible = True AndAlso gfrmActiveMarketWatch.HasScripts = True Then
            Return True
        End If
        Return False
    End Function

    Private Shared Function IsMBPPresent() As Boolean
        If Not gfrmMarketByPrice Is Nothing AndAlso gfrmMarketByPrice.Visible = True Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Passes False for the three options of IsFormAlreadyOpen, so this only asks whether such a
    ''' form exists.
    ''' </summary>
    Private Function IsIndicesFormPresent() As Boolean
        'True is returned if atleast one form of a particular type is present. 
        Return IsFormAlreadyOpen(GetType(frmIndices), False, False, False)
    End Function

    Private Function IsNetPositionPrensent() As Boolean
        Return IsFormAlreadyOpen(GetType(frmListNetPosition), False, False, False)
    End Function

    ''' <summary>
    ''' Any control in the indices container counts as the board being open, whatever that control
    ''' is.
    ''' </summary>
    Public Function IsIndicesOpen() As Boolean
        If Me.pnlIndicesContainer.Controls.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function IsOnlineMTMOpen() As Boolean
        If Not gfrmOnlineMTMPL Is Nothing AndAlso gfrmOnlineMTMPL.Visible = True Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Looks through the main MDI window's children for a visible auction market watch, matched by
    ''' exact type, and stops at the first one found.
    ''' </summary>
    Private Shared Function IsAuctionPresent() As Boolean

        Dim IsAuctionMarketWatchOpen As Boolean = False


        For Each objForm As GUI.cmpForm In gfrmMDIMain.MdiChildren
            If objForm.GetType.Equals(GetType(frmNORVEVOAuctionMarketWatch)) AndAlso objForm.Visible = True Then
                IsAuctionMarketWatchOpen = True
                Exit For
            End If

        Next objForm

        Return IsAuctionMarketWatchOpen
    End Function


    ''' <summary>
    ''' Does nothing until mobjSync_MsgQueue exists, so lines that arrive before setup are dropped
    ''' instead of raising an error.
    ''' </summary>
    Private Sub AddMessageToQueue(ByVal sender As Object, ByVal pobjMessageArrivedEventArgs As MessageArrivedEventArgs)
        If Not mobjSync_MsgQueue Is Nothing Then
            mobjSync_MsgQueue.Enqueue(pobjMessageArrivedEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The running thread is aborted before a new one starts, so only one thread works on the
    ''' shared lFoundAt, lData and lStringBuffer fields.
    ''' </summary>
    Private Sub stratMainMsgThread()
        If mMainMsgThread IsNot Nothing Then
            mMainMsgThread.Abort()
            mMainMsgThread = Nothing
        End If
        mMainMsgThread = New Thread(AddressOf splitMesgAndProcess)
        mMainMsgThread.Name = "Main Message Thread"
        mMainMsgThread.Start()
    End Sub

    ''' <summary>
    ''' Turns raw chunks from mobjMainData into lines on mobjSync_MsgQueue every 100 ms. For
    ''' example, "61|x" LF "60|y" LF "7" queues "61|x" and "60|y"; the remainder "7" is one
    ''' character, so it is not queued.
    ''' </summary>
    Private Sub splitMesgAndProcess()
        While gblnMDIClosing = False


            If Not mobjMainData Is Nothing Then
                While mobjMainData.Count > 0
                    lFoundAt = 0
                    lData = CStr(mobjMainData.Dequeue())

                    lFoundAt = lData.IndexOf(vbLf)

                    While lFoundAt >= 0
                        lStringBuffer = lData.Substring(0, lFoundAt)
                        ' Empty pieces between two LFs in a row are skipped.
                        If lStringBuffer.Length > 0 Then
                            mobjSync_MsgQueue.Enqueue(New MessageArrivedEventArgs(lStringBuffer))
                        End If
                        lData = lData.Substring(lFoundAt + 1)
                        lFoundAt = lData.IndexOf(vbLf)
                    End While
                    ' Text after the last LF is queued only when it is longer than one character.
                    ' For example, "60" is queued as a line.
                    If lData.Length > 1 Then
                        mobjSync_MsgQueue.Enqueue(New MessageArrivedEventArgs(lData))
                    End If

                End While
            End If
            Thread.Sleep(100)
        End While


    End Sub

    Private Sub AddMessageToBroadCastQueue(ByVal pobjMessageArrivedEventArgs As MessageArrivedEventArgs)
        If Not mobjSync_BroadcastMsgQueue Is Nothing Then
            mobjSync_BroadcastMsgQueue.Enqueue(pobjMessageArrivedEventArgs)
        End If
    End Sub

    Private Sub AddMessageToInteractiveQueue(ByVal pobjMessageArrivedEventArgs As MessageArrivedEventArgs)
        If Not mobjSync_InteractiveQueue Is Nothing Then
            mobjSync_InteractiveQueue.Enqueue(pobjMessageArrivedEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Drains mobjSync_MsgQueue every 5 ms and sends each line back through MessageReceived, which
    ''' sorts it into the broadcast or interactive queue. A single exception ends the loop and the
    ''' thread.
    ''' </summary>
    Private Sub ManageAsynchronousBroadcast()
        Try
            While 1
                If gblnMDIClosing Then Exit While

                If Not mobjSync_MsgQueue Is Nothing Then
                    While mobjSync_MsgQueue.Count > 0
                        Dim objMessageArrivedEventArgs As MessageArrivedEventArgs

                        objMessageArrivedEventArgs = mobjSync_MsgQueue.Dequeue()

                        If Not objMessageArrivedEventArgs Is Nothing Then
                            'Lets do processing.....
                            MessageReceived(Nothing, objMessageArrivedEventArgs)
                        End If
                    End While
                End If
                Thread.Sleep(5)

            End While
        Catch ex As Exception
            Debug.WriteLine("Error in ManageAsynchronousBroadcast : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Works the broadcast queue on its own thread every 100 ms, so screen updates never hold up
    ''' socket reading. As in the other pumps, an exception leaves the While and the thread ends.
    ''' </summary>
    Private Sub BroadcastMessagePump()
        Try
            While 1
                If gblnMDIClosing Then Exit While

                If Not mobjSync_BroadcastMsgQueue Is Nothing Then
                    While mobjSync_BroadcastMsgQueue.Count > 0
                        Dim objMessageArrivedEventArgs As MessageArrivedEventArgs

                        objMessageArrivedEventArgs = mobjSync_BroadcastMsgQueue.Dequeue()

                        If Not objMessageArrivedEventArgs Is Nothing Then
                            'Lets do processing.....
                            BroadcastMessageReceived(Nothing, objMessageArrivedEventArgs)
                        End If
                    End While
                End If
                Thread.Sleep(100)
            End While
        Catch ex As Exception
            Debug.WriteLine("Error in BroadcastMessagePump : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Hands one line of the broadcast queue to the windows that show it: 61 quotes (expanded from
    ''' the SETCOLUMNS layout when compact quotes are on) and 70 open interest to the market
    ''' watches, 61 also to the web charts and the local LTP store; 60 depth to market depth, the
    ''' net position and online MTM windows and the chart program; 72 index values to the indices
    ''' board and index windows; 59 text to the broadcast messages window and the message pane.
    ''' </summary>
    Private Sub BroadcastMessageReceived(ByVal sender As Object, ByVal pobjMessageArrivedEventArgs As MessageArrivedEventArgs)
        Dim lstrMessage As String = pobjMessageArrivedEventArgs.MessageString
        Dim lintIndex As Integer
        Try
            ' MessageReceived queues only lines longer than two characters, so taking the first
            ' two characters here is always possible.
            Select Case lstrMessage.Substring(0, 2)
                Case MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT, MessageIdentifiers.MESSAGE_OPEN_INTEREST_TEXT
                    ' Compact quotes are expanded once, before they are sent out, so every market
                    ' watch, chart and the LTP store get the full layout.
                    If gblnUseConsizedMWMsg AndAlso lstrMessage.StartsWith(MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT) Then
                        lstrMessage = MessageConverter.ConstructFull61Message(lstrMessage)
                    End If
                    For lintIndex = 0 To gfrmMarketWatch.Length - 1
                        If Not gfrmMarketWatch(lintIndex) Is Nothing AndAlso Not gfrmMarketWatch(lintIndex).IsDisposed Then
                            gfrmMarketWatch(lintIndex).MessageArrived(lstrMessage)
                        End If
                    Next
                    If lstrMessage.StartsWith(MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT) Then
                        If gobjCharts.Count > 0 Then SetBroadcastMsgToCharts(lstrMessage)
                        UpdateLTPinDatabase(lstrMessage)
                    End If
                Case MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT
                    If Not gfrmMarketByPrice Is Nothing AndAlso Not gfrmMarketByPrice.IsDisposed Then
                        gfrmMarketByPrice.UpdateMarketByPrice(lstrMessage)
                    End If
                    RefreshMTMinNetposition(lstrMessage)
                    If IsOnlineMTMOpen() Then gfrmOnlineMTMPL.UpdateOnlineMTM(lstrMessage)
                    If Not gobjChartsListner Is Nothing Then gobjChartsListner.sendBroadcastToChart(lstrMessage & vbLf)
                Case "72"
                    ' BeginInvoke queues the index update on the UI thread without waiting,
                    ' because IndexMessageArrived changes controls directly.
                    Me.BeginInvoke(New MessageArrivedDelegate(AddressOf IndexMessageArrived), New Object() {lstrMessage})
                Case "59"
                    If Not gfrmMessages(1) Is Nothing AndAlso Not gfrmMessages(1).IsDisposed Then
                        ' The messages window is updated on its own thread through BeginInvoke,
                        ' and then the same text is added to the main message pane.
                        gfrmMessages(1).BeginInvoke(New MessageArrivedDelegate(AddressOf gfrmMessages(1).MessageArrived), New Object() {lstrMessage})
                    End If
                    CallAddMessageOnUIThread(lstrMessage)
            End Select
        Catch ex As Exception
            Debug.WriteLine("Error in BroadcastMessageReceived : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. An index line carries the index name in field 4, its value in field 5
    ''' and its change in field 10 (the layout frmIndices reads); the index is updated in gobjIndicesByName and shown on the
    ''' indices board and in its open index windows.
    ''' </summary>
    Private Sub IndexMessageArrived(ByVal pstrMessage As String)
        Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrMessage)
        Dim lobjIndice As Indices = Nothing
        If Not gobjIndicesByName Is Nothing Then
            ' Indices are looked up by their trimmed, upper-case name from field 4. When no entry
            ' comes back, the line changes nothing.
            lobjIndice = CType(gobjIndicesByName.Item(lobjRecordHelper.getField(0, 4).Trim.ToUpper), Indices)
        End If
        If Not lobjIndice Is Nothing Then
            lobjIndice.Value = lobjRecordHelper.getField(0, 5)
            lobjIndice.ChangeValue = lobjRecordHelper.getField(0, 10)
            UpdateIndexControl(lobjIndice)
            UpdateIndexForms(lobjIndice, pstrMessage)
        End If
    End Sub

    ''' <summary>
    ''' Works the interactive queue every 5 ms, faster than the broadcast pump, so order and trade
    ''' replies are handled with little delay.
    ''' </summary>
    Private Sub InteractiveMessagePump()
        Try
            While 1
                If gblnMDIClosing Then Exit While

                If Not mobjSync_InteractiveQueue Is Nothing Then
                    While mobjSync_InteractiveQueue.Count > 0
                        Dim objMessageArrivedEventArgs As MessageArrivedEventArgs

                        objMessageArrivedEventArgs = mobjSync_InteractiveQueue.Dequeue()

                        If Not objMessageArrivedEventArgs Is Nothing Then
                            'Lets do processing.....
                            InteractiveMessageReceived(Nothing, objMessageArrivedEventArgs)
                        End If
                    End While
                End If
                Thread.Sleep(5)
            End While
        Catch ex As Exception
            Debug.WriteLine("Error in InteractiveMessagePump : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sorts each line into a queue by its first two characters. For example, "61|..." goes to the
    ''' broadcast queue and "62|..." goes to the interactive queue. The sender is not used, so
    ''' socket, HTTP and queue callers are all treated the same.
    ''' </summary>
    Public Sub MessageReceived(ByVal sender As Object, ByVal pobjMessageArrivedEventArgs As MessageArrivedEventArgs)

        With pobjMessageArrivedEventArgs

            ' A line of two characters or fewer is only a code with no data after it, so it is
            ' dropped.
            If .MessageString.Length <= 2 Then Exit Sub
            'format' 
            ' len(data)|TransactionNo|ServerDateTime|MessageType|...'

            Select Case .MessageString.Substring(0, 2)

                ' These broadcast codes all go to the single broadcast queue, and
                ' BroadcastMessageReceived then selects the ones it handles.
                Case "59", "60", "61", "69", "70", "72", "74", "99"
                    'index, mw, mbp, so, go, no, notificatin
                    AddMessageToBroadCastQueue(pobjMessageArrivedEventArgs)


                Case "11"
                    'update messages
                    AddMessageToBroadCastQueue(pobjMessageArrivedEventArgs)

                ' Any code not listed above is treated as an interactive message, such as an order
                ' or trade reply.
                Case Else
                    AddMessageToInteractiveQueue(pobjMessageArrivedEventArgs)
            End Select

        End With
    End Sub

End Class
