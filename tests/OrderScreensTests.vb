' Runs the order and trade screens against a live server session. Each test logs in, then places
' orders through the OrderEntry classes' SaveOrder, drives a screen by clicking its buttons or
' calling its methods, and checks two things: the message texts collected in mobjMessages and the
' records the server's list replies hold. Buy and AcmeFutureBuy build orders the way the entry
' screens do, and Trades fetches the trade list. Replies arrive asynchronously, so tests poll with
' WaitFor until a record count or list items appear. Tests that change shared globals restore them
' in a Finally block.
Imports System.Reflection
Imports RecordSplitter
Imports Utilities.UtilitiesHelper

' The order and trade screens through the main program's own code (005) against the
' back-end stand-in, started for each test on free ports and logged in to as OrderFlowTests does.
Public Class OrderScreensTests
    Inherits LoggedInScreenTests

    ''' <summary>The order entry's buy of ACME EQ for the account (CashOrderEntry.SaveOrder).</summary>
    Private Sub Buy(pstrVolume As String, pstrPrice As String, pstrAccount As String, Optional pstrClientType As String = "")
        ' InstitutionalClient stays empty unless a caller passes a client type; only the
        ' institutional-transfer test does.
        Dim lobjOrder As New OrderEntry.CashOrderEntry(New OrderEntry.CashOrderInfo With {.Mode = OrderEntry.CashOrderEntry.MODES.Add,
            .Exchange = "NORVEVO", .Market = Constants.General.MKT_EQUITY, .Symbol = "ACME", .Series = "EQ", .Volume = pstrVolume, .Price = pstrPrice,
            .BuySellIndicator = Constants.General.BUY_VALUE, .BookType = Constants.General.ORDER_TYPE_RL_VALUE, .BackOfficeId = pstrAccount, .InstitutionalClient = pstrClientType})
        ' Every order in these tests is given the logged-in session's business logic before
        ' SaveOrder is called.
        lobjOrder.BusinessLogic = gobjBusinessLogic
        Dim lstrError As String = ""
        ' SaveOrder reports failure by returning False and filling the ByRef error text. Passing
        ' that text as the assertion message shows the server's or validator's reason when the
        ' test fails.
        Assert.True(lobjOrder.SaveOrder(lstrError), lstrError)
    End Sub

    ''' <summary>The trade book's list (frmListTrades): rows from record 5, the totals last.</summary>
    Private Shared Function Trades() As RecordHelper
        ' The parameters are parallel name and value arrays; only the first pair is named, with an
        ' empty trade number. The callers treat more than 6 records as the sign that at least one
        ' trade row has arrived.
        Return New RecordHelper(GetDataFromServer(Constants.OrderConstants.URL_LIST_TRADE, {Constants.TradeBean.f_Number, "", ""}, {"", "", ""}))
    End Function

    <Fact>
    Public Sub OrderTradeSummaryShowsTheTotalsOfTheListItShows()
        LogIn("TRADER1", "pass123")
        ' The first buy's limit of 1100.00 lets it trade. The second, for 3 at 900.05, gives the
        ' pending quantity in the totals checked below.
        Buy("1", "1100.00", "TRD101")
        Buy("3", "900.05", "TRD101")
        Using lobjSummary As New frmOrdTrdSummary
            lobjSummary.Show()
            ' With no filter, the summary requests its list. The status bar totals only appear
            ' once the reply is handled, which is why the WaitFor follows.
            lobjSummary.OpenOrdTrdSummary(Nothing)
            ' Controls.Find with True searches nested containers; indexing (0) throws if the
            ' status bar is absent.
            Dim lobjPanels As StatusBar.StatusBarPanelCollection = CType(lobjSummary.Controls.Find("sbarStatusBar", True)(0), StatusBar).Panels
            WaitFor(Function() lobjPanels.Cast(Of StatusBarPanel).Any(Function(p) p.Text.StartsWith("Total Pending Qty")))
            ' The first reply's totals: one order traded, one of 3 pending.
            Assert.Equal({"Total Executed Qty = 1", "Total Pending Qty = 3"}, lobjPanels.Cast(Of StatusBarPanel).Select(Function(p) p.Text).Where(Function(t) t.StartsWith("Total ")).ToArray)
        End Using
    End Sub

    ' Opened for the sell side (OpenOrderTradeSummary's buy/sell filter), the summary lists the
    ' sell order alone.
    <Fact>
    Public Sub OrderTradeSummaryOpenedForSellsListsTheSellOrderAlone()
        LogIn("TRADER1", "pass123")
        Buy("1", "1100.00", "TRD101")
        Dim lobjSell As New OrderEntry.CashOrderEntry(New OrderEntry.CashOrderInfo With {.Mode = OrderEntry.CashOrderEntry.MODES.Add,
            .Exchange = "NORVEVO", .Market = Constants.General.MKT_EQUITY, .Symbol = "ACME", .Series = "EQ", .Volume = "3", .Price = "1200.00",
            .BuySellIndicator = Constants.General.SELL_VALUE, .BookType = Constants.General.ORDER_TYPE_RL_VALUE, .BackOfficeId = "TRD101"})
        lobjSell.BusinessLogic = gobjBusinessLogic
        Dim lstrError As String = ""
        Assert.True(lobjSell.SaveOrder(lstrError), lstrError)
        Using lobjSummary As New frmOrdTrdSummary
            lobjSummary.Show()
            ' The twelfth of the thirteen arguments is the buy/sell filter; the other arguments
            ' are left empty or "0".
            lobjSummary.OpenOrderTradeSummary("", "0", "0", "0", "", "", "", "", "", "", "", Constants.General.SELL_VALUE, "")
            Dim lobjList As ListView = CType(lobjSummary.Controls.Find("ctlInheritedList", True)(0), ListView)
            WaitFor(Function() lobjList.Items.Count > 0)
            ' The Buy/Sell column is found by its header text rather than a fixed index.
            Dim lintBuySell As Integer = lobjList.Columns.Cast(Of ColumnHeader).First(Function(c) c.Text = "Buy/Sell").Index
            ' Only one item reads "Sell", and the other has an empty Buy/Sell cell, so the earlier
            ' buy is filtered out of every row.
            Assert.Equal({"Sell", ""}, lobjList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(lintBuySell).Text))
        End Using
    End Sub

    <Fact>
    Public Sub ModifyTradeMovesTheTradeToTheBackOfficeIdGiven()
        ' The login is ADMIN, while the buy below is booked to the TRD101 account.
        LogIn("ADMIN", "admin123")
        Buy("1", "1100.00", "TRD101")
        Dim lobjTrades As RecordHelper = Nothing
        ' The lambda keeps the last reply it fetched in lobjTrades, so the trade number is read
        ' from the same reply that passed the check.
        WaitFor(Function()
                    lobjTrades = Trades()
                    Return lobjTrades.numberOfRecords > 6
                End Function)
        Using lobjModify As New frmModifyTrade
            ' The trade is loaded by the number in the first row (record 5) before the form is
            ' shown.
            lobjModify.EditTrade(Long.Parse(lobjTrades.getFieldByName(5, "Trade No", 1)))
            lobjModify.Show()
            ' The box starts with the trade's account; emptied, Save refuses.
            Dim lobjAccount As Control = lobjModify.Controls.Find("txtBackOfficeId", True)(0)
            Assert.Equal("TRD101", lobjAccount.Text)
            ' A lone space is refused just as an empty box is, giving the first message expected
            ' below.
            lobjAccount.Text = " "
            CType(lobjModify.Controls.Find("btnSave", True)(0), Button).PerformClick()
            lobjAccount.Text = "ADM001"
            CType(lobjModify.Controls.Find("btnSave", True)(0), Button).PerformClick()
        End Using
        ' mobjMessages holds the shown texts in order: the refusal, then the success of the second
        ' Save.
        Assert.Equal({"Please enter the new Backoffice Id", "Record modified Successfully"}, mobjMessages)
        Assert.Equal("ADM001", Trades().getFieldByName(5, "Account", 1))
    End Sub

    <Fact>
    Public Sub TransferInstitutionalPositionMovesTheBuyTradesToTheOtherAccount()
        LogIn("ADMIN", "admin123")
        ' The INSTITUTION client type makes the trade one that the transfer screen handles.
        Buy("1", "1100.00", "TRD101", Constants.General.INSTITUTION)
        WaitFor(Function() Trades().numberOfRecords > 6)
        ' The constructor takes the buy/sell side as an Integer, hence the CInt of BUY_VALUE.
        Using lobjTransfer As New frmTransferInstitutionalPosition(CInt(Constants.General.BUY_VALUE))
            lobjTransfer.Show()
            ' Both account pickers hold a box named txtBackOfficeId, so each search is scoped to
            ' its own container first.
            Dim lobjFrom As Control = lobjTransfer.Controls.Find("ctlFromBackOffice", True)(0).Controls.Find("txtBackOfficeId", True)(0)
            Dim lobjTo As Control = lobjTransfer.Controls.Find("ctlToBackOffice", True)(0).Controls.Find("txtBackOfficeId", True)(0)
            lobjFrom.Text = "TRD101"
            ' "trd101" differs from the source account only in case, yet it is refused as the same
            ' account, so the comparison ignores case.
            lobjTo.Text = "trd101"
            CType(lobjTransfer.Controls.Find("btnTransfer", True)(0), Button).PerformClick()
            lobjTo.Text = "ADM001"
            CType(lobjTransfer.Controls.Find("btnTransfer", True)(0), Button).PerformClick()
        End Using
        ' Only the second Transfer, to ADM001, moves the trade; the count in its message is 1.
        Assert.Equal({"The positions cannot be transferred to the same account", "1 Trade(s) transferred to ADM001"}, mobjMessages)
        Assert.Equal("ADM001", Trades().getFieldByName(5, "Account", 1))
    End Sub

    ' The institutional trade book's DownloadTrades sends the account chosen as its user filter.
    <Fact>
    Public Sub InstitutionalTradesDownloadSendsTheAccountChosen()
        LogIn("ADMIN", "admin123")
        Using lobjBook As New frmInstitutionalClients
            lobjBook.Show()
            Find(Of TextBox)(lobjBook, "txtAccount").Text = "TRD101"
            Find(Of Button)(lobjBook, "btnDownloadTrades").PerformClick()
        End Using
        ' Last picks the most recent request recorded for that servlet name. Its names and values
        ' are parallel lists, so the value is read at the index of its name.
        Dim lobjRequest As HTTPRequestHelper.MyRequest = HTTPRequestHelper.HTTPHelper.Request.RequestOnServletName("DownloadInstitutionalTradeFile").Cast(Of HTTPRequestHelper.MyRequest).Last
        Assert.Equal("TRD101", lobjRequest.ParameterValues(lobjRequest.ParameterNames.IndexOf(Constants.SearchConstants.PARAMUSERID)))
    End Sub

    <Fact>
    Public Sub OrderBookButtonsComeBackAfterTheServerRefusesACancel()
        LogIn("TRADER1", "pass123")
        Buy("1", "1100.00", "TRD101")
        ' Waiting for the trade makes sure the order is already traded when the book loads, so the
        ' cancel below is refused.
        WaitFor(Function() Trades().numberOfRecords > 6)
        ' The toolbar's Ord opens the order book; its traded order is no longer pending.
        Find(Of Button)(frmtb, "btnord").PerformClick()
        Dim lfrmBook As frmListOrders = Application.OpenForms.OfType(Of frmListOrders)().First()
        Dim lobjList As ListView = Find(Of ListView)(lfrmBook, "ctlInheritedList")
        ' The buttons are enabled only after the list reply is handled, so both conditions are
        ' polled together.
        WaitFor(Function() lobjList.Items.Count > 1 AndAlso Find(Of Button)(lfrmBook, "btnDelete").Enabled)
        lobjList.Items(0).Selected = True
        lobjList.Items(0).Checked = True
        Find(Of Button)(lfrmBook, "btnDelete").PerformClick()
        ' The server refuses to cancel a traded order; its text ends with "is not pending".
        Assert.EndsWith("is not pending", mobjMessages.Last)
        ' After the refusal, all four buttons are enabled again rather than left disabled by the
        ' request.
        Assert.True({"btnDelete", "btnDeleteAll", "cmdFind", "btnEditorder"}.All(Function(n) Find(Of Button)(lfrmBook, n).Enabled))
    End Sub

    <Fact>
    Public Sub UploadBulkOrdersHoldsTheFilesOrdersAsUnsent()
        LogIn("TRADER1", "pass123")
        Dim lstrFile As String = Path.Combine(Path.GetTempPath(), "OrderScreensTests.csv")
        Using lobjUpload As New frmUploadBulkOrders
            lobjUpload.Show()
            ' As Browse loads the chosen file: a short line rejects the file, then two orders.
            Dim lobjLoad As MethodInfo = GetType(frmUploadBulkOrders).GetMethod("LoadOrders", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' The header names 7 fields but the third line has 3 values, which yields the
            ' rejection message asserted after the Using block.
            File.WriteAllLines(lstrFile, {"ORToken,ORDestination,ORMarket,ORBuySellIndicator,ORVolume,ORPrice,USBackOfficeId", "1001,2,1,1,2,950.00,TRD101", "240001,5,3"})
            lobjLoad.Invoke(lobjUpload, {lstrFile})
            File.WriteAllLines(lstrFile, {"ORToken,ORDestination,ORMarket,ORBuySellIndicator,ORVolume,ORPrice,USBackOfficeId", "1001,2,1,1,2,950.00,TRD101", "240001,5,3,2,1,59000,TRD101"})
            ' The second load, with both lines complete, replaces the rejected one; Upload then
            ' sends two orders.
            lobjLoad.Invoke(lobjUpload, {lstrFile})
            CType(lobjUpload.Controls.Find("btnUpload", True)(0), Button).PerformClick()
        End Using
        File.Delete(lstrFile)
        Assert.Equal("Line 3 has 3 values, the first line names 7 fields.", mobjMessages(0))
        Assert.StartsWith("2 Order(s) uploaded", mobjMessages(1))
        ' The order book's Unsent Orders list holds them.
        Dim lobjUnsent As New RecordHelper(GetDataFromServer(Constants.OrderConstants.URL_LIST_UNSENT_ORDERS, {Constants.OrderBean.f_Status, "", ""}, {"-1", "", ""}))
        ' Records 5 and 6 are the two uploaded rows, token 1001 listed as ACME and 240001 as GOLD.
        Assert.Equal({"ACME", "GOLD"}, {5, 6}.Select(Function(r) lobjUnsent.getFieldByName(r, "Symbol", 1)).ToArray)
    End Sub

    <Fact>
    Public Sub FuturesOrderEntryChecksTheLotAndSellsAtMarket()
        LogIn("TRADER1", "pass123")
        ' As the program does after login for each exchange and market.
        gobjUtilityScript.Initialize(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
        ' An empty Price on a regular-lot sell makes this a market order.
        Dim lobjInfo As New OrderEntry.DerivativesOrderInfo With {.Mode = OrderEntry.DerivativesOrderEntry.MODES.Add, .Exchange = "NORVEVO", .Market = Constants.General.MKT_DERIVATIVE,
            .InstrumentName = "FUTSTK", .Symbol = "ACME", .ExpiryDate = "26-Dec-2030", .StrikePrice = "", .OptionType = "XX", .Volume = "1", .Price = "",
            .BuySellIndicator = Constants.General.SELL_VALUE, .BookType = Constants.General.ORDER_TYPE_RL_VALUE, .OrderType = Constants.General.ORDER_TYPE_RL_VALUE, .BackOfficeId = "TRD101"}
        Dim lobjOrder As New OrderEntry.DerivativesOrderEntry(lobjInfo) With {.BusinessLogic = gobjBusinessLogic}
        Dim lstrError As String = ""
        ' A volume of 1 is not a multiple of the 500 lot, so validation fails before anything is
        ' sent.
        Assert.False(lobjOrder.SaveOrder(lstrError))
        Assert.Equal("Please enter a valid Qty which is multiple of 500", lstrError)
        ' The contract as the screen's contract selector sets it.
        lobjOrder = New OrderEntry.DerivativesOrderEntry(lobjInfo) With {.BusinessLogic = gobjBusinessLogic, .Volume = "500",
            .ContractInfo = gobjUtilityScript.GetScript(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE, "ACME", "FUTSTK", "1608940800", "", "XX")}
        Assert.True(lobjOrder.SaveOrder(lstrError), lstrError)
        Dim lobjTrades As RecordHelper = Nothing
        WaitFor(Function()
                    lobjTrades = Trades()
                    Return lobjTrades.numberOfRecords > 6
                End Function)
        ' Record 5 is the first trade row, and it must show the futures sell of one lot.
        Assert.Equal({"FUTURES", "Sell", "500"}, {"Segment", "Buy/Sell", "Quantity"}.Select(Function(n) lobjTrades.getFieldByName(5, n, 1)).ToArray)
    End Sub

    <Fact>
    Public Sub FuturesQuantityWithAThousandsSeparatorIsRefusedWithAMessage()
        LogIn("TRADER1", "pass123")
        Dim lstrError As String = ""
        ' The separator makes "1,000" non-numeric, so the numeric check refuses it before the lot
        ' check.
        Assert.False(AcmeFutureBuy("1,000").SaveOrder(lstrError))
        Assert.Equal("Volume : Please enter a valid numeric value.", lstrError)
    End Sub

    <Fact>
    Public Sub AnMcxScripPickedForAnOrderBringsItsContract()
        LogIn("TRADER1", "pass123")
        ' The key a market watch row gives the buy key: token ^ exchange ^ market.
        Using lobjMain As New frmMDI
            ' The call returns an ArrayList of order infos for the key; the first is cast to a
            ' derivatives order.
            Dim lobjOrders As ArrayList = lobjMain.GetCurrentlySelectedScript("240001^5^3", CInt(Constants.General.BUY_VALUE))
            Dim lobjContract As Utilities.Contract = CType(lobjOrders(0), OrderEntry.DerivativesOrderInfo).ContractInfo
            ' The ids are converted with CStr so that all four values compare as strings.
            Assert.Equal({"GOLD", "5", "3", "1"}, {lobjContract.Symbol, CStr(lobjContract.ExchangeId), CStr(lobjContract.MarketId), lobjContract.TradingUnit})
        End Using
    End Sub

    <Fact>
    Public Sub FuturesBuyWithTheDefaultProtectionPercentIsPlacedWhileNoLastPriceIsKnown()
        LogIn("TRADER1", "pass123")
        ' As the user settings turn on a default protection percent; no market window gives a last price.
        Dim lblnUse As Boolean = gblnUseDefaultProtectionPercentage
        ' Both globals are saved first, so that the Finally block can restore them for later
        ' tests.
        Dim ldblPercent As Double = glngDefaultProtectionPercentage
        gblnUseDefaultProtectionPercentage = True
        glngDefaultProtectionPercentage = 5
        Try
            Dim lstrError As String = ""
            ' One lot at 1000.00 with a 5 percent default protection must still be placed when no
            ' last price is known.
            Assert.True(AcmeFutureBuy("500").SaveOrder(lstrError), lstrError)
        Finally
            gblnUseDefaultProtectionPercentage = lblnUse
            glngDefaultProtectionPercentage = ldblPercent
        End Try
    End Sub

    ' A regular-lot buy of the ACME future at 1000.00 for TRD101, as the futures order screen builds it.
    Private Function AcmeFutureBuy(ByVal pstrVolume As String) As OrderEntry.DerivativesOrderEntry
        ' Initialize runs on each call, so the helper works whichever test calls it first.
        gobjUtilityScript.Initialize(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
        Dim lobjInfo As New OrderEntry.DerivativesOrderInfo With {.Mode = OrderEntry.DerivativesOrderEntry.MODES.Add, .Exchange = "NORVEVO", .Market = Constants.General.MKT_DERIVATIVE,
            .InstrumentName = "FUTSTK", .Symbol = "ACME", .ExpiryDate = "26-Dec-2030", .StrikePrice = "", .OptionType = "XX", .Volume = pstrVolume, .Price = "1000.00",
            .BuySellIndicator = Constants.General.BUY_VALUE, .BookType = Constants.General.ORDER_TYPE_RL_VALUE, .OrderType = Constants.General.ORDER_TYPE_RL_VALUE, .BackOfficeId = "TRD101"}
        Return New OrderEntry.DerivativesOrderEntry(lobjInfo) With {.BusinessLogic = gobjBusinessLogic,
            .ContractInfo = gobjUtilityScript.GetScript(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE, "ACME", "FUTSTK", "1608940800", "", "XX")}
    End Function

    <Fact>
    Public Sub TwoCashOrdersReplaceBothFuturesFormsOfTheOrderPanelAndClearRemovesAll()
        LogIn("TRADER1", "pass123")
        ' A cash form sets the order entries' shared confirm-key flag; the other tests send at once.
        Dim lblnConfirm As Boolean = OrderEntry.CashOrderEntry.CONTROL_ON_ORDER_ENTRY
        Try
            Using lobjForm As New Form
                ' As frmFloatingOrder holds it: the panel sizes its parent to its forms.
                Dim lobjPanel As New OrderEntry.BuySellControl With {.BusinessLogic = gobjBusinessLogic}
                lobjForm.Controls.Add(lobjPanel)
                ' Two derivative infos put two futures forms in the panel first.
                lobjPanel.AddOrder(New ArrayList From {New OrderEntry.DerivativesOrderInfo With {.Exchange = "NORVEVO", .Market = Constants.General.MKT_DERIVATIVE},
                                                       New OrderEntry.DerivativesOrderInfo With {.Exchange = "NORVEVO", .Market = Constants.General.MKT_DERIVATIVE}})
                ' As a two-leg order of the multi-leg market watch: each leg takes a form of its own.
                lobjPanel.AddOrder(New ArrayList From {New OrderEntry.CashOrderInfo With {.Exchange = "NORVEVO", .Market = Constants.General.MKT_EQUITY, .Symbol = "ACME", .Series = "EQ"},
                                                       New OrderEntry.CashOrderInfo With {.Exchange = "NORVEVO", .Market = Constants.General.MKT_EQUITY, .Symbol = "ACME", .Series = "EQ"}})
                ' The second AddOrder replaces the futures forms, leaving exactly two cash forms.
                Assert.Equal(2, lobjPanel.Controls.OfType(Of OrderEntry.BuySellCashControl)().Count())
                lobjPanel.ClearControls()
                ' ClearControls removes every child of the panel, not only the order forms.
                Assert.Equal(0, lobjPanel.Controls.Count)
            End Using
        Finally
            OrderEntry.CashOrderEntry.CONTROL_ON_ORDER_ENTRY = lblnConfirm
        End Try
    End Sub

    <Fact>
    Public Sub CancelUnsentOrdersDropsTheCheckedOrder()
        LogIn("TRADER1", "pass123")
        ' One unsent order is uploaded straight through the bulk-upload URL. The row count is 1
        ' and each field name carries the row suffix 0. The name and value arrays are parallel, 10
        ' entries each.
        GetDataFromServer(Constants.OrderConstants.URL_UPLOAD_BULK_ORDERS, {Constants.UserConstants.PARAMROWCOUNT, "ORToken0", "ORDestination0", "ORMarket0", "ORBuySellIndicator0", "ORVolume0", "ORPrice0", "USBackOfficeId0", "", ""},
                          {"1", "1001", "2", "1", "1", "2", "950.00", "TRD101", "", ""})
        Using lobjCancel As New frmCancelUnsentOrders
            lobjCancel.Show()
            ' Delete pressed before any order is checked gives "Select Order to Cancel".
            CType(lobjCancel.Controls.Find("btnDelete", True)(0), Button).PerformClick()
            ' Find requests the unsent list; its reply fills the list and enables the buttons.
            CType(lobjCancel.Controls.Find("cmdFind", True)(0), Button).PerformClick()
            Dim lobjList As ListView = CType(lobjCancel.Controls.Find("ctlInheritedList", True)(0), ListView)
            Dim lobjDelete As Button = CType(lobjCancel.Controls.Find("btnDelete", True)(0), Button)
            ' The reply fills the list, then enables the buttons.
            WaitFor(Function() lobjList.Items.Count > 1 AndAlso lobjDelete.Enabled)
            lobjList.Items(0).Checked = True
            ' With an order checked, Delete asks for confirmation, which is the second message
            ' expected.
            lobjDelete.PerformClick()
        End Using
        Assert.Equal({"Select Order to Cancel", "Are you Sure you want to Cancel selected Order?"}, mobjMessages)
        ' The record count of the unsent list is checked after the cancel, once the checked order
        ' is gone.
        Assert.Equal(5, New RecordHelper(GetDataFromServer(Constants.OrderConstants.URL_LIST_UNSENT_ORDERS, {Constants.OrderBean.f_Status, "", ""}, {"-1", "", ""})).numberOfRecords)
    End Sub

End Class
