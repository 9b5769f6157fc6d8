' Loads a multi-leg market watch grid from a local database or a server request, parses the reply
' with a record splitter, and hands it to a helper that drives the grid control. Key handling on
' the form switches between MDI tabs, adds scrips within a scrip limit, copies, cuts and pastes
' rows, and deletes rows, also updating the local store when that is in use. Broadcast messages
' pass through MessageArrived into the helper, and the row references it returns get their
' formulas re-evaluated, with an auto sort when sorting by column value. On close the form offers
' to save changed settings, removes itself from the global window array, deletes a temporary
' market watch and kills the Excel process tied to the grid's worksheet. In this file
' mobjMarketWatchHelper is only created by SetMessage, which LoadMW calls on a successful reply,
' so the key handlers depend on a load having succeeded.
Imports Constants
Imports System.Windows.Forms.Keys
Imports GUI
Imports System.IO

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Member Variables"

    ''' <summary>
    ''' Jagged cell data array; FillListViewColumns resizes the outer array to mintNumberOfRecords
    ''' slots, and each inner array stays Nothing until assigned.
    ''' </summary>
    Private mobjCelldata()() As MultiLegMW.MWData


#End Region

#Region "Loading MarketWatch"

    ''' <summary>
    ''' Returns mblnLoaded, which is set True only when field (0,0) of the reply equals the success
    ''' flag. The server branch clears mblnLoaded before its request, while the local branch leaves
    ''' the earlier value until a success sets it. Any exception clears the flag and is rethrown
    ''' wrapped, with the original as the inner exception.
    ''' </summary>
    Private Function LoadMW(ByVal pintMarketWatchId As Integer) As Boolean
        Try
            ' Reset first so that a failed load leaves mintMaxRowEver at 0; it only takes the
            ' grid's MaxRow after a successful load.
            mintMaxRowEver = 0
            Dim objRecordHelper As RecordSplitter.RecordHelper
            Dim strData As String

            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                'Instantiate MarketWatch controller which handles the saving, loading and managing the MarketWatch
                mobjMarketWatchController = New LDB.LocalMarketWatch.MarketWatchController(gobjUtilityLoginDetails.UserId, gobjSQLLiteUserScreenFieldsCon, pintMarketWatchId)
                ' The string returned here goes through the same RecordHelper parsing and success
                ' test as the server reply below.
                strData = GetDataFromLocalDB(Nothing)
            Else
                Dim strRequest As String
                Dim strResponse As String
                Dim strKeys As ArrayList
                Dim strValues As ArrayList

                strValues = New ArrayList
                strKeys = New ArrayList
                strRequest = Constants.MarketwatchConstants.URL_LIST_ARBITRAGE_MARKET_WATCH
                mblnLoaded = False

                ' strKeys and strValues are parallel lists: the key at index i is sent with the
                ' value at index i, so every Add must keep the two lists in the same order.
                strKeys.Add("marketwatchusid")
                strValues.Add(gobjUtilityLoginDetails.UserLoginId)
                strKeys.Add("MWID")
                strValues.Add(pintMarketWatchId.ToString)
                ' Adding MODE=PROXY only over HTTP shifts the later pairs up by one index in both
                ' lists together, so they stay aligned. With HTTP the keys are marketwatchusid,
                ' MWID, MODE, login key, thick-client parameter, and the values line up at indices
                ' 0 to 4.
                If gblnConnectOnHTTP Then
                    strKeys.Add("MODE")
                    strValues.Add("PROXY")
                End If
                ' Two keys are added, then two values in the same order, so the login pair and the
                ' thick-client pair still sit at matching indices.
                strKeys.Add(gobjUtilityConnParameters.LoginKeyName)
                strKeys.Add(gobjUtilityConnParameters.ThickClientParameter)
                strValues.Add(gobjUtilityConnParameters.LoginKeyValue)
                strValues.Add(gobjUtilityConnParameters.ThickClientValue)
                strData = GetDataFromServer(strRequest, strKeys.ToArray(GetType(System.String)), strValues.ToArray(GetType(System.String)), False, Nothing, False, "")
            End If

            objRecordHelper = New RecordSplitter.RecordHelper(strData)
            ' The parsed records are also kept in mobjRecordHelperExcelMKT, so other code in the
            ' class can reach the raw reply after the load.
            mobjRecordHelperExcelMKT = objRecordHelper
            ' On success the whole raw string, not the parsed helper, goes to SetMessage, which
            ' builds mobjMarketWatchHelper around the grid control.
            If objRecordHelper.getField(0, 0) = General.SUCCESS_FLAG Then
                SetMessage(strData)
                mintMaxRowEver = Me.ctlMarketWatchControl.MaxRow
                ' Calls the grid-click handler for row 0, column 0, so whatever that handler
                ' refreshes reflects the freshly loaded first row.
                Call ctlMarketWatchControl_GridItemClicked(0, 0)
                mblnLoaded = True
                HeaderDisplayHandler(SHOW_HEADER)

            Else
                ' On a failure status, field (0,1) of the reply supplies the message text and
                ' mblnLoaded is not set True.
                System.Windows.Forms.MessageBox.Show(objRecordHelper.getField(0, 1), "Error while loading MarketWatch.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch exp As Exception
            mblnLoaded = False
            Throw New Exception("Error while load MarketWatch : ", exp)
        End Try
        Return mblnLoaded
    End Function

    ''' <summary>
    ''' Returns True, after showing the limit message, when adding another scrip would exceed
    ''' MAX_MARKET_WATCH_TOKENS_PER_MW; a limit of 0 disables the check. Single-leg watches compare
    ''' the row count directly, and multi-leg watches compare rows times legs. With a limit of 50
    ''' and 2 legs, 25 rows give 50 &gt;= 50, so the result is True; 24 rows give 48, so it is
    ''' False. On every path without a Return, the False assigned to the function name is the
    ''' result.
    ''' </summary>
    Public Function checkForMaxScrips() As Boolean
        checkForMaxScrips = False
        If CDbl(mobjMarketWatchHelper.NoOfLegs) = 1 Then
            If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 Then
                If Me.ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                    MessageBox.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return True
                End If
            End If
        Else
            If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 Then
                If Me.ctlMarketWatchControl.MaxRow * CDbl(mobjMarketWatchHelper.NoOfLegs) >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                    MessageBox.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Runs the same limit test as checkForMaxScrips and shows the same message when the row count,
    ''' times the leg count for multi-leg, has reached MAX_MARKET_WATCH_TOKENS_PER_MW.
    ''' </summary>
    Public Sub AddScript(ByVal pstrMarket As System.String)
        If CDbl(mobjMarketWatchHelper.NoOfLegs) = 1 Then
            If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 Then
                If Me.ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                    MessageBox.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Else
            If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 Then
                If Me.ctlMarketWatchControl.MaxRow * CDbl(mobjMarketWatchHelper.NoOfLegs) >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                    MessageBox.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' With Shift held, selects the next MDI tab whose Tag is "1", and rescans from index 0 if none
    ''' is found after the start point. With Tab, it first tries ShiftBetweenPopupWindows and only
    ''' advances to the next tab when that returns False. Errors are written to debug output only.
    ''' </summary>
    Private Sub Shiftwindows(ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Dim intCount As Short
            Dim intIncrement As Short
            Dim intForCount As Short
            Dim bFound As Boolean
            If e.Shift Then
                ' The scan starts at 0 when the last tab is selected; for example, with 4 pages
                ' and index 3 it starts at 0. Otherwise it starts one past the selected tab's
                ' TabIndex.
                intIncrement = IIf(gfrmMDIMain.TabMenu.SelectedIndex = gfrmMDIMain.TabMenu.TabPages.Count - 1, 0, gfrmMDIMain.TabMenu.SelectedTab.TabIndex + 1)
                For intCount = intIncrement To gfrmMDIMain.TabMenu.TabCount - 1
                    If gfrmMDIMain.TabMenu.TabPages.Item(intCount).Tag = "1" Then
                        gfrmMDIMain.TabMenu.SelectedIndex = intCount
                        bFound = True
                        Exit For
                    End If
                Next
                ' The second pass scans from index 0 when the first finds nothing; if the current
                ' tab is the only one tagged "1", it reselects that tab.
                If bFound = False Then
                    For intForCount = 0 To gfrmMDIMain.TabMenu.TabCount - 1
                        If gfrmMDIMain.TabMenu.TabPages.Item(intForCount).Tag = "1" Then
                            gfrmMDIMain.TabMenu.SelectedIndex = intForCount
                            bFound = True
                            Exit For
                        End If
                    Next
                End If

            ElseIf e.KeyCode = Keys.Tab Then
                If ShiftBetweenPopupWindows(False) = False Then
                    ' Advances one tab and wraps from the last to the first: with 3 tabs, index 2
                    ' goes to 0 and index 1 goes to 2.
                    gfrmMDIMain.TabMenu.SelectedIndex = IIf(gfrmMDIMain.TabMenu.SelectedIndex = gfrmMDIMain.TabMenu.TabPages.Count - 1, 0, gfrmMDIMain.TabMenu.SelectedIndex + 1)
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in ShiftWindows " & ex.Message)
            Debug.WriteLine("Error in ShiftWindows " & ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Delete pressed outside the grid is left unhandled, so the focused control keeps the key.
    ''' Ctrl+Shift combinations and Ctrl keys other than C, X and V go to Shiftwindows; everything
    ''' else runs through the chain below.
    ''' </summary>
    Private Sub frmMultiLegMW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete AndAlso Me.ActiveControl.GetHashCode <> ctlMarketWatchControl.GetHashCode Then
            e.Handled = False
            Exit Sub
        End If
        ' Ctrl+Tab reaches Shiftwindows' Tab branch, and Ctrl+Shift+V its Shift branch, while
        ' plain Ctrl+V falls through to the paste branch.
        If e.Control = True AndAlso (e.Shift OrElse Not (e.KeyCode = Keys.C OrElse e.KeyCode = Keys.X OrElse e.KeyCode = Keys.V)) Then
            Shiftwindows(e)
        Else
            If e.KeyCode = Keys.Escape Then
                ' Escape tries to switch popup windows and then continues into the chain below,
                ' where no branch matches Escape.
                ShiftBetweenPopupWindows(False)
            End If
            ' Plain Tab moves focus forward within the form only when the selected MDI tab is
            ' tagged "1", and the key is left unhandled.
            If e.KeyCode = Keys.Tab AndAlso gfrmMDIMain.TabMenu.TabPages.Item(gfrmMDIMain.TabMenu.SelectedIndex).Tag = "1" Then
                Call ProcessTabKey(True)
                e.Handled = False
            ElseIf (e.KeyCode = Keys.F4 OrElse e.KeyCode = Keys.Insert) AndAlso Not e.Alt AndAlso Not e.Shift Then
                ' In a single-line If, every statement after Then, including Exit Sub after the
                ' colon, runs only when the condition is true.
                If mblnIsTemporaryMarketWatch Then MessageBox.Show("You can not Manually Add Scrips to this MarketWatch.", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub

                If checkForMaxScrips() Then Exit Sub
                ShowScripAddControl(CDbl(UBound(mobjMarketWatchHelper.MW_Leg_Wise_Columns)) + 1, mobjMarketWatchHelper.Exchanges, mobjMarketWatchHelper.Markets, mobjMarketWatchHelper.LegNames, mlngMarketWatchId, Me, General.MKT_EQUITY)
                e.Handled = True
            ElseIf (e.KeyCode = Keys.F4 OrElse e.KeyCode = Keys.Insert) AndAlso Not e.Alt AndAlso e.Shift Then
                If mblnIsTemporaryMarketWatch Then MessageBox.Show("You can not Manually Add Scrips to this MarketWatch.", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub

                If checkForMaxScrips() Then Exit Sub
                ShowScripAddControl(CDbl(UBound(mobjMarketWatchHelper.MW_Leg_Wise_Columns)) + 1, mobjMarketWatchHelper.Exchanges, mobjMarketWatchHelper.Markets, mobjMarketWatchHelper.LegNames, mlngMarketWatchId, Me, General.MKT_DERIVATIVE)
                e.Handled = True
            ElseIf e.Control = True AndAlso (e.KeyCode = Keys.C OrElse e.KeyCode = Keys.X) Then
                ' Ctrl+C and Ctrl+X record the current row keys and this form as the sender, and a
                ' cut also stores the source row in mintOldRow. When there are no current keys,
                ' the copy/cut state is cleared.
                mstrRowKey = ctlMarketWatchControl.GetCurrentKeys
                If Not mstrRowKey Is Nothing Then
                    If e.KeyCode = Keys.C Then
                        mblnIsCopy = True
                    ElseIf e.KeyCode = Keys.X Then
                        mblnIsCopy = False
                        mintOldRow = ctlMarketWatchControl.CurRow
                    End If
                    mobjSenderMW = Me
                Else
                    mstrRowKey = Nothing
                    mblnIsCopy = False
                    mobjSenderMW = Nothing
                End If
            ElseIf e.Control = True AndAlso e.KeyCode = Keys.V Then
                ' Paste acts only when the recorded sender has the same window handle hash as this
                ' form; the cut and copy branches both call MoveRow from mintOldRow to the current
                ' row.
                If Not mstrRowKey Is Nothing Then
                    If Not mobjSenderMW Is Nothing AndAlso Not mblnIsCopy Then
                        If mobjSenderMW.Handle.GetHashCode = Me.Handle.GetHashCode Then
                            ctlMarketWatchControl.MoveRow(mintOldRow, ctlMarketWatchControl.CurRow)
                        End If
                    ElseIf Not mobjSenderMW Is Nothing AndAlso mblnIsCopy Then
                        If mobjSenderMW.Handle.GetHashCode = Me.Handle.GetHashCode Then
                            ctlMarketWatchControl.MoveRow(mintOldRow, ctlMarketWatchControl.CurRow)
                        End If
                    End If

                End If

            ElseIf e.KeyCode = Keys.Delete Then
                ' In local mode an empty grid just marks the key handled. Otherwise the row is
                ' removed from the local store, then from the helper, and from the grid only if
                ' the helper reports success. CurRow is read for each of these before the grid row
                ' goes, so all three target the same row. Symbol settings are then saved. The
                ' server path updates only the helper and the grid.
                If gblnMarketWatchLocal Then
                    If Me.ctlMarketWatchControl.MW_Rows_Array.Length = 0 Then e.Handled = True : Exit Sub
                    mobjMarketWatchController.DeleteMarketWatchRow(mobjMarketWatchController.MarketWatch.Id, ctlMarketWatchControl.CurRow)
                    If mobjMarketWatchHelper.DeleteRow(ctlMarketWatchControl.CurRow, gblnMarketWatchLocal) Then
                        ctlMarketWatchControl.DeleteRow(ctlMarketWatchControl.CurRow)
                        e.Handled = True
                    End If
                    SaveSymbolSettings(False)
                    e.Handled = True
                Else
                    If mobjMarketWatchHelper.DeleteRow(ctlMarketWatchControl.CurRow, False) Then
                        ctlMarketWatchControl.DeleteRow(ctlMarketWatchControl.CurRow)
                        e.Handled = True
                    End If
                End If
                'To show proper result while deletion
                ctlMarketWatchControl_GridItemClicked(ctlMarketWatchControl.CurRow, ctlMarketWatchControl.CurCol)

                ' Rebuilt after the removal, so the title reflects the grid's new state.
                Me.Text = GetTitleWithScripInfo()
            End If
        End If
    End Sub

#End Region

#Region "Adding new script"

    ''' <summary>
    ''' Refuses on temporary market watches. Opens a search for the default exchange's equity market
    ''' only when MaxLegs is 1; otherwise nothing happens. This gate reads MaxLegs, whereas
    ''' checkForMaxScrips reads NoOfLegs.
    ''' </summary>
    Public Sub OpenSecuritySearch()
        If mblnIsTemporaryMarketWatch Then MessageBox.Show("You can not Manually Add Scrips to this MarketWatch.", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub

        If CDbl(mobjMarketWatchHelper.MaxLegs) = 1 Then
            If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 Then
                If Me.ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                    MessageBox.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ScriptSearch(CInt(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange)), CInt(General.MKT_EQUITY_VALUE))
        End If
    End Sub

    ''' <summary>
    ''' Same gate as OpenSecuritySearch, but for a caller-chosen exchange and market; CInt throws
    ''' InvalidCastException on non-numeric ids before any search opens.
    ''' </summary>
    Public Sub OpenContractSearch(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)
        If mblnIsTemporaryMarketWatch Then MessageBox.Show("You can not Manually Add Scrips to this MarketWatch.", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub

        If CDbl(mobjMarketWatchHelper.MaxLegs) = 1 Then
            If MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 Then
                If Me.ctlMarketWatchControl.MaxRow >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                    MessageBox.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ScriptSearch(CInt(pstrExchangeId), CInt(pstrMarketId))
        End If
    End Sub

    ''' <summary>
    ''' Passes this form, its parent and the method name ReceiveSelectedScript to the search form.
    ''' Errors appear in a message box, and the Finally block resets the cursor whether or not the
    ''' search fails.
    ''' </summary>
    Public Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Try
            ShowScripSearchForm(pintExchangeId, pintMarketId, mobjSearchedScriptSearchForm, Me, Me.ParentForm, "ReceiveSelectedScript", "", "", "", "", "", False)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Message handling"

    ''' <summary>
    ''' Broadcasts arriving before a load has created the helper are ignored. The helper returns the
    ''' row references touched by the message, and only those rows get their formulas re-evaluated.
    ''' </summary>
    Public Sub MessageArrived(ByVal pstrMessage As String)
        Try
            If Not mobjMarketWatchHelper Is Nothing Then
                Dim objRefList As ArrayList

                objRefList = mobjMarketWatchHelper.FillDatahash_BC_And_Attribute(-1, pstrMessage)
                If Not objRefList Is Nothing Then
                    Call EvaluateFormulasFromBroadcast(objRefList)
                End If
                objRefList = Nothing
            End If
        Catch ex As Exception
            Debug.WriteLine("Error frmMultilegMW MessageArrived" & ex.StackTrace)
            Debug.WriteLine("Error frmMultilegMW MessageArrived" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' When the helper sorts by column value, AutoShort runs after each non-Nothing reference, so a
    ''' broadcast touching three rows sorts the grid three times. Errors go to debug output only.
    ''' </summary>
    Private Sub EvaluateFormulasFromBroadcast(ByVal pobjMWRefList As ArrayList)
        Try

            Dim objMWRef As MultiLegMW.MWRef
            Dim shtRow As Short
            For shtRow = 0 To pobjMWRefList.Count - 1

                objMWRef = pobjMWRefList(shtRow)
                Call mobjMarketWatchHelper.evaluateRowFormulas(objMWRef)
                If Not objMWRef Is Nothing Then
                    If mobjMarketWatchHelper.SortType = Constant.GridConstants.SortType.ByColumnValue Then
                        ctlMarketWatchControl.AutoShort()
                    End If
                End If
            Next
            objMWRef = Nothing
        Catch ex As Exception
            Debug.WriteLine("Error in EvaluateFormulasFromBroadcast " & ex.StackTrace)
            Debug.WriteLine("Error in EvaluateFormulasFromBroadcast " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Closing MarketWatch"

    Public Sub CloseMW()
        ' Cleanup happens in the Closed handler below, which this Close triggers.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order on close: the close broadcast is sent first, then changed settings may be saved, then
    ''' the global array and active-window pointer are cleared, then a temporary watch is deleted,
    ''' the columns message is sent and any linked Excel process is killed.
    ''' </summary>
    Private Sub frmMultiLegMW_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed

        Call SendCloseBroadcastMsg(Nothing)

        If Me.ctlMarketWatchControl.MaxRow > 0 Then
            'Save Symbol setting
            Dim strMsg As String

            ' The prompt is chosen by flag. With only mblnHasColumSorted set, the message mentions
            ' Column Settings but the save below goes through SaveSymbolSettings. With a column
            ' reorder plus a sort but no row changes, only SaveScreenSettings runs.
            If mblnHasColumnReOrdered OrElse mblnHasRowsAddedMoved OrElse mblnHasColumSorted Then

                If mblnHasColumnReOrdered AndAlso mblnHasRowsAddedMoved Then
                    strMsg = "Do  you want to save the Column and Symbol Settings for MarketWatch - " & mstrMarketWatchName
                ElseIf mblnHasColumnReOrdered Then
                    strMsg = "Do  you want to save the Column Settings for MarketWatch - " & mstrMarketWatchName
                ElseIf mblnHasRowsAddedMoved Then
                    strMsg = "Do  you want to save the Symbol Settings for MarketWatch - " & mstrMarketWatchName
                ElseIf mblnHasColumSorted Then
                    strMsg = "Do  you want to save the Column Settings for MarketWatch - " & mstrMarketWatchName
                End If

                ' Temporary market watches never prompt. A failed save shows its message, and
                ' closing carries on.
                If Not mblnIsTemporaryMarketWatch AndAlso MessageBox.Show(strMsg, gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

                    Try
                        If mblnHasColumnReOrdered AndAlso mblnHasRowsAddedMoved Then
                            SaveScreenSettings(False, True)
                            SaveSymbolSettings(False)
                        ElseIf mblnHasColumnReOrdered Then
                            SaveScreenSettings(False, True)
                        ElseIf mblnHasRowsAddedMoved OrElse mblnHasColumSorted Then
                            SaveSymbolSettings(False)
                        End If
                    Catch exp As Exception
                        MessageBox.Show(exp.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        End If

        Dim intIndex As Integer

        'Find the MarketWatch and set it to null and decrease counter variable
        For intIndex = 0 To UBound(gfrmMarketWatch)
            If Not gfrmMarketWatch(intIndex) Is Nothing Then
                If gfrmMarketWatch(intIndex).MarketWatchId = mlngMarketWatchId Then
                    gfrmMarketWatch(intIndex) = Nothing
                    gintNoOfMWOpen = gintNoOfMWOpen - 1
                    Exit For
                End If
            End If
        Next

        If Not gfrmActiveMarketWatch Is Nothing AndAlso Me.Handle.GetHashCode = gfrmActiveMarketWatch.Handle.GetHashCode Then
            gfrmActiveMarketWatch = Nothing
        End If

        If mblnIsTemporaryMarketWatch = True Then
            ' Uses the controller created in LoadMW to drop the temporary market watch from the
            ' local store.
            mobjMarketWatchController.DeleteMarketWatch(mlngMarketWatchId)
        End If

        If gblnUseConsizedMWMsg = True Then
            Call SendSetColumnsMsg(Nothing)
        End If

        Try
            Dim objExcelWorkSheets As Diagnostics.Process()
            Dim intCount As Integer

            ' Kills the first process whose main window handle matches the worksheet's
            ' Application.Hwnd. Any error here is swallowed, so the close still completes.
            If Not Me.ctlMarketWatchControl.getExcelWorkSheet Is Nothing Then
                objExcelWorkSheets = Diagnostics.Process.GetProcesses()

                For intCount = 0 To objExcelWorkSheets.GetUpperBound(0)
                    If objExcelWorkSheets(intCount).MainWindowHandle.ToString = Me.ctlMarketWatchControl.getExcelWorkSheet.Application.Hwnd.ToString Then
                        System.Diagnostics.Process.GetProcessById(objExcelWorkSheets(intCount).Id).Kill()
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub


#End Region

#Region "WorkInProgress"

    Public Sub RefreshMe()
        ' Reloads the same id, rebuilding the controller in local mode and the helper on success;
        ' the Boolean result is discarded.
        Call LoadMW(mlngMarketWatchId)
    End Sub

    ''' <summary>
    ''' Replaces any earlier helper with a new one built from the raw reply, then sets its stock
    ''' data source from gobjGetDataForStocks. The function returns Nothing, and errors are rethrown
    ''' wrapped, so LoadMW wraps them a second time.
    ''' </summary>
    Public Function SetMessage(ByVal pstrMarketWatchData As String) As Object
        Try
            mobjMarketWatchHelper = New MultiLegMW.MarketWatchHelper(pstrMarketWatchData, ctlMarketWatchControl, True)
            mobjMarketWatchHelper.GetDataFromServer = gobjGetDataForStocks
            If mobjMarketWatchHelper Is Nothing Then
                MessageBox.Show(mobjMarketWatchHelper.ToString)
                Me.Close()
            End If
        Catch ex As Exception
            Throw New Exception("", ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads only the first line of the colour file. A missing file or a blank first line leaves
    ''' the grid unchanged. A line that fails to parse shows an error and applies nothing further,
    ''' including the highlighted-decimal setting. Other read errors are ignored, and the reader is
    ''' closed in Finally.
    ''' </summary>
    Public Sub LoadUserSelectedColors()

        If Not (File.Exists(gstruserMWColorFile)) Then
            Exit Sub
        End If
        Dim objStreamReader As StreamReader
        Dim objReadColors As MultiLegMW.clsReadColors

        Try
            objStreamReader = New StreamReader(gstruserMWColorFile)
            Dim strLine As String

            strLine = objStreamReader.ReadLine()
            If Not strLine Is Nothing Then
                If strLine.Trim <> "" Then
                    Try
                        objReadColors = New MultiLegMW.clsReadColors(strLine)

                        ctlMarketWatchControl.RowSelectBGColor = objReadColors.RowSelectBGColor
                        ctlMarketWatchControl.CellSelectBGColor = objReadColors.CellSelectColor
                        ctlMarketWatchControl.GridBGColor = objReadColors.GridBGColor
                        ctlMarketWatchControl.GridFGColor = objReadColors.GridFGColor
                        Me.ctlMarketWatchControl.BackColor = objReadColors.GridBGColor

                        ctlMarketWatchControl.CellUpFillBGColor = objReadColors.CellUpFillBGColor
                        ctlMarketWatchControl.CellUpBorderBGColor = objReadColors.CellUpBorderBGColor
                        ctlMarketWatchControl.CellUpFillFGColor = objReadColors.CellUpFillFGColor
                        ctlMarketWatchControl.CellUpBorderFGColor = objReadColors.CellUpBorderFGColor
                        ctlMarketWatchControl.CellUpFontColor = objReadColors.CellUpFontColor

                        ctlMarketWatchControl.CellDownFillFGColor = objReadColors.CellDownFillFGColor
                        ctlMarketWatchControl.CellDownBorderFGColor = objReadColors.CellDownBorderFGColor
                        ctlMarketWatchControl.CellDownFillBGColor = objReadColors.CellDownFillBGColor
                        ctlMarketWatchControl.CellDownBorderBGColor = objReadColors.CellDownBorderBGColor
                        ctlMarketWatchControl.CellDownFontColor = objReadColors.CellDownFontColor

                        ctlMarketWatchControl.CellNochangeFillBGColor = objReadColors.CellNochangeFillBGColor
                        ctlMarketWatchControl.CellNochangeBorderBGColor = objReadColors.CellNochangeBorderBGColor
                        ctlMarketWatchControl.CellNochangeFillFGColor = objReadColors.CellNochangeFillFGColor
                        ctlMarketWatchControl.CellNochangeBorderFGColor = objReadColors.CellNochangeBorderFGColor
                        ctlMarketWatchControl.CellNoChangeFontColor = objReadColors.CellNoChangeFontColor
                        ctlMarketWatchControl.GridFont = objReadColors.GridFont
                        ctlMarketWatchControl.GridLinesColor = objReadColors.GridLinesColor
                        ctlMarketWatchControl.HighlightedDecimal = gintHighlightedDecInMBPMW

                    Catch ex As Exception
                        MessageBox.Show("Error Reading Color Defaults : " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                End If
            End If
        Catch exp As Exception
            'If file read fails, ignore error
        Finally
            If Not objStreamReader Is Nothing Then
                objStreamReader.Close()
            End If
        End Try

    End Sub

#End Region

    Public Sub FillListViewColumns()

        ' Counts of 0 produce ReDim(-1), which gives zero-length arrays, and the column loop then
        ' does not run.
        ReDim mobjCelldata(mintNumberOfRecords - 1)
        ReDim mobjMWColumns(mintNumberOfColumns - 1)
        ReDim mobjMWRows(mintNumberOfRecords - 1)

        Dim intColumnIndex As Integer
        For intColumnIndex = 0 To mintNumberOfColumns - 1

            mobjMWColumns(intColumnIndex) = New MultiLegMW.MWColumn()
            ' Reads from mobjRecordHelper, not the local helper in LoadMW: record 2 holds names
            ' and record 3 types. Width comes from record 4 when there are at least 6 records, and
            ' otherwise from record 3.
            mobjMWColumns(intColumnIndex).Name = mobjRecordHelper.getField(2, intColumnIndex)
            mobjMWColumns(intColumnIndex).Position = intColumnIndex
            mobjMWColumns(intColumnIndex).SetType(mobjRecordHelper.getField(3, intColumnIndex))
            If mobjRecordHelper.numberOfRecords >= 6 Then
                mobjMWColumns(intColumnIndex).Width = CInt(mobjRecordHelper.getField(4, intColumnIndex))
            Else
                mobjMWColumns(intColumnIndex).Width = CInt(mobjRecordHelper.getField(3, intColumnIndex))
            End If
            ' With at least 6 records this replaces the index assigned above, so the position from
            ' record 5 is the one that stays.
            If mobjRecordHelper.numberOfRecords >= 6 Then
                mobjMWColumns(intColumnIndex).Position = CInt(mobjRecordHelper.getField(5, intColumnIndex))
            End If
            If intColumnIndex = 0 Then
                mobjMWColumns(intColumnIndex).StartingPosition = 0
            Else
                ' Starting positions add up the previous column's width in record order, not in
                ' the order given by Position: widths 50, 80 and 60 give starts of 0, 50 and 130.
                mobjMWColumns(intColumnIndex).StartingPosition = mobjMWColumns(intColumnIndex - 1).StartingPosition + mobjMWColumns(intColumnIndex - 1).Width
            End If
        Next intColumnIndex
    End Sub
End Class
