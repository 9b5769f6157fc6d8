' Builds and queries the rows of a multi-leg market watch grid and saves its layout.
' ShowListViewColumns turns the records in mobjRecordHelper into row keys shaped
' ||market||token||exchange, a security list in mstrSecurities, and typed cell data. GetMarket,
' getToken, GetExchangeString and Exists read or rebuild that same key layout, so these methods
' must change together. The price, LTP and value getters find a row by key or by the grid's
' current row, and find a column by a name built from leg, exchange and base column names; on a
' miss they return "0", "" or Nothing. Screen settings go either to a local field store or to the
' server, and the server's reply replaces mobjRecordHelper and refills the grid.
Imports MultiLegMW.MultiLegMW
Imports Search
Imports Constant.StringConstants
Imports System.Math
Imports System.Runtime.InteropServices
Imports Constant.FormConstants
Imports GUI.Controls
Imports GUI.BaseFormsImplementor
Imports MultiLegMW
Imports System.Security.Permissions
Imports Constant.GridConstants
Imports GUI.Containers.CmpDictionary

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Variable Declaration"

#End Region

#Region "Populate Collection Of Columns with data"
    ''' <summary>
    ''' Fills mobjMWRows and mobjCelldata with one slot per data record and appends to
    ''' mstrSecurities without clearing it first. The record helper, mintNumberOfColumns and
    ''' mobjMWColumns must describe the same columns in the same order, and the row arrays need at
    ''' least numberOfRecords minus 6 slots.
    ''' </summary>
    Public Sub ShowListViewColumns()
        Dim intRowsCount As Integer
        Dim strCode, strKey, strInstType As String
        Dim intCount As Integer
        Dim strSplit() As String
        Dim intColumnCount, intRowCount As Integer
        Dim objRowData As MWData()
        Dim lngSecurityCode As String
        ' Records before index 6 are not market watch rows, so record 6 goes to row slot 0, record
        ' 7 to slot 1, and so on.
        Const STARTINDEXFORMWRECORDS = 6
        For intCount = STARTINDEXFORMWRECORDS To mobjRecordHelper.numberOfRecords - 1
            strKey = ""
            ' The market type starts as "1" and changes only when an INST TYPE cell maps to a
            ' segment ID from 2 to 6.
            strInstType = "1"
            For intColumnCount = 0 To mintNumberOfColumns - 1
                Dim strInst As String

                If UCase(mobjMWColumns(intColumnCount).Name) = "INST TYPE" Then
                    If mobjRecordHelper.getField(intCount, intColumnCount).Trim.Length > 0 Then
                        strInst = Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(mobjRecordHelper.getField(intCount, intColumnCount))
                        ' Segment IDs 4, 5 and 6 give market "3", and IDs 2 and 3 give "2". Any
                        ' other ID, or a blank instrument, leaves the market at "1".
                        If strInst = 4 Or strInst = 5 Or strInst = 6 Then
                            strInstType = 3
                        ElseIf strInst = 2 Or strInst = 3 Then
                            strInstType = 2
                        End If

                    End If
                End If

                ' Type 2 grids key rows by token alone, while other grids combine the token with
                ' the exchange.
                If mlngMarketWatchType = 2 Then

                    If UCase(mobjMWColumns(intColumnCount).Name) = "TOKEN" Then
                        strKey = mobjRecordHelper.getField(intCount, intColumnCount)
                        lngSecurityCode = mobjRecordHelper.getField(intCount, intColumnCount)
                    End If

                Else

                    ' The token is put in front and the exchange is added at the end, so either
                    ' column order gives token||exchange. Token 500 then exchange 1 gives "500|"
                    ' and then "500||1"; exchange first gives "|1" and then "500||1".
                    If UCase(mobjMWColumns(intColumnCount).Name) = "TOKEN" Then
                        strKey = mobjRecordHelper.getField(intCount, intColumnCount) & "|" & strKey
                        lngSecurityCode = mobjRecordHelper.getField(intCount, intColumnCount)
                    ElseIf UCase(mobjMWColumns(intColumnCount).Name) = "EXCHANGE" Then
                        strKey = strKey & "|" & mobjRecordHelper.getField(intCount, intColumnCount)
                        ' The key has already taken the raw exchange value, so swapping the cell
                        ' for the exchange's display string changes only what the grid shows.
                        mobjRecordHelper.setField(intCount, intColumnCount, gobjUtilityEMS.GetExchangeString(mobjRecordHelper.getField(intCount, intColumnCount)))
                    End If
                End If
            Next


            '''added for Recordsplitter optimization

            strKey = "||" + strInstType + "||" & strKey

            ' With the "||market||" prefix added, a key such as "||3||500||1" splits on "|" into
            ' the market at index 2, the token at index 4 and the exchange at index 6. GetMarket,
            ' getToken and GetExchangeString read exactly these positions.
            If mlngMarketWatchType = 2 Then

                ' Each token is listed twice, once with exchange value 1 and once with 2. Each
                ' entry is shaped token^exchange^market and ends with "~".
                mstrSecurities = String.Concat(mstrSecurities, lngSecurityCode, "^1^", strInstType, "~", lngSecurityCode, "^2^", strInstType, "~")
            Else
                strSplit = strKey.Split("|")
                ' Index 6 is the raw exchange code: the key "||3||500||1" gives "1" here and adds
                ' the entry "500^1^3~".
                strCode = strSplit(6)
                mstrSecurities = String.Concat(mstrSecurities, lngSecurityCode, "^", strCode, "^", strInstType, "~")

            End If

            mobjMWRows(intCount - STARTINDEXFORMWRECORDS) = New MWRow()
            ' The array is sized by mobjMWColumns.Length so the hidden key cell and every column
            ' fit, but the loop below fills cells only up to mintNumberOfColumns.
            Dim colDat(mobjMWColumns.Length - 1) As MWData
            mobjCelldata(intCount - STARTINDEXFORMWRECORDS) = colDat
            ' Column 0 holds the composite key rather than a record field.
            mobjCelldata(intCount - STARTINDEXFORMWRECORDS)(0) = New MWData(strKey, NoDecimalString)
            For intColumnCount = 1 To mintNumberOfColumns - 1 'IntColCount is set to 1 as the first column is always a Hidden Column
                ' The column's declared type picks the display format, and any type not listed
                ' here falls back to NoDecimalString.
                If mobjMWColumns(intColumnCount).Type = Constant.GridConstants.DataType.StringColor Then
                    mobjCelldata(intCount - STARTINDEXFORMWRECORDS)(intColumnCount) = New MWData(mobjRecordHelper.getField(intCount, intColumnCount), StringColorString)
                ElseIf mobjMWColumns(intColumnCount).Type = Constant.GridConstants.DataType.DecimalColor Then
                    mobjCelldata(intCount - STARTINDEXFORMWRECORDS)(intColumnCount) = New MWData(mobjRecordHelper.getField(intCount, intColumnCount), DecimalColorString)
                ElseIf mobjMWColumns(intColumnCount).Type = Constant.GridConstants.DataType.String_Left_Aligned Then
                    mobjCelldata(intCount - STARTINDEXFORMWRECORDS)(intColumnCount) = New MWData(mobjRecordHelper.getField(intCount, intColumnCount), String_Left_AlignedString)
                Else
                    mobjCelldata(intCount - STARTINDEXFORMWRECORDS)(intColumnCount) = New MWData(mobjRecordHelper.getField(intCount, intColumnCount), NoDecimalString)
                End If
            Next
        Next
    End Sub
#End Region


    ''' <summary>
    ''' Returns the market part (index 2) of a row key, or "" when the key is blank. A non-blank key
    ''' with fewer than three parts throws on the index.
    ''' </summary>
    Public Shared Function GetMarket(ByVal pstrKey As String) As String
        Dim mSplit() As String

        If pstrKey.Trim.Length > 0 Then
            mSplit = pstrKey.Split("|")
        Else
            Return ""
        End If
        Return mSplit(2)
    End Function

    ''' <summary>
    ''' Returns the token part (index 4) of a row key built as in ShowListViewColumns, or "" when
    ''' the key is blank.
    ''' </summary>
    Public Shared Function getToken(ByVal pstrKey As String) As String
        Dim mSplit() As String

        If pstrKey.Trim.Length > 0 Then
            mSplit = pstrKey.Split("|")
        Else
            Return ""
        End If
        Return mSplit(4)
    End Function

    ''' <summary>
    ''' Turns the raw exchange code at index 6 of the key into its display string. Keys from type 2
    ''' grids end at the token and have no index 6. A blank key falls through and returns Nothing.
    ''' </summary>
    Public Shared Function GetExchangeString(ByVal pstrKey As String) As String
        If pstrKey.Trim.Length > 0 Then
            Dim intExchange As Integer
            Dim strSplit() As String

            strSplit = pstrKey.Split("|")
            intExchange = strSplit(6)

            Return gobjUtilityEMS.GetExchangeString(intExchange)
        Else
        End If

    End Function


    ''' <summary>
    ''' Rebuilds the key layout used in ShowListViewColumns from numbers and reports whether the
    ''' grid has a row with that key. For example, token 500, exchange 1 and market 3 give
    ''' "||3||500||1", or "||3||500" on a type 2 grid.
    ''' </summary>
    Public Function Exists(ByVal pintToken As Integer, ByVal pintExchange As Integer, ByVal pintMarket As Integer) As Boolean
        Dim intRow As Integer
        Dim strKey As String = ""
        If mlngMarketWatchType = 2 Then
            strKey = pintToken
        Else
            strKey = pintToken & "||" & pintExchange
        End If
        strKey = "||" & pintMarket & "||" & strKey
        intRow = ctlMarketWatchControl.GetRowPositionOfKey(strKey, 1)
        If intRow = -1 Then
            Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' Returns the cell for a named column in the row whose key matches, or Nothing when either the
    ''' row or the column cannot be found.
    ''' </summary>
    Public Function GetValueFromColumnName(ByVal pstrColumnName As String, ByVal pstrKey As String) As String
        Dim intKeyIndex As Integer = -1
        Dim intColumnIDIndex As Integer = -1


        intKeyIndex = ctlMarketWatchControl.GetRowPositionOfKey(pstrKey, 1)
        If intKeyIndex = -1 Then
            Return Nothing
        End If

        intColumnIDIndex = ctlMarketWatchControl.GetColumnIndexFromName(pstrColumnName)

        If intColumnIDIndex <> -1 Then
            Return ctlMarketWatchControl.GetCellData(intKeyIndex, intColumnIDIndex)
        Else

            ' Type 2 grids may only have exchange-prefixed columns, so "NORVEVO " is tried before "BSE
            ' " and the first match wins.
            If mlngMarketWatchType = 2 Then
                Dim strName As String = "NORVEVO " & pstrColumnName
                intColumnIDIndex = ctlMarketWatchControl.GetColumnIndexFromName(strName)
                If intColumnIDIndex <> -1 Then
                    Return ctlMarketWatchControl.GetCellData(intKeyIndex, intColumnIDIndex)
                End If

                strName = "BSE " & pstrColumnName
                intColumnIDIndex = ctlMarketWatchControl.GetColumnIndexFromName(strName)
                If intColumnIDIndex <> -1 Then
                    Return ctlMarketWatchControl.GetCellData(intKeyIndex, intColumnIDIndex)
                End If
            End If

            Return Nothing
        End If


    End Function


    ''' <summary>
    ''' Finds the column by its position in the broadcast message, optionally narrowed by exchange.
    ''' The two misses return different values: an unknown key gives Nothing, while an unknown
    ''' column gives "".
    ''' </summary>
    Public Function GetValueFromBroadcast(ByVal pintPositionInBroadcast As Integer, ByVal pstrKey As String, Optional ByVal pintExchange As Integer = -1) As String
        Dim intKeyIndex As Integer = -1
        Dim intColumnIDIndex As Integer = -1


        intKeyIndex = ctlMarketWatchControl.GetRowPositionOfKey(pstrKey, 1)
        If intKeyIndex = -1 Then
            Return Nothing
        End If

        intColumnIDIndex = ctlMarketWatchControl.GetColumnIndexFromBroadcastPosition(pintPositionInBroadcast, pintExchange)

        If intColumnIDIndex <> -1 Then
            Return ctlMarketWatchControl.GetCellData(intKeyIndex, intColumnIDIndex)

        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Collects every key of every row into one "~"-separated string; an empty grid gives "".
    ''' </summary>
    Public Function GetAllKeys() As String
        Dim i As Integer

        Dim strKeys As String = ""

        For i = 0 To ctlMarketWatchControl.MaxRow - 1

            ' Each row's keys are joined with "~" and the rows are also separated by "~".
            If strKeys <> "" Then strKeys &= "~"
            strKeys &= Join(ctlMarketWatchControl.MW_Rows_Array(i).KeysTEM, "~")   'This statement is added to add all keys

        Next
        Return strKeys
    End Function

    ''' <summary>
    ''' Replaces whatever ShowListViewColumns appended to mstrSecurities with the grid's own key
    ''' list from GetKeys(-1, -1), and returns that list.
    ''' </summary>
    Public Function GetAllSecurities() As String
        Dim strScripSymbol As String = ""
        mstrSecurities = ""

        mstrSecurities = ctlMarketWatchControl.GetKeys(-1, -1)
        Return mstrSecurities
    End Function


    ''' <summary>
    ''' Reads the buy price when pstrType is exactly "BUY" and the sell price for any other value,
    ''' always from the grid's current row. The exchange string is joined directly to the base
    ''' column name, so any separator must already be inside pstrExchangeString.
    ''' </summary>
    Public Function GetPrice(ByVal pstrType As String, ByVal pstrExchangeString As String, Optional ByVal pstrKey As String = "") As String

        Dim intIndexHeader, intCurRow As Integer
        Dim strColumnName As String

        If pstrExchangeString.Trim() = "" Then
            If pstrType = "BUY" Then
                strColumnName = gstrBuyPriceColNm
            Else
                strColumnName = gstrSellPriceColNm
            End If
        Else
            If pstrType = "BUY" Then
                strColumnName = pstrExchangeString & gstrBuyPriceColNm
            Else
                strColumnName = pstrExchangeString & gstrSellPriceColNm
            End If
        End If

        ' The leg of the currently selected column decides the prefix, e.g. leg "L1" and exchange
        ' "NORVEVO" look up "L1.NORVEVO" followed by the buy column name.
        If mobjMarketWatchHelper.LegNames IsNot Nothing AndAlso mobjMarketWatchHelper.LegNames.Count > 0 Then

            If Not mobjMarketWatchHelper.LegNames(ctlMarketWatchControl.GetCurrentColumnInfo().LegID) Is Nothing Then
                If mobjMarketWatchHelper.LegNames(ctlMarketWatchControl.GetCurrentColumnInfo().LegID).ToString().Trim.Length > 0 Then
                    'over ride strColumnName with legName.strColumnName
                    strColumnName = mobjMarketWatchHelper.LegNames.Item(ctlMarketWatchControl.GetCurrentColumnInfo().LegID) & "." & strColumnName
                Else
                End If
            End If

        End If
        ' A name that matches no column, or a grid with no current row, gives the string "0".
        intIndexHeader = ctlMarketWatchControl.GetColumnIndexFromName(strColumnName)


        If intIndexHeader = "-1" Then
            Return "0"
        Else
            intCurRow = ctlMarketWatchControl.CurRow
            If intCurRow = "-1" Then
                Return "0"
            Else
                Return ctlMarketWatchControl.GetCellData(intCurRow, intIndexHeader)
            End If
        End If

    End Function


    ''' <summary>
    ''' Uses the same lookup as GetPrice but for the "LTP" column. Exchange "NORVEVO " and leg "L1"
    ''' give "L1.NORVEVO LTP", and there is no leg prefix when the current column's leg has no name.
    ''' </summary>
    Public Function GetLTP(ByVal pstrExchangeString As String, Optional ByVal pstrKey As String = "") As String
        Dim intIndexHeader, intCurRow As Integer
        Dim strColumnName As String = "LTP"


        If pstrExchangeString.Trim() <> "" Then
            strColumnName = pstrExchangeString & strColumnName

        End If

        If mobjMarketWatchHelper.LegNames IsNot Nothing AndAlso mobjMarketWatchHelper.LegNames.Count > 0 Then

            If Not mobjMarketWatchHelper.LegNames(ctlMarketWatchControl.GetCurrentColumnInfo().LegID) Is Nothing Then
                If mobjMarketWatchHelper.LegNames(ctlMarketWatchControl.GetCurrentColumnInfo().LegID).ToString().Trim.Length > 0 Then
                    'over ride strColumnName with legName.strColumnName
                    strColumnName = mobjMarketWatchHelper.LegNames.Item(ctlMarketWatchControl.GetCurrentColumnInfo().LegID) & "." & strColumnName
                Else
                End If
            End If

        End If
        intIndexHeader = ctlMarketWatchControl.GetColumnIndexFromName(strColumnName)

        If intIndexHeader = "-1" Then
            Return "0"
        Else
            intCurRow = ctlMarketWatchControl.CurRow
            If intCurRow = "-1" Then
                Return "0"
            Else
                Return ctlMarketWatchControl.GetCellData(intCurRow, intIndexHeader)
            End If
        End If

    End Function


    ''' <summary>
    ''' Unlike GetPrice, the leg comes from the caller and no exchange prefix is used. The column
    ''' index comes from the helper's control, but the row and cell come from ctlMarketWatchControl,
    ''' so both controls need the same column layout.
    ''' </summary>
    Public Function GetArbitragPrice(ByVal pstrType As String, ByVal pstrLegId As String, Optional ByVal pstrFindRowForKey As String = "") As String
        Dim intIndexHeader As Integer
        Dim intCurRow As Integer
        Dim strColumnName As String
        Dim clsMarketWatchHelper As MarketWatchHelper

        clsMarketWatchHelper = mobjMarketWatchHelper


        If pstrType = "BUY" Then
            strColumnName = gstrBuyPriceColNm
        Else
            strColumnName = gstrSellPriceColNm
        End If

        ' Convert.ToString turns a Nothing leg name into "", so an unnamed leg keeps the bare
        ' column name.
        If Convert.ToString(clsMarketWatchHelper.LegNames(pstrLegId)).Trim() <> "" Then
            strColumnName = clsMarketWatchHelper.LegNames(pstrLegId) & "." & strColumnName
        End If

        intIndexHeader = clsMarketWatchHelper.getMarketWatchControl.GetColumnIndexFromName(strColumnName)

        If intIndexHeader = "-1" Then
            Return "0"
        Else
            ' With no key, the current row is used; otherwise the row is looked up by key. A
            ' missing row gives "0".
            If pstrFindRowForKey = "" Then
                intCurRow = ctlMarketWatchControl.CurRow
            Else
                intCurRow = ctlMarketWatchControl.GetRowPositionOfKey(pstrFindRowForKey, 1)
            End If

            If intCurRow = "-1" Then
                Return "0"
            Else
                Return ctlMarketWatchControl.GetCellData(intCurRow, intIndexHeader)

            End If
        End If
    End Function

    ''' <summary>
    ''' Works like GetArbitragPrice but for the LTP column. Any exception inside is caught, and the
    ''' function then returns Nothing instead of "0".
    ''' </summary>
    Public Function GetArbitragLTP(ByVal pstrLegId As String, Optional ByVal pstrFindRowForKey As String = "") As String
        Try
            Dim intIndexHeader As Integer
            Dim intCurRow As Integer
            Dim strColumnName As String = "LTP"

            If Convert.ToString(mobjMarketWatchHelper.LegNames(pstrLegId)).Trim() <> "" Then
                strColumnName = mobjMarketWatchHelper.LegNames(pstrLegId) & "." & strColumnName
            End If

            intIndexHeader = mobjMarketWatchHelper.getMarketWatchControl.GetColumnIndexFromName(strColumnName)

            If intIndexHeader = "-1" Then
                Return "0"
            Else
                If pstrFindRowForKey = "" Then
                    intCurRow = ctlMarketWatchControl.CurRow
                Else
                    intCurRow = ctlMarketWatchControl.GetRowPositionOfKey(pstrFindRowForKey, 1)
                End If

                If intCurRow = "-1" Then
                    Return "0"
                Else
                    Return ctlMarketWatchControl.GetCellData(intCurRow, intIndexHeader)
                End If
            End If
        Catch ex As Exception

        End Try
    End Function

    Private Sub mntRect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntRect.Click
        ' The two fill style items are kept opposite, so exactly one of rect and font is checked
        ' after each click.
        mntRect.Checked = Not mntRect.Checked
        mntFont.Checked = Not mntRect.Checked
        If mntRect.Checked Then
            ctlMarketWatchControl.FillStyle = FillStyleBorder.Rectangle
        Else
            ctlMarketWatchControl.FillStyle = FillStyleBorder.Font
        End If

        ' FillData(False) redraws the grid with the newly chosen style.
        ctlMarketWatchControl.FillData(False)
    End Sub

    Private Sub mntSaveScreenSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSaveScreenSettings.Click
        ' Saves first and clears the column reorder flag only afterwards.
        SaveScreenSettings()
        mblnHasColumnReOrdered = False

    End Sub

    ''' <summary>
    ''' In local mode this hands off to SaveScreenSettingsLocal and returns. Otherwise the layout is
    ''' sent to the server as two parallel lists, where the name at index i pairs with the value at
    ''' index i.
    ''' </summary>
    Private Sub SaveScreenSettings(Optional ByVal pblnSuppressMessage As Boolean = False, Optional ByVal pblnShowMessage As Boolean = True)
        If gblnMarketWatchLocal Then
            SaveScreenSettingsLocal(pblnSuppressMessage, pblnShowMessage)
            Exit Sub
        End If

        Dim strResponse As String
        Dim clmMarketWatchColumns As MWColumn()
        Dim lstAllParametersforSP, lstAllValuesforSP As New System.Collections.ArrayList
        Dim intCount As Int16
        clmMarketWatchColumns = ctlMarketWatchControl.MW_Columns_Array
        Dim strURL As String = Constants.MarketwatchConstants.URL_EDIT_ARBITRAGE_MARKET_WATCH
        lstAllParametersforSP.Add("MWID")
        lstAllValuesforSP.Add(Me.MarketWatchId.ToString)

        lstAllParametersforSP.Add("MWSortType")
        lstAllValuesforSP.Add(CInt(Me.mobjMarketWatchHelper.SortType).ToString)

        lstAllParametersforSP.Add("MWSortFrequency")
        lstAllValuesforSP.Add(Me.mobjMarketWatchHelper.SortFrequency.ToString)


        lstAllParametersforSP.Add("MWROWSTATE")
        lstAllValuesforSP.Add(Me.mobjMarketWatchHelper.ROWSTATE.ToString)

        lstAllParametersforSP.Add("numberofmarketwatchfields")
        lstAllValuesforSP.Add(clmMarketWatchColumns.Length.ToString)

        ' Each column adds six parameters, each suffixed with the column's index. MWFPosition is
        ' that index, so the grid's current column order is what gets saved. With three columns
        ' this adds 18 pairs, MWFID0 to MWFROWSTATE2, after the five header pairs.
        For intCount = 0 To clmMarketWatchColumns.Length - 1
            lstAllParametersforSP.Add("MWFID" & intCount)
            lstAllValuesforSP.Add(clmMarketWatchColumns(intCount).ID.ToString)
            lstAllParametersforSP.Add("MWFSortSequence" & intCount)
            lstAllValuesforSP.Add(clmMarketWatchColumns(intCount).SortSequence.ToString)

            lstAllParametersforSP.Add("MWFSortOrder" & intCount)
            lstAllValuesforSP.Add(CInt(clmMarketWatchColumns(intCount).SortDirection).ToString)

            lstAllParametersforSP.Add("MWFPosition" & intCount)
            lstAllValuesforSP.Add(intCount.ToString)

            lstAllParametersforSP.Add("MWFFIELD3" & intCount)
            lstAllValuesforSP.Add(clmMarketWatchColumns(intCount).Width.ToString)

            lstAllParametersforSP.Add("MWFROWSTATE" & intCount)
            lstAllValuesforSP.Add(clmMarketWatchColumns(intCount).RowState.ToString())

        Next
        ' Two empty name and value pairs end both lists.
        lstAllParametersforSP.Add("")
        lstAllValuesforSP.Add("")

        lstAllParametersforSP.Add("")
        lstAllValuesforSP.Add("")

        ' The reply is parsed below as a record set whose first record holds a status code and a
        ' message.
        strResponse = GetDataFromServer(strURL, lstAllParametersforSP.ToArray(Type.GetType("System.String")), lstAllValuesforSP.ToArray(Type.GetType("System.String")), False, Nothing, False, "")

        ''Checking if values not recd properly
        mobjRecordHelper = New RecordSplitter.RecordHelper(strResponse)
        ' A non-zero status in field (0,0) means an error, with its text in field (0,1). When
        ' pblnSuppressMessage is True the text is shown in a message box; otherwise it is thrown
        ' as an exception. Either way, mobjRecordHelper has already been replaced by this reply.
        If CInt(mobjRecordHelper.getField(0, 0)) <> 0 Then
            If pblnSuppressMessage Then
                MessageBox.Show(mobjRecordHelper.getField(0, 1), Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Throw New Exception("EditArbitrageMarketWatchTokens  : " & mobjRecordHelper.getField(0, 1))
            End If

        Else
            ' On success, the confirmation is shown whatever pblnShowMessage says. The reply then
            ' becomes the helper's record source and the data and header are rebuilt. The columns
            ' message is sent only when gblnUseConsizedMWMsg is set.
            MessageBox.Show("Screen Settings in MarketWatch Saved", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            mobjMarketWatchHelper.RecordHelper = mobjRecordHelper
            mobjMarketWatchHelper.FillMarketWatchData()
            ctlMarketWatchControl.FillHeader()
            If gblnUseConsizedMWMsg Then
                SendSetColumnsMsg(Nothing)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies each grid column's width, index position, sort sequence and sort direction into the
    ''' selected field with the same ID; columns whose ID is not among the selected fields are
    ''' skipped. The confirmation appears only when saving returns True and pblnShowMessage is True.
    ''' </summary>
    Private Sub SaveScreenSettingsLocal(Optional ByVal pblnSuppressMessage As Boolean = False, Optional ByVal pblnShowMessage As Boolean = True)
        Dim arrMWColumns As MWColumn() = ctlMarketWatchControl.MW_Columns_Array


        For intCount As Int16 = 0 To arrMWColumns.Length - 1
            If mobjMarketWatchController.MarketWatchSelectedFields.Contains(arrMWColumns(intCount).ID) = True Then
                mobjMarketWatchController.MarketWatchSelectedFields.MarketWatchField(arrMWColumns(intCount).ID).Width = arrMWColumns(intCount).Width
                mobjMarketWatchController.MarketWatchSelectedFields.MarketWatchField(arrMWColumns(intCount).ID).Position = intCount
                mobjMarketWatchController.MarketWatchSelectedFields.MarketWatchField(arrMWColumns(intCount).ID).SortSequence = arrMWColumns(intCount).SortSequence
                mobjMarketWatchController.MarketWatchSelectedFields.MarketWatchField(arrMWColumns(intCount).ID).SortOrder = arrMWColumns(intCount).SortDirection
            End If


        Next

        If mobjMarketWatchController.SaveMarketWatchSelectedFields = True Then
            If pblnShowMessage Then
                MessageBox.Show("Screen Settings Successfully Saved.", "Screen Settings", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes focus straight on to the grid.
    ''' </summary>
    Private Sub frmMultiLegMW_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.GotFocus
        ctlMarketWatchControl.Focus()
    End Sub

    Private Sub frmMultiLegMW_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Pulls a stale selected column back to the last column: 8 with 6 columns becomes 5. With
        ' no columns it becomes -1, and the fallback branch below is taken.
        If mintSelectedCol >= mintNumberOfColumns Then
            mintSelectedCol = mintNumberOfColumns - 1
        End If
        ' Marks this form as the active market watch and clears the MBP and popup state.
        gblnIsMBPActive = False
        gstrActivePopupWin = ""
        gfrmActiveMarketWatch = Me
        ctlMarketWatchControl.Focus()
        ' Column 0 is the hidden key column, so a saved selection is restored only when its column
        ' is above 0. Otherwise the first visible cell (0, 1) is clicked, if the grid has any rows
        ' and columns.
        If mintSelectedRow >= 0 And mintSelectedCol > 0 Then
            ctlMarketWatchControl_GridItemClicked(mintSelectedRow, mintSelectedCol)
        Else
            If ctlMarketWatchControl.MaxRow > 0 And ctlMarketWatchControl.MaxCol > 0 Then
                ctlMarketWatchControl_GridItemClicked(0, 1)
            End If
        End If
    End Sub

    Private Sub mntFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntFont.Click
        ' Works as the mirror of mntRect_Click: the two items stay opposite and the grid is
        ' redrawn with the chosen style.
        mntFont.Checked = Not mntFont.Checked

        mntRect.Checked = Not mntFont.Checked
        If mntFont.Checked = True Then
            ctlMarketWatchControl.FillStyle = FillStyleBorder.Font
        Else
            ctlMarketWatchControl.FillStyle = FillStyleBorder.Rectangle
        End If
        ctlMarketWatchControl.FillData(False)
    End Sub

    Private Sub mntRefreshColorSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntRefreshColorSettings.Click
        RefreshColorSettings()
    End Sub

    ''' <summary>
    ''' Reloads the user's colours before refilling the grid, so the repaint uses them.
    ''' </summary>
    Public Sub RefreshColorSettings()
        LoadUserSelectedColors()
        ctlMarketWatchControl.FillData(True)
    End Sub

    ''' <summary>
    ''' This function will be used to display the details window of the symbol and series selected from the marketwatch
    ''' </summary>
    ''' <param name="pstrSymbol"></param>
    ''' <param name="pstrSeries"></param>
    ''' <param name="pstrExchange"></param>
    ''' <remarks></remarks>
    Public Sub ShowSecurityDetails(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrExchange As String)
        ' gfrmDetailsSecurityContract is one window shared by the security, contract and BSE
        ' contract views. A live window of the wanted kind, found by its Name, is refilled and
        ' brought forward; a window of another kind is closed and replaced.
        If Not (gfrmDetailsSecurityContract Is Nothing) Then
            If Not (gfrmDetailsSecurityContract.IsDisposed) AndAlso gfrmDetailsSecurityContract.Name = "frmSecurity" Then
                CType(gfrmDetailsSecurityContract, frmSecurity).ShowSecurityDetails(pstrSymbol, pstrSeries, pstrExchange)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            End If
            gfrmDetailsSecurityContract.Close()
        End If
        gfrmDetailsSecurityContract = New frmSecurity()
        ' The new window joins this form's own MDI parent only when gblnMDIChild is set and
        ' SetMultiFrmOnwer is Nothing; otherwise it goes under gfrmMDIMain.
        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If
        ' An exception from Show is swallowed, and the details are filled only after the window
        ' has been shown.
        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try

        CType(gfrmDetailsSecurityContract, frmSecurity).ShowSecurityDetails(pstrSymbol, pstrSeries, pstrExchange)
    End Sub
    ''' <summary>
    ''' This function will be used to display the details window of the symbol Expiry Date and Instruments selected from the marketwatch
    ''' </summary>
    ''' <param name="pstrSymbol"></param>
    ''' <param name="pstrInstrument"></param>
    ''' <param name="pstrExpiryDate"></param>
    ''' <remarks></remarks>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        ' Follows the same reuse rule as ShowSecurityDetails, matched on the name "frmContract",
        ' and passes the token through to the contract window.
        If Not (gfrmDetailsSecurityContract Is Nothing) Then
            If Not (gfrmDetailsSecurityContract.IsDisposed) AndAlso gfrmDetailsSecurityContract.Name = "frmContract" Then
                CType(gfrmDetailsSecurityContract, frmContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            End If
            gfrmDetailsSecurityContract.Close()
        End If
        gfrmDetailsSecurityContract = New frmContract()
        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If
        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try

        CType(gfrmDetailsSecurityContract, frmContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' This function will be used to display the BSE details window of the symbol Expiry Date and Instruments selected from the marketwatch
    ''' </summary>
    ''' <param name="pstrSymbol"></param>
    ''' <param name="pstrInstrument"></param>
    ''' <param name="pstrExpiryDate"></param>
    ''' <remarks></remarks>
    Public Sub ShowBSEContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        ' Follows the same reuse rule, matched on "frmContractBSE", so an open window of another
        ' kind is closed before this one is created.
        If Not (gfrmDetailsSecurityContract Is Nothing) Then
            If Not (gfrmDetailsSecurityContract.IsDisposed) AndAlso gfrmDetailsSecurityContract.Name = "frmContractBSE" Then
                CType(gfrmDetailsSecurityContract, frmContractBSE).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            End If
            gfrmDetailsSecurityContract.Close()
        End If
        gfrmDetailsSecurityContract = New frmContractBSE()
        If gblnMDIChild AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If
        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try

        CType(gfrmDetailsSecurityContract, frmContractBSE).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub
End Class
