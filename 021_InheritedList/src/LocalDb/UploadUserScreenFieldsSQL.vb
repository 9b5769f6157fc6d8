' Rebuilds one user's local screen-field table from a delimited string of rows.
' OnUploadUserScreenFields opens the user-specific database on the connection given to the
' constructor, and CreateUserScreenFieldsTable drops and recreates the table.
' UploadUserScreenFields then gets the rows from GetUserScreenFieldsByCallingServlet, splits them
' with RecordSplitter.RecordHelper, and runs one literal INSERT per row built by
' GetUserScreenFieldsInsertCommand. Progress and errors reach callers only through the two events,
' so handlers must be attached before the upload starts. Every step works through the shared
' connection field.
Option Explicit On 

Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Text
Imports System.Windows.Forms
Imports Constants.General
Imports Constants.Screens
Imports Constants.User
Imports Utilities
Imports Utilities.LocalDbUtilitySQL

Namespace LocalDb
 Public Class UploadUserScreenFieldsSQL

#Region " Events Declaration "
  Public Event ProcessUserScreenFieldsMessage(ByVal pstrMessage As String)
  Public Event DisplayMessage(ByVal pstrMessage As String)

#End Region

#Region "Constants Declaration"
  Dim mlngUserId As Long
  Dim mobjUserScreenFieldsConn As SqlClient.SqlConnection
  Dim mblnCreateNewFile As Boolean
  Dim TRACE_FILE_NAME As String = "UploadUserScreenFieldsLog.txt"

  ''' <summary>
  ''' Indexes into each split record. The order must match the columns in the CREATE TABLE, SELECT
  ''' and INSERT texts, so a column change touches all four.
  ''' </summary>
  Private Enum UserScreenFields
   USFID = 0
   USFUSID = 1
   USFModeId = 2
   USFSCRID = 3
   USFSFID = 4
   USFPosition = 5
   USFCreatedBy = 6
   USFCreatedAt = 7
   USFLastUpdatedBy = 8
   USFLastUpdatedAt = 9
   USFFIELD1 = 10
   USFFIELD2 = 11
   USFFIELD3 = 12
   USFFIELD4 = 13
   USFROWSTATE = 14
  End Enum
#End Region

#Region "Public Functions"
  ''' <summary>
  ''' Only the user id and the connection are kept, and every later step uses this connection field.
  ''' </summary>
  Public Sub New(ByVal plngUserId As Long, ByRef pobjUserScreenFieldsConn As SqlClient.SqlConnection, Optional ByVal pblnCreateNewScreensFile As Boolean = False)
   mlngUserId = plngUserId
   mobjUserScreenFieldsConn = pobjUserScreenFieldsConn
  End Sub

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
  ''' Returns True only when the table was recreated and loaded; failed rows do not make it False. A non-empty
  ''' upload result is raised through DisplayMessage.
  ''' </summary>
  Public Function OnUploadUserScreenFields() As Boolean
   Dim lintCtr As Integer = 0
   Dim lstrErrorMessage As String

   RaiseEvent ProcessUserScreenFieldsMessage("")
   Try
    ' A failure to open is only reported and execution goes on. CreateUserScreenFieldsTable then
    ' finds the connection not open and keeps its default False, so the upload ends with False.
    OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUserId, DATABASE_USER_SCREEN_FIELDS, Application.StartupPath, "")
   Catch ex As Exception
    RaiseEvent DisplayMessage(ex.Message)
   End Try

   If CreateUserScreenFieldsTable() = True Then

    lstrErrorMessage = UploadUserScreenFields(mlngUserId)
    If lstrErrorMessage <> "" Then
     lintCtr = lintCtr + 1
     RaiseEvent DisplayMessage(lstrErrorMessage)
    Else
     ' An empty result comes only from the outer Catch in UploadUserScreenFields. A normal run
     ' returns the non-empty summary even when every row failed.
     Return False
    End If
    OnUploadUserScreenFields = True

   Else

   End If
  End Function
#End Region

#Region "Private Functions"
  Private Function CreateUserScreenFieldsTable() As Boolean
   Dim lobjCommand As SqlCommand
   Dim lstrQuery As String

   Try
    If mobjUserScreenFieldsConn.State = ConnectionState.Open Then
     lobjCommand = mobjUserScreenFieldsConn.CreateCommand()

     'Check if table exists
     If DoesTableExist(TABLE_USER_SCREEN_FIELDS, mobjUserScreenFieldsConn) Then
      ' Dropping first means each upload discards all earlier rows instead of merging with them.
      lobjCommand.CommandText = "DROP TABLE " & TABLE_USER_SCREEN_FIELDS
      lobjCommand.ExecuteNonQuery()
     End If
     ' Only the last-update pair and the four spare fields allow NULL. A row giving NULL for any
     ' other column fails its INSERT and is counted as a problem row.
     lstrQuery = "CREATE TABLE " & TABLE_USER_SCREEN_FIELDS & " " & " ( USFID int NOT NULL , USFUSID int NOT NULL , USFModeId int NOT NULL , USFSCRID int NOT NULL , USFSFID int NOT NULL , USFPosition int NOT NULL , USFCreatedBy int NOT NULL , USFCreatedAt datetime NOT NULL , USFLastUpdatedBy int NULL , USFLastUpdatedAt datetime NULL , USFFIELD1 bigint NULL , USFFIELD2 datetime NULL , USFFIELD3 varchar (30) NULL , USFFIELD4 varchar (254) NULL , USFROWSTATE int NOT NULL ) "
     lobjCommand.CommandText = lstrQuery
     lobjCommand.ExecuteNonQuery()
     lobjCommand = Nothing
     CreateUserScreenFieldsTable = True
    End If
   Catch ex As Exception
    ' If DROP succeeded but CREATE failed, the table is left missing and False is returned.
    If lobjCommand Is Nothing = False Then lobjCommand = Nothing
    CreateUserScreenFieldsTable = False
   End Try
  End Function

  Private Function UploadUserScreenFields(ByVal plngUsId As Long) As String
   Dim lintNoOfRecords As Integer
   Dim lobjUserUserScreenFieldsCommand As SqlClient.SqlCommand
   Dim lobjRecHelp As RecordSplitter.RecordHelper
   Dim lstrUserScreenFields As String
   Dim lintCtr As Integer
   Dim lstrErrorMessage As String
   Dim lintErrorCtr As Integer

   Try
    lintNoOfRecords = 0
    Application.DoEvents()
    Trace.WriteLine("UserScreenFields")
    Trace.WriteLine("----------------------------------------------")
    Trace.WriteLine("START SQL QUERY " & Now)

    ' Any failure here, including the rethrow from the fetch, lands in the outer Catch and makes
    ' this function return an empty string.
    lstrUserScreenFields = GetUserScreenFieldsByCallingServlet(plngUsId)
    lobjRecHelp = New RecordSplitter.RecordHelper(lstrUserScreenFields)

    Dim lintCtr1 As Integer
    lintCtr1 = lobjRecHelp.numberOfRecords
    lobjUserUserScreenFieldsCommand = mobjUserScreenFieldsConn.CreateCommand()

    ' Records run from index 1 to numberOfRecords minus 1, so index 0 is never inserted. For
    ' example, with numberOfRecords of 3, only records 1 and 2 run.
    For lintCtr = 1 To lintCtr1 - 1
     ' A failing builder returns an empty string. Executing empty command text throws, so that row
     ' is counted as a problem.
     lobjUserUserScreenFieldsCommand.CommandText = GetUserScreenFieldsInsertCommand(lobjRecHelp.getRecord(lintCtr))

     Try
      lobjUserUserScreenFieldsCommand.ExecuteNonQuery()
      lintNoOfRecords = lintNoOfRecords + 1
     Catch ex As Exception
      ' A failed row is counted and its SQL is written to the trace, then the loop goes on with
      ' the next record.
      lintErrorCtr = lintErrorCtr + 1
      Trace.WriteLine(lobjUserUserScreenFieldsCommand.CommandText)
     End Try

     ' This tests the success count, not the loop index, so progress goes out after every tenth
     ' successful insert, at 10, 20 and so on. While rows keep failing at a multiple of ten,
     ' including 0 when the first rows fail, the message repeats on each pass.
     If CInt(lintNoOfRecords Mod 10) = 0 Then
      Try
      Catch ex As Exception
       Trace.WriteLine(lobjUserUserScreenFieldsCommand.CommandText)
      End Try

      lstrErrorMessage = CStr(lintNoOfRecords) & " Records Processed ( PROBLEM IN " & CStr(lintErrorCtr) & " Records ) "
      RaiseEvent ProcessUserScreenFieldsMessage(lstrErrorMessage)
      Application.DoEvents()
     End If
    Next

    Try
    Catch ex As Exception
     Trace.WriteLine(lobjUserUserScreenFieldsCommand.CommandText)
    End Try
    Trace.WriteLine("END SQLITE INSERT " & Now)

    ' The summary is both the last progress message and the return value, for example "12 Records
    ' Processed ( PROBLEM IN 3 Records ) ".
    lstrErrorMessage = CStr(lintNoOfRecords) & " Records Processed ( PROBLEM IN " & CStr(lintErrorCtr) & " Records ) "
    RaiseEvent ProcessUserScreenFieldsMessage(lstrErrorMessage)
    Trace.Flush()
    UploadUserScreenFields = lstrErrorMessage
   Catch ex As Exception
    If lobjUserUserScreenFieldsCommand Is Nothing = False Then
     lobjUserUserScreenFieldsCommand = Nothing
    End If
    UploadUserScreenFields = ""
   End Try
  End Function

  ''' <summary>
  ''' Builds one literal INSERT from the record in enum order. Each value is formatted by the
  ''' numeric, date or string helper that matches its column type in CREATE TABLE.
  ''' </summary>
  Private Function GetUserScreenFieldsInsertCommand(ByRef pstrArray() As String) As String
   Dim lstrInsertCommand As New StringBuilder

   Try
    ' The record needs at least 15 entries. A shorter one throws an index error, which the Catch
    ' turns into an empty string.
    lstrInsertCommand.Append("INSERT INTO UserScreenFields( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")

    'USFID
    lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(CInt(UserScreenFields.USFID))))
    lstrInsertCommand.Append(" , ")

    'USFUSID
    lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(CInt(UserScreenFields.USFUSID))))
    lstrInsertCommand.Append(" , ")

    'USFModeId
    lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(CInt(UserScreenFields.USFModeId))))
    lstrInsertCommand.Append(" , ")

    'USFSCRID
    lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(CInt(UserScreenFields.USFSCRID))))
    lstrInsertCommand.Append(" , ")

    'USFSFID
    lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(CInt(UserScreenFields.USFSFID))))
    lstrInsertCommand.Append(" , ")

    'USFPosition
    lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(CInt(UserScreenFields.USFPosition))))
    lstrInsertCommand.Append(" , ")

    'USFCreatedBy
    lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(CInt(UserScreenFields.USFCreatedBy))))
    lstrInsertCommand.Append(" , ")

    'USFCreatedAt
    lstrInsertCommand.Append(GetSQLDateValue(pstrArray(CInt(UserScreenFields.USFCreatedAt))))
    lstrInsertCommand.Append(" , ")

    'USFLastUpdatedBy
    lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(CInt(UserScreenFields.USFLastUpdatedBy))))
    lstrInsertCommand.Append(" , ")

    'USFLastUpdatedAt
    lstrInsertCommand.Append(GetSQLDateValue(pstrArray(CInt(UserScreenFields.USFLastUpdatedAt))))
    lstrInsertCommand.Append(" , ")

    'USFFIELD1
    lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(CInt(UserScreenFields.USFFIELD1))))
    lstrInsertCommand.Append(" , ")

    'USFFIELD2
    lstrInsertCommand.Append(GetSQLDateValue(pstrArray(CInt(UserScreenFields.USFFIELD2))))
    lstrInsertCommand.Append(" , ")

    'USFFIELD3
    lstrInsertCommand.Append(GetSQLStringValue(pstrArray(CInt(UserScreenFields.USFFIELD3))))
    lstrInsertCommand.Append(" , ")

    'USFFIELD4
    lstrInsertCommand.Append(GetSQLStringValue(pstrArray(CInt(UserScreenFields.USFFIELD4))))
    lstrInsertCommand.Append(" , ")

    'USFROWSTATE
    lstrInsertCommand.Append(GetSQLNumericValue(pstrArray(CInt(UserScreenFields.USFROWSTATE))))
    lstrInsertCommand.Append(" ) ")

    GetUserScreenFieldsInsertCommand = lstrInsertCommand.ToString
   Catch ex As Exception
    GetUserScreenFieldsInsertCommand = ""
   End Try
  End Function

  ''' <summary>
  ''' Packs the rows as "0||" plus the row count, followed by each row prefixed with "~" and its
  ''' fields joined by "|". For example, two rows give "0||2~...~...". Any failure is raised through
  ''' DisplayMessage and rethrown.
  ''' </summary>
  Private Function GetUserScreenFieldsByCallingServlet(ByVal plngUsId As Long) As String
   Dim lintNoOfRecords As Integer
   Dim lobjUsfDataReader As Odbc.OdbcDataReader
   Dim lstrUsfInsertCommand As New StringBuilder
   Dim lstrQuery As String
   Dim lintCtr As Integer

   Try
    lstrQuery = " SELECT USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE" & _
     " FROM UserScreenFields WHERE USFUSID = " & plngUsId

    Do While lobjUsfDataReader.Read = True
     lstrUsfInsertCommand.Append("~")
     ' Every field but the last is followed by "|", and the last is appended after the loop. So 15
     ' columns give 14 separators and no trailing one.
     For lintCtr = 0 To lobjUsfDataReader.FieldCount - 2
      lstrUsfInsertCommand.Append(lobjUsfDataReader.Item(lintCtr))
      lstrUsfInsertCommand.Append("|")
     Next
     lstrUsfInsertCommand.Append(lobjUsfDataReader.Item(lobjUsfDataReader.FieldCount - 1))
     lintNoOfRecords = lintNoOfRecords + 1
    Loop
    lobjUsfDataReader.Close()
    lobjUsfDataReader = Nothing
    GetUserScreenFieldsByCallingServlet = "0||" & lintNoOfRecords & lstrUsfInsertCommand.ToString
   Catch ex As Exception
    ' The reader is closed before the error is reported. The rethrow then makes
    ' UploadUserScreenFields return an empty string, and the upload ends with False.
    If lobjUsfDataReader Is Nothing = False Then
     lobjUsfDataReader.Close()
     lobjUsfDataReader = Nothing
    End If
    GetUserScreenFieldsByCallingServlet = ""
    RaiseEvent DisplayMessage(ex.Message)
    Throw
   End Try
  End Function

  Private Sub StartTracing()
   Try
    ' The log goes to the application's startup folder, and AutoFlush sends each Trace.WriteLine
    ' to the file at once. Any error creating the listener is ignored.
    Dim ltxtTraceListener As New TextWriterTraceListener(Application.StartupPath & "\" & TRACE_FILE_NAME)
    ltxtTraceListener.Name = TRACE_FILE_NAME

    Trace.Listeners.Add(ltxtTraceListener)
    Trace.AutoFlush = True
   Catch ex As Exception

   End Try
  End Sub

  Private Sub StopTracing()
   Try
    Trace.Flush()
   Catch ex As Exception

   End Try
  End Sub
#End Region

 End Class
End Namespace
