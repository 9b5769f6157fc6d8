' Plain stand-in for the trading server: the portfolio screens. The personal portfolio of 005
' (frmMypf: the scrips a client holds, entered by hand and valued at the last price) and the
' arbitrage portfolios of 028 (frmPortfolio: named baskets of stocks or an index with their
' weights; frmPortfolioMapping: their cash and futures prices). Kept in memory per user.
Imports System.Globalization
Imports Constants

Public Module Portfolios

    ''' <summary>A scrip entered in a client's portfolio: bought or sold, how many, at what price, on which day.</summary>
    Private Class PortfolioEntry
        Public Id As Long
        Public User As User
        Public Scrip As Scrip
        ''' <summary>The screen's codes: exchange 1 BSE, 2 NORVEVO; market 1 Cash, 2 Future, 3 Options.</summary>
        Public Exchange As String
        Public Market As String
        Public BuySell As String
        Public Quantity As Long
        Public Price As Double
        Public SaudaDate As Date
    End Class

    Private Class ArbitragePortfolioRecord
        Public Id As Long
        Public User As User
        Public Name As String
        ''' <summary>1 Current, 2 Near, 3 Far month.</summary>
        Public FutureLeg As Integer
        Public RowState As Integer = 1
    End Class

    ''' <summary>A stock (flag 1) or an index (flag 2) of an arbitrage portfolio, its weight in hundredths of a per cent.</summary>
    Private Class ArbitrageDetailRecord
        Public Id As Long
        Public Portfolio As ArbitragePortfolioRecord
        Public Flag As Integer
        Public Symbol As String
        Public Series As String
        Public Weightage As Long
        Public FutureLeg As Integer
        Public RowState As Integer = 1
        ''' <summary>The stock, or Nothing for an index.</summary>
        Public Cash As Scrip
        Public Future As Scrip
    End Class

    ''' <summary>The exchange code frmMypf sends for all exchanges.</summary>
    Private Const EXCHANGE_ALL As String = "3"
    Private ReadOnly mstrDateFormats As String() = {"dd/MM/yyyy", "MM-dd-yyyy"}
    Private ReadOnly mobjEntries As New List(Of PortfolioEntry)
    Private ReadOnly mobjArbitragePortfolios As New List(Of ArbitragePortfolioRecord)
    Private ReadOnly mobjArbitrageDetails As New List(Of ArbitrageDetailRecord)

    Public Sub Register()
        Servlets.Add(UserConstants.SERVLET_PORTFOLIO, AddressOf ListHoldings)
        Servlets.Add(UserConstants.SERVLET_SearchPortfolioScript, AddressOf ListEntries)
        Servlets.Add(UserConstants.SERVLET_AddPortfolioScript, AddressOf AddEntry)
        Servlets.Add(UserConstants.SERVLET_EditPortfolioScript, AddressOf EditEntry)
        Servlets.Add(UserConstants.SERVLET_DeletePortfolioScript, AddressOf DeleteEntry)
        Servlets.Add("ListArbitragePortfolio", AddressOf ListArbitragePortfolios)
        Servlets.Add("AddArbitragePortfolio", AddressOf AddArbitragePortfolio)
        Servlets.Add("DeleteArbitragePortfolio", AddressOf DeleteArbitragePortfolio)
        Servlets.Add("ListArbitragePortfolioDetail", AddressOf ListDetails)
        Servlets.Add("AddArbitragePortfolioDetail", AddressOf SaveDetail)
        Servlets.Add("EditArbitragePortfolioDetail", AddressOf SaveDetail)
        Servlets.Add("PreEditArbitragePortfolioDetail", AddressOf PreEditDetail)
        Servlets.Add("DeleteArbitragePortfolioDetail", AddressOf DeleteDetail)
        Servlets.Add("ListArbitrageTransaction", AddressOf ListTransaction)
        Servlets.Add("ListCashAndFuturePrice", AddressOf CashAndFuturePrices)
    End Sub

#Region "Personal portfolio (frmMypf)"

    ''' <summary>"dd/MM/yyyy" (the list's pickers as shown) or "MM-dd-yyyy"; pdteDefault when blank or neither.</summary>
    Private Function ToDate(ByVal pstrValue As String, ByVal pdteDefault As Date) As Date
        Dim ldteValue As Date
        If Date.TryParseExact(pstrValue.Trim, mstrDateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, ldteValue) Then Return ldteValue
        Return pdteDefault
    End Function

    ''' <summary>
    ''' The entries of the client (USBackOfficeId) on exchange (or all) and Market, dated fromdate
    ''' to todate.
    ''' </summary>
    Private Function EntriesOf(ByVal pobjRequest As ServletRequest, ByVal pobjUser As User) As IEnumerable(Of PortfolioEntry)
        Dim ldteFrom As Date = ToDate(pobjRequest(UserConstants.PARAMFROMDATE1), Date.MinValue)
        Dim ldteTo As Date = ToDate(pobjRequest(UserConstants.PARAMTODATE1), Date.MaxValue)
        Return mobjEntries.Where(Function(e) e.User Is pobjUser AndAlso (pobjRequest(SearchConstants.PARAMEXCHANGE) = EXCHANGE_ALL OrElse e.Exchange = pobjRequest(SearchConstants.PARAMEXCHANGE)) _
            AndAlso e.Market = pobjRequest("Market") AndAlso e.SaudaDate >= ldteFrom AndAlso e.SaudaDate <= ldteTo).ToList
    End Function

    ''' <summary>
    ''' Portfolio: the client's holdings, one row a scrip, of portfoliotype 1 (bought more than
    ''' sold), 2 (none left) or 3 (sold more), valued at the last price, then a Total row. Row
    ''' fields: 0 series, 1 symbol, 2 quantity, 3 average price, 4 last price (the screen's Buy and
    ''' Sell take 2 and 4). For one exchange two records follow the list: the next record code and
    ''' the rows' tokens.
    ''' </summary>
    Private Function ListHoldings(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = Money.Account(pobjRequest, pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing Then Return Servlets.Failure("Client " & pobjRequest(UserBean.f_BackOfficeId) & " does not exist")
        Dim lobjList As New ListReply("Series", "Symbol", "Quantity:" & ListReply.NUMBER, "Avg Price:" & ListReply.NUMBER, "LTP:" & ListReply.NUMBER, "Exchange", _
            "Cost Value:" & ListReply.NUMBER, "Market Value:" & ListReply.NUMBER, "Gain/Loss:" & ListReply.NUMBER)
        Dim lobjTokens As New List(Of String)
        Dim lstrType As String = pobjRequest(UserConstants.PARAMPORTFOLIOTYPE1).Trim
        Dim ldblTotals(2) As Double
        SyncLock Store.Lock
            For Each lobjHolding In EntriesOf(pobjRequest, lobjUser).GroupBy(Function(e) e.Scrip)
                Dim llngBought As Long = lobjHolding.Where(Function(e) e.BuySell = General.BUY_VALUE).Sum(Function(e) e.Quantity)
                Dim llngSold As Long = lobjHolding.Where(Function(e) e.BuySell <> General.BUY_VALUE).Sum(Function(e) e.Quantity)
                Dim llngNet As Long = llngBought - llngSold
                If Math.Sign(llngNet) <> If(lstrType = "2", 0, If(lstrType = "3", -1, 1)) Then Continue For
                ' The average price of the side held: the buys of a holding, the sells of a short one.
                Dim lobjSide = lobjHolding.Where(Function(e) (e.BuySell = General.BUY_VALUE) = (llngNet >= 0)).ToList
                Dim ldblAverage As Double = If(lobjSide.Sum(Function(e) e.Quantity) = 0, 0, lobjSide.Sum(Function(e) e.Quantity * e.Price) / lobjSide.Sum(Function(e) e.Quantity))
                Dim ldblValues() As Double = {llngNet * ldblAverage, llngNet * lobjHolding.Key.Ltp, llngNet * (lobjHolding.Key.Ltp - ldblAverage)}
                For lintIndex As Integer = 0 To 2
                    ldblTotals(lintIndex) += ldblValues(lintIndex)
                Next
                lobjList.AddRow(New Dictionary(Of String, String) From {{"Series", lobjHolding.Key.Series}, {"Symbol", lobjHolding.Key.Symbol}, {"Quantity", CStr(llngNet)}, _
                    {"Avg Price", Servlets.Number(ldblAverage)}, {"LTP", lobjHolding.Key.Text(lobjHolding.Key.Ltp)}, {"Exchange", Market.ExchangeName(lobjHolding.First.Exchange)}, _
                    {"Cost Value", Servlets.Number(ldblValues(0))}, {"Market Value", Servlets.Number(ldblValues(1))}, {"Gain/Loss", Servlets.Number(ldblValues(2))}})
                lobjTokens.Add(lobjHolding.Key.Token)
            Next
        End SyncLock
        If lobjList.Count > 0 Then
            lobjList.AddRow(New Dictionary(Of String, String) From {{"Symbol", "Total"}, {"Cost Value", Servlets.Number(ldblTotals(0))}, _
                {"Market Value", Servlets.Number(ldblTotals(1))}, {"Gain/Loss", Servlets.Number(ldblTotals(2))}})
        End If
        If pobjRequest(SearchConstants.PARAMEXCHANGE) = EXCHANGE_ALL Then Return lobjList.Reply(True)
        Return lobjList.Reply(True) & "~0~" & String.Join("|", lobjTokens)
    End Function

    ''' <summary>
    ''' SearchPortfolioScript: the entries behind one holding (newsymbol), then the next record
    ''' code. Row fields: 0 id, 1 symbol, 2 series, 3 exchange, 4 quantity, 5 price, 8 date, 9 the
    ''' buy/sell code (the screen's Edit reads them back).
    ''' </summary>
    Private Function ListEntries(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = Money.Account(pobjRequest, pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing Then Return Servlets.Failure("Client " & pobjRequest(UserBean.f_BackOfficeId) & " does not exist")
        Dim lobjList As New ListReply("ID:" & ListReply.NUMBER, "Symbol", "Series", "Exchange", "Quantity:" & ListReply.NUMBER, "Price:" & ListReply.NUMBER, "Buy/Sell", _
            "Value:" & ListReply.NUMBER, "Date", "BuySell:" & ListReply.HIDDEN)
        SyncLock Store.Lock
            For Each lobjEntry As PortfolioEntry In EntriesOf(pobjRequest, lobjUser).Where(Function(e) String.Equals(e.Scrip.Symbol, pobjRequest("newsymbol").Trim, StringComparison.OrdinalIgnoreCase))
                With lobjEntry
                    lobjList.AddRow(New Dictionary(Of String, String) From {{"ID", CStr(.Id)}, {"Symbol", .Scrip.Symbol}, {"Series", .Scrip.Series}, {"Exchange", Market.ExchangeName(.Exchange)}, _
                        {"Quantity", CStr(.Quantity)}, {"Price", Servlets.Number(.Price)}, {"Buy/Sell", If(.BuySell = General.BUY_VALUE, "Buy", "Sell")}, _
                        {"Value", Servlets.Number(.Quantity * .Price)}, {"Date", .SaudaDate.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture)}, {"BuySell", .BuySell}})
                End With
            Next
        End SyncLock
        Return lobjList.Reply & "~0"
    End Function

    ''' <summary>
    ''' AddPortfolioScript: exchange, Market, USBackOfficeId, symbol, series, buysellindicator,
    ''' quantity, price, saudadate; the scrip must be traded on that exchange in that market.
    ''' </summary>
    Private Function AddEntry(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = Money.Account(pobjRequest, pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing Then Return Servlets.Failure("Client " & pobjRequest(UserBean.f_BackOfficeId) & " does not exist")
        ' The screen's market codes (Cash, Future, Options) are the segment ids.
        Dim lobjScrip As Scrip = Market.Scrips.FirstOrDefault(Function(s) s.Exchange = pobjRequest(SearchConstants.PARAMEXCHANGE) AndAlso s.Segment = pobjRequest("Market") _
            AndAlso String.Equals(s.Symbol, pobjRequest(SearchConstants.PARAMSYMBOL).Trim, StringComparison.OrdinalIgnoreCase) _
            AndAlso (s.Segment <> General.SGT_EQUITY_VALUE OrElse String.Equals(s.Series, pobjRequest(SearchConstants.PARAMSERIES).Trim, StringComparison.OrdinalIgnoreCase)))
        If lobjScrip Is Nothing Then Return Servlets.Failure(pobjRequest(SearchConstants.PARAMSYMBOL) & " " & pobjRequest(SearchConstants.PARAMSERIES) & " is not traded on " & Market.ExchangeName(pobjRequest(SearchConstants.PARAMEXCHANGE)))
        If Servlets.ToLong(pobjRequest(UserConstants.PARAMQUANTITY1)) <= 0 OrElse Servlets.ToDouble(pobjRequest(UserConstants.PARAMPRICE1)) <= 0 Then Return Servlets.Failure("Please enter the quantity and price")
        SyncLock Store.Lock
            mobjEntries.Add(New PortfolioEntry With {.Id = Store.NextId, .User = lobjUser, .Scrip = lobjScrip, .Exchange = lobjScrip.Exchange, .Market = lobjScrip.Segment, _
                .BuySell = If(pobjRequest(SearchConstants.PARAMBUYSELLINDICATOR) = General.SELL_VALUE, General.SELL_VALUE, General.BUY_VALUE), _
                .Quantity = Servlets.ToLong(pobjRequest(UserConstants.PARAMQUANTITY1)), .Price = Servlets.ToDouble(pobjRequest(UserConstants.PARAMPRICE1)), _
                .SaudaDate = ToDate(pobjRequest(UserConstants.PARAMSAUDADATE1), Today)})
        End SyncLock
        Return Servlets.Success(lobjScrip.Symbol & " added to the portfolio of " & lobjUser.BackOfficeId)
    End Function

    Private Function FindEntry(ByVal pobjRequest As ServletRequest) As PortfolioEntry
        Return mobjEntries.FirstOrDefault(Function(e) CStr(e.Id) = pobjRequest(UserConstants.PARAMCPFID1).Trim AndAlso Store.Sees(pobjRequest.User, e.User))
    End Function

    ''' <summary>EditPortfolioScript: quantity and price of the entry cpfid.</summary>
    Private Function EditEntry(ByVal pobjRequest As ServletRequest) As String
        If Servlets.ToLong(pobjRequest(UserConstants.PARAMQUANTITY1)) <= 0 OrElse Servlets.ToDouble(pobjRequest(UserConstants.PARAMPRICE1)) <= 0 Then Return Servlets.Failure("Please enter the quantity and price")
        SyncLock Store.Lock
            Dim lobjEntry As PortfolioEntry = FindEntry(pobjRequest)
            If lobjEntry Is Nothing Then Return Servlets.Failure("Portfolio record " & pobjRequest(UserConstants.PARAMCPFID1) & " does not exist")
            lobjEntry.Quantity = Servlets.ToLong(pobjRequest(UserConstants.PARAMQUANTITY1))
            lobjEntry.Price = Servlets.ToDouble(pobjRequest(UserConstants.PARAMPRICE1))
        End SyncLock
        Return Servlets.Success("Portfolio record modified")
    End Function

    Private Function DeleteEntry(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            If Not mobjEntries.Remove(FindEntry(pobjRequest)) Then Return Servlets.Failure("Portfolio record " & pobjRequest(UserConstants.PARAMCPFID1) & " does not exist")
        End SyncLock
        Return Servlets.Success("Portfolio record deleted")
    End Function

#End Region

#Region "Arbitrage portfolios (frmPortfolio, frmPortfolioMapping)"

    ''' <summary>
    ''' The caller's portfolios: APID, APNAME, APFUTURELEG. With checkWeightage 1 only those whose
    ''' weights add up to 100 %, which the mapping can price.
    ''' </summary>
    Private Function ListArbitragePortfolios(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply("ID:" & ListReply.NUMBER, "Name", "Future Leg:" & ListReply.NUMBER)
        SyncLock Store.Lock
            For Each lobjPortfolio As ArbitragePortfolioRecord In mobjArbitragePortfolios.Where(Function(p) p.User Is pobjRequest.User)
                If pobjRequest("checkWeightage") = "1" AndAlso mobjArbitrageDetails.Where(Function(d) d.Portfolio Is lobjPortfolio).Sum(Function(d) d.Weightage) <> 10000 Then Continue For
                lobjList.AddRow(New Dictionary(Of String, String) From {{"ID", CStr(lobjPortfolio.Id)}, {"Name", lobjPortfolio.Name}, {"Future Leg", CStr(lobjPortfolio.FutureLeg)}})
            Next
        End SyncLock
        Return lobjList.Reply
    End Function

    ''' <summary>
    ''' APNAME and APFUTURELEG; the reply's record 3 is the portfolio saved: 0 id, 1 name, 2 future
    ''' leg, 11 row state.
    ''' </summary>
    Private Function AddArbitragePortfolio(ByVal pobjRequest As ServletRequest) As String
        Dim lstrName As String = pobjRequest("APNAME").Trim
        If lstrName = "" Then Return Servlets.Failure("Please Add Name For Portfolio.")
        Dim lobjPortfolio As New ArbitragePortfolioRecord With {.User = pobjRequest.User, .Name = lstrName, .FutureLeg = CInt(Math.Max(1, Math.Min(3, Servlets.ToLong(pobjRequest("APFUTURELEG")))))}
        SyncLock Store.Lock
            If mobjArbitragePortfolios.Any(Function(p) p.User Is pobjRequest.User AndAlso String.Equals(p.Name, lstrName, StringComparison.OrdinalIgnoreCase)) Then Return Servlets.Failure("Portfolio " & lstrName & " already exists")
            lobjPortfolio.Id = Store.NextId
            mobjArbitragePortfolios.Add(lobjPortfolio)
        End SyncLock
        Return Servlets.Success("Portfolio " & lstrName & " saved") & "~1|~APID|APNAME|APFUTURELEG|||||||||APROWSTATE~" & _
            String.Join("|", lobjPortfolio.Id, Servlets.Clean(lobjPortfolio.Name), lobjPortfolio.FutureLeg, "", "", "", "", "", "", "", "", lobjPortfolio.RowState)
    End Function

    Private Function FindArbitragePortfolio(ByVal pobjRequest As ServletRequest, ByVal pstrId As String) As ArbitragePortfolioRecord
        Return mobjArbitragePortfolios.FirstOrDefault(Function(p) p.User Is pobjRequest.User AndAlso CStr(p.Id) = pstrId.Trim)
    End Function

    ''' <summary>APID, with its details. Record 0 field 2 is the text the screen shows.</summary>
    Private Function DeleteArbitragePortfolio(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjPortfolio As ArbitragePortfolioRecord = FindArbitragePortfolio(pobjRequest, pobjRequest("APID"))
            If lobjPortfolio Is Nothing Then Return Servlets.Failure("Portfolio " & pobjRequest("APID") & " does not exist")
            mobjArbitrageDetails.RemoveAll(Function(d) d.Portfolio Is lobjPortfolio)
            mobjArbitragePortfolios.Remove(lobjPortfolio)
            Return Servlets.Success("") & "|Portfolio " & Servlets.Clean(lobjPortfolio.Name) & " deleted"
        End SyncLock
    End Function

    ''' <summary>
    ''' A detail's fields as PreEdit reads them: 0 id, 1 portfolio, 2 flag, 3 exchange, 4 market,
    ''' 5 segment and 6 token of the futures contract, 7 symbol or index, 8 series, 9 strike, 10
    ''' option type, 11 weightage, 16 future leg, 20 row state.
    ''' </summary>
    Private Function DetailFields(ByVal pobjDetail As ArbitrageDetailRecord) As String()
        With pobjDetail
            Return New String() {CStr(.Id), CStr(.Portfolio.Id), CStr(.Flag), .Future.Exchange, .Future.Market, .Future.Segment, .Future.Token, Servlets.Clean(.Symbol), _
                Servlets.Clean(.Series), "", .Future.OptionType, CStr(.Weightage), "", "", "", "", CStr(.FutureLeg), "", "", "", CStr(.RowState)}
        End With
    End Function

    Private ReadOnly mstrDetailNames As String() = {"ID:" & ListReply.NUMBER, "Portfolio:" & ListReply.NUMBER, "Flag:" & ListReply.HIDDEN, "Exchange:" & ListReply.HIDDEN, _
        "Market:" & ListReply.HIDDEN, "Segment:" & ListReply.HIDDEN, "Token:" & ListReply.NUMBER, "Symbol/Index", "Series", "Strike:" & ListReply.HIDDEN, "Option:" & ListReply.HIDDEN, _
        "Weightage %:" & ListReply.NUMBER, "Contract"}

    ''' <summary>The list row of a detail: its fields up to the weightage (as a per cent), then the contract.</summary>
    Private Function DetailRow(ByVal pobjDetail As ArbitrageDetailRecord) As Dictionary(Of String, String)
        Dim lstrFields() As String = DetailFields(pobjDetail)
        lstrFields(11) = Servlets.Number(pobjDetail.Weightage / 100)
        lstrFields(12) = pobjDetail.Future.Description
        Return mstrDetailNames.Select(Function(n, i) New KeyValuePair(Of String, String)(n.Split(":"c)(0), lstrFields(i))).ToDictionary(Function(p) p.Key, Function(p) p.Value)
    End Function

    ''' <summary>The details of APDAPID, or of all the caller's portfolios.</summary>
    Private Function ListDetails(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply(mstrDetailNames)
        SyncLock Store.Lock
            For Each lobjDetail As ArbitrageDetailRecord In mobjArbitrageDetails.Where(Function(d) d.Portfolio.User Is pobjRequest.User AndAlso (pobjRequest("APDAPID") = "" OrElse CStr(d.Portfolio.Id) = pobjRequest("APDAPID")))
                lobjList.AddRow(DetailRow(lobjDetail))
            Next
        End SyncLock
        Return lobjList.Reply
    End Function

    ''' <summary>
    ''' Add (APDAPID, APDINDEXSTOCKFLAG, APDSYSMBOLINDEX, APDSERIES, APDFILED1 the future leg,
    ''' APDWEIGHTAGE in hundredths of a per cent) and edit (also APDID). A stock (flag 1) is an
    ''' equity scrip, an index (flag 2) one with index futures; either needs the futures contract
    ''' of the leg (1 the nearest expiry). The reply lists the detail saved.
    ''' </summary>
    Private Function SaveDetail(ByVal pobjRequest As ServletRequest) As String
        Dim lintFlag As Integer = CInt(Servlets.ToLong(pobjRequest("APDINDEXSTOCKFLAG")))
        Dim lstrSymbol As String = pobjRequest("APDSYSMBOLINDEX").Trim.ToUpper
        Dim lintLeg As Integer = CInt(Math.Max(1, Servlets.ToLong(pobjRequest("APDFILED1"))))
        If lintFlag <> 1 AndAlso lintFlag <> 2 Then Return Servlets.Failure("Please choose Index or Symbol")
        If Servlets.ToLong(pobjRequest("APDWEIGHTAGE")) <= 0 Then Return Servlets.Failure("Please enter the weightage")
        SyncLock Store.Lock
            Dim lobjPortfolio As ArbitragePortfolioRecord = FindArbitragePortfolio(pobjRequest, pobjRequest("APDAPID"))
            If lobjPortfolio Is Nothing Then Return Servlets.Failure("Portfolio " & pobjRequest("APDAPID") & " does not exist")
            Dim lobjCash As Scrip = Market.Scrips.FirstOrDefault(Function(s) s.Segment = General.SGT_EQUITY_VALUE AndAlso s.Symbol = lstrSymbol AndAlso s.Series = pobjRequest("APDSERIES").Trim.ToUpper)
            If lintFlag = 1 AndAlso lobjCash Is Nothing Then Return Servlets.Failure(lstrSymbol & " " & pobjRequest("APDSERIES") & " is not traded here")
            Dim lobjFuture As Scrip = Market.Scrips.Where(Function(s) s.Segment = General.SGT_FUTURES_VALUE AndAlso s.Market = General.MKT_DERIVATIVE_VALUE AndAlso s.Symbol = lstrSymbol _
                AndAlso s.InstrumentType = If(lintFlag = 2, General.INSTRUMENT_TYPE_FUTURE_INDEX, General.INSTRUMENT_TYPE_FUTURE_STOCK)).OrderBy(Function(s) s.Expiry).ElementAtOrDefault(lintLeg - 1)
            If lobjFuture Is Nothing OrElse (lintFlag = 2 AndAlso Not Market.Indices.ContainsKey(lstrSymbol)) Then Return Servlets.Failure("No futures contract of " & lstrSymbol & " for leg " & lintLeg)
            Dim lobjDetail As ArbitrageDetailRecord
            If pobjRequest("APDID") <> "" Then
                lobjDetail = mobjArbitrageDetails.FirstOrDefault(Function(d) d.Portfolio.User Is pobjRequest.User AndAlso CStr(d.Id) = pobjRequest("APDID").Trim)
                If lobjDetail Is Nothing Then Return Servlets.Failure("Record " & pobjRequest("APDID") & " does not exist")
                lobjDetail.RowState += 1
            Else
                lobjDetail = New ArbitrageDetailRecord With {.Id = Store.NextId}
                mobjArbitrageDetails.Add(lobjDetail)
            End If
            With lobjDetail
                .Portfolio = lobjPortfolio : .Flag = lintFlag : .Symbol = lstrSymbol : .Series = pobjRequest("APDSERIES").Trim.ToUpper : .FutureLeg = lintLeg
                .Weightage = Servlets.ToLong(pobjRequest("APDWEIGHTAGE")) : .Cash = If(lintFlag = 1, lobjCash, Nothing) : .Future = lobjFuture
            End With
            Dim lobjList As New ListReply(mstrDetailNames)
            lobjList.AddRow(DetailRow(lobjDetail))
            Return lobjList.Reply
        End SyncLock
    End Function

    ''' <summary>APDID: the detail in the view form, its fields as DetailFields gives them.</summary>
    Private Function PreEditDetail(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjDetail As ArbitrageDetailRecord = mobjArbitrageDetails.FirstOrDefault(Function(d) d.Portfolio.User Is pobjRequest.User AndAlso CStr(d.Id) = pobjRequest("APDID").Trim)
            If lobjDetail Is Nothing Then Return Servlets.Failure("Record " & pobjRequest("APDID") & " does not exist")
            Return Servlets.Success("") & "~1|~APDID|APDAPID|APDINDEXSTOCKFLAG|APDEXCHANGE|APDMARKET|APDSEGMENT|APDTOKEN|APDSYSMBOLINDEX|APDSERIES|APDSTRIKEPRICE|APDOPTIONTYPE|APDWEIGHTAGE|||||APDFILED1||||APDROWSTATE~" & _
                String.Join("|", DetailFields(lobjDetail))
        End SyncLock
    End Function

    Private Function DeleteDetail(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            If mobjArbitrageDetails.RemoveAll(Function(d) d.Portfolio.User Is pobjRequest.User AndAlso CStr(d.Id) = pobjRequest("APDID").Trim) = 0 Then Return Servlets.Failure("Record " & pobjRequest("APDID") & " does not exist")
        End SyncLock
        Return Servlets.Success("") & "|Record deleted"
    End Function

    ''' <summary>The cash side's key: the stock's (token^exchange^market) or the index's name.</summary>
    Private Function CashKey(ByVal pobjDetail As ArbitrageDetailRecord) As String
        Return If(pobjDetail.Cash Is Nothing, pobjDetail.Symbol, pobjDetail.Cash.Key)
    End Function

    ''' <summary>"last,best buy,best sell" of a scrip key, or the value of an index (Nothing when neither).</summary>
    Private Function Prices(ByVal pstrKey As String) As String()
        Dim lobjScrip As Scrip = Market.FindScrip(pstrKey)
        If lobjScrip IsNot Nothing Then Return New String() {lobjScrip.Text(lobjScrip.Ltp), lobjScrip.Text(lobjScrip.Ltp - lobjScrip.Tick), lobjScrip.Text(lobjScrip.Ltp + lobjScrip.Tick)}
        If Market.Indices.ContainsKey(pstrKey) Then Return Enumerable.Repeat(Servlets.Number(Market.Indices(pstrKey)(0)), 3).ToArray
        Return Nothing
    End Function

    ''' <summary>
    ''' APDAPID: a row a detail, with its cash and futures prices now, the lots still to work out;
    ''' the columns the mapping finds by name. LTP is the futures' last price (the price of its
    ''' orders at LTP); SECURITYKEY, last, is "cash key,futures key" (ListCashAndFuturePrice).
    ''' </summary>
    Private Function ListTransaction(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply("SYMBOL", "APDAPID:" & ListReply.HIDDEN, "LTP:" & ListReply.NUMBER, "WEIGHTAGE:" & ListReply.NUMBER, "CASH PRICE:" & ListReply.NUMBER, _
            "FUTURE PRICE:" & ListReply.NUMBER, "LOT SIZE:" & ListReply.NUMBER, "CALCULATED LOTS:" & ListReply.NUMBER, "ACTUAL LOTS:" & ListReply.NUMBER, "CALCULATED AMOUNT:" & ListReply.NUMBER, _
            "ACTUAL AMOUNT:" & ListReply.NUMBER, "INDEXSTOCKFLAG:" & ListReply.HIDDEN, "CALCULATED QUANTITY:" & ListReply.NUMBER, "SERIES", "INSTRUMENT", "TOKEN:" & ListReply.NUMBER, _
            "STRIKE PRICE:" & ListReply.NUMBER, "OPTION TYPE", "QUANTITY:" & ListReply.NUMBER, "BUY PRICE:" & ListReply.NUMBER, "SELL PRICE:" & ListReply.NUMBER, "EXPIRY DATE", "SECURITYKEY:" & ListReply.HIDDEN)
        SyncLock Store.Lock
            For Each lobjDetail As ArbitrageDetailRecord In mobjArbitrageDetails.Where(Function(d) d.Portfolio.User Is pobjRequest.User AndAlso CStr(d.Portfolio.Id) = pobjRequest("APDAPID").Trim)
                Dim lstrFuture() As String = Prices(lobjDetail.Future.Key)
                With lobjDetail.Future
                    lobjList.AddRow(New Dictionary(Of String, String) From {{"SYMBOL", lobjDetail.Symbol}, {"APDAPID", CStr(lobjDetail.Portfolio.Id)}, {"LTP", lstrFuture(0)}, _
                        {"WEIGHTAGE", Servlets.Number(lobjDetail.Weightage / 100)}, {"CASH PRICE", Prices(CashKey(lobjDetail))(0)}, {"FUTURE PRICE", lstrFuture(0)}, {"LOT SIZE", CStr(.Lot)}, _
                        {"CALCULATED LOTS", "0"}, {"ACTUAL LOTS", "0"}, {"CALCULATED AMOUNT", "0"}, {"ACTUAL AMOUNT", "0"}, {"INDEXSTOCKFLAG", CStr(lobjDetail.Flag)}, _
                        {"CALCULATED QUANTITY", "0"}, {"SERIES", lobjDetail.Series}, {"INSTRUMENT", .InstrumentType}, {"TOKEN", .Token}, {"STRIKE PRICE", CStr(.Strike)}, _
                        {"OPTION TYPE", .OptionType}, {"QUANTITY", CStr(.Lot)}, {"BUY PRICE", lstrFuture(1)}, {"SELL PRICE", lstrFuture(2)}, {"EXPIRY DATE", .DisplayExpiry}, _
                        {"SECURITYKEY", CashKey(lobjDetail) & "," & .Key}})
                End With
            Next
        End SyncLock
        Return lobjList.Reply
    End Function

    ''' <summary>Tokens (keys, comma separated): "0|~key|last,best buy,best sell~..." for each key known.</summary>
    Private Function CashAndFuturePrices(ByVal pobjRequest As ServletRequest) As String
        Dim lobjRecords As New List(Of String) From {General.SUCCESS_FLAG & "|"}
        SyncLock Store.Lock
            For Each lstrKey As String In pobjRequest("Tokens").Split(","c).Select(Function(k) k.Trim).Where(Function(k) Prices(k) IsNot Nothing)
                lobjRecords.Add(lstrKey & "|" & String.Join(",", Prices(lstrKey)))
            Next
        End SyncLock
        Return String.Join("~", lobjRecords)
    End Function

#End Region

End Module
