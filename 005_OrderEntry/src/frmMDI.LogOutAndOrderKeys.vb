' Handles the main window's logoff sequence and a set of key-bound actions. LogOut asks
' CheckForPendingOrdersNOpenPositions for confirmation unless a full logoff is forced. It then
' stops the login status thread, saves state and hides docked panels on the UI thread through
' HideDockPanelOnLogOut. Depending on the requested mode, it then tells the server, tears down
' threads through CloseThreads and clears panels, before exiting or showing a new login dialog.
' The key handlers each forward a side and market segment to PlaceOrder, or build token strings
' for the shared Market By Price form. Shared state lives in global fields such as the login
' details, the socket objects and the form collections.
Imports Crownwood.Magic.Docking
Imports Constants.General
Imports GUI
Imports Utilities

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

    ''---------------------------------------------------------------------------------
    '' Name			: SetTextColor
    '' Arguments      : Message Properties
    '' Return Type    : None 
    '' Description		: Function Used to Set Text Color for all the Message Panels
    ''-----------------------------------------------------------------------------------
    Private Sub SetTextColor(ByVal cntrl As Object, ByVal pobjMessageProperties As MessageProperties, Optional ByVal pblnislabel As Boolean = False)
        Try

            ' A Nothing properties object leaves everything unchanged. Any failure, including a
            ' cast failure when cntrl is not a MyRichTextBox, is only written to debug output.
            If Not pobjMessageProperties Is Nothing Then
                If pblnislabel = False Then
                    ' Locking on the control object serializes these two property writes with any
                    ' other code that locks the same instance.
                    SyncLock cntrl
                        CType(cntrl, GUI.MyRichTextBox).SelectionColor = pobjMessageProperties.BuySellColor
                        CType(cntrl, GUI.MyRichTextBox).SelectionFont = pobjMessageProperties.BuySellFont
                    End SyncLock
                Else
                    ' In label mode cntrl is ignored and the broadcast label is restyled instead:
                    ' the buy/sell color becomes the background and the text is set to white on
                    ' top of it.
                    SyncLock lblBroadcast
                        lblBroadcast.BackColor = pobjMessageProperties.BuySellColor
                        lblBroadcast.Font = pobjMessageProperties.BuySellFont
                        lblBroadcast.ForeColor = Drawing.Color.White
                    End SyncLock
                End If
            End If
        Catch ex As Exception
            Debug.Write("Error in  Setting color of the Broadcast Message" & ex.Message)
        End Try
    End Sub

    ' Shows the queued admin messages one by one in a message box.
    Public Sub ShowMessageBox()
        Try
            ' The loop drains the whole queue, one Dequeue per message. Each box is modal, so each
            ' message is acknowledged before the next appears. Any exception ends the loop, and
            ' messages still queued remain for the next call.
            If Not mobjAdminMessages Is Nothing Then
                While mobjAdminMessages.Count > 0
                    Dim lobjErrorMessage As String = CStr(mobjAdminMessages.Dequeue)
                    If Not lobjErrorMessage Is Nothing Then
                        MessageBox.Show(lobjErrorMessage, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End While
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in ShowMessageBox : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' LogOut calls this on the UI thread through a delegate. It records window geometry before
    ''' everything is hidden. The message board is stored at position 0,0 with only its real size,
    ''' while the indices board keeps its position too, but only when indices float. The hashtable
    ''' is saved per user only for a logged-in user id above zero. All docked contents are then
    ''' hidden, hidepnlmsg is set and the broadcast label emptied. Exceptions are swallowed, so a
    ''' failure here does not stop the logoff.
    ''' </summary>
    Private Sub HideDockPanelOnLogOut()
        Try
            If Not mdockmanger Is Nothing Then
                Dim lhashWindowStartValues As Hashtable = New Hashtable
                If mdockmanger.Contents("Message Board") IsNot Nothing Then
                    Dim lobjCntntItm As Content = mdockmanger.Contents("Message Board")
                    Dim lWinloc As New WindowLocationAndSize("MESSAGEBOARD", 0, 0, lobjCntntItm.DisplaySize.Width, lobjCntntItm.DisplaySize.Height)

                    lhashWindowStartValues.Add("MESSAGEBOARD", lWinloc)
                    lobjCntntItm = Nothing
                End If

                If gblnFloatingIndices = True Then
                    If mdockmanger.Contents("Indices Board") IsNot Nothing Then
                        Dim lobjCntntItm As Content = mdockmanger.Contents("Indices Board")
                        Dim lWinloc As New WindowLocationAndSize("INDICESBOARD", lobjCntntItm.DisplayLocation.X, lobjCntntItm.DisplayLocation.Y, lobjCntntItm.DisplaySize.Width, lobjCntntItm.DisplaySize.Height)

                        lhashWindowStartValues.Add("INDICESBOARD", lWinloc)
                    End If
                End If

                If Not gobjUtilityLoginDetails Is Nothing Then
                    If (gobjUtilityLoginDetails.UserId > 0) Then  ' Saving Window location and Size for individual Users
                        UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, lhashWindowStartValues, False)
                    End If
                End If
                hidepnlmsg = True
                mdockmanger.HideAllContents()
                SetTextToUIControl(lblBroadcast, "")

                ' SetTextColor's label mode sets the label background from message properties.
                ' With colored reports on, that background is reset to the form's color and the
                ' label is hidden.
                If gblnUSEColorReports Then
                    lblBroadcast.BackColor = Me.BackColor
                    lblBroadcast.Visible = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns True to let the logoff proceed, and False only when the user answers anything but
    ''' Yes to the warning. No check is made when login details are missing, for administrator
    ''' users, or when the login id equals the exchange-limit member type joined with its trading
    ''' code.
    ''' </summary>
    Private Function CheckForPendingOrdersNOpenPositions() As Boolean
        If Not gobjUtilityLoginDetails Is Nothing Then
            If (CDbl(gobjUtilityLoginDetails.UserType) <> Constants.UserBean.USER_TYPE_ADMINISTRATOR) Then
                If gobjUtilityLoginDetails.UserLoginId <> gstrExchLimitMemType & gstrExchLimitTrdCd Then
                    Dim mPendOrders As Boolean
                    Dim mOpenPos As Boolean
                    Dim mMessage As String

                    ' With gblnLDBSelf or gblnLDBAll set, the answer comes from local order and
                    ' margin tables; otherwise the server is asked. Both paths map the two flags
                    ' onto one of three prompts. With neither flag set, the user is not asked at
                    ' all.
                    If (gblnLDBSelf OrElse gblnLDBAll) Then
                        If LDB.Order.AreThereAnyPendingOrders(gobjOrdTransactionConn) Then
                            mPendOrders = True
                        Else
                            mPendOrders = False
                        End If

                        If LDB.MarginPosition.AreThereOpenPosition(gobjNetTransactionConn) Then
                            mOpenPos = True
                        Else
                            mOpenPos = False
                        End If

                        If mPendOrders AndAlso mOpenPos Then
                            mMessage = " You have Pending Orders and Open Positions. Do you really want to LogOff?  "
                        ElseIf mPendOrders AndAlso Not mOpenPos Then
                            mMessage = " You have Pending Orders. Do you really want to LogOff?"
                        ElseIf Not mPendOrders AndAlso mOpenPos Then
                            mMessage = " You have Open Positions. Do you really want to LogOff?"
                        ElseIf Not mPendOrders AndAlso Not mOpenPos Then
                            Return True
                        End If

                        If Not mMessage Is Nothing AndAlso mMessage.Trim.Length > 0 Then
                            Dim mDiagRes As DialogResult

                            mDiagRes = MessageBox.Show(mMessage, gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            If mDiagRes <> DialogResult.Yes Then
                                Return False
                            Else
                                Return True
                            End If
                        End If
                    Else
                        ' Asking the Server For OpenPositon Information.
                        Dim arstrParamNames(2) As String
                        Dim arstrParamValues(2) As String

                        Dim lstrResult As String
                        Dim mobjRecordHelper As RecordSplitter.RecordHelper

                        ' The request carries three empty name and value slots. Field 0 of record
                        ' 0 must equal SUCCESS_FLAG. Field 2 is the pending-orders flag and field
                        ' 3 the open-positions flag, and each counts as true only when it trims
                        ' and uppercases to "Y".
                        lstrResult = GetDataFromServer("ListPendingOrders", arstrParamNames, arstrParamValues, False, Nothing, False, "")
                        mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)

                        If mobjRecordHelper.getField(0, 0) = SUCCESS_FLAG Then
                            If mobjRecordHelper.getField(0, 2).Trim.ToUpper = "Y" Then
                                mPendOrders = True
                            Else
                                mPendOrders = False
                            End If

                            If mobjRecordHelper.getField(0, 3).Trim.ToUpper = "Y" Then
                                mOpenPos = True
                            Else
                                mOpenPos = False
                            End If

                            If mPendOrders AndAlso mOpenPos Then
                                mMessage = " You have Pending Orders and Open Positions. Do you really want to LogOff? "
                            ElseIf mPendOrders AndAlso Not mOpenPos Then
                                mMessage = " You have Pending Orders. Do you really want to LogOff?  "
                            ElseIf Not mPendOrders AndAlso mOpenPos Then
                                mMessage = " You have Open Positions. Do you really want to LogOff?  "
                            ElseIf Not mPendOrders AndAlso Not mOpenPos Then
                                Return True
                            End If

                            If Not mMessage Is Nothing AndAlso mMessage.Trim.Length > 0 Then
                                Dim mDiagRes As DialogResult

                                mDiagRes = MessageBox.Show(mMessage, gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                                If mDiagRes <> DialogResult.Yes Then
                                    Return False
                                Else
                                    Return True
                                End If
                            End If
                        Else
                            ' A reply that is not a success lets the logoff go ahead without
                            ' asking the user.
                            Return True
                        End If
                    End If
                Else
                    Return True
                End If
            Else
                Return True ' Pending  orders need not be checked, if the user is of administrator type.
            End If
        Else
            Return True
        End If
    End Function



    ''---------------------------------------------------------------------------------
    '' Name			: LogOut
    '' Arguments      : Integer
    ''		1. Closing RenmeRio
    ''		2. System Restart
    ''		3. Logout and login
    ''		4. Forced Logoff
    '' Return Type    : None 
    '' Description		: Function Used to Log the User Out
    ''-----------------------------------------------------------------------------------
    Public Sub LogOut(ByVal pintWhen As Integer, Optional ByVal pstrMsg As String = "", Optional ByVal pblnForceFullLogoff As Boolean = False)
        Dim lstrResult As String


        ' pblnForceFullLogoff skips the confirmation, so a forced logoff cannot be declined by the
        ' user.
        If pblnForceFullLogoff = False Then
            If Not CheckForPendingOrdersNOpenPositions() Then
                Exit Sub
            End If
        End If

        ' This runs after the confirmation prompt, so the login status thread keeps running
        ' if the user declines the logoff.
        If Not gobjLoginStatusThread Is Nothing Then
            gobjLoginStatusThread.Abort()
            gobjLoginStatusThread = Nothing
        End If

        ' HideDockPanelOnLogOut is marshalled with Invoke so the dock manager is touched on the
        ' thread that owns the form. gblnMDIClosing is set before CloseAllForms runs. Window
        ' locations are saved in Finally even if closing the forms throws.
        Try
            saveLastLoggedUser()
            gblnMDIClosing = True
            HideMenus()
            Me.Invoke(New HidePanelOnDifferentThread(AddressOf Me.HideDockPanelOnLogOut))
            CloseAllForms()
        Catch ex As Exception

        Finally
            saveWindowLocations()
        End Try


        ' Charts and key map databases are released for every mode. Errors are swallowed, and the
        ' controller reference is cleared regardless.
        Try
            If Not gobjCharts Is Nothing Then gobjCharts.Clear()
            ' Closing KeyMap Database Connection
            If Not gobjKeyMapController Is Nothing Then
                gobjKeyMapController.CloseAllDatabases()
            End If
            gobjKeyMapController = Nothing
        Catch ex As Exception
            Debug.WriteLine("Swollow the error")
        End Try
        ' Only modes 2, 3 and 4 continue into the session reset below, and mode 4 also skips the
        ' server Logout call. Mode 1 and any other value jump straight to Jump1, where only modes
        ' 1, 2, 3 and 4 do further work.
        If pintWhen = 2 OrElse pintWhen = 3 Then
        ElseIf pintWhen = 4 Then
        Else
            GoTo Jump1
        End If

        ' The Logout request carries MODE=PROXY when the connection runs over HTTP; otherwise its
        ' three parameter slots stay empty.
        If pintWhen <> 4 Then
            Dim larrUtilParamNames(2) As String
            Dim larrUtilParamValues(2) As String

            Try
                If (gblnConnectOnHTTP) Then
                    larrUtilParamNames(0) = "MODE"
                    larrUtilParamValues(0) = "PROXY"
                End If
                lstrResult = GetDataFromServer("Logout", larrUtilParamNames, larrUtilParamValues, False, Nothing, False, "")
            Catch exp As Exception
                MessageBox.Show(exp.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' Take a reply of at least two characters whose first character is not SUCCESS_FLAG.
            ' It carries error text from index 2 up to the next pipe, or to the end when no pipe
            ' follows. For example, "X|Session expired|..." gives pos 17, so Substring(2, 15)
            ' shows "Session expired".
            If Not lstrResult Is Nothing AndAlso lstrResult.Length >= 2 AndAlso lstrResult.Substring(0, 1) <> SUCCESS_FLAG Then
                Dim pos As Integer
                pos = lstrResult.IndexOf("|", 2)
                If pos <= 0 Then pos = lstrResult.Length
                MessageBox.Show(lstrResult.Substring(2, pos - 2).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        ' frmtb is closed and disposed, threads are stopped and globals reset. The login key is
        ' emptied in both the login details and the connection parameters, so no key carries over
        ' into the next login.
        frmtb.Close()
        frmtb.Dispose()

        CloseThreads()
        SetGlobalValuesToDefault()
        gobjUtilityLoginDetails.LoginDone = False
        gobjUtilityLoginDetails.LoginKeyValue = ""
        gobjUtilityConnParameters.LoginKeyValue = ""
        If Not gobjKeyMapController Is Nothing Then
            gobjKeyMapController.CloseAllDatabases()
        End If

        ClearMessagePanels()

' Modes 1 and 2 stop threads again, reset globals and clear panels. They then call
' Application.Exit followed by End, which ends the process at once without running further code.
Jump1:
        If pintWhen = 2 OrElse pintWhen = 1 Then
            ' If Pintwhen is 2 then the LogOut() is the call from System Restart and pintWhen 
            ' is 1 then frmMDI_closing is true
            CloseThreads()

            SetGlobalValuesToDefault()
            HideMenus()
            StopDebuging()
            StopTracing()
            ClearMessagePanels()
            Application.Exit()
            End

        ElseIf pintWhen = 3 Then
            ' Mode 3 resets globals and rereads settings before presenting a fresh login dialog
            ' over this form.
            SetGlobalValuesToDefault()
            ReadSettingsInGlobalVars()

            StopDebuging()
            StopTracing()

            Dim lfrmLogin As New frmLogin
            Me.Refresh()
            ' GetInputState is checked before DoEvents, so pending messages are pumped only when
            ' input is waiting. This lets the refreshed form repaint before the modal dialog
            ' blocks.
            If GetInputState() <> 0 Then System.Windows.Forms.Application.DoEvents()
            If GetInputState() <> 0 Then System.Windows.Forms.Application.DoEvents()
            lfrmLogin.ControlBox = False
            ' With ControlBox off, the login dialog has no close button. ShowDialog blocks LogOut
            ' until the dialog closes.
            lfrmLogin.ShowDialog(Me)

        ElseIf pintWhen = 4 Then

            StopDebuging()
            StopTracing()

            ' Mode 4 shows pstrMsg as an error and exits without any server Logout call.
            MessageBox.Show(pstrMsg, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            HideMenus()
            Application.Exit()
            End
        End If
    End Sub

    'Summary: Clears the Broadcast message and the alert message panels on logoff
    Private Sub ClearMessagePanels()

        Try

            ' The message list is emptied under a lock on the list control, and the toolbar panel
            ' is hidden; any error is swallowed.
            SyncLock lbxMsgAll
                lbxMsgAll.Clear()
            End SyncLock
            pnlToolbar.Visible = False

        Catch ex As Exception


        End Try

    End Sub

    ''---------------------------------------------------------------------------------
    '' Name			: CloseThreads
    '' Arguments      : None
    '' Return Type    : True / False
    '' Description		: Function Used to Close all the Threads
    ''-----------------------------------------------------------------------------------
    Public Function CloseThreads() As Boolean
        Try

            ' Timers, the orders panel and both tickers are stopped first. The ticker threads are
            ' aborted and all ticker panels hidden.
            tmrLock.Stop()
            tmrForceFullConnect.Stop()
            pnlOrders.Hide()
            'UnSubscribe Ticker
            ctlTicker.TickerStop()
            ctlBSETicker.TickerStop()
            If Not mobjNORVEVOTickerThread Is Nothing Then
                mobjNORVEVOTickerThread.Abort()
                mobjNORVEVOTickerThread = Nothing
            End If
            If Not mobjBSETickerThread Is Nothing Then
                mobjBSETickerThread.Abort()
                mobjBSETickerThread = Nothing
            End If


            gobjTickerNORVEVO.Visible = False
            gobjTickerBSE.Visible = False
            pnlTickerNORVEVO.Visible = False
            pnlTickerBSE.Visible = False
            pnlTickerHolder.Visible = False


            ' The receive, heartbeat and interactive sockets are asked to stop through their stop
            ' flags rather than being closed directly.
            If Not gobjReceiveSocket Is Nothing Then gobjReceiveSocket.stop = True
            If Not gobjHBSocket Is Nothing Then gobjHBSocket.stop = True
            If Not gobjInteractiveSocket Is Nothing Then gobjInteractiveSocket.stop = True

            ' The one-second sleep gives the socket loops a window to see their stop flags before
            ' the thread references below are dropped.
            System.Threading.Thread.Sleep(1000)

            ' The broadcast receive thread is not aborted. If still running, it is raised to
            ' highest priority, and then its reference is dropped.
            If Not gobjBroadcastReceiveThread Is Nothing Then
                If gobjBroadcastReceiveThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    gobjBroadcastReceiveThread.Priority = System.Threading.ThreadPriority.Highest
                End If
                gobjBroadcastReceiveThread = Nothing
            End If

            If Not gobjInteractiveThread Is Nothing Then
                gobjInteractiveThread.Abort()
                gobjInteractiveThread = Nothing
            End If

            ' The message, pump and connect threads are only dereferenced, not aborted. Any that
            ' are still running continue until they exit on their own.
            If Not gobjManageMessageThread Is Nothing Then
                gobjManageMessageThread = Nothing
            End If

            If Not gobjBroadCastMessagePumpThread Is Nothing Then
                gobjBroadCastMessagePumpThread = Nothing
            End If

            If Not gobjInteractiveMessagePumpThread Is Nothing Then
                gobjInteractiveMessagePumpThread = Nothing
            End If

            If Not gobjConnectThread Is Nothing Then
                gobjConnectThread = Nothing
            End If

            If Not gobjInteractiveThread Is Nothing Then
                gobjInteractiveThread.Abort()
                gobjInteractiveThread = Nothing
            End If

            gobjReceiveSocket = Nothing
            gobjHBSocket = Nothing
            gobjInteractiveSocket = Nothing
            ' The HTTP flags are changed before the HTTP connection thread is aborted, and the
            ' status bar shows OFF for broadcast and heartbeat.
            gblnConnectOnHTTP = False
            gblnStopHTTPThread = True
            sbpBroadcast.Text = "OFF"
            sbpHeartBeat.Text = "OFF"
            If Not gobjConnectOverHTTP Is Nothing Then
                gobjConnectOverHTTP.Abort()
                gobjConnectOverHTTP = Nothing
            End If
            If Not mobjAdminMessagesThread Is Nothing Then
                mobjAdminMessagesThread.Abort()
                mobjAdminMessagesThread = Nothing
            End If


        Catch ex As Exception
            ' A failure is shown to the user and reported as False. Steps after the failing one
            ' are skipped, so later threads in the sequence stay as they were.
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Return True
    End Function


    ''---------------------------------------------------------------------------------
    '' Name			: CMBuyOrder
    '' Arguments      : KeyEventArgs
    '' Return Type    : None
    '' Description		: Function Used to Place the Buy Order from , KeyMap
    ''-----------------------------------------------------------------------------------
    Public Sub CMBuyOrder(ByVal pobjEvent As KeyEventArgs)
        PlaceOrder(BUY_VALUE, MKT_EQUITY_VALUE, Nothing)
    End Sub

    ''---------------------------------------------------------------------------------
    '' Name			: CMSellOrder
    '' Arguments      : KeyEventArgs
    '' Return Type    : None
    '' Description		: Function Used to Place the Sell Order from , KeyMap
    ''-----------------------------------------------------------------------------------
    Public Sub CMSellOrder(ByVal pobjEvent As KeyEventArgs)
        PlaceOrder(SELL_VALUE, MKT_EQUITY_VALUE, Nothing)
    End Sub

    ''' <summary>
    ''' Each key map handler ignores the key event and passes a side, BUY_VALUE or SELL_VALUE, plus
    ''' a market segment constant to PlaceOrder with no extra data. FNO maps to
    ''' MKT_DERIVATIVE_VALUE.
    ''' </summary>
    Public Sub FNOBuyOrder(ByVal pobjEvent As KeyEventArgs)
        PlaceOrder(BUY_VALUE, MKT_DERIVATIVE_VALUE, Nothing)
    End Sub

    Public Sub FNOSellOrder(ByVal pobjEvent As KeyEventArgs)
        PlaceOrder(SELL_VALUE, MKT_DERIVATIVE_VALUE, Nothing)
    End Sub

    ''' <summary>
    ''' The commodities and currency handlers follow the same pattern with MKT_COMMODITIES_VALUE and
    ''' MKT_CURRENCY_VALUE.
    ''' </summary>
    Public Sub CommoditiesBuyOrder(ByVal pobjEvent As KeyEventArgs)
        PlaceOrder(BUY_VALUE, MKT_COMMODITIES_VALUE, Nothing)
    End Sub

    Public Sub CommoditiesSellOrder(ByVal pobjEvent As KeyEventArgs)
        PlaceOrder(SELL_VALUE, MKT_COMMODITIES_VALUE, Nothing)
    End Sub

    Public Sub CurrencyBuyOrder(ByVal pobjEvent As KeyEventArgs)
        PlaceOrder(BUY_VALUE, MKT_CURRENCY_VALUE, Nothing)
    End Sub

    Public Sub CurrencySellOrder(ByVal pobjEvent As KeyEventArgs)
        PlaceOrder(SELL_VALUE, MKT_CURRENCY_VALUE, Nothing)
    End Sub

    ''' <summary>
    ''' A single shared Market By Price form is reused, and a new one is created only when none
    ''' exists or the old one was disposed.
    ''' </summary>
    Public Sub ShowMarketByPrice(ByVal pobjEvent As KeyEventArgs)
        Dim mblnNewMBPForm As Boolean = False
        If gfrmMarketByPrice Is Nothing Then
            mblnNewMBPForm = True
        End If
        If Not gfrmMarketByPrice Is Nothing Then
            If gfrmMarketByPrice.IsDisposed = True Then mblnNewMBPForm = True
        End If

        If mblnNewMBPForm Then
            gfrmMarketByPrice = New frmMarketByPrice
        End If

        ' The form is registered once in the switch-popup collection. It becomes an MDI child
        ' unless the popup collection lists it, in which case its MdiParent is cleared and it
        ' stands alone.
        If Not gfrmSwitchPopupWinColl Is Nothing Then
            If Not gfrmSwitchPopupWinColl.ContainsKey("frmMarketByPrice") Then
                gfrmSwitchPopupWinColl.Add("frmMarketByPrice", gfrmMarketByPrice)
            End If
        End If

        If Not gfrmPopupWinColl Is Nothing Then
            If gfrmPopupWinColl.ContainsKey("frmMarketByPrice") Then
                gfrmMarketByPrice.MdiParent = Nothing
            Else
                gfrmMarketByPrice.MdiParent = Me
            End If
        End If

        'compose the token strings and dispatch them to the Market By Price form
        Dim lstrTokenStrings As String
        ' Token strings have the form "segment||token||exchange", joined by "~" when both
        ' exchanges are shown, e.g. "1||500||<BSE string>~1||500||<NORVEVO string>" for segment 1,
        ' token 500.
        If gblnCombinedMBP = True Then ' Implementing Combined MBP
            ' For equity in combined mode, the security is looked up by the CM exchange id and
            ' token. Both exchanges are listed when it has a positive BSE and NORVEVO token, one
            ' exchange when only one token is positive, and gstrCMExchange otherwise. Other
            ' segments use the FNO token and exchange.
            If gintCurrentSegment = MKT_EQUITY_VALUE Then
                Dim lobjSecurity As Utilities.Security = gobjUtilityScript.GetScript(gobjUtilityEMS.GetExchangeId(gstrCMExchange), glngCMToken, Integer.Parse(MKT_EQUITY_VALUE))
                ' When no security is found, the token string stays Nothing, so no update is sent
                ' but the form is still shown.
                If Not lobjSecurity Is Nothing Then
                    ' In ISIN mode the current exchange entry comes first, and the counterpart on
                    ' the other exchange is found by ISIN with its own token appended after "~". A
                    ' security without an ISIN falls back to the token checks, using the
                    ' security's own exchange when neither single-token case applies.
                    If Not gblnUse_ISIN_4_CombinedMBP Then
                        If lobjSecurity.BSEToken > 0 AndAlso lobjSecurity.NORVEVOToken > 0 Then
                            lstrTokenStrings = gintCurrentSegment.ToString & "||" & glngCMToken & "||" & gobjUtilityEMS.GetExchangeString(EX_BSE_VALUE)
                            lstrTokenStrings = lstrTokenStrings & "~" & gintCurrentSegment.ToString & "||" & glngCMToken & "||" & gobjUtilityEMS.GetExchangeString(EX_NORVEVO_VALUE)
                        ElseIf lobjSecurity.BSEToken > 0 AndAlso lobjSecurity.NORVEVOToken <= 0 Then
                            lstrTokenStrings = gintCurrentSegment.ToString & "||" & glngCMToken & "||" & gobjUtilityEMS.GetExchangeString(EX_BSE_VALUE)
                        ElseIf lobjSecurity.NORVEVOToken > 0 AndAlso lobjSecurity.BSEToken <= 0 Then
                            lstrTokenStrings = gintCurrentSegment.ToString & "||" & glngCMToken & "||" & gobjUtilityEMS.GetExchangeString(EX_NORVEVO_VALUE)
                        Else
                            lstrTokenStrings = gintCurrentSegment.ToString & "||" & glngCMToken & "||" & gstrCMExchange
                        End If
                    Else
                        Dim lstrISIN As String

                        lstrISIN = lobjSecurity.ISIN
                        If Not lstrISIN Is Nothing AndAlso lstrISIN.Trim.Length > 0 Then
                            lstrTokenStrings = gintCurrentSegment.ToString & "||" & glngCMToken & "||" & gstrCMExchange
                            If gobjUtilityEMS.GetExchangeId(gstrCMExchange) = EX_BSE_VALUE Then
                                lobjSecurity = gobjUtilityScript.GetSecurityWithISIN_No(EX_NORVEVO_VALUE, lstrISIN)

                                If Not lobjSecurity Is Nothing Then
                                    lstrTokenStrings = lstrTokenStrings & "~" & gintCurrentSegment.ToString & "||" & lobjSecurity.Token & "||" & EX_NORVEVO
                                End If
                            ElseIf gobjUtilityEMS.GetExchangeId(gstrCMExchange) = EX_NORVEVO_VALUE Then
                                lobjSecurity = gobjUtilityScript.GetSecurityWithISIN_No(EX_BSE_VALUE, lstrISIN)
                                If Not lobjSecurity Is Nothing Then
                                    lstrTokenStrings = lstrTokenStrings & "~" & gintCurrentSegment.ToString & "||" & lobjSecurity.Token & "||" & EX_BSE
                                End If
                            End If
                        Else
                            If lobjSecurity.BSEToken > 0 AndAlso lobjSecurity.NORVEVOToken <= 0 Then
                                lstrTokenStrings = gintCurrentSegment.ToString & "||" & glngCMToken & "||" & gobjUtilityEMS.GetExchangeString(EX_BSE_VALUE)
                            ElseIf lobjSecurity.NORVEVOToken > 0 AndAlso lobjSecurity.BSEToken <= 0 Then
                                lstrTokenStrings = gintCurrentSegment.ToString & "||" & glngCMToken & "||" & gobjUtilityEMS.GetExchangeString(EX_NORVEVO_VALUE)
                            Else
                                lstrTokenStrings = gintCurrentSegment.ToString & "||" & glngCMToken & "||" & gobjUtilityEMS.GetExchangeString(lobjSecurity.ExchangeId)
                            End If
                        End If
                    End If

                End If
            Else
                lstrTokenStrings = gintCurrentSegment.ToString & "||" & glngFNOToken & "||" & gstrFNOExchange
            End If
        Else
            If gintCurrentSegment = MKT_EQUITY_VALUE Then
                lstrTokenStrings = gintCurrentSegment.ToString & "||" & glngCMToken & "||" & gstrCMExchange
            Else
                lstrTokenStrings = gintCurrentSegment.ToString & "||" & glngFNOToken & "||" & gstrFNOExchange
            End If

        End If

        If Not lstrTokenStrings Is Nothing AndAlso lstrTokenStrings.Trim.Length > 0 Then
            ' Any token string containing the text "-1" returns here, before the form is updated
            ' or shown.
            If lstrTokenStrings.IndexOf("-1") >= 0 Then
                Exit Sub
            End If
            gfrmMarketByPrice.UpdateMBPUsingTokenString(lstrTokenStrings, False, False, True)
        End If

        ' Errors from Show are swallowed, so the later update and focus are still attempted.
        Try
            gfrmMarketByPrice.Show()
        Catch exp As Exception

        End Try

        ' A newly created form is sent the same token string again after Show, so the update is
        ' applied once the form is displayed.
        If mblnNewMBPForm Then
            If Not lstrTokenStrings Is Nothing AndAlso lstrTokenStrings.Trim.Length > 0 Then
                gfrmMarketByPrice.UpdateMBPUsingTokenString(lstrTokenStrings, False, False, True)
            End If
        End If
        gfrmMarketByPrice.Focus()
    End Sub

    'Summary: It will Hide all the panels (Indices,Message) and Lock the Terminal
    Public Sub LockTerminal(ByVal pobjEvent As KeyEventArgs)
        ' Forwards to the Boolean overload of LockTerminal with True.
        LockTerminal(True)
    End Sub

    Private Sub mntOpenAdminMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntOpenAdminMessages.Click
        ' The menu item opens admin messages with no key event.
        OpenAdminMessages(Nothing)
    End Sub
End Class
