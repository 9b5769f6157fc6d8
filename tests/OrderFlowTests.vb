Imports Finisar.SQLite
Imports RecordSplitter
Imports Utilities.UtilitiesHelper

' The login and an order through the main program's own code (005) against the back-end stand-in,
' started here on free ports: the settings the code reads (ConnSettings, beside the tests) name
' it, the login reply is read as frmLogin reads it, the order entry's CashOrderEntry sends a buy
' order and the order book's list servlet then holds it, traded.
Public Class OrderFlowTests

    ''' <summary>frmLogin's /LoginServlet call; GetDataFromServer fills the last two slots.</summary>
    Private Shared Function Login(pstrPassword As String) As RecordHelper
        Return New RecordHelper(GetDataFromServer("/LoginServlet", {Constants.UserBean.f_LoginId, Constants.UserBean.f_Password, "", ""}, {"TRADER1", pstrPassword, "", ""}))
    End Function

    <Fact>
    Public Sub LogsInAndPlacesAnOrderThatTheOrderBookListsTraded()
        Dim lstrBin As String = AppDomain.CurrentDomain.BaseDirectory
        Dim lobjBackEnd As Process = StartBackEnd("OrderFlowTests")
        Dim lobjMasters As New SQLiteConnection("Data Source=" & Path.Combine(lstrBin, "Masters.db") & ";Version=3")
        Try
            Assert.Equal("Invalid Login Id or Password", Login("wrong").getField(0, 1))
            Dim lobjLogin As RecordHelper = Login("pass123")
            Assert.Equal(Constants.General.SUCCESS_FLAG, lobjLogin.getField(0, 0))
            gobjUtilityLoginDetails = UtilityLoginDetails.GETInstance
            gobjUtilityLoginDetails.UserId = Long.Parse(lobjLogin.getField(frmLogin.LOGIN_RESPONSE.LOGIN_DETAILS, frmLogin.LOGIN_DETAILS_RECD.UserId))
            gobjUtilityConnParameters.LoginKeyValue = lobjLogin.getField(frmLogin.LOGIN_RESPONSE.LOGIN_DETAILS, frmLogin.LOGIN_DETAILS_RECD.LoginKeyValue)
            gobjUtilityLoginDetails.UserBackOfficeId = lobjLogin.getField(frmLogin.LOGIN_RESPONSE.LOGIN_DETAILS, frmLogin.LOGIN_DETAILS_RECD.UserBackOfficeId).Trim.ToUpper
            gstrTransactionPwd = "PASSWORD"
            ' The exchange, market and segment records: record 5 the count and largest ids, then
            ' one record per exchange (its markets), then the exchange and market names.
            Dim lintExchanges As Integer = CInt(lobjLogin.getField(5, 0))
            gobjUtilityEMS = UtilityEMS.GetInstance
            gobjUtilityEMS.InitializeEMS(New Integer(CInt(lobjLogin.getField(5, 1))) {}, New Integer(CInt(lobjLogin.getField(5, 1)), CInt(lobjLogin.getField(5, 2))) {}, New Integer(CInt(lobjLogin.getField(5, 1)), CInt(lobjLogin.getField(5, 2)), CInt(lobjLogin.getField(5, 3))) {}, CInt(lobjLogin.getField(5, 2)), CInt(lobjLogin.getField(5, 3)))
            For lintRecord As Integer = 6 To 5 + lintExchanges
                gobjUtilityEMS.ValidExhangeIDs(CInt(lobjLogin.getField(lintRecord, 0))) = CInt(lobjLogin.getField(lintRecord, 0))
            Next
            gobjUtilityEMS.EXCHANGES = {"ALL"}.Concat(Enumerable.Range(0, lobjLogin.numberOfFields(6 + lintExchanges)).Select(Function(i) lobjLogin.getField(6 + lintExchanges, i).Trim)).ToArray
            gobjUtilityEMS.MARKETS = {"ALL"}.Concat(Enumerable.Range(0, lobjLogin.numberOfFields(7 + lintExchanges)).Select(Function(i) lobjLogin.getField(7 + lintExchanges, i).Trim)).ToArray
            UtilityScript.MastersConnection = lobjMasters
            gobjUtilityScript = UtilityScript.GetInstance()
            gobjUtilityScript.InitializeUtilityScrip()
            gobjBusinessLogic.EMS = gobjUtilityEMS
            gobjBusinessLogic.ScriptDetails = gobjUtilityScript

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
        Finally
            StopBackEnd(lobjBackEnd, "OrderFlowTests")
            UtilityConnParameters.GetInstance.LoginKeyValue = Nothing
            UtilityScript.GetInstance.DisConnectSQLLiteMasters()
        End Try
    End Sub

End Class
