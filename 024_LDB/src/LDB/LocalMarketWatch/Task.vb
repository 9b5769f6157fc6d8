' Maps rows of the SQLite table MarketWatchFields to MarketWatchField objects and back, building
' SQL as text with the LocalDbUtility helpers. GetFields reads one market watch's rows through
' SetFieldsData, which also copies the name, display name and format details from a Hashtable of
' ScreenField objects keyed by field id. GetMWFieldObject builds an unsaved field from a
' ScreenField, with Id 0 and Selected taken from the field's default flag. EditFields saves a
' collection according to each object's Selected flag and Id, choosing update, insert or delete
' per row, while AddFields inserts every row. RowState acts as a shared counter: inserts write 1,
' edits add one, and GetFields only reads rows above 0.
Option Explicit On 

Imports LDB.LocalMarketWatch
Imports InheritedList.LocalDb.Screen
Imports Finisar.SQLite
Imports System.Collections

Namespace LDB.LocalMarketWatch
	''' <summary>
	''' One row of MarketWatchFields plus display details taken from a ScreenField; the Shared
	''' methods below do all the database work and read and write the private fields directly, not
	''' only through the properties.
	''' </summary>
	Public Class MarketWatchField

#Region "Fields"
        ''' <summary>
        ''' Primary key. AddField replaces it with the table's largest Id plus one, and EditFields
        ''' treats any value above 0 as a row that already exists.
        ''' </summary>
        Private mintId As Integer
        Private mintMarketWatchId As Integer
        Private mintFieldId As Integer
        Private mintLegId As Integer
        Private mintFormulaId As Integer
        Private mintSortSequence As Integer
        Private mintSortOrder As Integer
        Private mintPosition As Integer
        Private mintCreatedBy As Integer
        Private mdtCreatedAt As DateTime
        Private mintLastUpdatedBy As Integer
        Private mdtLastUpdatedAt As DateTime
        ''' <summary>
        ''' Field1 to Field4 map to the generic columns of the same names and are only copied to and
        ''' from the table here.
        ''' </summary>
        Private mintField1 As Integer
        Private mdtField2 As DateTime
		''' <summary>
		''' Backs both the Width property and the Field3 column, so setting Width or Field3 changes
		''' the same stored text.
		''' </summary>
		Private mstrField3 As String
        Private mstrField4 As String
		''' <summary>
		''' 1 after an insert, raised by one on each edit, 0 on objects built by GetMWFieldObject;
		''' GetFields only loads rows whose value is above 0.
		''' </summary>
		Private mintRowState As Integer
		Private mstrName As String
        ''' <summary>
        ''' DisplayName and FormatInfo start as empty strings while Name starts as Nothing, and
        ''' SetFieldsData leaves them that way when no ScreenField matches the FieldId.
        ''' </summary>
        Private mstrDisplayName As String = ""
		Private mstrFormatInfo As String = ""
		Private mblnDefault As Boolean
        ''' <summary>
        ''' Starts True; GetMWFieldObject overwrites it from the screen field's IsRemovable result.
        ''' </summary>
        Private mblnRemoveable As Boolean = True
		Private mintExchangeId As Integer
        ''' <summary>
        ''' Kept as text and starts as "0"; it is not written to the table by AddField or EditField.
        ''' </summary>
        Private mstrMarketWatchType As String = "0"
		''' <summary>
		''' Not stored in the table; it only steers EditFields between update, insert and delete.
		''' </summary>
		Private mblnSelected As Boolean
#End Region

#Region "Properties"
        Public Property Id() As Integer
            Get
                Return mintId
            End Get
            Set(ByVal Value As Integer)
                mintId = Value
            End Set
        End Property
        Public Property MarketWatchId() As Integer
            Get
                Return mintMarketWatchId
            End Get
            Set(ByVal Value As Integer)
                mintMarketWatchId = Value
            End Set
        End Property
		Public Property LegId() As Integer
			Get
				Return mintLegId
			End Get
			Set(ByVal Value As Integer)
				mintLegId = Value
			End Set
		End Property
		Public Property FieldId() As Integer
			Get
				Return mintFieldId
			End Get
			Set(ByVal Value As Integer)
				mintFieldId = Value
			End Set
		End Property
        Public Property Position() As Integer
            Get
                Return mintPosition
            End Get
            Set(ByVal Value As Integer)
                mintPosition = Value
            End Set
        End Property
        ''' <summary>
        ''' Width has no storage of its own. Setting 120 stores "120" in mstrField3, and the getter
        ''' converts back with CInt, so text that is not a number makes the getter throw.
        ''' </summary>
        Public Property Width() As Integer
            Get
                Return CInt(mstrField3)
            End Get
            Set(ByVal Value As Integer)
                mstrField3 = CStr(Value)
            End Set
        End Property
        Public Property Name() As String
            Get
                Return mstrName
            End Get
            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property
        Public Property DisplayName() As String
            Get
                Return mstrDisplayName
            End Get
            Set(ByVal Value As String)
                mstrDisplayName = Value
            End Set
        End Property
        Public Property FormulaID() As Integer
            Get
                Return mintFormulaId
            End Get
            Set(ByVal Value As Integer)
                mintFormulaId = Value
            End Set
        End Property
        Public Property FormatInfo() As String
            Get
                Return mstrFormatInfo
            End Get
            Set(ByVal Value As String)
                mstrFormatInfo = Value
            End Set
        End Property
        Public Property DefaultField() As Boolean
            Get
                Return mblnDefault
            End Get
            Set(ByVal Value As Boolean)
                mblnDefault = Value
            End Set
        End Property
        Public Property Removeable() As Boolean
            Get
                Return mblnRemoveable
            End Get
            Set(ByVal Value As Boolean)
                mblnRemoveable = Value
            End Set
        End Property
        Public Property ExchangeId() As Integer
            Get
                Return mintExchangeId
            End Get
            Set(ByVal Value As Integer)
                mintExchangeId = Value
            End Set
        End Property
        Public Property MarketWatchType() As String
            Get
                Return mstrMarketWatchType
            End Get
            Set(ByVal Value As String)
                mstrMarketWatchType = Value
            End Set
        End Property
        Public Property Selected() As Boolean
            Get
                Return mblnSelected
            End Get
            Set(ByVal Value As Boolean)
                mblnSelected = Value
            End Set
        End Property
		''' <summary>
		''' Written directly by SetFieldsData and GetMWFieldObject; AddField and EditField ignore
		''' the object's value and set the column themselves.
		''' </summary>
		Public Property RowState() As Integer
			Get
				Return mintRowState
			End Get
			Set(ByVal Value As Integer)
				mintRowState = Value
			End Set
		End Property
        Public Property SortSequence() As Integer
            Get
                Return mintSortSequence
            End Get
            Set(ByVal Value As Integer)
                mintSortSequence = Value
            End Set
        End Property
        Public Property SortOrder() As Integer
            Get
                Return mintSortOrder
            End Get
            Set(ByVal Value As Integer)
                mintSortOrder = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns the same text that Width converts, without any conversion.
        ''' </summary>
        Public Property Field3() As String
            Get
                Return mstrField3
            End Get
            Set(ByVal Value As String)
                mstrField3 = Value
            End Set
        End Property
#End Region

#Region "Methods for LDBCommands"

#Region "Add Record Methods"
		' correct - tested for data
		Public Shared Function AddFields(ByRef pobjConnection As SQLiteConnection, ByRef pobjMWFields As MarketWatchFieldsCollection) As Boolean
            ' A failed row does not stop the loop. AddField reports failure by returning False,
            ' which makes the result False once the loop is done, as does an escaping exception. With a
            ' Nothing connection or collection the result is False.
            Dim blnResult As Boolean = True
            If Not pobjConnection Is Nothing AndAlso Not pobjMWFields Is Nothing Then
                Try

                    Dim objTaskField As MarketWatchField
                    ' Rows are inserted in collection order and each takes the next free Id, so
                    ' three new rows on a table whose largest Id is 10 get 11, 12 and 13.
                    For Each objTaskField In pobjMWFields
                        If Not AddField(pobjConnection, objTaskField) Then blnResult = False
                    Next
                    Return blnResult
                Catch objException As Exception
                    Return False
                Finally
                End Try
            End If
        End Function

        ''' <summary>
        ''' Inserts one row and gives the object a new Id. It returns True on success and False on
        ''' any exception; with a Nothing connection or object it ends without a Return, which
        ''' yields False.
        ''' </summary>
        Private Shared Function AddField(ByRef pobjConnection As SQLiteConnection, ByRef pobjMWField As MarketWatchField) As Boolean
            If Not pobjConnection Is Nothing AndAlso Not pobjMWField Is Nothing Then
                Dim intCount As Integer
                ' Saved so the caller's object gets its old Id back if the insert fails after the
                ' new Id has been assigned.
                Dim intOldId As Integer = pobjMWField.Id
                Dim objScreenTaskCommand As SQLiteCommand
                ' Upper bound 17 lets the MWFAdd values 1 to 17 index the arrays directly; slot 0
                ' is never filled.
                Dim strColumns(17) As String
                Dim strQuery As String
                Dim strValues(17) As String
                Try
                    objScreenTaskCommand = pobjConnection.CreateCommand

                    ' set the columns for the query
                    strColumns(MWFAdd.MWFId) = Constants.MarketWatchFieldBean.f_Id
                    strColumns(MWFAdd.MWFMWID) = Constants.MarketWatchFieldBean.f_MwId
                    strColumns(MWFAdd.MWFFieldId) = Constants.MarketWatchFieldBean.f_FieldId
                    strColumns(MWFAdd.MWFLegId) = Constants.MarketWatchFieldBean.f_LegId
                    strColumns(MWFAdd.MWFFMId) = Constants.MarketWatchFieldBean.f_FMId
                    strColumns(MWFAdd.MWFSortSequence) = Constants.MarketWatchFieldBean.f_SortSequence
                    strColumns(MWFAdd.MWFSortOrder) = Constants.MarketWatchFieldBean.f_SortOrder
                    strColumns(MWFAdd.MWFPosition) = Constants.MarketWatchFieldBean.f_Position
                    strColumns(MWFAdd.MWFCreatedBy) = Constants.MarketWatchFieldBean.f_CreatedBy
                    strColumns(MWFAdd.MWFCreatedAt) = Constants.MarketWatchFieldBean.f_CreatedAt
                    strColumns(MWFAdd.MWFLastUpdatedBy) = Constants.MarketWatchFieldBean.f_LastUpdatedBy
                    strColumns(MWFAdd.MWFLastUpdatedAt) = Constants.MarketWatchFieldBean.f_LastUpdatedAt
                    strColumns(MWFAdd.MWFFIELD1) = Constants.MarketWatchFieldBean.f_Field1
                    strColumns(MWFAdd.MWFFIELD2) = Constants.MarketWatchFieldBean.f_Field2
                    strColumns(MWFAdd.MWFFIELD3) = Constants.MarketWatchFieldBean.f_Field3
                    strColumns(MWFAdd.MWFFIELD4) = Constants.MarketWatchFieldBean.f_Field4
                    strColumns(MWFAdd.MWFROWSTATE) = Constants.MarketWatchFieldBean.f_RowState


                    ' The new key is the current maximum plus one: a largest Id of 41 gives 42.
                    ' The key is read and the row written as two separate statements.
                    intCount = Utilities.LocalDbUtility.GetMaxId(pobjConnection, "MarketWatchFields", Constants.MarketWatchFieldBean.f_Id)
                    intCount = intCount + 1
                    ' Set on the passed object before the insert, so on success the caller's
                    ' object already carries its new key.
                    pobjMWField.Id = intCount

                    ' set the values for the query
                    strValues(MWFAdd.MWFId) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.Id)
                    strValues(MWFAdd.MWFMWID) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.MarketWatchId)
                    strValues(MWFAdd.MWFFieldId) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.FieldId)
                    ' A field whose FieldId equals 2287 is always inserted with Position -1
                    ' instead of its own position; EditField has no such case and writes the
                    ' object's Position.
                    If Not pobjMWField.FieldId = "2287" Then
                        strValues(MWFAdd.MWFPosition) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.Position)
                    Else
                        strValues(MWFAdd.MWFPosition) = -1
                    End If
                    strValues(MWFAdd.MWFLegId) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.LegId)
                    strValues(MWFAdd.MWFFMId) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.FormulaID)
                    strValues(MWFAdd.MWFSortSequence) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.mintSortSequence)
                    strValues(MWFAdd.MWFSortOrder) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.mintSortOrder)
                    strValues(MWFAdd.MWFCreatedBy) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.mintCreatedBy)
                    strValues(MWFAdd.MWFCreatedAt) = Utilities.LocalDbUtility.GetSQLDateValue(pobjMWField.mdtCreatedAt)
                    strValues(MWFAdd.MWFLastUpdatedBy) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.mintLastUpdatedBy)
                    strValues(MWFAdd.MWFLastUpdatedAt) = Utilities.LocalDbUtility.GetSQLDateValue(pobjMWField.mdtLastUpdatedAt)
                    strValues(MWFAdd.MWFFIELD1) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.mintField1)
                    strValues(MWFAdd.MWFFIELD2) = Utilities.LocalDbUtility.GetSQLDateValue(pobjMWField.mdtField2)
                    strValues(MWFAdd.MWFFIELD3) = Utilities.LocalDbUtility.GetSQLStringValue(pobjMWField.mstrField3)
                    strValues(MWFAdd.MWFFIELD4) = Utilities.LocalDbUtility.GetSQLStringValue(pobjMWField.mstrField4)
                    ' New rows start at RowState 1 whatever the object holds, which puts them
                    ' inside the RowState > 0 filter of GetFields.
                    strValues(MWFAdd.MWFROWSTATE) = "1"

                    ' Columns and values are paired by MWFAdd index rather than by the order of
                    ' the assignments above, and MWFAdd.SIZE passes the count of 17.
                    strQuery = Utilities.LocalDbUtility.GetInsertQuery("MarketWatchFields", strColumns, strValues, MWFAdd.SIZE, True)
                    objScreenTaskCommand.CommandText = strQuery
                    objScreenTaskCommand.ExecuteNonQuery()

                    Return True
                Catch objException As Exception
                    ' Restores the Id held before the call, so a row that came in with Id 0 still
                    ' has 0 and EditFields keeps treating it as new.
                    pobjMWField.Id = intOldId
                    Return False
                Finally
                    If Not objScreenTaskCommand Is Nothing Then
                        objScreenTaskCommand = Nothing
                    End If
                End Try

            End If
        End Function

#End Region

#Region "Edit Record Methods"

        ' tested - no checks put to check for sqlcolumn datatype and then characters etc.
        Public Shared Function EditFields(ByRef pobjConnection As SQLiteConnection, ByRef pobjMWFields As MarketWatchFieldsCollection) As Boolean
            ' The result has the same meaning as in AddFields: False when any row fails or an
            ' exception escapes, and False when the connection or collection is Nothing.
            Dim blnResult As Boolean = True
            If Not pobjConnection Is Nothing AndAlso Not pobjMWFields Is Nothing Then
                Try

                    Dim objTaskField As MarketWatchField
                    For Each objTaskField In pobjMWFields
                        ' Selected with Id > 0 means update, Selected with Id <= 0 means insert,
                        ' and not Selected with Id > 0 means delete. A row that is neither
                        ' selected nor saved is skipped; for example, an unselected field loaded
                        ' with Id 7 is deleted.
                        If objTaskField.Selected AndAlso objTaskField.Id > 0 Then
                            If Not EditField(pobjConnection, objTaskField) Then blnResult = False
                        ElseIf objTaskField.Selected AndAlso objTaskField.Id <= 0 Then
                            If Not AddField(pobjConnection, objTaskField) Then blnResult = False
                        ElseIf objTaskField.Selected = False AndAlso objTaskField.Id > 0 Then
                            If Not DeleteField(pobjConnection, objTaskField.Id) Then blnResult = False
                        End If

                    Next
                    Return blnResult
                Catch objException As Exception
                    Return False
                Finally
                End Try
            End If
        End Function

        ' tested - no checks put to check for sqlcolumn datatype and then characters etc.
        Private Shared Function EditField(ByRef pobjConnection As SQLiteConnection, ByRef pobjMWField As MarketWatchField) As Boolean
            ' Updates every stored column except CreatedBy and CreatedAt, which MWFEdit leaves
            ' out, so the creation details written by AddField are kept. The return values follow
            ' the same pattern as AddField.
            If Not pobjConnection Is Nothing AndAlso Not pobjMWField Is Nothing Then
                Dim objScreenTaskCommand As SQLiteCommand
                ' Upper bound 15 matches MWFEdit, whose values run from 1 to 15; slot 0 is unused.
                Dim strColumns(15) As String
                Dim strQuery As String
                Dim strValues(15) As String
                Try
                    objScreenTaskCommand = pobjConnection.CreateCommand

                    ' set the columns for the query
                    strColumns(MWFEdit.MWFId) = Constants.MarketWatchFieldBean.f_Id
                    strColumns(MWFEdit.MWFMWID) = Constants.MarketWatchFieldBean.f_MwId
                    strColumns(MWFEdit.MWFFieldId) = Constants.MarketWatchFieldBean.f_FieldId
                    strColumns(MWFEdit.MWFLegId) = Constants.MarketWatchFieldBean.f_LegId
                    strColumns(MWFEdit.MWFFMId) = Constants.MarketWatchFieldBean.f_FMId
                    strColumns(MWFEdit.MWFSortSequence) = Constants.MarketWatchFieldBean.f_SortSequence
                    strColumns(MWFEdit.MWFSortOrder) = Constants.MarketWatchFieldBean.f_SortOrder
                    strColumns(MWFEdit.MWFPosition) = Constants.MarketWatchFieldBean.f_Position
                    strColumns(MWFEdit.MWFLastUpdatedBy) = Constants.MarketWatchFieldBean.f_LastUpdatedBy
                    strColumns(MWFEdit.MWFLastUpdatedAt) = Constants.MarketWatchFieldBean.f_LastUpdatedAt
                    strColumns(MWFEdit.MWFFIELD1) = Constants.MarketWatchFieldBean.f_Field1
                    strColumns(MWFEdit.MWFFIELD2) = Constants.MarketWatchFieldBean.f_Field2
                    strColumns(MWFEdit.MWFFIELD3) = Constants.MarketWatchFieldBean.f_Field3
                    strColumns(MWFEdit.MWFFIELD4) = Constants.MarketWatchFieldBean.f_Field4
                    strColumns(MWFEdit.MWFROWSTATE) = Constants.MarketWatchFieldBean.f_RowState


                    ' set the values for the query
                    strValues(MWFEdit.MWFId) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.Id)
                    strValues(MWFEdit.MWFMWID) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.mintMarketWatchId)
                    strValues(MWFEdit.MWFFieldId) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.FieldId)
                    strValues(MWFEdit.MWFLegId) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.LegId)
                    strValues(MWFEdit.MWFFMId) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.mintFormulaId)
                    strValues(MWFEdit.MWFSortSequence) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.mintSortSequence)
                    strValues(MWFEdit.MWFSortOrder) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.mintSortOrder)
                    ' Written as held on the object, so the -1 that AddField stores for FieldId
                    ' 2287 is replaced by the object's Position on the next edit.
                    strValues(MWFEdit.MWFPosition) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.Position)
                    strValues(MWFEdit.MWFLastUpdatedBy) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.mintLastUpdatedBy)
                    strValues(MWFEdit.MWFLastUpdatedAt) = Utilities.LocalDbUtility.GetSQLDateValue(pobjMWField.mdtLastUpdatedAt)
                    strValues(MWFEdit.MWFFIELD1) = Utilities.LocalDbUtility.GetSQLNumericValue(pobjMWField.mintField1)
                    strValues(MWFEdit.MWFFIELD2) = Utilities.LocalDbUtility.GetSQLDateValue(pobjMWField.mdtField2)
                    strValues(MWFEdit.MWFFIELD3) = Utilities.LocalDbUtility.GetSQLStringValue(pobjMWField.mstrField3)
                    strValues(MWFEdit.MWFFIELD4) = Utilities.LocalDbUtility.GetSQLStringValue(pobjMWField.mstrField4)
                    ' The value is the column name followed by " + 1", an SQL expression instead
                    ' of a number, so each edit raises the stored RowState by one, for example
                    ' from 1 to 2.
                    strValues(MWFEdit.MWFROWSTATE) = Constants.MarketWatchFieldBean.f_RowState + " + 1"

                    ' Unlike the insert, the update builder also receives the MWFId and
                    ' MWFROWSTATE indexes alongside the column and value arrays.
                    strQuery = Utilities.LocalDbUtility.GetUpdateQuery("MarketWatchFields", strColumns, strValues, MWFEdit.MWFId, MWFEdit.MWFROWSTATE, True)
                    objScreenTaskCommand.CommandText = strQuery
                    objScreenTaskCommand.ExecuteNonQuery()
                    Return True
                Catch objException As Exception
                    Return False
                Finally
                    If Not objScreenTaskCommand Is Nothing Then
                        objScreenTaskCommand = Nothing
                    End If
                End Try
            End If
        End Function

#End Region

#Region "Delete Record Methods"

		' tested
		Public Shared Function DeleteFields(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer) As Boolean
			' Removes every row of the market watch whatever its RowState. An id of 0 or less, or
			' a Nothing connection, skips the delete, and the function ends returning False.
			If Not pobjConnection Is Nothing AndAlso pintMarketWatchId > 0 Then
				Dim objCommand As SQLiteCommand
				Dim strQuery As String
				Try
					objCommand = pobjConnection.CreateCommand
					strQuery = "DELETE FROM MarketWatchFields WHERE " & Constants.MarketWatchFieldBean.f_MwId & " = " & pintMarketWatchId
					objCommand.CommandText = strQuery
					objCommand.ExecuteNonQuery()
					Return True
				Catch objException As Exception
					Return False
				Finally
					If Not objCommand Is Nothing Then
						objCommand = Nothing
					End If
				End Try
			End If
		End Function

		' tested
		Private Shared Function DeleteFields(ByRef pobjConnection As SQLiteConnection, ByVal pobjFields As MarketWatchFieldsCollection) As Boolean
			If Not pobjConnection Is Nothing AndAlso Not pobjFields Is Nothing Then
				Dim objCommand As SQLiteCommand
				Dim strQuery As String
				Try
					Dim objField As MarketWatchField
					' Each field is deleted by its own Id; rows with Id <= 0 are skipped by
					' DeleteField's guard. The per-row results are not checked, so the result is
					' True unless an exception escapes.
					For Each objField In pobjFields
						DeleteField(pobjConnection, objField.Id)
					Next
					Return True
				Catch objException As Exception
					Return False
				Finally
					If Not objCommand Is Nothing Then
						objCommand = Nothing
					End If
				End Try
			End If
		End Function

		' tested
		Private Shared Function DeleteField(ByRef pobjConnection As SQLiteConnection, ByVal pintFieldId As Integer) As Boolean
			' Only Ids above 0 reach the database, and the row is removed outright rather than
			' having its RowState changed.
			If Not pobjConnection Is Nothing AndAlso pintFieldId > 0 Then
				Dim objCommand As SQLiteCommand
				Dim strQuery As String
				Try
					objCommand = pobjConnection.CreateCommand
					strQuery = "DELETE FROM MarketWatchFields WHERE " & Constants.MarketWatchFieldBean.f_Id & " = " & pintFieldId
					objCommand.CommandText = strQuery
					objCommand.ExecuteNonQuery()
					Return True
				Catch objException As Exception
					Return False
				Finally
					If Not objCommand Is Nothing Then
						objCommand = Nothing
					End If
				End Try
			End If
		End Function

#End Region

#Region "Get Record Methods"

		' tested -> sets the field values from database and also Field related information from the screenfield object
        Public Shared Function GetFields(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer, ByRef pobjScreenFields As Hashtable) As MarketWatchFieldsCollection
            ' With a Nothing connection, or after a caught exception, the function ends without a
            ' Return and yields Nothing. An empty collection is returned only when the query
            ' succeeds and finds no rows.
            If Not pobjConnection Is Nothing Then
                Dim objCommand As SQLiteCommand
                Dim objReader As SQLiteDataReader
                Dim strQuery As String = ""
                Try
                    Dim objField As MarketWatchField
                    objCommand = pobjConnection.CreateCommand
                    strQuery = "SELECT * FROM MarketWatchFields" &
                    " WHERE " & Constants.MarketWatchFieldBean.f_RowState & " > 0 "
                    ' The market watch id is not range-checked here, unlike in DeleteFields, so 0
                    ' selects rows stored with MarketWatchId 0.
                    strQuery = strQuery & " AND " & Constants.MarketWatchFieldBean.f_MwId & " = " & pintMarketWatchId

                    'Added- - to handle live streaming FEB 3 2006
                    strQuery = strQuery & " ORDER BY MWFLegId desc , " & Constants.MarketWatchFieldBean.f_Position


                    ' Rows arrive with the highest LegId first and, within a leg, by ascending
                    ' Position, and the collection keeps that order.
                    objCommand.CommandText = strQuery
                    objReader = objCommand.ExecuteReader()
                    Dim objMarketWatchFields As MarketWatchFieldsCollection
                    If Not objReader Is Nothing Then
                        objMarketWatchFields = New MarketWatchFieldsCollection
                        While objReader.Read
                            objField = New MarketWatchField
                            ' A failed conversion for one row ends the whole read in the catch
                            ' block, so the partly filled collection is dropped and the caller
                            ' gets Nothing.
                            SetFieldsData(objReader, objField, pobjScreenFields)
                            objMarketWatchFields.Add(objField)
                        End While
                    End If
                    Return objMarketWatchFields
                Catch objException As Exception
                Finally
                    If Not objCommand Is Nothing Then
                        objCommand = Nothing
                    End If
                    If Not objReader Is Nothing Then
                        ' Any rows left unread are consumed before Close; on the normal path the
                        ' loop above has already read them all.
                        While objReader.Read
                        End While
                        objReader.Close()
                        objReader = Nothing
                    End If
                End Try
            End If
        End Function

#End Region

		' SetFieldsData method tested
		' sets the field values from database and also Field related information from the screenfield object

		Private Shared Sub SetFieldsData(ByRef pobjReader As SQLiteDataReader, ByRef pobjField As MarketWatchField,
		ByRef pobjScreenFields As Hashtable)
			' pobjField is ByRef, so a Nothing argument is replaced by a new object that the
			' caller's variable then refers to.
			If pobjField Is Nothing Then
				pobjField = New MarketWatchField
			End If

			' Id, MarketWatchId, FieldId, CreatedBy, CreatedAt and RowState are converted without
			' a DBNull check. The other columns are only read when not null, otherwise the object
			' keeps its default of 0, DateTime.MinValue or Nothing.
			pobjField.mintId = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_Id)))
			pobjField.mintMarketWatchId = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_MwId)))
			pobjField.mintFieldId = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_FieldId)))
			If Not pobjReader.Item(Constants.MarketWatchFieldBean.f_LegId) Is System.DBNull.Value Then
				pobjField.mintLegId = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_LegId)))
			End If
			If Not pobjReader.Item(Constants.MarketWatchFieldBean.f_FMId) Is DBNull.Value Then
				pobjField.mintFormulaId = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_FMId)))
			End If
			If Not pobjReader.Item(Constants.MarketWatchFieldBean.f_SortSequence) Is DBNull.Value Then
				pobjField.mintSortSequence = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_SortSequence)))
			End If
			If Not pobjReader.Item(Constants.MarketWatchFieldBean.f_SortOrder) Is DBNull.Value Then
				pobjField.mintSortOrder = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_SortOrder)))
			End If
            If Not pobjReader.Item(Constants.MarketWatchFieldBean.f_Position) Is DBNull.Value Then
                pobjField.mintPosition = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_Position)))
            End If
			pobjField.mintCreatedBy = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_CreatedBy)))
            ' The date passes through a string and CDate, so it must be stored as text that CDate
            ' can read under the current culture.
            pobjField.mdtCreatedAt = CDate(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_CreatedAt)))
			If Not pobjReader.Item(Constants.MarketWatchFieldBean.f_LastUpdatedBy) Is DBNull.Value Then
				pobjField.mintLastUpdatedBy = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_LastUpdatedBy)))
			End If
			If Not pobjReader.Item(Constants.MarketWatchFieldBean.f_LastUpdatedAt) Is DBNull.Value Then
				pobjField.mdtLastUpdatedAt = CDate(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_LastUpdatedAt)))
			End If
			If Not pobjReader.Item(Constants.MarketWatchFieldBean.f_Field1) Is DBNull.Value Then
				pobjField.mintField1 = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_Field1)))
			End If
			If Not pobjReader.Item(Constants.MarketWatchFieldBean.f_Field2) Is DBNull.Value Then
				pobjField.mdtField2 = CDate(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_Field2)))
			End If
            If Not pobjReader.Item(Constants.MarketWatchFieldBean.f_Field3) Is DBNull.Value Then
                pobjField.mstrField3 = Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_Field3))
            End If
            If Not pobjReader.Item(Constants.MarketWatchFieldBean.f_Field4) Is DBNull.Value Then
                pobjField.mstrField4 = Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_Field4))
            End If
			pobjField.mintRowState = CInt(Utilities.LocalDbUtility.GetStringValue(pobjReader.Item(Constants.MarketWatchFieldBean.f_RowState)))

			If Not pobjScreenFields Is Nothing Then
				' The Hashtable lookup uses a Long key built from FieldId, for example 12 becomes
				' 12L, so the table must be keyed by Long values; a boxed Integer key would not
				' match. A missing key returns Nothing and leaves the display fields unchanged.
				Dim objScreenField As ScreenField = CType(pobjScreenFields.Item(Long.Parse(pobjField.FieldId)), ScreenField)
				If Not objScreenField Is Nothing Then
					pobjField.Name = objScreenField.Name
                    pobjField.DisplayName = objScreenField.DisplayName
					pobjField.FormatInfo = objScreenField.FormatInfo
                End If
			End If
		End Sub
        ''' <summary>
        ''' Builds a new, unsaved field for a screen field and leg, or returns Nothing when the
        ''' screen field is Nothing. Id stays 0, so EditFields inserts it when Selected and skips it
        ''' otherwise.
        ''' </summary>
        Public Shared Function GetMWFieldObject(ByRef pobjScreenField As ScreenField, ByVal pintLegId As Integer) As MarketWatchField
            If Not pobjScreenField Is Nothing Then
                Dim objField As New MarketWatchField
                objField.FieldId = pobjScreenField.SFId
                objField.Position = pobjScreenField.Position
                objField.LegId = pintLegId
                ' Goes through the Width property, so the width ends up as text in mstrField3 and
                ' is later saved in the Field3 column.
                objField.Width = pobjScreenField.Width
                objField.Name = pobjScreenField.Name
                objField.DisplayName = pobjScreenField.DisplayName
                objField.FormatInfo = pobjScreenField.FormatInfo
                objField.mblnDefault = pobjScreenField.IsDefault()
                objField.mblnRemoveable = pobjScreenField.IsRemovable()
                objField.mintExchangeId = pobjScreenField.ExchangeId
                objField.MarketWatchType = pobjScreenField.MarketWatchType
                ' Default screen fields start out selected, so an EditFields call with this object
                ' inserts a row unless Selected is cleared first.
                objField.Selected = pobjScreenField.IsDefault()
                ' AddField writes MarketWatchId unchanged, so the caller must set it before saving
                ' for the row to belong to a market watch.
                objField.mintMarketWatchId = 0
                objField.mintFormulaId = 0
                objField.mintSortSequence = 0
                objField.mintSortOrder = 0
                objField.mintCreatedBy = 0
                objField.mdtCreatedAt = Now
                ' RowState 0 here is never written: AddField stores 1 regardless.
                objField.mintRowState = 0
                Return objField
            End If
        End Function

#End Region

#Region "Enumerations"
	' ADDING NEW RECORDS- 17 COLUMNS ARE ADDED TO RECORDS INTO THE MARKETWATCHFIELDS TABLE
	Public Enum MWFAdd
		''' <summary>
		''' Index of each column in the insert arrays of AddField; values start at 1, and the SQL
		''' column order follows these values.
		''' </summary>
		MWFID = 1
		MWFMWID = 2
		MWFFieldId = 3
        MWFLegId = 4
        MWFFMId = 5
        MWFSortSequence = 6
        MWFSortOrder = 7
        MWFPosition = 8
        MWFCreatedBy = 9
		MWFCreatedAt = 10
		MWFLastUpdatedBy = 11
		MWFLastUpdatedAt = 12
        MWFFIELD1 = 13
        MWFFIELD2 = 14
        MWFFIELD3 = 15
        MWFFIELD4 = 16
        MWFROWSTATE = 17
		''' <summary>
		''' Equals the last index, which is also the number of columns inserted, and is passed to
		''' GetInsertQuery.
		''' </summary>
		SIZE = 17
	End Enum

	''' <summary>
	''' Index of each column in the update arrays of EditField; it has no CreatedBy or CreatedAt, so
	''' every value after MWFPosition is two lower than in MWFAdd.
	''' </summary>
	Public Enum MWFEdit
		MWFID = 1
		MWFMWID = 2
		MWFFieldId = 3
		MWFLegId = 4
        MWFFMId = 5
        MWFSortSequence = 6
        MWFSortOrder = 7
        MWFPosition = 8
		MWFLastUpdatedBy = 9
		MWFLastUpdatedAt = 10
        MWFFIELD1 = 11
        MWFFIELD2 = 12
        MWFFIELD3 = 13
        MWFFIELD4 = 14
        MWFROWSTATE = 15
		''' <summary>
		''' Equals the last index, 15, matching the bound of the EditField arrays.
		''' </summary>
		SIZE = 15
	End Enum

#End Region

	End Class

End Namespace
