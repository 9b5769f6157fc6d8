' Lists exercise and delivery requests by sending the search-control selections to the server, and
' lets the user edit one, cancel the checked ones or cancel every listed one. GetExerciseList
' fills two parallel name/value arrays indexed by ExerciseParameters, posts them through
' GetDataFromServer and hands the parsed RecordHelper to the list control. The cancel handlers
' first put a marker in a button's Tag, and SelectedNodes reads that Tag to choose between checked
' rows and all rows, then clears both Tags. Editing fetches the record for one ID and opens a
' commodities or general edit form under the same MDI parent.
Imports Trace = System.Diagnostics.Trace
Imports Utilities.GeneralUtilities
Imports Constants.htFontConversionDeclarations

Public Class frmListExercise
    ''' <summary>
    ''' Each member's value is the slot it uses in mstrListExerciseParameters and
    ''' mstrListExerciseValues, so Exchange is 0 and Flag is 12; reordering members moves which name
    ''' pairs with which value.
    ''' </summary>
    Public Enum ExerciseParameters
        Exchange
        Market
        Segment
        Symbol
        Series
        BuySellIndicator
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        Group
        Flag
        SIZE
    End Enum
    Enum FetchParameters
        ExchangeID
        Destination
        SIZE
    End Enum
    ''' <summary>
    ''' Parallel arrays with 16 slots (0 to 15): slot i holds a request parameter name and the same
    ''' slot in mstrListExerciseValues holds its value. Slots 0 to 12 are rewritten on every search,
    ''' while slot 14 is set only on load.
    ''' </summary>
    Private mstrListExerciseParameters(15) As String
    Private mstrListExerciseValues(15) As String

    Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        GetExerciseList()
    End Sub
    ''' <summary>
    ''' Builds the search request from the search control, the login details and the flag combo,
    ''' then asks the server for the list. A reply whose first field is a positive number is treated
    ''' as an error, and field (0,1) is shown as the message; otherwise the whole reply goes to the
    ''' list control. Any exception, including a non-numeric first field failing Convert.ToInt16, is
    ''' only traced, and the buttons come back on in Finally.
    ''' </summary>
    Public Sub GetExerciseList()
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrMsg As String

        Me.Cursor = Cursors.WaitCursor
        Try
            ' Buttons stay disabled for the whole server round trip so no second search or cancel
            ' can start before this one ends.
            EnableDisableButtons(False)
            mstrListExerciseParameters(ExerciseParameters.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
            mstrListExerciseValues(ExerciseParameters.Exchange) = ctlSearchControl.SelectedExchangeId
            mstrListExerciseParameters(ExerciseParameters.Market) = Constants.SearchConstants.PARAMMARKET
            mstrListExerciseValues(ExerciseParameters.Market) = ctlSearchControl.SelectedMarketId
            mstrListExerciseParameters(ExerciseParameters.Segment) = Constants.SearchConstants.PARAMSEGMENT
            mstrListExerciseValues(ExerciseParameters.Segment) = ctlSearchControl.SelectedSegmentId
            mstrListExerciseParameters(ExerciseParameters.Symbol) = Constants.SearchConstants.PARAMSYMBOL
            mstrListExerciseValues(ExerciseParameters.Symbol) = ctlSearchControl.SelectedSymbol
            mstrListExerciseParameters(ExerciseParameters.Series) = Constants.SearchConstants.PARAMSERIES
            mstrListExerciseValues(ExerciseParameters.Series) = ctlSearchControl.SelectedSeries
            mstrListExerciseParameters(ExerciseParameters.BuySellIndicator) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
            mstrListExerciseValues(ExerciseParameters.BuySellIndicator) = ctlSearchControl.SelectedBuySell
            mstrListExerciseParameters(ExerciseParameters.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
            mstrListExerciseValues(ExerciseParameters.InstrumentType) = ctlSearchControl.SelectedInstrumentName
            mstrListExerciseParameters(ExerciseParameters.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
            mstrListExerciseValues(ExerciseParameters.OptionType) = ctlSearchControl.SelectedOptionType
            mstrListExerciseParameters(ExerciseParameters.User) = Constants.SearchConstants.PARAMUSER
            ' The user value comes from the global login details, not from the search control.
            mstrListExerciseValues(ExerciseParameters.User) = gobjUtilityLoginDetails.UserId
            mstrListExerciseParameters(ExerciseParameters.Account) = Constants.SearchConstants.PARAMACCOUNT
            mstrListExerciseValues(ExerciseParameters.Account) = ctlSearchControl.SelectedAccount

            mstrListExerciseParameters(ExerciseParameters.IntraDay) = Constants.SearchConstants.PARAMINTRADAY
            mstrListExerciseValues(ExerciseParameters.IntraDay) = ctlSearchControl.SelectDay
            mstrListExerciseParameters(ExerciseParameters.Group) = Constants.SearchConstants.PARAMGROUP
            mstrListExerciseValues(ExerciseParameters.Group) = ctlSearchControl.SelectedGroup
            mstrListExerciseParameters(ExerciseParameters.Flag) = Constants.ExerciseBean.f_Flag
            ' The combo text maps to a numeric code: "Exercise" sends "1", "Delivery" sends "3",
            ' and the blank entry sends Nothing so no flag value is set.
            If cboEXFlag.SelectedItem = "Exercise" Then
                mstrListExerciseValues(ExerciseParameters.Flag) = "1"
            ElseIf cboEXFlag.SelectedItem = "Delivery" Then
                mstrListExerciseValues(ExerciseParameters.Flag) = "3"
            Else
                mstrListExerciseValues(ExerciseParameters.Flag) = Nothing
            End If
            lstrMsg = GetDataFromServer(Constants.OrderConstants.URL_LIST_EXERCISE, mstrListExerciseParameters, mstrListExerciseValues)
            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrMsg)
            ' Zero or a negative number in field (0,0) counts as success; for example "0" shows
            ' the list and "1" shows the server's message.
            If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MessageBox.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Me.ctlListExercise.SetMessage(lobjRecordHelper)
            End If


        Catch ex As Exception
            Trace.WriteLine("frmListExercise cmdFind_Click Exception " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
            EnableDisableButtons(True)
        End Try

    End Sub

    ''' <summary>
    ''' Exactly one row must be checked. Its first column holds the exercise ID, which is passed to
    ''' InitializeExerciseBasedOnToken. If that text is not numeric, the Long conversion throws and
    ''' the error is only traced.
    ''' </summary>
    Private Sub btnEditExercise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditExercise.Click
        Try
            If ctlListExercise.CheckedItems.Count = 0 Then
                MessageBox.Show("Please Select an order to modify", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf ctlListExercise.CheckedItems.Count > 1 Then
                MessageBox.Show("Single order can be modified at a time", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If ctlListExercise.CheckedItems(0).SubItems(0).Text.Trim <> "" Then
                InitializeExerciseBasedOnToken(CType(ctlListExercise.CheckedItems(0).SubItems(0).Text.Trim, Long))
            Else
                MessageBox.Show("There is no order to modify", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Trace.WriteLine("frmListExercise btnEditExercise_Click Exception " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
            EnableDisableButtons(True)
        End Try

    End Sub

    Private Sub frmListExercise_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Index 14 lies past Flag (12), so GetExerciseList never overwrites this login-id
        ' parameter name.
        mstrListExerciseParameters(14) = Constants.UserConstants.PARAMUSERLOGINID
        Me.AcceptButton = cmdFind
        Me.CancelButton = btnCancel
        ctlListExercise.ScreenId = Constants.ScreenConstants.SCREEN_LIST_ORDER
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        FillSearchControlDefaults(Me.ctlSearchControl)
        ' The blank first entry lets a search run with no flag filter.
        cboEXFlag.Items.Add("")
        cboEXFlag.Items.Add("Exercise")
        cboEXFlag.Items.Add("Delivery")
        ' Runs an initial search on load, so the list is filled before the user presses Find.
        cmdFind_Click(sender, e)
        ShowDockableMsgPnl(Me, pnlSearch, "Exercise Search.", 3, ctlListExercise, Dockmanger)


    End Sub

    ''' <summary>
    ''' Cancels every checked row after a Yes confirmation, sending their IDs comma-separated with a
    ''' fixed destination value. If the server call throws, its message is shown, lstrResult stays
    ''' Nothing and the Split below throws, and that exception is traced by the outer Catch.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lstrTemp() As String
        Dim strFieldNames(4) As String
        Dim strFieldValues(4) As String
        Dim lstrResult As String

        Me.Cursor = Cursors.WaitCursor
        Try
            EnableDisableButtons(False)
            If ctlListExercise.CheckedItems.Count = 0 Then
                MessageBox.Show("Select Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.ERROR)
                Me.Cursor = Cursors.Default
                Exit Sub
            ElseIf ctlListExercise.CheckedItems(0).SubItems(0).Text = "" Then
                MessageBox.Show("There is no Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.ERROR)
                Me.Cursor = Cursors.Default
                Exit Sub
            ElseIf (MessageBox.Show("Are you Sure you want to Cancel selected Order?", gstrMyTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) = DialogResult.Yes) Then
                ' This Tag marker makes SelectedNodes collect only the checked rows; SelectedNodes
                ' clears it afterwards.
                btnDelete.Tag = "CANCEL".ToUpper

                strFieldNames(0) = Constants.Exercise.EX_ID
                strFieldValues(0) = SelectedNodes()
                strFieldNames(1) = "EXDestination"
                strFieldValues(1) = Constants.General.EX_NORVEVO_VALUE
                Try
                    lstrResult = GetDataFromServer(Constants.Exercise.SERVLET_NAME_DELETE_EXERCISE, strFieldNames, strFieldValues)
                    ' Enables the refresh timer once the cancel request has been sent.
                    tmrRefresh.Enabled = True
                Catch err As Exception
                    MessageBox.Show(err.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.ERROR)
                End Try
                ' The reply is pipe-delimited: piece 0 is the status and piece 1 the message shown
                ' on failure.
                lstrTemp = lstrResult.Split("|")
                If lstrTemp(0) <> Constants.General.SUCCESS_FLAG Then
                    MessageBox.Show(lstrTemp(1).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.ERROR)
                End If


            End If

        Catch ex As Exception
            Trace.WriteLine("frmListExercise btnDelete_Click Exception " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
            EnableDisableButtons(True)
        End Try


    End Sub

    ''' <summary>
    ''' Joins first-column IDs with commas, using checked rows when btnDelete.Tag is "CANCEL" and
    ''' all rows when btnDeleteAll.Tag is "CANCELALL", then clears both Tags. With neither marker
    ''' set it returns Nothing.
    ''' </summary>
    Private Function SelectedNodes() As String
        Dim llistItem As ListViewItem
        ' The upper bound equals Count, so each array has one more slot than there are rows; the
        ' joins below stop at GetLength-2, which leaves that last empty slot out.
        Dim lstrChecked((ctlListExercise.CheckedItems.Count)) As String
        Dim lstrNodeValues((ctlListExercise.Items.Count)) As String
        Dim lintIndex As Integer = 0
        Dim lstrReturnValue As String = ""
        If btnDelete.Tag = "CANCEL".ToUpper Then
            If ctlListExercise.CheckedItems.Count = 0 Then
                Return ""
            Else
                For Each llistItem In ctlListExercise.CheckedItems
                    lstrChecked(lintIndex) = llistItem.SubItems(0).Text.Trim
                    lintIndex = lintIndex + 1
                Next
                lstrReturnValue = lstrChecked(0)
                ' Example: with 3 checked rows A, B and C the array length is 4, so the loop runs
                ' 1 to 2 and yields "A,B,C".
                For lintIndex = 1 To lstrChecked.GetLength(0) - 2
                    lstrReturnValue = lstrReturnValue & "," & lstrChecked(lintIndex)
                Next
                btnDelete.Tag = ""
                btnDeleteAll.Tag = ""
                Return lstrReturnValue
            End If
        ElseIf btnDeleteAll.Tag = "CANCELALL".ToUpper Then
            For Each llistItem In ctlListExercise.Items
                lstrNodeValues(lintIndex) = llistItem.SubItems(0).Text.Trim
                lintIndex = lintIndex + 1
            Next
            lstrReturnValue = lstrNodeValues(0)
            For lintIndex = 1 To lstrNodeValues.GetLength(0) - 2
                lstrReturnValue = lstrReturnValue & "," & lstrNodeValues(lintIndex)
            Next
            btnDelete.Tag = ""
            btnDeleteAll.Tag = ""
            Return lstrReturnValue
        End If
    End Function


    ''' <summary>
    ''' Cancels every listed row after a Yes confirmation. The check on the first row's text treats
    ''' a list whose first row has a blank ID as empty.
    ''' </summary>
    Private Sub btnDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        Dim strFieldNames(4) As String
        Dim strFieldValues(4) As String
        Dim lstrResult As String, lstrTemp() As String

        Me.Cursor = Cursors.WaitCursor
        If ctlListExercise.Items.Count = 0 OrElse ctlListExercise.Items(0).SubItems(0).Text = "" Then
            MessageBox.Show("There is no Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.ERROR)
            Me.Cursor = Cursors.Default
            Exit Sub
        ElseIf (MessageBox.Show("Are you Sure you want to Cancel All Orders?", gstrMyTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) = DialogResult.Yes) Then
            ' Sets the cancel-all marker for SelectedNodes. btnDelete.Tag is tested first there,
            ' so it must already have been cleared by an earlier call.
            btnDeleteAll.Tag = "CANCELALL".ToUpper
            strFieldNames(0) = Constants.Exercise.EX_ID
            strFieldValues(0) = SelectedNodes()
            strFieldNames(1) = "EXDestination"
            strFieldValues(1) = Constants.General.EX_NORVEVO_VALUE
            Try
                EnableDisableButtons(False)
                lstrResult = GetDataFromServer(Constants.Exercise.SERVLET_NAME_DELETE_EXERCISE, strFieldNames, strFieldValues)
                tmrRefresh.Enabled = True
                lstrTemp = lstrResult.Split("|")
                If lstrTemp(0) <> Constants.General.SUCCESS_FLAG Then
                    MessageBox.Show(lstrTemp(1).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.ERROR)
                End If

            Catch ex As Exception
                Trace.WriteLine("frmListExercise btnDeleteAll_Click Exception " & ex.Message)
            Finally
                Me.Cursor = Cursors.default
                EnableDisableButtons(True)
            End Try
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Toggles all four action buttons together; callers pass False before a server call and True
    ''' in Finally.
    ''' </summary>
    Private Sub EnableDisableButtons(ByVal pblnEnableButtons As Boolean)
        btnDelete.Enabled = pblnEnableButtons
        btnDeleteAll.Enabled = pblnEnableButtons
        btnEditExercise.Enabled = pblnEnableButtons
        cmdFind.Enabled = pblnEnableButtons
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Fetches the pre-edit record for one exercise ID and opens the matching edit form in modify
    ''' mode. A reply whose first field is not the success flag shows field (0,1) and stops. The
    ''' market and token are read from the first data row.
    ''' </summary>
    Private Sub InitializeExerciseBasedOnToken(ByVal plngToken As Long)

        Dim objOrderRecordHelper As RecordSplitter.RecordHelper

        Dim mstrOrderControlParameters(4) As String
        Dim mstrOrderControlValues(4) As String

        mstrOrderControlParameters(0) = Constants.Exercise.EX_ID
        mstrOrderControlValues(0) = plngToken.ToString
        Dim lstrMsg As String
        Try
            Dim lstrMarket As String
            Dim llngToken As Long
            lstrMsg = GetDataFromServer(Constants.Exercise.SERVLET_NAME_PRE_EDIT_EXERCISE, mstrOrderControlParameters, mstrOrderControlValues)
            objOrderRecordHelper = New RecordSplitter.RecordHelper(lstrMsg)
            If objOrderRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                MessageBox.Show(objOrderRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.ERROR)
                Exit Sub
            End If
            lstrMarket = objOrderRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Market)
            llngToken = objOrderRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Token)
            ' The commodities market opens frmExerciseNCDEX; any other market, or a missing
            ' market, opens frmExercise.
            If Not lstrMarket Is Nothing AndAlso lstrMarket.Trim = Constants.General.MKT_COMMODITIES_VALUE Then
                Dim lfrmExerciseNCDEX As frmExerciseNCDEX

                ' Any already-open instance is closed first, so only one edit form of each type is
                ' open and it shows this record.
                lfrmExerciseNCDEX = GetHandleFormAlreadyOpen(GetType(frmExerciseNCDEX))
                If Not lfrmExerciseNCDEX Is Nothing AndAlso Not lfrmExerciseNCDEX.IsDisposed Then
                    lfrmExerciseNCDEX.Close()
                    lfrmExerciseNCDEX = Nothing
                End If

                lfrmExerciseNCDEX = New frmExerciseNCDEX
                lfrmExerciseNCDEX.Modify = True
                ' The new form receives the whole fetched record, not only the token, together
                ' with modify mode and this form's MDI parent.
                lfrmExerciseNCDEX.RecordHelper = objOrderRecordHelper
                lfrmExerciseNCDEX.Token = llngToken
                lfrmExerciseNCDEX.MdiParent = Me.MdiParent
                lfrmExerciseNCDEX.Show()
                lfrmExerciseNCDEX.Focus()
            Else
                Dim lfrmExercise As frmExercise

                lfrmExercise = GetHandleFormAlreadyOpen(GetType(frmExercise))
                If Not lfrmExercise Is Nothing Then
                    lfrmExercise.Close()
                    lfrmExercise = Nothing
                End If

                lfrmExercise = New frmExercise
                lfrmExercise.Modify = True
                lfrmExercise.RecordHelper = objOrderRecordHelper
                lfrmExercise.Token = llngToken
                lfrmExercise.MdiParent = Me.MdiParent
                lfrmExercise.Show()
                lfrmExercise.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.ERROR)
        End Try

    End Sub
End Class
