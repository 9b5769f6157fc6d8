' Plain stand-in for the trading server: market statistics (top gainers and losers, most active,
' movement by quarter, bhav copy, spot prices), the indices (concise values, the index list and its
' 72 line), open interest (70), the scrolling ticker, the formulas of the formula builder and the
' master data of the 030 Search screens (securities, contracts, security groups). The market data is
' computed from the scrips and indices Market keeps; the 72 and 70 lines go out once a second after
' the quotes (Market.Tick calls Pump).
Imports System.Globalization
Imports System.Net
Imports Constants

Public Module MarketData

    ''' <summary>Fifteen minutes of a scrip's or an index's prices.</summary>
    Private Class QuarterBar
        Public Time As Date
        Public Open As Double
        Public High As Double
        Public Low As Double
        Public Close As Double
        Public Volume As Long
    End Class

    ''' <summary>A formula of the formula builder (FM fields), kept per back-office id; a market watch's formula column holds it.</summary>
    Public Class FormulaRecord
        Public Id As Long
        Public BackOfficeId As String
        Public Name As String
        Public Text As String
        Public NoOfLegs As Integer
        Public RowState As String = "1"
    End Class

    ''' <summary>The local indices: name, id (the login's index record), source exchange and segment.</summary>
    Private ReadOnly mstrLocalIndices As String()() = {New String() {"NVX50", "1", General.EX_NORVEVO_VALUE, General.SGT_EQUITY_VALUE}}
    Private mobjQuarters As New Dictionary(Of String, List(Of QuarterBar))
    ''' <summary>Index name to the day's open, high and low.</summary>
    Private mobjIndexDay As New Dictionary(Of String, Double())
    ''' <summary>Derivative key to open interest, its high and its low.</summary>
    Private mobjOpenInterest As New Dictionary(Of String, Long())
    ''' <summary>Session key to the index names its OPENINDEX / OPENCONCISEINDEX asked for.</summary>
    Private mobjIndexSubscriptions As New Dictionary(Of String, HashSet(Of String))
    ''' <summary>Contract key to the spot price of an underlying not quoted here (SpotOf).</summary>
    Private mobjSpot As New Dictionary(Of String, Double)
    Private mobjFormulas As New List(Of FormulaRecord)
    Private mobjRandom As New Random

    Public Sub Register()
        Servlets.Add(TopGainerBean.SERVLET_NAME_LIST_TOP_GAINERS, Function(r) Statistics(r, TopGainerBean.f_ExId, TopGainerBean.f_Market, TopGainerBean.f_SegmentId, "G"))
        Servlets.Add(TopLoserBean.SERVLET_NAME_LIST_TOP_LOSERS, Function(r) Statistics(r, TopLoserBean.f_ExId, TopLoserBean.f_Market, TopLoserBean.f_SegmentId, "L"))
        Servlets.Add(MostActiveByValueBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VALUE, Function(r) Statistics(r, MostActiveByValueBean.f_ExId, MostActiveByValueBean.f_Market, MostActiveByValueBean.f_SegmentId, "V"))
        Servlets.Add(MostActiveByVolumeBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VOLUME, Function(r) Statistics(r, MostActiveByVolumeBean.f_ExId, MostActiveByVolumeBean.f_Market, MostActiveByVolumeBean.f_SegmentId, "Q"))
        Servlets.Add(SecurityByQuarterBean.SERVELET_NAME_LIST_SECURITY_BY_QUARTER, AddressOf SecurityByQuarter)
        Servlets.Add(MarketConstants.URL_LIST_INDICES_BY_QUARTER, AddressOf IndicesByQuarter)
        Servlets.Add(OrderConstants.URL_LIST_BHAVCOPY, AddressOf BhavCopy)
        Servlets.Add("ListSpotPrice", AddressOf SpotPrices)
        Servlets.Add("ListConciseIndices", AddressOf ConciseIndices)
        Servlets.Add(MarketConstants.URL_LIST_INDICES, AddressOf ListIndices)
        Servlets.Add(Ticker.SERVLET_NAME_NORVEVO_TICKER, AddressOf TickerData)
        Servlets.Add(UserConstants.URL_ADD_Formula, AddressOf SaveFormula)
        Servlets.Add(UserConstants.URL_EDIT_FORMULA, AddressOf SaveFormula)
        Servlets.Add(UserConstants.URL_PRE_EDIT_Formula, AddressOf PreEditFormula)
        Servlets.Add(UserConstants.URL_LIST_Formula, AddressOf ListFormulas)
        Servlets.Add(UserConstants.URL_DELETE_Formula, AddressOf DeleteFormula)
        RegisterMasters()
    End Sub

    ''' <summary>
    ''' A filter value given as an id or a name; "", "0" and "-1" filter nothing.
    ''' </summary>
    Private Function Matches(ByVal pstrNames() As String, ByVal pstrFilter As String, ByVal pstrId As String) As Boolean
        If pstrFilter Is Nothing OrElse pstrFilter.Trim = "" OrElse pstrFilter.Trim = "0" OrElse pstrFilter.Trim = "-1" Then Return True
        Return Market.IdOf(pstrNames, pstrFilter) = pstrId
    End Function

    Private Function ScripsOf(ByVal pobjRequest As ServletRequest, ByVal pstrExchange As String, ByVal pstrMarket As String, ByVal pstrSegment As String) As IEnumerable(Of Scrip)
        Return Market.Scrips.Where(Function(s) Matches(Market.ExchangeNames, pobjRequest(pstrExchange), s.Exchange) AndAlso _
            Matches(Market.MarketNames, pobjRequest(pstrMarket), s.Market) AndAlso Matches(Market.SegmentNames, pobjRequest(pstrSegment), s.Segment)).ToList
    End Function

    Private Function ChangePercent(ByVal pobjScrip As Scrip) As Double
        Return (pobjScrip.Ltp - pobjScrip.Close) * 100 / pobjScrip.Close
    End Function

    ''' <summary>
    ''' Top 20 of the chosen exchange, market and segment: G gainers (rising, by change %), L losers
    ''' (falling), V most active by value, Q by volume traded. Exchange and Segment are names, as
    ''' the Create MW buttons read them back (KeyMap FormColumnMap).
    ''' </summary>
    Private Function Statistics(ByVal pobjRequest As ServletRequest, ByVal pstrExchange As String, ByVal pstrMarket As String, ByVal pstrSegment As String, ByVal pstrKind As String) As String
        Dim lobjList As New ListReply("Exchange", "Segment", "Token", "Symbol", "Series/Expiry", "LTP:" & ListReply.NUMBER, "Change:" & ListReply.NUMBER, _
            "Change %:" & ListReply.NUMBER, "Volume:" & ListReply.NUMBER, "Value:" & ListReply.NUMBER, "Open:" & ListReply.NUMBER, "High:" & ListReply.NUMBER, _
            "Low:" & ListReply.NUMBER, "Close:" & ListReply.NUMBER)
        SyncLock Store.Lock
            Dim lobjScrips As IEnumerable(Of Scrip) = ScripsOf(pobjRequest, pstrExchange, pstrMarket, pstrSegment)
            Select Case pstrKind
                Case "G" : lobjScrips = lobjScrips.Where(Function(s) s.Ltp > s.Close).OrderByDescending(AddressOf ChangePercent)
                Case "L" : lobjScrips = lobjScrips.Where(Function(s) s.Ltp < s.Close).OrderBy(AddressOf ChangePercent)
                Case "V" : lobjScrips = lobjScrips.OrderByDescending(Function(s) s.Value)
                Case Else : lobjScrips = lobjScrips.OrderByDescending(Function(s) s.Volume)
            End Select
            For Each lobjScrip As Scrip In lobjScrips.Take(20)
                With lobjScrip
                    lobjList.AddRow(New Dictionary(Of String, String) From {{"Exchange", Market.ExchangeName(.Exchange)}, {"Segment", Market.SegmentName(.Segment)}, _
                        {"Token", .Token}, {"Symbol", .Symbol}, {"Series/Expiry", If(.Series <> "", .Series, .DisplayExpiry)}, {"LTP", .Text(.Ltp)}, _
                        {"Change", .Text(.Ltp - .Close)}, {"Change %", Servlets.Number(ChangePercent(lobjScrip))}, {"Volume", CStr(.Volume)}, _
                        {"Value", Servlets.Number(.Value)}, {"Open", .Text(.Open)}, {"High", .Text(.High)}, {"Low", .Text(.Low)}, {"Close", .Text(.Close)}})
                End With
            Next
        End SyncLock
        Return lobjList.Reply
    End Function

    ''' <summary>
    ''' The quarter-hour bars of one scrip (SQToken, SQEXID, SQMarket) made since the stand-in started.
    ''' </summary>
    Private Function SecurityByQuarter(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjScrip As Scrip = Market.Scrips.FirstOrDefault(Function(s) s.Token = pobjRequest(SecurityByQuarterBean.F_TOKEN).Trim AndAlso _
                Matches(Market.ExchangeNames, pobjRequest(SecurityByQuarterBean.F_EXID), s.Exchange) AndAlso Matches(Market.MarketNames, pobjRequest(SecurityByQuarterBean.F_MARKET), s.Market))
            If lobjScrip Is Nothing Then Return Servlets.Failure("Scrip " & pobjRequest(SecurityByQuarterBean.F_TOKEN) & " is not traded here")
            Return QuarterList(lobjScrip.Key, AddressOf lobjScrip.Text, True)
        End SyncLock
    End Function

    Private Function IndicesByQuarter(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjIndex As String() = mstrLocalIndices.FirstOrDefault(Function(i) String.Equals(i(0), pobjRequest(MarketConstants.PARAMINDICESBYQUARTERNAME).Trim, StringComparison.OrdinalIgnoreCase) _
                AndAlso Matches(Market.ExchangeNames, pobjRequest(MarketConstants.PARAMINDICESBYQUARTEREXCHANGE), i(2)))
            If lobjIndex Is Nothing Then Return Servlets.Failure("Index " & pobjRequest(MarketConstants.PARAMINDICESBYQUARTERNAME) & " is not kept here")
            Return QuarterList("INDEX^" & lobjIndex(0), Function(v) Servlets.Number(v), False)
        End SyncLock
    End Function

    Private Function QuarterList(ByVal pstrKey As String, ByVal pobjFormat As Func(Of Double, String), ByVal pblnVolume As Boolean) As String
        Dim lobjList As ListReply = If(pblnVolume, New ListReply("Time", "Open:" & ListReply.NUMBER, "High:" & ListReply.NUMBER, "Low:" & ListReply.NUMBER, "Close:" & ListReply.NUMBER, "Volume:" & ListReply.NUMBER), _
            New ListReply("Time", "Open:" & ListReply.NUMBER, "High:" & ListReply.NUMBER, "Low:" & ListReply.NUMBER, "Close:" & ListReply.NUMBER))
        If mobjQuarters.ContainsKey(pstrKey) Then
            For Each lobjBar As QuarterBar In mobjQuarters(pstrKey)
                lobjList.AddRow(New Dictionary(Of String, String) From {{"Time", lobjBar.Time.ToString("HH:mm") & " - " & lobjBar.Time.AddMinutes(15).ToString("HH:mm")}, _
                    {"Open", pobjFormat(lobjBar.Open)}, {"High", pobjFormat(lobjBar.High)}, {"Low", pobjFormat(lobjBar.Low)}, {"Close", pobjFormat(lobjBar.Close)}, {"Volume", CStr(lobjBar.Volume)}})
            Next
        End If
        Return lobjList.Reply
    End Function

    ''' <summary>
    ''' The day's summary of every scrip the filters (exchange, market, segment, symbol, series,
    ''' instrumenttype, optiontype) let through.
    ''' </summary>
    Private Function BhavCopy(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply("Date", "Exchange", "Symbol", "Series", "Instrument", "Expiry", "Option Type", "Open:" & ListReply.NUMBER, "High:" & ListReply.NUMBER, _
            "Low:" & ListReply.NUMBER, "Close:" & ListReply.NUMBER, "Prev Close:" & ListReply.NUMBER, "Volume:" & ListReply.NUMBER, "Value:" & ListReply.NUMBER, "Trades:" & ListReply.NUMBER)
        SyncLock Store.Lock
            For Each lobjScrip As Scrip In ScripsOf(pobjRequest, SearchConstants.PARAMEXCHANGE, SearchConstants.PARAMMARKET, SearchConstants.PARAMSEGMENT)
                With lobjScrip
                    If pobjRequest(SearchConstants.PARAMSYMBOL).Trim <> "" AndAlso Not String.Equals(.Symbol, pobjRequest(SearchConstants.PARAMSYMBOL).Trim, StringComparison.OrdinalIgnoreCase) Then Continue For
                    If pobjRequest(SearchConstants.PARAMSERIES).Trim <> "" AndAlso Not String.Equals(.Series, pobjRequest(SearchConstants.PARAMSERIES).Trim, StringComparison.OrdinalIgnoreCase) Then Continue For
                    If pobjRequest(SearchConstants.PARAMINSTRUMENTTYPE).Trim <> "" AndAlso Not String.Equals(.InstrumentType, pobjRequest(SearchConstants.PARAMINSTRUMENTTYPE).Trim, StringComparison.OrdinalIgnoreCase) Then Continue For
                    If pobjRequest(SearchConstants.PARAMOPTIONTYPE).Trim <> "" AndAlso Not String.Equals(.OptionType, pobjRequest(SearchConstants.PARAMOPTIONTYPE).Trim, StringComparison.OrdinalIgnoreCase) Then Continue For
                    ' The bhav copy is dated today and reports the current last price as Close and
                    ' the stored previous close as Prev Close, even though no trading day has
                    ' finished behind it.
                    lobjList.AddRow(New Dictionary(Of String, String) From {{"Date", Today.ToString(General.CUSTOM_DATE_FORMAT, CultureInfo.InvariantCulture)}, _
                        {"Exchange", Market.ExchangeName(.Exchange)}, {"Symbol", .Symbol}, {"Series", .Series}, {"Instrument", .InstrumentType}, {"Expiry", .DisplayExpiry}, _
                        {"Option Type", .OptionType}, {"Open", .Text(.Open)}, {"High", .Text(.High)}, {"Low", .Text(.Low)}, {"Close", .Text(.Ltp)}, {"Prev Close", .Text(.Close)}, _
                        {"Volume", CStr(.Volume)}, {"Value", Servlets.Number(.Value)}, {"Trades", CStr(.NumberOfTrades)}})
                End With
            Next
        End SyncLock
        Return lobjList.Reply
    End Function

    ''' <summary>
    ''' The futures contracts of exchange and market (frmListSpotPrice asks for NORVEVO currency)
    ''' with the spot price of their underlying: a stock's or an index's price when it is quoted
    ''' here, else the spot the pump moves beside the contract; the basis is futures minus spot.
    ''' </summary>
    Private Function SpotPrices(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply("Symbol", "Exchange", "Expiry", "Spot Price:" & ListReply.NUMBER, "Futures Price:" & ListReply.NUMBER, "Basis:" & ListReply.NUMBER, "Time")
        SyncLock Store.Lock
            For Each lobjContract As Scrip In ScripsOf(pobjRequest, SearchConstants.PARAMEXCHANGE, SearchConstants.PARAMMARKET, "-").Where(Function(s) s.Market <> General.MKT_EQUITY_VALUE)
                Dim ldblSpot As Double = SpotOf(lobjContract)
                lobjList.AddRow(New Dictionary(Of String, String) From {{"Symbol", lobjContract.Symbol}, {"Exchange", Market.ExchangeName(lobjContract.Exchange)}, _
                    {"Expiry", lobjContract.DisplayExpiry}, {"Spot Price", Servlets.Number(ldblSpot)}, {"Futures Price", lobjContract.Text(lobjContract.Ltp)}, _
                    {"Basis", Servlets.Number(lobjContract.Ltp - ldblSpot)}, {"Time", lobjContract.LastTime.ToString("HH:mm:ss")}})
            Next
        End SyncLock
        Return lobjList.Reply
    End Function

    Private Function SpotOf(ByVal pobjContract As Scrip) As Double
        Dim lobjStock As Scrip = Market.Scrips.FirstOrDefault(Function(s) s.Market = General.MKT_EQUITY_VALUE AndAlso s.Exchange = pobjContract.Exchange AndAlso s.Symbol = pobjContract.Symbol)
        If lobjStock IsNot Nothing Then Return lobjStock.Ltp
        If mstrLocalIndices.Any(Function(i) i(0) = pobjContract.Symbol) Then Return Market.Indices(pobjContract.Symbol)(0)
        ' An underlying not quoted here gets a spot of 99.8% of the contract's close on first use;
        ' for example, a close of 70000 gives 69860. Pump then moves it by up to two ticks a
        ' second, so this basis is random drift rather than a spot feed.
        If Not mobjSpot.ContainsKey(pobjContract.Key) Then mobjSpot(pobjContract.Key) = pobjContract.RoundToTick(pobjContract.Close * 0.998)
        Return mobjSpot(pobjContract.Key)
    End Function

    Private Function FindIndex(ByVal pstrNameOrId As String) As String()
        Return mstrLocalIndices.FirstOrDefault(Function(i) String.Equals(i(0), pstrNameOrId.Trim, StringComparison.OrdinalIgnoreCase) OrElse i(1) = pstrNameOrId.Trim)
    End Function

    ''' <summary>
    ''' Keys "source^segment^name,..." (Indices.Key): "0||count" then "id|value|change" per known
    ''' index (frmMDI.RefreshIndicesCollection).
    ''' </summary>
    Private Function ConciseIndices(ByVal pobjRequest As ServletRequest) As String
        Dim lobjRows As New List(Of String)
        SyncLock Store.Lock
            For Each lstrKey As String In pobjRequest("Keys").Split(","c)
                Dim lobjIndex As String() = FindIndex(lstrKey.Split("^"c).Last)
                If lobjIndex Is Nothing Then Continue For
                Dim ldblValues As Double() = Market.Indices(lobjIndex(0))
                lobjRows.Add(lobjIndex(1) & "|" & Servlets.Number(ldblValues(0)) & "|" & Servlets.Number(ldblValues(0) - ldblValues(1)))
            Next
        End SyncLock
        Return General.SUCCESS_FLAG & "||" & lobjRows.Count & String.Concat(lobjRows.Select(Function(r) "~" & r))
    End Function

    ''' <summary>
    ''' The indices of one source exchange (indexsource; indexsegment), in the form frmIndices
    ''' reads after prefixing "~": "0|row count~names~types~widths~row...", the columns in the
    ''' order of the 72 line from its name on.
    ''' </summary>
    Private Function ListIndices(ByVal pobjRequest As ServletRequest) As String
        Dim lobjRecords As New List(Of String)
        SyncLock Store.Lock
            Dim lobjIndices = mstrLocalIndices.Where(Function(i) Matches(Market.ExchangeNames, pobjRequest(MarketConstants.PARAMINDEXSOURCE), i(2)) AndAlso _
                Matches(Market.SegmentNames, pobjRequest(MarketConstants.PARAMINDEXSEGMENT), i(3))).ToList
            lobjRecords.Add(General.SUCCESS_FLAG & "|" & lobjIndices.Count)
            lobjRecords.Add("Name|Value|High|Low|Open|Close|Change|% Change|Year High|Year Low")
            lobjRecords.Add(ListReply.TEXT & String.Concat(Enumerable.Repeat("|" & ListReply.NUMBER, 9)))
            lobjRecords.Add("90" & String.Concat(Enumerable.Repeat("|70", 9)))
            For Each lobjIndex As String() In lobjIndices
                lobjRecords.Add(String.Join("|", IndexFields(lobjIndex).Skip(4)))
            Next
        End SyncLock
        Return String.Join("~", lobjRecords)
    End Function

    ''' <summary>
    ''' The 72 line (frmIndices.IndicesSequence): 0 id, 1 time, 2 source, 3 segment, 4 name, 5 value,
    ''' 6 high, 7 low, 8 open, 9 previous close, 10 change, 11 change %, 12 / 13 year high and low.
    ''' </summary>
    Private Function IndexFields(ByVal pobjIndex As String()) As String()
        Dim ldblValues As Double() = Market.Indices(pobjIndex(0))
        Dim ldblDay As Double() = If(mobjIndexDay.ContainsKey(pobjIndex(0)), mobjIndexDay(pobjIndex(0)), New Double() {ldblValues(1), ldblValues(0), ldblValues(0)})
        ' An index's year high and low here are 125% and 75% of its previous close, not a year's
        ' history. Before Pump has recorded the day, open is taken as the previous close, and high
        ' and low as the current value.
        Return New String() {"72", Now.ToString("HH:mm:ss"), pobjIndex(2), pobjIndex(3), pobjIndex(0), Servlets.Number(ldblValues(0)), Servlets.Number(Math.Max(ldblDay(1), ldblValues(0))), _
            Servlets.Number(Math.Min(ldblDay(2), ldblValues(0))), Servlets.Number(ldblDay(0)), Servlets.Number(ldblValues(1)), Servlets.Number(ldblValues(0) - ldblValues(1)), _
            Servlets.Number((ldblValues(0) - ldblValues(1)) * 100 / ldblValues(1)), Servlets.Number(ldblValues(1) * 1.25), Servlets.Number(ldblValues(1) * 0.75)}
    End Function

    ''' <summary>
    ''' Records "time|symbol|series|instrument|strike|expiry|option type|LTQ|LTP|+/-" (008
    ''' clsTickerData) for the scrips of ExchangeId and SegmentId; none: the error form, and the
    ''' ticker keeps what it shows.
    ''' </summary>
    Private Function TickerData(ByVal pobjRequest As ServletRequest) As String
        Dim lobjRows As New List(Of String)
        SyncLock Store.Lock
            For Each lobjScrip As Scrip In ScripsOf(pobjRequest, Ticker.TICKER_EXCHANGE, "-", Ticker.TICKER_SEGMENT)
                With lobjScrip
                    lobjRows.Add(String.Join("|", .LastTime.ToString("HH:mm:ss"), .Symbol, .Series, .InstrumentType, If(.Strike > 0, .Text(.Strike), ""), .DisplayExpiry, _
                        If(.Series <> "", "", .OptionType), .LastQuantity, .Text(.Ltp), If(.Ltp > .Close, "+", If(.Ltp < .Close, "-", ""))))
                End With
            Next
        End SyncLock
        If lobjRows.Count = 0 Then Return Servlets.Failure("No scrips to show")
        Return String.Join("~", lobjRows)
    End Function

    ''' <summary>
    ''' Called by StreamServer.Command: OPENINDEX names a source exchange, OPENCONCISEINDEX an
    ''' index id; the CLOSE forms take them off again.
    ''' </summary>
    Public Sub IndexCommand(ByVal pobjSession As Session, ByVal pstrCommand As String, ByVal pstrArgument As String)
        If Not mobjIndexSubscriptions.ContainsKey(pobjSession.Key) Then mobjIndexSubscriptions(pobjSession.Key) = New HashSet(Of String)
        Dim lobjNames As IEnumerable(Of String) = mstrLocalIndices.Where(Function(i) If(pstrCommand.EndsWith("CONCISEINDEX"), i(1) = pstrArgument, i(2) = pstrArgument)).Select(Function(i) i(0))
        If pstrCommand.StartsWith("OPEN") Then
            mobjIndexSubscriptions(pobjSession.Key).UnionWith(lobjNames)
        Else
            mobjIndexSubscriptions(pobjSession.Key).ExceptWith(lobjNames)
        End If
    End Sub

    ''' <summary>
    ''' Once a second after the quotes: records the quarter bars, the indices' day range and the
    ''' open interest, then sends each session a 72 line per index it opened and a 70 line per
    ''' futures key its watches have open.
    ''' </summary>
    Public Sub Pump()
        Dim lobjLines As New List(Of KeyValuePair(Of Session, String))
        SyncLock Store.Lock
            For Each lobjScrip As Scrip In Market.Scrips
                Record(lobjScrip.Key, lobjScrip.Ltp, lobjScrip.LastQuantity)
                If mobjSpot.ContainsKey(lobjScrip.Key) Then mobjSpot(lobjScrip.Key) = Math.Max(lobjScrip.Tick, lobjScrip.RoundToTick(mobjSpot(lobjScrip.Key) + lobjScrip.Tick * mobjRandom.Next(-2, 3)))
                If lobjScrip.Market <> General.MKT_EQUITY_VALUE Then
                    ' Open interest is not derived from positions here. It starts at 1000 lots and
                    ' moves by -2 to +2 lots each second, never below one lot, and its high and
                    ' low are tracked beside it.
                    If Not mobjOpenInterest.ContainsKey(lobjScrip.Key) Then mobjOpenInterest(lobjScrip.Key) = New Long() {lobjScrip.Lot * 1000, lobjScrip.Lot * 1000, lobjScrip.Lot * 1000}
                    Dim llngInterest As Long() = mobjOpenInterest(lobjScrip.Key)
                    llngInterest(0) = Math.Max(lobjScrip.Lot, llngInterest(0) + lobjScrip.Lot * mobjRandom.Next(-2, 3))
                    llngInterest(1) = Math.Max(llngInterest(1), llngInterest(0))
                    llngInterest(2) = Math.Min(llngInterest(2), llngInterest(0))
                End If
            Next
            For Each lobjIndex As String() In mstrLocalIndices
                Dim ldblValue As Double = Market.Indices(lobjIndex(0))(0)
                If Not mobjIndexDay.ContainsKey(lobjIndex(0)) Then mobjIndexDay(lobjIndex(0)) = New Double() {ldblValue, ldblValue, ldblValue}
                mobjIndexDay(lobjIndex(0))(1) = Math.Max(mobjIndexDay(lobjIndex(0))(1), ldblValue)
                mobjIndexDay(lobjIndex(0))(2) = Math.Min(mobjIndexDay(lobjIndex(0))(2), ldblValue)
                Record("INDEX^" & lobjIndex(0), ldblValue, 0)
            Next
            For Each lobjSession As Session In Store.Sessions.Values
                If mobjIndexSubscriptions.ContainsKey(lobjSession.Key) Then
                    For Each lstrName As String In mobjIndexSubscriptions(lobjSession.Key)
                        lobjLines.Add(New KeyValuePair(Of Session, String)(lobjSession, String.Join("|", IndexFields(FindIndex(lstrName)))))
                    Next
                End If
                For Each lstrKey As String In lobjSession.MarketWatchKeys.Values.SelectMany(Function(k) k).Distinct.Where(AddressOf mobjOpenInterest.ContainsKey)
                    Dim lobjScrip As Scrip = Market.FindScrip(lstrKey)
                    Dim llngInterest As Long() = mobjOpenInterest(lstrKey)
                    lobjLines.Add(New KeyValuePair(Of Session, String)(lobjSession, String.Join("|", MessageIdentifiers.MESSAGE_OPEN_INTEREST_TEXT, Now.ToString("HH:mm:ss"), _
                        lobjScrip.Exchange, lobjScrip.Market, lobjScrip.Token, llngInterest(0), llngInterest(1), llngInterest(2))))
                Next
            Next
        End SyncLock
        For Each lobjLine As KeyValuePair(Of Session, String) In lobjLines
            StreamServer.PushToSession(lobjLine.Key, lobjLine.Value)
        Next
    End Sub

    Private Sub Record(ByVal pstrKey As String, ByVal pdblPrice As Double, ByVal plngQuantity As Long)
        ' Bars start on quarter-hour boundaries of the local clock; for example, 10:37 falls in
        ' the 10:30 bar. The bars live only in this module's dictionary, so they cover only the
        ' time since the process started.
        Dim ldteQuarter As Date = Today.AddMinutes(Math.Floor(Now.TimeOfDay.TotalMinutes / 15) * 15)
        If Not mobjQuarters.ContainsKey(pstrKey) Then mobjQuarters(pstrKey) = New List(Of QuarterBar)
        Dim lobjBars As List(Of QuarterBar) = mobjQuarters(pstrKey)
        If lobjBars.Count = 0 OrElse lobjBars(lobjBars.Count - 1).Time <> ldteQuarter Then
            lobjBars.Add(New QuarterBar With {.Time = ldteQuarter, .Open = pdblPrice, .High = pdblPrice, .Low = pdblPrice})
        End If
        With lobjBars(lobjBars.Count - 1)
            .High = Math.Max(.High, pdblPrice)
            .Low = Math.Min(.Low, pdblPrice)
            .Close = pdblPrice
            .Volume += plngQuantity
        End With
    End Sub

    ''' <summary>
    ''' Add (FMName, FMFormula, FMNoOfLegs, userbackofficeid) and edit (also FMID, FMROWSTATE). The
    ''' builder URL-encodes the formula once more than the form encoding, so it is decoded again.
    ''' </summary>
    Private Function SaveFormula(ByVal pobjRequest As ServletRequest) As String
        Dim lstrName As String = pobjRequest(Formula.f_Name).Trim
        If lstrName = "" Then Return Servlets.Failure("Please enter the formula name")
        SyncLock Store.Lock
            Dim lobjFormula As FormulaRecord
            If pobjRequest(Formula.f_Id) <> "" Then
                lobjFormula = mobjFormulas.FirstOrDefault(Function(f) CStr(f.Id) = pobjRequest(Formula.f_Id).Trim)
                If lobjFormula Is Nothing Then Return Servlets.Failure("Formula " & pobjRequest(Formula.f_Id) & " does not exist")
            Else
                Dim lstrBackOfficeId As String = If(pobjRequest("userbackofficeid").Trim <> "", pobjRequest("userbackofficeid").Trim.ToUpper, pobjRequest.User.BackOfficeId)
                If mobjFormulas.Any(Function(f) f.BackOfficeId = lstrBackOfficeId AndAlso String.Equals(f.Name, lstrName, StringComparison.OrdinalIgnoreCase)) Then Return Servlets.Failure("Formula " & lstrName & " already exists")
                lobjFormula = New FormulaRecord With {.Id = Store.NextId, .BackOfficeId = lstrBackOfficeId}
                mobjFormulas.Add(lobjFormula)
            End If
            lobjFormula.Name = lstrName
            lobjFormula.Text = WebUtility.UrlDecode(pobjRequest(Formula.f_FormuLa))
            lobjFormula.NoOfLegs = CInt(Math.Max(1, Servlets.ToLong(pobjRequest(Formula.f_NoofleGs))))
            Return Servlets.Success("Formula " & lstrName & " saved")
        End SyncLock
    End Function

    ''' <summary>
    ''' Record 1: 0 id, 2 name, 3 formula, 4 highest leg, 13 row state, 14 back-office id.
    ''' </summary>
    Private Function PreEditFormula(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjFormula As FormulaRecord = mobjFormulas.FirstOrDefault(Function(f) CStr(f.Id) = pobjRequest(Formula.f_Id).Trim)
            If lobjFormula Is Nothing Then Return Servlets.Failure("Formula " & pobjRequest(Formula.f_Id) & " does not exist")
            With lobjFormula
                ' Fields 5 to 12 of the record are sent empty. Only the id, back-office id, name,
                ' formula, highest leg index (legs minus one) and row state carry values.
                Return Servlets.Success("") & "~" & String.Join("|", .Id, .BackOfficeId, Servlets.Clean(.Name), Servlets.Clean(.Text), .NoOfLegs - 1, "", "", "", "", "", "", "", "", .RowState, .BackOfficeId)
            End With
        End SyncLock
    End Function

    ''' <summary>
    ''' FMName (a part of the name) and FMUSBackOfficeID filter; columns as frmListFormula reads them.
    ''' </summary>
    Private Function ListFormulas(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply("ID:" & ListReply.NUMBER, "Name", "Formula", "No of Legs:" & ListReply.NUMBER, "User")
        SyncLock Store.Lock
            For Each lobjFormula As FormulaRecord In mobjFormulas
                If pobjRequest(Formula.f_Name).Trim <> "" AndAlso lobjFormula.Name.ToUpper.IndexOf(pobjRequest(Formula.f_Name).Trim.ToUpper) < 0 Then Continue For
                If pobjRequest(Formula.f_UsBackOfficeid).Trim <> "" AndAlso pobjRequest(Formula.f_UsBackOfficeid).Trim <> "0" AndAlso lobjFormula.BackOfficeId <> pobjRequest(Formula.f_UsBackOfficeid).Trim.ToUpper Then Continue For
                If Not pobjRequest.User.IsAdministrator AndAlso lobjFormula.BackOfficeId <> pobjRequest.User.BackOfficeId Then Continue For
                lobjList.AddRow(New Dictionary(Of String, String) From {{"ID", CStr(lobjFormula.Id)}, {"Name", lobjFormula.Name}, {"Formula", lobjFormula.Text}, _
                    {"No of Legs", CStr(lobjFormula.NoOfLegs)}, {"User", lobjFormula.BackOfficeId}})
            Next
        End SyncLock
        Return lobjList.Reply
    End Function

    ''' <summary>The formulas the user saved (the ones List Formula shows a user that is not an administrator).</summary>
    Public Function FormulasOf(ByVal pobjUser As User) As List(Of FormulaRecord)
        SyncLock Store.Lock
            Return mobjFormulas.Where(Function(f) f.BackOfficeId = pobjUser.BackOfficeId).ToList
        End SyncLock
    End Function

    Private Function DeleteFormula(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            If mobjFormulas.RemoveAll(Function(f) CStr(f.Id) = pobjRequest(Formula.f_Id).Trim) = 0 Then Return Servlets.Failure("Formula " & pobjRequest(Formula.f_Id) & " does not exist")
            Return Servlets.Success("Formula deleted")
        End SyncLock
    End Function

    ' ---- Master data (030 Search screens): securities, contracts of each exchange, security groups ----

    ''' <summary>
    ''' One master table: every row is the fields by name (the detail screens read them by name);
    ''' Columns are the fields of a search reply row, in the order the screen's header names them.
    ''' </summary>
    Private Class MasterTable
        Public Prefix As String
        Public Columns As String()
        Public Rows As New List(Of Dictionary(Of String, String))
    End Class

    Private Class SecurityGroupRecord
        Public Id As Long
        Public Name As String
        Public Purpose As String
        Public ForLimits As String
        Public RowState As Integer = 1
        Public Securities As New List(Of String)
        Public Contracts As New List(Of String)
        Public CommodityContracts As New List(Of String)
    End Class

    Private mobjMasters As New Dictionary(Of String, MasterTable)
    Private mobjSecurityGroups As New List(Of SecurityGroupRecord)

    ''' <summary>
    ''' Securities (SearchSecurity, GetSecurityDetail, AddSecurity, EditSecurity) and for each
    ''' exchange's contracts a search and a detail servlet; the rows start from the scrips quoted
    ''' here. Then the security groups.
    ''' </summary>
    Private Sub RegisterMasters()
        AddMaster("SC", New String() {"SCID", "SCSymbol", "SCCompanyName", "SCSeries", "NSCID", "BSCID"}, SecurityConstants.SERVLET_NAME_SEARCH_SECURITY, SecurityConstants.SERVLET_NAME_GET_SECURITY_DETAIL)
        Servlets.Add(SecurityConstants.SERVLET_NAME_ADD_SECURITY, AddressOf SaveSecurity)
        Servlets.Add(SecurityConstants.SERVLET_NAME_EDIT_SECURITY, AddressOf SaveSecurity)
        AddContractMaster("NCN", "InstrumentName", "Symbol", NORVEVOContractBean.SERVLET_NAME_CONTRACTS_SEARCH, NORVEVOContractBean.SERVLET_NAME_LIST_NORVEVO_CONTRACT)
        AddContractMaster("NCC", "InstrumentName", "Symbol", "NorvevoCurrencyContractSearch", "ListNORVEVOCurrencyContract")
        AddContractMaster("MC", "InstrumentName", "ContractCode", MCXContractBean.SERVLET_NAME_MCX_CONTRACTS_SEARCH, MCXContractBean.SERVLET_NAME_GET_MCX_CONTRACT_DETAILS)
        AddContractMaster("MCC", "InstrumentName", "ContractCode", MCXCurrencyContractBean.SERVLET_NAME_MCX_CURRENCY_CONTRACTS_SEARCH, MCXCurrencyContractBean.SERVLET_NAME_GET_MCX_CURRENCY_CONTRACT_DETAILS)
        AddContractMaster("NCD", "InstrumentName", "Symbol", NCDEXContractBean.SERVLET_NAME_CONTRACTS_SEARCH, NCDEXContractBean.SERVLET_NAME_LIST_NCDEX_CONTRACT)
        AddContractMaster("NM", "InstrumentType", "SeriesCode", NMCEContractBean.SERVLET_NAME_NMCE_CONTRACTS_SEARCH, NMCEContractBean.SERVLET_NAME_GET_NMCE_CONTRACT_DETAILS)
        AddContractMaster("GB", "InstrumentName", "ContractCode", GBOTContractBean.SERVLET_NAME_GBOT_CONTRACTS_SEARCH, GBOTContractBean.SERVLET_NAME_GET_GBOT_CONTRACT_DETAILS)
        AddContractMaster("BCN", "InstrumentType", "SeriesCode", BSEContractBean.SERVLET_NAME_BSE_CONTRACTS_SEARCH, BSEContractBean.SERVLET_NAME_GET_BSE_CONTRACT_DETAILS)
        AddContractMaster("BCC", "InstrumentType", "SeriesCode", BSECurrencyContractBean.SERVLET_NAME_BSE_CURRENCY_CONTRACTS_SEARCH, BSECurrencyContractBean.SERVLET_NAME_GET_BSE_Currency_CONTRACT_DETAILS)
        For Each lobjScrip As Scrip In Market.Scrips
            With lobjScrip
                If .Market = General.MKT_EQUITY_VALUE Then
                    mobjMasters("SC").Rows.Add(New Dictionary(Of String, String) From {{"SCID", .Token}, {"SCSymbol", .Symbol}, {"SCCompanyName", .Name}, {"SCSeries", .Series}, _
                        {"NSCID", .Token}, {"NSCToken", .Token}, {"NSCSymbol", .Symbol}, {"NSCSeries", .Series}, {"NSCName", .Name}, {"BSCID", "-1"}, {"NSCBoardLotQuantity", CStr(.Lot)}, {"NSCTickSize", Servlets.Number(.Tick * 100)}, {"SCPermissions", "31"}, {"SCROWSTATE", "1"}})
                Else
                    Dim lstrPrefix As String = If(.IsCurrency, "NCC", "NCN")
                    Select Case .Exchange
                        Case General.EX_MCX_VALUE : lstrPrefix = If(.IsCurrency, "MCC", "MC")
                        Case General.EX_NCDEX_VALUE : lstrPrefix = "NCD"
                        Case General.EX_USE_VALUE : lstrPrefix = "BCC"
                    End Select
                    Dim lobjTable As MasterTable = mobjMasters(lstrPrefix)
                    Dim lobjRow As New Dictionary(Of String, String) From {{lobjTable.Columns(0), .Token}, {lobjTable.Columns(1), .Token}, {lobjTable.Columns(2), .InstrumentType}, _
                        {lobjTable.Columns(3), .Symbol}, {lobjTable.Columns(4), .DisplayExpiry}, {lobjTable.Columns(5), If(.Strike > 0, .Text(.Strike), "")}, {lobjTable.Columns(6), .OptionType}, _
                        {lstrPrefix & "Name", .Name}, {lstrPrefix & "BoardLotQuantity", CStr(.Lot)}, {lstrPrefix & "TickSize", .Text(.Tick)}, {lstrPrefix & "ROWSTATE", "1"}, _
                        {lstrPrefix & "ContractToken", .Token}, {lstrPrefix & "Instrument", .InstrumentType}, {lstrPrefix & "BoardLotQty", CStr(.Lot)}, _
                        {lstrPrefix & "BoardLot", CStr(.Lot)}, {lstrPrefix & "PriceTick", .Text(.Tick)}, {lstrPrefix & "MarketLot", CStr(.Lot)}}
                    ' frmContractMCXCurrency shows its details in the MCX screen's fields (MC names).
                    If lstrPrefix = "MCC" Then lobjRow = lobjRow.Concat(lobjRow.Select(Function(f) New KeyValuePair(Of String, String)("MC" & f.Key.Substring(3), f.Value))).ToDictionary(Function(f) f.Key, Function(f) f.Value)
                    lobjTable.Rows.Add(lobjRow)
                End If
            End With
        Next
        Servlets.Add(SecurityGroupDetailBean.SERVLET_LIST_SECURITYGROUP, AddressOf ListSecurityGroups)
        Servlets.Add(SecurityGroupDetailBean.SERVLET_GET_SECURITYGROUPDETAILS, AddressOf SecurityGroupDetails)
        Servlets.Add(SecurityGroupDetailBean.SERVLET_ADD_SECURITYGROUPDETAILS, AddressOf SaveSecurityGroup)
        Servlets.Add(SecurityGroupDetailBean.SERVLET_EDIT_SECURITYGROUPDETAILS, AddressOf SaveSecurityGroup)
        Servlets.Add(SecurityGroupDetailBean.SERVLET_DELETE_SECURITYGROUP, AddressOf DeleteSecurityGroup)
    End Sub

    ''' <summary>
    ''' A contract table: id, token, instrument, symbol (or contract / series code), expiry, strike
    ''' and option type fields, as the screen's search header names them.
    ''' </summary>
    Private Sub AddContractMaster(ByVal pstrPrefix As String, ByVal pstrInstrument As String, ByVal pstrSymbol As String, ByVal pstrSearch As String, ByVal pstrDetail As String)
        AddMaster(pstrPrefix, New String() {pstrPrefix & "ID", pstrPrefix & "Token", pstrPrefix & pstrInstrument, pstrPrefix & pstrSymbol, pstrPrefix & "ExpiryDate", _
            pstrPrefix & "StrikePrice", If(pstrPrefix = "GB", "MCOptionType", pstrPrefix & "OptionType")}, pstrSearch, pstrDetail)
    End Sub

    Private Sub AddMaster(ByVal pstrPrefix As String, ByVal pstrColumns As String(), ByVal pstrSearch As String, ByVal pstrDetail As String)
        Dim lobjTable As New MasterTable With {.Prefix = pstrPrefix, .Columns = pstrColumns}
        mobjMasters(pstrPrefix) = lobjTable
        Servlets.Add(pstrSearch, Function(r) SearchMaster(r, lobjTable))
        Servlets.Add(pstrDetail, Function(r) MasterDetail(r, lobjTable))
    End Sub

    ''' <summary>
    ''' Rows whose symbol (column 1 for securities, 3 for contracts) starts with symbol, and that
    ''' match series, companyname, instrumenttype, optiontype and contractId when given:
    ''' "0|count~row~..." (the screen puts its header record in after record 0), or "1|message"
    ''' when none match (the screens show the reply from its third character).
    ''' </summary>
    Private Function SearchMaster(ByVal pobjRequest As ServletRequest, ByVal pobjTable As MasterTable) As String
        Dim lblnSecurity As Boolean = pobjTable.Prefix = "SC"
        Dim lobjFilters As New List(Of KeyValuePair(Of String, String))
        lobjFilters.Add(New KeyValuePair(Of String, String)(pobjTable.Columns(If(lblnSecurity, 1, 3)), pobjRequest(SearchConstants.PARAMSYMBOL)))
        If lblnSecurity Then
            lobjFilters.Add(New KeyValuePair(Of String, String)("SCSeries", pobjRequest(SearchConstants.PARAMSERIES)))
            lobjFilters.Add(New KeyValuePair(Of String, String)("SCCompanyName", pobjRequest(SearchConstants.PARAMCOMPANYNAME)))
        Else
            lobjFilters.Add(New KeyValuePair(Of String, String)(pobjTable.Columns(2), pobjRequest(SearchConstants.PARAMINSTRUMENTTYPE)))
            lobjFilters.Add(New KeyValuePair(Of String, String)(pobjTable.Columns(6), pobjRequest(SearchConstants.PARAMOPTIONTYPE)))
            lobjFilters.Add(New KeyValuePair(Of String, String)(pobjTable.Columns(1), pobjRequest(SearchConstants.PARAMCONTRACTID)))
        End If
        Dim lobjRows As New List(Of String)
        SyncLock Store.Lock
            For Each lobjRow As Dictionary(Of String, String) In pobjTable.Rows
                If lobjFilters.All(Function(f) f.Value.Trim = "" OrElse (lobjRow.ContainsKey(f.Key) AndAlso lobjRow(f.Key).StartsWith(f.Value.Trim, StringComparison.OrdinalIgnoreCase))) Then
                    lobjRows.Add(String.Join("|", pobjTable.Columns.Select(Function(c) Servlets.Clean(If(lobjRow.ContainsKey(c), lobjRow(c), "")))))
                End If
            Next
        End SyncLock
        If lobjRows.Count = 0 Then Return "1|" & Servlets.Clean("No records found for " & pobjRequest(SearchConstants.PARAMSYMBOL))
        Return General.SUCCESS_FLAG & "|" & lobjRows.Count & String.Concat(lobjRows.Select(Function(r) "~" & r))
    End Function

    ''' <summary>
    ''' The row whose id field (e.g. SCID, NCNID) is sent, in the view form. A security comes as
    ''' three name/value record pairs (frmSecurity.NameValueIndexes): its SC fields in records 2
    ''' and 3, its NORVEVO (NSC) fields in 4 and 5, its BSE (BSC) fields in 6 and 7.
    ''' </summary>
    Private Function MasterDetail(ByVal pobjRequest As ServletRequest, ByVal pobjTable As MasterTable) As String
        SyncLock Store.Lock
            Dim lobjRow As Dictionary(Of String, String) = pobjTable.Rows.FirstOrDefault(Function(r) r(pobjTable.Columns(0)) = pobjRequest(pobjTable.Columns(0)).Trim)
            If lobjRow Is Nothing Then Return Servlets.Failure("Record " & pobjRequest(pobjTable.Columns(0)) & " does not exist")
            If pobjTable.Prefix <> "SC" Then Return Servlets.View(lobjRow)
            Dim lstrView As String = Servlets.View(lobjRow.Where(Function(f) f.Key.StartsWith("SC")).ToDictionary(Function(f) f.Key, Function(f) f.Value))
            For Each lstrPrefix As String In New String() {"NSC", "BSC"}
                Dim lobjFields = lobjRow.Where(Function(f) f.Key.StartsWith(lstrPrefix)).ToList
                lstrView &= "~" & String.Join("|", lobjFields.Select(Function(f) f.Key)) & "~" & String.Join("|", lobjFields.Select(Function(f) Servlets.Clean(f.Value)))
            Next
            Return lstrView
        End SyncLock
    End Function

    ''' <summary>
    ''' Add (no SCID) and edit: every field the screen sends is kept under its name. The reply is
    ''' "0|message~id~row state" (frmSecurity reads the id and row state from records 1 and 2).
    ''' </summary>
    Private Function SaveSecurity(ByVal pobjRequest As ServletRequest) As String
        Dim lobjTable As MasterTable = mobjMasters("SC")
        If pobjRequest("SCSymbol").Trim = "" Then Return Servlets.Failure("Please enter the Symbol")
        SyncLock Store.Lock
            Dim lobjRow As Dictionary(Of String, String)
            If pobjRequest("SCID").Trim <> "" Then
                lobjRow = lobjTable.Rows.FirstOrDefault(Function(r) r("SCID") = pobjRequest("SCID").Trim)
                If lobjRow Is Nothing Then Return Servlets.Failure("Security " & pobjRequest("SCID") & " does not exist")
            Else
                If lobjTable.Rows.Any(Function(r) String.Equals(r("SCSymbol"), pobjRequest("SCSymbol").Trim, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(r("SCSeries"), pobjRequest("SCSeries").Trim, StringComparison.OrdinalIgnoreCase)) Then
                    Return Servlets.Failure("Security " & pobjRequest("SCSymbol").Trim & " " & pobjRequest("SCSeries").Trim & " already exists")
                End If
                lobjRow = New Dictionary(Of String, String)
                lobjTable.Rows.Add(lobjRow)
            End If
            For Each lobjField As KeyValuePair(Of String, String) In pobjRequest.Fields.Where(Function(f) f.Key <> "" AndAlso f.Key <> HttpServer.LOGIN_KEY_NAME)
                lobjRow(lobjField.Key) = lobjField.Value.Trim
            Next
            If Not lobjRow.ContainsKey("SCID") OrElse lobjRow("SCID") = "" Then lobjRow("SCID") = CStr(Store.NextId)
            ' Sent fields are copied first, so the row state becomes the one the screen sent (or
            ' the stored one, when none is sent) plus one; a new row without one starts at 1.
            lobjRow("SCROWSTATE") = CStr(CInt(Servlets.ToLong(If(lobjRow.ContainsKey("SCROWSTATE"), lobjRow("SCROWSTATE"), "0"))) + 1)
            Return Servlets.Success("Security " & lobjRow("SCSymbol") & " saved") & "~" & lobjRow("SCID") & "~" & lobjRow("SCROWSTATE")
        End SyncLock
    End Function

    ''' <summary>
    ''' Groups whose name starts with securitygroupname: "0|message|count", then the ids, the names,
    ''' the row states and the for-limits values, one record each (frmSecurityGroupDetails).
    ''' </summary>
    Private Function ListSecurityGroups(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjGroups = mobjSecurityGroups.Where(Function(g) g.Name.StartsWith(pobjRequest(SecuritiesConstants.PARAMSECURITYGROUPNAME).Trim, StringComparison.OrdinalIgnoreCase)).ToList
            Return General.SUCCESS_FLAG & "|" & lobjGroups.Count & " group(s)|" & lobjGroups.Count & "~" & String.Join("|", lobjGroups.Select(Function(g) g.Id)) & "~" & _
                String.Join("|", lobjGroups.Select(Function(g) Servlets.Clean(g.Name))) & "~" & String.Join("|", lobjGroups.Select(Function(g) g.RowState)) & "~" & _
                String.Join("|", lobjGroups.Select(Function(g) Servlets.Clean(g.ForLimits)))
        End SyncLock
    End Function

    ''' <summary>
    ''' Records 1 and 2 hold the group; record 3 the count of securities and then their rows
    ''' (id|symbol|series), a spacer, the count of NORVEVO contracts and their rows
    ''' (id|instrument|symbol|expiry|strike|option type), a spacer, then the commodity (NCDEX)
    ''' contracts the same way.
    ''' </summary>
    Private Function SecurityGroupDetails(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjGroup As SecurityGroupRecord = mobjSecurityGroups.FirstOrDefault(Function(g) CStr(g.Id) = pobjRequest(SecurityGroupBean.f_Id).Trim)
            If lobjGroup Is Nothing Then Return Servlets.Failure("Security group " & pobjRequest(SecurityGroupBean.f_Id) & " does not exist")
            Dim lobjRecords As New List(Of String) From {General.SUCCESS_FLAG & "|", lobjGroup.Id & "|" & Servlets.Clean(lobjGroup.Name), Servlets.Clean(lobjGroup.Purpose) & "|" & Servlets.Clean(lobjGroup.ForLimits)}
            Dim lobjSecurities = mobjMasters("SC").Rows.Where(Function(r) lobjGroup.Securities.Contains(r("SCID"))).ToList
            lobjRecords.Add(CStr(lobjSecurities.Count))
            lobjRecords.AddRange(lobjSecurities.Select(Function(r) r("SCID") & "|" & Servlets.Clean(r("SCSymbol")) & "|" & Servlets.Clean(r("SCSeries"))))
            AddGroupContracts(lobjRecords, mobjMasters("NCN"), lobjGroup.Contracts)
            AddGroupContracts(lobjRecords, mobjMasters("NCD"), lobjGroup.CommodityContracts)
            Return String.Join("~", lobjRecords)
        End SyncLock
    End Function

    Private Sub AddGroupContracts(ByVal pobjRecords As List(Of String), ByVal pobjTable As MasterTable, ByVal pobjIds As List(Of String))
        Dim lobjRows = pobjTable.Rows.Where(Function(r) pobjIds.Contains(r(pobjTable.Columns(0)))).ToList
        pobjRecords.Add("")
        pobjRecords.Add(CStr(lobjRows.Count))
        pobjRecords.AddRange(lobjRows.Select(Function(r) String.Join("|", New Integer() {0, 2, 3, 4, 5, 6}.Select(Function(c) Servlets.Clean(r(pobjTable.Columns(c)))))))
    End Sub

    ''' <summary>
    ''' Add (SGName, SGPurpose, SGForLimits and comma lists of ids to add) or edit (also SGID,
    ''' SGROWSTATE and the lists to delete). Reply record 1: add "id|row state|for limits", edit
    ''' "row state".
    ''' </summary>
    Private Function SaveSecurityGroup(ByVal pobjRequest As ServletRequest) As String
        If pobjRequest(SecurityGroupBean.f_Name).Trim = "" Then Return Servlets.Failure("Please Enter a securityGroup Name")
        SyncLock Store.Lock
            Dim lobjGroup As SecurityGroupRecord
            Dim lblnAdd As Boolean = pobjRequest(SecurityGroupBean.f_Id).Trim = ""
            If lblnAdd Then
                If mobjSecurityGroups.Any(Function(g) String.Equals(g.Name, pobjRequest(SecurityGroupBean.f_Name).Trim, StringComparison.OrdinalIgnoreCase)) Then Return Servlets.Failure("Security group " & pobjRequest(SecurityGroupBean.f_Name).Trim & " already exists")
                lobjGroup = New SecurityGroupRecord With {.Id = Store.NextId}
                mobjSecurityGroups.Add(lobjGroup)
            Else
                lobjGroup = mobjSecurityGroups.FirstOrDefault(Function(g) CStr(g.Id) = pobjRequest(SecurityGroupBean.f_Id).Trim)
                If lobjGroup Is Nothing Then Return Servlets.Failure("Security group " & pobjRequest(SecurityGroupBean.f_Id) & " does not exist")
                lobjGroup.RowState += 1
            End If
            lobjGroup.Name = pobjRequest(SecurityGroupBean.f_Name).Trim
            lobjGroup.Purpose = pobjRequest(SecurityGroupBean.f_Purpose).Trim
            lobjGroup.ForLimits = pobjRequest(SecurityGroupBean.f_ForLimits).Trim
            ChangeIds(lobjGroup.Securities, pobjRequest(SecuritiesConstants.PARAMADDSECURITIES), pobjRequest(SecuritiesConstants.PARAMDELETESECURITIES))
            ChangeIds(lobjGroup.Contracts, pobjRequest(SecuritiesConstants.PARAMADDCONTRACTS), pobjRequest(SecuritiesConstants.PARAMDELETECONTRACTS))
            ChangeIds(lobjGroup.CommodityContracts, pobjRequest(SecuritiesConstants.PARAMADDNCDEXCONTRACTS), pobjRequest(SecuritiesConstants.PARAMDELETENCDEXCONTRACTS))
            Return Servlets.Success("Security group " & lobjGroup.Name & " saved") & "~" & If(lblnAdd, lobjGroup.Id & "|" & lobjGroup.RowState & "|" & Servlets.Clean(lobjGroup.ForLimits), CStr(lobjGroup.RowState))
        End SyncLock
    End Function

    Private Sub ChangeIds(ByVal pobjIds As List(Of String), ByVal pstrAdd As String, ByVal pstrDelete As String)
        pobjIds.AddRange(pstrAdd.Split(","c).Select(Function(i) i.Trim).Where(Function(i) i <> "" AndAlso Not pobjIds.Contains(i)))
        ' Additions are applied before deletions, so an id named in both lists ends up removed.
        pobjIds.RemoveAll(Function(i) pstrDelete.Split(","c).Select(Function(d) d.Trim).Contains(i))
    End Sub

    Private Function DeleteSecurityGroup(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            If mobjSecurityGroups.RemoveAll(Function(g) CStr(g.Id) = pobjRequest(SecurityGroupBean.f_Id).Trim) = 0 Then Return Servlets.Failure("Security group " & pobjRequest(SecurityGroupBean.f_Id) & " does not exist")
            Return Servlets.Success("Security group deleted")
        End SyncLock
    End Function

End Module
