' Opens per-exchange contract detail windows, saves the grid's row and leg layout, and reacts to
' grid and context-menu events for the multi-leg market watch. The six Show...Contracts methods
' share the global gfrmDetailsSecurityContract slot. Each reuses that slot when it already holds
' the matching form and otherwise closes it and creates a fresh one. Layout is saved either
' locally through mobjMarketWatchController or remotely by flattening every row's legs into
' numbered parameters for GetDataFromServer. Most grid events only raise dirty flags that the save
' path reads and clears to choose its confirmation message; RowsShuffled instead saves at once in
' local mode.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports RecordSplitter
Imports Search

Imports Constants.MarketwatchConstants
Imports Constants.Order_Constants
Imports Constants.General
Imports Constants.Cmd
Imports Constants.MDIConstants
Imports Constants.Cmd.CmdDelimiters
Imports Constants.FaultConstants
Imports Constants.MessageConstants
Imports LDB

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Shows contracts for the given symbol in the single shared contract-details window. If the
    ''' global holds an undisposed form whose Name matches, that form is refreshed in place and
    ''' brought forward. Any other form found in the slot is closed and replaced, so only one
    ''' contract window is kept at a time.
    ''' </summary>
    Public Sub ShowNorvevoCurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not (gfrmDetailsSecurityContract.IsDisposed) Then
                ' Matching is by the form's Name string rather than its type, and the CType below
                ' relies on that name belonging to the expected class.
                If gfrmDetailsSecurityContract.Name = "frmContractNorvevoCurrency" Then
                    CType(gfrmDetailsSecurityContract, frmContractNorvevoCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                    gfrmDetailsSecurityContract.Show()
                    gfrmDetailsSecurityContract.Activate()
                    Return
                End If
            End If
            gfrmDetailsSecurityContract.Close()
        End If

        gfrmDetailsSecurityContract = New frmContractNorvevoCurrency

        ' The window joins this form's own MDI parent only in MDI-child mode with no multi-form
        ' owner set; otherwise it is parented to the main MDI window.
        If gblnMDIChild = True AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        ' Exceptions from Show are swallowed so ShowContracts below still runs on the new form.
        ' Here contracts are loaded after the window is shown, the reverse of the reuse path
        ' above.
        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try

        CType(gfrmDetailsSecurityContract, frmContractNorvevoCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

    End Sub

    ''' <summary>
    ''' Same reuse-or-replace flow as the method above, except that a newly created window also gets
    ''' a caption built from the exchange string for EX_USE.
    ''' </summary>
    Public Sub ShowBSECurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not (gfrmDetailsSecurityContract.IsDisposed) Then
                If gfrmDetailsSecurityContract.Name = "frmContractBSECurrency" Then
                    CType(gfrmDetailsSecurityContract, frmContractBSECurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                    gfrmDetailsSecurityContract.Show()
                    gfrmDetailsSecurityContract.Activate()
                    Return
                End If
            End If
            gfrmDetailsSecurityContract.Close()
        End If

        gfrmDetailsSecurityContract = New frmContractBSECurrency

        If gblnMDIChild = True AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If
        Try
            ' The caption is set inside the Try, so a failure while resolving the exchange string
            ' skips Show but still lets ShowContracts run.
            gfrmDetailsSecurityContract.Text = gobjUtilityEMS.GetExchangeString(gobjUtilityEMS.GetExchangeId(EX_USE)) + " Currency Contract "
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try

        CType(gfrmDetailsSecurityContract, frmContractBSECurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

    End Sub

    ''' <summary>
    ''' Same reuse-or-replace flow over the shared contract window, keyed on the form name checked
    ''' below.
    ''' </summary>
    Public Sub ShowNCDEXContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not (gfrmDetailsSecurityContract.IsDisposed) Then
                If gfrmDetailsSecurityContract.Name = "frmContractNCDEX" Then
                    CType(gfrmDetailsSecurityContract, frmContractNCDEX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                    gfrmDetailsSecurityContract.Show()
                    gfrmDetailsSecurityContract.Activate()
                    Return
                End If
            End If
            gfrmDetailsSecurityContract.Close()
        End If

        gfrmDetailsSecurityContract = New frmContractNCDEX

        If gblnMDIChild = True AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If
        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try

        CType(gfrmDetailsSecurityContract, frmContractNCDEX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

    End Sub

    ''' <summary>
    ''' Same reuse-or-replace flow; a form of another type in the slot is closed before this one is
    ''' created.
    ''' </summary>
    Public Sub ShowNMCEContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not (gfrmDetailsSecurityContract.IsDisposed) Then
                If gfrmDetailsSecurityContract.Name = "frmContractNMCE" Then
                    CType(gfrmDetailsSecurityContract, frmContractNMCE).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                    gfrmDetailsSecurityContract.Show()
                    gfrmDetailsSecurityContract.Activate()
                    Return
                End If
            End If
            gfrmDetailsSecurityContract.Close()
        End If

        gfrmDetailsSecurityContract = New frmContractNMCE

        If gblnMDIChild = True AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If
        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try

        CType(gfrmDetailsSecurityContract, frmContractNMCE).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' Same reuse-or-replace flow, with the reused form refreshed before Show and Activate.
    ''' </summary>
    Public Sub ShowMCXContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not (gfrmDetailsSecurityContract.IsDisposed) Then
                If gfrmDetailsSecurityContract.Name = "frmContractMCX" Then
                    CType(gfrmDetailsSecurityContract, frmContractMCX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                    gfrmDetailsSecurityContract.Show()
                    gfrmDetailsSecurityContract.Activate()
                    Return
                End If
            End If
            gfrmDetailsSecurityContract.Close()
        End If

        gfrmDetailsSecurityContract = New frmContractMCX

        If gblnMDIChild = True AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If
        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try

        CType(gfrmDetailsSecurityContract, frmContractMCX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' Same reuse-or-replace flow over the shared slot, keyed on the form name checked below.
    ''' </summary>
    Public Sub ShowMCXCurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not (gfrmDetailsSecurityContract.IsDisposed) Then
                If gfrmDetailsSecurityContract.Name = "frmContractMCXCurrency" Then
                    CType(gfrmDetailsSecurityContract, frmContractMCXCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                    gfrmDetailsSecurityContract.Show()
                    gfrmDetailsSecurityContract.Activate()
                    Return
                End If
            End If
            gfrmDetailsSecurityContract.Close()
        End If

        gfrmDetailsSecurityContract = New frmContractMCXCurrency

        If gblnMDIChild = True AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If
        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try

        CType(gfrmDetailsSecurityContract, frmContractMCXCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub


    ''' <summary>
    ''' Same reuse-or-replace flow; a new form is parented by the same MDI rule as the methods
    ''' above.
    ''' </summary>
    Public Sub ShowGBOTContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not (gfrmDetailsSecurityContract.IsDisposed) Then
                If gfrmDetailsSecurityContract.Name = "frmContractGBOT" Then
                    CType(gfrmDetailsSecurityContract, frmContractGBOT).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                    gfrmDetailsSecurityContract.Show()
                    gfrmDetailsSecurityContract.Activate()
                    Return
                End If
            End If
            gfrmDetailsSecurityContract.Close()
        End If

        gfrmDetailsSecurityContract = New frmContractGBOT

        If gblnMDIChild = True AndAlso SetMultiFrmOnwer Is Nothing Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If
        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception

        End Try

        CType(gfrmDetailsSecurityContract, frmContractGBOT).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub
    ''' <summary>
    ''' Marks tilde, pipe, single quote, double quote and comma keystrokes as handled, so these
    ''' characters never reach the text. It has no Handles clause, so it runs only where AddHandler
    ''' attaches it.
    ''' </summary>
    Private Sub SymbolAndSeries_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = "~"c Or e.KeyChar = "|"c Or e.KeyChar = "'"c Or e.KeyChar = """"c Or e.KeyChar = ","c Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Passes Nothing for both event arguments because EditMWColumns does not read them.
    ''' </summary>
    Private Sub mntEditColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntEditColumns.Click
        EditMWColumns(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Opens the maintenance dialog for this market watch modally. LoadMultiLegMW is attached to
    ''' the dialog's MarketWatchUpdated event only while the dialog is open, so edits made there
    ''' reload this grid. The handler is detached before the dialog is disposed.
    ''' </summary>
    Private Sub EditMWColumns(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim lFormArbitrageMarketWatch As New frmMaintainArbritrageMarketWatch
            lFormArbitrageMarketWatch.MarketWatchId = mlngMarketWatchId
            If mblnIsTemporaryMarketWatch Then
                lFormArbitrageMarketWatch.IsTemporaryMarketWatch = True
            End If
            AddHandler lFormArbitrageMarketWatch.MarketWatchUpdated, AddressOf LoadMultiLegMW
            lFormArbitrageMarketWatch.ShowDialog()
            ' ShowDialog has returned by this point; the extra Close is issued only when the
            ' dialog reports it never finished loading.
            If Not (lFormArbitrageMarketWatch.mLoaded) Then lFormArbitrageMarketWatch.Close()
            RemoveHandler lFormArbitrageMarketWatch.MarketWatchUpdated, AddressOf LoadMultiLegMW
            lFormArbitrageMarketWatch.Dispose()
        Catch exp As Exception
            MessageBox.Show(exp.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' If SaveSymbolSettings throws, the rows-moved flag stays set and the error is shown instead.
    ''' </summary>
    Private Sub mntSaveSymbolSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSaveSymbolSettings.Click
        Try
            SaveSymbolSettings(True)
            mblnHasRowsAddedMoved = False
        Catch exp As Exception
            MessageBox.Show(exp.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses between local persistence and a server call. The server request carries the market
    ''' watch id, the helper's ROWSTATE and a row count. It then sends one MWTID, MWTRowNo and
    ''' MWTROWSTATE triple per leg. For example, two rows of three legs give suffixes 0 to 5 with
    ''' row numbers 0,0,0,1,1,1.
    ''' </summary>
    Private Sub SaveSymbolSettings(Optional ByVal pblnShowMessage As Boolean = True)
        If gblnMarketWatchLocal Then
            SaveSymbolSettingsLocal(pblnShowMessage)
        Else
            Dim lintCounter As Short

            Dim larCmd As New ArrayList
            Dim larParameterValues As New ArrayList
            Dim lstrResponse As String
            Dim lstrCmd As String

            'In case this function is called when we open a MW again, we should not reconstruct the whole row 
            'but just reposition them as desired by the user. So we need a status flag which reconstructs 
            'the mw if used befor expiring or reposition of already open MW.
            'MWROWSTATE' is the new paramenter added to this effect in which mobjMarketWatchHelper.ROWSTATE, an
            'enumerater where 0 implies new code 1 indicates just a reshuffle of the rows

            Dim lintRows As Short
            Dim lintLegs As Short

            Dim lmWRows As MultiLegMW.MWRow()
            lmWRows = ctlMarketWatchControl.MW_Rows_Array

            lstrCmd = URL_EDIT_ARBITRAGE_MARKET_WATCH_TOKENS
            larCmd.Add("MWID")
            larParameterValues.Add(MarketWatchId.ToString)

            larCmd.Add("MWROWSTATE")
            larParameterValues.Add(mobjMarketWatchHelper.ROWSTATE.ToString)

            larCmd.Add("rowcount")
            ' For example, 4 rows with MaxLegs 2 send a rowcount of 8.
            larParameterValues.Add(((lmWRows.Length) * CInt(mobjMarketWatchHelper.MaxLegs)).ToString)

            ' lintCounter runs across all rows so parameter suffixes are unique for the whole
            ' request, while MWTRowNo carries the grid row index.
            lintCounter = 0
            For lintRows = 0 To lmWRows.Length - 1
                For lintLegs = 0 To lmWRows(lintRows).IDs.Length - 1
                    larCmd.Add("MWTID" & lintCounter)
                    larParameterValues.Add(lmWRows(lintRows).IDs(lintLegs).ToString)

                    larCmd.Add("MWTRowNo" & lintCounter)
                    larParameterValues.Add(lintRows.ToString)

                    larCmd.Add("MWTROWSTATE" & lintCounter)
                    larParameterValues.Add(lmWRows(lintRows).RowStates(lintLegs).ToString)
                    lintCounter = lintCounter + 1
                Next
            Next

            ' Two empty name/value pairs close both arrays; they are appended in step so names and
            ' values stay index-aligned.
            larCmd.Add("")
            larParameterValues.Add("")
            larCmd.Add("")
            larParameterValues.Add("")

            'LDB : We get dataFromServer here from Client shell
            lstrResponse = GetDataFromServer(lstrCmd, larCmd.ToArray(System.Type.GetType("System.String")), larParameterValues.ToArray(System.Type.GetType("System.String")), False, Nothing, False, "")
            ' The reply's first record holds a status in field 0 and, on failure, a message in
            ' field 1 that becomes the exception text. CInt throws if field 0 is not numeric.
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResponse)

            If (CInt(mobjRecordHelper.getField(0, 0)) <> SUCCESS_FLAG) Then
                Throw (New Exception("EditArbitrageMarketWatchTokens  : " & mobjRecordHelper.getField(0, 1)))
            Else
                ' Only one confirmation is shown per save. A pending row move takes priority over
                ' a column sort, and only the flag that produced the message is cleared.
                If mblnHasRowsAddedMoved Then
                    mblnHasRowsAddedMoved = False
                    MessageBox.Show("Symbol Setting in MarketWatch Saved", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf mblnHasColumSorted Then
                    mblnHasColumSorted = False
                    MessageBox.Show("Colunm Setting in MarketWatch Saved", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the controller's token list from the grid and saves it. When the grid yields no
    ''' tokens, the in-memory list is still replaced by the empty one but nothing is saved. The
    ''' confirmation appears only when saving returns True and the caller asked for it.
    ''' </summary>
    Private Sub SaveSymbolSettingsLocal(Optional ByVal pblnShowMessage As Boolean = True)
        Dim lmWRows As MultiLegMW.MWRow()
        lmWRows = ctlMarketWatchControl.MW_Rows_Array

        Dim lobjTokens As New LocalMarketWatch.MarketWatchTokensCollection
        mobjMarketWatchController.MarketWatchTokens.Clear()
        mobjMarketWatchController.MarketWatchTokens = ConstructTokensFromControl()
        If mobjMarketWatchController.MarketWatchTokens.Count > 0 Then
            If mobjMarketWatchController.SaveMarketWatchTokens() Then
                If pblnShowMessage Then
                    MessageBox.Show("Symbol Settings Successfully Saved.", "Symbol Settings", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Flattens the grid into one token per row and leg. The leg count comes from the first row's
    ''' Tokens array and is applied to every row, so each row needs at least that many IDs, KeysTEM
    ''' and RowStates entries. Exchange, segment and token number are parsed from each leg's key.
    ''' The result is an empty collection when the grid has no rows.
    ''' </summary>
    Public Function ConstructTokensFromControl() As LocalMarketWatch.MarketWatchTokensCollection
        Dim lTokensCollection As New LocalMarketWatch.MarketWatchTokensCollection
        Dim lToken As LocalMarketWatch.MarketWatchToken
        Dim lintTokensNo As Integer
        Dim lintCounterRow As Integer
        Dim lintCounterLeg As Integer
        If Not ctlMarketWatchControl.MW_Rows_Array Is Nothing AndAlso _
                                        ctlMarketWatchControl.MW_Rows_Array.Length > 0 Then
            lintTokensNo = ctlMarketWatchControl.MW_Rows_Array(0).Tokens.Length
            For lintCounterRow = 0 To ctlMarketWatchControl.MW_Rows_Array.Length - 1
                For lintCounterLeg = 0 To lintTokensNo - 1

                    lToken = New LocalMarketWatch.MarketWatchToken
                    lToken.Id = ctlMarketWatchControl.MW_Rows_Array(lintCounterRow).IDs(lintCounterLeg)
                    lToken.MarketWatchId = CInt(mlngMarketWatchId)
                    lToken.RowNumber = lintCounterRow
                    lToken.LegId = lintCounterLeg

                    lToken.ExchangeId = CInt(Me.GetExchangeIdFromSelectedLegKey(ctlMarketWatchControl.MW_Rows_Array(lintCounterRow).KeysTEM(lintCounterLeg)))
                    lToken.SegmentId = CInt(Me.GetMarketIdFromSelectedLegKey(ctlMarketWatchControl.MW_Rows_Array(lintCounterRow).KeysTEM(lintCounterLeg)))
                    lToken.Token = CInt(GetTokenFromSelectedLegKey(ctlMarketWatchControl.MW_Rows_Array(lintCounterRow).KeysTEM(lintCounterLeg)))

                    lToken.RowState = ctlMarketWatchControl.MW_Rows_Array(lintCounterRow).RowStates(lintCounterLeg)
                    lTokensCollection.Add(lToken)
                Next

            Next
        End If
        Return lTokensCollection
    End Function


    ''' <summary>
    ''' Returns the grid's row count, or 0 when the array is Nothing or reading it throws.
    ''' </summary>
    Private Function GetScriptCount() As Integer
        Dim lintScriptCount As Integer = 0
        Dim lColMWRows() As MultiLegMW.MWRow
        Try
            lColMWRows = ctlMarketWatchControl.MW_Rows_Array
            If Not (lColMWRows Is Nothing) Then lintScriptCount = lColMWRows.Length
            Return lintScriptCount
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' For example, a watch named Spreads with 12 rows gives "Spreads - (12 Scrips)".
    ''' </summary>
    Private Function GetTitleWithScripInfo() As String
        Dim lstrTitle As String
        lstrTitle = mstrMarketWatchName

        lstrTitle = lstrTitle & " - (" & GetScriptCount() & " Scrips)"
        Return lstrTitle
    End Function

    ''' <summary>
    ''' Searches on gstrCMExchange when the equity segment is current and on gstrFNOExchange
    ''' otherwise, passing the current segment in both cases.
    ''' </summary>
    Private Sub mntGetContractList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntGetContractList.Click
        If gintCurrentSegment = MKT_EQUITY_VALUE Then
            ScriptSearch(CInt(gobjUtilityEMS.GetExchangeId(gstrCMExchange)), gintCurrentSegment)
        Else
            ScriptSearch(CInt(gobjUtilityEMS.GetExchangeId(gstrFNOExchange)), gintCurrentSegment)
        End If
    End Sub

    ''' <summary>
    ''' Fetches the currency-segment contract list for the EX_USE exchange with fixed date and limit
    ''' arguments. Every returned scrip is added to the grid, and colour settings are then
    ''' reapplied.
    ''' </summary>
    Private Sub mntAddReutersFeed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddReutersFeed.Click
        Try
            Dim lcolsrchScripsColl As Utilities.ScriptCollection
            ' Any failure while fetching or adding is reported in a message box.
            lcolsrchScripsColl = gobjBusinessLogic.ScriptDetails.GetContracts(gobjUtilityEMS.GetExchangeId(EX_USE), MKT_CURRENCY_VALUE, "31 Dec 1969", 10000000)
            AddSearchedScrips(Nothing, lcolsrchScripsColl)
            RefreshColorSettings()
            ' The collection is emptied in place, so this happens only after AddSearchedScrips and
            ' RefreshColorSettings have run.
            lcolsrchScripsColl.Clear()
            lcolsrchScripsColl = Nothing
        Catch Exp As Exception
            MessageBox.Show(Exp.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Both order menu items hand off to the main MDI window with no preset order argument.
    ''' </summary>
    Private Sub mntBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntBuy.Click
        gfrmMDIMain.CMBuyOrder(Nothing)
    End Sub

    Private Sub mntSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSell.Click
        gfrmMDIMain.CMSellOrder(Nothing)
    End Sub

    ''' <summary>
    ''' Only marks the layout dirty; the next SaveSymbolSettings reads and clears this flag to pick
    ''' its message.
    ''' </summary>
    Private Sub ctlMarketWatchControl_GridRowShifted(ByVal RowKey() As String, ByVal OldPosition As Integer, ByVal NewPosition As Integer) Handles ctlMarketWatchControl.GridRowShifted
        mblnHasRowsAddedMoved = True
    End Sub

    ''' <summary>
    ''' A header double-click sets the sorted flag that SaveSymbolSettings uses when no row move is
    ''' pending.
    ''' </summary>
    Private Sub ctlmarketwatchcontrol_GridColumnDblClick(ByVal pintColumnPosition As Integer) Handles ctlMarketWatchControl.GridColumnDblClick
        mblnHasColumSorted = True
    End Sub

    ''' <summary>
    ''' A drag that drops a column back in its old place does not count as a reorder.
    ''' </summary>
    Private Sub ctlMarketWatchControl_GridColumnShifted(ByVal ColName As String, ByVal OldPosition As Short, ByVal NewPosition As Short) Handles ctlMarketWatchControl.GridColumnShifted
        If Not (OldPosition = NewPosition) Then
            mblnHasColumnReOrdered = True
        End If
    End Sub

    ''' <summary>
    ''' In local mode every shuffle is saved immediately and without a message, using the same
    ''' clear, rebuild and save steps as SaveSymbolSettingsLocal. In server mode nothing happens
    ''' here.
    ''' </summary>
    Private Sub ctlMarketWatchControl_RowsShuffled(ByVal Rows() As MultiLegMW.MWRow) Handles ctlMarketWatchControl.RowsShuffled
        If gblnMarketWatchLocal Then
            mobjMarketWatchController.MarketWatchTokens.Clear()
            mobjMarketWatchController.MarketWatchTokens = ConstructTokensFromControl()
            mobjMarketWatchController.SaveMarketWatchTokens()
        End If
    End Sub

    ''' <summary>
    ''' Column resizing shares the reorder flag, so either change marks the column layout dirty.
    ''' </summary>
    Private Sub ctlMarketWatchControl_GridReSized(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlMarketWatchControl.GridColumnReSized
        mblnHasColumnReOrdered = True
    End Sub

    ''' <summary>
    ''' Keeps the text before the first comma of the base string and appends the market watch id.
    ''' For example, a base value "X, Text: Y" with id 7 gives "X7". Any error falls back to the
    ''' base string.
    ''' </summary>
    Public Overrides Function ToString() As String
        Try
            Dim lstrTemps As String
            Dim larrKey As String()

            lstrTemps = MyBase.ToString
            larrKey = lstrTemps.Split(",")

            Return (larrKey(0).Trim & mlngMarketWatchId)
        Catch ex As Exception
            Return MyBase.ToString
        End Try
    End Function

    ''' <summary>
    ''' Detaches HeaderDisplayHandler as the form closes so the event no longer calls into this
    ''' form; any error from the removal is ignored.
    ''' </summary>
    Private Sub frmMarketWatch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            RemoveHandler HeaderDisplay, AddressOf HeaderDisplayHandler
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A left click clears mblnItemClicked. A right click relabels the context menu with
    ''' gstrCMSymbol when the current segment is 1 and with gstrFNOSymbol otherwise.
    ''' </summary>
    Private Sub ctlMarketWatchControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlMarketWatchControl.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            mblnItemClicked = False
        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If gintCurrentSegment = 1 Then
                SetTextForMenuItems(gstrCMSymbol)
            Else
                SetTextForMenuItems(gstrFNOSymbol)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The first call while mblnDefaultItemClicked is False leaves mblnItemClicked False and sets
    ''' the default flag; every later call sets mblnItemClicked True. Menu captions are then rebuilt
    ''' with the given scrip name.
    ''' </summary>
    Private Sub SetTextForMenuItems(ByVal pstrScriptName As String)
        If Not mblnDefaultItemClicked Then
            mblnItemClicked = False
            mblnDefaultItemClicked = True
        Else
            mblnItemClicked = True
        End If

        mntViewOrderDetails.Text = "View Order Details For " & pstrScriptName
        mntViewTradeDetails.Text = "View Trade Details For " & pstrScriptName
        mntViewNetPosition.Text = "View Net Positions For " & pstrScriptName
        mntOpenMarketWatch.Text = "Open Distinct Expiry Date MarketWatch For Scrip " & pstrScriptName
        mntChart.Text = "Chart For " & pstrScriptName
    End Sub

    ''' <summary>
    ''' Opens the order list filtered on the current scrip. With no multi-form owner, or when that
    ''' owner is a frmMultipleMW, the shared frmListOrders popup is reused, or created through
    ''' OpenOrderList and then looked up again. Otherwise frmMasters.OpenOrd handles the request.
    ''' </summary>
    Private Sub mntViewOrderDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntViewOrderDetails.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            If IsNothing(SetMultiFrmOnwer) OrElse SetMultiFrmOnwer.GetType() Is GetType(frmMultipleMW) Then
                Dim lfrmOrd As frmListOrders
                If gfrmPopupWinColl IsNot Nothing AndAlso gfrmPopupWinColl.Count > 0 AndAlso gfrmPopupWinColl.ContainsKey("frmListOrders") Then
                    lfrmOrd = CType(gfrmPopupWinColl.Item("frmListOrders"), frmListOrders)
                Else
                    gfrmMDIMain.OpenOrderList(Nothing)
                    ' This lookup expects OpenOrderList to have registered the new list in
                    ' gfrmPopupWinColl under the same key.
                    lfrmOrd = CType(gfrmPopupWinColl.Item("frmListOrders"), frmListOrders)
                End If

                lfrmOrd.RefreshControls()
                ' Segment 1 filters by symbol and series; other segments filter by symbol and
                ' instrument name.
                If gintCurrentSegment = 1 Then
                    lfrmOrd.SetSymbol = gstrCMSymbol
                    lfrmOrd.SetSeries = gstrCMSeries
                Else
                    lfrmOrd.SetSymbol = gstrFNOSymbol
                    lfrmOrd.SetInstrumentName = gstrFNOInstrumentName
                End If

                lfrmOrd.ListOrders(True, True, "", "", "", "", "", "", Nothing)
                lfrmOrd.Show()
                lfrmOrd.Focus()
            Else
                frmMasters.OpenOrd("frmListOrders", gstrCMSymbol, gstrCMSeries, gstrFNOSymbol, gstrFNOInstrumentName)
            End If
        Catch ex As Exception
            ' Errors are only written to debug output, and the cursor reset after the Try runs in
            ' either case.
            Debug.WriteLine("Error: while opening order book from MW " + ex.Message.ToString)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
End Class
