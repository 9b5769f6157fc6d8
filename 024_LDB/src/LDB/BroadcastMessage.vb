' Saves broadcast messages that arrive as one delimited text stream into a per-user local SQL
' Server table, and keeps the message texts in memory. SetBroadcastMessage opens the user database
' and drops a leading header record when there is one. It then splits the rest of the stream with
' RecordHelper, copies each record's 20 fields into CurrentBroadcastMessage, and runs the insert
' that GetInsertQuery builds from that array. CreateTable, GetNames, GetInsertQuery and the
' Columns enum all use the same 1-based column order, so a column change must be made in all four
' places. Messages exposes the collected texts until ClearMessages starts a new collection.
Imports Utilities.LocalDbUtilitySQL
Imports RecordSplitter
Imports Constants.BroadcastMessageBean
Imports Constants.General
Imports Constants.StockConstants
Namespace LDB
Public Class BroadcastMessage

#Region "Variable Declaration"
    ''' <summary>
    ''' Holds only the message text of each stored record. It is Nothing until SetBroadcastMessage
    ''' or ClearMessages first creates it, and later calls add to it.
    ''' </summary>
    Private mobjMessages As Collection
    ''' <summary>
    ''' Fields of the record being processed, at indices 1 to 20 (index 0 unused). GetInsertQuery
    ''' reads this array, so it must be filled before that call.
    ''' </summary>
    Private CurrentBroadcastMessage() As String
    ''' <summary>
    ''' Arrays declared with this bound have 21 elements, which gives indices 1 to 20 for the
    ''' columns and leaves slot 0 empty.
    ''' </summary>
    Private Shared NUMBER_OF_COLUMNS As Int32 = 20
    ''' <summary>
    ''' Each value is both the field position passed to RecordHelper.getField and the array index
    ''' used in CreateTable, GetNames and GetInsertQuery.
    ''' </summary>
    Enum Columns
        BMID = 1
        BMUSID = 2
        BMUSBackOfficeId = 3
        BMExchangeId = 4
        BMMarketId = 5
        BMSegmentId = 6
        BMBuySell = 7
        BMMessageType = 8
        BMMessage = 9
        BMCreatedBy = 10
        BMCreatedByLoginId = 11
        BMCreatedAt = 12
        BMLastUpdatedBy = 13
        BMLastUpdatedByLoginId = 14
        BMLastUpdatedAt = 15
        BMFIELD1 = 16
        BMFIELD2 = 17
        BMFIELD3 = 18
        BMFIELD4 = 19
        BMROWSTATE = 20

    End Enum
#End Region

#Region "Open/Create table / Method : OpenTable() / CreateTable()"
    ''' <summary>
    ''' Does work only when pblnCheckTable is True; otherwise it returns True without touching the
    ''' connection. With the check on, it opens the user database if there is no connection, then
    ''' creates the table if it does not exist. If the connection is still Nothing after that, it
    ''' also returns True. Any exception gives False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Int64, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, "", "")
                End If
                If Not pobjConnection Is Nothing Then
                    If Not DoesTableExist(TABLE_BROADCAST_MESSAGES, pobjConnection) Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Debug.WriteLine("Error in CreateTable : " + ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds one column definition per slot 1 to 20 in Columns order and leaves slot 0 Nothing. It
    ''' returns False when no query is formed or an exception is raised; otherwise it returns
    ''' whatever CreateUserSpecificTable reports.
    ''' </summary>
    Public Shared Function CreateTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserId As Int64) As Boolean
        Dim strarrColNamesWithTypes(NUMBER_OF_COLUMNS) As String
        Dim strQuery As String

        strarrColNamesWithTypes(1) = f_Id & " bigint NOT NULL "
        strarrColNamesWithTypes(2) = f_USID & " int NOT NULL "
        strarrColNamesWithTypes(3) = f_USBackOfficeId & " varchar(14) NOT NULL "
        strarrColNamesWithTypes(4) = f_ExchangeId & " int "
        strarrColNamesWithTypes(5) = f_MarketId & " int "
        strarrColNamesWithTypes(6) = f_SegmentId & " int "
        strarrColNamesWithTypes(7) = f_BuySell & " int  "
        strarrColNamesWithTypes(8) = f_MessageType & " int NOT NULL "
        strarrColNamesWithTypes(9) = f_Message & " varchar(254)"
        strarrColNamesWithTypes(10) = f_CreatedBy & " int NOT NULL "
        strarrColNamesWithTypes(11) = f_CreatedByLoginId & " varchar(14) NULL "
        strarrColNamesWithTypes(12) = f_CreatedAt & " datetime NULL"
        strarrColNamesWithTypes(13) = f_LastUpdatedBy & " int NULL "
        strarrColNamesWithTypes(14) = f_LastUpdatedByLoginId & " varchar(14) NULL"
        strarrColNamesWithTypes(15) = f_LastUpdatedAt & " datetime  "
        strarrColNamesWithTypes(16) = f_Field1 & " bigint NULL "
        strarrColNamesWithTypes(17) = f_Field2 & " datetime NULL "
        strarrColNamesWithTypes(18) = f_Field3 & " varchar(30)"
        strarrColNamesWithTypes(19) = f_Field4 & " int "
        strarrColNamesWithTypes(20) = f_RowState & " int NOT NULL"

        Try
            strQuery = GetCreateQuery(TABLE_BROADCAST_MESSAGES, strarrColNamesWithTypes, NUMBER_OF_COLUMNS)
            ' An empty query string is treated as a failure to build the table definition.
            If Not strQuery = "" Then
                Return CreateUserSpecificTable(pobjConnection, plngUserId, strQuery, DATABASE_TRANSACTION, TABLE_BROADCAST_MESSAGES)
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Insert Functions / Method : GetInsertQuery()"

    ''' <summary>
    ''' Converts each field by the kind of its column: GetSQLNumericValue for numbers,
    ''' GetSQLStringValue for text and GetSQLITEDateValue for dates. Any exception returns "", which
    ''' SetBroadcastMessage logs and then skips that record's insert.
    ''' </summary>
    Private Function GetInsertQuery() As String
        Dim arrColNames(NUMBER_OF_COLUMNS) As String
        Dim arrColValues(NUMBER_OF_COLUMNS) As String

        Try
            ' The array from GetNames replaces the one allocated above, so names and values line
            ' up by the same index.
            arrColNames = GetNames()
            arrColValues(1) = GetSQLNumericValue(CurrentBroadcastMessage(1))
            arrColValues(2) = GetSQLNumericValue(CurrentBroadcastMessage(2))
            arrColValues(3) = GetSQLStringValue(CurrentBroadcastMessage(3))
            arrColValues(4) = GetSQLNumericValue(CurrentBroadcastMessage(4))
            arrColValues(5) = GetSQLNumericValue(CurrentBroadcastMessage(5))
            arrColValues(6) = GetSQLNumericValue(CurrentBroadcastMessage(6))
            arrColValues(7) = GetSQLNumericValue(CurrentBroadcastMessage(7))
            arrColValues(8) = GetSQLNumericValue(CurrentBroadcastMessage(8))
            arrColValues(9) = GetSQLStringValue(CurrentBroadcastMessage(9))
            arrColValues(10) = GetSQLNumericValue(CurrentBroadcastMessage(10))
            arrColValues(11) = GetSQLStringValue(CurrentBroadcastMessage(11))
            arrColValues(12) = GetSQLITEDateValue(CurrentBroadcastMessage(12))
            arrColValues(13) = GetSQLNumericValue(CurrentBroadcastMessage(13))
            arrColValues(14) = GetSQLStringValue(CurrentBroadcastMessage(14))
            arrColValues(15) = GetSQLITEDateValue(CurrentBroadcastMessage(15))
            arrColValues(16) = GetSQLNumericValue(CurrentBroadcastMessage(16))
            arrColValues(17) = GetSQLITEDateValue(CurrentBroadcastMessage(17))
            arrColValues(18) = GetSQLStringValue(CurrentBroadcastMessage(18))
            arrColValues(19) = GetSQLStringValue(CurrentBroadcastMessage(19))
            arrColValues(20) = GetSQLNumericValue(CurrentBroadcastMessage(20))
            GetInsertQuery = Utilities.LocalDbUtilitySQL.GetInsertQuery(TABLE_BROADCAST_MESSAGES, arrColNames, arrColValues, NUMBER_OF_COLUMNS, True)
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region

#Region "GetNames - Used For Delete,Update and Select Queries / Method : GetNames()"
    ''' <summary>
    ''' Column names in the same order as the Columns enum, starting at index 1. This list must stay
    ''' aligned with the value slots in GetInsertQuery.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim arrColNames(NUMBER_OF_COLUMNS) As String
        arrColNames(1) = f_Id
        arrColNames(2) = f_USID
        arrColNames(3) = f_USBackOfficeId
        arrColNames(4) = f_ExchangeId
        arrColNames(5) = f_MarketId
        arrColNames(6) = f_SegmentId
        arrColNames(7) = f_BuySell
        arrColNames(8) = f_MessageType
        arrColNames(9) = f_Message
        arrColNames(10) = f_CreatedBy
        arrColNames(11) = f_CreatedByLoginId
        arrColNames(12) = f_CreatedAt
        arrColNames(13) = f_LastUpdatedBy
        arrColNames(14) = f_LastUpdatedByLoginId
        arrColNames(15) = f_LastUpdatedAt
        arrColNames(16) = f_Field1
        arrColNames(17) = f_Field2
        arrColNames(18) = f_Field3
        arrColNames(19) = f_Field4
        arrColNames(20) = f_RowState
        Return arrColNames
    End Function

#End Region

#Region "Set Broadcast Message Function / Method : SetBroadcastMessage()"
    ''' <summary>
    ''' Records whose BMID field comes back as Nothing are skipped: they are neither collected nor
    ''' inserted. The function returns False only when an exception escapes. A record whose insert
    ''' query could not be formed is logged, and processing moves on to the next record.
    ''' </summary>
    Public Function SetBroadcastMessage(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Int64, ByVal pstrBroadcastMessageStream As String) As Boolean
        Dim j, i As Int32
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim strQuery As String

        Try
            ' If opening the user database reports failure, the table is created on the same
            ' connection. Processing continues whatever CreateTable returns.
            If Not (OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, "", "")) Then
                If Not CreateTable(pobjConnection, plngUserIdForConnection) Then

                End If
            End If
            ' A stream that starts with "0" plus the column separator carries a header record, and
            ' everything up to and including the first record separator is dropped. For example,
            ' if that separator sits at index 5, the stream is kept from index 6 on. If there is
            ' no record separator, IndexOf gives -1 and Substring(0) keeps the whole stream.
            If pstrBroadcastMessageStream.StartsWith("0" & COLUMNSEPARATOR) Then
                j = pstrBroadcastMessageStream.IndexOf(RECORDSEPARATOR)
                pstrBroadcastMessageStream = pstrBroadcastMessageStream.Substring(j + 1)
            End If
            objRecordHelper = New RecordSplitter.RecordHelper(pstrBroadcastMessageStream)
            ' The collection is created only when it does not exist yet, so repeated calls add to
            ' the earlier messages instead of replacing them.
            If mobjMessages Is Nothing Then
                mobjMessages = New Collection
            End If
            For i = 0 To objRecordHelper.getRecords.length - 1
                ' Gives each record a fresh 21-element array, so a field missing from this record
                ' cannot keep the value from the previous one.
                ReDim CurrentBroadcastMessage(NUMBER_OF_COLUMNS)
                If Not objRecordHelper.getField(i, BroadcastMessage.Columns.BMID) Is Nothing Then
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMID) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMID)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMUSID) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMUSID)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMUSBackOfficeId) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMUSBackOfficeId)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMExchangeId) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMExchangeId)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMMarketId) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMMarketId)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMSegmentId) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMSegmentId)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMBuySell) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMBuySell)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMMessageType) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMMessageType)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMMessage) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMMessage)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMCreatedBy) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMCreatedBy)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMCreatedByLoginId) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMCreatedByLoginId)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMCreatedAt) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMCreatedAt)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMLastUpdatedBy) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMLastUpdatedBy)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMLastUpdatedByLoginId) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMLastUpdatedByLoginId)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMLastUpdatedAt) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMLastUpdatedAt)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMFIELD1) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMFIELD1)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMFIELD2) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMFIELD2)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMFIELD3) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMFIELD3)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMFIELD4) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMFIELD4)
                    CurrentBroadcastMessage(BroadcastMessage.Columns.BMROWSTATE) = objRecordHelper.getField(i, BroadcastMessage.Columns.BMROWSTATE)

                    ' Collection.Add is called with no key, so duplicate message texts are all
                    ' kept in arrival order.
                    mobjMessages.Add(objRecordHelper.getField(i, BroadcastMessage.Columns.BMMessage), Nothing, Nothing, Nothing) ' Adding messages to messages collection not for updating database
                    strQuery = GetInsertQuery()
                    ' The result of ExecuteInsertQuery is not checked, so a failed insert does not
                    ' stop the loop or change the return value.
                    If Not strQuery = "" Then
                        ExecuteInsertQuery(pobjConnection, strQuery)
                    Else
                        Console.WriteLine("Unable to save data to DB Insert/Update query not formed.")
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Return False
        End Try
    End Function
#End Region

#Region "Functions to Retrieve Messages / Method : ClearMessages()"
    ''' <summary>
    ''' Replaces the collection with a new one instead of emptying it, so a collection obtained
    ''' earlier from Messages keeps its old contents.
    ''' </summary>
    Public Sub ClearMessages()
        mobjMessages = New Collection
    End Sub
    ''' <summary>
    ''' Returns the live collection, not a copy, and Nothing before the first SetBroadcastMessage or
    ''' ClearMessages call.
    ''' </summary>
    Public ReadOnly Property Messages() As Collection
        Get
            Return mobjMessages
        End Get
    End Property
#End Region


End Class
End Namespace
