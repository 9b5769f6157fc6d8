' Handles the grid and right-click menu events of a multi-leg market-watch form and builds
' delimited text from its locally held token data. A single grid click splits the selected leg key
' into token, exchange and market, and stores the result in shared globals: the segment, plus
' either the equity symbol, series and token or the derivative contract fields. The menu and
' double-click handlers then read those globals to open the trade book, net position, contract
' details, market depth, order entry or chart windows, so they show the scrip from the latest
' click. The local-data functions turn the controller's row-by-leg token array into '~'-separated
' sections, each opened by "0||" and a count header.
Imports System.Collections.Generic
Imports Constants
Imports System.Text

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm



#Region "Variables declaration"

#End Region


#Region "Menu click events and menu popup"

    ''' <summary>
    ''' Shows the trade book filtered to the last clicked scrip. Standalone and frmMultipleMW-owned
    ''' forms use the shared popup collection; any other owner hands the request to
    ''' frmMasters.OpenTrd.
    ''' </summary>
    Private Sub mntViewTradeDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntViewTradeDetails.Click

        Me.Cursor = Cursors.WaitCursor
        Try

            If IsNothing(SetMultiFrmOnwer) = True OrElse SetMultiFrmOnwer.GetType Is GetType(frmMultipleMW) Then

                Dim objfrmListTrades As frmListTrades

                ' The window is reused when it is already registered under "frmListTrades";
                ' otherwise OpenTradeBook is expected to create and register it, because the next
                ' line reads it back from the collection by the same key.
                If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Count > 0 AndAlso gfrmPopupWinColl.ContainsKey("frmListTrades") Then

                    objfrmListTrades = CType(gfrmPopupWinColl("frmListTrades"), frmListTrades)

                Else
                    gfrmMDIMain.OpenTradeBook(Nothing)
                    objfrmListTrades = CType(gfrmPopupWinColl("frmListTrades"), frmListTrades)
                End If
                With objfrmListTrades
                    .RefreshControls()
                    ' Segment 1 filters by the equity symbol and series; every other segment
                    ' filters by the derivative symbol and instrument name set by the last grid
                    ' click.
                    If gintCurrentSegment = 1 Then
                        .SetSymbol = gstrCMSymbol
                        .SetSeries = gstrCMSeries
                    Else
                        .SetSymbol = gstrFNOSymbol
                        .SetInstrumentName = gstrFNOInstrumentName
                    End If
                    .FindTrades(True, True, "", "", "", "", "", Nothing)
                    .Show()
                    .Focus()
                End With
            Else
                frmMasters.OpenTrd("frmListTrades", gstrCMSymbol, gstrCMSeries, gstrFNOSymbol, gstrFNOInstrumentName)
            End If
        Catch ex As Exception
            ' Any failure while opening or filtering is reported in a message box, and execution
            ' continues to the cursor reset below.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' This line sits after the Try block, so the wait cursor is cleared on both the success
        ' path and the error path.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses the same owner check and popup-collection lookup as the trade-details handler, but
    ''' shows the net position for the last clicked scrip.
    ''' </summary>
    Private Sub mntViewNetPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntViewNetPosition.Click

        Me.Cursor = Cursors.WaitCursor
        Try

            If IsNothing(SetMultiFrmOnwer) = True OrElse SetMultiFrmOnwer.GetType Is GetType(frmMultipleMW) Then

                Dim objPostion As frmListNetPosition

                ' If "frmListNetPosition" is missing, OpenNetPosition must register it, because
                ' the lookup on the next line assumes the key exists.
                If (Not gfrmPopupWinColl Is Nothing) AndAlso gfrmPopupWinColl.Count > 0 AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                    objPostion = CType(gfrmPopupWinColl("frmListNetPosition"), frmListNetPosition)
                Else
                    gfrmMDIMain.OpenNetPosition(Nothing)
                    objPostion = CType(gfrmPopupWinColl("frmListNetPosition"), frmListNetPosition)
                End If
                With objPostion
                    .RefreshControls()
                    If gintCurrentSegment = 1 Then
                        .SetSymbol = gstrCMSymbol
                        .SetSeries = gstrCMSeries
                    Else
                        .SetSymbol = gstrFNOSymbol
                        .SetInstrumentName = gstrFNOInstrumentName
                    End If
                    .ListNetPosition(True, True, "", "", "", Nothing, "")
                    .Show()
                    .Focus()
                End With
            Else
                frmMasters.OpenNet("frmListNetPosition", gstrCMSymbol, gstrCMSeries, gstrFNOSymbol, gstrFNOInstrumentName)
            End If
        Catch ex As Exception

        End Try

        ' A caught error produces no message here, unlike the trade-details handler; the cursor is
        ' still restored.
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Runs just before the context menu opens and decides which items it shows.
    ''' </summary>
    Private Sub mnuRightClick_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRightClick.Popup

        Dim objAppReader As New System.Configuration.AppSettingsReader
        ' The four scrip items are shown only while mblnItemClicked is True. The flag is cleared
        ' below, so it must be set again before each popup for these items to appear.
        mntViewOrderDetails.Visible = mblnItemClicked
        mntViewTradeDetails.Visible = mblnItemClicked
        mntViewNetPosition.Visible = mblnItemClicked
        mntChart.Visible = mblnItemClicked
        Try
            ' When the IS_USE setting reads True, the chart item is hidden even after a scrip
            ' click. If the setting cannot be read, the chart item keeps the visibility set above.
            If CBool(objAppReader.GetValue("IS_USE", GetType(Boolean))) = True Then
                mntChart.Visible = False
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while reading IS_USE from OrderBook" + ex.Message)

        End Try


        mblnItemClicked = False
        ' The caption changes only when the header is visible; otherwise it keeps whatever text it
        ' already had.
        If ctlMarketWatchControl.HeaderVisible = True Then
            mntHeaderDisplay.Text = "Hide Header"
        End If

    End Sub

    Public Sub mntExportAsCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntExportAsCSV.Click
        Call OpenMWInExcel()
    End Sub

    ''' <summary>
    ''' Records the clicked cell, makes this form the active market watch and loads the scrip
    ''' globals that the menu and double-click handlers read afterwards.
    ''' </summary>
    Private Sub ctlMarketWatchControl_GridItemClicked(ByVal Row As Integer, ByVal col As Integer) Handles ctlMarketWatchControl.GridItemClicked

        mintSelectedCol = col
        mintSelectedRow = Row
        gblnIsMBPActive = False
        gstrActivePopupWin = ""
        gfrmActiveMarketWatch = Me
        Dim objFOScrip As Utilities.Contract
        Dim objEQScrip As Utilities.Security
        Dim strExchangeId As String
        Dim strLegsKey As String
        Dim strMarketId As String
        Dim strToken As String

        ' When the first leg has a name, grid column names look like "Leg1.LTP". The part before
        ' the first dot is kept and joined to the symbol column name, so searches run against that
        ' leg's symbol column. This step needs a dot in the current column name.
        If Not Convert.ToString(mobjMarketWatchHelper.LegNames(0)).Trim() = "" Then
            Dim strFullColNm As String = ctlMarketWatchControl.CurColName
            Dim strPartColNm As String = strFullColNm.Substring(0, (strFullColNm.IndexOf("."))).Trim()
            ctlMarketWatchControl.SearchColumn = strPartColNm & "." & gstrSymbolColNm
        End If

        ' The method stops here, leaving the globals from the previous click unchanged, when no
        ' leg key is selected, when the key is "-1", or when it is blank.
        If (mobjMarketWatchHelper.getCurrentlySelectedLegsKey() Is Nothing OrElse mobjMarketWatchHelper.getCurrentlySelectedLegsKey() = "-1") Then Exit Sub
        strLegsKey = mobjMarketWatchHelper.getCurrentlySelectedLegsKey()
        If strLegsKey Is Nothing Then Exit Sub
        If strLegsKey.Trim.Length <= 0 Then Exit Sub
        strExchangeId = GetExchangeIdFromSelectedLegKey(strLegsKey)
        strMarketId = GetMarketIdFromSelectedLegKey(strLegsKey)
        strToken = GetTokenFromSelectedLegKey(strLegsKey)

        ' The market field of the key becomes the global segment, and every other handler branches
        ' on it. CInt throws if that field is not numeric.
        gintCurrentSegment = CInt(strMarketId)
        If gintCurrentSegment = MKT_EQUITY_VALUE Then
            gstrCMKey = ConvertKeyFormat(strLegsKey)
            glngCMToken = CLng(strToken)
            gstrCMExchange = gobjUtilityEMS.GetExchangeString(strExchangeId)
            ' The exchange field is parsed as an integer to look up the equity security. If the
            ' lookup returns Nothing, the symbol and series are blanked so values from an earlier
            ' scrip are not left behind.
            objEQScrip = CType(gobjUtilityScript.GetScript(Integer.Parse(strExchangeId), glngCMToken, gintCurrentSegment), Utilities.Security)
            If Not objEQScrip Is Nothing Then
                gstrCMSymbol = objEQScrip.Symbol
                gstrCMSeries = objEQScrip.Series
            Else
                gstrCMSymbol = ""
                gstrCMSeries = ""
            End If

        Else
            ' Every segment other than equity fills the derivative globals, and the lookup result
            ' is cast to a contract.
            glngFNOToken = CLng(strToken)
            gstrFNOExchange = gobjUtilityEMS.GetExchangeString(strExchangeId)
            objFOScrip = CType(gobjUtilityScript.GetScript(Integer.Parse(strExchangeId), glngFNOToken, gintCurrentSegment), Utilities.Contract)
            If Not objFOScrip Is Nothing Then
                gstrFNOInstrumentName = objFOScrip.InstrumentName
                gstrFNOSymbol = objFOScrip.Symbol
                gstrFNOExpiryDate = objFOScrip.DisplayExpiryDate
                gstrFNOStrikePrice = CStr(objFOScrip.StrikePrice)
                ' A stock future has no strike or option type, so both are cleared. Otherwise the
                ' strike is scaled by 100 and printed without decimals; for example, a strike of
                ' 12.5 becomes "1250".
                If gstrFNOInstrumentName = INSTRUMENT_TYPE_FUTURE_STOCK Then
                    gstrFNOStrikePrice = ""
                    gstrFNOOptionType = ""
                Else
                    gstrFNOStrikePrice = Format(CDbl(gstrFNOStrikePrice) * 100, "##0")
                    gstrFNOOptionType = objFOScrip.OptionType
                End If
            Else
                ' A failed contract lookup blanks every derivative field, so no stale contract
                ' details remain.
                gstrFNOInstrumentName = ""
                gstrFNOSymbol = ""
                gstrFNOExpiryDate = ""
                gstrFNOStrikePrice = ""
                gstrFNOStrikePrice = ""
                gstrFNOOptionType = ""
            End If

        End If

        ' The menu captions are labelled with the symbol that matches the segment just set.
        If gintCurrentSegment = MKT_EQUITY_VALUE Then
            Call SetTextForMenuItems(gstrCMSymbol)
        Else
            Call SetTextForMenuItems(gstrFNOSymbol)
        End If
    End Sub


    ''' <summary>
    ''' Chooses an action from the double-clicked column's name, reading the globals set by the
    ''' single-click handler.
    ''' </summary>
    Private Sub ctlMarketWatchControl_DoubleClick(ByVal Row As Integer, ByVal col As Integer) Handles ctlMarketWatchControl.GridItemDoubleClicked
        'on double clicking particular grid sale popup

        Dim arrColumns() As MultiLegMW.MWColumn
        Dim objMDIParent As frmMDI
        Dim strColumnName As String
        Try
            arrColumns = mobjMarketWatchHelper.getMarketWatchControl.MW_Columns_Array
            strColumnName = arrColumns(col).Name.Trim.ToUpper
            ' Drops everything up to and including the first dot. For example, "LEG2.BUY QTY"
            ' becomes "BUY QTY". A name with no dot is left as it is, because IndexOf returns -1
            ' and Remove(0, 0) removes nothing.
            strColumnName = strColumnName.Remove(0, strColumnName.IndexOf(".") + 1)

            ' A form without an owner uses its own MDI parent; an owned form uses the global main
            ' window.
            If SetMultiFrmOnwer Is Nothing Then
                objMDIParent = CType(Me.MdiParent, frmMDI)
            Else
                objMDIParent = gfrmMDIMain
            End If
        Catch ex As Exception
            Exit Sub
        End Try

        ' InStr returns the match position, and any nonzero value counts as True. The checks run
        ' in order, so a name that contains "LTP" is handled here before any later column test.
        If InStr(strColumnName, "LTP", CompareMethod.Text) Then
            If gintCurrentSegment = MKT_EQUITY_VALUE Then
                Call ShowSecurityDetails(gstrCMSymbol, gstrCMSeries, gstrCMExchange)
            ElseIf gintCurrentSegment = MKT_DERIVATIVE_VALUE Then
                Call ShowContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
            ElseIf gintCurrentSegment = MKT_COMMODITIES_VALUE Then
                ' Commodity and currency contracts are routed by comparing the numeric id of the
                ' stored exchange string with the id of each supported exchange.
                If gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_NMCE_VALUE Then
                    Call ShowNMCEContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_MCX_VALUE Then
                    Call ShowMCXContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_NCDEX_VALUE Then
                    Call ShowNCDEXContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_GBOT_VALUE Then
                    Call ShowGBOTContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                End If
            ElseIf gintCurrentSegment = MKT_CURRENCY_VALUE Then
                If gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = EX_NORVEVO_VALUE Then
                    Call ShowNorvevoCurrencyContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                ElseIf gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = gobjUtilityEMS.GetExchangeId(EX_USE) Then
                    Call ShowBSECurrencyContracts(gstrFNOSymbol, gstrFNOInstrumentName, gstrFNOExpiryDate, gstrFNOOptionType, glngFNOToken)
                End If
            End If
        ElseIf InStr(strColumnName, gstrSymbolColNm, CompareMethod.Text) Then
            ' The symbol column opens market depth. Like the order-entry calls below, it passes a
            ' new Escape KeyEventArgs to the MDI method instead of a real key event.
            objMDIParent.ShowMarketByPrice(New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Escape))
        ElseIf InStr(strColumnName, "TOT TRD QTY", CompareMethod.Text) Then
            objMDIParent.ShowMarketMovement(Nothing)
        ElseIf InStr(strColumnName, gstrBuyQtyColNm, CompareMethod.Text) OrElse InStr(strColumnName, gstrBuyPriceColNm, CompareMethod.Text) Then
            If gintCurrentSegment = MKT_EQUITY_VALUE Then
                objMDIParent.CMBuyOrder(New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Escape))
            ElseIf gintCurrentSegment = MKT_DERIVATIVE_VALUE Then
                objMDIParent.FNOBuyOrder(New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Escape))
            ElseIf gintCurrentSegment = MKT_COMMODITIES_VALUE Then
                objMDIParent.CommoditiesBuyOrder(New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Escape))
            ElseIf gintCurrentSegment = MKT_CURRENCY_VALUE Then
                objMDIParent.CurrencyBuyOrder(New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Escape))
            End If
        ElseIf InStr(strColumnName, gstrSellQtyColNm, CompareMethod.Text) OrElse InStr(strColumnName, gstrSellPriceColNm, CompareMethod.Text) Then
            If gintCurrentSegment = MKT_EQUITY_VALUE Then
                objMDIParent.CMSellOrder(New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Escape))
            ElseIf gintCurrentSegment = MKT_DERIVATIVE_VALUE Then
                objMDIParent.FNOSellOrder(New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Escape))
            ElseIf gintCurrentSegment = MKT_COMMODITIES_VALUE Then
                objMDIParent.CommoditiesSellOrder(New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Escape))
            ElseIf gintCurrentSegment = MKT_CURRENCY_VALUE Then
                objMDIParent.CurrencySellOrder(New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Escape))
            End If
        End If
    End Sub

#End Region


#Region "Help Sub Procedures"
    ''' <summary>
    ''' Rebuilds a caret-separated key as '||'-separated text in the order third, first, second
    ''' field. For example, "A^B^C" gives "||C||A||B".
    ''' </summary>
    Private Shared Function ConvertKeyFormat(ByVal pstrKey As String) As String
        Dim mstrSymbol As String = ""
        Dim mstrToken As String = ""
        Dim mstrExpiryDate As String = ""
        Dim mstrKey As String = ""
        Dim strKey() As String
        ' Split always returns at least one element, so the guard below always passes. A key with
        ' fewer than three fields throws IndexOutOfRangeException on the indexing that follows.
        strKey = pstrKey.Split("^"c)
        If Not (strKey Is Nothing) AndAlso strKey.Length > 0 Then
            mstrToken = strKey(0)
            mstrSymbol = strKey(1)
            mstrExpiryDate = strKey(2)
            mstrKey = "||" + mstrExpiryDate + "||" + mstrToken + "||" + mstrSymbol
        End If
        Return mstrKey
    End Function

    ''' <summary>
    ''' The selected leg key is read as token^exchange^market. This returns the second field, and
    ''' returns "" when that field is empty.
    ''' </summary>
    Private Shared Function GetExchangeIdFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim mstrExchange As String
        Dim arrKey() As String
        arrKey = pstrKey.Split("^"c)
        mstrExchange = ""
        If arrKey(1) <> "" Then
            mstrExchange = arrKey(1)
        End If
        Return mstrExchange
    End Function

    ''' <summary>
    ''' Returns the third field of the leg key, the market id that the click handler converts with
    ''' CInt. A key with fewer than three fields throws.
    ''' </summary>
    Private Shared Function GetMarketIdFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim mstrMarket As String
        Dim arrKey() As String
        arrKey = pstrKey.Split("^"c)
        mstrMarket = ""
        If arrKey(2) <> "" Then
            mstrMarket = arrKey(2)
        End If
        Return mstrMarket
    End Function

    ''' <summary>
    ''' Returns the first field, the token, which the click handler converts with CLng.
    ''' </summary>
    Private Shared Function GetTokenFromSelectedLegKey(ByVal pstrKey As String) As String
        Dim mstrToken As String
        Dim arrKey() As String
        arrKey = pstrKey.Split("^"c)
        mstrToken = ""
        If arrKey(0) <> "" Then
            mstrToken = arrKey(0)
        End If
        Return mstrToken
    End Function
#End Region

#Region "Delete"

    Public Sub DeleteScrip()

        ' The grid row is removed and the title refreshed only when the helper reports that it
        ' deleted the row, which keeps the helper's data and the grid in step.
        If mobjMarketWatchHelper.DeleteRow(ctlMarketWatchControl.CurRow, False) Then
            ctlMarketWatchControl.DeleteRow(ctlMarketWatchControl.CurRow)
            Text = GetTitleWithScripInfo()
        End If
    End Sub
#End Region


#Region "Chart Selected scrip from right click"
    ''' <summary>
    ''' Opens a chart for the leg key of the last clicked row, using either a native chart window or
    ''' a cached chart form.
    ''' </summary>
    Private Sub mntChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntChart.Click

        Dim lblnOpenReportsInBrowser As Boolean
        Dim objAppReader As New System.Configuration.AppSettingsReader
        Try
            ' If the setting cannot be read, the flag keeps its default False.
            lblnOpenReportsInBrowser = CBool(objAppReader.GetValue("OpenReportsInBrowser", GetType(Boolean)))
        Catch ex As Exception
            Debug.WriteLine("There was some error fetching OpenReportsInBrowser from config file from frm Chart", ex.Message)
        End Try

        ' mintSelectedRow comes from the last grid click; nothing happens when that row has no
        ' info or no leg key is selected.
        If ctlMarketWatchControl.GetRowInfo(mintSelectedRow) Is Nothing Then Exit Sub
        Dim lstrLegsKey As String = mobjMarketWatchHelper.getCurrentlySelectedLegsKey
        If lstrLegsKey Is Nothing Then Exit Sub

        If gblnShowWebChart = False Then
            OpenChartWindow(lstrLegsKey)
        Else

            Dim objfrmChart As frmChart

            'Check if chart window is already opened for this security..if not create new chart window
            If gobjCharts.Contains(lstrLegsKey) Then
                ' One frmChart is cached in gobjCharts per leg key, so clicking the same scrip
                ' again reuses its form instead of creating a new one.
                objfrmChart = CType(gobjCharts(lstrLegsKey), frmChart)
            Else
                objfrmChart = New frmChart
                gobjCharts.Add(lstrLegsKey, objfrmChart)
            End If
            objfrmChart.Key = lstrLegsKey

            objfrmChart.Show()

            ' When OpenReportsInBrowser is True, the form is closed straight after Show.
            If lblnOpenReportsInBrowser Then
                objfrmChart.Close()
            End If

        End If

    End Sub

#End Region
#Region "Local DB Code"
    ''' <summary>
    ''' Builds the whole market watch as four '~'-separated sections: a header, screen fields, price
    ''' messages and token rows. It uses the given row-by-leg array, or the controller's array when
    ''' none is passed.
    ''' </summary>
    Private Function GetDataFromLocalDB(Optional ByVal pobjMWTokensRowWise As LDB.LocalMarketWatch.MarketWatchToken()() = Nothing) As String
        Dim lsbData As New System.Text.StringBuilder
        Dim llngRows As Integer
        Dim lobjMarketWatch As LDB.LocalMarketWatch.MarketWatchToken()()
        Dim llngColumns As Integer
        Dim llngTotalLegs As Integer

        lobjMarketWatch = Nothing
        Dim lintColumnPositions() As Integer 'Total Column count = Hash's count 
        Dim lintLastWidthAtColumn As Integer 'Index in lintColumnPositions() array, whose Position value + Width value is greatest

        Try
            If pobjMWTokensRowWise Is Nothing Then
                lobjMarketWatch = mobjMarketWatchController.MWTokensRowWise
                ' VB "/" divides as Double and the result is rounded up, as in the controller's
                ' FillRowWiseTokens, e.g. 5 tokens over 2 legs gives 2.5 and then 3 rows. Zero legs
                ' makes CInt throw.
                llngRows = CInt(Math.Ceiling(mobjMarketWatchController.MarketWatchTokens.Count / mobjMarketWatchController.MarketWatch.NoOfLegs))
            Else
                lobjMarketWatch = pobjMWTokensRowWise
                ' A caller-supplied array defines the row count directly, without the rounding
                ' used for the controller's tokens.
                llngRows = pobjMWTokensRowWise.Length
            End If

            llngTotalLegs = mobjMarketWatchController.MarketWatch.NoOfLegs

            lsbData.Append("0||")
            lsbData.Append(19)
            lsbData.Append("~")
            lsbData.Append(GetMarketWatchInfo(mobjMarketWatchController.MarketWatch))
            lsbData.Append("~")

            'Screen Fields info
            lsbData.Append("0||")
            lsbData.Append(mobjMarketWatchController.MarketWatchSelectedFields.Count)
            lsbData.Append("|")
            lsbData.Append(14)
            lsbData.Append("~")
            Dim lintCntr As Integer = 0 'Used as loop variable as well as to pass this as a parameter to the function GetColumnInfo
            Dim lobjField As LDB.LocalMarketWatch.MarketWatchField
            For Each lobjField In mobjMarketWatchController.MarketWatchSelectedFields
                If Not lobjField Is Nothing Then
                    ' Every field with a nonzero FormulaID is described using the same fixed key
                    ' in the formula field table. Other fields are looked up by their own FieldId.
                    If lobjField.FormulaID <> 0 Then
                        lsbData.Append(GetColumnInfo(lobjField, mobjMarketWatchController.FormulaScreenFieldsHash.Item(CLng("2283")) _
                                            , lintCntr))
                    Else
                        lsbData.Append(GetColumnInfo(lobjField, mobjMarketWatchController.ScreenFieldsHash.Item(lobjField.FieldId) _
                                            , lintCntr))
                    End If
                    lsbData.Append("~")
                    ' The counter advances only for fields that were written, so GetColumnInfo
                    ' receives consecutive indexes even when null fields are skipped.
                    lintCntr += 1
                End If
            Next

            'Price Data 
            lsbData.Append("0||")
            lsbData.Append(llngRows * llngTotalLegs)
            lsbData.Append("|")
            ' The array is sized by the hash count but filled from the array count, so slots left
            ' unfilled stay 0. With no screen fields the array is empty, and reading its last
            ' element throws.
            ReDim lintColumnPositions(mobjMarketWatchController.ScreenFieldsHash.Count - 1)
            For llngColumns = 0 To mobjMarketWatchController.ScreenFieldsArray.Count - 1
                lintColumnPositions(llngColumns) = CType(mobjMarketWatchController.ScreenFieldsArray(llngColumns), InheritedList.LocalDb.Screen.ScreenField).Position
            Next
            ' After the ascending sort, the last element is the largest Position. For example,
            ' positions 30, 0 and 120 sort to 0, 30, 120, and 120 is written.
            Array.Sort(lintColumnPositions)
            lintLastWidthAtColumn = lintColumnPositions(lintColumnPositions.Length - 1)
            lsbData.Append(lintLastWidthAtColumn)
            lsbData.Append("~")
            For intRow As Integer = 0 To llngRows - 1
                For intCol As Integer = 0 To llngTotalLegs - 1
                    ' Empty leg slots, such as those in a partly filled last row, produce no price
                    ' message and no '~'.
                    If Not lobjMarketWatch(intRow)(intCol) Is Nothing Then
                        lsbData.Append(Get61MessageFromLocal(lobjMarketWatch(intRow)(intCol), False))
                        lsbData.Append("~")
                    End If
                Next
            Next

            'Token data
            lsbData.Append("0||")
            lsbData.Append(llngRows) 'Total number of Rows
            lsbData.Append("|")
            lsbData.Append(5 * llngTotalLegs) 'Number of delimiters in a single line
            lsbData.Append("~")
            For intRow As Integer = 0 To llngRows - 1
                For intCol As Integer = 0 To llngTotalLegs - 1
                    If Not lobjMarketWatch(intRow)(intCol) Is Nothing Then
                        lsbData.Append(GetTokenInfo(lobjMarketWatch(intRow)(intCol)))
                        ' intCol never reaches llngTotalLegs, so a '|' follows every token
                        ' written, and each row ends with '~'.
                        If (intCol <> llngTotalLegs) Then
                            lsbData.Append("|")
                        End If
                    End If
                Next
                lsbData.Append("~")
            Next

        Catch ex As Exception
            Throw
        End Try
        ' Any failure above is passed on to the caller rather than returning partial text.
        Return lsbData.ToString()
    End Function

    ''' <summary>
    ''' Builds the price messages and token line for one row only, passing pblnAddBlankRow through
    ''' to each price message.
    ''' </summary>
    Private Function GetAddedTokenForLocal(ByVal pintRowNo As Integer, Optional ByVal pblnAddBlankRow As Boolean = False) As String
        Dim lsbData As New StringBuilder
        Dim llngTotalLegs As Integer
        Dim intRow As Integer
        Dim intCol As Integer
        Try
            llngTotalLegs = mobjMarketWatchController.MarketWatch.NoOfLegs
            ' The price header carries the leg count and the number of screen fields, not the
            ' column-position value used by the full export.
            lsbData.Append("0||")
            lsbData.Append(llngTotalLegs)
            lsbData.Append("|")
            lsbData.Append(mobjMarketWatchController.ScreenFieldsHash.Count)
            lsbData.Append("~")
            For intCol = 0 To llngTotalLegs - 1
                If Not mobjMarketWatchController.MWTokensRowWise(pintRowNo)(intCol) Is Nothing Then
                    lsbData.Append(Get61MessageFromLocal(mobjMarketWatchController.MWTokensRowWise(pintRowNo)(intCol), pblnAddBlankRow))
                    lsbData.Append("~")
                End If
            Next

            'Token data
            lsbData.Append("0||")
            ' Unlike the other token sections, this one's single token line is not closed with
            ' '~'.
            lsbData.Append(1) 'Total number of Rows 
            lsbData.Append("|")
            lsbData.Append(5 * llngTotalLegs) 'Number of delimiters in a single line
            lsbData.Append("~")
            For intCol = 0 To llngTotalLegs - 1
                If Not mobjMarketWatchController.MWTokensRowWise(pintRowNo)(intCol) Is Nothing Then
                    lsbData.Append(GetTokenInfo(mobjMarketWatchController.MWTokensRowWise(pintRowNo)(intCol)))
                    lsbData.Append("|")
                End If
            Next
        Catch ex As Exception
            ' Errors are only logged, so the caller receives whatever text was built before the
            ' failure, possibly an empty string.
            Debug.WriteLine("Error in GetAddedTokenForLocal")
        End Try

        Return lsbData.ToString()
    End Function
    ''' <summary>
    ''' Builds the price and token sections for every row from pintRowNo to the last row. Any
    ''' exception is rethrown to the caller.
    ''' </summary>
    Private Function GetAddedTokensForLocal(ByVal pintRowNo As Integer) As String
        Dim lsbData As New StringBuilder
        Dim llngTotalLegs As Integer
        Dim lobjMarketWatchColl As LDB.LocalMarketWatch.MarketWatchToken()() = Nothing
        Dim llngNumberOfLoops As Integer
        Dim llngRows As Integer
        Dim lintColumnPositions() As Integer
        Dim lintLastWidthAtColumn As Integer 'Index in lintColumnPositions() array, whose Position value + Width value is greatest
        Try
            lobjMarketWatchColl = mobjMarketWatchController.MWTokensRowWise
            llngRows = lobjMarketWatchColl.GetLength(0)
            ' The count covers rows from the start row to the end. For example, 10 rows starting
            ' at row 7 gives 3 rows, and the price header states 3 × legs.
            llngNumberOfLoops = mobjMarketWatchController.MWTokensRowWise.GetLength(0) - pintRowNo
            llngTotalLegs = mobjMarketWatchController.MarketWatch.NoOfLegs

            lsbData.Append("0||")
            lsbData.Append(llngNumberOfLoops * llngTotalLegs) 'Total number of Rows 
            lsbData.Append("|")
            ReDim lintColumnPositions(mobjMarketWatchController.ScreenFieldsHash.Count - 1)
            For llngColumns As Integer = 0 To mobjMarketWatchController.ScreenFieldsArray.Count - 1
                lintColumnPositions(llngColumns) = CType(mobjMarketWatchController.ScreenFieldsArray(llngColumns), InheritedList.LocalDb.Screen.ScreenField).Position
            Next
            Array.Sort(lintColumnPositions)
            lintLastWidthAtColumn = lintColumnPositions(lintColumnPositions.Length - 1)
            lsbData.Append(lintLastWidthAtColumn)
            lsbData.Append("~")
            ' The loop runs up to llngRows inclusive, and the check inside skips the final index,
            ' so no price message is written for it.
            For intRow As Integer = pintRowNo To llngRows
                For intCol As Integer = 0 To llngTotalLegs - 1
                    If llngRows > intRow Then
                        If Not lobjMarketWatchColl(intRow)(intCol) Is Nothing Then
                            lsbData.Append(Get61MessageFromLocal(lobjMarketWatchColl(intRow)(intCol), False))
                            lsbData.Append("~")
                        End If
                    End If
                Next
            Next


            'Token data
            lsbData.Append("0||")
            lsbData.Append(llngNumberOfLoops) 'Total number of Rows 
            lsbData.Append("|")
            lsbData.Append(5 * llngTotalLegs) 'Number of delimiters in a single line
            lsbData.Append("~")
            ' For the final pass, where intRow equals llngRows, the guard skips the tokens but the
            ' '~' below is still appended. For example, rows 7 to 9 of 10 are followed by one
            ' extra '~'.
            For intRow As Integer = pintRowNo To llngRows
                If llngRows > intRow Then
                    For intCol As Integer = 0 To llngTotalLegs - 1
                        If Not lobjMarketWatchColl(intRow)(intCol) Is Nothing Then
                            lsbData.Append(GetTokenInfo(lobjMarketWatchColl(intRow)(intCol)))
                            If (intCol <> llngTotalLegs) Then
                                lsbData.Append("|")
                            End If
                        End If
                    Next
                End If
                lsbData.Append("~")
            Next

        Catch ex As Exception
            Throw
        End Try
        Return lsbData.ToString()
    End Function
#End Region

End Class
