' Plain stand-in for the trading server: the servlets of the order and trade screens beside order
' entry and the books (Trading.vb): bulk upload and the unsent orders it holds until they are
' released, trade modification and the intraday/delivery change, institutional trades (approval,
' position transfer) and the order/trade summary. Everything works on the orders and trades that
' Trading keeps.
Imports Constants

Public Module OrderScreens

    Public Const STATUS_UNSENT As String = "Unsent"
    ''' <summary>Orders uploaded in bulk, held here (not sent) until the order book releases them.</summary>
    Public ReadOnly UnsentOrders As New List(Of Order)

    Public Sub Register()
        Servlets.Add(OrderConstants.URL_UPLOAD_BULK_ORDERS, AddressOf UploadBulkOrders)
        Servlets.Add(OrderConstants.URL_LIST_UNSENT_ORDERS, AddressOf ListUnsentOrders)
        Servlets.Add(Orders.SERVLET_NAME_DELETE_UNSENTORDER, AddressOf CancelUnsentOrders)
        Servlets.Add("ManageUnSentOrders", AddressOf CancelUnsentOrders)
        Servlets.Add(TradeBean.SERVLET_NAME_PRE_EDIT_TRADE, AddressOf PreEditTrade)
        Servlets.Add(TradeBean.SERVLET_NAME_EDIT_TRADE, AddressOf EditTrade)
        Servlets.Add(TradeBean.URL_CHANGE_TRADE_FOR_DELIVERY, AddressOf ChangeTradeForDelivery)
        Servlets.Add(OrderConstants.URL_LIST_INSTITUTIONAL_TRADE, AddressOf ListInstitutionalTrades)
        Servlets.Add("InstTrades_AppRej", AddressOf ApproveOrRejectTrades)
        Servlets.Add(OrderConstants.URL_TRANSFER_INSTITUTIONAL_POSITION, AddressOf TransferInstitutionalPosition)
        Servlets.Add(OrderConstants.URL_ORDER_TRADE_SUMMARY, AddressOf OrderTradeSummary)
    End Sub

    ''' <summary>
    ''' A comma list of ids (OEID, oeid, TRID, tradeid) as a list.
    ''' </summary>
    Private Function Ids(ByVal pstrIds As String) As List(Of String)
        Return pstrIds.Split(","c).Select(Function(i) i.Trim).Where(Function(i) i <> "").ToList
    End Function

#Region "Bulk orders"

    ''' <summary>
    ''' rowcount and, for order i, the order entry fields (Trading.AddOrder's names) with i
    ''' appended (ORToken0, ORVolume0, ORToken1, ...): each becomes an unsent order, or none when one
    ''' is refused. BulkOrderMode RELEASE with OEID (ids, comma separated) places those unsent
    ''' orders instead.
    ''' </summary>
    Public Function UploadBulkOrders(ByVal pobjRequest As ServletRequest) As String
        If pobjRequest(OrderConstants.PARAMBULKORDERMODE) = OrderConstants.PARAMBULKORDERMODERELEASE Then Return Release(pobjRequest)
        Dim lintRows As Integer = CInt(Servlets.ToLong(pobjRequest(UserConstants.PARAMROWCOUNT)))
        If lintRows <= 0 Then Return Servlets.Failure("There are no Orders to Upload")
        Dim lobjRows(lintRows - 1) As ServletRequest
        For lintRow As Integer = 0 To lintRows - 1
            lobjRows(lintRow) = New ServletRequest With {.Name = pobjRequest.Name, .Session = pobjRequest.Session}
        Next
        For Each lobjField As KeyValuePair(Of String, String) In pobjRequest.Fields
            ' The longest run of trailing digits that names a row is the row: ORToken10 is row 10 of
            ' eleven orders and row 0 (of a field ORToken1) of fewer.
            Dim lstrDigits As String = New String(lobjField.Key.Reverse.TakeWhile(AddressOf Char.IsDigit).Reverse.ToArray)
            For lintLength As Integer = lstrDigits.Length To 1 Step -1
                Dim lintRow As Integer = CInt(lstrDigits.Substring(lstrDigits.Length - lintLength))
                If lintRow < lintRows AndAlso lintLength < lobjField.Key.Length Then
                    lobjRows(lintRow).Fields(lobjField.Key.Substring(0, lobjField.Key.Length - lintLength)) = lobjField.Value
                    Exit For
                End If
            Next
        Next
        Dim lobjOrders As New List(Of Order)
        For lintRow As Integer = 0 To lintRows - 1
            Dim lstrError As String = ""
            Dim lobjOrder As Order = Trading.NewOrder(lobjRows(lintRow), lstrError)
            If lobjOrder Is Nothing Then Return Servlets.Failure("Order " & (lintRow + 1) & ": " & lstrError)
            lobjOrder.Status = STATUS_UNSENT
            lobjOrders.Add(lobjOrder)
        Next
        SyncLock Store.Lock
            UnsentOrders.AddRange(lobjOrders)
        End SyncLock
        Return Servlets.Success(lintRows & " Order(s) uploaded (" & String.Join(",", lobjOrders.Select(Function(o) o.Id)) & "); release them from the order book (Unsent Orders)")
    End Function

    ''' <summary>
    ''' Places the unsent orders OEID names (each takes the order entry's path from here on).
    ''' </summary>
    Private Function Release(ByVal pobjRequest As ServletRequest) As String
        Dim lobjOrders As List(Of Order) = TakeUnsent(pobjRequest, pobjRequest(Orders.OE_ID))
        If lobjOrders Is Nothing Then Return Servlets.Failure("Order " & pobjRequest(Orders.OE_ID) & " is not an unsent order")
        For Each lobjOrder As Order In lobjOrders
            lobjOrder.Status = Store.STATUS_PENDING
            lobjOrder.Time = Now
            Trading.PlaceOrder(lobjOrder, pobjRequest.Session)
        Next
        Return Servlets.Success(lobjOrders.Count & " Order(s) released")
    End Function

    ''' <summary>
    ''' Removes the unsent orders of the ids (comma separated) and returns them; Nothing, removing
    ''' none, when one is not an unsent order the caller sees.
    ''' </summary>
    Private Function TakeUnsent(ByVal pobjRequest As ServletRequest, ByVal pstrIds As String) As List(Of Order)
        SyncLock Store.Lock
            Dim lobjOrders As List(Of Order) = UnsentOrders.Where(Function(o) Ids(pstrIds).Contains(CStr(o.Id)) AndAlso Store.Sees(pobjRequest.User, o.User)).ToList
            If lobjOrders.Count = 0 OrElse lobjOrders.Count <> Ids(pstrIds).Count Then Return Nothing
            UnsentOrders.RemoveAll(Function(o) lobjOrders.Contains(o))
            Return lobjOrders
        End SyncLock
    End Function

    ''' <summary>
    ''' The unsent orders in the order book's columns and filters (Order No first).
    ''' </summary>
    Public Function ListUnsentOrders(ByVal pobjRequest As ServletRequest) As String
        Return Trading.OrderList(pobjRequest, UnsentOrders, New ListReply(Trading.ORDER_COLUMNS))
    End Function

    ''' <summary>
    ''' DeleteUnsentOrder (OEID) and ManageUnSentOrders (oeid, whattodo cancelunsent): the unsent
    ''' orders of the ids are dropped without being sent.
    ''' </summary>
    Public Function CancelUnsentOrders(ByVal pobjRequest As ServletRequest) As String
        If pobjRequest("whattodo") <> "" AndAlso pobjRequest("whattodo") <> "cancelunsent" Then Return Servlets.Failure("Unknown action " & pobjRequest("whattodo"))
        If Ids(pobjRequest(Orders.OE_ID)).Count = 0 Then Return Servlets.Failure("Select Order to Cancel")
        If TakeUnsent(pobjRequest, pobjRequest(Orders.OE_ID)) Is Nothing Then Return Servlets.Failure("Order " & pobjRequest(Orders.OE_ID) & " is not an unsent order")
        Return Servlets.Success("Order Cancelled")
    End Function

#End Region

#Region "Trades"

    ''' <summary>
    ''' The trades of the ids (comma separated) the caller sees; Nothing when one is not such a
    ''' trade.
    ''' </summary>
    Private Function FindTrades(ByVal pobjRequest As ServletRequest, ByVal pstrIds As String) As List(Of Trade)
        Dim lobjTrades As List(Of Trade) = Store.Trades.Where(Function(t) Ids(pstrIds).Contains(CStr(t.Number)) AndAlso Store.Sees(pobjRequest.User, Trading.TradeAccounts(t).User)).ToList
        If lobjTrades.Count = 0 OrElse lobjTrades.Count <> Ids(pstrIds).Count Then Return Nothing
        Return lobjTrades
    End Function

    ''' <summary>
    ''' The user whose back-office id pstrAccount is, when the caller sees him; else Nothing.
    ''' </summary>
    Private Function AccountUser(ByVal pobjRequest As ServletRequest, ByVal pstrAccount As String) As User
        Dim lobjUser As User = Store.Users.FirstOrDefault(Function(u) String.Equals(u.BackOfficeId, pstrAccount.Trim, StringComparison.OrdinalIgnoreCase))
        If lobjUser Is Nothing OrElse Not Store.Sees(pobjRequest.User, lobjUser) Then Return Nothing
        Return lobjUser
    End Function

    ''' <summary>
    ''' The view form of the trade tradeid names (005 frmModifyTrade: TRID, TRSource, TRSymbol,
    ''' TRInstrumentType, TRExpiryDate, TRStrikePrice, TROptionType, TRTradeTime, TRPrice, TRVolume,
    ''' TRNumber, TRUsBackOfficeId, TRParticipantCode).
    ''' </summary>
    Public Function PreEditTrade(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjTrades As List(Of Trade) = FindTrades(pobjRequest, pobjRequest("tradeid"))
            If lobjTrades Is Nothing OrElse lobjTrades.Count <> 1 Then Return Servlets.Failure("Trade " & pobjRequest("tradeid") & " does not exist")
            Dim lobjTrade As Trade = lobjTrades(0)
            With lobjTrade.Order.Scrip
                Return Servlets.View(New Dictionary(Of String, String) From {{TradeBean.f_Id, CStr(lobjTrade.Number)}, {TradeBean.f_Source, Market.ExchangeName(.Exchange)}, _
                    {TradeBean.f_Symbol, .Symbol}, {TradeBean.f_InstrumentType, If(.InstrumentType <> "", .InstrumentType, .Series)}, {TradeBean.f_ExpiryDate, .DisplayExpiry}, _
                    {TradeBean.f_StrikePrice, If(.Strike > 0, .Text(.Strike), "")}, {TradeBean.f_OptionType, .OptionType}, {TradeBean.f_TradeTime, lobjTrade.Time.ToString("HH:mm:ss")}, _
                    {TradeBean.f_Price, .Text(lobjTrade.Price)}, {TradeBean.f_Volume, CStr(lobjTrade.Quantity)}, {TradeBean.f_Number, CStr(lobjTrade.Number)}, _
                    {TradeBean.f_BackOfficeId, Trading.TradeAccounts(lobjTrade).BackOfficeId}, {TradeBean.f_ParticipantCode, Trading.TradeAccounts(lobjTrade).ParticipantCode}})
            End With
        End SyncLock
    End Function

    ''' <summary>
    ''' tradeid (ids, comma separated), TRUsBackOfficeId and TRParticipantCode: the trades move to
    ''' that account (one the caller sees), and with them their part of the positions.
    ''' </summary>
    Public Function EditTrade(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjTrades As List(Of Trade) = FindTrades(pobjRequest, pobjRequest("tradeid"))
            If lobjTrades Is Nothing Then Return Servlets.Failure("Trade " & pobjRequest("tradeid") & " does not exist")
            Dim lobjUser As User = AccountUser(pobjRequest, pobjRequest(TradeBean.f_BackOfficeId))
            If lobjUser Is Nothing Then Return Servlets.Failure("Backoffice Id " & pobjRequest(TradeBean.f_BackOfficeId) & " not found")
            For Each lobjTrade As Trade In lobjTrades
                With Trading.TradeAccounts(lobjTrade)
                    .User = lobjUser
                    .BackOfficeId = lobjUser.BackOfficeId
                    .ParticipantCode = pobjRequest(TradeBean.f_ParticipantCode).Trim
                End With
            Next
            Return Servlets.Success(lobjTrades.Count & " Trade(s) modified")
        End SyncLock
    End Function

    ''' <summary>
    ''' TRID (ids, comma separated) and TradeToDelivery: Y makes the trades delivery, N intraday.
    ''' </summary>
    Public Function ChangeTradeForDelivery(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjTrades As List(Of Trade) = FindTrades(pobjRequest, pobjRequest(TradeBean.f_Id))
            If lobjTrades Is Nothing Then Return Servlets.Failure("Trade " & pobjRequest(TradeBean.f_Id) & " does not exist")
            Dim lblnDelivery As Boolean = pobjRequest(TradeBean.TRADETODELIVERY) = General.YESNO_Y
            For Each lobjTrade As Trade In lobjTrades
                Trading.TradeAccounts(lobjTrade).Delivery = If(lblnDelivery, General.YESNO_Y, General.YESNO_N)
            Next
            Return Servlets.Success(lobjTrades.Count & " Trade(s) marked for " & If(lblnDelivery, "Delivery", "Intraday"))
        End SyncLock
    End Function

#End Region

#Region "Institutional trades"

    ''' <summary>
    ''' The trades of institutional clients' orders, with the trade book's filters and PERMISSION
    ''' (P pending, A approved, R rejected; anything else all), the approval in column Permission.
    ''' </summary>
    Public Function ListInstitutionalTrades(ByVal pobjRequest As ServletRequest) As String
        Dim lstrPermission As String = pobjRequest("PERMISSION").Trim
        Return Trading.TradeList(pobjRequest, Function(t) Trading.TradeAccounts(t).Permission <> "" AndAlso _
            (Not {"P", "A", "R"}.Contains(lstrPermission) OrElse Trading.TradeAccounts(t).Permission = lstrPermission), _
            New ListReply(Trading.TRADE_COLUMNS.Concat({"Permission"}).ToArray))
    End Function

    ''' <summary>
    ''' TRID (ids, comma separated) and ActionType A (approve) or R (reject, with RejectionId):
    ''' the clearing member's answer to institutional trades awaiting it.
    ''' </summary>
    Public Function ApproveOrRejectTrades(ByVal pobjRequest As ServletRequest) As String
        Dim lstrAction As String = pobjRequest("ActionType").Trim
        If lstrAction <> "A" AndAlso lstrAction <> "R" Then Return Servlets.Failure("Unknown action " & lstrAction)
        If lstrAction = "R" AndAlso Servlets.ToLong(pobjRequest("RejectionId")) <= 0 Then Return Servlets.Failure("Mandatory Parameter 'Reason' Missing.")
        SyncLock Store.Lock
            Dim lobjTrades As List(Of Trade) = FindTrades(pobjRequest, pobjRequest(TradeBean.f_Id))
            If lobjTrades Is Nothing OrElse lobjTrades.Any(Function(t) Trading.TradeAccounts(t).Permission <> "P") Then Return Servlets.Failure("Trade " & pobjRequest(TradeBean.f_Id) & " is not pending approval")
            For Each lobjTrade As Trade In lobjTrades
                Trading.TradeAccounts(lobjTrade).Permission = lstrAction
            Next
            Return Servlets.Success(lobjTrades.Count & " Trade(s) " & If(lstrAction = "A", "approved", "rejected"))
        End SyncLock
    End Function

    ''' <summary>
    ''' account, ToAccount and buysellindicator: the institutional trades of that side of the
    ''' account move to ToAccount (one the caller sees).
    ''' </summary>
    Public Function TransferInstitutionalPosition(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjUser As User = AccountUser(pobjRequest, pobjRequest("ToAccount"))
            If lobjUser Is Nothing Then Return Servlets.Failure("Account " & pobjRequest("ToAccount") & " not found")
            Dim lobjTrades As List(Of Trade) = Store.Trades.Where(Function(t) Trading.TradeAccounts(t).Permission <> "" AndAlso _
                String.Equals(Trading.TradeAccounts(t).BackOfficeId, pobjRequest(SearchConstants.PARAMACCOUNT).Trim, StringComparison.OrdinalIgnoreCase) AndAlso _
                t.Order.BuySell = pobjRequest(SearchConstants.PARAMBUYSELLINDICATOR).Trim AndAlso Store.Sees(pobjRequest.User, Trading.TradeAccounts(t).User)).ToList
            If lobjTrades.Count = 0 Then Return Servlets.Failure("There is no institutional position of " & pobjRequest(SearchConstants.PARAMACCOUNT) & " to transfer")
            For Each lobjTrade As Trade In lobjTrades
                Trading.TradeAccounts(lobjTrade).User = lobjUser
                Trading.TradeAccounts(lobjTrade).BackOfficeId = lobjUser.BackOfficeId
            Next
            Return Servlets.Success(lobjTrades.Count & " Trade(s) transferred to " & lobjUser.BackOfficeId)
        End SyncLock
    End Function

#End Region

    ''' <summary>
    ''' One row per order with the order book's filters: quantity, executed and pending quantity,
    ''' average traded price; the totals last (frmOrdTrdSummary reads Executed Qty and Pending Qty
    ''' there).
    ''' </summary>
    Public Function OrderTradeSummary(ByVal pobjRequest As ServletRequest) As String
        Return Trading.OrderList(pobjRequest, Store.PlacedOrders, New ListReply("Order No:" & ListReply.NUMBER, "Exchange", "Segment", "Symbol", "Series/Expiry", "Buy/Sell", _
            "Account", "Status", "Quantity:" & ListReply.NUMBER, "Executed Qty:" & ListReply.NUMBER, "Pending Qty:" & ListReply.NUMBER, "Avg Traded Price:" & ListReply.NUMBER))
    End Function

End Module
