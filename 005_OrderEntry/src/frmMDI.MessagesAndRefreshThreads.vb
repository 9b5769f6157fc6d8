' Turns pipe-delimited server messages into text for the MDI message panel, the broadcast label,
' the popup queue and the child message windows, and runs background threads that drain
' synchronized queues of book, net-position, insert and MTM records. AddMessages parses each
' message with RecordSplitter.RecordHelper, picks a text layout by message id and passes the
' result to the shared display code. The AddMessagesFromLdb overloads feed already-formatted text
' into the same controls. startRefreshThread and startInsertThread assign the synchronized queue
' fields that the workers poll, and each worker loop stops once gblnMDIClosing is True. The close
' and key handlers confirm exit, toggle the docked message panel and give Escape its order-panel
' and child-window behaviour.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports GUI

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

#Region "Declarations.."

#End Region

#Region "Public Methods.."

    ''' <summary>
    ''' Toggles the first docked content on each call, using ShowHideMsgPnlState to remember the
    ''' last action. If the content has no auto-hide panel, or the previous call brought it into
    ''' view, it is restored to DockBottom and the flag is cleared. Otherwise it is slid into view
    ''' from its auto-hide panel and the flag is set, so repeated calls alternate. Any exception is
    ''' swallowed, so a failed toggle leaves the panel as it was.
    ''' </summary>
    Public Sub ShowHideMsgPnl()
        If mdockmanger Is Nothing Then Exit Sub
        Try
            'to remove null ref error when indices board tab is in dockPnl 
            If Not mdockmanger.Contents(0) Is Nothing Then
                ' Nothing happens at all while the first docked content is the Indices Board tab;
                ' only other first contents are toggled.
                If mdockmanger.Contents(0).Title <> "Indices Board" Then
                    ' Both operands are evaluated here. The restore path is taken either when the
                    ' content is docked rather than auto-hidden, or when the flag records that the
                    ' content was brought into view last time.
                    If mdockmanger.Contents(0).AutoHidePanel Is Nothing Or ShowHideMsgPnlState Then
                        Dim objRestore As New Crownwood.Magic.Docking.RestoreAutoHideState(Crownwood.Magic.Docking.State.DockBottom, mdockmanger.Contents(0))
                        objRestore.PerformRestore(mdockmanger)
                        ShowHideMsgPnlState = False
                    Else
                        mdockmanger.Contents(0).AutoHidePanel.BringContentIntoView(mdockmanger.Contents(0))
                        ShowHideMsgPnlState = True
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Private Methods.."
    ''' <summary>
    ''' Runs the exit path once the user is logged in: confirmation first, then LogOut with a first
    ''' argument of 2. Answering No sets e.Cancel and keeps the form open. Before login completes,
    ''' LogOut is called with 1 and no prompt is shown.
    ''' </summary>
    Private Sub frmMDI_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' LogOut's own Application.Exit raises this again under Mono (.NET does not while it exits).
        If gblnMDIClosing Then Exit Sub
        If (Not gobjUtilityLoginDetails Is Nothing) AndAlso gobjUtilityLoginDetails.LoginDone = True Then
            If MessageBox.Show("Are you sure you want to exit the Application?", gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                LogOut(2, "", False)
            Else
                e.Cancel = True
            End If
        Else
            LogOut(1, "", False)
        End If
    End Sub

    ''' <summary>
    ''' Key handling goes in a fixed order: dynamic menu shortcuts, then key-mapped functions, then
    ''' the form's own Escape and Ctrl+F handling. An earlier stage that exits keeps the later
    ''' stages from seeing the key.
    ''' </summary>
    Public Sub frmMDI_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'On keydown changed the priority of Esc key and activates the proper window 
        If Me.mblnDynamicmenu Then
            ' A key that matches a dynamic menu shortcut is left alone when there is no active MDI
            ' child, or when that child has KeyPreview off. Processing continues only when the
            ' active child previews keys.
            If Me.mobjMenuCollection.ShortcutItem(e.KeyData) = True Then
                If Me.ActiveMdiChild Is Nothing Then
                    Exit Sub
                ElseIf (Not (Me.ActiveMdiChild Is Nothing)) AndAlso Me.ActiveMdiChild.KeyPreview = False Then
                    Exit Sub
                End If
            End If
        End If
        ' Once a mapped function has consumed the key, nothing further runs. Only Alt+F6 is also
        ' marked as handled; other mapped keys leave e.Handled unchanged.
        If CallKeyMappedFunction(e) = True Then
            If e.KeyData = (Keys.Alt Or Keys.F6) Then
                e.Handled = True
            End If
            Exit Sub
        End If
        ' Escape has two branches. If the order panel is open, Escape hides it and restores focus;
        ' otherwise it closes the active child, with exceptions.
        Select Case e.KeyCode
            Case Keys.Escape
                Dim blnOrdPnlHide As Boolean = True
                Dim frmTmp As Form
                Dim frmWin As Form
                Dim objHandle As IntPtr
                frmTmp = Me.ActiveMdiChild
                ' In this branch Escape only dismisses the order panel (and the buy/sell control
                ' if shown) and moves focus; it never closes a child form.
                If pnlOrders.Visible = True Then
                    If ctlBuySellControl.Visible = True Then
                        ctlBuySellControl.Visible = False
                    End If
                    pnlOrders.Hide()
                    'if gfrmMarketByPrice is visible then focus is set to the Marketbyprice window
                    'to avoid changing a window Vchart to Marketwatch and then back to Vchart 
                    If gblnIsMBPActive AndAlso (Not mblnOrdPnlFromOrdBook) AndAlso (Not gfrmMarketByPrice Is Nothing AndAlso gfrmMarketByPrice.Visible) Then
                        gfrmMarketByPrice.Focus()
                    Else
                        If mblnOrdPnlFromOrdBook Then
                            If Not gfrmPopupWinColl Is Nothing Then
                                frmWin = gfrmPopupWinColl.Item("frmListOrders")
                                If Not frmWin Is Nothing Then
                                    If frmWin.Visible Then
                                        frmWin.Focus()
                                    End If
                                End If
                                ' Returns as soon as the popup collection exists, whether or not
                                ' frmListOrders was found and focused. e.Handled and
                                ' mobjTmpActiveMW are left as they were on this path.
                                Exit Sub
                            End If
                        End If

                        If Not frmTmp Is Nothing Then
                            ' A saved market watch, when one is set, replaces
                            ' gfrmActiveMarketWatch before focus is chosen. It is cleared below so
                            ' that it affects only this one Escape.
                            If Me.mobjTmpActiveMW IsNot Nothing Then
                                gfrmActiveMarketWatch = Me.mobjTmpActiveMW
                            End If
                            If Not gfrmActiveMarketWatch Is Nothing Then
                                objHandle = gfrmActiveMarketWatch.Handle
                                ' Equal handle hash codes mean the active child is the market
                                ' watch itself. Focus also goes to the market watch grid whenever
                                ' that window is simply visible.
                                If objHandle.GetHashCode = frmTmp.Handle.GetHashCode OrElse gfrmActiveMarketWatch.Visible = True Then
                                    'to maintain focus on default column when saving default templates
                                    gfrmActiveMarketWatch.MarketWatchControl.Focus()
                                End If
                            Else
                                ' With no market watch, an active frmOrderDetails is closed by
                                ' Escape. Any other child is shown and activated again, which
                                ' takes focus back from the hidden panel.
                                If (frmTmp.GetType Is GetType(frmOrderDetails)) Then
                                    frmTmp.Close()
                                Else
                                    frmTmp.Show()
                                    frmTmp.Activate()
                                End If
                            End If
                            mobjTmpActiveMW = Nothing
                        End If
                        e.Handled = True
                    End If
                Else
                    ' With no order panel open, Escape closes the active child, except for two
                    ' cases. The active market watch is matched by the empty Then branch and kept
                    ' open, and frmMasters forms are also kept open. e.Handled is set only when a
                    ' form is actually closed.
                    If Not frmTmp Is Nothing Then
                        If Not gfrmActiveMarketWatch Is Nothing Then
                            objHandle = gfrmActiveMarketWatch.Handle
                            If objHandle.GetHashCode = frmTmp.Handle.GetHashCode Then
                            ElseIf (Not frmTmp.GetType Is GetType(frmMasters)) Then
                                frmTmp.Close()
                                e.Handled = True
                            End If
                        ElseIf (Not frmTmp.GetType Is GetType(frmMasters)) Then
                            frmTmp.Close()
                            e.Handled = True
                        End If
                    End If
                End If

            ' Every non-Escape key stores the current time in gdteLastTime before the Ctrl+F
            ' check.
            Case Else
                gdteLastTime = System.DateTime.Now
                ' The comparison binds tighter than And, so this reads as e.Control And (e.KeyCode
                ' = Keys.F). For Ctrl+F that is True And True, which opens or closes the message
                ' panel.
                If e.Control And e.KeyCode = Keys.F Then
                    fnShowHideSearchPnl()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Delegates directly to ShowHideMsgPnl, so Ctrl+F and the public toggle share the same
    ''' alternating state.
    ''' </summary>
    Public Sub fnShowHideSearchPnl()
        ShowHideMsgPnl()
    End Sub
    Private Sub CallAddMessageOnUIThread(ByVal strMsg As String)
        'Messages are not required to be called on UI thread as of now..
        AddMessages(strMsg)
    End Sub

    ''' <summary>
    ''' The first field of the first record gives the message id. Each id builds its text in its own
    ''' layout and may also send it to a child window, the limits dialog or the popup queue. Then
    ''' one shared block shows the text, beeps and may queue a popup. Any parse or conversion
    ''' failure is logged through Debug and drops the message.
    ''' </summary>
    Private Sub AddMessages(ByVal strMsg As String)
        Try
            Dim strData As String = ""
            Dim objRecordHelper As RecordSplitter.RecordHelper
            Dim intPos As Integer
            Dim intMsg As Integer
            Dim objStr As System.Text.StringBuilder
            Dim objMessageProperties As MessageProperties
            Dim strMessage As String

            objStr = New System.Text.StringBuilder
            ' The message must contain a pipe after position 0. A string with no pipe, or one
            ' whose only leading character is a pipe, is ignored without any output.
            If strMsg.IndexOf("|") > 0 Then
                objRecordHelper = New RecordSplitter.RecordHelper(strMsg)
                ' When the id field contains "Connected" and has at least 11 characters,
                ' everything after the first nine characters is parsed. For example, "Connected63"
                ' gives Substring(9, 2) = "63", so intMsg is 63. Any other field goes straight to
                ' CInt, and non-numeric text throws into the Catch.
                intPos = objRecordHelper.getField(0, 0).IndexOf("Connected")
                If intPos >= 0 And objRecordHelper.getField(0, 0).Length >= 11 Then
                    intMsg = CInt(objRecordHelper.getField(0, 0).Substring(9, objRecordHelper.getField(0, 0).Length - 9))
                Else
                    intMsg = CInt(objRecordHelper.getField(0, 0))
                End If

                ' Id 57 skips this whole chain and is handled in the Else below. There its text
                ' comes from field 3 and its colour from a second record or from keywords.
                If intMsg <> 57 Then
                    ' Id 63 from a user of any of the four listed types gets the "sender(field 3)
                    ' :text" layout. It is then sent to the client messages window and the admin
                    ' messages slot, and may also reach the limits dialog and the popup queue.
                    If intMsg = 63 AndAlso (CDbl(gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse CDbl(gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_NORMAL _
                    OrElse CDbl(gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_EMPLOYEE OrElse CDbl(gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_NRI) Then
                        ' For example, fields 2, 3 and 4 of "A", "B" and "hi" build "A(B) :hi".
                        objStr.Append(objRecordHelper.getField(0, 2))
                        objStr.Append("(")
                        objStr.Append(objRecordHelper.getField(0, 3))
                        objStr.Append(") :")
                        objStr.Append(objRecordHelper.getField(0, 4))
                        strMessage = objStr.ToString
                        If Not gfrmClientMessages Is Nothing Then
                            gfrmClientMessages.AddMessages(strMessage)
                        End If
                        ' File > Open Admin Messages (slot 0) lists it in the 59 layout it reads: id, time, exchange, segment, text.
                        If Not gfrmMessages(0) Is Nothing AndAlso Not gfrmMessages(0).IsDisposed Then
                            ' BeginInvoke runs MessageArrived on the messages window's own thread
                            ' without waiting for it. The rebuilt record puts field 3 in position
                            ' 1, leaves positions 2 and 3 empty, and puts the formatted text in
                            ' position 4. With the example above that gives "63|B|||A(B) :hi".
                            gfrmMessages(0).BeginInvoke(New MessageArrivedDelegate(AddressOf gfrmMessages(0).MessageArrived), New Object() {"63|" & objRecordHelper.getField(0, 3) & "|||" & strMessage})
                        End If
                        ' The match ignores case through UCase. When the text reports limits set,
                        ' an already open frmCMExchangeLimit is asked to query again with an empty
                        ' argument; if no such form is open, nothing happens.
                        If UCase(strMessage).IndexOf("LIMIT SET SUCCESSFULLY") >= 0 Or UCase(strMessage).IndexOf("LIMITS SET SUCCESSFULLY") >= 0 Then
                            Dim objConfirmationDialogue As frmCMExchangeLimit = GetHandleFormAlreadyOpen(GetType(frmCMExchangeLimit))
                            If Not objConfirmationDialogue Is Nothing Then
                                objConfirmationDialogue.QueryToExchange("")
                            End If
                        End If
                        ' Field 1 is converted with CDbl, so a non-numeric value throws into the
                        ' Catch. A popup is queued only when field 1 is not the employee type and
                        ' gblnShowAdminPopUp is set. The queue is created on first use, and the
                        ' display thread is started or restarted after the enqueue.
                        If CDbl(objRecordHelper.getField(0, 1)) <> Constants.UserBean.USER_TYPE_EMPLOYEE Then
                            If gblnShowAdminPopUp Then
                                InitAdminMsgQueue()
                                mobjAdminMessages.Enqueue(strMessage)
                                InitAdminMsgDisplayThread()
                            End If
                        End If
                    ElseIf intMsg = 63 AndAlso CDbl(gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
                        objStr.Append(objRecordHelper.getField(0, 2))
                        objStr.Append("(")
                        objStr.Append(objRecordHelper.getField(0, 3))
                        objStr.Append(") :")
                        objStr.Append(objRecordHelper.getField(0, 4))
                        strMessage = objStr.ToString
                        If Not gfrmAdminMessages Is Nothing Then
                            gfrmAdminMessages.AddMessages(strMessage)
                        End If
                    ElseIf intMsg = Constants.MessageIdentifiers.MESSAGE_MARKER_ALERT Then
                        objStr.Append(objRecordHelper.getField(0, 2))
                        objStr.Append("(")
                        objStr.Append(objRecordHelper.getField(0, 3))
                        objStr.Append(") :")
                        objStr.Append(objRecordHelper.getField(0, 4))
                        strMessage = objStr.ToString
                        If Not gfrmMarketAlerts Is Nothing Then
                            gfrmMarketAlerts.AddMessages(strMessage)
                        End If
                    ElseIf intMsg = 71 Then
                        If objRecordHelper.getField(0, 2) = Constants.General.EX_USE_VALUE Then

                            objStr.Append(gobjUtilityEMS.GetExchangeString(objRecordHelper.getField(0, 2)))
                            objStr.Append(" : ")
                            objStr.Append(gobjUtilityEMS.GetMarketString(objRecordHelper.getField(0, 3)))
                        Else

                            objStr.Append(objRecordHelper.getField(0, 1))
                            objStr.Append(" : ")
                            objStr.Append(gobjUtilityEMS.GetExchangeString(objRecordHelper.getField(0, 2)))
                            objStr.Append(" : ")
                            objStr.Append(gobjUtilityEMS.GetSegmentString(objRecordHelper.getField(0, 3)))

                        End If
                        objStr.Append(" : ")
                        objStr.Append(objRecordHelper.getField(0, 4))
                        strMessage = objStr.ToString

                    ElseIf strMsg.Substring(0, 2).Equals("59") Then

                        ' The 59 layout joins field 1, the exchange name, the segment name and
                        ' field 4 with single spaces.
                        objStr.Append(objRecordHelper.getField(0, 1))
                        objStr.Append(" ")
                        objStr.Append(gobjUtilityEMS.GetExchangeString(objRecordHelper.getField(0, 2)))
                        objStr.Append(" ")
                        objStr.Append(gobjUtilityEMS.GetSegmentString(objRecordHelper.getField(0, 3)))
                        objStr.Append(" ")
                        objStr.Append(objRecordHelper.getField(0, 4))
                        strMessage = objStr.ToString
                    ElseIf strMsg.Substring(0, 2).Equals("78") Then
                        ' Id 78 shows field 9 when it exists. Otherwise strMessage stays Nothing
                        ' and the display block below is skipped.
                        If objRecordHelper.getField(0, 9) IsNot Nothing Then
                            strMessage = objRecordHelper.getField(0, 9)
                        End If
                    End If
                Else
                    ' Colour properties are chosen only when colour reports are on. A second
                    ' record longer than two characters supplies them through GetMessageInfo(field
                    ' 1, CInt(field 2)), unless the text mentions CANCELLATION, in which case none
                    ' are set.
                    strMessage = objRecordHelper.getField(0, 3)
                    If gblnUSEColorReports = True Then
                        If objRecordHelper.numberOfRecords > 1 Then
                            If objRecordHelper.getRecord(1).Length > 2 Then
                                If UCase(strMessage).IndexOf("CANCELLATION") = -1 Then
                                    objMessageProperties = GetMessageInfo(objRecordHelper.getField(1, 1), CInt(objRecordHelper.getField(1, 2)))
                                End If
                            End If
                        Else
                            ' With a single record, the properties are guessed from keywords.
                            ' ORDER is tested before TRADE, and BUY/BOUGHT before SELL/SOLD. For
                            ' example, "ORDER SOLD" gives ("O", 2), and text holding ORDER, TRADE
                            ' and BUY gives ("O", 1). No match leaves the properties Nothing, so
                            ' only the font is set below.
                            If UCase(strMessage).IndexOf("ORDER") > -1 AndAlso (UCase(strMessage).IndexOf("BUY") > -1 OrElse UCase(strMessage).IndexOf("BOUGHT") > -1) Then
                                objMessageProperties = GetMessageInfo("O", 1)
                            ElseIf UCase(strMessage).IndexOf("ORDER") > -1 AndAlso (UCase(strMessage).IndexOf("SELL") > -1 OrElse UCase(strMessage).IndexOf("SOLD") > -1) Then
                                objMessageProperties = GetMessageInfo("O", 2)
                            ElseIf UCase(strMessage).IndexOf("TRADE") > -1 AndAlso (UCase(strMessage).IndexOf("BUY") > -1 OrElse UCase(strMessage).IndexOf("BOUGHT") > -1) Then
                                objMessageProperties = GetMessageInfo("T", 1)
                            ElseIf UCase(strMessage).IndexOf("TRADE") > -1 AndAlso (UCase(strMessage).IndexOf("SELL") > -1 OrElse UCase(strMessage).IndexOf("SOLD") > -1) Then
                                objMessageProperties = GetMessageInfo("T", 2)
                            End If
                        End If
                    End If
                End If

                ' Nothing or blank text is never displayed. In multi-line mode the text is
                ' appended as a new line to lbxMsgAll; in single-line mode it replaces the
                ' broadcast label. In both modes the colour or font is applied before the text is
                ' written.
                If Not strMessage Is Nothing Then
                    If strMessage.Trim <> "" Then
                        If Not gblnShowSingleLineBroadCast Then
                            If gblnUSEColorReports Then
                                If Not objMessageProperties Is Nothing Then
                                    SetTextColor(lbxMsgAll, objMessageProperties, False)
                                Else
                                    Call SetFontOnly(lbxMsgAll, False)
                                End If
                            End If
                            AddLineToRichTextBox(lbxMsgAll, strMessage & vbCrLf)
                        Else
                            If gblnUSEColorReports Then
                                If Not objMessageProperties Is Nothing Then
                                    SetTextColor(lblBroadcast, objMessageProperties, True)
                                Else
                                    SetFontOnly(lblBroadcast, True)
                                End If
                            Else
                                ' Without colour reports, the single-line label is always forced
                                ' to white text on black.
                                lblBroadcast.BackColor = Color.Black
                                lblBroadcast.ForeColor = Color.White
                            End If
                            SetTextToUIControl(lblBroadcast, strMessage)
                        End If
                        ' The beep applies to every displayed message of any id whenever
                        ' gblnBeepOnTrade is set, not only to trades.
                        If gblnBeepOnTrade Then
                            modMDI.Beep(700, 150)
                        End If

                        ' Any non-57 message whose second record (longer than two characters) has
                        ' field 1 equal to "P" is also queued for a popup. An id 63 message can
                        ' therefore be enqueued both here and in its own branch above.
                        If intMsg <> 57 Then
                            If objRecordHelper.numberOfRecords > 1 Then
                                If objRecordHelper.getRecord(1).Length > 2 Then
                                    If StrComp(objRecordHelper.getField(1, 1).Trim.ToString, "P".Trim.ToUpper) = 0 Then
                                        InitAdminMsgQueue()
                                        mobjAdminMessages.Enqueue(strMessage)
                                        InitAdminMsgDisplayThread()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            strMessage = Nothing
            objStr = Nothing
            objRecordHelper = Nothing
        Catch ex As Exception
            ' Logs the raw message, when it is not blank, before the exception text, so a failed
            ' id or field conversion can be traced back to its input.
            If Not strMsg Is Nothing AndAlso strMsg.Trim <> "" Then
                Debug.WriteLine("Error in AddMessages : Message = " & strMsg.Trim)
            End If
            Debug.WriteLine("Error in AddMessages : Exception = " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The queue is created on first use and then replaced by its synchronized wrapper. This lets
    ''' callers here and the ShowMessageBox thread share it; later calls keep the same instance.
    ''' </summary>
    Private Sub InitAdminMsgQueue()
        If Me.mobjAdminMessages Is Nothing Then
            mobjAdminMessages = New Queue
            mobjAdminMessages = Queue.Synchronized(mobjAdminMessages)
        End If
    End Sub

    ''' <summary>
    ''' The ShowMessageBox thread is created and started on first use. If that thread has since
    ''' finished, it is replaced by a fresh one, while a live thread is reused, so at most one
    ''' display thread runs.
    ''' </summary>
    Private Sub InitAdminMsgDisplayThread()
        If Me.mobjAdminMessagesThread Is Nothing Then
            mobjAdminMessagesThread = New System.Threading.Thread(AddressOf ShowMessageBox)
            mobjAdminMessagesThread.Name = "ShowMessageBox"
            mobjAdminMessagesThread.Start()
        End If
        If mobjAdminMessagesThread.IsAlive = False Then
            mobjAdminMessagesThread.Abort()
            mobjAdminMessagesThread = Nothing
            mobjAdminMessagesThread = New System.Threading.Thread(AddressOf ShowMessageBox)
            mobjAdminMessagesThread.Name = "ShowMessageBox"
            mobjAdminMessagesThread.Start()
        End If
    End Sub

    ''' <summary>
    ''' Items are read from the 1-based Collection in order. In multi-line mode each non-blank item
    ''' is appended with a leading CrLf, unlike AddMessages, which adds a trailing one. In
    ''' single-line mode each item overwrites the label, so only the last one stays visible, and it
    ''' beeps once per item, blank items included.
    ''' </summary>
    Public Sub AddMessagesFromLdb(ByVal pobjMessages As Microsoft.VisualBasic.Collection, ByVal pobjMessageProperties As MessageProperties)
        Dim i As Integer
        Dim strMessage As String

        For i = 1 To pobjMessages.Count
            strMessage = pobjMessages.Item(i)
            If Not gblnShowSingleLineBroadCast Then
                If Not strMessage Is Nothing Then
                    If strMessage.Trim <> "" Then
                        If gblnUSEColorReports Then
                            SetTextColor(lbxMsgAll, pobjMessageProperties, False)
                        End If
                        AddLineToRichTextBox(lbxMsgAll, ControlChars.CrLf & strMessage)
                    End If
                End If
            Else
                ' In single-line mode with colour reports on, the label is reset to the form's
                ' back colour with black text rather than using pobjMessageProperties.
                If gblnUSEColorReports Then
                    lblBroadcast.BackColor = Me.BackColor
                    lblBroadcast.ForeColor = Color.Black
                End If
                SetTextToUIControl(lblBroadcast, strMessage)
                If gblnBeepOnTrade Then
                    modMDI.Beep(700, 150)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Behaves like the MessageProperties overload, except that blank or Nothing items are skipped
    ''' in both modes. The label's Text is also set directly instead of through SetTextToUIControl.
    ''' Any failure is written to Debug and stops the remaining items.
    ''' </summary>
    Public Sub AddMessagesFromLdb(ByVal pobjMessages As Microsoft.VisualBasic.Collection, ByVal pstrColor() As String)
        Try
            Dim i As Integer
            Dim strMessage As String
            For i = 1 To pobjMessages.Count
                strMessage = pobjMessages.Item(i)
                If Not strMessage Is Nothing Then
                    If strMessage.Trim <> "" Then
                        If Not gblnShowSingleLineBroadCast Then
                            If gblnUSEColorReports Then
                                SetTextColor(lbxMsgAll, pstrColor, False)
                            End If
                            AddLineToRichTextBox(lbxMsgAll, ControlChars.CrLf & strMessage)
                        Else
                            If gblnUSEColorReports Then
                                lblBroadcast.BackColor = Me.BackColor
                                lblBroadcast.ForeColor = Color.Black
                            End If
                            lblBroadcast.Text = strMessage
                            If gblnBeepOnTrade Then
                                modMDI.Beep(700, 150)
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Debug.WriteLine("Error in AddMessagessFromLDB" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A single message always goes to lbxMsgAll, whatever gblnShowSingleLineBroadCast says.
    ''' pstrColor defaults to Nothing and is passed to SetTextColor as it is.
    ''' </summary>
    Public Sub AddMessagesFromLdb(ByVal pstrOrderTradeMessage As String, Optional ByVal pstrColor() As String = Nothing)
        If Not pstrOrderTradeMessage Is Nothing Then
            If pstrOrderTradeMessage.Trim <> "" Then
                If gblnUSEColorReports Then
                    SetTextColor(lbxMsgAll, pstrColor, False)
                End If
                AddLineToRichTextBox(lbxMsgAll, ControlChars.CrLf & pstrOrderTradeMessage)
                If gblnBeepOnTrade Then
                    modMDI.Beep(700, 150)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each call re-wraps the four backing queues in new synchronized wrappers before any worker
    ''' starts, because the workers poll these fields. For each of the four workers, any existing
    ''' thread is aborted and replaced, so calling this again restarts all of them. Only the book
    ''' and net-position refresh threads get AboveNormal priority.
    ''' </summary>
    Private Sub startRefreshThread()
        Me.mstrRefreshData = Queue.Synchronized(Me.mstrWrapperQueue)
        Me.mstrNetPositionRefreshData = Queue.Synchronized(Me.mstrNetPositionWrapperQueue)
        Me.mstrNetPositionInsertData = Queue.Synchronized(Me.mstrNetPositionInsertWrapperQueue)
        Me.mstrMTMToolbarRefreshData = Queue.Synchronized(Me.mstrMTMToolBarWrapperQue)
        If mRefreshThread IsNot Nothing Then
            mRefreshThread.Abort()
            mRefreshThread = Nothing
        End If
        Me.mRefreshThread = New Threading.Thread(AddressOf processRefreshData)
        Me.mRefreshThread.Name = "Book Refresh Thread"
        Me.mRefreshThread.Priority = Threading.ThreadPriority.AboveNormal
        Me.mRefreshThread.Start()
        If mNetPositionRefreshThread IsNot Nothing Then
            mNetPositionRefreshThread.Abort()
            mNetPositionRefreshThread = Nothing
        End If
        Me.mNetPositionRefreshThread = New Threading.Thread(AddressOf processNetPositionRefreshData)
        Me.mNetPositionRefreshThread.Name = "Net Position Book Refresh Thread"
        Me.mNetPositionRefreshThread.Priority = Threading.ThreadPriority.AboveNormal
        Me.mNetPositionRefreshThread.Start()

        If mNetPositionInsertThread IsNot Nothing Then
            mNetPositionInsertThread.Abort()
            mNetPositionInsertThread = Nothing
        End If
        Me.mNetPositionInsertThread = New Threading.Thread(AddressOf processNetpositionInsertData)
        Me.mNetPositionInsertThread.Name = "Net position insert thread"
        Me.mNetPositionInsertThread.Start()

        If mMTMToolBarRefreshThread IsNot Nothing Then
            mMTMToolBarRefreshThread.Abort()
            mMTMToolBarRefreshThread = Nothing
        End If
        mMTMToolBarRefreshThread = New Threading.Thread(AddressOf processOnlineMTMRefreshData)
        mMTMToolBarRefreshThread.Name = "Online MTM Refresh thread"
        mMTMToolBarRefreshThread.Start()
    End Sub

    ''' <summary>
    ''' Wraps the insert backing queue and restarts ManageInsertData the same way, aborting any
    ''' earlier insert thread first.
    ''' </summary>
    Private Sub startInsertThread()
        Me.mstrInsertData = Queue.Synchronized(Me.mstrWrapperInsertQueue)
        If mInsertThread IsNot Nothing Then
            mInsertThread.Abort()
            mInsertThread = Nothing
        End If
        mInsertThread = New Threading.Thread(AddressOf ManageInsertData)
        mInsertThread.Name = "Insert Thread"
        mInsertThread.Start()
    End Sub

    ''' <summary>
    ''' Drains the whole book refresh queue on each pass, then sleeps 5 ms; the other workers sleep
    ''' 50 ms. An exception abandons only the rest of that pass, and the loop resumes on the next
    ''' one. Each record is parsed into the mobjRefreshHelper field and handed to RefreshBookData.
    ''' </summary>
    Private Sub processRefreshData()
        Dim strRecord As String
        Try
            While gblnMDIClosing = False
                Try
                    If Me.mstrRefreshData IsNot Nothing Then
                        While Me.mstrRefreshData.Count > 0
                            strRecord = mstrRefreshData.Dequeue
                            mobjRefreshHelper = New RecordSplitter.RecordHelper(strRecord)
                            RefreshBookData(mobjRefreshHelper)
                            strRecord = ""
                            mobjRefreshHelper = Nothing
                        End While
                    End If
                Catch ex As Exception
                End Try
                System.Threading.Thread.Sleep(5)
            End While
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Consumes records queued by addDataIntoNetPosInsertQue. Each raw record is passed to
    ''' insertDataIntoTables along with its first field, for example "N" for a record starting with
    ''' "N|".
    ''' </summary>
    Private Sub processNetpositionInsertData()
        Dim strRecord As String
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Try
            While gblnMDIClosing = False
                Try
                    If Me.mstrNetPositionInsertData IsNot Nothing Then
                        While mstrNetPositionInsertData.Count > 0
                            strRecord = mstrNetPositionInsertData.Dequeue
                            objRecordHelper = New RecordSplitter.RecordHelper(strRecord)
                            insertDataIntoTables(strRecord, objRecordHelper.getField(0, 0))
                            strRecord = ""
                            objRecordHelper = Nothing
                        End While
                    End If
                Catch ex As Exception
                End Try
                Threading.Thread.Sleep(50)
            End While
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fields 4, 7 and 3 sit in the same positions that the net-position path passes to
    ''' GetRefreshData as user id, token and exchange. Here they go to RefreshOnlineMTMPL together
    ''' with the raw record.
    ''' </summary>
    Private Sub processOnlineMTMRefreshData()
        Dim strRecord As String
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Try
            While gblnMDIClosing = False
                Try
                    If Me.mstrMTMToolbarRefreshData IsNot Nothing Then
                        While mstrMTMToolbarRefreshData.Count > 0
                            strRecord = mstrMTMToolbarRefreshData.Dequeue
                            objRecordHelper = New RecordSplitter.RecordHelper(strRecord)
                            RefreshOnlineMTMPL(objRecordHelper.getField(0, 4), objRecordHelper.getField(0, 7), objRecordHelper.getField(0, 3), strRecord)
                            objRecordHelper = Nothing
                        End While
                    End If
                Catch ex As Exception
                End Try
                Threading.Thread.Sleep(50)
            End While
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Errors are swallowed, including the null reference raised when this is called before
    ''' startRefreshThread has assigned the queue; in that case the record is lost.
    ''' </summary>
    Public Sub addDataIntoNetPosInsertQue(ByVal pstrData As String)
        Try
            mstrNetPositionInsertData.Enqueue(pstrData)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A record with more than one part is a merge message. If its second part starts with "N",
    ''' GetRefreshData("N") runs at once; otherwise the record goes to the insert queue. A
    ''' single-part record is queued for insert only when gblnLDBSelf or gblnLDBAll is set.
    ''' Separately, every record is copied to the MTM queue while gblnOnlineMTMPL is set.
    ''' </summary>
    Private Sub processNetPositionRefreshData()
        Dim strRecord As String
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Try
            While gblnMDIClosing = False
                Try
                    If Me.mstrNetPositionRefreshData IsNot Nothing Then
                        While Me.mstrNetPositionRefreshData.Count > 0
                            ' The per-record Try logs and skips one bad record, and the queue
                            ' keeps draining in the same pass.
                            Try
                                strRecord = Me.mstrNetPositionRefreshData.Dequeue
                                objRecordHelper = New RecordSplitter.RecordHelper(strRecord)
                                If objRecordHelper.numberOfRecords > 1 Then 'Net Position Merge message
                                    If StrComp(objRecordHelper.getField(1, 0), "N") = 0 Then
                                        GetRefreshData("N", objRecordHelper.getField(0, 4), objRecordHelper.getField(0, 7), objRecordHelper.getField(0, 3), "", "", "", "", objRecordHelper, strRecord)
                                    Else
                                        addDataIntoNetPosInsertQue(strRecord)
                                    End If
                                ElseIf gblnLDBSelf OrElse gblnLDBAll Then
                                    addDataIntoNetPosInsertQue(strRecord)
                                End If
                                If gblnOnlineMTMPL Then
                                    mstrMTMToolbarRefreshData.Enqueue(strRecord)
                                End If
                                strRecord = ""
                                objRecordHelper = Nothing
                            Catch ex As Exception
                                Debug.WriteLine("Error msg deque " & strRecord & ex.Message)
                            End Try
                        End While
                    End If
                Catch ex As Exception
                End Try
                Threading.Thread.Sleep(50)
            End While
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This loop has no per-pass Try. Any exception, such as a trimmed record shorter than two
    ''' characters, leaves the While, and the thread ends until startInsertThread is called again.
    ''' </summary>
    Private Sub ManageInsertData()
        Dim strRecord As String
        Try
            While gblnMDIClosing = False
                If Me.mstrInsertData IsNot Nothing Then
                    While mstrInsertData.Count > 0
                        strRecord = mstrInsertData.Dequeue
                        ' The table key is the first two characters of the trimmed record, for
                        ' example "59" for "59|...".
                        insertDataIntoTables(strRecord, strRecord.Trim.Substring(0, 2))
                        strRecord = ""
                    End While
                End If
                System.Threading.Thread.Sleep(50)
            End While
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless book refresh on broadcast or one of the LDB flags is set. The type is
    ''' trimmed and upper-cased, so " n" is treated as "N". "N" first fetches net positions and "E"
    ''' the exercise list. RefreshBooksInMaster then runs for every type with all the arguments
    ''' unchanged.
    ''' </summary>
    Private Sub GetRefreshData(ByVal pstrType As String, Optional ByVal pstrUsid As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrMkt As String = "", Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing, Optional ByVal pstrData As String = "")
        Try
            If gblnRefreshBooksOnBroadcast OrElse gblnLDBSelf OrElse gblnLDBAll Then
                Dim strType As String = pstrType.Trim.ToUpper
                If StrComp(strType, "N") = 0 Then
                    GetNetPosition(pstrUsid, pstrToken, pstrExch, pobjRecordHelper, pstrData)
                ElseIf StrComp(strType, "E") = 0 Then
                    Me.GetExerciseList()
                Else
                    'Do nothing for now
                End If
                Me.RefreshBooksInMaster(pstrType, pstrUsid, pstrToken, pstrExch, pstrMkt, pstrOrdNum, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper, pstrData)
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in GetRefreshData" & ex.Message)
        End Try
    End Sub
#End Region

#Region "Controls.."
#End Region

End Class 'End of frmMDI Class
