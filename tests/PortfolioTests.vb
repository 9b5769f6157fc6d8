Imports System.Collections.Specialized
Imports System.Net
Imports System.Threading
Imports Portfolio

Public Class PortfolioTests

    ''' <summary>
    ''' A tiny back end: answers each request with pobjReply(servlet, fields) and keeps the requests.
    ''' </summary>
    Private Class PortfolioServer
        Implements IDisposable
        Private ReadOnly mobjListener As New HttpListener()
        Private ReadOnly mobjReply As Func(Of String, NameValueCollection, String)
        Public ReadOnly Requests As New List(Of KeyValuePair(Of String, NameValueCollection))
        Public ReadOnly Address As String

        Public Sub New(pobjReply As Func(Of String, NameValueCollection, String))
            mobjReply = pobjReply
            Dim lobjProbe As New Sockets.TcpListener(IPAddress.Loopback, 0)
            lobjProbe.Start()
            Address = "127.0.0.1:" & CType(lobjProbe.LocalEndpoint, IPEndPoint).Port
            lobjProbe.Stop()
            mobjListener.Prefixes.Add("http://" & Address & "/")
            mobjListener.Start()
            Dim lobjThread As New Thread(AddressOf Serve) With {.IsBackground = True}
            lobjThread.Start()
        End Sub

        Private Sub Serve()
            Try
                While mobjListener.IsListening
                    Dim lobjContext As HttpListenerContext = mobjListener.GetContext()
                    Dim lobjFields As New NameValueCollection
                    Using lobjReader As New StreamReader(lobjContext.Request.InputStream)
                        For Each lstrPair As String In lobjReader.ReadToEnd().Split("&"c)
                            Dim larrPair() As String = lstrPair.Split("="c)
                            lobjFields(WebUtility.UrlDecode(larrPair(0))) = WebUtility.UrlDecode(larrPair(1))
                        Next
                    End Using
                    Dim lstrServlet As String = lobjContext.Request.Url.AbsolutePath.TrimStart("/"c)
                    SyncLock Requests
                        Requests.Add(New KeyValuePair(Of String, NameValueCollection)(lstrServlet, lobjFields))
                    End SyncLock
                    Dim lbytReply() As Byte = Text.Encoding.UTF8.GetBytes(mobjReply(lstrServlet, lobjFields))
                    lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
                    lobjContext.Response.Close()
                End While
            Catch ex As HttpListenerException
            Catch ex As ObjectDisposedException
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjListener.Close()
        End Sub
    End Class

    ''' <summary>A list reply as InheritedList.SetMessage reads it: header, names, types, widths, positions, rows.</summary>
    Private Shared Function ListReply(pstrNames As String, pobjRows As IEnumerable(Of String)) As String
        Dim lintColumns As Integer = pstrNames.Split("|"c).Length
        Dim lobjColumns As IEnumerable(Of Integer) = Enumerable.Range(0, lintColumns)
        Return String.Join("~", {"0||" & pobjRows.Count() & "|" & lintColumns, pstrNames,
                                 String.Join("|", lobjColumns.Select(Function(i) "VRS")),
                                 String.Join("|", lobjColumns.Select(Function(i) "60")),
                                 String.Join("|", lobjColumns)}.Concat(pobjRows))
    End Function

    ''' <summary>Runs pobjTest with the shared GetDataForStocks pointed at a server answering with pobjReply.</summary>
    Private Shared Function WithServer(pobjReply As Func(Of String, NameValueCollection, String), pobjTest As System.Action) As PortfolioServer
        Dim lobjParameters As Utilities.UtilitiesHelper.UtilityConnParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance()
        Dim lstrServer As String = lobjParameters.SERVER
        Dim lobjServer As New PortfolioServer(pobjReply)
        Try
            lobjParameters.SERVER = lobjServer.Address
            DataForStocks.GetDataForStocks.GetInstance().InitializeGetDataForStock(lobjParameters, Nothing)
            ' As frmMDI opens frmPortfolio and frmPortfolioMapping: the program's GetDataForStocks goes to the classes.
            Portfolio.Portfolio.GetDataForStocks = DataForStocks.GetDataForStocks.GetInstance()
            pobjTest()
        Finally
            lobjParameters.SERVER = lstrServer
            lobjServer.Dispose()
        End Try
        Return lobjServer
    End Function

    <Fact>
    Public Sub APortfolioIsAddedListedAndDeleted()
        Dim lobjRows As New List(Of String)
        Dim lobjServer As PortfolioServer = WithServer(
            Function(pstrServlet, pobjFields)
                Select Case pstrServlet
                    Case "AddArbitragePortfolio"
                        lobjRows.Add((lobjRows.Count + 1) & "|" & pobjFields("APNAME") & "|" & pobjFields("APFUTURELEG") & "||||||||0")
                        Return "0|Saved|1~1|~APID|APNAME|APFUTURELEG~" & lobjRows.Last()
                    Case "ListArbitragePortfolio"
                        Return ListReply("APID|APNAME|APFUTURELEG", lobjRows)
                    Case Else
                        lobjRows.RemoveAll(Function(r) r.StartsWith(pobjFields("APID") & "|"))
                        Return "0||Portfolio deleted"
                End Select
            End Function,
            Sub()
                ' frmPortfolio's Save: the contract combo's index plus one is the future leg.
                Dim lobjPortfolio As New ArbitragePortfolio("Nifty Arbitrage", 2)
                Assert.True(lobjPortfolio.Add())
                Assert.Equal(1, lobjPortfolio.ID)
                Assert.Equal(1, lobjPortfolio.FutureLeg)

                Dim lobjListed As ArbitragePortfolio = ArbitragePortfolio.ListShared(Nothing, Nothing, Nothing)(1)
                Assert.Equal("Nifty Arbitrage", lobjListed.Name)
                Assert.Equal(1, lobjListed.FutureLeg)

                Dim lstrResult As String = Nothing
                Assert.True(lobjListed.Delete(lstrResult))
                Assert.Equal("Portfolio deleted", lstrResult)
                Assert.Empty(ArbitragePortfolio.ListShared(Nothing, Nothing, Nothing))
            End Sub)
        Assert.Equal({"AddArbitragePortfolio", "ListArbitragePortfolio", "DeleteArbitragePortfolio", "ListArbitragePortfolio"}, lobjServer.Requests.Select(Function(r) r.Key))
        Assert.Equal("2", lobjServer.Requests(0).Value("APFUTURELEG"))
        Assert.Equal("1", lobjServer.Requests(2).Value("APID"))
    End Sub

    <Fact>
    Public Sub ARecordIsAddedEditedListedAndDeleted()
        Dim lobjRows As New Dictionary(Of String, String())
        Dim lobjServer As PortfolioServer = WithServer(
            Function(pstrServlet, pobjFields)
                Select Case pstrServlet
                    Case "AddArbitragePortfolioDetail", "EditArbitragePortfolioDetail"
                        Dim lstrId As String = If(pobjFields("APDID"), CStr(lobjRows.Count + 11))
                        lobjRows(lstrId) = {lstrId, pobjFields("APDAPID"), pobjFields("APDINDEXSTOCKFLAG"), "2", "1", "1", "22", pobjFields("APDSYSMBOLINDEX"), pobjFields("APDSERIES"), "", "", pobjFields("APDWEIGHTAGE"), "", "", "", "", pobjFields("APDFILED1"), "", "", "", "0"}
                        Return "0|Saved|1~1|~names~" & String.Join("|", lobjRows(lstrId))
                    Case "PreEditArbitragePortfolioDetail"
                        Return "0||1~1|~names~" & String.Join("|", lobjRows(pobjFields("APDID")))
                    Case "ListArbitragePortfolioDetail"
                        Return ListReply("APDID|APDAPID|APDINDEXSTOCKFLAG|APDEXCHANGE|APDMARKET|APDSEGMENT|APDTOKEN|APDSYSMBOLINDEX|APDSERIES|APDSTRIKEPRICE|APDOPTIONTYPE|APDWEIGHTAGE",
                                         lobjRows.Values.Where(Function(r) pobjFields("APDAPID") Is Nothing OrElse r(1) = pobjFields("APDAPID")).Select(Function(r) String.Join("|", r.Take(12))))
                    Case Else
                        lobjRows.Remove(pobjFields("APDID"))
                        Return "0||Record deleted"
                End Select
            End Function,
            Sub()
                ' frmPortfolio's Add: an index record of portfolio 1, weight 25 %, near month.
                Dim lobjRecord As RecordSplitter.RecordHelper = New ArbitragePortfolioDetails(1, 2, 0, 0, 0, 0, 0, "NIFTY", "EQ", 25, 0, 2).Add()
                Assert.Equal("11", lobjRecord.getField(3, 0))

                ' Its Edit: the record is loaded, then saved with the new weight.
                Dim lobjLoaded As New ArbitragePortfolioDetails(11)
                lobjLoaded.PreEdit(11)
                Assert.Equal({1, 2, 2, 1, 22}, {lobjLoaded.mintAPID, lobjLoaded.mintIndexStockFlag, lobjLoaded.mintIDExchange, lobjLoaded.mintIDmarket, lobjLoaded.mintToken})
                Assert.Equal(25.0, lobjLoaded.mdblWeightage)
                Assert.Equal(2, lobjLoaded.mFiled1)
                lobjLoaded.mdblWeightage = 30
                Assert.Equal("3000", lobjLoaded.Edit().getField(3, 11))

                Assert.Equal("11|1|2|2|1|1|22|NIFTY|EQ|||3000", String.Join("|", ArbitragePortfolioDetails.ListPortfolioDetails("1").getRecord(5)))
                Dim lstrResult As String = Nothing
                Assert.True(New ArbitragePortfolioDetails(11).Delete(lstrResult))
                Assert.Equal("Record deleted", lstrResult)
                Assert.Equal("0", ArbitragePortfolioDetails.ListPortfolioDetails("").getField(0, 2))
            End Sub)
        Assert.Equal("2500", lobjServer.Requests(0).Value("APDWEIGHTAGE"))
        Assert.Equal("1", lobjServer.Requests(3).Value("APDAPID"))
        Assert.Null(lobjServer.Requests(5).Value("APDAPID"))
    End Sub

    Private Shared Function Find(Of T As Control)(pobjForm As Form, pstrName As String) As T
        Return CType(pobjForm.Controls.Find(pstrName, True).Single(), T)
    End Function

    <Fact>
    Public Sub TheMappingPricesTwoPortfoliosForAnAmountAndPlacesTheOrdersOfOne()
        Const Names As String = "SYMBOL|APDAPID|LTP|WEIGHTAGE|CASH PRICE|FUTURE PRICE|LOT SIZE|CALCULATED LOTS|ACTUAL LOTS|CALCULATED AMOUNT|ACTUAL AMOUNT|INDEXSTOCKFLAG|CALCULATED QUANTITY|SERIES|INSTRUMENT|TOKEN|STRIKE PRICE|OPTION TYPE|QUANTITY|BUY PRICE|SELL PRICE|EXPIRY DATE|SECURITYKEY"
        Dim lobjRows As New Dictionary(Of String, String()) From {
            {"1", {"ACC|1|101.5|40|0|0|250|0|0|0|0|1|0|EQ|FUTSTK|11|-1|XX|500|0|0|27-Dec-2030|1,21", "ABB|1|202.5|60|0|0|100|0|0|0|0|1|0|EQ|FUTSTK|12|-1|XX|300|0|0|27-Dec-2030|2,22"}},
            {"2", {"GRASIM|2|303.5|50|0|0|50|0|0|0|0|1|0|EQ|FUTSTK|13|-1|XX|100|0|0|27-Dec-2030|3,23", "ULTRACEMCO|2|404.5|50|0|0|25|0|0|0|0|1|0|EQ|FUTSTK|14|-1|XX|100|0|0|27-Dec-2030|4,24"}}}
        Dim lobjServer As PortfolioServer = WithServer(
            Function(pstrServlet, pobjFields)
                Select Case pstrServlet
                    Case "ListArbitragePortfolio"
                        Return ListReply("APID|APNAME|APFUTURELEG", {"1|Cement|2", "2|Banks|2"})
                    Case "ListArbitrageTransaction"
                        Return ListReply(Names, lobjRows(pobjFields("APDAPID")))
                    Case "ListCashAndFuturePrice"
                        Return "0|~1|100,0,0~21|101,100.9,101.1~2|200,0,0~22|202,201.9,202.1~3|300,0,0~23|303,302.9,303.1~4|400,0,0~24|404,403.9,404.1"
                    Case Else
                        Return "0|Order accepted"
                End Select
            End Function,
            Sub()
                Using lobjForm As New frmPortfolioMapping(DataForStocks.GetDataForStocks.GetInstance())
                    lobjForm.Show()
                    Find(Of ComboBox)(lobjForm, "cboPortfolios1").SelectedIndex = 0
                    Find(Of ComboBox)(lobjForm, "cboPortfolios2").SelectedIndex = 1
                    Find(Of Button)(lobjForm, "btnFetchPortfolioDetails").PerformClick()
                    Find(Of Button)(lobjForm, "btnFatchPrices").PerformClick()
                    ' Two rows each: the portfolios are priced for an amount, each row rounded to whole lots.
                    Find(Of TextBox)(lobjForm, "txtAmount").Text = "1000000"
                    Find(Of Button)(lobjForm, "btnCalculate").PerformClick()
                    Dim lobjList As InheritedList.InheritedList = Find(Of InheritedList.InheritedList)(lobjForm, "lstPortfolio1")
                    Assert.Equal("ACC|100|101|16.00|404000.00", String.Join("|", {4, 5, 8, 10}.Select(Function(i) lobjList.Items(0).SubItems(i).Text).Prepend(lobjList.Items(0).Text)))
                    Assert.Equal({"1010000", "1004950", "0.5"}, {"txtTotal1", "txtTotal2", "txtDiff"}.Select(Function(n) Find(Of TextBox)(lobjForm, n).Text))

                    ' Buy portfolio 1 at the last traded prices for client C1: one order a row, the heavier first.
                    Dim lstrOrders As String = lobjForm.getListviewValues(lobjList, "1", 1, "C1")
                    Assert.Equal({"ABB", "ACC"}, lstrOrders.Split({vbCrLf}, StringSplitOptions.None).Select(Function(l) l.Split(","c)(7)))
                End Using
            End Sub)
        Assert.Equal("1", lobjServer.Requests(0).Value(ArbitragePortfolio.CHECK_WEIGHTAGE))
        Assert.Equal({"1", "2"}, lobjServer.Requests.Where(Function(r) r.Key = "ListArbitrageTransaction").Select(Function(r) r.Value("APDAPID")))
        Assert.Equal({"1", "2", "21", "22", "23", "24", "3", "4"}, lobjServer.Requests.Single(Function(r) r.Key = "ListCashAndFuturePrice").Value("Tokens").Split(","c).OrderBy(Function(k) k))
        Assert.Equal({"ABB|FUTSTK|27-Dec-2030|3000|202.5|1|2|C1", "ACC|FUTSTK|27-Dec-2030|4000|101.5|1|2|C1"},
                     lobjServer.Requests.Where(Function(r) r.Key = "AddOrder").Select(Function(r) r.Value).Select(Function(o) String.Join("|", o("ORSymbol"), o("ORInstrumentType"), o("ORExpiryDate"), o("ORVolume"), o("ORPrice"), o("ORBuySellIndicator"), o("ORProClientIndicator"), o("USBackOfficeId"))))
    End Sub

End Class
