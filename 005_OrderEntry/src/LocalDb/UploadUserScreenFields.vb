' Rebuilds one user's local SQLite table of screen-field rows from a delimited data string.
' OnUploadUserScreenFields is the entry point: it opens the user database on the shared
' connection, drops and recreates the table, then hands off to CreateUserScreenFieldsData. That
' method fetches all rows as one string, splits it into records and inserts each record as a
' literal INSERT statement, committing in batches. Progress text goes out through
' ProcessUserScreenFieldsMessage, and errors and the final summary go out through DisplayMessage.
Namespace LocalDb
Public Class UploadUserScreenFields

#Region " Events "

    ''' <summary>
    ''' Carries running progress text such as the batch counts. The upload raises it first with an
    ''' empty string.
    ''' </summary>
    Public Event ProcessUserScreenFieldsMessage(ByVal pstrMessage As String)
    ''' <summary>
    ''' Carries exception messages from opening the database or inserting data, and also the final
    ''' summary text.
    ''' </summary>
    Public Event DisplayMessage(ByVal pstrMessage As String)
    Private mlngUserId As Long
    ''' <summary>
    ''' Shared by every database step. Table creation proceeds only when this connection's State is
    ''' Open after the open attempt.
    ''' </summary>
    Private mobjUserScreenFieldsConn As Finisar.SQLite.SQLiteConnection
    ''' <summary>
    ''' Passed as the last argument to OpenUserSpecificDatabase. It only affects the next upload.
    ''' </summary>
    Private mblnCreateNewFile As Boolean
    ''' <summary>
    ''' File name used by StartTracing. The file is created under Application.StartupPath.
    ''' </summary>
    Private TRACE_FILE_NAME As String = "UploadUserScreenFieldsLog.txt"

#End Region

#Region " Constructors "

    Public Sub New(ByVal plngUserId As Long, ByRef pobjUserScreenFieldsConn As Finisar.SQLite.SQLiteConnection, Optional ByVal pblnCreateNewScreensFile As Boolean = False)
        mlngUserId = plngUserId
        mobjUserScreenFieldsConn = pobjUserScreenFieldsConn
        mblnCreateNewFile = pblnCreateNewScreensFile
    End Sub

#End Region

#Region " Field Definations "

    ''' <summary>
    ''' Ordinal positions of the 15 fields in each split record. They follow the same column order
    ''' as the SELECT, the CREATE TABLE and the INSERT list, so reordering any one of these breaks
    ''' the mapping.
    ''' </summary>
    Private Enum UserScreenFields
        USFID = 0
        USFUSID
        USFModeId
        USFSCRID
        USFSFID
        USFPosition
        USFCreatedBy
        USFCreatedAt
        USFLastUpdatedBy
        USFLastUpdatedAt
        USFFIELD1
        USFFIELD2
        USFFIELD3
        USFFIELD4
        USFROWSTATE
    End Enum

#End Region

    ''' <summary>
    ''' Write-only. It is read only when OnUploadUserScreenFields opens the database, so it must be
    ''' set before that call.
    ''' </summary>
    Public WriteOnly Property CreateNewFile() As Boolean
        Set(ByVal Value As Boolean)
            mblnCreateNewFile = Value
        End Set
    End Property

    Public Sub OnLoadUserScreenFields()

    End Sub

    Public Sub OnUnloadUserScreenFields()
    End Sub

    ''' <summary>
    ''' Event to be called for Uploading of the user screen fields data to the database
    ''' </summary>
    Public Function OnUploadUserScreenFields() As Boolean
        Dim strRetVal As String
        Dim intCompleteCounter As Integer = 0

        RaiseEvent ProcessUserScreenFieldsMessage("")

        'First Open the DB Connection
        Try
            ' An open failure is only reported and not rethrown. If the connection is left closed,
            ' CreateUserScreenFieldsTable returns False and the upload then returns False.
            LocalDbUtility.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, mblnCreateNewFile)
        Catch ex As Exception
            RaiseEvent DisplayMessage(ex.Message)
        End Try
        ' When table creation fails, nothing is assigned to the function result, so it returns the
        ' Boolean default of False.
        If CreateUserScreenFieldsTable() = True Then
            strRetVal = CreateUserScreenFieldsData(mlngUserId)
            ' A non-empty string is the summary from a completed data step. An empty string means
            ' the fetch returned nothing, the final commit failed, or an exception was caught.
            If strRetVal <> "" Then
                intCompleteCounter = intCompleteCounter + 1
                RaiseEvent DisplayMessage(strRetVal)
            Else
                Return False
            End If
            ' True means the rows were loaded. Rows that failed to insert are reported in the
            ' summary, not here.
            OnUploadUserScreenFields = True
        Else
        End If
    End Function

    ''' <summary>
    ''' Create the UserScreenFields Table It should be created in transaction so that changes are committed explixitly
    ''' </summary>
    Private Function CreateUserScreenFieldsTable() As Boolean
        Dim objSQLiteCommand As Finisar.SQLite.SQLiteCommand
        Try
            ' A closed connection skips everything, and the function returns the default False.
            If mobjUserScreenFieldsConn.State = ConnectionState.Open Then
                objSQLiteCommand = mobjUserScreenFieldsConn.CreateCommand

                ' Dropping an existing table first means each upload replaces the previous rows
                ' instead of appending to them. The Commit runs only if the command carries a
                ' transaction.
                If LocalDbUtility.DoesTableExist(Constants.General.TABLE_USER_SCREEN_FIELDS, mobjUserScreenFieldsConn) Then
                    objSQLiteCommand.CommandText = "DROP TABLE " & Constants.General.TABLE_USER_SCREEN_FIELDS
                    objSQLiteCommand.ExecuteNonQuery()
                    If Not objSQLiteCommand.Transaction Is Nothing Then objSQLiteCommand.Transaction.Commit()
                End If

                Dim strSqlCommand As String = "CREATE TABLE " & Constants.General.TABLE_USER_SCREEN_FIELDS & "  ( USFID int NOT NULL , USFUSID int NOT NULL , USFModeId int NOT NULL , USFSCRID int NOT NULL , USFSFID int NOT NULL , USFPosition int NOT NULL , USFCreatedBy int NOT NULL , USFCreatedAt datetime NOT NULL , USFLastUpdatedBy int NULL , USFLastUpdatedAt datetime NULL , USFFIELD1 bigint NULL , USFFIELD2 datetime NULL , USFFIELD3 varchar (30) NULL , USFFIELD4 varchar (254) NULL , USFROWSTATE int NOT NULL ) "
                objSQLiteCommand.CommandText = strSqlCommand
                objSQLiteCommand.ExecuteNonQuery()

                objSQLiteCommand = Nothing
                CreateUserScreenFieldsTable = True
            End If
        Catch ex As Exception
            ' On failure, any transaction on the command is rolled back and False is returned.
            If Not objSQLiteCommand Is Nothing Then
                If Not objSQLiteCommand.Transaction Is Nothing Then objSQLiteCommand.Transaction.Rollback()
                objSQLiteCommand = Nothing
            End If
            CreateUserScreenFieldsTable = False
        End Try
    End Function

    ''' <summary>
    ''' Inserts every fetched record except record 0 and commits after each tenth successful insert,
    ''' so a later failure keeps earlier batches. Returns the summary message, or "" when the fetch
    ''' or the final commit fails or anything outside the per-row and batch commit handlers throws.
    ''' </summary>
    Private Function CreateUserScreenFieldsData(ByVal plngUsId As Long) As String
        Dim lintCount As Integer
        Dim lintRowCt As Integer
        Dim lintNoOfRows As Integer
        Dim lintErrCount As Integer
        Dim lobjDataCommand As Finisar.SQLite.SQLiteCommand
        Dim lstrMessage As String
        Dim lstrReturnValue As String

        Try
            lintCount = 0

            Application.DoEvents()
            Trace.WriteLine("UserScreenFields")
            Trace.WriteLine("----------------------------------------------")
            Trace.WriteLine("START SQL QUERY " & Now)
            Dim lstrDBData As String = GetUserScreenFieldsByCallingServlet(plngUsId)
            ' An empty fetch result returns "" without opening a transaction, so the caller
            ' returns False.
            If lstrDBData = "" Then Return ""
            Dim lobjRecordHelper As New RecordSplitter.RecordHelper(lstrDBData)
            lintNoOfRows = lobjRecordHelper.numberOfRecords()

            mobjUserScreenFieldsConn.BeginTransaction()
            lobjDataCommand = mobjUserScreenFieldsConn.CreateCommand
            ' Record 0 is skipped because, in the fetch format, it holds the "0||count" header
            ' rather than field data.
            For lintRowCt = 1 To lintNoOfRows - 1
                lobjDataCommand.CommandText = GetUserScreenFieldsInsertCommand(lobjRecordHelper.getRecord(lintRowCt))
                Try
                    lobjDataCommand.ExecuteNonQuery()
                    lintCount = lintCount + 1
                Catch ex As Exception
                    lintErrCount = lintErrCount + 1
                    Trace.WriteLine(lobjDataCommand.CommandText)
                End Try
                ' lintCount counts only successful inserts, so a failed row leaves it unchanged
                ' and can trigger a commit again. For example, if the first row fails, lintCount
                ' is 0 and 0 Mod 10 = 0, so a commit and a progress message still happen.
                If lintCount Mod 10 = 0 Then
                    Try
                        ' A failed batch commit is only traced, and the loop carries on with the
                        ' following rows.
                        lobjDataCommand.Transaction.Commit()
                        mobjUserScreenFieldsConn.BeginTransaction()
                    Catch ex As Exception
                        Trace.WriteLine(lobjDataCommand.CommandText)
                    End Try
                    lstrMessage = lintCount & " Records Processed ( PROBLEM IN " & lintErrCount & " Records ) "
                    RaiseEvent ProcessUserScreenFieldsMessage(lstrMessage)

                    Application.DoEvents()
                End If
            Next
            Try
                ' Unlike the batch commits, a failure here is rethrown. The outer handler then
                ' rolls back and returns "".
                lobjDataCommand.Transaction.Commit()
            Catch ex As Exception
                Trace.WriteLine(lobjDataCommand.CommandText)
                Throw
            End Try

            Trace.WriteLine("END SQLITE INSERT " & Now)

            ' For example, 25 good rows and 2 failed rows give "25 Records Processed ( PROBLEM IN
            ' 2 Records ) ".
            lstrMessage = lintCount & " Records Processed ( PROBLEM IN " & lintErrCount & " Records ) "
            RaiseEvent ProcessUserScreenFieldsMessage(lstrMessage)
            Trace.Flush()
            lstrReturnValue = lstrMessage
            CreateUserScreenFieldsData = lstrReturnValue
        Catch ex As Exception
            RaiseEvent DisplayMessage(ex.Message)
            If Not lobjDataCommand Is Nothing Then
                ' Only the batch that is still open is rolled back. Batches committed earlier in
                ' the loop stay in the table.
                If Not lobjDataCommand.Transaction Is Nothing Then lobjDataCommand.Transaction.Rollback()
                lobjDataCommand = Nothing
            End If
            CreateUserScreenFieldsData = ""
        End Try
    End Function

    ''' <summary>
    ''' Builds the INSERT by appending each field through the LocalDbUtility formatter that matches
    ''' its column type: numeric for int and bigint columns, date for datetime columns, and string
    ''' for varchar columns. A record with fewer than 15 fields throws an IndexOutOfRangeException,
    ''' which the catch turns into an empty string.
    ''' </summary>
    Private Function GetUserScreenFieldsInsertCommand(ByRef pstrArray() As String) As String
        Dim lstrSQL As New System.Text.StringBuilder
        Try
            lstrSQL.Append("INSERT INTO UserScreenFields( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFID)))
            lstrSQL.Append(" , ")
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFUSID)))
            lstrSQL.Append(" , ")
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFModeId)))
            lstrSQL.Append(" , ")
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFSCRID)))
            lstrSQL.Append(" , ")
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFSFID)))
            lstrSQL.Append(" , ")
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFPosition)))
            lstrSQL.Append(" , ")
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFCreatedBy)))
            lstrSQL.Append(" , ")
            lstrSQL.Append(LocalDbUtility.GetSQLDateValue(pstrArray(UserScreenFields.USFCreatedAt)))
            lstrSQL.Append(" , ")
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFLastUpdatedBy)))
            lstrSQL.Append(" , ")
            lstrSQL.Append(LocalDbUtility.GetSQLDateValue(pstrArray(UserScreenFields.USFLastUpdatedAt)))
            lstrSQL.Append(" , ")
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFFIELD1)))
            lstrSQL.Append(" , ")
            lstrSQL.Append(LocalDbUtility.GetSQLDateValue(pstrArray(UserScreenFields.USFFIELD2)))
            lstrSQL.Append(" , ")
            lstrSQL.Append(LocalDbUtility.GetSQLStringValue(pstrArray(UserScreenFields.USFFIELD3)))
            lstrSQL.Append(" , ")
            lstrSQL.Append(LocalDbUtility.GetSQLStringValue(pstrArray(UserScreenFields.USFFIELD4)))
            lstrSQL.Append(" , ")
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFROWSTATE)))
            lstrSQL.Append(" ) ")
            Return lstrSQL.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns "0||&lt;row count&gt;" followed by "~" and the "|"-joined fields of each row. For
    ''' example, two rows give "0||2~f1|...|f15~f1|...|f15". A failure is passed on to the caller.
    ''' </summary>
    Private Function GetUserScreenFieldsByCallingServlet(ByVal plngUsId As Long) As String
        Dim lintRowCount As Integer
        Dim lintCtr As Integer
        Dim lobjOdbcReader As System.Data.Odbc.OdbcDataReader
        Dim lobjDBdata As New System.Text.StringBuilder
        Dim lstrsql As String

        Try
            ' The user id is concatenated directly into the WHERE clause.
            lstrsql = " SELECT USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE FROM UserScreenFields WHERE USFUSID = " & plngUsId
            While lobjOdbcReader.Read
                lobjDBdata.Append("~")
                ' Each field except the last is followed by "|". A 15-field row therefore gets 14
                ' separators, and each row is prefixed by "~".
                For lintCtr = 0 To lobjOdbcReader.FieldCount - 2
                    lobjDBdata.Append(lobjOdbcReader(lintCtr))
                    lobjDBdata.Append("|")
                Next
                lobjDBdata.Append(lobjOdbcReader(lobjOdbcReader.FieldCount - 1))
                lintRowCount = lintRowCount + 1
            End While

            lobjOdbcReader.Close()
            lobjOdbcReader = Nothing

            Return "0||" & lintRowCount & lobjDBdata.ToString
        Catch ex As Exception
            ' The reader is closed before the exception is passed on to
            ' CreateUserScreenFieldsData, which handles it.
            If Not lobjOdbcReader Is Nothing Then
                lobjOdbcReader.Close()
                lobjOdbcReader = Nothing
            End If
            Throw
        End Try
    End Function

    Private Sub StartTracing()
        Try
            ' Adds a file listener and turns on AutoFlush, so every Trace.WriteLine reaches the
            ' file immediately. Any exception while doing this is swallowed.
            Dim lobjDefaultTraceListener As New TextWriterTraceListener(Application.StartupPath & "\" & TRACE_FILE_NAME)
            lobjDefaultTraceListener.Name = TRACE_FILE_NAME
            Trace.Listeners.Add(lobjDefaultTraceListener)
            Trace.AutoFlush = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only flushes the trace output. Listeners added by StartTracing stay registered.
    ''' </summary>
    Private Sub StopTracing()
        Try
            Trace.Flush()
        Catch ex As Exception

        End Try
    End Sub
End Class
End Namespace
