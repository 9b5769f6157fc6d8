' Rebuilds a per-user SQLite table of user screen field rows from rows read through an ODBC
' reader. OnUploadUserScreenFields is the entry point. It makes the user's folder under the
' application startup path, opens the database on the connection passed to the constructor, drops
' and recreates the table, then fills it. Rows travel as one delimited string built by
' GetUserScreenFieldsByCallingServlet and are split into field arrays. Each array becomes an
' INSERT statement whose column order is fixed by the UserScreenFields enum, and inserts are
' committed in batches while progress and errors go out through two events.
Namespace LocalDb
Public Class UploadUserScreenFields

    ''' <summary>
    ''' Raised with running counts during the upload, and once with an empty string at the very
    ''' start so listeners can clear earlier text.
    ''' </summary>
    Public Event ProcessUserScreenFieldsMessage(ByVal pstrMessage As String)
    ''' <summary>
    ''' Raised with exception text from opening or inserting, and with the final count message when
    ''' the upload succeeds.
    ''' </summary>
    Public Event DisplayMessage(ByVal pstrMessage As String)

    'Input Parameters
    Private mlngUserId As Long

    'Database Connections
    Private mobjUserScreenFieldsConn As Finisar.SQLite.SQLiteConnection

    ''' <summary>
    ''' When True, an existing database file is opened as new; it has no effect when no file exists,
    ''' since a new file is then requested anyway.
    ''' </summary>
    Private mblnCreateNewFile As Boolean

    'Enum to decide which column is being uploaded on which position in the array when we select data from Sql Server Database
    Private Enum UserScreenFields
        ''' <summary>
        ''' Each member's ordinal is the index of that column in a record array, so USFID is 0 and
        ''' USFROWSTATE is 14. This order must match both the SELECT column list and the INSERT
        ''' column list.
        ''' </summary>
        USFID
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

    ''' <summary>
    ''' Name of the log file StartTracing writes in the startup folder, also used as the listener's
    ''' name.
    ''' </summary>
    Private TRACE_FILE_NAME As String = "UploadUserScreenFieldsLog.txt"

    'Our Main Data Upload Class
    Public Sub New(ByVal plngUserId As Long, ByRef pobjUserScreenFieldsConn As Finisar.SQLite.SQLiteConnection, Optional ByVal pblnCreateNewScreensFile As Boolean = False)
        ' Stored for OnUploadUserScreenFields, which opens the connection; every later step works
        ' through this field.
        mlngUserId = plngUserId
        mobjUserScreenFieldsConn = pobjUserScreenFieldsConn
        mblnCreateNewFile = pblnCreateNewScreensFile
    End Sub
    Public WriteOnly Property CreateNewFile() As Boolean
        Set(ByVal Value As Boolean)
            ' Lets the caller change the choice after construction; it only affects the next open
            ' of an existing file.
            mblnCreateNewFile = Value
        End Set
    End Property
    Public Sub OnLoadUserScreenFields()

    End Sub
    Public Sub OnUnloadUserScreenFields()
    End Sub
    ' ******************************************************************************************************
    'Description: Opens the user's database, creates UserScreenFields table and uploads its data
    'Parameters: None
    'Functions called: 
    '    CreateUserScreenFieldsTable()
    '    DoUserScreenFieldsDataUpload()
    ' ******************************************************************************************************
    Public Function OnUploadUserScreenFields() As Boolean
        Dim lstrMessage As String
        Dim lnRecordsDeleted As Integer = 0

        RaiseEvent ProcessUserScreenFieldsMessage("")
        Try
            'Open LocalDb database for this user
            If Not IO.Directory.Exists(Application.StartupPath & "\" & mlngUserId) Then
                ' The database lives in a folder named after the user id, e.g. user 42 gets
                ' StartupPath\42.
                IO.Directory.CreateDirectory(Application.StartupPath & "\" & mlngUserId)
            End If
            ' With an existing file the CreateNewFile flag decides how it is opened; with no file,
            ' True is passed so a new one is requested.
            If IO.File.Exists(Application.StartupPath & "\" & mlngUserId & "\" & Constants.General.DATABASE_USER_SCREEN_FIELDS & ".db") Then
                LocalDbUtility.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, mblnCreateNewFile)
            Else
                LocalDbUtility.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, True)
            End If
        Catch ex As Exception
            ' An open failure is only reported and execution continues;
            ' CreateUserScreenFieldsTable then finds the connection not open and yields False.
            RaiseEvent DisplayMessage(ex.Message)
        End Try
        ' The fill runs only after the table has been rebuilt.
        If (CreateUserScreenFieldsTable()) Then
            lstrMessage = DoUserScreenFieldsDataUpload(mlngUserId)
            ' An empty message means the fetch gave nothing or an insert step threw, so the upload
            ' returns False. Otherwise the count message is shown and True is returned.
            If lstrMessage <> "" Then
                lnRecordsDeleted += 1
                RaiseEvent DisplayMessage(lstrMessage)
            Else
                Return False
            End If
            Return True
        Else

        End If

    End Function
    ' ******************************************************************************************************
    'Description: Drops UserScreenFields table if it exists and creates it again in the database
    'Parameters: None
    ' ******************************************************************************************************
    Private Function CreateUserScreenFieldsTable() As Boolean

        Dim lobjSqlCommand As Finisar.SQLite.SQLiteCommand
        Dim lstrCreateTableStmt As String

        Try
            ' Only an open connection gets a table. Otherwise control reaches Exit Try and the
            ' function yields False, the default for Boolean.
            If mobjUserScreenFieldsConn.State = ConnectionState.Open Then
                mobjUserScreenFieldsConn.BeginTransaction()
                lobjSqlCommand = mobjUserScreenFieldsConn.CreateCommand

                'If table exists drop it...
                If LocalDbUtility.DoesTableExist(Constants.General.TABLE_USER_SCREEN_FIELDS, mobjUserScreenFieldsConn) Then
                    ' Dropping first discards all rows from earlier uploads, so each run starts
                    ' from an empty table.
                    lobjSqlCommand.CommandText = "DROP TABLE " & Constants.General.TABLE_USER_SCREEN_FIELDS
                    lobjSqlCommand.ExecuteNonQuery()
                    If Not lobjSqlCommand.Transaction Is Nothing Then
                        lobjSqlCommand.Transaction.Commit()
                    End If
                End If
                ' Column types pair with the value helpers in GetUserScreenFieldsInsertCommand:
                ' int and bigint columns take numeric values, datetime columns take date values,
                ' and varchar columns take string values.
                lstrCreateTableStmt = _
                "CREATE TABLE " & Constants.General.TABLE_USER_SCREEN_FIELDS & "  ( USFID int NOT NULL , USFUSID int NOT NULL , USFModeId int NOT NULL , USFSCRID int NOT NULL , USFSFID int NOT NULL , USFPosition int NOT NULL , USFCreatedBy int NOT NULL , USFCreatedAt datetime NOT NULL , USFLastUpdatedBy int NULL , USFLastUpdatedAt datetime NULL , USFFIELD1 bigint NULL , USFFIELD2 datetime NULL , USFFIELD3 varchar (30) NULL , USFFIELD4 varchar (254) NULL , USFROWSTATE int NOT NULL ) "
                lobjSqlCommand.CommandText = lstrCreateTableStmt

                'Create UserScreenFields table
                lobjSqlCommand.ExecuteNonQuery()
                If Not lobjSqlCommand.Transaction Is Nothing Then
                    lobjSqlCommand.Transaction.Commit()
                End If
                lobjSqlCommand = Nothing
                'Table created successfully
                Return True

            End If
            Exit Try
        Catch ex As Exception
            ' The command is still Nothing if the failure came before CreateCommand, for instance
            ' in BeginTransaction, so it is checked before any rollback.
            If Not lobjSqlCommand Is Nothing Then
                If Not lobjSqlCommand.Transaction Is Nothing Then
                    Call lobjSqlCommand.Transaction.Rollback()
                End If
                lobjSqlCommand = Nothing
            End If
            Return False
        End Try

    End Function
    ' ******************************************************************************************************
    'Description: Inserts data for UserScreenFields table
    'Parameters: 
    '    plngUsId (I)
    'Functions called: 
    '    GetUserScreenFieldsInsertCommand()
    ' ******************************************************************************************************
    Private Function DoUserScreenFieldsDataUpload(ByVal plngUsId As Long) As String
        Dim lnRows As Integer           'No. of records ina table
        Dim lnProcessed As Integer
        Dim loopTable As Integer
        Dim lnFailed As Integer
        Dim lstrCurrentRecord As String
        Dim lobjAllItems As RecordSplitter.RecordHelper
        Dim lstrMessage As String
        Dim lobjSqlCommand As Finisar.SQLite.SQLiteCommand

        Try

            lnProcessed = 0
            Application.DoEvents()
            Trace.WriteLine("UserScreenFields")
            Trace.WriteLine("----------------------------------------------")

            'Select all records from Sql Server table UserScreenFields for the current User
            Trace.WriteLine("START SQL QUERY " & Now())

            'Retrieve records using Servlet
            lstrCurrentRecord = GetUserScreenFieldsByCallingServlet(plngUsId)
            ' Zero rows still yield a header such as "0||0", so only an empty string ends the
            ' upload here, giving the caller an empty message.
            If lstrCurrentRecord = "" Then Return ""

            lobjAllItems = New RecordSplitter.RecordHelper(lstrCurrentRecord)
            lnRows = lobjAllItems.numberOfRecords()

            ' One transaction wraps the inserts and is renewed after each batch commit below.
            mobjUserScreenFieldsConn.BeginTransaction()
            lobjSqlCommand = mobjUserScreenFieldsConn.CreateCommand()

            ' Index 0 is skipped because the fetched string puts its "0||count" header before the
            ' first "~", and each row follows its own "~".
            For loopTable = 1 To lnRows - 1

                'Build SQL statement for inserting record
                lobjSqlCommand.CommandText = GetUserScreenFieldsInsertCommand(lobjAllItems.getRecord(loopTable))

                'Insert record in database
                Try
                    lobjSqlCommand.ExecuteNonQuery()
                    lnProcessed += 1
                Catch ex As Exception
                    ' A failed row is counted and its statement logged, and the loop moves on; the
                    ' row is neither retried nor rolled back on its own.
                    lnFailed += 1
                    Trace.WriteLine(lobjSqlCommand.CommandText)
                End Try
                ' Commits whenever the success count is a multiple of ten, e.g. after rows 10, 20
                ' and 30. The check also runs after a failed row, so a failure while the count
                ' sits at 10 commits again, and failures before any success commit at count 0.
                If lnProcessed Mod 10 = 0 Then
                    Try
                        lobjSqlCommand.Transaction.Commit()
                        ' A new transaction begins at once so the following rows are batched as
                        ' well.
                        mobjUserScreenFieldsConn.BeginTransaction()
                    Catch ex As Exception
                        Trace.WriteLine(lobjSqlCommand.CommandText)
                    End Try
                    ' With 23 inserted and 2 failed this reads "23 Records Processed ( PROBLEM IN
                    ' 2 Records ) ".
                    lstrMessage = CStr(lnProcessed) + " Records Processed ( PROBLEM IN " + CStr(lnFailed) + " Records ) "
                    RaiseEvent ProcessUserScreenFieldsMessage(lstrMessage)
                    Application.DoEvents()
                End If

            Next

            Try
                ' Commits the rows left after the last batch. A failure here is rethrown to the
                ' outer handler, which rolls back and returns an empty message.
                lobjSqlCommand.Transaction.Commit()
            Catch ex As Exception
                Trace.WriteLine(lobjSqlCommand.CommandText)
                Throw
            End Try
            Trace.WriteLine("END SQLITE INSERT " & Now())

            lstrMessage = CStr(lnProcessed) + " Records Processed ( PROBLEM IN " + CStr(lnFailed) + " Records ) "
            RaiseEvent ProcessUserScreenFieldsMessage(lstrMessage)
            Trace.Flush()

            Return lstrMessage
        Catch ex As Exception
            ' Any error is reported, and the open transaction is rolled back when the command has
            ' one. An empty string is then returned so OnUploadUserScreenFields returns False.
            RaiseEvent DisplayMessage(ex.Message)
            If Not lobjSqlCommand Is Nothing Then
                If Not lobjSqlCommand.Transaction Is Nothing Then
                    Call lobjSqlCommand.Transaction.Rollback()
                End If
                lobjSqlCommand = Nothing
            End If
            Return ""
        End Try

    End Function
    ' ******************************************************************************************************
    'Description: Creates SQL statement to insert values in UserScreenFields table
    'Parameters: pstrArray - String array containing values to be inserted
    ' ******************************************************************************************************
    Private Function GetUserScreenFieldsInsertCommand(ByRef pstrArray() As String) As String

        Dim lstrSQL As System.Text.StringBuilder

        lstrSQL = New System.Text.StringBuilder
        Try

            ' The column list order must match the enum so each array index lands in its own
            ' column.
            lstrSQL.Append("INSERT INTO UserScreenFields( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")
            'USFID
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFID)))
            lstrSQL.Append(" , ")
            'USFUSID           
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFUSID)))
            lstrSQL.Append(" , ")
            'USFModeId           
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFModeId)))
            lstrSQL.Append(" , ")
            'USFSCRID           
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFSCRID)))
            lstrSQL.Append(" , ")
            'USFSFID           
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFSFID)))
            lstrSQL.Append(" , ")
            'USFPosition           
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFPosition)))
            lstrSQL.Append(" , ")
            'Now here we will take next 2 columns from Array 
            'USFCreatedBy
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFCreatedBy)))
            lstrSQL.Append(" , ")
            'USFCreatedAt
            lstrSQL.Append(LocalDbUtility.GetSQLDateValue(pstrArray(UserScreenFields.USFCreatedAt)))
            lstrSQL.Append(" , ")
            'USFLastUpdatedBy           
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFLastUpdatedBy)))
            lstrSQL.Append(" , ")
            'USFLastUpdatedAt           
            lstrSQL.Append(LocalDbUtility.GetSQLDateValue(pstrArray(UserScreenFields.USFLastUpdatedAt)))
            lstrSQL.Append(" , ")
            'USFFIELD1           
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFFIELD1)))
            lstrSQL.Append(" , ")
            'USFFIELD2           
            lstrSQL.Append(LocalDbUtility.GetSQLDateValue(pstrArray(UserScreenFields.USFFIELD2)))
            lstrSQL.Append(" , ")
            'USFFIELD3           
            lstrSQL.Append(LocalDbUtility.GetSQLStringValue1(pstrArray(UserScreenFields.USFFIELD3)))
            lstrSQL.Append(" , ")
            'USFFIELD4           
            lstrSQL.Append(LocalDbUtility.GetSQLStringValue1(pstrArray(UserScreenFields.USFFIELD4)))
            lstrSQL.Append(" , ")
            'USFROWSTATE           
            lstrSQL.Append(LocalDbUtility.GetSQLNumericValue(pstrArray(UserScreenFields.USFROWSTATE)))
            lstrSQL.Append(" ) ")
            Return lstrSQL.ToString
        Catch ex As Exception
            ' Returns an empty string if building fails, for instance when the record has fewer
            ' than 15 fields and an enum index falls outside the array.
            Return ""
        End Try

    End Function
    '######################################################################################
    ' Get the Data Of UserScreenFields Table as a delimited record string
    '######################################################################################
    Private Function GetUserScreenFieldsByCallingServlet(ByVal plngUsId As Long) As String
        Dim objDataReader As System.Data.Odbc.OdbcDataReader
        Dim lstrData As New System.Text.StringBuilder
        Dim lstrSQL As String
        Dim nTotalRecords As Integer
        Dim iLoop As Integer
        Try
            ' Selects only rows whose USFUSID equals the given user id, in the column order the
            ' enum expects.
            lstrSQL = " SELECT USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE FROM UserScreenFields WHERE USFUSID = " & plngUsId


            While objDataReader.Read

                ' Each row begins with "~" and its fields are joined with "|"; all but the last
                ' field get a trailing "|", so a 15-column row adds 14 separators. Two rows give
                ' "0||2~v0|...|v14~v0|...|v14".
                lstrData.Append("~")
                For iLoop = 0 To (objDataReader.FieldCount - 2)
                    lstrData.Append(objDataReader(iLoop))
                    lstrData.Append("|")
                Next
                lstrData.Append(objDataReader(objDataReader.FieldCount - 1))
                nTotalRecords += 1
            End While
            objDataReader.Close()
            objDataReader = Nothing
            Return "0||" & CStr(nTotalRecords) & lstrData.ToString


        Catch ex As Exception
            ' Closes the reader before rethrowing, leaving DoUserScreenFieldsDataUpload's handler
            ' to report the error and roll back.
            If Not objDataReader Is Nothing Then
                objDataReader.Close()
                objDataReader = Nothing
            End If
            ' The error is passed on to the caller instead of a header with a count.
            Throw

        End Try
    End Function
#Region "Tracing Function"
    Private Sub StartTracing()
        Try
            ' Sends Trace output to the log file in the startup folder, and AutoFlush writes each
            ' line at once. Errors creating the listener are ignored, so work goes on without a
            ' log.
            Dim x As New TextWriterTraceListener(Application.StartupPath & "\" & TRACE_FILE_NAME)
            x.Name = TRACE_FILE_NAME
            Trace.Listeners.Add(x)
            Trace.AutoFlush = True
        Catch ex As Exception
        End Try
    End Sub
    Private Sub StopTracing()
        Try
            ' Pushes buffered Trace output to every listener; errors here are ignored.
            Trace.Flush()
        Catch ex As Exception
        End Try
    End Sub
#End Region
End Class
End Namespace
