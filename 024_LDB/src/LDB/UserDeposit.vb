' Stores user deposit records, which arrive as delimited text streams, in a per-user SQL Server
' table, and runs the batched delta download that fetches those records from the server. OpenTable
' opens the user's transaction database and creates the table if it is missing. SetUserDeposit
' parses each record into the CurrentUserDeposit array and inserts or updates it by Id inside one
' transaction, with GetNames and GetInsertQuery turning that array into SQL. PerformDeltaDownload
' requests batch after batch and passes each reply to SetUserDeposit. It takes the next starting
' sequence id from the record left in CurrentUserDeposit, so that array is state shared between
' calls on one instance. getIdList and GetMAXId read sequence ids back from the table, and
' getErrorMessage returns the message of the most recent failure.
Imports System.Data.SqlClient
Imports LDB
Imports Constants
Imports Constants.UserConstants
Imports Constants.FieldConstants
Imports Constants.OrderConstants
Imports Constants.BOConstants
Imports Constants.MarketConstants
Imports Constants.StockConstants
Imports Constants.TradingConstants
Imports Utilities
Imports DataForStocks

Namespace LDB
    ''' <summary>
    ''' Keeps one instance-level record buffer and error message, so calls on one instance must not
    ''' overlap. The shared members only need a connection.
    ''' </summary>
    Public Class UserDeposit

        ''' <summary>
        ''' Each value is both the field's position within an incoming record and the slot it uses
        ''' in every column array of this class. Numbering starts at 1, so slot 0 and field 0 of
        ''' each record are never stored. Adding a column means extending this enum,
        ''' NUMBER_OF_COLUMNS, CreateTable, GetNames, GetInsertQuery and the copy loop in
        ''' SetUserDeposit together.
        ''' </summary>
        Enum UserDepositColumn As Integer
            UDID = 1
            UDSEQUENCEID
            UDUSID
            UDUSBackOfficeID
            UDPFID
            UDExchange
            UDMARKET
            UDSEGMENT
            UDOrderType
            UDDeposit
            UDDepositLevel
            UDBankTransferAmount
            UDLedgerAmount
            UDNonCashComponent
            UDAmount1
            UDAmount2
            UDAmount3
            UDMarkToMarketFactor
            UDValidTill
            UDCreatedBy
            UDCreatedByLogin
            UDCreatedAt
            UDLastUpdatedBy
            UDLastUpdatedByLogin
            UDLastUpdatedAt
            UDFIELD1
            UDFIELD2
            UDFIELD3
            UDFIELD4
            UDROWSTATE
        End Enum

        ''' <summary>
        ''' Leading codes of a stream's header record. SetUserDeposit strips a header that starts
        ''' with any of these codes, or with "0", followed by COLUMNSEPARATOR.
        ''' </summary>
        Public Const NO_USER_DEPOSIT_DOWNLOAD As Integer = 9
        Public Const DELTA_USER_DEPOSIT_DOWNLOAD As Integer = 10
        Public Const FULL_USER_DEPOSIT_DOWNLOAD As Integer = 11

        ''' <summary>
        ''' Holds the record most recently parsed by SetUserDeposit, indexed by UserDepositColumn.
        ''' GetInsertQuery, UDSequenceId and PerformDeltaDownload all read it after that call.
        ''' </summary>
        Private CurrentUserDeposit() As String
        ''' <summary>
        ''' Equals the highest UserDepositColumn value (UDROWSTATE = 30). Arrays declared with this
        ''' bound therefore have 31 slots, 0 through 30.
        ''' </summary>
        Private Shared NUMBER_OF_COLUMNS As Integer = 30
        ''' <summary>
        ''' Cleared at the start of SetUserDeposit and PerformDeltaDownload, set in their catch
        ''' blocks, and read through getErrorMessage.
        ''' </summary>
        Private mstrErrorMessage As String

        ''' <summary>
        ''' Builds one "name type nullability" definition per column in enum order and asks
        ''' LocalDbUtilitySQL to create the table in the user's transaction database. It returns
        ''' False when no query could be formed or when anything throws.
        ''' </summary>
        Private Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long) As Boolean

            ' Slot 0 stays Nothing. GetCreateQuery receives NUMBER_OF_COLUMNS along with the
            ' array, so the slot layout must match the enum.
            Dim lstrDBColumnNames(NUMBER_OF_COLUMNS) As String
            lstrDBColumnNames(UserDepositColumn.UDID) = UserDepositBean.f_Id & " bigint NOT NULL"
            lstrDBColumnNames(UserDepositColumn.UDSEQUENCEID) = UserDepositBean.f_SequenceId & " int NOT NULL"
            lstrDBColumnNames(UserDepositColumn.UDUSID) = UserDepositBean.f_UsId & " int NOT NULL"
            lstrDBColumnNames(UserDepositColumn.UDUSBackOfficeID) = UserDepositBean.f_UsBackOfficeId & " varchar(30) NOT NULL"
            lstrDBColumnNames(UserDepositColumn.UDPFID) = UserDepositBean.f_ProfileId & " int NULL "
            lstrDBColumnNames(UserDepositColumn.UDExchange) = UserDepositBean.f_Exchange & " int NULL "
            lstrDBColumnNames(UserDepositColumn.UDMARKET) = UserDepositBean.f_Market & " int NULL "
            lstrDBColumnNames(UserDepositColumn.UDSEGMENT) = UserDepositBean.f_Segment & " int NULL "
            lstrDBColumnNames(UserDepositColumn.UDOrderType) = UserDepositBean.f_OrderType & " char(10) NULL "
            lstrDBColumnNames(UserDepositColumn.UDDeposit) = UserDepositBean.f_Deposit & " bigint NOT NULL"
            lstrDBColumnNames(UserDepositColumn.UDDepositLevel) = UserDepositBean.f_DepositLevel & " int NOT NULL "
            lstrDBColumnNames(UserDepositColumn.UDBankTransferAmount) = UserDepositBean.f_BankTransferAmount & " bigint NULL "
            lstrDBColumnNames(UserDepositColumn.UDLedgerAmount) = UserDepositBean.f_LedgerAmount & " bigint NULL "
            lstrDBColumnNames(UserDepositColumn.UDNonCashComponent) = UserDepositBean.f_NonCashComponent & " bigint NULL "
            lstrDBColumnNames(UserDepositColumn.UDAmount1) = UserDepositBean.f_Amount1 & " bigint NULL "
            lstrDBColumnNames(UserDepositColumn.UDAmount2) = UserDepositBean.f_Amount2 & " bigint NULL "
            lstrDBColumnNames(UserDepositColumn.UDAmount3) = UserDepositBean.f_Amount3 & " bigint NULL "
            lstrDBColumnNames(UserDepositColumn.UDMarkToMarketFactor) = UserDepositBean.f_MarkToMarketFactor & " bigint NULL "
            lstrDBColumnNames(UserDepositColumn.UDValidTill) = UserDepositBean.f_ValidTill & " datetime NULL "
            lstrDBColumnNames(UserDepositColumn.UDCreatedBy) = UserDepositBean.f_CreatedBy & " int NOT NULL"
            lstrDBColumnNames(UserDepositColumn.UDCreatedByLogin) = UserDepositBean.f_CreatedByLogin & " varchar(30) NOT NULL"
            lstrDBColumnNames(UserDepositColumn.UDCreatedAt) = UserDepositBean.f_CreatedAt & " datetime NULL"
            lstrDBColumnNames(UserDepositColumn.UDLastUpdatedBy) = UserDepositBean.f_LastUpdatedBy & " int NULL "
            lstrDBColumnNames(UserDepositColumn.UDLastUpdatedByLogin) = UserDepositBean.f_LastUpdatedByLogin & " Varchar(30) NULL "
            lstrDBColumnNames(UserDepositColumn.UDLastUpdatedAt) = UserDepositBean.f_LastUpdatedAt & " datetime NULL "
            lstrDBColumnNames(UserDepositColumn.UDFIELD1) = UserDepositBean.f_Field1 & " bigint NULL "
            lstrDBColumnNames(UserDepositColumn.UDFIELD2) = UserDepositBean.f_Field2 & " datetime NULL "
            lstrDBColumnNames(UserDepositColumn.UDFIELD3) = UserDepositBean.f_Field3 & " varchar(30) NULL "
            lstrDBColumnNames(UserDepositColumn.UDFIELD4) = UserDepositBean.f_Field4 & " varchar(254) NULL "
            lstrDBColumnNames(UserDepositColumn.UDROWSTATE) = UserDepositBean.f_RowState & " int NOT NULL"
            Try
                Dim lstrCreateQuery As String
                ' An empty query means the column list could not be turned into a CREATE
                ' statement, so no creation is attempted.
                lstrCreateQuery = LocalDbUtilitySQL.GetCreateQuery(General.TABLE_USER_DEPOSITS, lstrDBColumnNames, NUMBER_OF_COLUMNS)
                If lstrCreateQuery <> "" Then
                    Return LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserId, lstrCreateQuery, General.DATABASE_TRANSACTION, General.TABLE_USER_DEPOSITS)
                End If
                Return False
            Catch ex As System.Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Does nothing and returns True unless pblnCheckTable is set. When it is set, the method
        ''' opens the connection if the caller has none and creates the table if it does not exist
        ''' yet. Because the connection is ByRef, a connection opened here is handed back to the
        ''' caller.
        ''' </summary>
        Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, _
                                         ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
            Try
                If pblnCheckTable Then
                    ' Only a missing connection is opened. An existing one is used as it stands.
                    If pobjConnection Is Nothing Then
                        LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, General.DATABASE_TRANSACTION, pstrAppPath, "")
                    End If
                    ' If opening still left no connection, control falls through to the final
                    ' Return True.
                    If Not pobjConnection Is Nothing Then
                        If Not LocalDbUtilitySQL.DoesTableExist(General.TABLE_USER_DEPOSITS, pobjConnection) Then
                            Return CreateTable(pobjConnection, plngUserIdForConnection)
                        Else
                            Return True
                        End If
                    End If
                End If
                Return True
            Catch ex As System.Exception
                Debug.WriteLine("Error in CreateTable : " & ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Converts each slot of CurrentUserDeposit into a SQL literal of the kind its column was
        ''' created with: numeric for int and bigint, string for char and varchar, date for
        ''' datetime. pblnInsert picks an INSERT statement or an UPDATE keyed on UDID. It needs
        ''' CurrentUserDeposit to be filled, and returns "" on any exception, which the caller
        ''' treats as "skip this record".
        ''' </summary>
        Private Function GetInsertQuery(ByVal pblnInsert As Boolean) As String
            Dim lstrDBColumnNames(NUMBER_OF_COLUMNS) As String
            Dim lstrDBColumnValues(NUMBER_OF_COLUMNS) As String
            Try
                ' This replaces the array declared above with a new one from GetNames. The names
                ' and values then share slot positions.
                lstrDBColumnNames = GetNames()
                lstrDBColumnValues(UserDepositColumn.UDID) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDID))
                lstrDBColumnValues(UserDepositColumn.UDSEQUENCEID) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDSEQUENCEID))
                lstrDBColumnValues(UserDepositColumn.UDUSID) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDUSID))
                lstrDBColumnValues(UserDepositColumn.UDUSBackOfficeID) = LocalDbUtilitySQL.GetSQLStringValue(CurrentUserDeposit(UserDepositColumn.UDUSBackOfficeID))
                lstrDBColumnValues(UserDepositColumn.UDPFID) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDPFID))
                lstrDBColumnValues(UserDepositColumn.UDExchange) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDExchange))
                lstrDBColumnValues(UserDepositColumn.UDMARKET) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDMARKET))
                lstrDBColumnValues(UserDepositColumn.UDSEGMENT) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDSEGMENT))
                lstrDBColumnValues(UserDepositColumn.UDOrderType) = LocalDbUtilitySQL.GetSQLStringValue(CurrentUserDeposit(UserDepositColumn.UDOrderType))
                lstrDBColumnValues(UserDepositColumn.UDDeposit) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDDeposit))
                lstrDBColumnValues(UserDepositColumn.UDDepositLevel) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDDepositLevel))
                lstrDBColumnValues(UserDepositColumn.UDBankTransferAmount) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDBankTransferAmount))
                lstrDBColumnValues(UserDepositColumn.UDLedgerAmount) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDLedgerAmount))
                lstrDBColumnValues(UserDepositColumn.UDNonCashComponent) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDNonCashComponent))
                lstrDBColumnValues(UserDepositColumn.UDAmount1) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDAmount1))
                lstrDBColumnValues(UserDepositColumn.UDAmount2) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDAmount2))
                lstrDBColumnValues(UserDepositColumn.UDAmount3) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDAmount3))
                lstrDBColumnValues(UserDepositColumn.UDMarkToMarketFactor) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDMarkToMarketFactor))
                ' Date columns go through the date converter. Every other column uses the numeric
                ' or string converter that matches the SQL type given in CreateTable.
                lstrDBColumnValues(UserDepositColumn.UDValidTill) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentUserDeposit(UserDepositColumn.UDValidTill))
                lstrDBColumnValues(UserDepositColumn.UDCreatedBy) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDCreatedBy))
                lstrDBColumnValues(UserDepositColumn.UDCreatedByLogin) = LocalDbUtilitySQL.GetSQLStringValue(CurrentUserDeposit(UserDepositColumn.UDCreatedByLogin))
                lstrDBColumnValues(UserDepositColumn.UDCreatedAt) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentUserDeposit(UserDepositColumn.UDCreatedAt))
                lstrDBColumnValues(UserDepositColumn.UDLastUpdatedBy) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDLastUpdatedBy))
                lstrDBColumnValues(UserDepositColumn.UDLastUpdatedByLogin) = LocalDbUtilitySQL.GetSQLStringValue(CurrentUserDeposit(UserDepositColumn.UDLastUpdatedByLogin))
                lstrDBColumnValues(UserDepositColumn.UDLastUpdatedAt) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentUserDeposit(UserDepositColumn.UDLastUpdatedAt))
                lstrDBColumnValues(UserDepositColumn.UDFIELD1) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDFIELD1))
                lstrDBColumnValues(UserDepositColumn.UDFIELD2) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentUserDeposit(UserDepositColumn.UDFIELD2))
                lstrDBColumnValues(UserDepositColumn.UDFIELD3) = LocalDbUtilitySQL.GetSQLStringValue(CurrentUserDeposit(UserDepositColumn.UDFIELD3))
                lstrDBColumnValues(UserDepositColumn.UDFIELD4) = LocalDbUtilitySQL.GetSQLStringValue(CurrentUserDeposit(UserDepositColumn.UDFIELD4))
                lstrDBColumnValues(UserDepositColumn.UDROWSTATE) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserDeposit(UserDepositColumn.UDROWSTATE))
                If pblnInsert Then
                    Return LocalDbUtilitySQL.GetInsertQuery(General.TABLE_USER_DEPOSITS, lstrDBColumnNames, lstrDBColumnValues, NUMBER_OF_COLUMNS, True)
                Else
                    ' UDID identifies the key column, so an update rewrites the row whose Id
                    ' equals this record's Id.
                    Return LocalDbUtilitySQL.GetUpdateQuery(General.TABLE_USER_DEPOSITS, lstrDBColumnNames, lstrDBColumnValues, UserDepositColumn.UDID, NUMBER_OF_COLUMNS, True)
                End If
            Catch ex As System.Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Returns the bare column names in the same slots CreateTable and GetInsertQuery use. Slot
        ''' 0 is left Nothing.
        ''' </summary>
        Private Shared Function GetNames() As String()

            Dim lstrDBColumnNames(NUMBER_OF_COLUMNS) As String
            lstrDBColumnNames(UserDepositColumn.UDID) = UserDepositBean.f_Id
            lstrDBColumnNames(UserDepositColumn.UDSEQUENCEID) = UserDepositBean.f_SequenceId
            lstrDBColumnNames(UserDepositColumn.UDUSID) = UserDepositBean.f_UsId
            lstrDBColumnNames(UserDepositColumn.UDUSBackOfficeID) = UserDepositBean.f_UsBackOfficeId
            lstrDBColumnNames(UserDepositColumn.UDPFID) = UserDepositBean.f_ProfileId
            lstrDBColumnNames(UserDepositColumn.UDExchange) = UserDepositBean.f_Exchange
            lstrDBColumnNames(UserDepositColumn.UDMARKET) = UserDepositBean.f_Market
            lstrDBColumnNames(UserDepositColumn.UDSEGMENT) = UserDepositBean.f_Segment
            lstrDBColumnNames(UserDepositColumn.UDOrderType) = UserDepositBean.f_OrderType
            lstrDBColumnNames(UserDepositColumn.UDDeposit) = UserDepositBean.f_Deposit
            lstrDBColumnNames(UserDepositColumn.UDDepositLevel) = UserDepositBean.f_DepositLevel
            lstrDBColumnNames(UserDepositColumn.UDBankTransferAmount) = UserDepositBean.f_BankTransferAmount
            lstrDBColumnNames(UserDepositColumn.UDLedgerAmount) = UserDepositBean.f_LedgerAmount
            lstrDBColumnNames(UserDepositColumn.UDNonCashComponent) = UserDepositBean.f_NonCashComponent
            lstrDBColumnNames(UserDepositColumn.UDAmount1) = UserDepositBean.f_Amount1
            lstrDBColumnNames(UserDepositColumn.UDAmount2) = UserDepositBean.f_Amount2
            lstrDBColumnNames(UserDepositColumn.UDAmount3) = UserDepositBean.f_Amount3
            lstrDBColumnNames(UserDepositColumn.UDMarkToMarketFactor) = UserDepositBean.f_MarkToMarketFactor
            lstrDBColumnNames(UserDepositColumn.UDValidTill) = UserDepositBean.f_ValidTill
            lstrDBColumnNames(UserDepositColumn.UDCreatedBy) = UserDepositBean.f_CreatedBy
            lstrDBColumnNames(UserDepositColumn.UDCreatedByLogin) = UserDepositBean.f_CreatedByLogin
            lstrDBColumnNames(UserDepositColumn.UDCreatedAt) = UserDepositBean.f_CreatedAt
            lstrDBColumnNames(UserDepositColumn.UDLastUpdatedBy) = UserDepositBean.f_LastUpdatedBy
            lstrDBColumnNames(UserDepositColumn.UDLastUpdatedByLogin) = UserDepositBean.f_LastUpdatedByLogin
            lstrDBColumnNames(UserDepositColumn.UDLastUpdatedAt) = UserDepositBean.f_LastUpdatedAt
            lstrDBColumnNames(UserDepositColumn.UDFIELD1) = UserDepositBean.f_Field1
            lstrDBColumnNames(UserDepositColumn.UDFIELD2) = UserDepositBean.f_Field2
            lstrDBColumnNames(UserDepositColumn.UDFIELD3) = UserDepositBean.f_Field3
            lstrDBColumnNames(UserDepositColumn.UDFIELD4) = UserDepositBean.f_Field4
            lstrDBColumnNames(UserDepositColumn.UDROWSTATE) = UserDepositBean.f_RowState

            Return lstrDBColumnNames
        End Function

        ''' <summary>
        ''' Convenience overload for callers that do not need the saved-record count. The count
        ''' starts from a fresh local variable at 0.
        ''' </summary>
        Public Function SetUserDeposit(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, _
                                       ByVal pstrUserDepositStream As String, ByVal pstrAppPath As String) As Boolean
            Dim llngCount As Long
            Return SetUserDeposit(pobjConnection, plngUserIdForConnection, pstrUserDepositStream, llngCount, pstrAppPath)
        End Function

        ''' <summary>
        ''' Parses a delimited stream and writes every record that has a non-blank Id to the user
        ''' deposit table inside one transaction. A record whose Id already exists is updated; any
        ''' other record is inserted. It returns True only when the loop finishes without an
        ''' exception, and on an exception every write from this stream is rolled back. plngCount is
        ''' ByRef and is increased, not reset, so it accumulates across calls that share a variable.
        ''' </summary>
        Public Function SetUserDeposit(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, _
                                       ByVal pstrUserDepositStream As String, ByRef plngCount As Long, _
                                       ByVal pstrAppPath As String) As Boolean
            Dim lstrQuery As String
            Dim lstrGetQuery As String
            Dim lobjSqlTrans As SqlTransaction = Nothing
            Dim lobjSqlCommand As SqlCommand

            Dim lobjDataReader As SqlDataReader
            Dim lblnSuccess As Boolean = False
            ' Cleared here so that getErrorMessage reports only this call's failure.
            mstrErrorMessage = Nothing
            Dim lintIncludeIndex As Integer

            Try
                ' When opening reports failure, table creation is attempted on the same connection
                ' and processing continues either way. If no connection exists, BeginTransaction
                ' below throws and the catch returns False.
                If Not LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, General.DATABASE_TRANSACTION, pstrAppPath, "") Then
                    If Not CreateTable(pobjConnection, plngUserIdForConnection) Then
                    End If
                End If
                Dim lobjRecordSplitter As RecordSplitter.RecordHelper
                ' A stream that starts with a known header code followed by COLUMNSEPARATOR has
                ' everything up to and including the first RECORDSEPARATOR removed, so only data
                ' records reach the splitter. If there is no record separator, nothing is left to
                ' save. A stream that starts with any other text is parsed whole, its first record
                ' included.
                If pstrUserDepositStream.StartsWith(NO_USER_DEPOSIT_DOWNLOAD & COLUMNSEPARATOR) Or _
                    pstrUserDepositStream.StartsWith(DELTA_USER_DEPOSIT_DOWNLOAD.ToString() & COLUMNSEPARATOR) Or _
                    pstrUserDepositStream.StartsWith(FULL_USER_DEPOSIT_DOWNLOAD.ToString() & COLUMNSEPARATOR) Or _
                    pstrUserDepositStream.StartsWith("0" & COLUMNSEPARATOR) Then
                    lintIncludeIndex = pstrUserDepositStream.IndexOf(RECORDSEPARATOR)

                    If lintIncludeIndex < 0 Then
                        pstrUserDepositStream = ""
                    Else
                        pstrUserDepositStream = pstrUserDepositStream.Substring(lintIncludeIndex + 1)
                    End If
                End If
                lobjRecordSplitter = New RecordSplitter.RecordHelper(pstrUserDepositStream)
                ' One transaction covers every record in the stream, so the stream is saved all or
                ' nothing.
                lobjSqlTrans = pobjConnection.BeginTransaction()
                Dim lintIndex As Integer
                For lintIndex = 0 To lobjRecordSplitter.getRecords.Length - 1
                    ' Records whose Id field is missing or blank are skipped silently and are not
                    ' counted.
                    If Not lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDID) Is Nothing Then
                        If lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDID).Trim() <> "" Then

                            ' ReDim gives each record a fresh 31-slot array, so no value from the
                            ' previous record can carry over into empty fields. After the loop the
                            ' array still holds the last record saved.
                            ReDim CurrentUserDeposit(NUMBER_OF_COLUMNS)
                            CurrentUserDeposit(UserDepositColumn.UDID) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDID)
                            CurrentUserDeposit(UserDepositColumn.UDSEQUENCEID) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDSEQUENCEID)
                            CurrentUserDeposit(UserDepositColumn.UDUSID) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDUSID)
                            CurrentUserDeposit(UserDepositColumn.UDUSBackOfficeID) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDUSBackOfficeID)
                            CurrentUserDeposit(UserDepositColumn.UDPFID) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDPFID)
                            CurrentUserDeposit(UserDepositColumn.UDExchange) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDExchange)
                            CurrentUserDeposit(UserDepositColumn.UDMARKET) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDMARKET)
                            CurrentUserDeposit(UserDepositColumn.UDSEGMENT) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDSEGMENT)
                            CurrentUserDeposit(UserDepositColumn.UDOrderType) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDOrderType)
                            CurrentUserDeposit(UserDepositColumn.UDDeposit) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDDeposit)
                            CurrentUserDeposit(UserDepositColumn.UDDepositLevel) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDDepositLevel)
                            CurrentUserDeposit(UserDepositColumn.UDBankTransferAmount) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDBankTransferAmount)
                            CurrentUserDeposit(UserDepositColumn.UDLedgerAmount) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDLedgerAmount)
                            CurrentUserDeposit(UserDepositColumn.UDNonCashComponent) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDNonCashComponent)
                            CurrentUserDeposit(UserDepositColumn.UDAmount1) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDAmount1)
                            CurrentUserDeposit(UserDepositColumn.UDAmount2) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDAmount2)
                            CurrentUserDeposit(UserDepositColumn.UDAmount3) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDAmount3)
                            CurrentUserDeposit(UserDepositColumn.UDMarkToMarketFactor) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDMarkToMarketFactor)
                            CurrentUserDeposit(UserDepositColumn.UDValidTill) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDValidTill)
                            CurrentUserDeposit(UserDepositColumn.UDCreatedBy) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDCreatedBy)
                            CurrentUserDeposit(UserDepositColumn.UDCreatedByLogin) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDCreatedByLogin)
                            CurrentUserDeposit(UserDepositColumn.UDCreatedAt) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDCreatedAt)
                            CurrentUserDeposit(UserDepositColumn.UDLastUpdatedBy) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDLastUpdatedBy)
                            CurrentUserDeposit(UserDepositColumn.UDLastUpdatedByLogin) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDLastUpdatedByLogin)
                            CurrentUserDeposit(UserDepositColumn.UDLastUpdatedAt) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDLastUpdatedAt)
                            CurrentUserDeposit(UserDepositColumn.UDFIELD1) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDFIELD1)
                            CurrentUserDeposit(UserDepositColumn.UDFIELD2) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDFIELD2)
                            CurrentUserDeposit(UserDepositColumn.UDFIELD3) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDFIELD3)
                            CurrentUserDeposit(UserDepositColumn.UDFIELD4) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDFIELD4)
                            CurrentUserDeposit(UserDepositColumn.UDROWSTATE) = lobjRecordSplitter.getField(lintIndex, UserDepositColumn.UDROWSTATE)
                            ' The Id lookup runs inside the transaction, so it also sees rows
                            ' written earlier in this same stream. A repeated Id within one stream
                            ' is therefore inserted first and then updated.
                            lstrGetQuery = "SELECT " & UserDepositBean.f_Id & " FROM " & General.TABLE_USER_DEPOSITS & " WHERE " & UserDepositBean.f_Id & " = @Id"
                            lobjSqlCommand = pobjConnection.CreateCommand
                            lobjSqlCommand.Transaction = lobjSqlTrans
                            lobjSqlCommand.CommandText = lstrGetQuery.ToString()
                            ' The Id goes to the server as a parameter rather than being
                            ' concatenated into the SQL text.
                            lobjSqlCommand.Parameters.Add(New SqlParameter("@Id", CurrentUserDeposit(UserDepositColumn.UDID)))
                            lobjDataReader = lobjSqlCommand.ExecuteReader()
                            ' A row found means the Id exists, so an UPDATE is built; otherwise an
                            ' INSERT is built. On both branches the reader is drained and closed
                            ' before the write, because an open reader would block further
                            ' commands on this connection.
                            If (lobjDataReader.Read()) Then
                                Do While lobjDataReader.Read()

                                Loop
                                lobjDataReader.Close()
                                lstrQuery = GetInsertQuery(False)
                            Else
                                lobjDataReader.Close()
                                lstrQuery = GetInsertQuery(True)
                            End If
                            ' An empty query means GetInsertQuery failed for this record. The
                            ' record is skipped with a console note, and the rest of the stream is
                            ' still saved.
                            If lstrQuery <> "" Then
                                ' Through the lookup's command, which carries the transaction.
                                LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, lstrQuery, lobjSqlCommand)
                                ' Counts records for which a query was formed and handed to
                                ' ExecuteInsertQuery, not rows reported as changed.
                                plngCount = plngCount + 1
                            Else
                                Console.WriteLine("Unable to save data to DB Insert/Update query not formed.")
                            End If
                        End If
                    End If
                Next
                ' Commit happens only after every record has been processed. Any exception before
                ' this point leads to the rollback in the catch.
                lblnSuccess = True
                lobjSqlTrans.Commit()
            Catch ex As System.Exception
                Console.WriteLine(ex.Message)
                mstrErrorMessage = ex.Message
                ' The transaction exists only if BeginTransaction succeeded, so a failure before
                ' it has nothing to roll back.
                If Not lobjSqlTrans Is Nothing Then
                    lobjSqlTrans.Rollback()
                End If
            Finally
                If Not lobjSqlTrans Is Nothing Then
                    lobjSqlTrans = Nothing
                End If
            End Try
            Return lblnSuccess
        End Function

        ''' <summary>
        ''' Returns every stored sequence id as one comma-separated string, for example "5,7,12". An
        ''' empty table gives "". On an error a message box is shown and "" is returned, because
        ''' lstrIdList is only assigned after the whole read succeeds.
        ''' </summary>
        Public Shared Function getIdList(ByRef pobjConnection As SqlConnection) As String
            Dim lobjSQLCommand As SqlCommand
            Dim lobjSQLReader As SqlDataReader
            Dim lobjIdList As New System.Text.StringBuilder
            Dim lstrIdList As String
            lstrIdList = ""
            Try
                lobjSQLCommand = pobjConnection.CreateCommand()
                lobjSQLCommand.CommandText = "SELECT " & UserDepositBean.f_SequenceId & " FROM " & General.TABLE_USER_DEPOSITS
                lobjSQLReader = lobjSQLCommand.ExecuteReader()

                Do While lobjSQLReader.Read()
                    lobjIdList.Append(CStr(lobjSQLReader.GetValue(0))).Append(",")
                Loop
                ' Drops the trailing comma left by the loop: "5,7," becomes "5,7". The length
                ' check avoids a negative Substring length when no rows were read.
                If lobjIdList.Length > 0 Then
                    lstrIdList = lobjIdList.ToString().Substring(0, lobjIdList.Length - 1)
                End If
            Catch ex As System.Exception
                MessageBox.Show("Error in getIdList : " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return lstrIdList
            Finally
                If Not lobjSQLCommand Is Nothing Then
                    lobjSQLCommand = Nothing
                End If
                ' After an error the reader may still be open, so it is drained and closed here to
                ' free the connection for later commands.
                If Not lobjSQLReader Is Nothing Then
                    If Not lobjSQLReader.IsClosed Then
                        Do While lobjSQLReader.Read()
                        Loop
                        lobjSQLReader.Close()
                    End If
                    lobjSQLReader = Nothing
                End If

            End Try

            Return lstrIdList
        End Function

        ''' <summary>
        ''' Returns the highest stored sequence id, or 0 when the table is empty or the query fails.
        ''' For stored ids 3, 8 and 12 the result is 12.
        ''' </summary>
        Public Shared Function GetMAXId(ByRef pobjConnection As SqlConnection) As Long
            Dim lobjSQLCommand As SqlCommand
            Dim lobjMaxValue As Object
            Dim lstrMaxValue As String
            Dim lobjQueryToGetMax As New System.Text.StringBuilder
            Try
                'Here we use MAX of UserDeposit Sequence ID as not all the records of UserDeposit may be present on the deivce.
                lobjQueryToGetMax.Append("SELECT MAX(").Append(UserDepositBean.f_SequenceId).Append(") FROM ").Append(General.TABLE_USER_DEPOSITS)
                lobjSQLCommand = pobjConnection.CreateCommand()
                lobjSQLCommand.CommandText = lobjQueryToGetMax.ToString()
                lobjMaxValue = lobjSQLCommand.ExecuteScalar()
                ' MAX over an empty table yields DBNull rather than a number, so 0 is used
                ' instead.
                If lobjMaxValue Is DBNull.Value Then
                    ' Assigning 0 to the String variable stores "0", which Long.Parse below turns
                    ' back into 0.
                    lstrMaxValue = 0
                Else
                    lstrMaxValue = lobjMaxValue
                End If
            Catch ex As System.Exception
                Debug.WriteLine("Error in UserDeposit.GetMaxId() : " & ex.Message)
                lstrMaxValue = 0
            Finally
                If Not lobjSQLCommand Is Nothing Then
                    lobjSQLCommand.Dispose()
                End If
                lobjSQLCommand = Nothing
            End Try
            Return Long.Parse(lstrMaxValue)
        End Function

        ''' <summary>
        ''' Sequence id of the record last parsed by SetUserDeposit. It is 0 when no record has been
        ''' parsed yet, or when the buffer is too short or the value is missing or blank. A
        ''' non-numeric value makes Long.Parse throw.
        ''' </summary>
        Public ReadOnly Property UDSequenceId() As Long
            Get
                If Not CurrentUserDeposit Is Nothing Then
                    ' A buffer created by ReDim in SetUserDeposit has 31 slots, so it always
                    ' passes this check.
                    If CurrentUserDeposit.Length >= NUMBER_OF_COLUMNS Then
                        If Not CurrentUserDeposit(UserDepositColumn.UDSEQUENCEID) Is Nothing Then
                            If CurrentUserDeposit(UserDepositColumn.UDSEQUENCEID).Trim().Length > 0 Then
                                Return Long.Parse(CurrentUserDeposit(UserDepositColumn.UDSEQUENCEID))
                            Else
                                Return 0
                            End If
                        Else
                            Return 0
                        End If
                    Else
                        Return 0
                    End If
                Else
                    Return 0
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same as the full overload, with an empty exclude list.
        ''' </summary>
        Public Function PerformDeltaDownload(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                             ByRef pobjGetDataForStocks As GetDataForStocks, ByVal plngUserId As Long, _
                                             ByVal pstrStartMarginPositionIndex As String, ByVal pstrLastMarginPositionIndex As String, ByRef plngCount As Long) As Boolean
            Return PerformDeltaDownload(pobjConnection, pobjGetDataForStocks, plngUserId, pstrStartMarginPositionIndex, pstrLastMarginPositionIndex, "", plngCount)
        End Function

        ''' <summary>
        ''' Fetches user deposits from the server in batches and stores each reply through
        ''' SetUserDeposit, until one of several stop conditions below is met. The start, end,
        ''' batch-size and exclude values go out as named request parameters. Only the start value
        ''' changes between batches. Despite its name, the returned flag is True when the last
        ''' parsed reply was stored successfully.
        ''' </summary>
        Public Function PerformDeltaDownload(ByRef pobjConnection As System.Data.SqlClient.SqlConnection, _
                                             ByRef pobjGetDataForStocks As GetDataForStocks, ByVal plngUserId As Long, _
                                             ByVal pstrStartUserDepositIndex As String, ByVal pstrLastUserDepositIndex As String, _
                                             ByVal pstrExcludeList As String, ByRef plngCount As Long) As Boolean
            Dim lblnDeltaFailed As Boolean = False
            Dim lblnStopDownload As Boolean
            Dim lintMaxTries As Integer

            Dim lstrResult As String

            Dim lstrParamNamesArray(5) As String
            Dim lstrParamValuesArray(5) As String

            lblnDeltaFailed = False
            lblnStopDownload = False
            lintMaxTries = gintDeltaMaxTries
            mstrErrorMessage = Nothing
            Try
                ' The end and exclude parameter names are built by prefixing "To" and "Ex" to the
                ' sequence id field name. The values at the same indices below pair up with these
                ' names.
                lstrParamNamesArray(0) = UserDepositBean.f_SequenceId
                lstrParamNamesArray(1) = "To" & UserDepositBean.f_SequenceId
                lstrParamNamesArray(2) = PARAMDELTABATCHSIZE
                lstrParamNamesArray(3) = "Ex" & UserDepositBean.f_SequenceId

                lstrParamValuesArray(0) = pstrStartUserDepositIndex
                lstrParamValuesArray(1) = pstrLastUserDepositIndex
                ' The global batch size is converted implicitly to a string here, and it is also
                ' compared against the reply header below.
                lstrParamValuesArray(2) = gintDeltaBatchSize
                lstrParamValuesArray(3) = pstrExcludeList

                ' Each pass sends one request. A successful batch only changes the start value,
                ' and a failed request repeats the same parameters.
                Do While Not lblnStopDownload
                    Try
                        lstrResult = pobjGetDataForStocks.GetDataFromServer(URL_DELTA_DOWNLOAD_USER_DEPOSITS, lstrParamNamesArray, lstrParamValuesArray, False, Nothing)
                        ' Any reply at all resets the retry budget, so only consecutive failures
                        ' count against it.
                        lintMaxTries = gintDeltaMaxTries
                        Dim lobjRecordSplitter As New RecordSplitter.RecordHelper(lstrResult)
                        ' Only a reply whose first field is "0" is stored; any other reply ends
                        ' the download unsaved. A failed save also ends the download, and its
                        ' reason is available through getErrorMessage.
                        If lobjRecordSplitter.getField(0, 0).Equals("0") Then
                            ' SetUserDeposit strips the reply's header record (it starts with
                            ' "0"), stores the data records and adds them to plngCount.
                            lblnDeltaFailed = SetUserDeposit(pobjConnection, plngUserId, lstrResult, plngCount, "")
                            ' The download stops when the save failed, when batching is off (batch
                            ' size 0), when the header's third field is below the batch size, or
                            ' when the retry setting itself is 0. For example, with a batch size
                            ' of 100 a header value of 100 requests another batch, while 40 ends
                            ' the loop.
                            If Not lblnDeltaFailed Or gintDeltaBatchSize = 0 Or Integer.Parse(lobjRecordSplitter.getField(0, 2)) < gintDeltaBatchSize Or lintMaxTries = 0 Then
                                lblnStopDownload = True
                            Else
                                ' The next batch starts from the sequence id of the record left in
                                ' CurrentUserDeposit, which is the last record SetUserDeposit
                                ' saved on this instance.
                                lstrParamValuesArray(0) = CurrentUserDeposit(UserDepositColumn.UDSEQUENCEID)
                            End If
                        Else
                            ' A reply whose first field is not "0" ends the download and makes the
                            ' result False.
                            lblnDeltaFailed = False
                            lblnStopDownload = True
                        End If
                    Catch ex As System.Exception
                        ' Covers errors from the request, from parsing the header, and from
                        ' reading the buffer. The parameters are unchanged, so the next pass
                        ' repeats the same request. For example, with a maximum of 3 tries, three
                        ' consecutive failures end the loop.
                        lintMaxTries = lintMaxTries - 1
                        If lintMaxTries <= 0 Then
                            lblnStopDownload = True
                        End If
                    End Try
                Loop
            Catch ex As System.Exception
                Debug.WriteLine("Error in PerformDeltaDownload : " & ex.Message)
                mstrErrorMessage = ex.Message
            End Try
            ' The result comes from the last reply that was parsed: True for one starting with
            ' "0" that was saved, False otherwise. It stays False when no reply was ever parsed,
            ' and it keeps its last value when retries run out.
            Return lblnDeltaFailed
        End Function

        ''' <summary>
        ''' Saves each cached stream in collection order through the stream overload. It returns
        ''' True only if every stream saved, and True for an empty collection.
        ''' </summary>
        Public Function SetUserDeposit(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByRef pobjUserDepositCache As Collection) As Boolean
            Dim lblnSuccess As Boolean = True
            Dim lintCount As Integer
            Dim i As Integer
            Dim lobjUserDeposit As String
            lintCount = pobjUserDepositCache.Count
            ' A VB Collection is indexed from 1, hence the 1-to-Count loop.
            For i = 1 To lintCount
                lobjUserDeposit = pobjUserDepositCache.Item(i)
                ' VB's And evaluates both sides, so every cached stream is saved even after an
                ' earlier failure. Each save clears mstrErrorMessage, so only the last stream's
                ' error remains afterwards.
                lblnSuccess = lblnSuccess And SetUserDeposit(pobjConnection, plngUserIdForConnection, lobjUserDeposit, "")
            Next
            ' The caller's collection is replaced with an empty one whatever the outcome, so
            ' streams that failed to save are not kept.
            pobjUserDepositCache = New Collection
            Return lblnSuccess
        End Function

        ''' <summary>
        ''' Returns Nothing when the most recent SetUserDeposit or PerformDeltaDownload call
        ''' finished without catching an exception. Otherwise it returns that exception's message.
        ''' </summary>
        Public Function getErrorMessage() As String
            Return mstrErrorMessage
        End Function

    End Class
End Namespace
