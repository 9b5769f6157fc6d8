' Stores per-minute security rate records in a per-user SQL Server table. The shared methods make
' sure the table exists, create it from a column list, and read the highest stored ID, while the
' instance method parses a delimited rate stream and inserts it one row at a time. The private
' enum Security_By_Minute is the one index scheme that ties everything together: it positions
' column definitions in CreateTable, column names in GetNames, raw fields read from the stream,
' and formatted values in GetInsertQuery. SetScripRates fills the CurrentRecord array for one
' record and then calls GetInsertQuery, which reads that array, so the two must run in that order
' for each record. Failures inside the Try blocks come back as a False, empty or zero result
' rather than being thrown.
Option Explicit On

Imports System.Data.SqlClient
Imports RecordSplitter
Imports Utilities
Imports System.Text
Namespace LDB
	Public Class SecurityByMinute
#Region "Private Enumerations"
		''' <summary>
		''' Values start at 1, so slot 0 of every array sized by SIZE stays unused. ID through
		''' ROWSTATE run from 1 to 32, which gives 32 columns, and SIZE is 33, so arrays declared
		''' with (Security_By_Minute.SIZE) have upper bound 33. The same values are passed to
		''' RecordSplitter as field positions within a record. The order here must therefore match
		''' the field order of the incoming stream as well as the column order of the table, and
		''' inserting or reordering a member shifts all of them together.
		''' </summary>
		Private Enum Security_By_Minute
			ID = 1
			EXID
			SegmentId
			Token
			NORVEVOToken
			BSEToken
			InstrumentName
			Symbol
			Series
			ExpiryDate
			StrikePrice
			OptionType
			VolumeTradedToday
			ValueTradedToday
			AverageTradePrice
			LastTradePrice
			OpenPrice
			ClosePrice
			HighPrice
			LowPrice
			Day
			PercentageChangeInPrice
			NumberOfTradesToday
			CreatedBy
			CreatedAt
			LastUpdatedBy
			LastUpdatedAt
			FIELD1
			FIELD2
			FIELD3
			FIELD4
			ROWSTATE
			''' <summary>
			''' Not a column: it serves only as the array upper bound and as the count passed to
			''' GetCreateQuery and GetInsertQuery.
			''' </summary>
			SIZE
		End Enum
#End Region

#Region "Member Variables"
		''' <summary>
		''' Holds the raw field strings of the record being saved, indexed by Security_By_Minute.
		''' SetScripRates reallocates it for each record and GetInsertQuery reads it. It is Nothing
		''' until SetScripRates has run, so calling GetInsertQuery before that fails inside its Try
		''' and returns an empty string.
		''' </summary>
		Private CurrentRecord() As String
#End Region

#Region "Constructor"
		Public Sub New()

		End Sub
#End Region


#Region "Public Shared Functions"
		''' <summary>
		''' Checks the table only when pblnCheckTable is True; with the default False it returns
		''' True at once without touching the connection. The connection is ByRef so that a
		''' connection opened here reaches the caller. When the table is missing, the result is
		''' whatever CreateTable returns.
		''' </summary>
		Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
			Try
				If pblnCheckTable = True Then
					If pobjConnection Is Nothing Then
						' Opens the user's transaction database into pobjConnection only when the
						' caller supplied none.
						LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, "", "")
					End If
					' If the open attempt left the connection Nothing, the existence check is
					' skipped and True is still returned.
					If pobjConnection IsNot Nothing Then
						If LocalDbUtilitySQL.DoesTableExist(Constants.General.TABLE_SECURITY_BY_MINUTE, pobjConnection) = False Then
							Return CreateTable(pobjConnection, plngUserIdForConnection)
						End If
					End If
				End If
				'~~> If you are here, then everything is perfect.
				Return True
			Catch ex As Exception
				' Any exception from opening, checking or creating becomes False.
				Debug.WriteLine("Error in ScripRates OpenTable : " & ex.Message)
				Return False
			End Try
		End Function

		''' <summary>
		''' Builds one SQL column definition per enum slot, made of the name plus type and
		''' nullability, and passes the array with its SIZE bound to GetCreateQuery; slots 0 and
		''' SIZE stay Nothing. Names and positions must stay in step with GetNames, because inserts
		''' rely on the same indices. Columns written without NULL or NOT NULL (Series, ExpiryDate,
		''' StrikePrice, OptionType, LastUpdatedBy, LastUpdatedAt, FIELD1 to FIELD4) take the
		''' server's default nullability.
		''' </summary>
		Private Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
			Dim astrFields(Security_By_Minute.SIZE) As String
			astrFields(Security_By_Minute.ID) = Constants.SecurityByMinute.f_Id & " bigint NOT NULL"
			astrFields(Security_By_Minute.EXID) = Constants.SecurityByMinute.f_ExId & " int NOT NULL"
			astrFields(Security_By_Minute.SegmentId) = Constants.SecurityByMinute.f_SegmentId & " int NOT NULL"
			astrFields(Security_By_Minute.Token) = Constants.SecurityByMinute.f_Token & " int NOT NULL"
			astrFields(Security_By_Minute.NORVEVOToken) = Constants.SecurityByMinute.f_NorvevoToken & " int NOT NULL"
			astrFields(Security_By_Minute.BSEToken) = Constants.SecurityByMinute.f_BseToken & " int NOT NULL"
			astrFields(Security_By_Minute.InstrumentName) = Constants.SecurityByMinute.f_InstrumentName & " varchar(14) NULL"
			astrFields(Security_By_Minute.Symbol) = Constants.SecurityByMinute.f_Symbol & " varchar(30) NOT NULL"
			astrFields(Security_By_Minute.Series) = Constants.SecurityByMinute.f_Series & " char(2)"
			astrFields(Security_By_Minute.ExpiryDate) = Constants.SecurityByMinute.f_ExpiryDate & " int"
			astrFields(Security_By_Minute.StrikePrice) = Constants.SecurityByMinute.f_StrikePrice & " bigint"
			astrFields(Security_By_Minute.OptionType) = Constants.SecurityByMinute.f_OptionType & " char(2)"
			astrFields(Security_By_Minute.VolumeTradedToday) = Constants.SecurityByMinute.f_VolumeTradedToday & " bigint NOT NULL"
			astrFields(Security_By_Minute.ValueTradedToday) = Constants.SecurityByMinute.f_ValueTradedToday & " bigint NOT NULL"
			astrFields(Security_By_Minute.AverageTradePrice) = Constants.SecurityByMinute.f_AverageTradePrice & " bigint NOT NULL"
			astrFields(Security_By_Minute.LastTradePrice) = Constants.SecurityByMinute.f_LastTradePrice & " bigint NOT NULL "
			astrFields(Security_By_Minute.OpenPrice) = Constants.SecurityByMinute.f_OpenPrice & " bigint NOT NULL"
			astrFields(Security_By_Minute.ClosePrice) = Constants.SecurityByMinute.f_ClosePrice & " bigint NOT NULL"
			astrFields(Security_By_Minute.HighPrice) = Constants.SecurityByMinute.f_HighPrice & " bigint NOT NULL"
			astrFields(Security_By_Minute.LowPrice) = Constants.SecurityByMinute.f_LowPrice & " bigint NOT NULL"
			astrFields(Security_By_Minute.Day) = Constants.SecurityByMinute.f_Day & " datetime NOT NULL"
			astrFields(Security_By_Minute.PercentageChangeInPrice) = Constants.SecurityByMinute.f_PercentageChangeInPrice & " int NOT NULL"
			astrFields(Security_By_Minute.NumberOfTradesToday) = Constants.SecurityByMinute.f_NumberOfTradesToday & " int NOT NULL"
			astrFields(Security_By_Minute.CreatedBy) = Constants.SecurityByMinute.f_CreatedBy & " int NOT NULL"
			astrFields(Security_By_Minute.CreatedAt) = Constants.SecurityByMinute.f_CreatedAt & " bigint NOT NULL"
			astrFields(Security_By_Minute.LastUpdatedBy) = Constants.SecurityByMinute.f_LastUpdatedBy & " bigint "
			astrFields(Security_By_Minute.LastUpdatedAt) = Constants.SecurityByMinute.f_LastUpdatedAt & " datetime "
			astrFields(Security_By_Minute.FIELD1) = Constants.SecurityByMinute.f_Field1 & " bigint"
			astrFields(Security_By_Minute.FIELD2) = Constants.SecurityByMinute.f_Field2 & " datetime"
			astrFields(Security_By_Minute.FIELD3) = Constants.SecurityByMinute.f_Field3 & " varchar(30)"
			astrFields(Security_By_Minute.FIELD4) = Constants.SecurityByMinute.f_Field4 & " varchar(254)"
			astrFields(Security_By_Minute.ROWSTATE) = Constants.SecurityByMinute.f_RowState & " bigint NOT NULL"
			Try
				Dim CreateQuery As String = LocalDbUtilitySQL.GetCreateQuery(Constants.General.TABLE_SECURITY_BY_MINUTE, astrFields, Security_By_Minute.SIZE)
				' An empty string from GetCreateQuery counts as failure, and the database is not
				' touched.
				If CreateQuery <> "" Then
					' Creation uses the same database and table constants that OpenTable checks,
					' so a table created here is found by later checks.
					Return LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, CreateQuery, Constants.General.DATABASE_TRANSACTION, Constants.General.TABLE_SECURITY_BY_MINUTE)
				Else
					Return False
				End If
			Catch ex As Exception
				Debug.WriteLine("Error in ScripRates CreateTable : " & ex.Message)
				Return False
			End Try
		End Function

		''' <summary>
		''' Returns the largest ID in the table, or 0 when the table is empty or the query fails.
		''' For example, IDs 3, 7 and 12 give 12, and an empty table gives 0. The command is created
		''' on the connection as given, so it must already be open. A Nothing connection throws
		''' inside the Try and also yields 0, so a 0 result cannot tell an empty table from an
		''' error.
		''' </summary>
		Public Shared Function GetMAXId(ByRef pobjConnection As SqlConnection) As Long
			Dim oSQLCommand As SqlCommand
			Dim objThru As Object
			Dim strValue As String
			Try
				Dim strQuery As New StringBuilder
				strQuery.Append("SELECT MAX(").Append(Constants.SecurityByMinute.f_Id).Append(") FROM ").Append(Constants.General.TABLE_SECURITY_BY_MINUTE)
				oSQLCommand = pobjConnection.CreateCommand
				oSQLCommand.CommandText = strQuery.ToString
				' ExecuteScalar returns the first column of the first row, here the single MAX
				' value; MAX over no rows comes back as DBNull.
				objThru = oSQLCommand.ExecuteScalar
				If TypeOf objThru Is System.DBNull Then
					strValue = CStr(0)
				Else
					strValue = CStr(objThru)
				End If
			Catch ex As Exception
				Debug.WriteLine("Error in ScripRates.GetMaxId() : " & ex.Message)
				strValue = CStr(0)
			Finally
				' Disposes the command on both the success and the error path; the connection is
				' not closed here and remains the caller's.
				If oSQLCommand IsNot Nothing Then
					oSQLCommand.Dispose()
				End If
				oSQLCommand = Nothing
			End Try
			' Both the normal and the error path leave a string in strValue, so the conversion to
			' Long happens once, after the Try.
			Return Long.Parse(strValue)
		End Function

		''' <summary>
		''' Turns CurrentRecord into an INSERT statement for one row. Each raw string is formatted
		''' by the helper that matches its column type in CreateTable: numeric for int and bigint,
		''' string for char and varchar, and the date formatter for datetime. Names and values share
		''' the enum indices, so the helper receives two parallel arrays bounded by SIZE. Any
		''' exception yields an empty string, which SetScripRates treats as a record it cannot save.
		''' </summary>
		Private Function GetInsertQuery() As String
			Dim strFields(Security_By_Minute.SIZE) As String
			Dim strValues(Security_By_Minute.SIZE) As String
			' The array allocated above is replaced by the one GetNames returns, which has the
			' same bounds.
			strFields = SecurityByMinute.GetNames()

			Try

				strValues(Security_By_Minute.ID) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.ID))
				strValues(Security_By_Minute.EXID) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.EXID))
				strValues(Security_By_Minute.SegmentId) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.SegmentId))
				strValues(Security_By_Minute.Token) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.Token))
				strValues(Security_By_Minute.NORVEVOToken) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.NORVEVOToken))
				strValues(Security_By_Minute.BSEToken) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.BSEToken))
				strValues(Security_By_Minute.InstrumentName) = LocalDbUtilitySQL.GetSQLStringValue(CurrentRecord(Security_By_Minute.InstrumentName))
                strValues(Security_By_Minute.Symbol) = LocalDbUtilitySQL.GetSQLStringValue(CurrentRecord(Security_By_Minute.Symbol))
                strValues(Security_By_Minute.Series) = LocalDbUtilitySQL.GetSQLStringValue(CurrentRecord(Security_By_Minute.Series))
                strValues(Security_By_Minute.ExpiryDate) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.ExpiryDate))
                strValues(Security_By_Minute.StrikePrice) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.StrikePrice))
                strValues(Security_By_Minute.OptionType) = LocalDbUtilitySQL.GetSQLStringValue(CurrentRecord(Security_By_Minute.OptionType))
                strValues(Security_By_Minute.VolumeTradedToday) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.VolumeTradedToday))
                strValues(Security_By_Minute.ValueTradedToday) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.ValueTradedToday))
                strValues(Security_By_Minute.AverageTradePrice) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.AverageTradePrice))
                strValues(Security_By_Minute.LastTradePrice) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.LastTradePrice))
                strValues(Security_By_Minute.OpenPrice) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.OpenPrice))
                strValues(Security_By_Minute.ClosePrice) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.ClosePrice))
                strValues(Security_By_Minute.HighPrice) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.HighPrice))
                strValues(Security_By_Minute.LowPrice) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.LowPrice))
                ' Day, LastUpdatedAt and FIELD2 use the date formatter, and these are exactly the
                ' datetime columns in CreateTable. Changing a column type there needs the matching
                ' formatter change here.
                strValues(Security_By_Minute.Day) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentRecord(Security_By_Minute.Day))
                strValues(Security_By_Minute.PercentageChangeInPrice) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.PercentageChangeInPrice))
                strValues(Security_By_Minute.NumberOfTradesToday) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.NumberOfTradesToday))
                strValues(Security_By_Minute.CreatedBy) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.CreatedBy))
                strValues(Security_By_Minute.CreatedAt) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.CreatedAt))
                strValues(Security_By_Minute.LastUpdatedBy) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.LastUpdatedBy))
                strValues(Security_By_Minute.LastUpdatedAt) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentRecord(Security_By_Minute.LastUpdatedAt))
                strValues(Security_By_Minute.FIELD1) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.FIELD1))
                strValues(Security_By_Minute.FIELD2) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentRecord(Security_By_Minute.FIELD2))
                strValues(Security_By_Minute.FIELD3) = LocalDbUtilitySQL.GetSQLStringValue(CurrentRecord(Security_By_Minute.FIELD3))
                strValues(Security_By_Minute.FIELD4) = LocalDbUtilitySQL.GetSQLStringValue(CurrentRecord(Security_By_Minute.FIELD4))
                strValues(Security_By_Minute.ROWSTATE) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.ROWSTATE))

                Return LocalDbUtilitySQL.GetInsertQuery(Constants.General.TABLE_SECURITY_BY_MINUTE, strFields, strValues, Security_By_Minute.SIZE, True)
			Catch ex As Exception
				Debug.WriteLine("Error in ScripRates GetInsertQuery : " & ex.Message)
				Return ""
			End Try
		End Function

		''' <summary>
		''' Returns the bare column names at the same indices CreateTable uses for their
		''' definitions, with slots 0 and SIZE left Nothing. It is shared because it depends on no
		''' record state.
		''' </summary>
		Private Shared Function GetNames() As String()
			Dim astrFields(Security_By_Minute.SIZE) As String

            astrFields(Security_By_Minute.ID) = Constants.SecurityByMinute.f_Id
            astrFields(Security_By_Minute.EXID) = Constants.SecurityByMinute.f_ExId
            astrFields(Security_By_Minute.SegmentId) = Constants.SecurityByMinute.f_SegmentId
            astrFields(Security_By_Minute.Token) = Constants.SecurityByMinute.f_Token
            astrFields(Security_By_Minute.NORVEVOToken) = Constants.SecurityByMinute.f_NorvevoToken
            astrFields(Security_By_Minute.BSEToken) = Constants.SecurityByMinute.f_BseToken
            astrFields(Security_By_Minute.InstrumentName) = Constants.SecurityByMinute.f_InstrumentName
            astrFields(Security_By_Minute.Symbol) = Constants.SecurityByMinute.f_Symbol
            astrFields(Security_By_Minute.Series) = Constants.SecurityByMinute.f_Series
            astrFields(Security_By_Minute.ExpiryDate) = Constants.SecurityByMinute.f_ExpiryDate
            astrFields(Security_By_Minute.StrikePrice) = Constants.SecurityByMinute.f_StrikePrice
            astrFields(Security_By_Minute.OptionType) = Constants.SecurityByMinute.f_OptionType
            astrFields(Security_By_Minute.VolumeTradedToday) = Constants.SecurityByMinute.f_VolumeTradedToday
            astrFields(Security_By_Minute.ValueTradedToday) = Constants.SecurityByMinute.f_ValueTradedToday
            astrFields(Security_By_Minute.AverageTradePrice) = Constants.SecurityByMinute.f_AverageTradePrice
            astrFields(Security_By_Minute.LastTradePrice) = Constants.SecurityByMinute.f_LastTradePrice
            astrFields(Security_By_Minute.OpenPrice) = Constants.SecurityByMinute.f_OpenPrice
            astrFields(Security_By_Minute.ClosePrice) = Constants.SecurityByMinute.f_ClosePrice
            astrFields(Security_By_Minute.HighPrice) = Constants.SecurityByMinute.f_HighPrice
            astrFields(Security_By_Minute.LowPrice) = Constants.SecurityByMinute.f_LowPrice
            astrFields(Security_By_Minute.Day) = Constants.SecurityByMinute.f_Day
            astrFields(Security_By_Minute.PercentageChangeInPrice) = Constants.SecurityByMinute.f_PercentageChangeInPrice
            astrFields(Security_By_Minute.NumberOfTradesToday) = Constants.SecurityByMinute.f_NumberOfTradesToday
            astrFields(Security_By_Minute.CreatedBy) = Constants.SecurityByMinute.f_CreatedBy
            astrFields(Security_By_Minute.CreatedAt) = Constants.SecurityByMinute.f_CreatedAt
            astrFields(Security_By_Minute.LastUpdatedBy) = Constants.SecurityByMinute.f_LastUpdatedBy
            astrFields(Security_By_Minute.LastUpdatedAt) = Constants.SecurityByMinute.f_LastUpdatedAt
            astrFields(Security_By_Minute.FIELD1) = Constants.SecurityByMinute.f_Field1
            astrFields(Security_By_Minute.FIELD2) = Constants.SecurityByMinute.f_Field2
            astrFields(Security_By_Minute.FIELD3) = Constants.SecurityByMinute.f_Field3
            astrFields(Security_By_Minute.FIELD4) = Constants.SecurityByMinute.f_Field4
            astrFields(Security_By_Minute.ROWSTATE) = Constants.SecurityByMinute.f_RowState

			Return astrFields

		End Function

		''' <summary>
		''' Saves each record of a rate stream as its own INSERT. It opens the user's transaction
		''' database into the ByRef connection, strips a leading count header, splits the rest with
		''' RecordHelper and, for each record, copies the fields into CurrentRecord and runs the
		''' query built from them. It returns True once the loop finishes, even if records were
		''' skipped for a missing ID or an empty query. An exception stops the loop at that record
		''' and returns False.
		''' </summary>
		Public Function SetScripRates(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrScripRatesStream As String) As Boolean
			Try
				' When the open reports False, CreateTable is tried on the same connection. Its
				' result is ignored, so processing continues either way.
				If LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, "", "") = False Then
					If CreateTable(pobjConnection, plngUserIdForConnection) = False Then
					End If
				End If
				'~~> First Word will be 'Added|Total' hence skipping it
				If pstrScripRatesStream.StartsWith("0" & Constants.StockConstants.COLUMNSEPARATOR) = True Then
					' For a stream shaped like 0<col>5<rec>A<rec>B, everything after the first
					' record separator is kept, leaving A<rec>B. If there is no record separator,
					' IndexOf gives -1 and Substring(0) keeps the whole stream, header included.
					Dim intFirstRecordSeperator As Integer = pstrScripRatesStream.IndexOf(Constants.StockConstants.RECORDSEPARATOR)
					pstrScripRatesStream = pstrScripRatesStream.Substring(intFirstRecordSeperator + 1)
				End If
				'~~> Now process this to add into the db
				Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrScripRatesStream)

				' Each record index from getRecords is passed to getField together with an enum
				' value as the field position. If getRecords returns an empty array, nothing is
				' inserted and the method returns True.
				For intRecordCount As Integer = 0 To objRecordHelper.getRecords.Length - 1

					' Reallocating for each record discards the previous record's values, so none
					' can leak into this record's INSERT.
					ReDim CurrentRecord(Security_By_Minute.SIZE)
					' A record with no ID field is skipped silently: there is no log line and no
					' effect on the result.
					If objRecordHelper.getField(intRecordCount, Security_By_Minute.ID) IsNot Nothing Then
						CurrentRecord(Security_By_Minute.ID) = objRecordHelper.getField(intRecordCount, Security_By_Minute.ID)
                        CurrentRecord(Security_By_Minute.EXID) = objRecordHelper.getField(intRecordCount, Security_By_Minute.EXID)
                        CurrentRecord(Security_By_Minute.SegmentId) = objRecordHelper.getField(intRecordCount, Security_By_Minute.SegmentId)
                        CurrentRecord(Security_By_Minute.Token) = objRecordHelper.getField(intRecordCount, Security_By_Minute.Token)
                        CurrentRecord(Security_By_Minute.NORVEVOToken) = objRecordHelper.getField(intRecordCount, Security_By_Minute.NORVEVOToken)
                        CurrentRecord(Security_By_Minute.BSEToken) = objRecordHelper.getField(intRecordCount, Security_By_Minute.BSEToken)
                        CurrentRecord(Security_By_Minute.InstrumentName) = objRecordHelper.getField(intRecordCount, Security_By_Minute.InstrumentName)
                        CurrentRecord(Security_By_Minute.Symbol) = objRecordHelper.getField(intRecordCount, Security_By_Minute.Symbol)
                        CurrentRecord(Security_By_Minute.Series) = objRecordHelper.getField(intRecordCount, Security_By_Minute.Series)
                        CurrentRecord(Security_By_Minute.ExpiryDate) = objRecordHelper.getField(intRecordCount, Security_By_Minute.ExpiryDate)
                        CurrentRecord(Security_By_Minute.StrikePrice) = objRecordHelper.getField(intRecordCount, Security_By_Minute.StrikePrice)
                        CurrentRecord(Security_By_Minute.OptionType) = objRecordHelper.getField(intRecordCount, Security_By_Minute.OptionType)
                        CurrentRecord(Security_By_Minute.VolumeTradedToday) = objRecordHelper.getField(intRecordCount, Security_By_Minute.VolumeTradedToday)
                        CurrentRecord(Security_By_Minute.ValueTradedToday) = objRecordHelper.getField(intRecordCount, Security_By_Minute.ValueTradedToday)
                        CurrentRecord(Security_By_Minute.AverageTradePrice) = objRecordHelper.getField(intRecordCount, Security_By_Minute.AverageTradePrice)
                        CurrentRecord(Security_By_Minute.LastTradePrice) = objRecordHelper.getField(intRecordCount, Security_By_Minute.LastTradePrice)
                        CurrentRecord(Security_By_Minute.OpenPrice) = objRecordHelper.getField(intRecordCount, Security_By_Minute.OpenPrice)
                        CurrentRecord(Security_By_Minute.ClosePrice) = objRecordHelper.getField(intRecordCount, Security_By_Minute.ClosePrice)
                        CurrentRecord(Security_By_Minute.HighPrice) = objRecordHelper.getField(intRecordCount, Security_By_Minute.HighPrice)
                        CurrentRecord(Security_By_Minute.LowPrice) = objRecordHelper.getField(intRecordCount, Security_By_Minute.LowPrice)
                        CurrentRecord(Security_By_Minute.Day) = objRecordHelper.getField(intRecordCount, Security_By_Minute.Day)
                        CurrentRecord(Security_By_Minute.PercentageChangeInPrice) = objRecordHelper.getField(intRecordCount, Security_By_Minute.PercentageChangeInPrice)
                        CurrentRecord(Security_By_Minute.NumberOfTradesToday) = objRecordHelper.getField(intRecordCount, Security_By_Minute.NumberOfTradesToday)
                        CurrentRecord(Security_By_Minute.CreatedBy) = objRecordHelper.getField(intRecordCount, Security_By_Minute.CreatedBy)
                        CurrentRecord(Security_By_Minute.CreatedAt) = objRecordHelper.getField(intRecordCount, Security_By_Minute.CreatedAt)
                        CurrentRecord(Security_By_Minute.LastUpdatedBy) = objRecordHelper.getField(intRecordCount, Security_By_Minute.LastUpdatedBy)
                        CurrentRecord(Security_By_Minute.LastUpdatedAt) = objRecordHelper.getField(intRecordCount, Security_By_Minute.LastUpdatedAt)
                        CurrentRecord(Security_By_Minute.FIELD1) = objRecordHelper.getField(intRecordCount, Security_By_Minute.FIELD1)
                        CurrentRecord(Security_By_Minute.FIELD2) = objRecordHelper.getField(intRecordCount, Security_By_Minute.FIELD2)
                        CurrentRecord(Security_By_Minute.FIELD3) = objRecordHelper.getField(intRecordCount, Security_By_Minute.FIELD3)
                        CurrentRecord(Security_By_Minute.FIELD4) = objRecordHelper.getField(intRecordCount, Security_By_Minute.FIELD4)
                        CurrentRecord(Security_By_Minute.ROWSTATE) = objRecordHelper.getField(intRecordCount, Security_By_Minute.ROWSTATE)
                        ' Must come after the field copies above, because GetInsertQuery reads
                        ' CurrentRecord.
                        Dim strSQL As String = GetInsertQuery()

						If strSQL <> "" Then
							' Each record is inserted on its own, and nothing here checks whether
							' the insert succeeded, so a failed insert does not change the True
							' result.
							LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, strSQL)
						Else
							' A record whose query could not be built is logged and skipped, and
							' the loop moves on to the next record.
							Console.WriteLine("Unable to save data to DB in ScripRates ")
						End If
					End If
				Next
				Return True
			Catch ex As Exception
				' Written to the console, while the shared methods report errors through Debug
				' output.
				Console.WriteLine(ex.Message)
				Return False
			End Try
		End Function

#End Region
	End Class
End Namespace
