' Plain stand-in for the trading server: orders, trades and positions. An order that is at market
' or marketable when it is placed or modified trades in full at the last price; every change goes
' out on the stream as the order (50) or trade (51) line, the text (57) and the position (82).
Imports System.Globalization
Imports Constants

Public Module Trading

    ''' <summary>
    ''' The order book's status filter (005 frmListOrders mStrStatus): the code it sends and the
    ''' status it keeps; -1 (All) and any other code keep every order.
    ''' </summary>
    Private ReadOnly mobjStatusCodes As New Dictionary(Of String, String) From {{"5", STATUS_PENDING}, {"2", STATUS_TRADED}, {"3", STATUS_CANCELLED}}
    Private ReadOnly mdteEpoch1980 As New Date(1980, 1, 1)

    Public Class Position
        Public User As User
        Public Scrip As Scrip
        Public Delivery As String
        Public BuyQuantity As Long
        Public BuyValue As Double
        Public SellQuantity As Long
        Public SellValue As Double

        Public ReadOnly Property NetQuantity() As Long
            Get
                Return BuyQuantity - SellQuantity
            End Get
        End Property

        Public ReadOnly Property AverageBuy() As Double
            Get
                Return If(BuyQuantity = 0, 0, BuyValue / BuyQuantity)
            End Get
        End Property

        Public ReadOnly Property AverageSell() As Double
            Get
                Return If(SellQuantity = 0, 0, SellValue / SellQuantity)
            End Get
        End Property

        ''' <summary>The open quantity's price: the buy average when long, the sell average when short.</summary>
        Public ReadOnly Property NetAverage() As Double
            Get
                Return If(NetQuantity > 0, AverageBuy, If(NetQuantity < 0, AverageSell, 0))
            End Get
        End Property

        ''' <summary>Sell value less buy value, and the open quantity's price net of it (the price it breaks even at).</summary>
        Public ReadOnly Property CarryValue() As Double
            Get
                Return SellValue - BuyValue
            End Get
        End Property

        Public ReadOnly Property CarryAverage() As Double
            Get
                Return If(NetQuantity = 0, 0, Math.Abs(CarryValue / NetQuantity))
            End Get
        End Property

        Public ReadOnly Property Realised() As Double
            Get
                Return Math.Min(BuyQuantity, SellQuantity) * (AverageSell - AverageBuy)
            End Get
        End Property

        Public ReadOnly Property MarkToMarket() As Double
            Get
                Return (Scrip.Ltp - NetAverage) * NetQuantity
            End Get
        End Property

        Public ReadOnly Property DeliveryText() As String
            Get
                Return If(Delivery = General.YESNO_Y, "Delv", "Intra")
            End Get
        End Property
    End Class

    ''' <summary>
    ''' What a trade belongs to once it is made: the account (back-office id and the user it names) and
    ''' the product, both of which the trade screens may change, and for an institutional client's
    ''' order the clearing member's approval (P pending, A approved, R rejected; "" otherwise).
    ''' </summary>
    Public Class TradeAccount
        Public User As User
        Public BackOfficeId As String
        Public Delivery As String
        Public Permission As String = ""
        Public ParticipantCode As String = ""
    End Class

    Public ReadOnly TradeAccounts As New Dictionary(Of Trade, TradeAccount)

#Region "Orders"

    ''' <summary>
    ''' The order entry fields (OrderBean names): ORToken, ORDestination, ORMarket, ORVolume,
    ''' ORPrice in rupees (empty or 0 = at market), ORTriggerPrice, ORBuySellIndicator 1/2,
    ''' USBackOfficeId, ORFIELD3 (delivery Y/N), ORBookType, ORProClientIndicator.
    ''' </summary>
    Public Function AddOrder(ByVal pobjRequest As ServletRequest) As String
        Dim lstrError As String = ""
        Dim lobjOrder As Order = NewOrder(pobjRequest, lstrError)
        If lobjOrder Is Nothing Then Return Servlets.Failure(lstrError)
        PlaceOrder(lobjOrder, pobjRequest.Session)
        Return Servlets.Success("Order " & lobjOrder.Id & " placed")
    End Function

    ''' <summary>
    ''' The order the entry fields describe, not placed yet; Nothing, with the refusal text in
    ''' pstrError, when they do not make one.
    ''' </summary>
    Public Function NewOrder(ByVal pobjRequest As ServletRequest, ByRef pstrError As String) As Order
        Dim lobjScrip As Scrip = Market.FindScrip(pobjRequest(OrderBean.f_Token), pobjRequest(OrderBean.f_Destination), pobjRequest(OrderBean.f_Market))
        ' The portfolio mapping (028) names a contract by symbol, instrument, expiry and option type, without its token.
        If pobjRequest(OrderBean.f_Token) = "" Then lobjScrip = Market.Scrips.FirstOrDefault(Function(s) s.Exchange = pobjRequest(OrderBean.f_Destination) AndAlso s.Market = pobjRequest(OrderBean.f_Market) _
            AndAlso s.Symbol = pobjRequest(OrderBean.f_Symbol) AndAlso s.InstrumentType = pobjRequest(OrderBean.f_InstrumentType) AndAlso s.DisplayExpiry = pobjRequest(OrderBean.f_ExpiryDate) AndAlso s.OptionType = pobjRequest(OrderBean.f_OptionType))
        pstrError = "Scrip " & pobjRequest(OrderBean.f_Token) & " is not traded on exchange " & pobjRequest(OrderBean.f_Destination)
        If lobjScrip Is Nothing Then Return Nothing
        pstrError = "Please select Buy or Sell"
        If pobjRequest(OrderBean.f_BuySellIndicator) <> General.BUY_VALUE AndAlso pobjRequest(OrderBean.f_BuySellIndicator) <> General.SELL_VALUE Then Return Nothing
        Dim lobjOrder As New Order With {.Id = Store.NextId, .Scrip = lobjScrip, .BuySell = pobjRequest(OrderBean.f_BuySellIndicator), _
            .BookType = If(pobjRequest(OrderBean.f_BookType) = "", General.ORDER_TYPE_RL_VALUE, pobjRequest(OrderBean.f_BookType)), _
            .ProClient = If(pobjRequest(OrderBean.f_ProClientIndicator) = "", "1", pobjRequest(OrderBean.f_ProClientIndicator)), _
            .Delivery = If(pobjRequest(OrderBean.f_Field3) = General.YESNO_Y, General.YESNO_Y, General.YESNO_N), .Status = STATUS_PENDING, .Time = Now}
        lobjOrder.User = OrderUser(pobjRequest)
        lobjOrder.BackOfficeId = lobjOrder.User.BackOfficeId
        For Each lobjField As KeyValuePair(Of String, String) In pobjRequest.Fields
            lobjOrder.Values(lobjField.Key) = lobjField.Value
        Next
        pstrError = SetTerms(lobjOrder, pobjRequest(OrderBean.f_Volume), pobjRequest(OrderBean.f_Price), pobjRequest(OrderBean.f_TriggerPrice), pobjRequest(OrderBean.f_DisclosedVolume))
        If pstrError <> "" Then Return Nothing
        Return lobjOrder
    End Function

    ''' <summary>
    ''' An administrator's order for another user's back-office id is that user's; every other
    ''' order is the caller's.
    ''' </summary>
    Private Function OrderUser(ByVal pobjRequest As ServletRequest) As User
        Dim lobjUser As User = Store.Users.FirstOrDefault(Function(u) String.Equals(u.BackOfficeId, pobjRequest(UserBean.f_BackOfficeId).Trim, StringComparison.OrdinalIgnoreCase))
        If lobjUser IsNot Nothing AndAlso Store.Sees(pobjRequest.User, lobjUser) Then Return lobjUser
        Return pobjRequest.User
    End Function

    ''' <summary>
    ''' Quantity (a whole number of lots), price (on the tick), trigger and disclosed quantity;
    ''' the quantity given is what stays open after the quantity already traded. Returns the
    ''' refusal text, or "".
    ''' </summary>
    Private Function SetTerms(ByVal pobjOrder As Order, ByVal pstrVolume As String, ByVal pstrPrice As String, ByVal pstrTrigger As String, ByVal pstrDisclosed As String) As String
        Dim lobjScrip As Scrip = pobjOrder.Scrip
        Dim llngVolume As Long = Servlets.ToLong(pstrVolume)
        Dim ldblPrice As Double = Servlets.ToDouble(pstrPrice)
        Dim ldblTrigger As Double = Servlets.ToDouble(pstrTrigger)
        If llngVolume <= 0 Then Return "Please enter a valid Qty"
        If Not InLots(lobjScrip) AndAlso llngVolume Mod lobjScrip.Lot <> 0 Then Return "Please enter a valid Qty which is multiple of " & lobjScrip.Lot
        If ldblPrice < 0 OrElse Math.Abs(lobjScrip.RoundToTick(ldblPrice) - ldblPrice) > 0.000001 Then Return "Price " & pstrPrice & " is not a multiple of the tick size " & lobjScrip.Text(lobjScrip.Tick)
        If ldblTrigger < 0 OrElse Math.Abs(lobjScrip.RoundToTick(ldblTrigger) - ldblTrigger) > 0.000001 Then Return "Trigger price " & pstrTrigger & " is not a multiple of the tick size " & lobjScrip.Text(lobjScrip.Tick)
        pobjOrder.Volume = pobjOrder.Traded + llngVolume
        pobjOrder.Price = ldblPrice
        pobjOrder.TriggerPrice = ldblTrigger
        pobjOrder.DisclosedVolume = Servlets.ToLong(pstrDisclosed)
        Return ""
    End Function

    ''' <summary>
    ''' MCX, GBOT and currency quantities are a number of lots (005 DerivativesOrderEntry checks
    ''' the lot multiple on the other exchanges only, and offers 1 there).
    ''' </summary>
    Private Function InLots(ByVal pobjScrip As Scrip) As Boolean
        Return pobjScrip.Exchange = General.EX_MCX_VALUE OrElse pobjScrip.Exchange = General.EX_GBOT_VALUE OrElse pobjScrip.IsCurrency
    End Function

    Public Sub PlaceOrder(ByVal pobjOrder As Order, ByVal pobjSession As Session)
        SyncLock Store.Lock
            pobjOrder.TransactionCode = StockConstants.ORDER_ENTRY_CONFIRMATION
            Store.PlacedOrders.Add(pobjOrder)
            Announce(pobjOrder, "Order Confirmation", pobjSession)
            Match(pobjOrder, pobjSession)
        End SyncLock
    End Sub

    ''' <summary>
    ''' A pending order at market (price 0), or whose limit reaches the last price, trades its whole
    ''' pending quantity at the last price. A stop-loss order (trigger set) waits until the last
    ''' price reaches its trigger.
    ''' </summary>
    Private Sub Match(ByVal pobjOrder As Order, ByVal pobjSession As Session)
        Dim lobjScrip As Scrip = pobjOrder.Scrip
        Dim lblnBuy As Boolean = pobjOrder.BuySell = General.BUY_VALUE
        If pobjOrder.Pending <= 0 Then Exit Sub
        If pobjOrder.TriggerPrice > 0 AndAlso If(lblnBuy, lobjScrip.Ltp < pobjOrder.TriggerPrice, lobjScrip.Ltp > pobjOrder.TriggerPrice) Then Exit Sub
        If pobjOrder.Price > 0 AndAlso If(lblnBuy, pobjOrder.Price < lobjScrip.Ltp, pobjOrder.Price > lobjScrip.Ltp) Then Exit Sub
        Dim lobjTrade As New Trade With {.Number = Store.NextId, .Order = pobjOrder, .Quantity = pobjOrder.Pending, .Price = lobjScrip.Ltp, .Time = Now}
        Store.Trades.Add(lobjTrade)
        TradeAccounts(lobjTrade) = New TradeAccount With {.User = pobjOrder.User, .BackOfficeId = pobjOrder.BackOfficeId, .Delivery = pobjOrder.Delivery, _
            .Permission = If(IsInstitutional(pobjOrder), "P", "")}
        pobjOrder.Traded += lobjTrade.Quantity
        pobjOrder.Status = STATUS_TRADED
        pobjOrder.TransactionCode = StockConstants.TRADE_CONFIRMATION
        Market.Traded(lobjScrip, lobjTrade.Quantity, lobjTrade.Price)
        StreamServer.PushToUser(pobjOrder.User, TradeLine(lobjTrade), pobjSession)
        StreamServer.PushToUser(pobjOrder.User, TextLine(lobjTrade.Number, "T", pobjOrder.BuySell, _
            ExchangeText(pobjOrder) & ": Trade Confirmation " & If(lblnBuy, "BOUGHT", "SOLD") & " Scrip: " & lobjScrip.Description & " Qty: " & lobjTrade.Quantity & _
            " at Price : " & lobjScrip.Text(lobjTrade.Price) & " for " & pobjOrder.BackOfficeId & " Trd No: " & lobjTrade.Number & " against Ord No. : " & pobjOrder.Id), pobjSession)
        For Each lobjPosition As Position In Positions(pobjOrder.User).Where(Function(p) p.User Is pobjOrder.User AndAlso p.Scrip Is lobjScrip AndAlso p.Delivery = pobjOrder.Delivery)
            StreamServer.PushToUser(pobjOrder.User, PositionLine(lobjPosition), pobjSession)
        Next
    End Sub

    ''' <summary>
    ''' An order for an institutional client: a client type (ORInstitutionalClient) other than
    ''' Client and Own (Institution, Others, Bank, FII, MF, ...).
    ''' </summary>
    Public Function IsInstitutional(ByVal pobjOrder As Order) As Boolean
        Dim lstrType As String = If(pobjOrder.Values.ContainsKey(OrderBean.f_IntuitionalClient), pobjOrder.Values(OrderBean.f_IntuitionalClient).Trim, "")
        Return lstrType <> "" AndAlso Not lstrType.Equals(General.CLIENT, StringComparison.OrdinalIgnoreCase) AndAlso Not lstrType.Equals(General.OWN, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The order line and the text line for a confirmation (entry, modification, cancellation).
    ''' </summary>
    Private Sub Announce(ByVal pobjOrder As Order, ByVal pstrWhat As String, ByVal pobjSession As Session)
        StreamServer.PushToUser(pobjOrder.User, OrderLine(pobjOrder), pobjSession)
        StreamServer.PushToUser(pobjOrder.User, TextLine(pobjOrder.Id, "O", pobjOrder.BuySell, _
            ExchangeText(pobjOrder) & ": " & pstrWhat & " : " & If(pobjOrder.BuySell = General.BUY_VALUE, General.BUY, General.SELL) & ": " & ExchangeText(pobjOrder) & _
            " Ord No: " & pobjOrder.Id & " Time: " & pobjOrder.Time.ToString("HH:mm:ss") & " Scrip: " & pobjOrder.Scrip.Description & " Qty: " & (pobjOrder.Volume - pobjOrder.Traded) & _
            " at Price : " & If(pobjOrder.Price > 0, pobjOrder.Scrip.Text(pobjOrder.Price), "MKT")), pobjSession)
    End Sub

    Private Function ExchangeText(ByVal pobjOrder As Order) As String
        Return Market.ExchangeName(pobjOrder.Scrip.Exchange)
    End Function

    ''' <summary>
    ''' ORID (or OROrderNumber) names the order; ORVolume is the new open quantity, with ORPrice,
    ''' ORTriggerPrice and ORDisclosedVolume.
    ''' </summary>
    Public Function EditOrder(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjOrder As Order = FindOrder(pobjRequest, If(pobjRequest(OrderBean.f_Id) <> "", pobjRequest(OrderBean.f_Id), pobjRequest(OrderBean.f_OrderNumber)))
            If lobjOrder Is Nothing OrElse lobjOrder.Pending <= 0 Then Return Servlets.Failure("Order " & pobjRequest(OrderBean.f_Id) & " is not pending")
            Dim lstrError As String = SetTerms(lobjOrder, pobjRequest(OrderBean.f_Volume), pobjRequest(OrderBean.f_Price), pobjRequest(OrderBean.f_TriggerPrice), pobjRequest(OrderBean.f_DisclosedVolume))
            If lstrError <> "" Then Return Servlets.Failure(lstrError)
            lobjOrder.TransactionCode = StockConstants.ORDER_MODIFICATION_CONFIRMATION
            lobjOrder.Time = Now
            Announce(lobjOrder, "Order Modification Confirmation", pobjRequest.Session)
            Match(lobjOrder, pobjRequest.Session)
            Return Servlets.Success("Order " & lobjOrder.Id & " modified")
        End SyncLock
    End Function

    ''' <summary>
    ''' OEID (or OEID0, OEID1 ... for cancel-all) holds order ids separated by commas.
    ''' </summary>
    Public Function DeleteOrder(ByVal pobjRequest As ServletRequest) As String
        Dim lobjIds As New List(Of String)
        For Each lobjField As KeyValuePair(Of String, String) In pobjRequest.Fields.Where(Function(f) f.Key.StartsWith(Orders.OE_ID, StringComparison.OrdinalIgnoreCase))
            lobjIds.AddRange(lobjField.Value.Split(","c).Select(Function(i) i.Trim).Where(Function(i) i <> ""))
        Next
        If lobjIds.Count = 0 Then Return Servlets.Failure("Select Order to Cancel")
        SyncLock Store.Lock
            Dim lobjRefused As New List(Of String)
            For Each lstrId As String In lobjIds
                Dim lobjOrder As Order = FindOrder(pobjRequest, lstrId)
                If lobjOrder Is Nothing OrElse lobjOrder.Pending <= 0 Then
                    lobjRefused.Add(lstrId)
                Else
                    lobjOrder.Status = STATUS_CANCELLED
                    lobjOrder.TransactionCode = StockConstants.ORDER_CANCELLATION_CONFIRMATION
                    lobjOrder.Time = Now
                    Announce(lobjOrder, "Order Cancellation Confirmation", pobjRequest.Session)
                End If
            Next
            If lobjRefused.Count > 0 Then Return Servlets.Failure("Order " & String.Join(",", lobjRefused) & " is not pending")
            Return Servlets.Success("Order Cancelled")
        End SyncLock
    End Function

    Private Function FindOrder(ByVal pobjRequest As ServletRequest, ByVal pstrId As String) As Order
        Return Store.PlacedOrders.FirstOrDefault(Function(o) CStr(o.Id) = pstrId.Trim AndAlso Store.Sees(pobjRequest.User, o.User))
    End Function

    ''' <summary>
    ''' The view form with every OrderBean field name (OEID names the order), prices in rupees and
    ''' ORVolumeRemaining the open quantity.
    ''' </summary>
    Public Function PreEditOrder(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjOrder As Order = FindOrder(pobjRequest, pobjRequest(Orders.OE_ID))
            If lobjOrder Is Nothing Then Return Servlets.Failure("Order " & pobjRequest(Orders.OE_ID) & " does not exist")
            Dim lobjValues As New Dictionary(Of String, String)
            For Each lobjField As Reflection.FieldInfo In GetType(OrderBean).GetFields().Where(Function(f) f.IsStatic AndAlso f.Name.StartsWith("f_") AndAlso f.FieldType Is GetType(String))
                Dim lstrName As String = CStr(lobjField.GetValue(Nothing))
                If Not lobjValues.ContainsKey(lstrName) Then lobjValues.Add(lstrName, If(lobjOrder.Values.ContainsKey(lstrName), lobjOrder.Values(lstrName), ""))
            Next
            With lobjOrder
                lobjValues(OrderBean.f_Id) = CStr(.Id)
                lobjValues(OrderBean.f_OrderNumber) = CStr(.Id)
                lobjValues(OrderBean.f_Source) = .Scrip.Exchange
                lobjValues(OrderBean.f_Destination) = .Scrip.Exchange
                lobjValues(OrderBean.f_Exchange) = .Scrip.Exchange
                lobjValues(OrderBean.f_Market) = .Scrip.Market
                lobjValues(OrderBean.f_Segment) = .Scrip.Segment
                lobjValues(OrderBean.f_Token) = .Scrip.Token
                lobjValues(OrderBean.f_NorvevoToken) = .Scrip.Token
                lobjValues(OrderBean.f_Symbol) = .Scrip.Symbol
                lobjValues(OrderBean.f_Series) = .Scrip.Series
                lobjValues(OrderBean.f_Name) = .Scrip.Name
                lobjValues(OrderBean.f_InstrumentType) = .Scrip.InstrumentType
                lobjValues(OrderBean.f_ExpiryDate) = CStr(.Scrip.Expiry)
                lobjValues(OrderBean.f_StrikePrice) = Servlets.Number(.Scrip.Strike * 100, 0)
                lobjValues(OrderBean.f_OptionType) = .Scrip.OptionType
                lobjValues(OrderBean.f_BuySellIndicator) = .BuySell
                lobjValues(OrderBean.f_UsId) = CStr(.User.Id)
                lobjValues(OrderBean.f_UsLoginId) = .User.LoginId
                lobjValues(OrderBean.f_USBackOfficeId) = .BackOfficeId
                lobjValues(OrderBean.f_Volume) = CStr(.Volume)
                lobjValues(OrderBean.f_VolumeRemaining) = CStr(.Pending)
                lobjValues(OrderBean.f_DisclosedVolume) = CStr(.DisclosedVolume)
                lobjValues(OrderBean.f_Price) = .Scrip.Text(.Price)
                lobjValues(OrderBean.f_TriggerPrice) = .Scrip.Text(.TriggerPrice)
                lobjValues(OrderBean.f_BookType) = .BookType
                lobjValues(OrderBean.f_ProClientIndicator) = .ProClient
                lobjValues(OrderBean.f_Field3) = .Delivery
                lobjValues(OrderBean.f_TransactionCode) = CStr(.TransactionCode)
                lobjValues(OrderBean.f_Status) = .Status
                lobjValues(OrderBean.f_GoodTillDate) = If(lobjValues(OrderBean.f_GoodTillDate) = "", "0", lobjValues(OrderBean.f_GoodTillDate))
                lobjValues(OrderBean.f_RowState) = "1"
            End With
            Return Servlets.View(lobjValues)
        End SyncLock
    End Function

    ''' <summary>
    ''' The order book. Filters (SearchConstants names): exchange, market, segment, symbol, token,
    ''' ordernumber, account, buysellindicator, and the ORStatus code. The last row holds the
    ''' totals: quantities, and in Price the value (quantity x price) the book shows as its total.
    ''' </summary>
    Public Function ListOrders(ByVal pobjRequest As ServletRequest) As String
        Return OrderList(pobjRequest, Store.PlacedOrders, New ListReply(ORDER_COLUMNS))
    End Function

    Public ReadOnly ORDER_COLUMNS As String() = {"Order No:" & ListReply.NUMBER, "Status", "Exchange", "Segment", "Token:" & ListReply.NUMBER, "Symbol", "Series/Expiry", _
        "Buy/Sell", "Quantity:" & ListReply.NUMBER, "Pending Qty:" & ListReply.NUMBER, "Traded Qty:" & ListReply.NUMBER, "Price:" & ListReply.NUMBER, _
        "Trigger Price:" & ListReply.NUMBER, "Account", "Del/Intra", "Time", Orders.OE_ID & ":" & ListReply.HIDDEN}

    ''' <summary>
    ''' The orders of pobjOrders that the viewer sees and the book's filters keep, one row each in
    ''' pobjList (cells by column name: the order book's, Executed Qty and Avg Traded Price), the
    ''' totals last.
    ''' </summary>
    Public Function OrderList(ByVal pobjRequest As ServletRequest, ByVal pobjOrders As IEnumerable(Of Order), ByVal pobjList As ListReply) As String
        Dim llngQuantity, llngPending, llngTraded As Long
        Dim ldblValue As Double
        SyncLock Store.Lock
            For Each lobjOrder As Order In pobjOrders.Where(Function(o) Store.Sees(pobjRequest.User, o.User) AndAlso Wanted(pobjRequest, o.Scrip, o.BackOfficeId, o.BuySell) _
                    AndAlso (pobjRequest(SearchConstants.PARAMORDERNUMBER) = "" OrElse CStr(o.Id) = pobjRequest(SearchConstants.PARAMORDERNUMBER).Trim) _
                    AndAlso (Not mobjStatusCodes.ContainsKey(pobjRequest(OrderBean.f_Status).Trim) OrElse o.Status = mobjStatusCodes(pobjRequest(OrderBean.f_Status).Trim)))
                With lobjOrder
                    Dim ldblPrice As Double = If(.Price > 0, .Price, AveragePrice(lobjOrder))
                    pobjList.AddRow(New Dictionary(Of String, String) From {{"Order No", CStr(.Id)}, {"Status", .Status}, {"Exchange", Market.ExchangeName(.Scrip.Exchange)}, _
                        {"Segment", Market.SegmentName(.Scrip.Segment)}, {"Token", .Scrip.Token}, {"Symbol", .Scrip.Symbol}, {"Series/Expiry", If(.Scrip.Series <> "", .Scrip.Series, .Scrip.DisplayExpiry)}, _
                        {"Buy/Sell", If(.BuySell = General.BUY_VALUE, General.BUY, General.SELL)}, {"Quantity", CStr(.Volume)}, {"Pending Qty", CStr(.Pending)}, _
                        {"Traded Qty", CStr(.Traded)}, {"Executed Qty", CStr(.Traded)}, {"Price", .Scrip.Text(ldblPrice)}, {"Avg Traded Price", .Scrip.Text(AveragePrice(lobjOrder))}, _
                        {"Trigger Price", .Scrip.Text(.TriggerPrice)}, {"Account", .BackOfficeId}, {"Del/Intra", If(.Delivery = General.YESNO_Y, "Delv", "Intra")}, _
                        {"Time", .Time.ToString("HH:mm:ss")}, {Orders.OE_ID, CStr(.Id)}})
                    llngQuantity += .Volume : llngPending += .Pending : llngTraded += .Traded : ldblValue += .Volume * ldblPrice
                End With
            Next
        End SyncLock
        If pobjList.Count > 0 Then
            pobjList.AddRow(New Dictionary(Of String, String) From {{"Quantity", CStr(llngQuantity)}, {"Pending Qty", CStr(llngPending)}, {"Traded Qty", CStr(llngTraded)}, _
                {"Executed Qty", CStr(llngTraded)}, {"Price", Servlets.Number(ldblValue)}})
        End If
        Return pobjList.Reply(True)
    End Function

    Private Function AveragePrice(ByVal pobjOrder As Order) As Double
        Dim lobjTrades As List(Of Trade) = Store.Trades.Where(Function(t) t.Order Is pobjOrder).ToList
        If lobjTrades.Sum(Function(t) t.Quantity) = 0 Then Return 0
        Return lobjTrades.Sum(Function(t) t.Quantity * t.Price) / lobjTrades.Sum(Function(t) t.Quantity)
    End Function

    ''' <summary>
    ''' The search filters the books share: exchange (id or name; "" and "0" = all), token,
    ''' market and segment ids ("", "0", "-1" = all), symbol (its start), account (back-office id)
    ''' and buysellindicator.
    ''' </summary>
    Public Function Wanted(ByVal pobjRequest As ServletRequest, ByVal pobjScrip As Scrip, ByVal pstrBackOfficeId As String, ByVal pstrBuySell As String) As Boolean
        Dim lstrExchange As String = pobjRequest(SearchConstants.PARAMEXCHANGE).Trim
        Dim lstrBuySell As String = pobjRequest(SearchConstants.PARAMBUYSELLINDICATOR).Trim
        Dim lstrAccount As String = pobjRequest(SearchConstants.PARAMACCOUNT).Trim
        If lstrAccount = "" Then lstrAccount = pobjRequest(UserBean.f_BackOfficeId).Trim
        If lstrExchange <> "" AndAlso lstrExchange <> "0" AndAlso Market.IdOf(Market.ExchangeNames, lstrExchange) <> pobjScrip.Exchange Then Return False
        If pobjRequest(SearchConstants.PARAMTOKEN).Trim <> "" AndAlso pobjRequest(SearchConstants.PARAMTOKEN).Trim <> pobjScrip.Token Then Return False
        If Not {"", "0", "-1", pobjScrip.Market}.Contains(pobjRequest(SearchConstants.PARAMMARKET).Trim) Then Return False
        If Not {"", "0", "-1", pobjScrip.Segment}.Contains(pobjRequest(SearchConstants.PARAMSEGMENT).Trim) Then Return False
        If Not pobjScrip.Symbol.StartsWith(pobjRequest(SearchConstants.PARAMSYMBOL).Trim, StringComparison.OrdinalIgnoreCase) Then Return False
        If lstrAccount <> "" AndAlso Not String.Equals(lstrAccount, pstrBackOfficeId, StringComparison.OrdinalIgnoreCase) Then Return False
        If (lstrBuySell = General.BUY_VALUE OrElse lstrBuySell = General.SELL_VALUE) AndAlso lstrBuySell <> pstrBuySell Then Return False
        Return True
    End Function

    ''' <summary>
    ''' ListPendingOrders before logout: "0||pending orders Y/N|open positions Y/N".
    ''' </summary>
    Public Function PendingOrdersAndPositions(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lblnPending As Boolean = Store.PlacedOrders.Any(Function(o) o.User Is pobjRequest.User AndAlso o.Pending > 0)
            Dim lblnOpen As Boolean = Positions(pobjRequest.User).Any(Function(p) p.User Is pobjRequest.User AndAlso p.NetQuantity <> 0)
            Return General.SUCCESS_FLAG & "||" & If(lblnPending, General.YESNO_Y, General.YESNO_N) & "|" & If(lblnOpen, General.YESNO_Y, General.YESNO_N)
        End SyncLock
    End Function

#End Region

#Region "Trades and positions"

    ''' <summary>
    ''' The trade book, with the order book's filters and TRNumber (the trade number); the last
    ''' row holds the total quantity and, in Price, the traded value.
    ''' </summary>
    Public Function ListTrades(ByVal pobjRequest As ServletRequest) As String
        Return TradeList(pobjRequest, Function(t) True, New ListReply(TRADE_COLUMNS))
    End Function

    ''' <summary>The trade book's columns; TRID (hidden) is the column the trade book's Modify needs.</summary>
    Public ReadOnly TRADE_COLUMNS As String() = {"Trade No:" & ListReply.NUMBER, "Order No:" & ListReply.NUMBER, "Exchange", "Segment", "Token:" & ListReply.NUMBER, "Symbol", _
        "Series/Expiry", "Buy/Sell", "Quantity:" & ListReply.NUMBER, "Price:" & ListReply.NUMBER, "Market Lot:" & ListReply.NUMBER, "Account", "Del/Intra", "Time", _
        TradeBean.f_Id & ":" & ListReply.HIDDEN}

    ''' <summary>
    ''' The trades the viewer sees that the book's filters and pobjWanted keep, one row each in
    ''' pobjList (cells by column name: the trade book's and Permission), the totals last.
    ''' </summary>
    Public Function TradeList(ByVal pobjRequest As ServletRequest, ByVal pobjWanted As Func(Of Trade, Boolean), ByVal pobjList As ListReply) As String
        Dim llngQuantity As Long
        Dim ldblValue As Double
        SyncLock Store.Lock
            For Each lobjTrade As Trade In Store.Trades.Where(Function(t) Store.Sees(pobjRequest.User, TradeAccounts(t).User) AndAlso Wanted(pobjRequest, t.Order.Scrip, TradeAccounts(t).BackOfficeId, t.Order.BuySell) _
                    AndAlso (pobjRequest(SearchConstants.PARAMORDERNUMBER) = "" OrElse CStr(t.Order.Id) = pobjRequest(SearchConstants.PARAMORDERNUMBER).Trim) _
                    AndAlso (pobjRequest(TradeBean.f_Number) = "" OrElse CStr(t.Number) = pobjRequest(TradeBean.f_Number).Trim) AndAlso pobjWanted(t))
                Dim lobjAccount As TradeAccount = TradeAccounts(lobjTrade)
                With lobjTrade
                    pobjList.AddRow(New Dictionary(Of String, String) From {{"Trade No", CStr(.Number)}, {"Order No", CStr(.Order.Id)}, {"Exchange", Market.ExchangeName(.Order.Scrip.Exchange)}, _
                        {"Segment", Market.SegmentName(.Order.Scrip.Segment)}, {"Token", .Order.Scrip.Token}, {"Symbol", .Order.Scrip.Symbol}, _
                        {"Series/Expiry", If(.Order.Scrip.Series <> "", .Order.Scrip.Series, .Order.Scrip.DisplayExpiry)}, {"Buy/Sell", If(.Order.BuySell = General.BUY_VALUE, General.BUY, General.SELL)}, _
                        {"Quantity", CStr(.Quantity)}, {"Price", .Order.Scrip.Text(.Price)}, {"Market Lot", CStr(.Order.Scrip.Lot)}, {"Account", lobjAccount.BackOfficeId}, _
                        {"Del/Intra", If(lobjAccount.Delivery = General.YESNO_Y, "Delv", "Intra")}, {"Time", .Time.ToString("HH:mm:ss")}, {TradeBean.f_Id, CStr(.Number)}, _
                        {"Permission", lobjAccount.Permission}})
                    llngQuantity += .Quantity : ldblValue += .Quantity * .Price
                End With
            Next
        End SyncLock
        If pobjList.Count > 0 Then pobjList.AddRow(New Dictionary(Of String, String) From {{"Quantity", CStr(llngQuantity)}, {"Price", Servlets.Number(ldblValue)}})
        Return pobjList.Reply(True)
    End Function

    ''' <summary>
    ''' The trades the viewer sees, summed per user, scrip and delivery flag (the trade's account
    ''' and product).
    ''' </summary>
    Public Function Positions(ByVal pobjViewer As User) As List(Of Position)
        Dim lobjPositions As New List(Of Position)
        For Each lobjTrade As Trade In Store.Trades.Where(Function(t) Store.Sees(pobjViewer, TradeAccounts(t).User))
            Dim lobjOrder As Order = lobjTrade.Order
            Dim lobjAccount As TradeAccount = TradeAccounts(lobjTrade)
            Dim lobjPosition As Position = lobjPositions.FirstOrDefault(Function(p) p.User Is lobjAccount.User AndAlso p.Scrip Is lobjOrder.Scrip AndAlso p.Delivery = lobjAccount.Delivery)
            If lobjPosition Is Nothing Then
                lobjPosition = New Position With {.User = lobjAccount.User, .Scrip = lobjOrder.Scrip, .Delivery = lobjAccount.Delivery}
                lobjPositions.Add(lobjPosition)
            End If
            If lobjOrder.BuySell = General.BUY_VALUE Then
                lobjPosition.BuyQuantity += lobjTrade.Quantity : lobjPosition.BuyValue += lobjTrade.Quantity * lobjTrade.Price
            Else
                lobjPosition.SellQuantity += lobjTrade.Quantity : lobjPosition.SellValue += lobjTrade.Quantity * lobjTrade.Price
            End If
        Next
        Return lobjPositions
    End Function

    ''' <summary>
    ''' Net position per user, scrip and delivery flag, the last row the totals. Columns carry the
    ''' names the square-off buttons read by header and KeyMap.db's FormColumnMap maps to (Select =
    ''' token, Exch and Mkt ids, Seg, UserId, Delv/Intra Day, C/F Qty = net quantity), and Buy Qty
    ''' ... M2M+PL. UserId comes first: square-off sends only rows whose first cell is a number
    ''' above 0. Filters: exchange, token, userId, USBackOfficeId.
    ''' </summary>
    Public Function ListNetPosition(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply("UserId:" & ListReply.NUMBER, "Account", "Exchange", "Segment", "Symbol", "Series/Expiry", "Select:" & ListReply.NUMBER, _
            "Exch:" & ListReply.NUMBER, "Mkt:" & ListReply.NUMBER, "Seg:" & ListReply.HIDDEN, "Delv/Intra Day", "Buy Qty:" & ListReply.NUMBER, "Buy Value:" & ListReply.NUMBER, _
            "Sell Qty:" & ListReply.NUMBER, "Sell Value:" & ListReply.NUMBER, "BF Qty:" & ListReply.NUMBER, "BF Value:" & ListReply.NUMBER, "BF Avg Price:" & ListReply.NUMBER, _
            "C/F Qty:" & ListReply.NUMBER, "C/F Val:" & ListReply.NUMBER, "C/F Av Pr:" & ListReply.NUMBER, "CMP:" & ListReply.NUMBER, "M2M:" & ListReply.NUMBER, _
            "P/L:" & ListReply.NUMBER, "M2M+PL:" & ListReply.NUMBER, "Del/Intra Day:" & ListReply.HIDDEN)
        Dim lobjTotals As New Dictionary(Of String, Double)
        SyncLock Store.Lock
            For Each lobjPosition As Position In Positions(pobjRequest.User).Where(Function(p) Wanted(pobjRequest, p.Scrip, p.User.BackOfficeId, "") _
                    AndAlso (pobjRequest(SearchConstants.PARAMUSERID) = "" OrElse pobjRequest(SearchConstants.PARAMUSERID).Trim = CStr(p.User.Id)))
                With lobjPosition
                    Dim lobjNumbers As New Dictionary(Of String, Double) From {{"Buy Qty", .BuyQuantity}, {"Buy Value", .BuyValue}, {"Sell Qty", .SellQuantity}, _
                        {"Sell Value", .SellValue}, {"C/F Qty", .NetQuantity}, {"C/F Val", Math.Abs(.CarryValue)}, {"M2M", .MarkToMarket}, {"P/L", .Realised}, _
                        {"M2M+PL", .MarkToMarket + .Realised}}
                    Dim lobjRow As New Dictionary(Of String, String) From {{"UserId", CStr(.User.Id)}, {"Account", .User.BackOfficeId}, {"Exchange", Market.ExchangeName(.Scrip.Exchange)}, _
                        {"Segment", Market.SegmentName(.Scrip.Segment)}, {"Symbol", .Scrip.Symbol}, {"Series/Expiry", If(.Scrip.Series <> "", .Scrip.Series, .Scrip.DisplayExpiry)}, _
                        {"Select", .Scrip.Token}, {"Exch", .Scrip.Exchange}, {"Mkt", .Scrip.Market}, {"Seg", .Scrip.Segment}, {"Delv/Intra Day", .DeliveryText}, {"BF Qty", "0"}, _
                        {"BF Value", .Scrip.Text(0)}, {"BF Avg Price", .Scrip.Text(0)}, {"C/F Av Pr", .Scrip.Text(.CarryAverage)}, {"CMP", .Scrip.Text(.Scrip.Ltp)}, {"Del/Intra Day", .DeliveryText}}
                    For Each lobjNumber As KeyValuePair(Of String, Double) In lobjNumbers
                        lobjRow(lobjNumber.Key) = If(lobjNumber.Key.EndsWith("Qty"), CStr(CLng(lobjNumber.Value)), .Scrip.Text(lobjNumber.Value))
                        lobjTotals(lobjNumber.Key) = If(lobjTotals.ContainsKey(lobjNumber.Key), lobjTotals(lobjNumber.Key), 0) + lobjNumber.Value
                    Next
                    lobjList.AddRow(lobjRow)
                End With
            Next
        End SyncLock
        If lobjList.Count > 0 Then lobjList.AddRow(lobjTotals.ToDictionary(Function(t) t.Key, Function(t) If(t.Key.EndsWith("Qty"), CStr(CLng(t.Value)), Servlets.Number(t.Value))))
        Return lobjList.Reply(True)
    End Function

    ''' <summary>
    ''' SquareOff and PartialSquareOff: per row i, OETokeni, OEDestinationi (exchange), OEMarketi,
    ''' OEUSIDi, INTRADELVi and, for a partial square-off, OEQTYi (signed like the open quantity).
    ''' Each row gets a market order on the opposite side, which trades at the last price.
    ''' </summary>
    Public Function SquareOff(ByVal pobjRequest As ServletRequest) As String
        Dim lintPlaced As Integer
        SyncLock Store.Lock
            Dim lobjPositions As List(Of Position) = Positions(pobjRequest.User)
            For Each lstrRow As String In pobjRequest.Fields.Keys.Where(Function(k) k.StartsWith("OEToken", StringComparison.OrdinalIgnoreCase)).Select(Function(k) k.Substring(7)).ToList
                Dim lstrToken As String = pobjRequest("OEToken" & lstrRow).Trim
                Dim lstrExchange As String = Market.IdOf(Market.ExchangeNames, pobjRequest("OEDestination" & lstrRow))
                Dim lstrMarket As String = Market.IdOf(Market.MarketNames, pobjRequest("OEMarket" & lstrRow))
                Dim lstrUserId As String = pobjRequest("OEUSID" & lstrRow).Trim
                Dim lstrProduct As String = pobjRequest("INTRADELV" & lstrRow).Trim
                For Each lobjPosition As Position In lobjPositions.Where(Function(p) p.Scrip.Token = lstrToken AndAlso (lstrExchange = "" OrElse p.Scrip.Exchange = lstrExchange) _
                        AndAlso (lstrMarket = "" OrElse p.Scrip.Market = lstrMarket) AndAlso (lstrUserId = "" OrElse CStr(p.User.Id) = lstrUserId) _
                        AndAlso (lstrProduct = "" OrElse String.Equals(p.DeliveryText, lstrProduct, StringComparison.OrdinalIgnoreCase)) AndAlso p.NetQuantity <> 0).ToList
                    Dim llngQuantity As Long = Math.Abs(lobjPosition.NetQuantity)
                    If pobjRequest("OEQTY" & lstrRow) <> "" Then llngQuantity = Math.Min(llngQuantity, Math.Abs(Servlets.ToLong(pobjRequest("OEQTY" & lstrRow))))
                    If llngQuantity = 0 Then Continue For
                    Dim lobjOrder As New Order With {.Id = Store.NextId, .User = lobjPosition.User, .Scrip = lobjPosition.Scrip, .BackOfficeId = lobjPosition.User.BackOfficeId, _
                        .BuySell = If(lobjPosition.NetQuantity > 0, General.SELL_VALUE, General.BUY_VALUE), .Volume = llngQuantity, .BookType = General.ORDER_TYPE_RL_VALUE, _
                        .ProClient = "1", .Delivery = lobjPosition.Delivery, .Status = STATUS_PENDING, .Time = Now}
                    PlaceOrder(lobjOrder, pobjRequest.Session)
                    lintPlaced += 1
                Next
            Next
        End SyncLock
        If lintPlaced = 0 Then Return Servlets.Failure("There is no open position to Squareoff")
        Return Servlets.Success(lintPlaced & " Square off order(s) placed")
    End Function

#End Region

#Region "Stream lines"

    ''' <summary>
    ''' Seconds since 1980-01-01 (local time), as 024 OrderMessageProcessor formats field 39.
    ''' </summary>
    Private Function Seconds(ByVal pdteTime As Date) As String
        Return CStr(CLng((pdteTime - mdteEpoch1980).TotalSeconds))
    End Function

    Private Function Blank(ByVal pintCount As Integer) As String()
        Return Enumerable.Repeat("", pintCount).ToArray
    End Function

    ''' <summary>
    ''' The order stream line, 69 fields (notes/constants.md, 024 OrderMessageProcessor, 005
    ''' OrderStreamFields): 1 transaction code, 3 exchange, 4 market, 5 segment, 8 token,
    ''' 11 instrument, 12 symbol, 13 series, 14 expiry, 15 strike, 16 option type, 20 back-office
    ''' id, 21 user id, 22 order number, 24 buy/sell, 25 quantity, 26 open quantity, 27 disclosed
    ''' quantity (-1 none), 28 book type, 29 pro/client, 30 delivery flag, 31 price and 32 trigger
    ''' in paise (x10000 currency), 39 time, 48 good-till date.
    ''' </summary>
    Private Function OrderLine(ByVal pobjOrder As Order) As String
        Dim lstrFields() As String = Blank(69)
        With pobjOrder
            lstrFields(0) = MessageIdentifiers.MESSAGE_ORDER_STREAM
            lstrFields(1) = CStr(.TransactionCode)
            lstrFields(3) = .Scrip.Exchange
            lstrFields(4) = .Scrip.Market
            lstrFields(5) = .Scrip.Segment
            lstrFields(6) = .Scrip.Token
            lstrFields(8) = .Scrip.Token
            lstrFields(11) = .Scrip.InstrumentType
            lstrFields(12) = .Scrip.Symbol
            lstrFields(13) = .Scrip.Series
            lstrFields(14) = CStr(.Scrip.Expiry)
            lstrFields(15) = Servlets.Number(.Scrip.Strike, 0)
            lstrFields(16) = .Scrip.OptionType
            lstrFields(20) = .BackOfficeId
            lstrFields(21) = CStr(.User.Id)
            lstrFields(22) = CStr(.Id)
            lstrFields(24) = .BuySell
            lstrFields(25) = CStr(.Volume)
            lstrFields(26) = CStr(.Pending)
            lstrFields(27) = If(.DisclosedVolume > 0, CStr(.DisclosedVolume), "-1")
            lstrFields(28) = .BookType
            lstrFields(29) = .ProClient
            lstrFields(30) = .Delivery
            lstrFields(31) = .Scrip.Wire(.Price)
            lstrFields(32) = .Scrip.Wire(.TriggerPrice)
            lstrFields(39) = Seconds(.Time)
            lstrFields(48) = "0"
        End With
        Return String.Join("|", lstrFields)
    End Function

    ''' <summary>
    ''' The trade stream line, 55 fields in 024 Trade.TRADES order: 2 exchange, 3 market,
    ''' 4 segment, 5 token, 7 token, 10 instrument, 11 symbol, 12 series, 13 expiry, 14 strike,
    ''' 15 option type, 16 product (2 delivery, 1 intraday), 19 transaction code, 21 user id,
    ''' 22 back-office id, 23 trade number, 24 buy/sell, 25 quantity, 26 price in paise, 27 order
    ''' number, 28 broker id (-1), 30 order quantity, 32 open quantity, 34 traded so far, 35 time.
    ''' The transaction code is also in field 1 (024's trade id): 005 frmMDI.BookRefresh RefreshBookData,
    ''' which keeps the books with the local database off, reads it from there.
    ''' </summary>
    Private Function TradeLine(ByVal pobjTrade As Trade) As String
        Dim lstrFields() As String = Blank(55)
        Dim lobjOrder As Order = pobjTrade.Order
        With lobjOrder.Scrip
            lstrFields(0) = MessageIdentifiers.MESSAGE_TRADE_STREAM
            lstrFields(1) = CStr(StockConstants.TRADE_CONFIRMATION)
            lstrFields(2) = .Exchange
            lstrFields(3) = .Market
            lstrFields(4) = .Segment
            lstrFields(5) = .Token
            lstrFields(7) = .Token
            lstrFields(10) = .InstrumentType
            lstrFields(11) = .Symbol
            lstrFields(12) = .Series
            lstrFields(13) = CStr(.Expiry)
            lstrFields(14) = Servlets.Number(.Strike, 0)
            lstrFields(15) = .OptionType
            lstrFields(26) = .Wire(pobjTrade.Price)
        End With
        lstrFields(16) = If(TradeAccounts(pobjTrade).Delivery = General.YESNO_Y, "2", "1")
        lstrFields(17) = Seconds(pobjTrade.Time)
        lstrFields(19) = CStr(StockConstants.TRADE_CONFIRMATION)
        lstrFields(21) = CStr(TradeAccounts(pobjTrade).User.Id)
        lstrFields(22) = TradeAccounts(pobjTrade).BackOfficeId
        lstrFields(23) = CStr(pobjTrade.Number)
        lstrFields(24) = lobjOrder.BuySell
        lstrFields(25) = CStr(pobjTrade.Quantity)
        lstrFields(27) = CStr(lobjOrder.Id)
        lstrFields(28) = "-1"
        lstrFields(30) = CStr(lobjOrder.Volume)
        lstrFields(32) = CStr(lobjOrder.Pending)
        lstrFields(34) = CStr(lobjOrder.Traded)
        lstrFields(35) = pobjTrade.Time.ToString("HH:mm:ss")
        Return String.Join("|", lstrFields)
    End Function

    ''' <summary>
    ''' "57|time|user|text~number|O or T|buy/sell": frmMDI.AddMessages shows field 3 and colours it
    ''' by record 1 (O order, T trade; 1 buy, 2 sell).
    ''' </summary>
    Private Function TextLine(ByVal plngNumber As Long, ByVal pstrKind As String, ByVal pstrBuySell As String, ByVal pstrText As String) As String
        Return "57|" & Now.ToString("HH:mm:ss") & "||" & Servlets.Clean(pstrText) & "~" & plngNumber & "|" & pstrKind & "|" & pstrBuySell
    End Function

    ''' <summary>
    ''' The position line "82|...~N" in 024 MarginPosition.MarginPositionMessage order: 3 exchange,
    ''' 4 user id, 5 back-office id, 6 market, 7 token, 8 kind (3 delivery, its buys and sells in
    ''' 21..24; 2 intraday, in 17..20: quantity, value, quantity, value), 33 realised P/L, 47
    ''' segment, 48..53 instrument, symbol, series, expiry, strike, option type, 54 board lot 1
    ''' (quantities are units). Values are x10000, as frmListNetPosition and frmMTMPL scale them
    ''' back. Record 1 "N" makes the client refresh that position.
    ''' </summary>
    Private Function PositionLine(ByVal pobjPosition As Position) As String
        Dim lstrFields() As String = Enumerable.Repeat("0", 57).ToArray
        Dim lintFirst As Integer = If(pobjPosition.Delivery = General.YESNO_Y, 21, 17)
        With pobjPosition
            lstrFields(0) = MessageIdentifiers.MESSAGE_MARGIN_POSITION
            lstrFields(3) = .Scrip.Exchange
            lstrFields(4) = CStr(.User.Id)
            lstrFields(5) = .User.BackOfficeId
            lstrFields(6) = .Scrip.Market
            lstrFields(7) = .Scrip.Token
            lstrFields(8) = If(.Delivery = General.YESNO_Y, "3", "2")
            lstrFields(lintFirst) = CStr(.BuyQuantity)
            lstrFields(lintFirst + 1) = Servlets.Number(.BuyValue * 10000, 0)
            lstrFields(lintFirst + 2) = CStr(.SellQuantity)
            lstrFields(lintFirst + 3) = Servlets.Number(.SellValue * 10000, 0)
            lstrFields(33) = Servlets.Number(.Realised * 10000, 0)
            lstrFields(47) = .Scrip.Segment
            lstrFields(48) = .Scrip.InstrumentType
            lstrFields(49) = .Scrip.Symbol
            lstrFields(50) = .Scrip.Series
            lstrFields(51) = .Scrip.DisplayExpiry
            lstrFields(52) = If(.Scrip.Strike > 0, .Scrip.Text(.Scrip.Strike), "")
            lstrFields(53) = .Scrip.OptionType
            lstrFields(54) = "1"
            lstrFields(55) = CStr(.Scrip.Expiry)
            lstrFields(56) = .Scrip.Description
        End With
        Return String.Join("|", lstrFields) & "~N"
    End Function

#End Region

End Module
