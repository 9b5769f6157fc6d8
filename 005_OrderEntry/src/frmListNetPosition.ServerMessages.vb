' Part of the net position list form: it reads app settings to decide square-off button visibility
' and check-box refresh, maps the report type text to a view id, and answers key-map value
' requests from the selected list row. It also subscribes and unsubscribes the selected positions'
' tokens with OPENMBP and CLOSEMBP messages. Keys take the form token^exchange^market, and keys
' that a visible market-by-price window shows or that the online MTM window holds are skipped.
' Keys it sends go into mobjTokenColl, which SendCloseMessage later reads, sends and clears.
' UpdateMTM passes broadcast messages starting with "60" to RefreshMTM on the form's thread.
Option Strict Off
Option Explicit On 
Imports System.Text
Imports GUI
Imports KeyMaps
Imports KeyMaps.KeyMapConstants
Imports SearchControl
Imports Constants.General

Partial Public Class frmListNetPosition
	Inherits cmpForm
    Implements IBaseForm

#Region " windows form variable declarations"
#End Region

#Region " windows form routine declarations "
#Region " windows form routine declarations "

    ''' <summary>
    ''' Copies every column into a MyColumnHeader inside a throwaway ListView and hands back that
    ''' copy's collection through the ByRef parameter. A copied column with zero width gets its
    ''' width from mintOriginalColumnWidths by column index. For example, a hidden column 3 with a
    ''' stored width of 120 comes back 120 wide, while the live column stays 0. If anything throws
    ''' before the assignment, the catch swallows it and pobjColHeader keeps whatever it held on
    ''' entry.
    ''' </summary>
    Public Sub GenerateColumnProperties(ByRef pobjColHeader As System.Windows.Forms.ListView.ColumnHeaderCollection)
        Dim objHeader As ColumnHeader
        Dim objListView As New ListView
        Try
            'clone the listview to another listview so that the actual listview does not loose the column indexes 
            For Each objHeader In Me.ctlInheritedList.Columns
                objListView.Columns.Add(New MyColumnHeader(objHeader))
            Next
            For Each objHeader In objListView.Columns
                ' mintOriginalColumnWidths is indexed by column Index. A stored width of 0 or less
                ' leaves the zero width as it is.
                If objHeader.Width = 0 AndAlso Me.mintOriginalColumnWidths(objHeader.Index) > 0 Then
                    objHeader.Width = Me.mintOriginalColumnWidths(objHeader.Index)
                End If
            Next

            'store the actual column properties in the out parameter.
            pobjColHeader = objListView.Columns
            ' Debug output only; it has no effect on the returned columns.
            For Each objHeader In objListView.Columns
                Debug.WriteLine(objHeader.Text & " : " & objHeader.Width)
            Next
        Catch ex As Exception

        End Try
    End Sub


    'changes done for [1022]---------------(start)-----------------
    Private Sub SetSquareOffButtonVisibility()
        ' Can only hide btnSquareOff and btnSquareoffAll, never show them, and btnPartialSquareOff
        ' is left alone. If the SquareOff key is missing or not a Boolean, GetValue throws before
        ' the clearing-member check runs, so that check is skipped and only the debug line is
        ' written.
        Dim lobjAppSettingReader As New Configuration.AppSettingsReader
        Try
            If CBool(lobjAppSettingReader.GetValue("SquareOff", GetType(System.Boolean))) = False Then
                Me.btnSquareOff.Visible = False
                Me.btnSquareoffAll.Visible = False
            End If
            'changes for if user is a clearing member then not to allow a ALL or partial square off
            If gblnDisallowSquareOFFForClearingMember Then
                Me.btnSquareOff.Visible = False
                Me.btnSquareoffAll.Visible = False
            End If
        Catch ex As Exception
            Debug.WriteLine("ListNetPosition.SetSquareOffButtonVisibility : " & ex.Message)
        Finally
            lobjAppSettingReader = Nothing
        End Try
    End Sub
    'changes done for [1022]---------------(end)-----------------


    Private Sub SetRefreshOnCheckBoxClick()
        Dim lobjAppSettingReader As New Configuration.AppSettingsReader
        Try
            ' The flag is True only when the setting reads True. A missing or unreadable key lands
            ' in the catch and leaves it False.
            If CBool(lobjAppSettingReader.GetValue("RefreshNetPosOnCheckBoxClick", GetType(System.Boolean))) = True Then
                Me.mblnRefreshNetPosOnCheckBoxClick = True
            Else
                Me.mblnRefreshNetPosOnCheckBoxClick = False
            End If
        Catch ex As Exception
            Me.mblnRefreshNetPosOnCheckBoxClick = False
            Debug.WriteLine("ListNetPosition. : " & ex.Message)
        Finally
            lobjAppSettingReader = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Compares the combo text in upper case, so "client summary" and "Client Summary" both pick
    ''' the client-wise view id. Empty or unrecognised text falls back to the detailed view id, the
    ''' same as "Detailed".
    ''' </summary>
    Private Function GetRecordTypeFilter() As String
        Dim strKey As String
        strKey = Me.cboReportType.Text.ToUpper
        If strKey = "Detailed".ToUpper Then
            Return VIEW_VVNETPOSITON_ID
        Else
            If strKey = "Client Summary".ToUpper Then
                Return VIEW_VVCLIENTWISENETPOSITION_ID
            Else
                If strKey = "Script Summary".ToUpper Then
                    Return VIEW_VVSCRIPTWISENETPOSITION_ID
                Else
                    Return VIEW_VVNETPOSITON_ID
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Method to get value 
    ''' </summary>
    ''' <param name="pstrName">  key map name</param>
    ''' <returns>Column name</returns>
    ''' <remarks></remarks>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        ' Resolves the key-map name through the base GetValue into a FormColumnMap. With no key
        ' map controller, or no map for the name, nothing is looked up and Nothing is returned.
        ' Errors are logged and also yield Nothing.
        Dim lobjColumnMap As FormColumnMap = Nothing
        Dim lobjValue As Object = Nothing
        Dim strColName As String = ""
        Dim blnColumInfoFound As Boolean = False
        Dim strExcahngeID As String
        Dim strMarketID As String
        Dim strToken As String
        Dim strKey As String
        Try
            If Not pstrName Is Nothing AndAlso pstrName.Trim.Length > 0 Then

                If Not gobjKeyMapController Is Nothing Then
                    lobjColumnMap = CType(MyBase.GetValue(pstrName, ""), FormColumnMap)
                    If Not lobjColumnMap Is Nothing Then
                        strColName = lobjColumnMap.ActualColumnName
                        blnColumInfoFound = True
                    End If
                End If

                If blnColumInfoFound = True Then
                    ' The name is trimmed and upper-cased before it is matched against the
                    ' constants.
                    Select Case pstrName.Trim().ToUpper()

                        ' KEY gets its value only when KEY itself has a column map, because of the
                        ' check above. It then calls this method again for TOKEN, EXCHANGE and
                        ' MARKET, each read from the selected row.
                        Case KEY
                            strToken = GetValue(TOKEN)
                            strExcahngeID = GetValue(EXCHANGE)
                            strMarketID = GetValue(MARKET)

                            ' All three parts must be non-blank, otherwise the result is Nothing.
                            ' For example, token "T1", exchange "E1" and market "M1" give
                            ' "T1^E1^M1", the same layout the subscription methods build.
                            If Not strToken Is Nothing AndAlso strToken.Trim.Length > 0 AndAlso Not strExcahngeID Is Nothing AndAlso _
                                    strExcahngeID.Trim.Length > 0 AndAlso Not strMarketID Is Nothing AndAlso strMarketID.Trim.Length > 0 Then

                                strKey = strToken & "^" & strExcahngeID & "^" & strMarketID

                                lobjValue = strKey
                            End If
                        Case Else
                            ' Any other name returns the selected row's value in the mapped
                            ' column.
                            lobjValue = Me.ctlInheritedList.GetSelectedValue(strColName)
                    End Select
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in frmListNetPosition.GetValue : " & ex.Message)
        End Try
        Return lobjValue


    End Function
    ''' <summary>
    ''' Selects the first row and treats the last row as a totals row. The record count excludes it,
    ''' and the Net MTM+PL text is read from it.
    ''' </summary>
    Private Sub FetchStatusData()
        Try
            If Me.ctlInheritedList.Items.Count > 0 Then
                Me.ctlInheritedList.Items(0).Selected = True
                Me.sbpTotal.Text = "Total Records= " & CStr(Me.ctlInheritedList.Items.Count - 1)
                ' If PROFITLOSS has no column map, this cast throws and the empty catch exits, so
                ' the Net MTM panel keeps its old text.
                Dim indx As Integer = Me.ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.PROFITLOSS, ""), KeyMaps.FormColumnMap).ActualColumnName)
                ' MTMPL is looked up by the constant itself rather than through the key map. An
                ' index below 0 leaves the panel unchanged.
                Dim netMTMindx As Integer = Me.ctlInheritedList.GetColumnIndex(KeyMapConstants.MTMPL)
                If netMTMindx >= 0 Then
                    Me.sbpNetMTM.Text = "Net MTM+PL =" & Me.ctlInheritedList.Items(Me.ctlInheritedList.Items.Count - 1).SubItems(netMTMindx).Text
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmListNetPosition_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Records this form by name as the active popup window on every activation.
        gstrActivePopupWin = "frmListNetPosition"
        'When starting a new session, blank bank off id is to be set as default otherwise the old id is displayed
        If gblnSetBlankBankOfficeId = True Then
            ' Clears the selected account so an earlier session's back-office id is not shown.
            Me.scNetPosition.SelectedAccount = ""
        End If
        ' This runs on every activation and sets all three square-off buttons from this flag.
        ' Shown, they are hidden again where SetSquareOffButtonVisibility hides them at load (the
        ' SquareOff setting, a clearing member barred from square-off).
        If gblnShowSquareOffInNetPosition = False Then
            Me.btnPartialSquareOff.Visible = False
            Me.btnSquareOff.Visible = False
            Me.btnSquareoffAll.Visible = False
        Else
            Me.btnPartialSquareOff.Visible = True
            Me.btnSquareOff.Visible = True
            Me.btnSquareoffAll.Visible = True
            SetSquareOffButtonVisibility()
        End If
        ' Returns focus to the list each time the form is activated.
        Me.ctlInheritedList.Focus()

    End Sub

    ''' <summary>
    ''' Returns the mobjTokenColl list itself, not a copy. It is Nothing until a subscription method
    ''' creates it, and Nothing again after SendCloseMessage.
    ''' </summary>
    Public ReadOnly Property TokenColl() As ArrayList
        Get
            Return mobjTokenColl
        End Get
    End Property

    ''' <summary>
    ''' Builds keys from the selected rows and sends one OPENMBP message holding only the keys not
    ''' yet subscribed, each followed by "~". It also rebuilds mobjRefreshTokenColl with every
    ''' qualifying key from this pass.
    ''' </summary>
    Private Sub SendOpenMessage()
        Dim objNewAL As ArrayList
        Dim aryMBPTokens() As String
        Dim aryMBPDetails() As String
        Try
            Dim strTokenKey As String
            Dim strFirstKey As String
            Dim strSecondKey As String
            Dim sbBuffer As New StringBuilder
            Dim aryExchange() As String
            Dim aryToken() As String
            Dim aryMarket() As String
            Dim aryCFQty() As String
            Dim arySegment() As String
            Dim aryBFQty() As String
            Dim intCount As Integer

            strFirstKey = ""
            strSecondKey = ""

            ' Takes the market-by-price window's TokenString, splits it on "~" and then on "|".
            ' The key is built from field 2, the exchange id derived from field 4, and field 0, in
            ' the token^exchange^market order. At most the first two entries are used, and keys
            ' equal to these are not subscribed here.
            If Not gfrmMarketByPrice Is Nothing AndAlso gfrmMarketByPrice.Visible Then
                aryMBPTokens = gfrmMarketByPrice.TokenString.Split(CType("~", Char))
                aryMBPDetails = aryMBPTokens(0).Split(CType("|", Char))
                strFirstKey = aryMBPDetails(2) & "^" & gobjUtilityEMS.GetExchangeId(aryMBPDetails(4)) & "^" & aryMBPDetails(0)

                If aryMBPTokens.Length = 2 Then
                    aryMBPDetails = aryMBPTokens(1).Split(CType("|", Char))
                    strSecondKey = aryMBPDetails(2) & "^" & gobjUtilityEMS.GetExchangeId(aryMBPDetails(4)) & "^" & aryMBPDetails(0)
                End If
                aryMBPDetails = Nothing
                aryMBPTokens = Nothing
            End If

            ' objNewAL stays Nothing unless online MTM is on and that window has a token
            ' collection. A Nothing value means no keys are excluded on its account.
            If gblnOnlineMTMPL AndAlso Not gfrmOnlineMTMPL Is Nothing AndAlso Not gfrmOnlineMTMPL.TokenColl Is Nothing Then
                objNewAL = gfrmOnlineMTMPL.TokenColl
            End If

            ' These arrays run in parallel, so index i is the same selected row in each. Segment
            ' is read by a literal column name rather than through the key map.
            aryExchange = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(EXCHANGE, ""), FormColumnMap).ActualColumnName)
            aryMarket = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(MARKET, ""), FormColumnMap).ActualColumnName)
            aryToken = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(TOKEN, ""), FormColumnMap).ActualColumnName)
            aryCFQty = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(CFQTY, ""), FormColumnMap).ActualColumnName)
            arySegment = ctlInheritedList.GetAllTheSelectedValues("segment")
            aryBFQty = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(BFQTY, ""), FormColumnMap).ActualColumnName)

            ' A Nothing first exchange, market or token means no usable selection. The method
            ' returns before either collection is created or cleared.
            If aryExchange(0) Is Nothing OrElse aryMarket(0) Is Nothing OrElse aryToken(0) Is Nothing Then
                Exit Sub
            End If

            If mobjTokenColl Is Nothing Then
                mobjTokenColl = New ArrayList
            End If

            ' Cleared on every pass so it ends up holding only this selection's qualifying keys,
            ' whether they were subscribed now or earlier.
            If mobjRefreshTokenColl Is Nothing Then
                mobjRefreshTokenColl = New ArrayList
            Else
                mobjRefreshTokenColl.Clear()
            End If

            'Loop through and send OpenMBP message to the server. Add the token to TokenCollection. 
            For intCount = 0 To aryExchange.Length - 1
                ' Only rows with a non-zero carried-forward quantity and a zero brought-forward
                ' quantity qualify. A blank or non-numeric quantity leaves the row out.
                If aryExchange(intCount).Trim().Length > 0 AndAlso aryMarket(intCount).Trim.Length > 0 AndAlso _
                        aryToken(intCount).Trim.Length > 0 AndAlso IsNumeric(aryCFQty(intCount)) AndAlso CDbl(aryCFQty(intCount)) <> 0.0R AndAlso _
                        IsNumeric(aryBFQty(intCount)) AndAlso CDbl(aryBFQty(intCount)) = 0.0R AndAlso arySegment(intCount).Trim().Length > 0 Then

                    ' For example, token T1 on exchange E1 and market M1 gives "T1^E1^M1".
                    strTokenKey = aryToken(intCount) & "^" & aryExchange(intCount) & "^" & aryMarket(intCount)
                    mobjRefreshTokenColl.Add(strTokenKey)

                    If strTokenKey <> strFirstKey AndAlso strTokenKey <> strSecondKey Then
                        ' Two selected rows with the same key are sent once: the first adds the
                        ' key, and the second finds it already in mobjTokenColl.
                        If Not mobjTokenColl.Contains(strTokenKey) Then
                            If Not objNewAL Is Nothing AndAlso objNewAL.Contains(strTokenKey) Then
                                'already subscribed by the online MTM window
                            Else
                                mobjTokenColl.Add(strTokenKey)
                                sbBuffer.Append(strTokenKey & "~")
                            End If
                        End If
                    End If

                End If
                ForceDoEvent()
            Next intCount

            'release the variables
            aryExchange = Nothing
            aryMarket = Nothing
            aryToken = Nothing
            aryCFQty = Nothing
            arySegment = Nothing
            aryBFQty = Nothing

            ' Nothing is sent when every qualifying key was excluded or already subscribed.
            If mobjTokenColl.Count > 0 AndAlso sbBuffer.Length > 0 Then
                sendMsgForBroadCast(sbBuffer.ToString)
                sbBuffer.Length = 0
                sbBuffer = Nothing
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while sending OpenMBP message from netposition " & ex.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Subscribes one given key. Unlike SendOpenMessage, it skips only keys shown by the
    ''' market-by-price window or held by the online MTM window. An excluded key is added to neither
    ''' list. Otherwise the key is added to each list only if absent, and the message is sent even
    ''' when the key was already in mobjTokenColl. mobjRefreshTokenColl is appended to, not cleared.
    ''' Errors are swallowed silently.
    ''' </summary>
    Private Sub SendOpenMsgForNewRecord(ByVal pstrKey As String)
        Dim objNewAL As ArrayList
        Dim aryMBPTokens() As String
        Dim aryMBPDetails() As String
        Try
            Dim strTokenKey As String = ""
            Dim strFirstKey As String = ""
            Dim strSecondKey As String = ""

            If Not gfrmMarketByPrice Is Nothing AndAlso gfrmMarketByPrice.Visible Then
                aryMBPTokens = gfrmMarketByPrice.TokenString.Split(CType("~", Char))
                aryMBPDetails = aryMBPTokens(0).Split(CType("|", Char))
                strFirstKey = aryMBPDetails(2) & "^" & gobjUtilityEMS.GetExchangeId(aryMBPDetails(4)) & "^" & aryMBPDetails(0)

                If aryMBPTokens.Length = 2 Then
                    aryMBPDetails = aryMBPTokens(1).Split(CType("|", Char))
                    strSecondKey = aryMBPDetails(2) & "^" & gobjUtilityEMS.GetExchangeId(aryMBPDetails(4)) & "^" & aryMBPDetails(0)
                End If
                aryMBPDetails = Nothing
                aryMBPTokens = Nothing
            End If

            If gblnOnlineMTMPL AndAlso Not gfrmOnlineMTMPL Is Nothing AndAlso Not gfrmOnlineMTMPL.TokenColl Is Nothing Then
                objNewAL = gfrmOnlineMTMPL.TokenColl
            End If

            If mobjTokenColl Is Nothing Then
                mobjTokenColl = New ArrayList
            End If

            If mobjRefreshTokenColl Is Nothing Then
                mobjRefreshTokenColl = New ArrayList
            End If

            strTokenKey = pstrKey

            If strTokenKey <> strFirstKey AndAlso strTokenKey <> strSecondKey Then

                If objNewAL Is Nothing OrElse Not objNewAL.Contains(strTokenKey) Then
                    If Not mobjTokenColl.Contains(strTokenKey) Then
                        mobjTokenColl.Add(strTokenKey)
                    End If
                    If Not mobjRefreshTokenColl.Contains(strTokenKey) Then
                        mobjRefreshTokenColl.Add(strTokenKey)
                    End If
                    sendMsgForBroadCast(strTokenKey)
                End If
            End If
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Wraps the "~"-separated key list as OPENMBP|user id|login key|list. Over HTTP it goes
    ''' through SendMSGOverHTTP. Otherwise a broadcast mode of exactly "UDP" or "MULTICAST" uses the
    ''' heartbeat socket, and any other mode uses the receive socket. If the chosen socket is
    ''' Nothing, nothing is sent and no error is raised.
    ''' </summary>
    Private Sub sendMsgForBroadCast(ByVal pstrTokenlist As String)
        Try
            Dim strTotalMsg As String
            strTotalMsg = "OPENMBP|" & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & pstrTokenlist

            If gblnConnectOnHTTP = False Then
                If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                    If Not gobjHBSocket Is Nothing Then
                        gobjHBSocket.send(strTotalMsg)
                    End If
                Else
                    If Not gobjReceiveSocket Is Nothing Then
                        gobjReceiveSocket.send(strTotalMsg)
                    End If
                End If
            Else
                SendMSGOverHTTP(strTotalMsg)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns an OPENMBP message listing every key in mobjTokenColl, not just new ones. It returns
    ''' "" when the list is Nothing or empty. If an exception occurs, the function falls through and
    ''' returns Nothing.
    ''' </summary>
    Public Function GetMessageString() As String
        Try
            If Not mobjTokenColl Is Nothing AndAlso mobjTokenColl.Count > 0 Then
                Dim strBuffer As New StringBuilder
                Dim intCount As Integer
                For intCount = 0 To mobjTokenColl.Count - 1
                    strBuffer.Append(mobjTokenColl(intCount) & "~")
                Next intCount
                Return "OPENMBP|" & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strBuffer.ToString
            Else
                Return ""
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Unsubscribes the keys this form opened, then clears both token lists and sets them to
    ''' Nothing, so the next open starts fresh. It does nothing when mobjTokenColl is Nothing or
    ''' empty. The message is sent even when every key was excluded, in which case the list part is
    ''' empty.
    ''' </summary>
    Public Sub SendCloseMessage()
        Dim objNewAL As ArrayList
        Dim aryMBPTokens() As String
        Dim aryMBPDetails() As String
        Try
            If Not mobjTokenColl Is Nothing AndAlso mobjTokenColl.Count > 0 Then

                Dim strFirstKey As String
                Dim strSecondKey As String

                strFirstKey = ""
                strSecondKey = ""

                If Not gfrmMarketByPrice Is Nothing AndAlso gfrmMarketByPrice.Visible Then
                    aryMBPTokens = gfrmMarketByPrice.TokenString.Split(CType("~", Char))
                    aryMBPDetails = aryMBPTokens(0).Split(CType("|", Char))
                    strFirstKey = aryMBPDetails(2) & "^" & gobjUtilityEMS.GetExchangeId(aryMBPDetails(4)) & "^" & aryMBPDetails(0)

                    If aryMBPTokens.Length = 2 Then
                        aryMBPDetails = aryMBPTokens(1).Split(CType("|", Char))
                        strSecondKey = aryMBPDetails(2) & "^" & gobjUtilityEMS.GetExchangeId(aryMBPDetails(4)) & "^" & aryMBPDetails(0)
                    End If
                    aryMBPDetails = Nothing
                    aryMBPTokens = Nothing
                End If

                If gblnOnlineMTMPL AndAlso Not gfrmOnlineMTMPL Is Nothing AndAlso Not gfrmOnlineMTMPL.TokenColl Is Nothing Then
                    objNewAL = gfrmOnlineMTMPL.TokenColl
                End If

                Dim strBuffer As New StringBuilder
                Dim intCount As Integer

                For intCount = 0 To mobjTokenColl.Count - 1
                    ' Keys still shown by the market-by-price window or held by the online MTM
                    ' window are left out of CLOSEMBP so their feeds stay open. They are still
                    ' dropped from this form's lists below.
                    If CStr(mobjTokenColl(intCount)) <> strFirstKey AndAlso CStr(mobjTokenColl(intCount)) <> strSecondKey Then
                        If Not objNewAL Is Nothing Then
                            If Not objNewAL.Contains(mobjTokenColl(intCount)) Then
                                strBuffer.Append(mobjTokenColl(intCount) & "~")
                            End If
                        Else
                            strBuffer.Append(mobjTokenColl(intCount) & "~")
                        End If
                    End If
                Next intCount

                Dim strTotalMsg As String = "CLOSEMBP|" & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strBuffer.ToString

                ' Chooses the transport by the same rules as sendMsgForBroadCast.
                If gblnConnectOnHTTP = False Then
                    If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                        If Not gobjHBSocket Is Nothing Then
                            gobjHBSocket.send(strTotalMsg)
                        End If
                    Else
                        If Not gobjReceiveSocket Is Nothing Then
                            gobjReceiveSocket.send(strTotalMsg)
                        End If
                    End If
                Else
                    SendMSGOverHTTP(strTotalMsg)
                End If

                strBuffer.Length = 0
                strBuffer = Nothing
                mobjTokenColl.Clear()
                mobjRefreshTokenColl.Clear()
                mobjRefreshTokenColl = Nothing
                mobjTokenColl = Nothing
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while sending CloseMBP message from netposition " & ex.Message.ToString)
        End Try
    End Sub

#End Region

#End Region
#Region " Form level variable declarations"

#End Region

#Region " Refresh "
    ''' <summary>
    ''' Acts only on messages whose first two characters are "60". A message shorter than two
    ''' characters throws in Substring, and the empty catch swallows it. RefreshMTM is queued on the
    ''' form's thread with BeginInvoke, and this thread spins until it completes. EndInvoke then
    ''' raises any exception from RefreshMTM, which is also swallowed here.
    ''' </summary>
    Public Sub UpdateMTM(ByVal pstrBroadCastMsg As String)
        Dim lobjAsyncResult As IAsyncResult
        Try
            If pstrBroadCastMsg.Substring(0, 2) = "60" Then
                Dim lobjDataUpdate As New DataUpdate(AddressOf RefreshMTM)
                lobjAsyncResult = Me.BeginInvoke(lobjDataUpdate, New Object() {pstrBroadCastMsg})
                While Not lobjAsyncResult.IsCompleted
                End While
                Me.EndInvoke(lobjAsyncResult)
                lobjDataUpdate = Nothing
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
