Imports Portfolio
Imports RecordSplitter

' The portfolio screens through their own code against the back-end stand-in: the
' personal portfolio (005 frmMypf) and the arbitrage portfolios and their mapping (028), opened
' with the program's GetDataForStocks as frmMDI opens them.
Public Class PortfolioTests
    Inherits LoggedInScreenTests

    Public Sub New()
        LogIn("TRADER1", "pass123")
    End Sub

    Private Shared Sub Click(pobjForm As Form, pstrButton As String)
        Find(Of Button)(pobjForm, pstrButton).PerformClick()
    End Sub

    ''' <summary>Each row's cells of the columns given, joined by "|".</summary>
    Private Shared Function Rows(pobjList As ListView, ParamArray pintColumns() As Integer) As String()
        Return pobjList.Items.Cast(Of ListViewItem).Select(Function(r) String.Join("|", pintColumns.Select(Function(i) r.SubItems(i).Text))).ToArray
    End Function

    <Fact>
    Public Sub MyPortfolioListsTheScripsAddedWithTheirValuesAndOneModified()
        Using lobjForm As New frmMypf
            lobjForm.Show()
            Find(Of ComboBox)(lobjForm, "cmbExchange").SelectedItem = "NORVEVO"
            For Each lstrScrip As String() In {({"ACME", "10", "990"}), ({"BLUEBANK", "20", "498.5"})}
                Click(lobjForm, "btnAdd")
                Find(Of Control)(lobjForm, "txtSymbol").Text = lstrScrip(0)
                Find(Of Control)(lobjForm, "txtQty").Text = lstrScrip(1)
                Find(Of Control)(lobjForm, "txtPrice").Text = lstrScrip(2)
                Click(lobjForm, "btnScriptadd")
            Next
            ' Symbol, quantity, average price; the Total row sums the cost.
            Dim lobjList As ListView = Find(Of ListView)(lobjForm, "ctlInheritedList")
            Assert.Equal({"ACME|10|990.00", "BLUEBANK|20|498.50", "Total||"}, Rows(lobjList, 1, 2, 3))
            Assert.Equal("19870.00", lobjList.Items(2).SubItems(6).Text)

            ' Modify lists the entries of the holding ticked; Edit loads the entry ticked and the panel's Modify saves it.
            lobjList.Items(0).Checked = True
            Click(lobjForm, "btnModify")
            lobjList.Items(0).Checked = True
            Click(lobjForm, "btnEdit")
            Find(Of Control)(lobjForm, "txtQty").Text = "15"
            Click(lobjForm, "btnScrpitmodify")
            Click(lobjForm, "btnRefresh")
            Assert.Equal("ACME|15|990.00", Rows(lobjList, 1, 2, 3)(0))
        End Using
        Assert.Equal({"ACME added to the portfolio of TRD101", "BLUEBANK added to the portfolio of TRD101", "Portfolio record modified"}, mobjMessages)
    End Sub

    <Fact>
    Public Sub AnArbitragePortfolioIsSavedWithAStockWhoseWeightIsEdited()
        Using lobjForm As New frmPortfolio(gobjGetDataForStocks)
            lobjForm.Show()
            Click(lobjForm, "btnAddPortfolio")
            Find(Of Control)(lobjForm, "txtName").Text = "PF1"
            Click(lobjForm, "btnSavePortfolio")
            Find(Of ComboBox)(lobjForm, "cboPortfolios").SelectedIndex = 0
            Find(Of RadioButton)(lobjForm, "optSymbol").Checked = True
            Find(Of Control)(lobjForm, "txtSymbolIndex").Text = "ACME"
            Find(Of Control)(lobjForm, "txtWeightage").Text = "60"
            Click(lobjForm, "btnAddRecord")
            ' Edit loads the record selected, Save (the same button) stores it.
            Dim lobjList As ListView = Find(Of ListView)(lobjForm, "lstPortfolioDetails")
            lobjList.Items(0).Selected = True
            Click(lobjForm, "btnEditRecord")
            Find(Of Control)(lobjForm, "txtWeightage").Text = "100"
            Click(lobjForm, "btnEditRecord")
            Click(lobjForm, "btnFatchPortfolioDetails")
            ' Symbol, series, weight and the futures contract of the current month.
            Assert.Equal({"ACME|EQ|100.00|FUTSTK - ACME - 26-Dec-2030"}, Rows(lobjList, 7, 8, 11, 12))
        End Using
        Assert.Equal({"Successfully added"}, mobjMessages)
        ' Weighing 100 %, it is one the mapping offers.
        Assert.Equal("PF1", ArbitragePortfolio.ListShared(Nothing, New ArrayList From {ArbitragePortfolio.CHECK_WEIGHTAGE}, New ArrayList From {1}).Values.Cast(Of ArbitragePortfolio).Single.Name)
    End Sub

    ''' <summary>frmPortfolio with the portfolio PF1 added, holding ACME at 60 %, its record selected.</summary>
    Private Function PortfolioWithAStock() As frmPortfolio
        Dim lobjForm As New frmPortfolio(gobjGetDataForStocks)
        lobjForm.Show()
        Click(lobjForm, "btnAddPortfolio")
        Find(Of Control)(lobjForm, "txtName").Text = "PF1"
        Click(lobjForm, "btnSavePortfolio")
        Find(Of ComboBox)(lobjForm, "cboPortfolios").SelectedIndex = 0
        Find(Of Control)(lobjForm, "txtSymbolIndex").Text = "ACME"
        Find(Of Control)(lobjForm, "txtWeightage").Text = "60"
        Click(lobjForm, "btnAddRecord")
        Find(Of ListView)(lobjForm, "lstPortfolioDetails").Items(0).Selected = True
        Return lobjForm
    End Function

    <Fact>
    Public Sub AnEditRefusedForItsWeightStaysOpenToBeCorrected()
        Using lobjForm As frmPortfolio = PortfolioWithAStock()
            Click(lobjForm, "btnEditRecord")
            Find(Of Control)(lobjForm, "txtWeightage").Text = "120"
            Click(lobjForm, "btnEditRecord")
            Find(Of Control)(lobjForm, "txtWeightage").Text = "100"
            Click(lobjForm, "btnEditRecord")
            Click(lobjForm, "btnFatchPortfolioDetails")
            Assert.Equal({"ACME|100.00"}, Rows(Find(Of ListView)(lobjForm, "lstPortfolioDetails"), 7, 11))
        End Using
        Assert.Equal({"Successfully added", "Weightage should not be more then 100%?"}, mobjMessages)
    End Sub

    <Fact>
    Public Sub AStockLoadedForEditWhileIndexIsChosenKeepsItsSymbol()
        Using lobjForm As frmPortfolio = PortfolioWithAStock()
            ' Index chosen for a next record fills in its own name; Edit then loads the stock.
            Find(Of RadioButton)(lobjForm, "optIndex").Checked = True
            Click(lobjForm, "btnEditRecord")
            Assert.Equal("ACME", Find(Of Control)(lobjForm, "txtSymbolIndex").Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheMappingWorksOutTheLotsOfAQuantityAndPlacesTheIndexPortfoliosOrders()
        Using lobjForm As frmPortfolioMapping = CalculatedMapping()
            ' 2 x 100 of the index are 4 lots of 50; the stock's lots at its futures price make its amount.
            Dim lobjIndex As ListView = Find(Of ListView)(lobjForm, "lstPortfolio1")
            Assert.Equal({"200|4"}, Rows(lobjIndex, 12, 8))
            Dim lobjStock As ListViewItem = Find(Of ListView)(lobjForm, "lstPortfolio2").Items(0)
            Assert.Equal(CDbl(lobjStock.SubItems(8).Text) * 500 * CDbl(lobjStock.SubItems(5).Text), CDbl(lobjStock.SubItems(10).Text), 2)
            ' Its Buy of the index portfolio at the last price, for TRD101.
            lobjForm.getListviewValues(lobjIndex, Constants.General.BUY_VALUE, 1, "TRD101")
        End Using
        Assert.Empty(mobjMessages)
        Dim lobjOrders As New RecordHelper(GetDataFromServer(Constants.OrderConstants.URL_LIST_ORDER, {"", ""}, {"", ""}))
        Assert.Equal("NVX50|Buy|200", String.Join("|", {"Symbol", "Buy/Sell", "Quantity"}.Select(Function(n) lobjOrders.getFieldByName(5, n, 1))))
    End Sub

    ''' <summary>The two portfolios of 100 % as frmPortfolio saves them, and the mapping of the index one to the stock one, calculated for a quantity of 2.</summary>
    Private Function CalculatedMapping() As frmPortfolioMapping
        Portfolio.Portfolio.GetDataForStocks = gobjGetDataForStocks
        For Each lstrLeg As String() In {({"Index", "2", "NVX50"}), ({"Stocks", "1", "ACME"})}
            Dim lobjPortfolio As New ArbitragePortfolio(lstrLeg(0), 1)
            lobjPortfolio.Add()
            Call New ArbitragePortfolioDetails(lobjPortfolio.ID, CInt(lstrLeg(1)), 0, 0, 0, 0, 0, lstrLeg(2), "EQ", 100, 0, 1).Add()
        Next
        Dim lobjForm As New frmPortfolioMapping(gobjGetDataForStocks)
        lobjForm.Show()
        Find(Of ComboBox)(lobjForm, "cboPortfolios1").SelectedIndex = 0
        Find(Of ComboBox)(lobjForm, "cboPortfolios2").SelectedIndex = 1
        Click(lobjForm, "btnFetchPortfolioDetails")
        Click(lobjForm, "btnFatchPrices")
        Find(Of Control)(lobjForm, "txtQuantity").Text = "2"
        Click(lobjForm, "btnCalculate")
        Return lobjForm
    End Function

    <Fact>
    Public Sub AWeightChangedInTheFirstPortfolioWorksOutItsLotsAgain()
        Using lobjForm As frmPortfolioMapping = CalculatedMapping()
            Dim lobjIndex As ListView = Find(Of ListView)(lobjForm, "lstPortfolio1")
            Dim lstrStockLots As String = Find(Of ListView)(lobjForm, "lstPortfolio2").Items(0).SubItems(8).Text
            lobjIndex.Items(0).Selected = True
            Find(Of Control)(lobjForm, "txtWeightage1").Text = "50"
            Click(lobjForm, "ChangWeightAge1")
            ' Half of the amount of 2 x 100 at the futures price is 100 of the index: 2 lots of 50. The stock's lots stay.
            Assert.Equal({"50.00|2.00"}, Rows(lobjIndex, 3, 8).Take(1))
            Assert.Equal(lstrStockLots, Find(Of ListView)(lobjForm, "lstPortfolio2").Items(0).SubItems(8).Text)
        End Using
        Assert.Empty(mobjMessages)
    End Sub

    <Fact>
    Public Sub BuyAtTheLastPriceSendsTheSecondPortfoliosOrdersAtIt()
        Using lobjForm As frmPortfolioMapping = CalculatedMapping()
            Dim lstrLtp As String = Find(Of ListView)(lobjForm, "lstPortfolio2").Items(0).SubItems(2).Text
            Find(Of ComboBox)(lobjForm, "cboChoice").SelectedItem = "LTP"
            Click(lobjForm, "btnBuy")
            ' The order file it writes: the stock's futures are sold at that price (field 15), the index bought at the market.
            Dim lstrRows As String() = File.ReadAllLines(Directory.GetFiles(mstrBin, "BuyOrders*.txt").OrderBy(Function(f) File.GetLastWriteTime(f)).Last)
            For Each lstrFile As String In Directory.GetFiles(mstrBin, "*Orders*.txt")
                File.Delete(lstrFile)
            Next
            Assert.Equal({"0", lstrLtp}, {"NVX50", "ACME"}.Select(Function(s) lstrRows.Single(Function(r) r.Contains("," & s & ",")).Split(","c)(15)))
        End Using
        Assert.Empty(mobjMessages)
    End Sub

    <Fact>
    Public Sub AnOrderThatCannotReachTheServerIsShown()
        Using lobjForm As frmPortfolioMapping = CalculatedMapping()
            Dim lstrServer As String = gobjUtilityConnParameters.SERVER
            ' Nothing listens at this address.
            gobjUtilityConnParameters.SERVER = "127.0.0.1:1"
            lobjForm.getListviewValues(Find(Of ListView)(lobjForm, "lstPortfolio1"), Constants.General.BUY_VALUE, 0, "")
            gobjUtilityConnParameters.SERVER = lstrServer
        End Using
        Assert.Single(mobjMessages)
    End Sub

End Class
