' Plain stand-in for the trading server: the scrips it quotes (those Masters.db holds), prices that
' move every second, and the quote (61) and depth (60) lines built from them.
Imports System.Globalization
Imports System.Threading
Imports Constants

Public Class Scrip
    Public Token As String
    Public Exchange As String
    Public Market As String
    Public Segment As String
    Public Symbol As String
    Public Series As String
    Public Name As String
    Public InstrumentType As String = ""
    Public OptionType As String = ""
    ''' <summary>Seconds since 1980-01-01 (StockConstants.EXPIRY_DATE_OFFSET convention); 0 for equity.</summary>
    Public Expiry As Long
    Public DisplayExpiry As String = ""
    Public Strike As Double = -1
    Public Lot As Long
    Public Tick As Double
    Public Ltp As Double
    Public Close As Double
    Public Open As Double
    Public High As Double
    Public Low As Double
    Public Volume As Long
    Public Value As Double
    Public NumberOfTrades As Long
    Public LastQuantity As Long
    Public LastTime As Date = Now

    Public ReadOnly Property Key() As String
        Get
            Return Token & "^" & Exchange & "^" & Market
        End Get
    End Property

    Public ReadOnly Property IsCurrency() As Boolean
        Get
            Return Market = General.MKT_CURRENCY_VALUE
        End Get
    End Property

    ''' <summary>
    ''' Rupees as the client shows them: 4 decimals for currency, 2 otherwise.
    ''' </summary>
    Public Function Text(ByVal pdblPrice As Double) As String
        Return pdblPrice.ToString(If(IsCurrency, "F4", "F2"), CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Integer paise (x100), or x10000 for currency, as the order and trade streams carry prices.
    ''' </summary>
    Public Function Wire(ByVal pdblPrice As Double) As String
        Return CLng(Math.Round(pdblPrice * If(IsCurrency, 10000, 100))).ToString(CultureInfo.InvariantCulture)
    End Function

    Public Function RoundToTick(ByVal pdblPrice As Double) As Double
        Return Math.Round(Math.Round(pdblPrice / Tick) * Tick, 4)
    End Function

    ''' <summary>
    ''' "ACME - EQ" for equity, "FUTSTK - ACME - 26-Dec-2030" otherwise.
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            If Market = General.MKT_EQUITY_VALUE Then Return Symbol & " - " & Series
            Return InstrumentType & " - " & Symbol & " - " & DisplayExpiry
        End Get
    End Property
End Class

Public Module Market
    Public Scrips As New List(Of Scrip)
    ''' <summary>Index name to value and previous close, for the login's index records and ReadIndices.</summary>
    Public Indices As New Dictionary(Of String, Double())
    Public ReadOnly AsianIndices As String() = {"Nikkei 225", "Hang Seng", "Straits Times"}
    Public ReadOnly USIndices As String() = {"Dow Jones", "Nasdaq", "S&P 500"}
    Private mobjRandom As New Random
    Private mobjTicker As Thread

    Sub New()
        AddEquity("1001", "ACME", "ACME INDUSTRIES LTD", 1000)
        AddEquity("1002", "BLUEBANK", "BLUE BANK LTD", 500)
        AddEquity("1003", "CORETECH", "CORE TECHNOLOGIES LTD", 2000)
        AddContract("35001", General.EX_NORVEVO_VALUE, General.MKT_DERIVATIVE_VALUE, General.SGT_FUTURES_VALUE, General.INSTRUMENT_TYPE_FUTURE_STOCK, "ACME", 1608940800, "26-Dec-2030", 500, 0.05, 1005)
        AddContract("35002", General.EX_NORVEVO_VALUE, General.MKT_DERIVATIVE_VALUE, General.SGT_FUTURES_VALUE, General.INSTRUMENT_TYPE_FUTURE_INDEX, "NVX50", 1608940800, "26-Dec-2030", 50, 0.05, 20000)
        AddContract("35004", General.EX_NORVEVO_VALUE, General.MKT_DERIVATIVE_VALUE, General.SGT_OPTIONS_VALUE, General.INSTRUMENT_TYPE_OPTION_STOCK, "BLUEBANK", 1608940800, "26-Dec-2030", 1000, 0.05, 20, 500, General.OPTION_TYPE_CA)
        AddContract("35005", General.EX_NORVEVO_VALUE, General.MKT_DERIVATIVE_VALUE, General.SGT_OPTIONS_VALUE, General.INSTRUMENT_TYPE_OPTION_STOCK, "BLUEBANK", 1608940800, "26-Dec-2030", 1000, 0.05, 18, 500, General.OPTION_TYPE_PA)
        AddContract("240001", General.EX_MCX_VALUE, General.MKT_COMMODITIES_VALUE, General.SGT_COMM_FUTURES_VALUE, General.INSTRUMENT_TYPE_COMMODITY_FUTURE, "GOLD", 1607126400, "05-Dec-2030", 1, 1, 60000)
        AddContract("240002", General.EX_MCX_VALUE, General.MKT_COMMODITIES_VALUE, General.SGT_COMM_FUTURES_VALUE, General.INSTRUMENT_TYPE_COMMODITY_FUTURE, "SILVER", 1607126400, "05-Dec-2030", 30, 1, 70000)
        AddContract("5001", General.EX_NORVEVO_VALUE, General.MKT_CURRENCY_VALUE, General.SGT_FUTURES_VALUE, General.INSTRUMENT_TYPE_FUTURE_CURRENCY, "USDINR", 1609027200, "27-Dec-2030", 1000, 0.0025, 83.25)
        AddContract("260001", General.EX_MCX_VALUE, General.MKT_CURRENCY_VALUE, General.SGT_FUTURES_VALUE, General.INSTRUMENT_TYPE_FUTURE_CURRENCY, "USDINR", 1609027200, "27-Dec-2030", 1000, 0.0025, 83.25)
        AddContract("300001", General.EX_NCDEX_VALUE, General.MKT_COMMODITIES_VALUE, General.SGT_COMM_FUTURES_VALUE, General.INSTRUMENT_TYPE_COMMODITY_FUTURE, "SOYBEAN", 1608422400, "20-Dec-2030", 10, 1, 4500)
        AddContract("700001", General.EX_USE_VALUE, General.MKT_CURRENCY_VALUE, General.SGT_FUTURES_VALUE, General.INSTRUMENT_TYPE_FUTURE_CURRENCY, "EURINR", 1609027200, "27-Dec-2030", 1000, 0.0025, 90.5)
        For Each lstrName As String In New String() {"NVX50"}.Concat(AsianIndices).Concat(USIndices)
            ' Every index starts at a random value from 20000 to 39999, with its previous close
            ' set equal to it, so its change is zero until the ticker first moves it.
            Indices(lstrName) = New Double() {20000 + mobjRandom.Next(20000), 0}
            Indices(lstrName)(1) = Indices(lstrName)(0)
        Next
    End Sub

    Private Sub AddEquity(ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrName As String, ByVal pdblPrice As Double)
        Add(New Scrip With {.Token = pstrToken, .Exchange = General.EX_NORVEVO_VALUE, .Market = General.MKT_EQUITY_VALUE, .Segment = General.SGT_EQUITY_VALUE, _
            .Symbol = pstrSymbol, .Series = "EQ", .Name = pstrName, .Lot = 1, .Tick = 0.05}, pdblPrice)
    End Sub

    Private Sub AddContract(ByVal pstrToken As String, ByVal pstrExchange As String, ByVal pstrMarket As String, ByVal pstrSegment As String, ByVal pstrInstrument As String, ByVal pstrSymbol As String, ByVal plngExpiry As Long, ByVal pstrDisplayExpiry As String, ByVal plngLot As Long, ByVal pdblTick As Double, ByVal pdblPrice As Double, Optional ByVal pdblStrike As Double = -1, Optional ByVal pstrOptionType As String = General.OPTION_TYPE_FUT)
        Add(New Scrip With {.Token = pstrToken, .Exchange = pstrExchange, .Market = pstrMarket, .Segment = pstrSegment, .InstrumentType = pstrInstrument, .Strike = pdblStrike, _
            .Symbol = pstrSymbol, .Series = "", .Name = pstrSymbol & " " & pstrDisplayExpiry, .OptionType = pstrOptionType, .Expiry = plngExpiry, _
            .DisplayExpiry = pstrDisplayExpiry, .Lot = plngLot, .Tick = pdblTick}, pdblPrice)
    End Sub

    Private Sub Add(ByVal pobjScrip As Scrip, ByVal pdblPrice As Double)
        With pobjScrip
            .Ltp = pdblPrice : .Close = pdblPrice : .Open = pdblPrice : .High = pdblPrice : .Low = pdblPrice
        End With
        Scrips.Add(pobjScrip)
    End Sub

    Public Function FindScrip(ByVal pstrToken As String, ByVal pstrExchange As String, ByVal pstrMarket As String) As Scrip
        Return Scrips.FirstOrDefault(Function(s) s.Token = pstrToken AndAlso (pstrExchange = "" OrElse s.Exchange = pstrExchange) AndAlso (pstrMarket = "" OrElse s.Market = pstrMarket))
    End Function

    Public Function FindScrip(ByVal pstrKey As String) As Scrip
        Dim lstrParts() As String = pstrKey.Split("^"c)
        If lstrParts.Length < 3 Then Return Nothing
        Return FindScrip(lstrParts(0).Trim, lstrParts(1).Trim, lstrParts(2).Trim)
    End Function

    Public Sub StartTicker()
        mobjTicker = New Thread(AddressOf Tick)
        mobjTicker.IsBackground = True
        mobjTicker.Start()
    End Sub

    ''' <summary>
    ''' Every second each price moves up to three ticks, then every session gets the quotes and
    ''' depth it has open.
    ''' </summary>
    Private Sub Tick()
        While True
            Thread.Sleep(1000)
            SyncLock Store.Lock
                For Each lobjScrip As Scrip In Scrips
                    With lobjScrip
                        ' Prices here move by a random whole number of ticks from -3 to +3, since
                        ' Random.Next excludes its upper bound, and never fall below one tick;
                        ' matched orders play no part. For example, Ltp 1000 with tick 0.05 and a
                        ' draw of 2 gives 1000.10.
                        .Ltp = Math.Max(.Tick, .RoundToTick(.Ltp + .Tick * mobjRandom.Next(-3, 4)))
                        .LastQuantity = .Lot * mobjRandom.Next(1, 10)
                        .LastTime = Now
                    End With
                    Traded(lobjScrip, lobjScrip.LastQuantity, lobjScrip.Ltp)
                    Charts.Record(lobjScrip)
                Next
                For Each lstrName As String In Indices.Keys.ToList
                    Indices(lstrName)(0) = Math.Round(Indices(lstrName)(0) + mobjRandom.Next(-500, 501) / 100.0, 2)
                Next
            End SyncLock
            StreamServer.PushQuotes()
            MarketData.Pump()
        End While
    End Sub

    ''' <summary>
    ''' Books a market trade of the scrip: last price, high, low, volume, value and count.
    ''' </summary>
    Public Sub Traded(ByVal pobjScrip As Scrip, ByVal plngQuantity As Long, ByVal pdblPrice As Double)
        With pobjScrip
            .Ltp = pdblPrice
            .High = Math.Max(.High, pdblPrice)
            .Low = Math.Min(.Low, pdblPrice)
            .Volume += plngQuantity
            .Value += plngQuantity * pdblPrice
            .NumberOfTrades += 1
        End With
    End Sub

    ''' <summary>
    ''' The market watch quote, 59 fields, prices in rupees (the client shows them as they come):
    ''' 0 id, 2 exchange, 3 market, 4 token, 7 volume, 8 last price, 9 change sign, 10 change,
    ''' 11 change %, 12 last quantity, 13 last time, 14 average price, 15/16 best buy quantity and
    ''' price, 17 total buy quantity, 18/19 best sell quantity and price, 20 total sell quantity,
    ''' 21 close, 22 open, 23 high, 24 low, 25/26 year low and high, 27 value, 28 trades, 29/30
    ''' circuits, 37 symbol, 38 series, 39 instrument, 40 expiry (seconds), 41 strike, 42 option
    ''' type, 46 board lot, 48 exchange name, 49 market name, 53 expiry as shown, 57 key.
    ''' </summary>
    Public Function QuoteFields(ByVal pobjScrip As Scrip) As String()
        Dim lstrFields(58) As String
        For lintIndex As Integer = 0 To lstrFields.Length - 1
            lstrFields(lintIndex) = ""
        Next
        With pobjScrip
            Dim ldblChange As Double = .Ltp - .Close
            lstrFields(0) = MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT
            lstrFields(2) = .Exchange
            lstrFields(3) = .Market
            lstrFields(4) = .Token
            lstrFields(7) = CStr(.Volume)
            lstrFields(8) = .Text(.Ltp)
            lstrFields(9) = If(ldblChange >= 0, "+", "-")
            lstrFields(10) = .Text(ldblChange)
            lstrFields(11) = (ldblChange * 100 / .Close).ToString("F2", CultureInfo.InvariantCulture)
            lstrFields(12) = CStr(.LastQuantity)
            lstrFields(13) = .LastTime.ToString("HH:mm:ss")
            lstrFields(14) = .Text(If(.Volume > 0, .RoundToTick(.Value / .Volume), .Ltp))
            ' Best bid and offer do not come from an order book. The quantities are fixed
            ' multiples of the lot (5 and 4, with totals of 100 and 90), and the prices sit one
            ' tick either side of the last price.
            lstrFields(15) = CStr(.Lot * 5)
            lstrFields(16) = .Text(.Ltp - .Tick)
            lstrFields(17) = CStr(.Lot * 100)
            lstrFields(18) = CStr(.Lot * 4)
            lstrFields(19) = .Text(.Ltp + .Tick)
            lstrFields(20) = CStr(.Lot * 90)
            lstrFields(21) = .Text(.Close)
            lstrFields(22) = .Text(.Open)
            lstrFields(23) = .Text(.High)
            lstrFields(24) = .Text(.Low)
            ' The year range is fixed at 70% and 130% of the previous close, with no price history
            ' behind it; for example, a close of 1000 gives 700.00 and 1300.00.
            lstrFields(25) = .Text(.RoundToTick(.Close * 0.7))
            lstrFields(26) = .Text(.RoundToTick(.Close * 1.3))
            lstrFields(27) = .Value.ToString("F2", CultureInfo.InvariantCulture)
            lstrFields(28) = CStr(.NumberOfTrades)
            ' Circuit limits likewise come from the close alone, at 120% and 80% of it.
            lstrFields(29) = .Text(.RoundToTick(.Close * 1.2))
            lstrFields(30) = .Text(.RoundToTick(.Close * 0.8))
            lstrFields(37) = .Symbol
            lstrFields(38) = .Series
            lstrFields(39) = .InstrumentType
            lstrFields(40) = CStr(.Expiry)
            lstrFields(41) = If(.Strike > 0, .Text(.Strike), "")
            lstrFields(42) = .OptionType
            lstrFields(46) = CStr(.Lot)
            lstrFields(48) = ExchangeName(.Exchange)
            lstrFields(49) = MarketName(.Market)
            lstrFields(53) = .DisplayExpiry
            lstrFields(57) = .Key
        End With
        Return lstrFields
    End Function

    ''' <summary>
    ''' The depth line, 71 fields: 0..30 as in the quote (with 0 = 60), then five bid levels
    ''' (quantity, price) in 31..40, five offer levels in 41..50, 64 board lot, 70 price multiplier.
    ''' </summary>
    Public Function DepthFields(ByVal pobjScrip As Scrip) As String()
        Dim lstrFields(70) As String
        Dim lstrQuote() As String = QuoteFields(pobjScrip)
        For lintIndex As Integer = 0 To lstrFields.Length - 1
            lstrFields(lintIndex) = If(lintIndex <= 30, lstrQuote(lintIndex), "")
        Next
        lstrFields(0) = MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT
        With pobjScrip
            For lintLevel As Integer = 0 To 4
                ' The five depth levels are built from the last price, not from orders. Level n (0
                ' to 4) bids Lot*(5+3n) at n+1 ticks below and offers Lot*(4+2n) at n+1 ticks
                ' above; for example, lot 500, tick 0.05 and level 2 give a bid of 5500 at
                ' Ltp-0.15.
                lstrFields(31 + lintLevel * 2) = CStr(.Lot * (5 + lintLevel * 3))
                lstrFields(32 + lintLevel * 2) = .Text(.Ltp - .Tick * (lintLevel + 1))
                lstrFields(41 + lintLevel * 2) = CStr(.Lot * (4 + lintLevel * 2))
                lstrFields(42 + lintLevel * 2) = .Text(.Ltp + .Tick * (lintLevel + 1))
            Next
            lstrFields(64) = CStr(.Lot)
            lstrFields(70) = "1"
        End With
        Return lstrFields
    End Function

    ''' <summary>
    ''' The id is the position in the name list the login sends (notes/constants.md).
    ''' </summary>
    Public ReadOnly ExchangeNames As String() = {General.EX_BSE, General.EX_NORVEVO, General.EX_NCDEX, General.EX_NMCE, General.EX_MCX, General.EX_GBOT, General.EX_USE}
    Public ReadOnly MarketNames As String() = {General.MKT_EQUITY, General.MKT_DERIVATIVE, General.MKT_COMMODITIES, General.MKT_CURRENCY}
    Public ReadOnly SegmentNames As String() = {General.SGT_EQUITY, General.SGT_FUTURES, General.SGT_OPTIONS, General.SGT_COMM_CASH, General.SGT_COMM_FUTURES, General.SGT_COMM_OPTIONS}

    Public Function ExchangeName(ByVal pstrId As String) As String
        Return LookUpName(ExchangeNames, pstrId)
    End Function

    Public Function MarketName(ByVal pstrId As String) As String
        Return LookUpName(MarketNames, pstrId)
    End Function

    Public Function SegmentName(ByVal pstrId As String) As String
        Return LookUpName(SegmentNames, pstrId)
    End Function

    Private Function LookUpName(ByVal pstrNames() As String, ByVal pstrId As String) As String
        Dim lintId As Integer
        If Integer.TryParse(pstrId, lintId) AndAlso lintId >= 1 AndAlso lintId <= pstrNames.Length Then Return pstrNames(lintId - 1)
        Return ""
    End Function

    ''' <summary>
    ''' Accepts an id ("2") or a name ("NORVEVO") and gives the id, or "" when it is neither.
    ''' </summary>
    Public Function IdOf(ByVal pstrNames() As String, ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then Return ""
        Dim lintIndex As Integer = Array.FindIndex(pstrNames, Function(n) String.Equals(n, pstrValue.Trim, StringComparison.OrdinalIgnoreCase))
        If lintIndex >= 0 Then Return CStr(lintIndex + 1)
        If LookUpName(pstrNames, pstrValue.Trim) <> "" Then Return pstrValue.Trim
        Return ""
    End Function

End Module
