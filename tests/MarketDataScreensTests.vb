Imports Utilities.UtilitiesHelper

' The market data screens of 005 as the menus open them: the options calculator (frmCalculator
' over BlackScholes, CoxRubinstien and Futures) and the index window (frmIndices) that the
' indices board (IndexInfoControl) opens and keeps moving with the 72 lines, against the
' back-end stand-in.
Public Class MarketDataScreensTests
    Inherits LoggedInScreenTests

    <Fact>
    Public Sub CalculatorPricesACallBothWaysAndAFutureAsTheFormulasGive()
        Dim lobjForm As New frmCalculator
        lobjForm.Show()
        Try
            Dim lobjCalculate As Button = CType(lobjForm.Controls.Find("btnCalculate", True)(0), Button)
            ' Call, S = K = 1000, 30 days, r 10 %, no dividend, volatility 20 %: Black-Scholes
            ' (T = 30/365) gives 27.1042 and delta 0.5683.
            lobjForm.ContractType = "Call"
            lobjForm.UnderlyingPrice = 1000
            lobjForm.StrikePrice = 1000
            lobjForm.DaysToExpiry = 30
            lobjForm.RiskFreeInterest = 10
            lobjForm.Volatility = 20
            lobjCalculate.PerformClick()
            Assert.Equal(27.1042, CDbl(lobjForm.ContractFairValue), 3)
            Assert.Equal(0.5683, CDbl(lobjForm.Delta), 3)
            ' A European Cox-Ross-Rubinstein tree of 100 steps: 27.0468.
            lobjForm.Method = COX_ROSS
            lobjForm.NumberOfSteps = 100
            lobjCalculate.PerformClick()
            Assert.Equal(27.0468, CDbl(lobjForm.ContractFairValue), 3)
            ' Futures: 1000 * e^(0.10 * 30 / 365) = 1008.25.
            lobjForm.ContractType = "Futures"
            lobjCalculate.PerformClick()
            Assert.Equal(1008.25, CDbl(lobjForm.ContractFairValue), 2)
            ' Put with a 5 % dividend yield: delta -e^(-qt)·N(-d1) = -0.4581 and theta, with its
            ' dividend term on N(-d1), -0.3093 a day.
            lobjForm.ContractType = "Put"
            lobjForm.Method = BLACK_SCHOLES
            lobjForm.DividendYield = 5
            lobjForm.Volatility = 20
            lobjCalculate.PerformClick()
            Assert.Equal(-0.4581, CDbl(lobjForm.Delta), 3)
            Assert.Equal(-0.3093, CDbl(lobjForm.Theta), 3)
            ' Clear leaves the result boxes empty: nothing is recalculated from the cleared inputs.
            CType(lobjForm.Controls.Find("btnClear", True)(0), Button).PerformClick()
            Assert.Equal("", lobjForm.ContractFairValue)
        Finally
            lobjForm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TopGainersListTheRisingScripsByChangePercent()
        LogIn("TRADER1", "pass123")
        ' View > Top 20 > Top Gainers: the form's own fill of the default exchange.
        Dim lobjForm As New frmListTopGainers
        lobjForm.ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TOPGAINERS
        Dim lobjChanges As Double() = {}
        For lintTry As Integer = 1 To 30
            lobjForm.FillListView()
            Dim lintColumn As Integer = lobjForm.ctlInheritedList.Columns.Cast(Of ColumnHeader)().First(Function(c) c.Text = "Change %").Index
            lobjChanges = lobjForm.ctlInheritedList.Items.Cast(Of ListViewItem)().Where(Function(i) i.Text <> "").Select(Function(i) CDbl(i.SubItems(lintColumn).Text)).ToArray
            If lobjChanges.Length > 1 Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.True(lobjChanges.Length > 1)
        Assert.All(lobjChanges, Sub(d) Assert.True(d >= 0))
        Assert.Equal(lobjChanges.OrderByDescending(Function(d) d), lobjChanges)
        lobjForm.Dispose()
    End Sub

    <Fact>
    Public Sub IndexWindowOpenedFromTheBoardMovesWithTheIndexLines()
        LogIn("TRADER1", "pass123")
        ' The board's index (as the login's index records give it) and the window that a
        ' double-click on it opens: a form of its own, outside the MDI.
        Dim lobjIndice As New Indices With {.Id = "1", .Source = Constants.General.EX_NORVEVO_VALUE, .Segment = Constants.General.SGT_EQUITY_VALUE, .Name = "NVX50", .Label = "NVX50"}
        Dim lobjBoard As New Form
        Dim lobjControl As New IndexInfoControl
        lobjBoard.Controls.Add(lobjControl)
        lobjBoard.Show()
        Dim lobjWindow As New frmIndices With {.Indice = lobjIndice}
        lobjWindow.Show()
        Try
            Assert.Equal("NVX50", lobjWindow.ctlIndices.GetCellData(0, 0))
            ' A 72 line reaches the board (frmMDI.IndexMessageArrived) and the window shows it.
            lobjControl.UpdateIndexForms(lobjIndice, "72|10:00:00|2|1|NVX50|12345.67|12400|12300|12350|12333|12.67|0.1|15000|9000")
            Assert.Equal(12345.67, CDbl(lobjWindow.ctlIndices.GetCellData(0, 1)), 2)
            ' Its last field, the year low, reaches the last column too.
            Assert.Equal(9000, CDbl(lobjWindow.ctlIndices.GetCellData(0, 9)), 2)
        Finally
            lobjWindow.Close()
            lobjBoard.Close()
        End Try
    End Sub

    ' The window's own list of the indices of its exchange and segment: the stand-in keeps one,
    ' NVX50, in ten columns from its name to its year low.
    <Fact>
    Public Sub IndexWindowListsTheIndicesOfItsExchangeInTheirRowsAndColumns()
        LogIn("TRADER1", "pass123")
        Dim lobjWindow As New frmIndices With {.Indice = New Indices With {.Id = "1", .Source = Constants.General.EX_NORVEVO_VALUE, .Segment = Constants.General.SGT_EQUITY_VALUE, .Name = "NVX50", .Label = "NVX50"}}
        lobjWindow.Show()
        Try
            Assert.Equal(1, lobjWindow.ctlIndices.MaxRow)
            Assert.Equal(10, lobjWindow.ctlIndices.MaxCol)
            Assert.Equal("NVX50", lobjWindow.ctlIndices.GetCellData(0, 0))
        Finally
            lobjWindow.Close()
        End Try
    End Sub

    <Fact>
    Public Sub GrabAnalysisRecalculationIgnoresAQuantityBeyondIntegerRange()
        Using lobjForm As New frmGrabAnalysis
            lobjForm.Show()
            lobjForm.Controls.Find("txtQty", True)(0).Text = "99999999999"
            ' As a depth update (UpdateData) has its worker run CalculateValues on the UI thread;
            ' an exception there would reach the worker through EndInvoke.
            GetType(frmGrabAnalysis).GetMethod("CalculateValues", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lobjForm, Nothing)
        End Using
    End Sub

    ' The market-by-price field settings (MBPFieldConfiguration.vb): an exchange's market list and
    ' a market's fields come back from the Values of the list that holds them.
    <Fact>
    Public Sub MarketByPriceListsGiveTheirValues()
        Dim lobjFields As New MBPFieldDataCollection(1, 2)
        Dim lobjMarkets As New MBPMarketList(1)
        lobjMarkets.Add(2, lobjFields)
        Dim lobjExchanges As New MBPExchangeList
        lobjExchanges.Add(1, lobjMarkets)
        Assert.Same(lobjMarkets, lobjExchanges.Values.Cast(Of MBPMarketList)().Single)
        Assert.Same(lobjFields, lobjMarkets.Values.Cast(Of MBPFieldDataCollection)().Single)
    End Sub

    <Fact>
    Public Sub SecurityGroupAddedWithTwoScripsIsFoundWithThem()
        LogIn("TRADER1", "pass123")
        ' Admin > Security Group Details: Add, find and assign ACME and BLUEBANK, Save,
        ' then Find the group and Get Group Details, answering the messages as a user would.
        Dim lobjForm As New Search.frmSecurityGroupDetails
        lobjForm.Show()
        Try
            Dim lobjControl = Function(pstrName As String) lobjForm.Controls.Find(pstrName, True)(0)
            Dim lobjMarket As ComboBox = CType(lobjControl("cboMarket"), ComboBox)
            Dim lobjFound As ListView = CType(lobjControl("lvwSecurities"), ListView)
            CType(lobjControl("btnAddSecurityGroup"), Button).PerformClick()
            lobjControl("txtSGName").Text = "H11TEST"
            CType(lobjControl("btnFindSecurities"), Button).PerformClick()
            Assert.Equal("Please select a Market", mobjMessages.Last)
            For Each lstrSymbol As String In {"ACME", "BLUEBANK"}
                lobjMarket.SelectedIndex = lobjMarket.FindStringExact(Constants.General.MKT_EQUITY)
                lobjControl("txtSelectSecurityName").Text = lstrSymbol.Substring(0, 1)
                CType(lobjControl("btnFindSecurities"), Button).PerformClick()
                lobjFound.Items(0).Selected = True
                CType(lobjControl("btnAssignSelectedSecurities"), Button).PerformClick()
            Next
            CType(lobjControl("btnSaveSecurityGroupDetails"), Button).PerformClick()
            Assert.Equal("Security group H11TEST saved", mobjMessages.Last)
            lobjControl("txtSecurityGroupName").Text = "H11"
            CType(lobjControl("btnFindSecurityGroups"), Button).PerformClick()
            Dim lobjGroups As ListView = CType(lobjControl("lvwSecurityGroup"), ListView)
            Assert.Equal({"H11TEST"}, lobjGroups.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray)
            lobjGroups.Items(0).Selected = True
            CType(lobjControl("btnGetSecurityGroupDetails"), Button).PerformClick()
            Assert.Equal({"ACME EQ", "BLUEBANK EQ"}, CType(lobjControl("lbxAssignedSecurities"), ListBox).Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray)
        Finally
            lobjForm.Close()
        End Try
    End Sub

End Class
