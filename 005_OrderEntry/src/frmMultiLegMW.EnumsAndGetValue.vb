' Supplies the multi-leg market watch form with index enums for its token, column and watch
' records, plus the routines behind its context menu. GetValueArray builds the per-row parameter
' list. The list describes either a real scrip taken from mobjSearchedScript or a blank
' placeholder row keyed by a negative token, and SetMaxBlackRowIndex keeps that token below the
' ones already in the grid. GetValue splits the selected row's caret-separated key and resolves
' the script behind it, and OpenMarketWatch and PopulateScripColl use it to collect the scrips
' sharing the selected symbol. The remaining handlers toggle and persist the header setting, send
' the SETCOLUMNS message over a socket or HTTP, and copy the grid into a new Excel workbook once
' per form.
Imports MultiLegMW
Imports GUI
Imports RecordSplitter
Imports System.Data.OleDb
Imports SocketConnection
Imports Search
Imports Utilities
Imports System.IO

Partial Public Class frmMultiLegMW
    Inherits cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' HeaderDisplayHandler below has this same signature, so it can be invoked through this
    ''' delegate.
    ''' </summary>
    Public Delegate Sub HeaderDisplayEventHandler(ByVal pblnShowHeader As Boolean)
    Public Delegate Sub TitleBarDisplayEventHandler(ByVal PblnDisplayTitleBar As Boolean)

    'Row number for blank row

    Public Enum MW_TOKEN_INFO
        Id = 0
        ExchangeId
        SegmentId
        Token
        RowState

        SIZE
    End Enum

    ''' <summary>
    ''' SIZE evaluates to 14, one past MWFROWSTATE, which is the member count across both field
    ''' groups.
    ''' </summary>
    Public Enum MW_COLUMN_INFO
        'MWColumn Fields
        MWFID = 0
        MWFFieldId
        MWFLegId
        MWFPosition
        SFDisplayName
        FormulaText
        MWFFIELD3
        'Screen Field Fields
        SFTypeAlign
        SFTypeHidden
        SFDataType
        SFPosition
        MWFSortOrder
        MWFSortSequence
        MWFROWSTATE

        SIZE
    End Enum

    ''' <summary>
    ''' SIZE evaluates to 19, the number of watch-level fields listed before it.
    ''' </summary>
    Public Enum MW_INFO
        MWID = 0
        MWUSID
        MWName
        MWSegmentId
        MWFormat
        MWCreatedBy
        MWCreatedAt
        MWLastUpdatedBy
        MWLastUpdatedAt
        MWFIELD1
        MWFIELD2
        MWFIELD3
        MWFIELD4
        MWROWSTATE
        MWType
        MWAdmin
        MWNoOfLegs
        MWSortType
        MWSortFrequency
        SIZE
    End Enum

    ''' <summary>
    ''' Slot order of the list built by GetValueArray; ARRAY_SIZE is 12, the number of slots. The
    ''' Insert calls there append in exactly this order, so reordering members here changes where
    ''' each value lands.
    ''' </summary>
    Private Enum Parameters
        MWTMWID = 0
        Segment
        Exchange
        Token
        Symbol
        Series
        InstrumentName
        ExpiryDate
        StrikePrice
        OptionType
        RowNo
        LegId
        ARRAY_SIZE
    End Enum

#Region "MarketWatch specific functions"

    ''' <summary>
    ''' Returns one value per Parameters slot. With pblnAddBlankRow the list describes a placeholder
    ''' row: segment and exchange are -1 and the token is a fresh negative number. Otherwise every
    ''' value comes from mobjSearchedScript, which must already be set, followed by the row number
    ''' and pintLegId.
    ''' </summary>
    Private Function GetValueArray(ByVal pintLegId As Integer, Optional ByVal pblnAddBlankRow As Boolean = False, Optional ByVal pstrRowNo As String = Nothing) As ArrayList
        Dim larrValuesArray As New ArrayList
        If pblnAddBlankRow = True Then
            Dim lintTempCtr As Integer
            ' Pre-fill all 12 slots with empty strings so the indexed assignments below have
            ' entries to overwrite; assigning at or past Count on an ArrayList throws.
            For lintTempCtr = 0 To Parameters.ARRAY_SIZE - 1
                larrValuesArray.Insert(lintTempCtr, "")
            Next
            larrValuesArray(Parameters.MWTMWID) = mlngMarketWatchId.ToString
            larrValuesArray(Parameters.Segment) = "-1".ToString
            larrValuesArray(Parameters.Exchange) = "-1".ToString

            ' Blank rows get decreasing negative tokens, so each stays distinct from other blank
            ' rows and from real positive tokens. For example, a counter at -2 gives the new row
            ' token -3. SetMaxBlackRowIndex lowers this counter to the smallest negative token
            ' already in the grid.
            mlngBlankRowIndex = mlngBlankRowIndex - 1

            larrValuesArray(Parameters.Token) = (mlngBlankRowIndex).ToString

        Else
            ' Insert at an index equal to the current count appends, so these calls must run in
            ' enum order; an index beyond Count would throw ArgumentOutOfRangeException.
            larrValuesArray.Insert(Parameters.MWTMWID, mlngMarketWatchId.ToString)
            larrValuesArray.Insert(Parameters.Segment, mobjSearchedScript.MarketId.ToString)
            larrValuesArray.Insert(Parameters.Exchange, mobjSearchedScript.ExchangeId.ToString)
            larrValuesArray.Insert(Parameters.Token, (mobjSearchedScript.Id).ToString)

            larrValuesArray.Insert(Parameters.Symbol, mobjSearchedScript.Symbol.ToString)

            ' Equity scrips are cast to Security and carry only a series; anything else is cast to
            ' Contract and fills instrument, expiry, strike and option type instead. A script
            ' whose runtime type does not match its market makes CType throw InvalidCastException.
            If mobjSearchedScript.MarketId = CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                Dim lobjSecurity As Security
                lobjSecurity = CType(mobjSearchedScript, Security)
                larrValuesArray.Insert(Parameters.Series, lobjSecurity.Series.ToString)
                larrValuesArray.Insert(Parameters.InstrumentName, "")
                larrValuesArray.Insert(Parameters.ExpiryDate, "")
                larrValuesArray.Insert(Parameters.StrikePrice, "")
                larrValuesArray.Insert(Parameters.OptionType, "")
            Else
                Dim lobjScript As Contract
                lobjScript = CType(mobjSearchedScript, Contract)
                larrValuesArray.Insert(Parameters.Series, "")
                larrValuesArray.Insert(Parameters.InstrumentName, lobjScript.InstrumentName.ToString)
                larrValuesArray.Insert(Parameters.ExpiryDate, lobjScript.ExpiryDate.ToString)
                ' The raw strike price is passed through GetActualStrikePrice before being stored.
                larrValuesArray.Insert(Parameters.StrikePrice, UtilitiesHelper.UtilityScript.GetActualStrikePrice(lobjScript.StrikePrice.ToString))
                larrValuesArray.Insert(Parameters.OptionType, lobjScript.OptionType.ToString)
            End If

            ' Without an explicit row number, the control's MaxRow is used as the row position.
            If pstrRowNo Is Nothing Then
                larrValuesArray.Insert(Parameters.RowNo, ctlMarketWatchControl.MaxRow.ToString)
            Else
                larrValuesArray.Insert(Parameters.RowNo, pstrRowNo)
            End If

            larrValuesArray.Insert(Parameters.LegId, pintLegId.ToString)
        End If
        Return larrValuesArray
    End Function


    ''' <summary>
    ''' Get The value 
    ''' </summary>
    ''' <param name="pstrName"></param>
    ''' <returns>Value</returns>
    ''' <remarks></remarks>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        ' A name of "Nothing", in any letter case and with surrounding spaces, returns Nothing
        ' without touching the grid.
        Dim lstrText As Object = Nothing
        If pstrName.Trim.ToUpper = "Nothing".Trim.ToUpper Then
            Return lstrText
        End If

        ' The selected row's key holds token, exchange and market at positions 0, 1 and 2 after
        ' splitting on '^'. With no selection there is nothing to resolve, so Nothing is returned.
        Dim lstrCurrentKey As String = ctlMarketWatchControl.GetCurrentKey
        If lstrCurrentKey Is Nothing Then Return Nothing
        Dim larrInfo() As String = lstrCurrentKey.Split("^"c)

        Try
            If Not pstrName Is Nothing AndAlso pstrName.Trim.Length > 0 Then
                ' Names are matched after trimming and upper-casing; unknown names fall through
                ' and return Nothing.
                Select Case pstrName.Trim.ToUpper
                    Case "EXCHANGE"
                        lstrText = larrInfo(1)
                    Case "MARKET"
                        lstrText = larrInfo(2)
                    Case "SEGMENT"
                        If Not lstrCurrentKey Is Nothing Then
                            Dim lobjScript As IScript

                            ' GetScript receives the exchange, token and market parts in that
                            ' order, each converted from the key text; a non-numeric part throws
                            ' and is handled by the Catch.
                            lobjScript = gobjUtilityScript.GetScript(CInt(larrInfo(1)), CLng(larrInfo(0)), CInt(larrInfo(2)))

                            If Not lobjScript Is Nothing Then
                                ' GetType Is compares the exact runtime type, so a subclass of
                                ' Security or Contract matches neither branch and leaves the
                                ' result Nothing. Equity gets the fixed equity segment value; a
                                ' contract gets a segment id looked up from its instrument name.
                                If lobjScript.GetType Is GetType(Security) Then
                                    lstrText = Constants.General.SGT_EQUITY_VALUE
                                ElseIf lobjScript.GetType Is GetType(Contract) Then
                                    Dim lobjcont As Contract
                                    lobjcont = CType(lobjScript, Contract)
                                    If Not lobjcont Is Nothing Then
                                        Dim lintSegmentId As Integer
                                        lintSegmentId = Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(lobjcont.InstrumentName)
                                        lstrText = lintSegmentId.ToString
                                    End If
                                End If
                            End If
                        End If
                    Case "TOKEN"
                        lstrText = larrInfo(0)
                    Case "SYMBOL"
                        Dim lobjScript As IScript

                        lobjScript = gobjUtilityScript.GetScript(CInt(larrInfo(1)), CLng(larrInfo(0)), CInt(larrInfo(2)))

                        If Not lobjScript Is Nothing Then lstrText = lobjScript.Symbol

                    Case "SERIES"
                        Dim lobjEquity As Security
                        ' CType to Security throws InvalidCastException when the selected row is a
                        ' Contract; the Catch then returns Nothing.
                        lobjEquity = CType(gobjUtilityScript.GetScript(CInt(larrInfo(1)), CLng(larrInfo(0)), CInt(larrInfo(2))), Security)

                        If Not lobjEquity Is Nothing Then lstrText = lobjEquity.Series

                    Case "EXPIRYDATE"
                        If Not lstrCurrentKey Is Nothing Then
                            Dim lobjScript As IScript

                            lobjScript = gobjUtilityScript.GetScript(CInt(larrInfo(1)), CLng(larrInfo(0)), CInt(larrInfo(2)))

                            If Not lobjScript Is Nothing Then
                                ' Only contracts yield an expiry; for equity rows the result stays
                                ' Nothing.
                                If lobjScript.GetType Is GetType(Contract) Then
                                    Dim lobjcont As Contract
                                    lobjcont = CType(lobjScript, Contract)
                                    If Not lobjcont Is Nothing Then lstrText = lobjcont.DisplayExpiryDate
                                End If
                            End If
                        End If


                    Case "BACKOFFICEID"
                        lstrText = gobjUtilityLoginDetails.UserBackOfficeId
                End Select
            End If

        Catch lobjExcp As Exception
            ' Errors, such as a key with fewer than three parts, are only logged; the caller
            ' receives whatever value had been set before the failure, usually Nothing.
            Debug.WriteLine("Error in frmMultiLegMW.GetValue : " & lobjExcp.Message)
            Return lstrText
        End Try
        Return lstrText
    End Function
#End Region

    Private Sub mntClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntClose.Click
        Me.Close()
    End Sub

    Private Sub mntHeaderDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntHeaderDisplay.Click
        ' Flips the setting, then persists the new value as text under the user's id. The local
        ' store is used when gblnLDBSelf or gblnLDBAll is set; otherwise the SQL connection is
        ' used, opened first if it is missing or closed.
        SHOW_HEADER = Not SHOW_HEADER
        If (gblnLDBSelf OrElse gblnLDBAll) Then
            UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowHeader, CStr(SHOW_HEADER))
        Else
            If (gobjUserScreenFieldsConn Is Nothing OrElse gobjUserScreenFieldsConn.State = ConnectionState.Closed) Then _
            UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowHeader, CStr(SHOW_HEADER))
        End If
    End Sub

    ''' <summary>
    ''' Applies a header visibility change. The menu caption names the opposite action, then the
    ''' control is invalidated and refilled through FillData(True).
    ''' </summary>
    Public Sub HeaderDisplayHandler(ByVal pblnShowHeader As Boolean)
        ctlMarketWatchControl.ShowHeader(pblnShowHeader)
        If pblnShowHeader Then
            mntHeaderDisplay.Text = "Hide Header"
        Else
            mntHeaderDisplay.Text = "Show Header"
        End If
        ctlMarketWatchControl.Invalidate()
        ctlMarketWatchControl.FillData(True)
    End Sub

    ''' <summary>
    ''' Socket choice falls back from the argument to gobjHBSocket, then to gobjReceiveSocket. If
    ''' all three are Nothing, no message is sent, even in HTTP mode, because the send sits inside
    ''' the socket check.
    ''' </summary>
    Public Sub SendSetColumnsMsg(Optional ByVal pobjSocket As SocketConnection.SocketHelper = Nothing)
        Dim lstrMsg As String
        Dim lstrNewMsgDetails As String = ""
        Try
            If pobjSocket Is Nothing Then
                If Not gobjHBSocket Is Nothing Then
                    pobjSocket = gobjHBSocket
                ElseIf Not gobjReceiveSocket Is Nothing Then
                    pobjSocket = gobjReceiveSocket
                End If
            End If

            If Not pobjSocket Is Nothing Then
                Dim lobjMsgConv As New MessageConverter
                lstrNewMsgDetails = lobjMsgConv.GetNewMessageStructure
                If lstrNewMsgDetails.Trim.Length > 0 Then
                    ' Message layout is SETCOLUMNS|user id|login key|61|column details, with the
                    ' details taken from MessageConverter; empty details skip the send entirely.
                    lstrMsg = "SETCOLUMNS|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|61|" & lstrNewMsgDetails
                    If gblnConnectOnHTTP = False Then
                        pobjSocket.send(lstrMsg)
                    Else
                        SendMSGOverHTTP(lstrMsg)
                    End If
                    ' Reached only when the send did not throw, so MessageConverter is told the
                    ' structure went out only on that path.
                    lobjMsgConv.NewMsgStructureSent()
                Else
                    Debug.WriteLine("Columns were blank while setting 61Message.")
                End If

            End If
        Catch lobjExcp As Exception
            Debug.WriteLine("Error in SendSetColumnMsg : " & lobjExcp.Message)
        End Try
    End Sub

    Private Sub ctlMarketWatchControl_GridColumnClicked(ByVal ColumnPosition As Integer) Handles ctlMarketWatchControl.GridColumnClicked
        ' Applies only when the first leg has a name. The prefix before the first '.' of the
        ' clicked column name is joined to the symbol column name, so a column named A.Price sets
        ' the search column to "A." plus gstrSymbolColNm. The column name must contain a '.',
        ' since IndexOf returning -1 would make Substring throw.
        If Convert.ToString(mobjMarketWatchHelper.LegNames(0)).Trim <> "" Then
            Dim lstrColNm As String = ctlMarketWatchControl.CurColName
            Dim lstrTmp As String = lstrColNm.Substring(0, lstrColNm.IndexOf(".")).Trim
            ctlMarketWatchControl.SearchColumn = lstrTmp & "." & gstrSymbolColNm
        End If
    End Sub

    Private Sub mntAddBlankRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddBlankRow.Click
        ' Same call as AddBlankRow; both routes add a blank row through SetData(True).
        SetData(True)
    End Sub

    Private Sub AddBlankRow()
        SetData(True)
    End Sub

    ''' <summary>
    ''' Walks every row's leg keys and lowers mlngBlankRowIndex to the smallest negative token
    ''' found, so the next decrement in GetValueArray yields an unused token. Example: tokens -1 and
    ''' -4 in the grid with the counter at 0 set it to -4, and the next blank row gets -5.
    ''' </summary>
    Private Sub SetMaxBlackRowIndex()
        Dim lintToken As Long
        Try
            Dim larrLegKeys() As String
            Dim lintRowCtr As Integer
            Dim lintLegCtr As Integer

            For lintRowCtr = 0 To ctlMarketWatchControl.MW_Rows_Array.Length - 1
                larrLegKeys = ctlMarketWatchControl.MW_Rows_Array(lintRowCtr).KeysTEM
                For lintLegCtr = 0 To larrLegKeys.Length - 1
                    lintToken = CLng(GetTokenFromSelectedLegKey(larrLegKeys(lintLegCtr)))
                    ' A positive token marks a real scrip, and the remaining legs of that row are
                    ' skipped. A zero token changes nothing.
                    If lintToken > 0 Then
                        Exit For
                    Else
                        If lintToken < 0 AndAlso lintToken < mlngBlankRowIndex Then
                            mlngBlankRowIndex = lintToken
                        End If
                    End If
                Next
                larrLegKeys = Nothing
            Next
        Catch lobjEx As Exception
            Debug.WriteLine("Error in SetMaxBlackRowIndex : " & lobjEx.Message)
        End Try
    End Sub

    Private Sub OpenMarketWatch()
        ' GetValue returns the market as text, and this late-bound comparison treats markets above
        ' the equity value as contracts; equity rows get the message instead.
        If Me.GetValue("MARKET") > Constants.General.MKT_EQUITY_VALUE Then

            ' PopulateScripColl works by assigning mobjScripColl, so the field is read afterwards
            ' rather than its return value.
            PopulateScripColl()
            If Not mobjScripColl Is Nothing Then
                If mobjScripColl.Count > 0 Then
                    mobjSearchEventArg = New SearchEventArgs(mobjScripColl, Nothing, "")
                    ' A temporary watch opens only when at least one scrip was found, and its
                    ' title carries the selected symbol.
                    mobjTempMW = New TemporaryMW(CStr("MarketWatch For Symbol " & Me.GetValue("SYMBOL")), mobjSearchEventArg)
                End If
            End If
        Else
            MessageBox.Show("This is not a valid Contract.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Function PopulateScripColl() As Utilities.ScriptCollection
        Dim lstrExchangeId As String
        Dim lstrMarketId As String
        Dim lstrSymbol As String

        lstrExchangeId = CStr(Me.GetValue("EXCHANGE"))
        lstrMarketId = CStr(Me.GetValue("MARKET"))
        lstrSymbol = CStr(Me.GetValue("SYMBOL"))
        ' Queries scrips matching the selected row's exchange, market and symbol, storing the
        ' result in mobjScripColl for OpenMarketWatch.
        mobjScripColl = gobjUtilityScript.GetScrips(CInt(lstrExchangeId), CInt(lstrMarketId), lstrSymbol)
    End Function

    Private Sub mntOpenMarketWatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntOpenMarketWatch.Click
        OpenMarketWatch()
    End Sub


    ''' <summary>
    ''' Copies the visible columns and all rows into a new Excel workbook through late-bound COM
    ''' automation. The export runs only when no worksheet is attached to the control yet; once one
    ''' is stored at the end, later calls just reset the cursor.
    ''' </summary>
    Public Sub OpenMWInExcel()
        Me.Cursor = Cursors.WaitCursor

        Dim lshrColmCount As Short = 0
        Dim lshrRowCount As Short = 3

        If Me.ctlMarketWatchControl.getExcelWorkSheet Is Nothing Then
            'All excel related process
            Dim objXLApp, objWorkBk, objWorkSheet As Object
            Dim row As Object

            objXLApp = CreateObject("Excel.Application")
            objXLApp.Visible = True 'makes excel visible to user
            objWorkBk = objXLApp.Workbooks.Add
            objWorkBk.Windows(1).Caption = "Market Watch - " & mstrMarketWatchName
            objWorkSheet = objWorkBk.ActiveSheet
            Try
                'Fill Field Headers/Column Names
                Dim lobjColumn As MWColumn
                ' Row 1 holds headers only for columns with positive width, so hidden columns
                ' leave no gaps.
                For Each lobjColumn In Me.ctlMarketWatchControl.MW_Columns_Array
                    If lobjColumn.Width > 0 Then
                        objWorkSheet.Cells(1, lshrColmCount + 1).Value = lobjColumn.Name
                        objWorkSheet.Cells(1, lshrColmCount + 1).Interior.Color = ColorTranslator.ToOle(ctlMarketWatchControl.ColumnHeaderBGColor)
                        objWorkSheet.Cells(1, lshrColmCount + 1).Font.Color = ColorTranslator.ToOle(Color.Black)
                        objWorkSheet.Cells(1, lshrColmCount + 1).Font.Size = 10
                        objWorkSheet.Cells(1, lshrColmCount + 1).Font.Bold = True
                        lshrColmCount += 1
                    End If
                Next

                lshrRowCount = 2
                lshrColmCount = 1
                Dim lobjRow As MWData()

                ' Data starts at row 2, and the output column counter resets to 1 for each row.
                ' Each cell index within a row is matched to the column array entry at the same
                ' index, so the row arrays and MW_Columns_Array must stay aligned.
                For Each lobjRow In mobjMarketWatchHelper.getMarketWatchControl.MWData_2D_Array

                    Dim llngLegCtr As Integer
                    For llngLegCtr = 0 To CInt(lobjRow.Length - 1)
                        lobjColumn = Me.ctlMarketWatchControl.MW_Columns_Array(llngLegCtr)
                        If lobjColumn.Width > 0 Then
                            'Save the new column data
                            objWorkSheet.Cells(lshrRowCount, lshrColmCount).Interior.Color = ColorTranslator.ToOle(Color.Black)
                            objWorkSheet.Cells(lshrRowCount, lshrColmCount).Font.Color = ColorTranslator.ToOle(Color.White)
                            objWorkSheet.Cells(lshrRowCount, lshrColmCount).Font.Size = 10
                            objWorkSheet.Cells(lshrRowCount, lshrColmCount).Font.Bold = True
                            ' Text format is set before the value so Excel stores the grid text as
                            ' it is instead of converting it to numbers or dates.
                            objWorkSheet.Cells(lshrRowCount, lshrColmCount).NumberFormat = "@"
                            objWorkSheet.Cells(lshrRowCount, lshrColmCount).Value = lobjRow(llngLegCtr).Value
                            lshrColmCount += 1
                        End If
                    Next

                    lshrRowCount += 1
                    lshrColmCount = 1
                Next

                row = objWorkSheet.UsedRange
                row.EntireColumn.AutoFit()

                ' Storing the sheet in both the helper and the control is what makes the check at
                ' the top skip a second export.
                mobjMarketWatchHelper.setExcelWorkSheet(objWorkSheet)
                Me.ctlMarketWatchControl.setExcelWorkSheet(mobjMarketWatchHelper.getExcelWorkSheet)

            Catch objExp As Exception
                Me.Cursor = Cursors.Default
                MessageBox.Show("Some Error Occured While opening excel file" & vbCrLf & objExp.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Finally
                ' The cursor is also reset here, so it is restored after both success and failure.
                Me.Cursor = Cursors.Default
            End Try
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

End Class
