' Against the back-end stand-in: a formula column chosen for a new market watch, the scrips
' added to the user's market watch, and the columns a user chooses for a list (021
' frmScreenFields), each kept by the server for the user.
Public Class ListColumnsTests
    Inherits LoggedInScreenTests

    Public Sub New()
        LogIn("TRADER1", "pass123")
    End Sub

    ' The formula saved in the builder is offered by New Market Watch; the watch saved with
    ' it comes back from the server with the column, which 027 computes from the two legs' prices.
    <Fact>
    Public Sub AFormulaChosenForANewWatchIsComputedFromItsTwoLegs()
        Using lobjBuilder As New MultiLegMW.frmFormulaBuilder With {.FormulaID = -1}
            lobjBuilder.Show()
            Find(Of TextBox)(lobjBuilder, "txtFormulaName").Text = "LegDiff"
            Find(Of TextBox)(lobjBuilder, "txtFormula").Text = "(0.LastTradePrice-1.LastTradePrice)/2"
            Find(Of Button)(lobjBuilder, "btnSave").PerformClick()
        End Using
        gobjMarketWatchColl = New LDB.LocalMarketWatch.MarketWatchCollection
        Dim llngWatch As Long
        Using lobjNew As New frmMaintainArbritrageMarketWatch
            Find(Of TextBox)(lobjNew, "txtMWName").Text = "Spread"
            Find(Of TextBox)(lobjNew, "txtNoOfLegs").Text = "2"
            lobjNew.Show()
            Dim lobjFormulas As ListView = Find(Of ListView)(lobjNew, "lvwFormulaColumns")
            Assert.Equal({"LegDiff"}, lobjFormulas.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
            lobjFormulas.Items(0).Checked = True
            For lintLeg As Integer = 0 To 1
                Find(Of TextBox)(lobjNew, "ltxtName" & lintLeg).Text = "L" & lintLeg
                Find(Of ComboBox)(lobjNew, "cboExchange" & lintLeg).Text = "NORVEVO"
                Find(Of ComboBox)(lobjNew, "cboMarket" & lintLeg).Text = "Equity"
            Next
            Find(Of Button)(lobjNew, "cmdSave").PerformClick()
            llngWatch = lobjNew.MarketWatchId
        End Using

        ' Saving opened the watch (answered Yes). A row of ACME and BLUEBANK as the add-scrip
        ' control sends it, then the watch opened again as after a restart.
        Application.OpenForms.OfType(Of frmMultiLegMW).Single(Function(f) f.MarketWatchId = llngWatch).Close()
        Dim lstrNames As New List(Of String) From {"rowcount"}
        Dim lstrValues As New List(Of String) From {"2"}
        For Each lobjLeg In {New With {.Id = 0, .Token = "1001"}, New With {.Id = 1, .Token = "1002"}}
            lstrNames.AddRange({"MWTMWID", "MWTEXID", "MWTSegmentId", "MWTToken", "MWTRowNo", "MWTLegId"}.Select(Function(n) n & lobjLeg.Id))
            lstrValues.AddRange({CStr(llngWatch), Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_EQUITY_VALUE, lobjLeg.Token, "0", CStr(lobjLeg.Id)})
        Next
        GetDataFromServer("/AddArbitrageMarketWatchTokens", lstrNames.Concat({"", ""}).ToArray, lstrValues.Concat({"", ""}).ToArray)
        Using lobjWatch As New frmMultiLegMW With {.MarketWatchId = llngWatch}
            lobjWatch.Show()
            Dim lobjGrid As MultiLegMW.MultiLegMW = Find(Of MultiLegMW.MultiLegMW)(lobjWatch, "ctlMarketWatchControl")
            Dim lobjCell = Function(pstrColumn As String) lobjGrid.MWData_2D_Array(0)(lobjGrid.MW_Columns_Array.Single(Function(c) c.Name = pstrColumn).Position).Value
            Assert.Equal(((CDbl(lobjCell("L0.LTP")) - CDbl(lobjCell("L1.LTP"))) / 2).ToString("0.00"), lobjCell("L0.LegDiff"))
        End Using
    End Sub

    ''' <summary>The search the market watch opened: the first scrip found for the symbol, added.</summary>
    Private Shared Sub AddFirstFound(pstrSymbol As String, Optional pstrSeries As String = "")
        Dim lobjSearch As Search.frmSearchContracts = Application.OpenForms.OfType(Of Search.frmSearchContracts).Single(Function(f) f.Visible)
        lobjSearch.FindScrip(pstrSymbol, "", "", "", pstrSeries)
        Find(Of ListView)(lobjSearch, "lvwSearchedContracts").Items(0).Selected = True
        Find(Of Button)(lobjSearch, "btnAdd").PerformClick()
    End Sub

    ' The ACME future (token 35001) added to the default watch through Add Contract: the watch
    ' gives its current row's derivative token whole.
    <Fact>
    Public Sub TheCurrentRowGivesItsFutureTokenWhole()
        Dim lobjWatch As frmMultiLegMW = gfrmActiveMarketWatch
        lobjWatch.OpenContractSearch(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
        AddFirstFound("ACME")
        Assert.Equal(35001, lobjWatch.getToken(False))
    End Sub

    ' Two scrips added to the default watch one by one (the second moved to the current row), the
    ' watch then deleted by another session: closing with Yes to saving the symbol settings shows
    ' the server's refusal.
    <Fact>
    Public Sub ClosingAWatchTheServerRefusesToSaveShowsWhy()
        Dim lobjWatch As frmMultiLegMW = gfrmActiveMarketWatch
        For Each lstrSymbol As String In {"ACME", "BLUEBANK"}
            lobjWatch.OpenSecuritySearch()
            AddFirstFound(lstrSymbol, "EQ")
        Next
        Dim lstrWatch As String = CStr(lobjWatch.MarketWatchId)
        GetDataFromServer(Constants.MarketwatchConstants.URL_DELETE_MARKET_WATCH, {Constants.MarketWatchBean.f_Id, "", ""}, {lstrWatch, "", ""})
        mobjMessages.Clear()
        lobjWatch.Close()
        Assert.Contains("EditArbitrageMarketWatchTokens  : Market watch " & lstrWatch & " does not exist", mobjMessages)
    End Sub

    ' F4 on the watch opens Add Scrip; its search, pressed again after a scrip was added from it,
    ' brings back the same search form rather than one more.
    <Fact>
    Public Sub AddScripSearchPressedAgainBringsBackTheSameForm()
        Dim lobjShown As New List(Of Search.frmSearchContracts)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(gfrmActiveMarketWatch, {New KeyEventArgs(Keys.F4)})
        Find(Of ComboBox)(gfrmScripAdd, "cboMarket").Text = "Equity"
        For lintTimes As Integer = 1 To 2
            Find(Of Button)(gfrmScripAdd, "btnSecuritySearch").PerformClick()
            lobjShown.Add(Application.OpenForms.OfType(Of Search.frmSearchContracts).Single(Function(f) f.Visible))
            AddFirstFound("ACME", "EQ")
        Next
        Assert.Same(lobjShown(0), lobjShown(1))
    End Sub

    ' Two columns left out in Select Columns of the order book and of List Login Info are
    ' hidden in those lists as the server gives them, also at the user's next login.
    <Fact>
    Public Sub ColumnsLeftOutInSelectColumnsAreHiddenInTheList()
        For Each lobjList In {New With {.Screen = Constants.ScreenConstants.SCREEN_LIST_ORDER, .Servlet = Constants.OrderConstants.URL_LIST_ORDER, .Hidden = {"Status", "Exchange", "OEID"}},
                              New With {.Screen = "92", .Servlet = "CurrentlyLoggedInUser", .Hidden = {"Id", "Backoffice Id", "Name"}}}
            Using lobjColumns As New InheritedList.frmScreenFields With {.ScreenId = CLng(lobjList.Screen), .DataForStocks = gobjGetDataForStocks}
                lobjColumns.Show()
                Dim lobjFields As ListView = Find(Of ListView)(lobjColumns, "lvwScreenFields")
                lobjFields.Items(1).Checked = False
                lobjFields.Items(2).Checked = False
                Find(Of Button)(lobjColumns, "btnSave").PerformClick()
            End Using
            LogIn("TRADER1", "pass123")
            Using lobjShown As New InheritedList.InheritedList With {.ScreenId = lobjList.Screen}
                lobjShown.SetMessage(GetDataFromServer(lobjList.Servlet, {"", ""}, {"", ""}))
                Assert.Equal(lobjList.Hidden, lobjShown.Columns.Cast(Of ColumnHeader).Where(Function(c) c.Width = 0).Select(Function(c) c.Text))
            End Using
        Next
    End Sub

    ' Every column of the order book left out in Select Columns: Save shows the server's refusal.
    ' Save Settings on the formula list, whose form gives the columns, shows the server's reply.
    <Fact>
    Public Sub SavingColumnsShowsTheServersReply()
        Using lobjColumns As New InheritedList.frmScreenFields With {.ScreenId = CLng(Constants.ScreenConstants.SCREEN_LIST_ORDER), .DataForStocks = gobjGetDataForStocks}
            lobjColumns.Show()
            For Each lobjField As ListViewItem In Find(Of ListView)(lobjColumns, "lvwScreenFields").Items
                lobjField.Checked = False
            Next
            Find(Of Button)(lobjColumns, "btnSave").PerformClick()
        End Using
        Using lobjList As New frmListFormula
            lobjList.Show()
            CType(GetType(InheritedList.InheritedList).GetField("_mntSaveSettings", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(lobjList.ctlInheritedList), MenuItem).PerformClick()
        End Using
        Assert.Contains("Please select at least one column", mobjMessages)
        Assert.Contains("Column Settings Successfully Saved", mobjMessages)
    End Sub

End Class
