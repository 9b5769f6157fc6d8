Imports RecordSplitter
Imports Utilities.UtilitiesHelper

' The login and an order through the main program's own code (005) against the back-end stand-in:
' the login form as the main window shows it, then the order entry's CashOrderEntry sends a buy
' order and the order book's list servlet then holds it, traded; the toolbar's Export hands the
' order book to Excel.
Public Class OrderFlowTests
    Inherits LoggedInScreenTests

    ' A wrong password is refused with the server's text; the right one gives the user, key,
    ' exchanges, markets, segments and indices that the screens read.
    <Fact>
    Public Sub LogsInAfterAWrongPasswordWithTheUserAndMarketsOfTheReply()
        LogIn("TRADER1", {"wrong", "pass123"})
        Assert.Equal({"Invalid Login Id or Password"}, mobjMessages)
        Assert.Equal({"101", "TRD101", "1", "Test Trader"}, {CStr(gobjUtilityLoginDetails.UserId), gobjUtilityLoginDetails.UserBackOfficeId, gobjUtilityLoginDetails.UserType, gobjUtilityLoginDetails.UserFirstName & " " & gobjUtilityLoginDetails.UserLastName})
        Assert.Equal(32, gobjUtilityConnParameters.LoginKeyValue.Length)
        Assert.Equal({"ALL", Constants.General.EX_BSE, Constants.General.EX_NORVEVO}, gobjUtilityEMS.EXCHANGES.Take(3))
        Assert.Equal({"ALL", Constants.General.MKT_EQUITY, Constants.General.MKT_DERIVATIVE, Constants.General.MKT_COMMODITIES, Constants.General.MKT_CURRENCY}, gobjUtilityEMS.MARKETS)
        ' NORVEVO (2), its derivative market (2) with futures (2) and options (3): "2|2^2^3".
        Assert.Equal({2, 2, 3}, {gobjUtilityEMS.ValidMarketIDs(2, 2), gobjUtilityEMS.ValidSegmentIDs(2, 2, 2), gobjUtilityEMS.ValidSegmentIDs(2, 2, 3)})
        Assert.True(gobjIndicesByName.ContainsKey("NVX50"))
    End Sub

    <Fact>
    Public Sub PlacesAnOrderThatTheOrderBookListsTradedAndTheToolbarExports()
        ' A first start: the toolbar writes its default captions.
        IO.File.Delete(IO.Path.Combine(mstrBin, "ToolBar.txt"))
        LogIn("TRADER1", "pass123")
        Assert.True({"btnpf", "btnExport", "btnKeysColl"}.All(Function(n) Find(Of Button)(frmtb, n).Visible))
        ' The order entry's buy of one ACME at a limit above the market: it trades at once.
        Dim lobjOrder As New OrderEntry.CashOrderEntry(New OrderEntry.CashOrderInfo With {.Mode = OrderEntry.CashOrderEntry.MODES.Add,
            .Exchange = "NORVEVO", .Market = Constants.General.MKT_EQUITY, .Symbol = "ACME", .Series = "EQ", .Volume = "1", .Price = "1100.00",
            .BuySellIndicator = Constants.General.BUY_VALUE, .BookType = Constants.General.ORDER_TYPE_RL_VALUE, .BackOfficeId = gobjUtilityLoginDetails.UserBackOfficeId})
        lobjOrder.BusinessLogic = gobjBusinessLogic
        Dim lstrError As String = ""
        Assert.True(lobjOrder.SaveOrder(lstrError), lstrError)

        ' The order book's list (frmListOrders.ListOrders, every status): names in record 1,
        ' rows from record 5, the totals last.
        Dim lobjBook As RecordHelper = Nothing
        For lintTry As Integer = 1 To 50
            lobjBook = New RecordHelper(GetDataFromServer(Constants.OrderConstants.URL_LIST_ORDER, {Constants.OrderBean.f_Status, "", ""}, {"-1", "", ""}))
            If lobjBook.numberOfRecords > 6 Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.Equal(7, lobjBook.numberOfRecords)
        Assert.Equal({"ACME", "Buy", "1", "Traded"}, {"Symbol", "Buy/Sell", "Quantity", "Status"}.Select(Function(n) lobjBook.getFieldByName(5, n, 1)).ToArray)

        ' The toolbar's Ord opens the order book; its Export hands the rows to Excel.
        Find(Of Button)(frmtb, "btnord").PerformClick()
        Dim lobjList As ListView = Find(Of ListView)(Application.OpenForms.OfType(Of frmListOrders)().First(), "ctlInheritedList")
        WaitFor(Function() lobjList.Items.Count > 0)
        Dim lintExcels As Integer = Excel.Application.Instances.Length
        ExportDataTests.AnswerExport("rbExcel", Sub() Find(Of Button)(frmtb, "btnExport").PerformClick())
        Dim lobjExcel As Excel.Application = Excel.Application.Instances.Skip(lintExcels).Single()
        lobjExcel.Visible = False
        Dim lobjSheet As Excel.Worksheet = lobjExcel.Workbooks(1).Worksheets(1)
        Assert.Equal({"Order Book", "Symbol", "ACME"}, {lobjSheet.Cells(1, 1).Value, lobjSheet.Cells(2, 6).Value, lobjSheet.Cells(3, 6).Value})
    End Sub

End Class
