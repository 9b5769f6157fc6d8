' Builds filter clauses for margin and start-of-day position queries, fetches the net position
' list from the server either asynchronously or synchronously, redraws the list when results
' arrive, and sends one square-off-all request covering every row with a positive first column. An
' asynchronous fetch disables the buttons and hands RefreshForm to GetDataFromServer as the
' callback. RefreshForm then runs list updates through BeginInvoke and Invoke, restores the
' buttons and, when gblnRefreshBooksOnBroadcast is set, stores the trailing start-of-day records
' in LDB.StartOfDayPositions. The synchronous path returns the raw response and does the same
' storing. mblnAggregateData, set at fetch time, later decides whether the square-off buttons are
' enabled, and closing the form only hides it.
Imports System.Text
Imports System.ComponentModel
Imports HTTPRequestHelper.HTTPHelper

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm


#Region "Private variables"


#End Region 'Private variables

#Region "Private Methods"

    'Construct the where clause
    Private Function GetWhereClauseForMarginPosition() As String
        ' Builds the margin position filter from the search control's selections, joining active
        ' filters with AND; for example, exchange 1 and symbol "ab" give " WHERE <exchange column>
        ' = 1 AND <symbol column> LIKE 'AB%'".
        Dim strWhereClause As String
        Dim strBuilder As New StringBuilder

        Try
            ' An ID of "" or "0" means no selection, so no condition is added; IDs are appended
            ' unquoted, as numbers.
            If (scNetPosition.SelectedExchangeId <> "" And scNetPosition.SelectedExchangeId <> "0") Then
                ' The separator is written only once an earlier condition exists; the same check
                ' guards every filter below.
                If (strBuilder.Length > 0) Then
                    strBuilder.Append(" AND ")
                End If

                strBuilder.Append(Constants.MarginPositionBean.f_ExchangeId)
                strBuilder.Append(" = ")
                strBuilder.Append(scNetPosition.SelectedExchangeId)
            End If

            If (scNetPosition.SelectedSegmentId <> "" And scNetPosition.SelectedSegmentId <> "0") Then
                If (strBuilder.Length > 0) Then
                    strBuilder.Append(" AND ")
                End If

                strBuilder.Append(Constants.MarginPositionBean.f_SegmentId)
                strBuilder.Append(" = ")
                strBuilder.Append(scNetPosition.SelectedSegmentId)
            End If

            ' Symbol is a prefix match: the value is uppercased, its single quotes are doubled so
            ' it stays inside its quotes, and % is appended.
            If scNetPosition.SelectedSymbol <> "" Then
                If (strBuilder.Length > 0) Then
                    strBuilder.Append(" AND ")
                End If

                strBuilder.Append(Constants.MarginPositionBean.f_Symbol)
                strBuilder.Append(" LIKE ")
                strBuilder.Append("'")
                strBuilder.Append(scNetPosition.SelectedSymbol.ToUpper.Replace("'", "''"))
                strBuilder.Append("%")
                strBuilder.Append("'")
            End If

            If (scNetPosition.SelectedMarketId <> "" And scNetPosition.SelectedMarketId <> "0") Then
                If (strBuilder.Length > 0) Then
                    strBuilder.Append(" AND ")
                End If

                strBuilder.Append(Constants.MarginPositionBean.f_MarketId)
                strBuilder.Append(" = ")
                strBuilder.Append(scNetPosition.SelectedMarketId)
            End If

            ' Series must match exactly after uppercasing.
            If scNetPosition.SelectedSeries <> "" Then
                If (strBuilder.Length > 0) Then
                    strBuilder.Append(" AND ")
                End If

                strBuilder.Append(Constants.MarginPositionBean.f_Series)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(scNetPosition.SelectedSeries.ToUpper.Replace("'", "''"))
                strBuilder.Append("'")
            End If

            If scNetPosition.SelectedInstrumentName <> "" Then
                If (strBuilder.Length > 0) Then
                    strBuilder.Append(" AND ")
                End If

                strBuilder.Append(Constants.MarginPositionBean.f_InstrumentType)
                strBuilder.Append(" LIKE ")
                strBuilder.Append("'")
                strBuilder.Append(scNetPosition.SelectedInstrumentName.ToUpper.Replace("'", "''"))
                strBuilder.Append("%")
                strBuilder.Append("'")
            End If

            ' Option type and account are compared without uppercasing, unlike symbol, series and
            ' instrument.
            If scNetPosition.SelectedOptionType <> "" Then
                If (strBuilder.Length > 0) Then
                    strBuilder.Append(" AND ")
                End If

                strBuilder.Append(Constants.MarginPositionBean.f_OptionType)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(scNetPosition.SelectedOptionType.Replace("'", "''"))
                strBuilder.Append("'")
            End If

            If scNetPosition.SelectedAccount <> "" Then
                If (strBuilder.Length > 0) Then
                    strBuilder.Append(" AND ")
                End If

                strBuilder.Append(Constants.MarginPositionBean.f_USBackOfficeId)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(scNetPosition.SelectedAccount.Replace("'", "''"))
                strBuilder.Append("'")
            End If

            If scNetPosition.SelectDay <> "" Then
                If (strBuilder.Length > 0) Then strBuilder.Append(" AND ")


                strBuilder.Append(Constants.MarginPositionBean.f_Field3)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(scNetPosition.SelectDay.Replace("'", "''"))
                strBuilder.Append("'")
            End If

            ' The clause starts with a space and WHERE only when at least one filter was added;
            ' otherwise the empty string is returned.
            If strBuilder.Length > 0 Then
                strWhereClause = " WHERE " & strBuilder.ToString
            Else
                strWhereClause = ""
            End If

        Catch ex As Exception
            ' Any failure while reading the selections yields no filter at all rather than a
            ' partial one.
            strWhereClause = ""
        End Try

        Return strWhereClause

    End Function
    Private Function GetWhereClauseForStartOfDayPosition() As String
        ' Same rules as GetWhereClauseForMarginPosition, but with the start-of-day column
        ' constants, the instrument name column in place of instrument type, and no account
        ' filter.
        Dim strWhereClause As String
        Dim strBuilder As New StringBuilder

        Try
            If (scNetPosition.SelectedExchangeId <> "" And scNetPosition.SelectedExchangeId <> "0") Then
                If (strBuilder.Length > 0) Then
                    strBuilder.Append(" AND ")
                End If

                strBuilder.Append(Constants.StartOfDayPositionBean.f_ExchangeId)
                strBuilder.Append(" = ")
                strBuilder.Append(scNetPosition.SelectedExchangeId)
            End If

            If (scNetPosition.SelectedSegmentId <> "" And scNetPosition.SelectedSegmentId <> "0") Then
                If (strBuilder.Length > 0) Then
                    strBuilder.Append(" AND ")
                End If

                strBuilder.Append(Constants.StartOfDayPositionBean.f_SegmentId)
                strBuilder.Append(" = ")
                strBuilder.Append(scNetPosition.SelectedSegmentId)
            End If

            If scNetPosition.SelectedSymbol <> "" Then
                If (strBuilder.Length > 0) Then
                    strBuilder.Append(" AND ")
                End If

                strBuilder.Append(Constants.StartOfDayPositionBean.f_Symbol)
                strBuilder.Append(" LIKE ")
                strBuilder.Append("'")
                strBuilder.Append(scNetPosition.SelectedSymbol.ToUpper.Replace("'", "''"))
                strBuilder.Append("%")
                strBuilder.Append("'")
            End If

            If (scNetPosition.SelectedMarketId <> "" And scNetPosition.SelectedMarketId <> "0") Then
                If (strBuilder.Length > 0) Then
                    strBuilder.Append(" AND ")
                End If

                strBuilder.Append(Constants.StartOfDayPositionBean.f_MarketId)
                strBuilder.Append(" = ")
                strBuilder.Append(scNetPosition.SelectedMarketId)
            End If

            If scNetPosition.SelectedSeries <> "" Then
                If (strBuilder.Length > 0) Then
                    strBuilder.Append(" AND ")
                End If

                strBuilder.Append(Constants.StartOfDayPositionBean.f_Series)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(scNetPosition.SelectedSeries.ToUpper.Replace("'", "''"))
                strBuilder.Append("'")
            End If

            If scNetPosition.SelectedInstrumentName <> "" Then
                If (strBuilder.Length > 0) Then
                    strBuilder.Append(" AND ")
                End If

                strBuilder.Append(Constants.StartOfDayPositionBean.f_InstrumentName)
                strBuilder.Append(" LIKE ")
                strBuilder.Append("'")
                strBuilder.Append(scNetPosition.SelectedInstrumentName.ToUpper.Replace("'", "''"))
                strBuilder.Append("%")
                strBuilder.Append("'")
            End If

            If scNetPosition.SelectedOptionType <> "" Then
                If (strBuilder.Length > 0) Then
                    strBuilder.Append(" AND ")
                End If

                strBuilder.Append(Constants.StartOfDayPositionBean.f_OptionType)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(scNetPosition.SelectedOptionType.Replace("'", "''"))
                strBuilder.Append("'")
            End If

            If scNetPosition.SelectDay <> "" Then
                If (strBuilder.Length > 0) Then strBuilder.Append(" AND ")


                strBuilder.Append(Constants.MarginPositionBean.f_Field3)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(scNetPosition.SelectDay.Replace("'", "''"))
                strBuilder.Append("'")
            End If

            If strBuilder.Length > 0 Then
                strWhereClause = " WHERE " & strBuilder.ToString
            Else
                strWhereClause = ""
            End If

        Catch ex As Exception
            strWhereClause = ""
        End Try

        Return strWhereClause

    End Function

    Private Function GetDataByCallingServlet(ByVal pstrKey As String) As Boolean
        ' The wait cursor stays until RestoreControlsAfterRefresh runs after the response, or
        ' until the Catch below resets it.
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Any report type after the first index counts as aggregated;
            ' RestoreControlsAfterRefresh reads this flag to disable square-off.
            mblnAggregateData = (CType(cboReportType, ComboBox).SelectedIndex > 0)

            '//make a call to get the data from server.

            'make the delegate and call the method for asynchronous calls.
            Dim lobjResponseReturned As ResponseReturnedForOrder = AddressOf Me.RefreshForm
            ' Buttons stay disabled until RefreshForm's Finally calls RestoreControlsAfterRefresh.
            EnableDisableButtons(False)
            ' RefreshForm is passed as the callback and receives the response text together with
            ' pstrKey.
            GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, lobjResponseReturned, True, pstrKey)

            ' True means only that the request was issued, not that data has arrived.
            Return True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            EnableDisableButtons(True)
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End Try

    End Function

    Private Function GetDataFromServletBySync(ByVal pstrKey As String) As String

        ' Stays empty if the server call throws, so callers get "" on failure.
        Dim lstrData As String = ""

        Try
            ' No callback is given, so the response is taken from the return value.
            lstrData = GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, Nothing, True, pstrKey)
            ' A parsing failure in this block is swallowed, so the raw data is still returned.
            Try
                If gblnRefreshBooksOnBroadcast = True Then
                    Dim lobjRecHelper As RecordSplitter.RecordHelper
                    lobjRecHelper = New RecordSplitter.RecordHelper(lstrData)
                    ' The header record signals success when its first field is not "1" and its
                    ' second is not "NULL"; otherwise RefreshForm shows that second field as the
                    ' error text.
                    If lobjRecHelper.getField(0, 0) <> "1" AndAlso _
                    lobjRecHelper.getField(0, 1) <> "NULL" Then
                        ' Header field 2 gives how many trailing records to read, and the value of
                        ' field 3 plus 4 is the field count each must have. For example, 10
                        ' records with field 2 "3" and field 3 "5" give i from 7 to 8 and records
                        ' of 9 fields, whose fields 5 to 8 are stored. The last record is not
                        ' read.
                        If (lobjRecHelper.numberOfRecords >= CDbl(lobjRecHelper.getField(0, 2))) Then
                            Dim lintFields As Short = Convert.ToInt16(lobjRecHelper.getField(0, 3)) + 4
                            Dim i As Integer
                            For i = lobjRecHelper.numberOfRecords - CDbl(lobjRecHelper.getField(0, 2)) To lobjRecHelper.numberOfRecords - 2

                                ' Records of any other length are skipped; the last four fields
                                ' are converted to Long and passed with the USERID, EXCH, MKT and
                                ' SELECT values looked up by name.
                                If (lintFields = lobjRecHelper.getRecord(i).Length) Then
                                    LDB.StartOfDayPositions.storeSDBSQtyNAmnt(lobjRecHelper.getFieldByName(i, "USERID", 1), lobjRecHelper.getFieldByName(i, "EXCH", 1), lobjRecHelper.getFieldByName(i, "MKT", 1), lobjRecHelper.getFieldByName(i, "SELECT", 1), CType(lobjRecHelper.getField(i, lintFields - 4), Long), CType(lobjRecHelper.getField(i, lintFields - 3), Long), CType(lobjRecHelper.getField(i, lintFields - 2), Long), CType(lobjRecHelper.getField(i, lintFields - 1), Long))
                                End If
                            Next
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

        Catch ex As Exception
            ' Only a debug line is written, and lstrData is returned as it stood.
            Debug.WriteLine("Err While Calling servlet Sync in NetPosition " & Date.Now)
        End Try
        Return lstrData

    End Function

    ''' <summary>
    ''' Callback for the asynchronous fetch; it does nothing until mblnLoadCompleted is set, but
    ''' always clears mblnIsServletRefresh on exit.
    ''' </summary>
    Private Sub RefreshForm(ByVal lstrResults As String, ByVal pstrKey As String)
        Try
            If mblnLoadCompleted Then


                'send the results to the delegate.

                'set the cursor.
                Me.Cursor = Cursors.WaitCursor

                ' Serialises refreshes on the form, so two responses cannot update the list at the
                ' same time.
                SyncLock Me
                    Dim lyncResult As IAsyncResult
                    Dim lobjRecordHelper As RecordSplitter.RecordHelper

                    Dim lobjDelegate As SetDelegatedMessage
                    Dim lobjDel As [Delegate]
                    Try
                        lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResults)
                        If lobjRecordHelper.getField(0, 0) <> "1" And _
                        lobjRecordHelper.getField(0, 1) <> "NULL" Then

                            ' SetMessage is found by its name string, so renaming it breaks this
                            ' only at run time.
                            lobjDel = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), ctlInheritedList, "SetMessage")
                            If lobjDel IsNot Nothing Then
                                lobjDelegate = CType(lobjDel, SetDelegatedMessage)
                                ' BeginInvoke runs SetMessage through the list control; the label
                                ' loop polls IsCompleted until it finishes, then EndInvoke
                                ' rethrows any exception it raised, which the Catch below shows.
                                lyncResult = ctlInheritedList.BeginInvoke(lobjDelegate, lobjRecordHelper)
Labela:
                                If lyncResult.IsCompleted = False Then
                                    GoTo Labela
                                End If

                                ctlInheritedList.EndInvoke(lyncResult)
                            End If

                            ' Column widths and column details are applied only after the list has
                            ' been filled.
                            RefreshColumnWidths()
                            SetColumnDtlsFrmFile()

                            ' Headers are captured on the first successful refresh only and reused
                            ' afterwards.
                            If mobjNetPosColHeaders Is Nothing Then
                                mobjNetPosColHeaders = ctlInheritedList.GetColumnHeaders
                            End If
                        Else
                            Me.Cursor = Cursors.Default
                            ' On a server error, the second header field is shown as the message
                            ' and the list is emptied.
                            MessageBox.Show(lobjRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

                            'clear the list.
                            lobjDel = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                            If lobjDel IsNot Nothing Then
                                lobjDelegate = CType(lobjDel, SetDelegatedMessage)
                                ' ClearList runs through the form's BeginInvoke; the helper is
                                ' passed only to fit the SetDelegatedMessage signature.
                                lyncResult = BeginInvoke(lobjDelegate, lobjRecordHelper)
Labelb:
                                If lyncResult.IsCompleted = False Then
                                    GoTo Labelb
                                End If

                                EndInvoke(lyncResult)
                            End If

                        End If

                        lobjDel = Nothing

                    Catch ex As Exception
                        Me.Cursor = Cursors.Default
                        MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Finally
                        ' The helper is released before the status step, so GetLablelNSetFocus
                        ' receives Nothing, which it ignores.
                        lobjRecordHelper = Nothing

                        ' Invoke blocks until the cursor and buttons are restored, whether the
                        ' refresh succeeded or failed.
                        Me.Invoke(New MethodInvoker(AddressOf RestoreControlsAfterRefresh))

                        ' Updates the status text only when the list has items.
                        lobjDel = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "GetLablelNSetFocus")
                        If lobjDel IsNot Nothing Then
                            lobjDelegate = CType(lobjDel, SetDelegatedMessage)
                            lyncResult = BeginInvoke(lobjDelegate, lobjRecordHelper)
Labelc:
                            If lyncResult.IsCompleted = False Then
                                GoTo Labelc
                            End If

                            EndInvoke(lyncResult)
                        End If

                        'ControlMTM
                        If gblnRefreshMTM Then
                            ' With gblnRefreshMTM set, a close message and then an open message
                            ' are sent after every refresh.
                            SendCloseMessage()
                            SendOpenMessage()
                        End If

                        Me.Invoke(New MethodInvoker(AddressOf FocusList))
                    End Try

                    ' Same start-of-day storing as GetDataFromServletBySync, reparsing the
                    ' response because the helper was released above; failures here are ignored.
                    Try
                        If gblnRefreshBooksOnBroadcast = True Then
                            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResults)
                            If lobjRecordHelper.getField(0, 0) <> "1" AndAlso _
                            lobjRecordHelper.getField(0, 1) <> "NULL" Then
                                If (lobjRecordHelper.numberOfRecords >= CDbl(lobjRecordHelper.getField(0, 2))) Then
                                    Dim lintFields As Short = Convert.ToInt16(lobjRecordHelper.getField(0, 3)) + 4
                                    Dim i As Integer
                                    For i = lobjRecordHelper.numberOfRecords - CDbl(lobjRecordHelper.getField(0, 2)) To lobjRecordHelper.numberOfRecords - 2

                                        If (lintFields = lobjRecordHelper.getRecord(i).Length) Then
                                            LDB.StartOfDayPositions.storeSDBSQtyNAmnt(lobjRecordHelper.getFieldByName(i, "USERID", 1), lobjRecordHelper.getFieldByName(i, "EXCH", 1), lobjRecordHelper.getFieldByName(i, "MKT", 1), lobjRecordHelper.getFieldByName(i, "SELECT", 1), CType(lobjRecordHelper.getField(i, lintFields - 4), Long), CType(lobjRecordHelper.getField(i, lintFields - 3), Long), CType(lobjRecordHelper.getField(i, lintFields - 2), Long), CType(lobjRecordHelper.getField(i, lintFields - 1), Long))
                                        End If
                                    Next
                                End If
                            End If
                        End If

                    Catch ex As Exception
                    End Try

                End SyncLock

            End If

        Catch ex As Exception
        Finally
            ' Cleared in Finally, so the flag resets even when mblnLoadCompleted is False or an
            ' error escaped.
            mblnIsServletRefresh = False
        End Try


    End Sub


    ''' <summary>
    ''' Its signature matches SetDelegatedMessage so it can be bound by name; the parameter is
    ''' unused.
    ''' </summary>
    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        If ctlInheritedList.Items.Count > 0 Then
            'write the status message.
            FetchStatusData()
        End If
    End Sub

    ''' <summary>
    ''' Also bound by name through SetDelegatedMessage; the parameter is unused.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        'clear the list.
        ctlInheritedList.Items.Clear()
    End Sub

    ''' <summary>
    ''' Invoked at the end of every refresh.
    ''' </summary>
    Private Sub RestoreControlsAfterRefresh()
        Me.Cursor = Cursors.Default
        EnableDisableButtons(True)

        ' Square-off is offered only for non-aggregated reports.
        btnSquareoffAll.Enabled = Not mblnAggregateData
        btnSquareOff.Enabled = Not mblnAggregateData
    End Sub

    Private Sub FocusList()
        ctlInheritedList.Focus()
    End Sub

#End Region 'Private Methods

#Region "Control Events"

    ''' <summary>
    ''' Cancels the close and hides the form instead, so the same instance and its list survive and
    ''' can be shown again.
    ''' </summary>
    Private Sub frmListNetPosition_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing

        'Finally close the form
        If gblnRefreshMTM OrElse gblnLDBSelf Then
            ' A close message is sent when any of gblnRefreshMTM, gblnLDBSelf or gblnLDBAll is
            ' set.
            SendCloseMessage()
        Else
            If gblnLDBAll Then
                SendCloseMessage()
            End If
        End If
        Me.Hide()
        ' The form is dropped from the popup collection while it is hidden.
        gfrmSwitchPopupWinColl.Remove("frmListNetPosition")
        mblnDockpnlstate = False
        e.Cancel = True


    End Sub

    ''' <summary>
    ''' When either LDB flag is set, the net position screen is told the columns changed before
    ''' SetColumnDtlsFrmFile runs.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        If gblnLDBSelf OrElse gblnLDBAll Then
            mobjNetPositionScreen.ColumnSettingChanged()
        End If
        SetColumnDtlsFrmFile()
    End Sub

#End Region 'Control Events

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Close raises Closing, which hides the form rather than disposing it.
        Me.Close()
    End Sub


    Private Sub btnSquareoffAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareoffAll.Click


        Dim lintTotalRecCount As Integer
        Dim lnSQSymbol As String
        Dim lnSelect As String
        Dim lstrSQSymbols As String
        lintTotalRecCount = 0
        Dim lstrPartialSQSymbol As String
        Dim lstrPartialSQToken As String
        Dim lintColumnCount As Integer
        Dim lintRowNo As Integer
        Dim lstrNamePartialSqOff() As String
        Dim lstrValuePartialSqOff() As String


        Try

            ' An empty list, or one whose first row has no text, sends nothing.
            If ctlInheritedList.Items.Count = 0 OrElse ctlInheritedList.Items(0).Text = "" Then
                MessageBox.Show("There is no order to SquareoffAll", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The wait cursor is set before the prompt; the Finally restores it even when the user
            ' declines.
            Me.Cursor = Cursors.WaitCursor
            ' Each row takes at most seven slots (six named columns plus the transaction code),
            ' and four spare slots hold the trailing fields. For example, one row with all six
            ' columns fills slots 0 to 5, OETransactionCode goes in 6, NUMBEROFRECORDS in 7 and
            ' SQUAREOFFALL in 8, within an upper bound of 11.
            ReDim lstrNamePartialSqOff((ctlInheritedList.Items.Count * 7) + 4)
            ReDim lstrValuePartialSqOff((ctlInheritedList.Items.Count * 7) + 4)

            lintColumnCount = 0

            ' The prompt is skipped when gblnDisableConfirmationPopUp is set; declining exits
            ' before the buttons are disabled.
            If gblnDisableConfirmationPopUp = False Then
                If MessageBox.Show("Are you sure you want to SquareOffAll at Market Price ", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            End If
            EnableDisableButtons(False)

            ' Started once the request is confirmed, before the rows are gathered.
            SquareOffALLDisableTimer.Start()

            For lintRowNo = 0 To ctlInheritedList.Items.Count - 1
                With ctlInheritedList
                    If ctlInheritedList.Items(lintRowNo).SubItems(0).Text IsNot Nothing Then
                        If ctlInheritedList.Items(lintRowNo).SubItems(0).Text.Trim <> "" Then
                            ' Only rows whose first column is a number above zero are sent; a
                            ' non-numeric value throws, the Catch traces it, and no request is
                            ' sent.
                            If CDbl(ctlInheritedList.Items(lintRowNo).SubItems(0).Text.Trim) > 0 Then

                                ' Columns are matched by header text, so renaming a header drops
                                ' that field from the request.
                                For lintColumnNo As Byte = 0 To .Columns.Count - 1

                                    If .Columns(lintColumnNo).Text.ToUpper = "Exch".ToUpper Then
                                        ' Parameter names carry the sent row's number as a suffix, so the
                                        ' server can group fields by row, e.g. OEDestination0 and
                                        ' OEToken0.
                                        lstrNamePartialSqOff(lintTotalRecCount + lintColumnCount) = "OEDestination" & CType(lintTotalRecCount, String)
                                        lstrValuePartialSqOff(lintTotalRecCount + lintColumnCount) = ctlInheritedList.Items(lintRowNo).SubItems(lintColumnNo).Text
                                        lintColumnCount += 1
                                    End If

                                    ' The Select value is kept in lnSQSymbol for the symbol list
                                    ' built below.
                                    If .Columns(lintColumnNo).Text.ToUpper = "Select".ToUpper Then
                                        lstrNamePartialSqOff(lintTotalRecCount + lintColumnCount) = "OEToken" & CType(lintTotalRecCount, String)
                                        lnSQSymbol = ctlInheritedList.Items(lintRowNo).SubItems(lintColumnNo).Text
                                        lstrValuePartialSqOff(lintTotalRecCount + lintColumnCount) = lnSQSymbol
                                        lintColumnCount += 1
                                    End If

                                    ' The Mkt value is kept in lnSelect for the symbol list.
                                    If .Columns(lintColumnNo).Text.ToUpper = "Mkt".ToUpper Then
                                        lstrNamePartialSqOff(lintTotalRecCount + lintColumnCount) = "OEMarket" & CType(lintTotalRecCount, String)
                                        lstrValuePartialSqOff(lintTotalRecCount + lintColumnCount) = ctlInheritedList.Items(lintRowNo).SubItems(lintColumnNo).Text
                                        lnSelect = lstrValuePartialSqOff(lintTotalRecCount + lintColumnCount)
                                        lintColumnCount += 1
                                    End If

                                    ' Seg is matched case-sensitively, unlike the other headers.
                                    If (.Columns(lintColumnNo).Text = "Seg") Then
                                        lstrNamePartialSqOff(lintTotalRecCount + lintColumnCount) = "OESegment" & CType(lintTotalRecCount, String)
                                        lstrValuePartialSqOff(lintTotalRecCount + lintColumnCount) = ctlInheritedList.Items(lintRowNo).SubItems(lintColumnNo).Text
                                        lintColumnCount += 1
                                    End If

                                    If .Columns(lintColumnNo).Text.ToUpper = "UserId".ToUpper Then
                                        lstrNamePartialSqOff(lintTotalRecCount + lintColumnCount) = "OEUSID" & CType(lintTotalRecCount, String)
                                        lstrValuePartialSqOff(lintTotalRecCount + lintColumnCount) = ctlInheritedList.Items(lintRowNo).SubItems(lintColumnNo).Text
                                        lintColumnCount += 1
                                    End If

                                    If .Columns(lintColumnNo).Text.ToUpper = "Delv/Intra Day".ToUpper Then
                                        lstrNamePartialSqOff(lintTotalRecCount + lintColumnCount) = "INTRADELV" & CType(lintTotalRecCount, String)
                                        lstrValuePartialSqOff(lintTotalRecCount + lintColumnCount) = ctlInheritedList.Items(lintRowNo).SubItems(lintColumnNo).Text
                                        lintColumnCount += 1
                                    End If

                                Next


                                ' The transaction code takes the slot after the row's fields, and
                                ' the lintTotalRecCount increment below moves the next row past
                                ' it; every row carries code 2000.
                                lstrNamePartialSqOff(lintTotalRecCount + lintColumnCount) = "OETransactionCode" & CType(lintTotalRecCount, String)
                                lstrValuePartialSqOff(lintTotalRecCount + lintColumnCount) = "2000"

                                ' Builds a "~"-separated list of entries, with the newest row
                                ' first.
                                lstrPartialSQSymbol = lstrPartialSQToken & "|" & lnSQSymbol & "|" & lnSelect
                                lstrSQSymbols = (lstrPartialSQSymbol) & "~" & lstrSQSymbols
                                lintTotalRecCount += 1
                            End If
                        End If
                    End If
                End With


            Next

            ' After the For loop, lintTotalRecCount equals the number of rows sent. The trailing fields therefore land
            ' just past the last slot used by the rows.
            lstrNamePartialSqOff(lintTotalRecCount + lintColumnCount) = "NUMBEROFRECORDS"
            ' The record count is the number of rows sent, not the number of rows in the list.
            lstrValuePartialSqOff(lintTotalRecCount + lintColumnCount) = CType(lintTotalRecCount, String)

            lstrNamePartialSqOff(lintTotalRecCount + lintColumnCount + 1) = "SQUAREOFFALL"
            ' SQUAREOFFALL is always Y on this path.
            lstrValuePartialSqOff(lintTotalRecCount + lintColumnCount + 1) = "Y"

            ' Sent to the interactive server when gblnSendOrderOverInteractiveIP is set; no
            ' callback is given, so the response is not read here.
            If gblnSendOrderOverInteractiveIP Then
                GetDataFromInteractiveServer("SquareOff", lstrNamePartialSqOff, lstrValuePartialSqOff, False, Nothing, False, "")
            Else
                GetDataFromServer("SquareOff", lstrNamePartialSqOff, lstrValuePartialSqOff, False, Nothing, False, "")
            End If

        Catch ex As Exception
            ' Errors are only traced; no message is shown to the user.
            Trace.WriteLine("frmListNetPosition btnSquareoffAll_Click Exception = " & ex.Message)

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub HandleSelectedPartialSQOffQty(ByVal pintPartialSquareOffQty As Integer)
        ' Only stores the given quantity in mintPartialSquareOffQty.
        mintPartialSquareOffQty = pintPartialSquareOffQty
    End Sub

End Class
