
' The multi-leg market watch (027) as frmMultiLegMW uses it: the watch reply goes to a
' MarketWatchHelper over the MultiLegMW grid (SetMessage), quote lines go through
' FillDatahash_BC_And_Attribute and evaluateRowFormulas (MessageArrived), a formula comes from
' frmFormulaBuilder, and the Excel link is the sheet of the Excel stand-in.
Public Class MultiLegMWTests

    Private Const SPREAD As String = "0.LastTradePrice-1.LastTradePrice"

    ''' <summary>A quote (61) line of 59 fields for token^2^1 with its LTP in field 8.</summary>
    Private Shared Function Quote(pstrToken As String, pstrLtp As String) As String
        Dim lstrFields(58) As String
        For lintIndex As Integer = 0 To lstrFields.Length - 1
            lstrFields(lintIndex) = ""
        Next
        lstrFields(0) = Constants.MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT
        lstrFields(2) = "2"
        lstrFields(3) = "1"
        lstrFields(4) = pstrToken
        lstrFields(8) = pstrLtp
        lstrFields(37) = "SYM" & pstrToken
        Return String.Join("|", lstrFields)
    End Function

    ''' <summary>
    ''' A two-leg watch reply: header, columns Symbol, leg 0 LTP, leg 1 LTP and a formula column,
    ''' the quotes of tokens 101 and 102 and one row holding both.
    ''' </summary>
    Private Shared Function WatchReply(pstrFormula As String) As String
        Return String.Join("~", {"0||19", "7|1|Spread|1||1||1||||||1|1|N|2|1|-1",
            "0||4|14",
            "11|1|0|0|Symbol||80|0|0|1|37|0|0|1",
            "12|9|0|1|LTP||80|2|0|3|8|0|0|1",
            "13|9|1|2|LTP||80|2|0|3|8|0|0|1",
            "14|0|0|3|Spread|" & pstrFormula & "|80|2|0|3||0|0|1",
            "0||2|58", Quote("101", "100.50"), Quote("102", "98.25"),
            "0||1|10", "1|2|1|101|1|2|2|1|102|1|"})
    End Function

    ''' <summary>The grid on a shown form, filled from the reply as frmMultiLegMW.SetMessage does.</summary>
    Private Shared Function OpenWatch(pstrReply As String, ByRef pobjHelper As MultiLegMW.MarketWatchHelper) As Form
        Dim lobjForm As New Form With {.Text = "Market Watch Spread", .Size = New Drawing.Size(600, 300)}
        Dim lobjGrid As New MultiLegMW.MultiLegMW With {.Dock = DockStyle.Fill, .GridFont = New Drawing.Font("Arial", 10.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)}
        lobjForm.Controls.Add(lobjGrid)
        lobjForm.Show()
        Application.DoEvents()
        pobjHelper = New MultiLegMW.MarketWatchHelper(pstrReply, lobjGrid, True)
        Return lobjForm
    End Function

    ''' <summary>frmMultiLegMW.MessageArrived: the quote updates the cells, then the formulas run.</summary>
    Private Shared Sub MessageArrived(pobjHelper As MultiLegMW.MarketWatchHelper, pstrMessage As String)
        For Each lobjRef As MultiLegMW.MWRef In pobjHelper.FillDatahash_BC_And_Attribute(-1, pstrMessage)
            pobjHelper.evaluateRowFormulas(lobjRef)
        Next
    End Sub

    <Fact>
    Public Sub ARowDroppedOnTheHeaderBandLeavesTheRowsAsTheyWere()
        Dim lobjHelper As MultiLegMW.MarketWatchHelper = Nothing
        Dim lstrReply As String = WatchReply(SPREAD).Replace("0||1|10", "0||2|10") & "~2|2|1|102|1|2|2|1|101|1|"
        Using lobjForm As Form = OpenWatch(lstrReply, lobjHelper)
            Dim lobjGrid As MultiLegMW.MultiLegMW = lobjHelper.getMarketWatchControl
            Dim lobjCells As MultiLegMW.MWData()() = lobjGrid.MWData_2D_Array
            Assert.Equal("SYM102", lobjCells(1)(0).Value)
            ' The second row, dragged as MouseDown hands it on, let go over the column headers.
            Dim lobjDrop As Drawing.Point = lobjGrid.PointToScreen(New Drawing.Point(5, 5))
            GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lobjGrid,
                {New DragEventArgs(New DataObject(DataFormats.Text, "1"), 0, lobjDrop.X, lobjDrop.Y, DragDropEffects.Move, DragDropEffects.Move)})
            Assert.Equal("SYM101", lobjCells(0)(0).Value)
            Assert.Equal("SYM102", lobjCells(1)(0).Value)
        End Using
    End Sub

    <Fact>
    Public Sub AQuoteForATokenInTheGridUpdatesItsLtpCell()
        Dim lobjHelper As MultiLegMW.MarketWatchHelper = Nothing
        Using lobjForm As Form = OpenWatch(WatchReply(SPREAD), lobjHelper)
            Dim lobjCells As MultiLegMW.MWData()() = lobjHelper.getMarketWatchControl.MWData_2D_Array
            Assert.Equal("SYM101", lobjCells(0)(0).Value)
            Assert.Equal("100.50", lobjCells(0)(1).Value)
            MessageArrived(lobjHelper, Quote("101", "101.75"))
            Assert.Equal("101.75", lobjCells(0)(1).Value)
            Assert.Equal(Constant.GridConstants.CellState.Up, lobjCells(0)(1).State)
            Assert.Equal("98.25", lobjCells(0)(2).Value)
        End Using
    End Sub

    <Fact>
    Public Sub AFormulaBuiltInTheFormulaBuilderEvaluatesInTheGrid()
        ' A client logged in: the builder shows its own back-office id.
        Dim lobjDetails As Utilities.UtilitiesHelper.UtilityLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance()
        lobjDetails.UserType = CStr(Constants.UserBean.USER_TYPE_NORMAL)
        lobjDetails.UserBackOfficeId = "CL11"
        lobjDetails.HasSubUsers = False
        lobjDetails.NumberOfSubUsers = 0
        lobjDetails.SubUserIds = Nothing
        Dim lobjSaved As MultiLegMW.FormulaData = Nothing
        Using lobjBuilder As New MultiLegMW.frmFormulaBuilder With {.LoadFromLocal = True, .FormulaCollection = New ArrayList}
            AddHandler lobjBuilder.SaveLocal, Sub(pobjFormula) lobjSaved = pobjFormula
            lobjBuilder.Show()
            Dim lobjFind = Function(pstrName As String) lobjBuilder.Controls.Find(pstrName, True).Single()
            Dim lobjLegs As ComboBox = CType(lobjFind("cboLegs"), ComboBox)
            Dim lobjColumns As ComboBox = CType(lobjFind("cboColoumns"), ComboBox)
            ' Leg 0 LTP, "-", leg 1 LTP, as the user picks them.
            lobjColumns.SelectedIndex = 1
            lobjLegs.SelectedIndex = 0
            CType(lobjFind("btnAddCol"), Button).PerformClick()
            CType(lobjFind("cboOperator"), ComboBox).SelectedIndex = 1
            CType(lobjFind("btnAddOperator"), Button).PerformClick()
            lobjLegs.SelectedIndex = 1
            CType(lobjFind("btnAddCol"), Button).PerformClick()
            lobjFind("txtFormulaName").Text = "Spread"
            CType(lobjFind("btnSave"), Button).PerformClick()
        End Using
        Assert.Equal(SPREAD, lobjSaved.Formula)
        Assert.Equal(2, lobjSaved.NoOfLegs)

        ' frmMultiLegMW.GetColumnInfo puts the formula text into the column record.
        Dim lobjHelper As MultiLegMW.MarketWatchHelper = Nothing
        Using lobjForm As Form = OpenWatch(WatchReply(lobjSaved.Formula), lobjHelper)
            Dim lobjCells As MultiLegMW.MWData()() = lobjHelper.getMarketWatchControl.MWData_2D_Array
            Assert.Equal("2.25", lobjCells(0)(3).Value)
            MessageArrived(lobjHelper, Quote("102", "97.00"))
            Assert.Equal("3.50", lobjCells(0)(3).Value)
        End Using
    End Sub

    <Fact>
    Public Sub TheExcelLinkWritesTheGridAndItsTicksIntoTheSheet()
        Dim lobjHelper As MultiLegMW.MarketWatchHelper = Nothing
        Using lobjForm As Form = OpenWatch(WatchReply(SPREAD), lobjHelper)
            ' As frmMultiLegMW.OpenMWInExcel: a workbook of the Excel stand-in, its sheet handed on.
            Dim lobjExcel As Object = CreateObject("Excel.Application")
            Dim lobjSheet As Excel.Worksheet = lobjExcel.Workbooks.Add.ActiveSheet
            lobjHelper.setExcelWorkSheet(lobjSheet)
            lobjHelper.getMarketWatchControl.FillData()
            Assert.Equal("LTP", lobjSheet.Cells(1, 2).Value)
            Assert.Equal("SYM101", lobjSheet.Cells(2, 1).Value)
            Assert.Equal("100.50", lobjSheet.Cells(2, 2).Value)
            MessageArrived(lobjHelper, Quote("101", "99.10"))
            Assert.Equal("99.1", lobjSheet.Cells(2, 2).Value)
            Assert.Equal(3, lobjSheet.Cells(2, 2).Interior.ColorIndex)
        End Using
    End Sub

    <Fact>
    Public Sub AddingARowWithTheLegsSwappedKeepsEachRowsLegPrices()
        Dim lobjHelper As MultiLegMW.MarketWatchHelper = Nothing
        Using lobjForm As Form = OpenWatch(WatchReply(SPREAD), lobjHelper)
            ' The add reply as /AddArbitrageMarketWatchTokens gives it: the quotes, then the row
            ' 102 (leg 0) with 101 (leg 1), added at the end as in a multi-scrip add.
            lobjHelper.AddRow(String.Join("~", {"0||2|58", Quote("102", "98.25"), Quote("101", "100.50"),
                "0||1|10", "3|2|1|102|1|4|2|1|101|1|"}), True)
            Dim lobjCells As MultiLegMW.MWData()() = lobjHelper.getMarketWatchControl.MWData_2D_Array
            Assert.Equal({"100.50", "98.25"}, {lobjCells(0)(1).Value, lobjCells(0)(2).Value})
            Assert.Equal({"98.25", "100.50"}, {lobjCells(1)(1).Value, lobjCells(1)(2).Value})
        End Using
    End Sub

    <Fact>
    Public Sub AQuoteWithoutKeyOrField57InTheReplyStillOpensTheWatch()
        ' A 0^0^0 quote of 57 fields, as the server sends for a scrip it no longer knows.
        Dim lstrUnknown As String = String.Join("|", Enumerable.Repeat("0", 57))
        Dim lobjHelper As MultiLegMW.MarketWatchHelper = Nothing
        Using lobjForm As Form = OpenWatch(WatchReply(SPREAD).Replace("0||2|58~", "0||3|58~" & lstrUnknown & "~"), lobjHelper)
            Dim lobjCells As MultiLegMW.MWData()() = lobjHelper.getMarketWatchControl.MWData_2D_Array
            Assert.Equal("100.50", lobjCells(0)(1).Value)
            Assert.Equal("98.25", lobjCells(0)(2).Value)
        End Using
    End Sub

    <Fact>
    Public Sub DeletingARowWhoseTwoLegsAreOneScripUnlinksIt()
        Dim lstrReply As String = WatchReply(SPREAD).Replace("1|2|1|101|1|2|2|1|102|1|", "1|2|1|101|1|2|2|1|101|1|")
        Dim lobjHelper As MultiLegMW.MarketWatchHelper = Nothing
        Using lobjForm As Form = OpenWatch(lstrReply, lobjHelper)
            lobjHelper.GetDataFromServer = New DataForStocks.GetDataForStocks With {.ConnectionParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance()}
            ' As the Delete key in a local market watch: the helper unlinks the row first.
            Assert.True(lobjHelper.DeleteRow(0, True))
        End Using
    End Sub

End Class

' The formula builder (027) in server mode, as View > List Formula opens it, against the back-end
' stand-in.
Public Class MultiLegMWFormulaServerTests
    Inherits LoggedInScreenTests

    <Fact>
    Public Sub EditOpensAServerFormulaWithItsStoredText()
        LogIn("TRADER1", "pass123")
        Using lobjBuilder As New MultiLegMW.frmFormulaBuilder With {.LoadFromLocal = False}
            lobjBuilder.Show()
            Find(Of TextBox)(lobjBuilder, "txtFormula").Text = "0.LastTradePrice-1.LastTradePrice"
            Find(Of TextBox)(lobjBuilder, "txtFormulaName").Text = "Spread"
            Find(Of Button)(lobjBuilder, "btnSave").PerformClick()
        End Using
        ' The stand-in's ids, like the server's, run past 32767.
        Using lobjList As New frmListFormula
            lobjList.Show()
            Assert.Equal(1, lobjList.ctlInheritedList.Items.Count)
            lobjList.ctlInheritedList.Items(0).Selected = True
            mobjMessages.Clear()
            lobjList.cmdEdit.PerformClick()
            Dim lobjEdit As MultiLegMW.frmFormulaBuilder = Application.OpenForms.OfType(Of MultiLegMW.frmFormulaBuilder)().SingleOrDefault()
            Assert.Empty(mobjMessages)
            Assert.NotNull(lobjEdit)
            Assert.Equal("0.LastTradePrice-1.LastTradePrice", Find(Of TextBox)(lobjEdit, "txtFormula").Text)
            lobjEdit.Close()
        End Using
    End Sub

End Class
