' Creates a temporary market watch window by cloning the user's market watch named Default in the
' local SQLite screen-fields database. The constructor does all the work: it opens a transaction
' and reads the template row, then CreateNSaveMarketWatch saves a copy of it as a new market
' watch, and InsertMWFields with CopyNSaveMWFields copy the template's field rows under the new
' id. All three share mobjCommand, its connection and the ids kept in the class fields, so the
' helpers run inside the constructor's open transaction and in that order. The window is built,
' registered and committed only after both saves succeed.
Imports Finisar.SQLite

Public Class TemporaryMW


    Dim mobjCommand As SQLiteCommand
    Dim mobjReader As SQLiteDataReader
    Dim mobjMWFieldsParameterNames As String()
    Dim mobjMWFieldsParameterValues As String()
    Dim mobjMWParameterNames As String()
    Dim mobjMWParameterValues As String()
    ''' <summary>
    ''' Id of the template row, read in CreateNSaveMarketWatch and used by InsertMWFields to select
    ''' the fields to copy.
    ''' </summary>
    Dim mintTemplateMWId As Int32
    ''' <summary>
    ''' Id given to the saved copy; the new window is bound to it.
    ''' </summary>
    Dim mintNewMWId As Int32
    Dim mobjMarketWatch As frmMultiLegMW

    Public Sub New(ByVal pstrMarketWatchName As String, ByVal e As Search.ISearchEventArgs)

        ' Set once the transaction is committed or rolled back, so neither the inner catch nor the
        ' Finally ends it a second time.
        Dim blnTransactionEnded As Boolean = False
        Try

            If LocalDbUtility.OpenUserSpecificDatabase(gobjSQLLiteUserScreenFieldsCon, _
                                              gobjUtilityLoginDetails.UserId, _
                                          Constants.General.DATABASE_USER_SCREEN_FIELDS, False) Then


                ' With no wildcard, LIKE matches only the name Default. Only the first matching
                ' row is read below, so any further matches are ignored.
                Dim strFilterSQL As String = "Select * from MarketWatch where MWName like 'Default'"
                mobjCommand = gobjSQLLiteUserScreenFieldsCon.CreateCommand
                mobjCommand.CommandType = CommandType.Text
                mobjCommand.CommandText = strFilterSQL
                ' A connection in any state other than Open is closed and then reopened before
                ' use.
                If mobjCommand.Connection.State <> ConnectionState.Open Then
                    mobjCommand.Connection.Close()
                    mobjCommand.Connection.Open()
                End If

                ' Both inserts (the market watch and its fields) happen under this transaction, so
                ' a failure before the commit leaves neither row behind.
                mobjCommand.Connection.BeginTransaction()
                mobjReader = mobjCommand.ExecuteReader()

                If Not mobjReader Is Nothing AndAlso mobjReader.Read() Then

                    If CreateNSaveMarketWatch(mobjReader, pstrMarketWatchName) Then


                        Try
                            mobjMarketWatch = New frmMultiLegMW()
                            mobjMarketWatch.MyText = pstrMarketWatchName
                            mobjMarketWatch.MarketWatchId = mintNewMWId
                            mobjMarketWatch.IsTemporaryMarketWatch = True
                            mobjMarketWatch.MdiParent = gfrmMDIMain
                            ' The new form goes one slot past the current end of the global array.
                            ' For example, with an upper bound of 2 (three windows), count is 3,
                            ' ReDim Preserve grows the array to four slots and the form lands at
                            ' index 3.
                            Dim count As Int32 = gfrmMarketWatch.GetUpperBound(0) + 1



                            ReDim Preserve gfrmMarketWatch(count)
                            gfrmMarketWatch(count) = mobjMarketWatch
                            ' The window is shown before the commit, so it is already visible
                            ' while the saved rows are still uncommitted.
                            mobjMarketWatch.Show()
                            'comment on 04th May 2005
                            'might be transaction is not saved for ADD MARKETWACTH

                            mobjCommand.Transaction.Commit()
                            blnTransactionEnded = True
                            ' Scrips are added only after the commit. A failure from here on
                            ' closes the window through the catch below, but the saved market
                            ' watch stays in the database.
                            mobjMarketWatch.AddSearchedScrips(e, Nothing)
                            mobjMarketWatch.SendOpenBroadcastMsg(Nothing)

                            mobjMarketWatch.ForceRefresh()
                            'bring the marketwatch to front after add scrip is complte
                            mobjMarketWatch.Activate()
                        Catch ex As Exception
                            ' Before the commit, this undoes the saved watch and its fields. After
                            ' the commit, the window is closed.
                            If blnTransactionEnded Then
                                mobjMarketWatch.Close()
                            Else
                                mobjCommand.Transaction.Rollback()
                                blnTransactionEnded = True
                            End If
                        End Try
                    Else
                        Debug.WriteLine("There was an error while Saving a Temp MarketWatch")
                        MessageBox.Show("There was an error while creating the MarketWatch", "Temporary MarketWatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    ' Reached when no row named Default exists, so nothing is saved and the
                    ' transaction is rolled back in the Finally.
                    MessageBox.Show("There is no Prebuild Templet to Create MarketWatch", "Temporary MarketWatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                Debug.WriteLine("Could not open the user specific database.")
            End If
        Catch ex As System.Exception
            Debug.WriteLine("Error in TemporaryMW ." & ex.Message)
            MessageBox.Show("There was an error while creating the MarketWatch", "Temporary MarketWatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The cleanup runs only if the command was created. An open transaction that has not
            ' been ended yet is rolled back, and the connection is then closed in every case where
            ' it is open or executing.
            If Not mobjCommand Is Nothing AndAlso Not mobjCommand.Transaction Is Nothing Then
                If mobjCommand.Connection.State = ConnectionState.Open OrElse _
                        (mobjCommand.Connection.State = ConnectionState.Executing) Then
                    If Not blnTransactionEnded Then
                        mobjCommand.Transaction.Rollback()
                    End If
                    mobjCommand.Connection.Close()
                End If

            End If
        End Try

    End Sub


#Region "Private Methods"

    Private Function CreateNSaveMarketWatch(ByVal pobjReader As SQLiteDataReader, _
                                            ByVal pstrMarketWatchName As String) As Boolean
        ' This is read outside the Try, so a bad template id reaches the constructor's outer catch
        ' rather than returning False.
        mintTemplateMWId = CInt(pobjReader.Item(Constants.MarketWatchBean.f_Id))
        Dim objMW As New LDB.LocalMarketWatch.MarketWatch

        Try
            ' Ownership and audit fields come from the logged-in user, not from the template row.
            objMW.UserId = CInt(gobjUtilityLoginDetails.UserId)
            objMW.Name = pstrMarketWatchName
            objMW.SegmentId = CInt(LocalDbUtility.GetFormattedValue(pobjReader.Item(Constants.MarketWatchBean.f_SegmentId), _
                                                      ScreensConstants.DataType.DATA_TYPE_INTEGER, _
                                                      0, _
                                                      ""))
            objMW.Format = CInt(LocalDbUtility.GetFormattedValue(pobjReader.Item(Constants.MarketWatchBean.f_Format), _
                                                      ScreensConstants.DataType.DATA_TYPE_INTEGER, _
                                                      0, _
                                                      ""))
            objMW.NoOfLegs = CInt(LocalDbUtility.GetFormattedValue(pobjReader.Item(Constants.MarketWatchBean.f_NoOfLegs), _
                                                      ScreensConstants.DataType.DATA_TYPE_INTEGER, _
                                                      0, _
                                                      ""))

            objMW.CreatedBy = CInt(gobjUtilityLoginDetails.UserId)
            objMW.LastUpdatedBy = CInt(gobjUtilityLoginDetails.UserId)
            objMW.Field1 = CInt(LocalDbUtility.GetFormattedValue(pobjReader.Item(Constants.MarketWatchBean.f_Field1), _
                                                  ScreensConstants.DataType.DATA_TYPE_INTEGER, _
                                                  0, _
                                                  ""))
            objMW.Field3 = LocalDbUtility.GetFormattedValue(pobjReader.Item(Constants.MarketWatchBean.f_Field3), _
                                                      ScreensConstants.DataType.DATA_TYPE_STRING, _
                                                      0, _
                                                      "")
            objMW.Field4 = LocalDbUtility.GetFormattedValue(pobjReader.Item(Constants.MarketWatchBean.f_Field4), _
                                                      ScreensConstants.DataType.DATA_TYPE_STRING, _
                                                      0, _
                                                      "")
            ' Type, SortType and SortFrequency are cast directly instead of going through the
            ' formatting helper. A value that can't be converted throws, and the catch below then
            ' makes the method return False.
            objMW.Type = CType(pobjReader.Item(Constants.MarketWatchBean.f_Type), String)
            objMW.Admin = LocalDbUtility.GetFormattedValue(pobjReader.Item(Constants.MarketWatchBean.f_Admin), _
                                                       ScreensConstants.DataType.DATA_TYPE_STRING, _
                                                       0, _
                                                       "")
            objMW.SortType = CType(pobjReader.Item(Constants.MarketWatchBean.f_SortType), Int32)
            objMW.SortFrequency = CType(pobjReader.Item(Constants.MarketWatchBean.f_SortFrequency), Int32)


            ' Every template value is copied out before this point, because the reader is closed
            ' here before the insert runs on the same connection.
            pobjReader.Close()

            If LDB.LocalMarketWatch.MarketWatch.AddMarketWatch(gobjSQLLiteUserScreenFieldsCon, _
                                                    objMW) Then

                ' The id is kept so the constructor can bind the window to it. The method's result
                ' then depends on whether the fields copy succeeds.
                mintNewMWId = objMW.Id
                Return InsertMWFields(mintTemplateMWId, objMW.Id)
            End If

            Return False
        Catch ex As System.Exception
            Debug.WriteLine("Error in CreateNSaveMarketWatch" & ex.Message)
            Return False
        End Try
    End Function


    Private Function InsertMWFields(ByVal pintMarketWatchIdToBCopied As Int32, ByVal pintNewMWId As Int32) As Boolean
        ' The integer template id is appended directly to the SQL text. The shared command is
        ' reused, so its transaction context carries over.
        Dim strMWFieldsSQL As String = "Select * from MarketWatchFields" & _
                                               " where MWFMWID = " & pintMarketWatchIdToBCopied
        mobjCommand.CommandText = strMWFieldsSQL
        mobjReader = mobjCommand.ExecuteReader()
        If Not mobjReader Is Nothing Then
            Return CopyNSaveMWFields(mobjReader, pintNewMWId)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Builds one field object per template row, retargeted to the new market watch id, and saves
    ''' them all in a single AddFields call. If the template has no field rows, an empty collection
    ''' is passed.
    ''' </summary>
    Private Function CopyNSaveMWFields(ByRef pobjMWFReader As SQLiteDataReader, _
                               ByVal pintMarketWatchId As Integer) As Boolean

        Dim objMWField As LDB.LocalMarketWatch.MarketWatchField
        Dim objMWFieldsColletion As New LDB.LocalMarketWatch.MarketWatchFieldsCollection
        Try
        ' A cast failure inside this loop leaves the Try without a Catch. The Finally still closes
        ' the reader, and the exception reaches CreateNSaveMarketWatch, which returns False.
        Do While pobjMWFReader.Read()

            objMWField = New LDB.LocalMarketWatch.MarketWatchField()
            objMWField.MarketWatchId = pintMarketWatchId
            objMWField.FieldId = CInt(pobjMWFReader.Item(Constants.MarketWatchFieldBean.f_FieldId))
            objMWField.LegId = CInt(pobjMWFReader.Item(Constants.MarketWatchFieldBean.f_LegId))
            objMWField.FormulaID = CInt(pobjMWFReader.Item(Constants.MarketWatchFieldBean.f_FMId))
            objMWField.SortSequence = CInt(pobjMWFReader.Item(Constants.MarketWatchFieldBean.f_SortSequence))
            objMWField.SortOrder = CInt(pobjMWFReader.Item(Constants.MarketWatchFieldBean.f_SortOrder))
            objMWField.Position = CInt(pobjMWFReader.Item(Constants.MarketWatchFieldBean.f_Position))

            objMWField.Field3 = CType(pobjMWFReader.Item(Constants.MarketWatchFieldBean.f_Field3), String)
            objMWFieldsColletion.Add(objMWField)
        Loop
        Finally
            ' The reader is closed before AddFields runs, so the insert does not start while this
            ' reader is still open on the connection.
            pobjMWFReader.Close()
        End Try
        Return LDB.LocalMarketWatch.MarketWatchField.AddFields(gobjSQLLiteUserScreenFieldsCon, objMWFieldsColletion)
    End Function

#End Region

End Class
