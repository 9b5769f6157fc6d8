' Merges a delimited net-position message into the grid ctlInheritedList, either loading it whole
' or updating and inserting rows one record at a time. Both functions parse the message into the
' shared field lobjBroadRefRecordHelper and treat records 0 to 4 as header and records from 5 on
' as data. Each data record is matched to a grid row by a token^exchange^user^delivery key. A
' matched row has most cells overwritten, with totals recomputed around the change. An unmatched
' record becomes a new, selected row. addUpdEntryForLDB trims every key field, always calls
' calculateCFCMPMTMValues, queues the raw data, and builds new rows from data fetched after a
' table insert.
Imports SearchControl
Imports System.Collections
Imports System.Text
Imports Constants
Imports LocalDb
Imports KeyMaps
Imports RecordSplitter

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm




    'Brought Forward

    Private Function addUpdEntry(ByVal pstrMessage As String, ByVal pstrusId As String, ByVal pstrExch As String, ByVal pstrToken As String, Optional ByVal pblnIsNewRecord As Boolean = False, Optional ByVal pintMinusRecCntBy As Short = 2) As Boolean
        ' Returns True after a full load or after a matched record is updated, and False when the
        ' message is skipped, has too few records, or an exception reaches one of the Catch
        ' blocks. pstrToken and pstrExch are used only as arguments to calculateCFCMPMTMValues.
        ' The search key, builders, row position and record helper are form-level fields, also
        ' used by addUpdEntryForLDB.
        Dim lintRow As Short
        Dim lintItemIndex As Short
        Dim lintCol As Short
        Dim lobjItem As ListViewItem

        Dim lintCount As Integer

        Try
            ' Both merge methods lock the same grid object, so concurrent calls cannot interleave
            ' their use of the shared form-level scratch fields.
            SyncLock ctlInheritedList
                ' Each call replaces the shared helper, so it holds only the latest message.
                lobjBroadRefRecordHelper = New RecordSplitter.RecordHelper(pstrMessage)

                ' When the first field of record 0 equals 1 the whole message is skipped and the
                ' default return value False stands. The string field is compared to the number 1
                ' through VB's implicit conversion, so a non-numeric value there throws and the
                ' outer Catch returns False.
                If lobjBroadRefRecordHelper.getField(0, 0) <> 1 Then
                    ' Data rows begin at record index 5, so a message with fewer than five records
                    ' carries no data and is ignored.
                    If lobjBroadRefRecordHelper.numberOfRecords() >= 5 Then
                        ' A grid with zero or one row is rebuilt from the whole message by
                        ' SetMessage instead of being merged record by record. Status data is
                        ' fetched on each such load, but the column headers are cached only the
                        ' first time.
                        If ctlInheritedList.Items.Count <= 1 Then
                            ctlInheritedList.SetMessage(lobjBroadRefRecordHelper)
                            Call FetchStatusData()
                            If mobjNetPosColHeaders Is Nothing Then
                                mobjNetPosColHeaders = ctlInheritedList.GetColumnHeaders()
                            End If
                            ctlInheritedList.ApplyColorToListView(0)
                            addUpdEntry = True
                        Else
                            Try
                                ' Field 0 of the first data record must be non-empty; otherwise
                                ' the grid is left untouched and the function returns False.
                                lstrFirstItem = lobjBroadRefRecordHelper.getField(5, 0)
                                If lstrFirstItem.Length > 0 Then
                                    lblnFound = False
                                    Try
                                        lintCount = 0

                                        ' Layout and painting stay suspended for the whole merge
                                        ' and are resumed in the Finally block, so a record that
                                        ' throws still leaves the grid repainting.
                                        ctlInheritedList.SuspendLayout()
                                        ctlInheritedList.BeginUpdate()

                                        ' Column positions are cached in form fields and
                                        ' re-resolved only while mblnIsColResized is set, after
                                        ' which the flag is cleared. Each key-map entry is cast to
                                        ' FormColumnMap and its ActualColumnName is looked up in
                                        ' the grid. The same index addresses both a message field
                                        ' and a grid subitem, so the message field order must
                                        ' match the grid column order.
                                        If mblnIsColResized Then
                                            With ctlInheritedList

                                                lintTokenColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.TOKEN, String.Empty), FormColumnMap).ActualColumnName)
                                                lintExchColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, String.Empty), FormColumnMap).ActualColumnName)
                                                lintMktColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.MARKET, String.Empty), FormColumnMap).ActualColumnName)
                                                lintUsIdColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.USERID, String.Empty), FormColumnMap).ActualColumnName)
                                                lintDelIntrColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.DELINTRA, String.Empty), FormColumnMap).ActualColumnName)

                                                'Brought Forward Columns
                                                lintBFQtyColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BFQTY, String.Empty), FormColumnMap).ActualColumnName)
                                                lintBFValColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BFVAL, String.Empty), FormColumnMap).ActualColumnName)
                                                lintBFAPRColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BFAVPR, String.Empty), FormColumnMap).ActualColumnName)

                                                lintCFAPRColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.CFAVPR, String.Empty), FormColumnMap).ActualColumnName)
                                                ' The CMP column is looked up with LTP passed as an
                                                ' additional name.
                                                lintCMPColIndx = .GetColumnIndexForMultinames(CType(MyBase.GetValue(KeyMapConstants.CMP, String.Empty), FormColumnMap).ActualColumnName, "LTP")

                                                lintBQTYColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BQTY, String.Empty), FormColumnMap).ActualColumnName)
                                                lintBVALColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BVAL, String.Empty), FormColumnMap).ActualColumnName)

                                                lintSQTYColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.SQTY, String.Empty), FormColumnMap).ActualColumnName)
                                                lintSVALColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.SVAL, String.Empty), FormColumnMap).ActualColumnName)

                                                lintCFQTYColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.CFQTY, String.Empty), FormColumnMap).ActualColumnName)
                                                lintCFVALColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.CFVAL, String.Empty), FormColumnMap).ActualColumnName)

                                                lintPLIndex = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.PROFITLOSS, String.Empty), FormColumnMap).ActualColumnName)
                                                lintMTMndex = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.M2M, String.Empty), FormColumnMap).ActualColumnName)
                                                ' MTMPL is passed to GetColumnIndex directly as the
                                                ' column name, not through a FormColumnMap entry.
                                                lintMTMPLIndex = .GetColumnIndex(KeyMapConstants.MTMPL)

                                            End With

                                            mblnIsColResized = False
                                        End If


                                        lintCount = ctlInheritedList.Items.Count - 1
                                        ' lintItemPos starts at 0 and is not reset per record. An
                                        ' unmatched record is inserted at the row last matched or
                                        ' inserted earlier in this message, or at 0 if none. For
                                        ' example, if record 5 matches grid row 3 and record 6
                                        ' matches nothing, record 6 is inserted at row 3 and the
                                        ' matched row moves to 4.
                                        lintItemPos = 0

                                        ' With the default pintMinusRecCntBy of 2 and a message of
                                        ' 10 records (indices 0 to 9), the bound is 8, so records
                                        ' 5 to 8 are merged and record 9 is not. With exactly 5
                                        ' records the bound is 3 and the loop body never runs.
                                        lintActualRecCnt = lobjBroadRefRecordHelper.numberOfRecords() - pintMinusRecCntBy

                                        For lintRow = 5 To lintActualRecCnt

                                            ' New builders are made per record; lstrToken is then
                                            ' reused for every grid row by setting its Length to
                                            ' 0.
                                            lstrSearchKey = New StringBuilder()
                                            lstrToken = New StringBuilder()

                                            lstrDelIntra = lobjBroadRefRecordHelper.getField(lintRow, lintDelIntrColIndx)
                                            lstrExch = lobjBroadRefRecordHelper.getField(lintRow, lintExchColIndx)
                                            ' lstrExch, lstrUsId and lstrDelIntra hold the message
                                            ' values only while the search key is built; inside
                                            ' the row loop they are overwritten with each grid
                                            ' row's values.
                                            lstrUsId = lobjBroadRefRecordHelper.getField(lintRow, lintUsIdColIndx)
                                            ' Key is token^exchange^user^delivery. Only the token
                                            ' is trimmed, here and in the grid key, and the other
                                            ' fields are not trimmed, so the final compare trims
                                            ' just the outer ends of the joined string. Padding inside the other
                                            ' fields must match exactly, and the compare is
                                            ' ordinal and case-sensitive.
                                            lstrSearchKey.Append(lobjBroadRefRecordHelper.getField(lintRow, lintTokenColIndx).Trim).Append("^").Append(lstrExch).Append("^").Append(lstrUsId).Append("^").Append(lstrDelIntra)
                                            lblnFound = False
                                            ' The search runs from row 0 to Count - 2, so the last
                                            ' grid row is never compared; with two rows only row 0
                                            ' is checked.
                                            lintCount = ctlInheritedList.Items.Count - 1

                                            For lintItemIndex = 0 To lintCount - 1
                                                lstrToken.Length = 0

                                                lobjItem = ctlInheritedList.Items(lintItemIndex)
                                                lstrExch = lobjItem.SubItems(lintExchColIndx).Text
                                                lstrUsId = lobjItem.SubItems(lintUsIdColIndx).Text
                                                lstrDelIntra = lobjItem.SubItems(lintDelIntrColIndx).Text


                                                lstrToken.Append(lobjItem.SubItems(lintTokenColIndx).Text.Trim).Append("^").Append(lstrExch).Append("^").Append(lstrUsId).Append("^").Append(lstrDelIntra)
                                                lobjItem = Nothing

                                                ' The first matching row wins; any later row with
                                                ' the same key is not updated.
                                                If lstrSearchKey.ToString.Trim.Equals(lstrToken.ToString.Trim) Then
                                                    lintItemPos = lintItemIndex
                                                    lblnFound = True
                                                    Exit For
                                                End If
                                            Next


                                            If lblnFound Then
                                                ' Totals are cleared first. CalculateTotals then
                                                ' runs with True on the row's current values before
                                                ' they are overwritten and with False afterwards,
                                                ' using the same accumulator fields, so both the old
                                                ' and the new values of the row pass through it.
                                                ClearALLTotalVariables()
                                                CalculateTotals(lintItemPos, True, lintTotalBQTY, ldblTotalBVAL, lintTotalSQTY, ldblTotalSVAL, lintTotalCFQTY, ldblTotalCFVAL, ldblTotalPL, ldblTotalMTM, ldblTotalMTMPL, False)
                                                ' ItemToFreeze and stopFlicker bracket the cell
                                                ' writes and are cleared once the row has been
                                                ' recolored.
                                                ctlInheritedList.ItemToFreeze = ctlInheritedList.Items(lintItemPos)
                                                With ctlInheritedList

                                                    .stopFlicker = True

                                                    ' Every field of the record is written to the
                                                    ' subitem with the same index, except the three
                                                    ' brought-forward columns and the CMP, MTM and MTMPL
                                                    ' columns, which keep their grid values. The row
                                                    ' must already have at least as many subitems as the
                                                    ' record has fields.
                                                    For lintCol = 0 To lobjBroadRefRecordHelper.getRecord(lintRow).Length - 1
                                                        If lintCol <> lintBFQtyColIndx AndAlso lintCol <> lintBFValColIndx AndAlso lintCol <> lintBFAPRColIndx Then
                                                            If (lintCMPColIndx <> lintCol AndAlso lintMTMndex <> lintCol AndAlso lintMTMPLIndex <> lintCol) Then
                                                                .Items(lintItemPos).SubItems(lintCol).Text = lobjBroadRefRecordHelper.getField(lintRow, lintCol)
                                                            End If
                                                        End If
                                                    Next
                                                End With

                                                ' The grid row and message record are handed to
                                                ' calculateCFCMPMTMValues only when gblnLDBSelf is
                                                ' set; otherwise this method leaves the skipped CMP,
                                                ' MTM and MTMPL cells as they were.
                                                If gblnLDBSelf Then
                                                    calculateCFCMPMTMValues(pstrToken, pstrExch, lintItemPos, lobjBroadRefRecordHelper, lintRow)
                                                End If

                                                ' Once set, True stays for the remaining records
                                                ' unless an exception reaches a Catch, which resets
                                                ' it to False.
                                                addUpdEntry = True
                                                CalculateTotals(lintItemPos, False, lintTotalBQTY, ldblTotalBVAL, lintTotalSQTY, ldblTotalSVAL, lintTotalCFQTY, ldblTotalCFVAL, ldblTotalPL, ldblTotalMTM, ldblTotalMTMPL, False)
                                                With ctlInheritedList
                                                    .ApplyColorToListView(lintItemPos)
                                                    .ItemToFreeze = Nothing
                                                    .stopFlicker = False
                                                End With
                                            Else
                                                ' A new row takes field 0 as its text and fields 1
                                                ' onward as subitems, so it receives every column,
                                                ' including the brought-forward and CMP/MTM columns
                                                ' that an update skips. This branch does not set the
                                                ' return value.
                                                lvitem = ctlInheritedList.Items.Insert(lintItemPos, lobjBroadRefRecordHelper.getField(lintRow, 0))


                                                With ctlInheritedList
                                                    .stopFlicker = True
                                                    .ItemToFreeze = lvitem
                                                    For lintCol = 1 To lobjBroadRefRecordHelper.getRecord(lintRow).Length - 1
                                                        .Items(lintItemPos).SubItems.Add(lobjBroadRefRecordHelper.getField(lintRow, lintCol))
                                                    Next
                                                End With

                                                ' A new row gets a single CalculateTotals call, with
                                                ' False and a final True, rather than the True/False
                                                ' pair used around an update.
                                                ClearALLTotalVariables()
                                                CalculateTotals(lintItemPos, False, lintTotalBQTY, ldblTotalBVAL, lintTotalSQTY, ldblTotalSVAL, lintTotalCFQTY, ldblTotalCFVAL, ldblTotalPL, ldblTotalMTM, ldblTotalMTMPL, True)

                                                With ctlInheritedList
                                                    .ApplyColorToListView(lintItemPos)
                                                    .ItemToFreeze = Nothing
                                                    .stopFlicker = False
                                                End With

                                                ' Selected indices are copied out first, because
                                                ' clearing Selected while iterating SelectedItems
                                                ' changes that collection. Every earlier selection
                                                ' and focus is then cleared, leaving the new row as
                                                ' the only focused and selected item.
                                                If ctlInheritedList.Items.Count > 0 Then
                                                    Dim larySelctedItem As New ArrayList
                                                    Dim lintLoop As Integer
                                                    For lintLoop = 0 To ctlInheritedList.SelectedItems.Count - 1
                                                        larySelctedItem.Add(ctlInheritedList.SelectedItems(lintLoop).Index)
                                                    Next
                                                    For lintLoop = 0 To larySelctedItem.Count - 1
                                                        ctlInheritedList.Items(CInt(larySelctedItem(lintLoop))).Selected = False
                                                        ctlInheritedList.Items(CInt((larySelctedItem(lintLoop)))).Focused = False

                                                    Next
                                                    ctlInheritedList.Items(lintItemPos).Focused = True
                                                    ctlInheritedList.Items(lintItemPos).Selected = True

                                                End If
                                            End If


                                        Next
                                    Catch ex As Exception
                                        ' Records merged before the failing one stay in the grid
                                        ' even though False is returned.
                                        addUpdEntry = False
                                    Finally
                                        ' This cleanup always runs, even after an exception
                                        ' mid-record. It resets stopFlicker, resumes painting and
                                        ' layout, and releases the shared builders.
                                        ctlInheritedList.stopFlicker = False
                                        ctlInheritedList.EndUpdate()
                                        ctlInheritedList.ResumeLayout()
                                        lstrSearchKey = Nothing
                                        lstrToken = Nothing
                                    End Try
                                End If

                            Catch ex As Exception
                                addUpdEntry = False
                            End Try
                        End If
                    End If

                End If
            End SyncLock
        Catch ex As Exception
            addUpdEntry = False
        End Try
    End Function



    ''' <summary>
    ''' Runs the same merge as addUpdEntry with these differences. Keys are trimmed field by field.
    ''' Every match gets calculateCFCMPMTMValues and then has pstrActualDataForSave queued. On a
    ''' miss, that data is inserted into the tables, the header query is rerun with pstrWhereClause,
    ''' and the new row is built from record 5 of the fetched data. Returns True after a full load
    ''' or a matched update, and False when the message is skipped or an outer step throws.
    ''' </summary>
    Private Function addUpdEntryForLDB(ByVal pstrMessage As String, ByVal pstrusId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrActualDataForSave As String, ByVal pstrWhereClause As String, Optional ByVal pintMinusRecCntBy As Short = 2) As Boolean
        Dim lintRow As Short
        Dim lintItemIndex As Short
        Dim lintCol As Short
        Dim lobjItem As ListViewItem
        Dim lobjNewRecordHelper As RecordHelper

        Dim lintCount As Integer

        Try
            SyncLock ctlInheritedList
                ' The lock on the grid keeps this method and addUpdEntry from interleaving their
                ' use of the shared helper and scratch fields.
                lobjBroadRefRecordHelper = New RecordSplitter.RecordHelper(pstrMessage)

                ' Same skip rule, record-count check and full-load path as addUpdEntry.
                If lobjBroadRefRecordHelper.getField(0, 0) <> 1 Then
                    If lobjBroadRefRecordHelper.numberOfRecords() >= 5 Then
                        If ctlInheritedList.Items.Count <= 1 Then
                            ctlInheritedList.SetMessage(lobjBroadRefRecordHelper)
                            Call FetchStatusData()

                            If mobjNetPosColHeaders Is Nothing Then
                                mobjNetPosColHeaders = ctlInheritedList.GetColumnHeaders()
                            End If

                            ctlInheritedList.ApplyColorToListView(0)

                            addUpdEntryForLDB = True
                        Else
                            Try
                                lstrFirstItem = lobjBroadRefRecordHelper.getField(5, 0)

                                If lstrFirstItem.Length > 0 Then
                                    lblnFound = False
                                    Try
                                        lintCount = 0

                                        ctlInheritedList.SuspendLayout()
                                        ctlInheritedList.BeginUpdate()

                                        ' Refreshes the same cached column indices and clears the
                                        ' same mblnIsColResized flag as addUpdEntry, so a refresh
                                        ' made here also serves the other method.
                                        If mblnIsColResized Then
                                            With ctlInheritedList
                                                lintTokenColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.TOKEN, String.Empty), FormColumnMap).ActualColumnName)
                                                lintExchColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, String.Empty), FormColumnMap).ActualColumnName)
                                                lintMktColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.MARKET, String.Empty), FormColumnMap).ActualColumnName)
                                                lintUsIdColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.USERID, String.Empty), FormColumnMap).ActualColumnName)
                                                lintDelIntrColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.DELINTRA, String.Empty), FormColumnMap).ActualColumnName)

                                                'Brought Forward Columns
                                                lintBFQtyColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BFQTY, String.Empty), FormColumnMap).ActualColumnName)
                                                lintBFValColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BFVAL, String.Empty), FormColumnMap).ActualColumnName)
                                                lintBFAPRColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BFAVPR, String.Empty), FormColumnMap).ActualColumnName)

                                                lintCFAPRColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.CFAVPR, String.Empty), FormColumnMap).ActualColumnName)
                                                lintCMPColIndx = .GetColumnIndexForMultinames(CType(MyBase.GetValue(KeyMapConstants.CMP, String.Empty), FormColumnMap).ActualColumnName, "LTP")

                                                lintBQTYColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BQTY, String.Empty), FormColumnMap).ActualColumnName)
                                                lintBVALColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.BVAL, String.Empty), FormColumnMap).ActualColumnName)

                                                lintSQTYColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.SQTY, String.Empty), FormColumnMap).ActualColumnName)
                                                lintSVALColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.SVAL, String.Empty), FormColumnMap).ActualColumnName)

                                                lintCFQTYColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.CFQTY, String.Empty), FormColumnMap).ActualColumnName)
                                                lintCFVALColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.CFVAL, String.Empty), FormColumnMap).ActualColumnName)

                                                lintPLIndex = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.PROFITLOSS, String.Empty), FormColumnMap).ActualColumnName)
                                                lintMTMndex = .GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.M2M, String.Empty), FormColumnMap).ActualColumnName)
                                                lintMTMPLIndex = .GetColumnIndex(KeyMapConstants.MTMPL)

                                            End With

                                            mblnIsColResized = False
                                        End If

                                        lintCount = ctlInheritedList.Items.Count - 1
                                        lintItemPos = 0

                                        ' Same bound as addUpdEntry: records 5 through
                                        ' numberOfRecords - pintMinusRecCntBy are merged.
                                        lintActualRecCnt = lobjBroadRefRecordHelper.numberOfRecords() - pintMinusRecCntBy

                                        For lintRow = 5 To lintActualRecCnt

                                            lstrSearchKey = New StringBuilder()
                                            lstrToken = New StringBuilder()

                                            lstrDelIntra = lobjBroadRefRecordHelper.getField(lintRow, lintDelIntrColIndx)
                                            lstrExch = lobjBroadRefRecordHelper.getField(lintRow, lintExchColIndx)
                                            lstrUsId = lobjBroadRefRecordHelper.getField(lintRow, lintUsIdColIndx)

                                            ' Every part of the key is trimmed on both sides, so
                                            ' padding inside the exchange, user and delivery
                                            ' fields does not affect the match. For example,
                                            ' message fields ' 101', 'EX ', 'U1', 'D' and grid
                                            ' cells '101', 'EX', 'U1 ', 'D' both give 101^EX^U1^D.
                                            lstrSearchKey.Append(lobjBroadRefRecordHelper.getField(lintRow, lintTokenColIndx).Trim).Append("^").Append(Trim(lstrExch)).Append("^").Append(Trim(lstrUsId)).Append("^").Append(Trim(lstrDelIntra))
                                            lblnFound = False
                                            lintCount = ctlInheritedList.Items.Count - 1

                                            ' As in addUpdEntry, the last grid row is not
                                            ' searched.
                                            For lintItemIndex = 0 To lintCount - 1
                                                lstrToken.Length = 0

                                                lobjItem = ctlInheritedList.Items(lintItemIndex)
                                                lstrExch = lobjItem.SubItems(lintExchColIndx).Text
                                                lstrUsId = lobjItem.SubItems(lintUsIdColIndx).Text
                                                lstrDelIntra = lobjItem.SubItems(lintDelIntrColIndx).Text

                                                lstrToken.Append(Trim(lobjItem.SubItems(lintTokenColIndx).Text)).Append("^").Append(Trim(lstrExch)).Append("^").Append(Trim(lstrUsId)).Append("^").Append(Trim(lstrDelIntra))
                                                lobjItem = Nothing

                                                If lstrSearchKey.ToString.Trim.Equals(lstrToken.ToString.Trim) Then
                                                    lintItemPos = lintItemIndex
                                                    lblnFound = True
                                                    Exit For
                                                End If
                                            Next

                                            If lblnFound Then
                                                ' Failures while updating the row are swallowed by
                                                ' the empty Catch, and the loop continues with the
                                                ' next record.
                                                Try
                                                    System.Diagnostics.Debug.WriteLine("Found in NetPos-" & lstrSearchKey.ToString)

                                                    ClearALLTotalVariables()
                                                    CalculateTotals(lintItemPos, True, lintTotalBQTY, ldblTotalBVAL, lintTotalSQTY, ldblTotalSVAL, lintTotalCFQTY, ldblTotalCFVAL, ldblTotalPL, ldblTotalMTM, ldblTotalMTMPL, False)
                                                    ctlInheritedList.ItemToFreeze = ctlInheritedList.Items(lintItemPos)
                                                    With ctlInheritedList
                                                        .stopFlicker = True

                                                        For lintCol = 0 To lobjBroadRefRecordHelper.getRecord(lintRow).Length - 1
                                                            If lintCol <> lintBFQtyColIndx AndAlso lintCol <> lintBFValColIndx AndAlso lintCol <> lintBFAPRColIndx Then

                                                                If (lintCMPColIndx <> lintCol AndAlso lintMTMndex <> lintCol AndAlso lintMTMPLIndex <> lintCol) Then
                                                                    .Items(lintItemPos).SubItems(lintCol).Text = lobjBroadRefRecordHelper.getField(lintRow, lintCol)
                                                                End If
                                                            End If
                                                        Next
                                                    End With
                                                    ' Called for every match, with no gblnLDBSelf check.
                                                    calculateCFCMPMTMValues(pstrToken, pstrExch, lintItemPos, lobjBroadRefRecordHelper, lintRow)

                                                    addUpdEntryForLDB = True
                                                    CalculateTotals(lintItemPos, False, lintTotalBQTY, ldblTotalBVAL, lintTotalSQTY, ldblTotalSVAL, lintTotalCFQTY, ldblTotalCFVAL, ldblTotalPL, ldblTotalMTM, ldblTotalMTMPL, False)
                                                    With ctlInheritedList
                                                        .ApplyColorToListView(lintItemPos)
                                                        .ItemToFreeze = Nothing
                                                        .stopFlicker = False
                                                    End With
                                                Catch ex As Exception
                                                Finally
                                                    '*************This block should always execute for Found as well Not Found Case *************
                                                    System.Diagnostics.Debug.WriteLine("Rec found and send for insert-" & pstrActualDataForSave)
                                                    ' pstrActualDataForSave is the whole method
                                                    ' argument, not the current record, so a message
                                                    ' with several matched records queues it once per
                                                    ' match, even when the update above threw.
                                                    gfrmMDIMain.addDataIntoNetPosInsertQue(pstrActualDataForSave) ' record added in queue here.
                                                    '*********************************************************************************
                                                End Try
                                            Else
                                                Try
                                                    System.Diagnostics.Debug.WriteLine("Not Found in NetPos-" & lstrSearchKey.ToString)
                                                    System.Diagnostics.Debug.WriteLine("Rec Not found in netpos" & pstrActualDataForSave)
                                                    'Insert record in db here.
                                                    gfrmMDIMain.insertDataIntoTables(pstrActualDataForSave, "82")
                                                    mobjNetPositionScreen.ProcessHeaderData(pstrWhereClause, Nothing)
                                                    lobjNewRecordHelper = New RecordSplitter.RecordHelper(mobjNetPositionScreen.FullData)
                                                    lvitem = ctlInheritedList.Items.Insert(lintItemPos, lobjNewRecordHelper.getField(5, 0))

                                                    With ctlInheritedList
                                                        .stopFlicker = True
                                                        .ItemToFreeze = lvitem
                                                        For lintCol = 1 To lobjNewRecordHelper.getRecord(5).Length - 1
                                                            .Items(lintItemPos).SubItems.Add(lobjNewRecordHelper.getField(5, lintCol))
                                                        Next
                                                    End With

                                                    ' Totals, coloring and selection follow the same
                                                    ' steps as a new row in addUpdEntry.
                                                    ClearALLTotalVariables()
                                                    CalculateTotals(lintItemPos, False, lintTotalBQTY, ldblTotalBVAL, lintTotalSQTY, ldblTotalSVAL, lintTotalCFQTY, ldblTotalCFVAL, ldblTotalPL, ldblTotalMTM, ldblTotalMTMPL, True)
                                                    With ctlInheritedList
                                                        .ApplyColorToListView(lintItemPos)
                                                        .ItemToFreeze = Nothing
                                                        .stopFlicker = False
                                                    End With

                                                    If ctlInheritedList.Items.Count > 0 Then
                                                        Dim larySelctedItem As New ArrayList
                                                        Dim lintLoop As Integer
                                                        For lintLoop = 0 To ctlInheritedList.SelectedItems.Count - 1
                                                            larySelctedItem.Add(ctlInheritedList.SelectedItems(lintLoop).Index)
                                                        Next
                                                        For lintLoop = 0 To larySelctedItem.Count - 1
                                                            ctlInheritedList.Items(CInt(larySelctedItem(lintLoop))).Selected = False
                                                            ctlInheritedList.Items(CInt((larySelctedItem(lintLoop)))).Focused = False

                                                        Next
                                                        ctlInheritedList.Items(lintItemPos).Focused = True
                                                        ctlInheritedList.Items(lintItemPos).Selected = True
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        Next
                                    Catch ex As Exception
                                        ' Only errors outside the per-record handlers, such as in
                                        ' the column lookup or key building, reach here and return
                                        ' False.
                                        addUpdEntryForLDB = False
                                    Finally
                                        ' The same cleanup as addUpdEntry runs on every exit from
                                        ' the merge.
                                        ctlInheritedList.stopFlicker = False

                                        ctlInheritedList.EndUpdate()
                                        ctlInheritedList.ResumeLayout()
                                        lstrSearchKey = Nothing
                                        lstrToken = Nothing
                                    End Try
                                End If

                            Catch ex As Exception
                                addUpdEntryForLDB = False
                            End Try
                        End If
                    End If

                End If
            End SyncLock
        Catch ex As Exception
            addUpdEntryForLDB = False
        End Try
    End Function

End Class
