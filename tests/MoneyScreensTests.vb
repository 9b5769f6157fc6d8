' Drives the position, auction, bank-detail, DP transfer, exercise and margin screens through
' their real forms after LogIn. Each test checks what the form shows, the messages captured in
' mobjMessages and, in some tests, the requests the HTTP helper recorded. Most tests first put an
' order through Trade, so that the screens have a holding or a short sale to list. Lists fill
' after the form opens, so tests poll them with WaitFor. Screens and dialogs that the main window
' would open are opened, answered or pressed directly. Globals changed by a test are put back in
' Finally blocks.
Imports System.Reflection
Imports RecordSplitter
Imports Utilities.UtilitiesHelper

' The positions and money screens through the main program's own code (005) against the
' back-end stand-in, started for each test on free ports and logged in to as OrderFlowTests does.
Public Class MoneyScreensTests
    Inherits LoggedInScreenTests

    ''' <summary>The order entry's delivery order in ACME EQ for TRD101 (CashOrderEntry.SaveOrder), traded at once.</summary>
    Private Sub Trade(pstrBuySell As String, pstrVolume As String, pstrPrice As String)
        ' A regular-book delivery order for back-office id TRD101, the account that the later
        ' screens look up. BusinessLogic is given the session's object before SaveOrder.
        Dim lobjOrder As New OrderEntry.CashOrderEntry(New OrderEntry.CashOrderInfo With {.Mode = OrderEntry.CashOrderEntry.MODES.Add,
            .Exchange = "NORVEVO", .Market = Constants.General.MKT_EQUITY, .Symbol = "ACME", .Series = "EQ", .Volume = pstrVolume, .Price = pstrPrice,
            .BuySellIndicator = pstrBuySell, .BookType = Constants.General.ORDER_TYPE_RL_VALUE, .BackOfficeId = "TRD101", .Delivery = True})
        lobjOrder.BusinessLogic = gobjBusinessLogic
        Dim lstrError As String = ""
        ' The ByRef error text becomes the assertion message, so a refused order fails the test
        ' with its reason.
        Assert.True(lobjOrder.SaveOrder(lstrError), lstrError)
    End Sub

    Private Shared Sub Click(pobjForm As Form, pstrButton As String)
        ' Finds the button at any depth, nested panels included, and throws if no control has that
        ' name. PerformClick runs the Click handlers at once, but does nothing for a button that
        ' cannot be selected, such as a hidden one.
        CType(pobjForm.Controls.Find(pstrButton, True)(0), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub UserStocksSquaresOffTheTickedHoldingOnTheExchangePicked()
        LogIn("TRADER1", "pass123")
        Trade(Constants.General.BUY_VALUE, "10", "1100.00")
        Using lobjStocks As New frmUserStocks
            lobjStocks.Show()
            Dim lobjList As ListView = CType(lobjStocks.Controls.Find("ctlInheritedList", True)(0), ListView)
            ' Find is pressed again on each poll until the traded holding is listed.
            WaitFor(Function()
                        Click(lobjStocks, "btnFind")
                        Return lobjList.Items.Count > 0
                    End Function)
            ' Pressed with nothing ticked, Square Off only raises the warning that the end of the
            ' test reads as the first message.
            Click(lobjStocks, "btnSquareOff")
            lobjList.Items(0).Checked = True
            ' Index 1 is the second exchange in the list; after the square-off, a fresh Find lists
            ' nothing.
            CType(lobjStocks.Controls.Find("cboExchange", True)(0), ComboBox).SelectedIndex = 1
            Click(lobjStocks, "btnSquareOff")
            Click(lobjStocks, "btnFind")
            Assert.Equal(0, lobjList.Items.Count)
        End Using
        Assert.Equal("Please select a Stock to Squareoff", mobjMessages(0))
    End Sub

    ' The net position's partial square-off of the ticked position (opened as frmMDI.OpenNetPosition
    ' does) sends the quantity entered, the transaction code and then the record count.
    <Fact>
    Public Sub NetPositionPartialSquareOffSendsTheTransactionCodeAndTheRecordCount()
        LogIn("TRADER1", "pass123")
        Trade(Constants.General.BUY_VALUE, "10", "1100.00")
        ' The quantity form appears while the click on btnPartialSquareOff is still running. Every
        ' 100 ms, this timer's Tick fills 4 into each visible quantity form and presses OK.
        Dim lobjQuantity As New Timer With {.Interval = 100}
        AddHandler lobjQuantity.Tick, Sub()
                                          For Each lfrmQuantity As frmPartialSquareOffQtyForm In Application.OpenForms.OfType(Of frmPartialSquareOffQtyForm)().Where(Function(f) f.Visible).ToArray()
                                              lfrmQuantity.Controls.Find("txtQty", True)(0).Text = "4"
                                              Click(lfrmQuantity, "btnOK")
                                          Next
                                      End Sub
        Using lobjNetPosition As New frmListNetPosition
            lobjNetPosition.Show()
            ' Starts the position fetch that the wait below depends on.
            lobjNetPosition.OpenNetPosition(Nothing)
            Dim lobjList As ListView = CType(lobjNetPosition.Controls.Find("ctlInheritedList", True)(0), ListView)
            ' A reply's rows are in once the first of them is selected (FetchStatusData).
            WaitFor(Function() lobjList.Items.Count > 1 AndAlso lobjList.Items(0).Selected)
            ' Columns are located by header text, so the test does not depend on their order.
            Dim lintCFQty As Integer = lobjList.Columns.Cast(Of ColumnHeader).First(Function(c) c.Text = "C/F Qty").Index
            lobjList.Items(0).Checked = True
            lobjQuantity.Start()
            Click(lobjNetPosition, "btnPartialSquareOff")
            ' Disposed once the click returns, so no Tick answers a later form.
            lobjQuantity.Dispose()
            ' 10 bought less 4 squared off leaves 6 carried forward. The wait also needs the first
            ' row reselected, the sign that the refreshed rows are in.
            WaitFor(Function() lobjList.Items(0).SubItems(lintCFQty).Text = "6" AndAlso lobjList.Items(0).Selected)
            Assert.Equal("6", lobjList.Items(0).SubItems(lintCFQty).Text)
        End Using
        ' Takes the last PartialSquareOff request the helper recorded and pairs names with values
        ' as name=value strings, so single fields can be checked with Contains. The 0 suffix
        ' matches the one record counted in NUMBEROFRECORDS.
        Dim lobjRequest As HTTPRequestHelper.MyRequest = HTTPRequestHelper.HTTPHelper.Request.RequestOnServletName("PartialSquareOff").Cast(Of HTTPRequestHelper.MyRequest).Last
        Dim lobjFields As String() = lobjRequest.ParameterNames.Cast(Of String).Zip(lobjRequest.ParameterValues.Cast(Of String), Function(n, v) n & "=" & v).ToArray
        Assert.Contains("OEQTY0=4", lobjFields)
        Assert.Contains("OETransactionCode0=2000", lobjFields)
        Assert.Contains("NUMBEROFRECORDS=1", lobjFields)
    End Sub

    ' Activated with the user setting that shows the square-off buttons, the net position of a
    ' clearing member barred from square-off (as the login reply marks him) keeps them hidden.
    <Fact>
    Public Sub NetPositionActivatedKeepsSquareOffHiddenFromABarredClearingMember()
        LogIn("TRADER1", "pass123")
        Trade(Constants.General.BUY_VALUE, "10", "1100.00")
        ' These globals outlive the test, so the Finally block resets both even if an assertion
        ' fails.
        gblnShowSquareOffInNetPosition = True
        gblnDisallowSquareOFFForClearingMember = True
        Try
            Using lobjNetPosition As New frmListNetPosition
                lobjNetPosition.Show()
                lobjNetPosition.OpenNetPosition(Nothing)
                Dim lobjList As ListView = CType(lobjNetPosition.Controls.Find("ctlInheritedList", True)(0), ListView)
                WaitFor(Function() lobjList.Items.Count > 1 AndAlso lobjList.Items(0).Selected)
                ' Xvfb has no window manager to activate the window, so its Activated is raised here.
                GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lobjNetPosition, {EventArgs.Empty})
                ' Both buttons stay hidden even though the square-off setting is on, because the
                ' barred-member flag is also set.
                Assert.False(lobjNetPosition.Controls.Find("btnSquareOff", True)(0).Visible)
                Assert.False(lobjNetPosition.Controls.Find("btnSquareoffAll", True)(0).Visible)
            End Using
        Finally
            gblnShowSquareOffInNetPosition = False
            gblnDisallowSquareOFFForClearingMember = False
        End Try
    End Sub

    ' The net position's open message for its positions (SendOpenMessage, as the MTM refresh sends
    ' it) still goes out for the rows before a row whose B/F quantity is blank.
    <Fact>
    Public Sub NetPositionOpenMessageSendsTheRowsBeforeOneWithABlankQuantity()
        LogIn("TRADER1", "pass123")
        Trade(Constants.General.BUY_VALUE, "10", "1100.00")
        Dim lstrKey As String
        Using lobjNetPosition As New frmListNetPosition
            lobjNetPosition.Show()
            lobjNetPosition.OpenNetPosition(Nothing)
            Dim lobjList As ListView = CType(lobjNetPosition.Controls.Find("ctlInheritedList", True)(0), ListView)
            WaitFor(Function() lobjList.Items.Count > 1 AndAlso lobjList.Items(0).Selected)
            Dim lobjColumns As List(Of String) = lobjList.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text).ToList
            ' The key the open message should end with for the first row: its Select, Exch and Mkt
            ' cells joined by ^.
            lstrKey = lobjList.Items(0).SubItems(lobjColumns.IndexOf("Select")).Text & "^" & lobjList.Items(0).SubItems(lobjColumns.IndexOf("Exch")).Text & "^" & lobjList.Items(0).SubItems(lobjColumns.IndexOf("Mkt")).Text
            ' A copy of the first row with a blank BF Qty is inserted second, so the real row
            ' comes before the blank one.
            Dim lobjBlank As ListViewItem = CType(lobjList.Items(0).Clone, ListViewItem)
            lobjBlank.SubItems(lobjColumns.IndexOf("BF Qty")).Text = ""
            lobjList.Items.Insert(1, lobjBlank)
            ' With gblnConnectOnHTTP set, the message goes out as an HTTP request that the
            ' helper's log records; the old value is restored whatever happens.
            Dim lblnHTTP As Boolean = gblnConnectOnHTTP
            gblnConnectOnHTTP = True
            Try
                GetType(frmListNetPosition).GetMethod("SendOpenMessage", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lobjNetPosition, Nothing)
            Finally
                gblnConnectOnHTTP = lblnHTTP
            End Try
        End Using
        ' Passes if any broadcast request has a value that starts with OPENMBP| and ends with the
        ' first row's key and a tilde, showing that the row before the blank one was still sent.
        Assert.Contains(HTTPRequestHelper.HTTPHelper.Request.RequestOnServletName(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET).Cast(Of HTTPRequestHelper.MyRequest), _
            Function(r) r.ParameterValues.Cast(Of String).Any(Function(v) v IsNot Nothing AndAlso v.StartsWith("OPENMBP|") AndAlso v.EndsWith("|" & lstrKey & "~")))
    End Sub

    <Fact>
    Public Sub AuctionListShowsTheShortDeliveryAndItsSellOrderIsPlaced()
        LogIn("TRADER1", "pass123")
        ' A sale of 5 ACME with nothing held, which the auction list then shows as a short
        ' delivery.
        Trade(Constants.General.SELL_VALUE, "5", "900.00")
        Using lobjAuctions As New frmListAuction With {.ExchangeId = Constants.General.EX_NORVEVO_VALUE}
            lobjAuctions.Show()
            Dim lobjList As ListView = CType(lobjAuctions.Controls.Find("ctlInheritedList", True)(0), ListView)
            WaitFor(Function()
                        ' cboFind is clicked only when it is enabled, on each poll until a row is
                        ' listed.
                        If lobjAuctions.Controls.Find("cboFind", True)(0).Enabled Then Click(lobjAuctions, "cboFind")
                        Return lobjList.Items.Count > 0
                    End Function)
            ' As its Sell (btnModify) does for the auction ticked.
            Using lobjSell As New frmModifyAuction
                ' Loads the auction whose id is the first row's text; the assertion needs its True
                ' result.
                Assert.True(lobjSell.EditAuction(CLng(lobjList.Items(0).Text)))
                lobjSell.Show()
                lobjSell.Controls.Find("txtQtyDisplay", True)(0).Text = "2"
                lobjSell.Controls.Find("txtPriceDisplay", True)(0).Text = "900.00"
                Click(lobjSell, "btnSave")
            End Using
        End Using
        ' The order confirmation is the only message, so neither the list nor the sell raised a
        ' warning.
        Assert.StartsWith("Order ", mobjMessages.Single)
        Dim lobjAuctionList As New RecordHelper(GetDataFromServer(Constants.OrderConstants.URL_LIST_AUCTION, {Constants.SearchConstants.PARAMEXCHANGE, "", ""}, {Constants.General.EX_NORVEVO_VALUE, "", ""}))
        ' Read back from the server's own auction list rather than from the form.
        Assert.Equal("7", lobjAuctionList.getFieldByName(5, "Short Qty", 1))
    End Sub

    ' The auction market watch shows the same list: one row per auction, one column per field.
    <Fact>
    Public Sub AuctionMarketWatchShowsOneRowPerAuction()
        LogIn("TRADER1", "pass123")
        Trade(Constants.General.SELL_VALUE, "5", "900.00")
        Using lobjWatch As New frmNORVEVOAuctionMarketWatch
            lobjWatch.Show()
            Dim lobjGrid As MultiLegMW.MultiLegMW = CType(lobjWatch.Controls.Find("ctlNORVEVOAuctionMarketWatch", True)(0), MultiLegMW.MultiLegMW)
            ' One row per auction in MWData_2D_Array, so a one-element sequence means that one
            ' auction is listed; its symbol is in column 3.
            Assert.Equal({"ACME"}, lobjGrid.MWData_2D_Array.Select(Function(r) r(3).Value))
            Assert.Equal("Account", lobjGrid.MW_Columns_Array.Last.Name)
        End Using
    End Sub

    <Fact>
    Public Sub UserBankDetailsAddedIsListed()
        LogIn("ADMIN", "admin123")
        Using lobjList As New frmUserBankDetails
            lobjList.Show()
            Click(lobjList, "btnAdd")
            Dim lobjAdd As frmAddEditUserBankDetails = Application.OpenForms.OfType(Of frmAddEditUserBankDetails).Single
            ' Save on the empty form raises Please enter a User and leaves the form open for the
            ' fields filled next.
            Click(lobjAdd, "btnSave")
            ' The id text box is nested inside the ctlBackOfficeId control, so the search runs
            ' twice.
            lobjAdd.Controls.Find("ctlBackOfficeId", True)(0).Controls.Find("txtBackOfficeId", True)(0).Text = "TRD101"
            lobjAdd.Controls.Find("txtAccountName", True)(0).Text = "99887766"
            lobjAdd.Controls.Find("txtBranchName", True)(0).Text = "Fort"
            CType(lobjAdd.Controls.Find("cboBankName", True)(0), ComboBox).SelectedItem = "STATE BANK"
            CType(lobjAdd.Controls.Find("cboAccountStatus", True)(0), ComboBox).SelectedIndex = 0
            Click(lobjAdd, "btnSave")
            Dim lobjRows As ListView = CType(lobjList.Controls.Find("lvwUserBankDetails", True)(0), ListView)
            WaitFor(Function() lobjRows.Items.Count > 0)
            ' mobjMessages holds exactly these two messages in order, so the second Save raised no
            ' other warning.
            Assert.Equal({"Please enter a User", "Account 99887766 with STATE BANK saved for TRD101"}, mobjMessages)
            Assert.Contains("99887766", lobjRows.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
        End Using
    End Sub

    <Fact>
    Public Sub UserBankDetailsWithoutStatusAsksForIt()
        LogIn("ADMIN", "admin123")
        Using lobjList As New frmUserBankDetails
            lobjList.Show()
            Click(lobjList, "btnAdd")
            Dim lobjAdd As frmAddEditUserBankDetails = Application.OpenForms.OfType(Of frmAddEditUserBankDetails).Single
            lobjAdd.Controls.Find("ctlBackOfficeId", True)(0).Controls.Find("txtBackOfficeId", True)(0).Text = "TRD101"
            lobjAdd.Controls.Find("txtAccountName", True)(0).Text = "99887766"
            lobjAdd.Controls.Find("txtBranchName", True)(0).Text = "Fort"
            CType(lobjAdd.Controls.Find("cboBankName", True)(0), ComboBox).SelectedItem = "STATE BANK"
            ' Every field except the account status is filled: Save warns, the form stays open,
            ' and the test closes it itself.
            Click(lobjAdd, "btnSave")
            Assert.False(lobjAdd.IsDisposed)
            lobjAdd.Close()
        End Using
        Assert.Equal({"Please select an Account Status."}, mobjMessages)
    End Sub

    <Fact>
    Public Sub DPTransferOpensTheReportOfTheAccount()
        LogIn("TRADER1", "pass123")
        ' As View > DP Transfer (frmMDI.OpenDPTransfer) opens it.
        Using lobjTransfer As New frmDPTransfer
            lobjTransfer.Show()
            ' The form shows its report in its one ActiveX web browser control.
            Dim lobjBrowser As AxSHDocVw.AxWebBrowser = lobjTransfer.Controls.OfType(Of AxSHDocVw.AxWebBrowser).Single
            ' The report's names come from RenmeRio.exe.config (GUI.Constants), which the tests lack.
            Assert.StartsWith("http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent & "/", lobjBrowser.LocationURL)
            ' The account's back-office id is part of the report address.
            Assert.Contains("TRD101", lobjBrowser.LocationURL)
        End Using
    End Sub

    <Fact>
    Public Sub ExerciseOfAnOptionHeldIsAddedModifiedAndCancelledFromItsList()
        LogIn("TRADER1", "pass123")
        ' Loads the exchange's derivative scrip data before the exercise form is opened for a
        ' token.
        gobjUtilityScript.Initialize(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
        ' Two lots of the BLUEBANK 500 call (Masters.sql 35004) bought at market.
        Assert.StartsWith(Constants.General.SUCCESS_FLAG & "|", GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER,
            {Constants.OrderBean.f_Token, Constants.OrderBean.f_Destination, Constants.OrderBean.f_Market, Constants.OrderBean.f_Volume, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_BookType, Constants.UserBean.f_BackOfficeId},
            {"35004", Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE, "2000", Constants.General.BUY_VALUE, Constants.General.ORDER_TYPE_RL_VALUE, "TRD101"}))
        ' As frmMDI.OpenExercise opens it for the contract picked in the market watch.
        Dim lobjExercise As New frmExercise With {.Modify = False}
        lobjExercise.Token = 35004
        lobjExercise.Show()
        ' 1500 is not a multiple of 1000, so the first submit only warns. The 1000 that follows is
        ' accepted and the form closes itself, hence the IsDisposed check.
        lobjExercise.Controls.Find("txtEXQuantity", True)(0).Text = "1500"
        Click(lobjExercise, "btnSubmit")
        lobjExercise.Controls.Find("txtEXQuantity", True)(0).Text = "1000"
        Click(lobjExercise, "btnSubmit")
        Assert.True(lobjExercise.IsDisposed)
        Using lobjList As New frmListExercise
            lobjList.Show()
            Dim lobjRows As ListView = CType(lobjList.Controls.Find("ctlListExercise", True)(0), ListView)
            Dim lfncColumn As Func(Of String, String) = Function(pstrHeader) lobjRows.Items(0).SubItems(lobjRows.Columns.Cast(Of ColumnHeader).First(Function(c) c.Text = pstrHeader).Index).Text
            ' Its buttons sit in a docked panel that a form outside the main window does not show.
            Dim lsubPress As Action(Of String) = Sub(pstrButton) GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lobjList.Controls.Find(pstrButton, True)(0), {EventArgs.Empty})
            WaitFor(Function() lobjRows.Items.Count > 0)
            Assert.Equal("1000", lfncColumn("Quantity"))
            ' As its Modify (InitializeExerciseBasedOnToken) opens the exercise ticked; that looks for an
            ' open one among the main window's children, which the test has not.
            Dim lobjModify As New frmExercise With {.Modify = True, .RecordHelper = New RecordHelper(GetDataFromServer(Constants.Exercise.SERVLET_NAME_PRE_EDIT_EXERCISE, {Constants.Exercise.EX_ID, "", ""}, {lobjRows.Items(0).Text, "", ""}))}
            lobjModify.Token = CLng(lobjModify.RecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Token))
            lobjModify.Show()
            lobjModify.Controls.Find("txtEXQuantity", True)(0).Text = "2000"
            Click(lobjModify, "btnSubmit")
            lsubPress("cmdFind")
            ' The modify replaced the exercise it was opened for.
            Assert.Equal(1, lobjRows.Items.Cast(Of ListViewItem).Count(Function(i) i.Text <> ""))
            Assert.Equal("2000", lfncColumn("Quantity"))
            lobjRows.Items(0).Checked = True
            ' Delete raises the cancel confirmation that ends the message list; the next Find
            ' shows the exercise as Cancelled.
            lsubPress("btnDelete")
            lsubPress("cmdFind")
            Assert.Equal("Cancelled", lfncColumn("Status"))
        End Using
        ' Exactly these two messages: the 1500 warning and the cancel confirmation. The submits
        ' that succeed add none.
        Assert.Equal({"Please enter a volume which is multiple of 1000", "Are you Sure you want to Cancel selected Order?"}, mobjMessages)
    End Sub

    ' The list's search sends the option type chosen in its search control: the exercise of the
    ' BLUEBANK 500 call (CA) is listed under CA and not under PA.
    <Fact>
    Public Sub ExerciseListSearchKeepsToTheOptionTypeChosen()
        LogIn("TRADER1", "pass123")
        gobjUtilityScript.Initialize(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
        Assert.StartsWith(Constants.General.SUCCESS_FLAG & "|", GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER,
            {Constants.OrderBean.f_Token, Constants.OrderBean.f_Destination, Constants.OrderBean.f_Market, Constants.OrderBean.f_Volume, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_BookType, Constants.UserBean.f_BackOfficeId},
            {"35004", Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE, "1000", Constants.General.BUY_VALUE, Constants.General.ORDER_TYPE_RL_VALUE, "TRD101"}))
        Dim lobjExercise As New frmExercise With {.Modify = False}
        lobjExercise.Token = 35004
        lobjExercise.Show()
        lobjExercise.Controls.Find("txtEXQuantity", True)(0).Text = "1000"
        Click(lobjExercise, "btnSubmit")
        Using lobjList As New frmListExercise
            lobjList.Show()
            Dim lobjRows As ListView = CType(lobjList.Controls.Find("ctlListExercise", True)(0), ListView)
            Dim lobjSearch As SearchControl.SearchControl = CType(lobjList.Controls.Find("ctlSearchControl", True)(0), SearchControl.SearchControl)
            ' Counts only rows with text, so blank rows in the list are left out.
            Dim lfncListed As Func(Of Integer) = Function() lobjRows.Items.Cast(Of ListViewItem).Count(Function(i) i.Text <> "")
            WaitFor(Function() lfncListed() > 0)
            lobjSearch.SelectedExchangeId = Constants.General.EX_NORVEVO_VALUE
            lobjSearch.SelectedInstrumentName = "OPTSTK"
            ' Each pass sets the option type and searches again. CA finds the one exercise and PA
            ' finds none, which shows that the chosen type reaches the request.
            For Each lstrOptionType As String In {"CA", "PA"}
                lobjSearch.SelectedOptionType = lstrOptionType
                lobjList.GetExerciseList()
                Assert.Equal(If(lstrOptionType = "CA", 1, 0), lfncListed())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub MyMarginsDepositClickedListsItsPositionsMargin()
        LogIn("TRADER1", "pass123")
        Trade(Constants.General.BUY_VALUE, "10", "1100.00")
        ' NORVEVO equity and derivative deposits of Rs 1,00,000, as Admin > User Deposit saves them.
        GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_ADD, {Constants.UserBean.f_BackOfficeId, Constants.UserConstants.PARAMROWCOUNT, "UDExchange0", "UDMARKET0", "UDSEGMENT0", "UDDeposit0", "UDExchange1", "UDMARKET1", "UDDeposit1", "", ""},
            {"TRD101", "2", Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_EQUITY_VALUE, Constants.General.SGT_EQUITY_VALUE, "10000000", Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE, "10000000", "", ""})
        Using lobjMargins As New frmUserMarginDetail
            lobjMargins.Show()
            Dim lobjDeposits As ListView = CType(lobjMargins.Controls.Find("lvwDepositDetails", True)(0), ListView)
            ' Refresh fetches the deposits. Selecting the first one lists its margin rows, whose
            ' column 4 holds the symbol.
            Click(lobjMargins, "btnRefresh")
            WaitFor(Function() lobjDeposits.Items.Count > 0)
            lobjDeposits.Items(0).Selected = True
            Dim lobjRows As ListView = CType(lobjMargins.Controls.Find("lvwMarginDetails", True)(0), ListView)
            Assert.Equal({"ACME"}, lobjRows.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(4).Text))
            ' The derivative deposit has no position; Show All lists every deposit's rows again.
            lobjDeposits.Items(1).Selected = True
            Assert.Equal(0, lobjRows.Items.Count)
            ' After the empty derivative selection, Show All brings back the ACME row from every
            ' deposit.
            Click(lobjMargins, "btnShowAllDetails")
            Assert.Equal({"ACME"}, lobjRows.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(4).Text))
        End Using
    End Sub

End Class
