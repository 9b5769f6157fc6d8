' Stores market watch records in the SQLite table MarketWatch and loads them back into MarketWatch
' objects. AddMarketWatch and EditMarketWatch fill two parallel arrays, one of column names and
' one of SQL value text, indexed by the private MWAdd and MWEdit enums, and pass them to
' GetInsertQuery or GetUpdateQuery to build the statement. The two readers select only rows whose
' RowState is above zero and send each row through SetMarketWatchData, while DeleteMarketWatch
' removes a row by id. MarketWatchCollection holds the loaded objects and finds them by id or name
' with linear scans. Every shared method needs an open connection and returns False or Nothing on
' failure instead of raising.
Imports Finisar.SQLite
Imports Constants
Imports Constants.MarketWatchBean
Imports Utilities.LocalDbUtility

Namespace LDB.LocalMarketWatch
    Public Class MarketWatch
#Region "Local Variables"
        Private mintId As Integer
        Private mintUsId As Integer
        Private mstrName As String
        Private mintSegmentId As Integer
        Private mintFormat As Integer
        ''' <summary>
        ''' Starts at 1, and SetMarketWatchData only overwrites it when the column is not DBNull, so
        ''' a row with a null leg count loads as one leg.
        ''' </summary>
        Private mintNoOfLegs As Integer = 1
        Private mintSortType As Integer
        Private mintSortFrequency As Integer
        Private mintCreatedBy As Integer
        Private mdtCreatedAt As DateTime
        Private mintLastUpdatedBy As Integer
        Private mdtLastUpdatedAt As DateTime
        Private mintField1 As Integer
        Private mdtField2 As DateTime
        Private mstrField3 As String
        Private mstrField4 As String
        ''' <summary>
        ''' Add writes 1 and each Edit adds one in SQL, and both readers skip rows where this is
        ''' zero or less, so the value stays above zero through normal use.
        ''' </summary>
        Private mintRowState As Integer
        Private mstrType As String
        Private mstrAdmin As String
        Private mstrArbitragePercentage As String
        Private mstrArbitrageMWType As String

        ''' <summary>
        ''' Slot numbers into the column and value arrays of AddMarketWatch. Numbering starts at 1,
        ''' so slot 0 of each array is never filled. SIZE equals MWAdmin (19), so Dim x(SIZE) gives
        ''' indices 0 to 19. A new column needs a member added here, SIZE moved to it, and the
        ''' last-index argument given to GetInsertQuery changed to match.
        ''' </summary>
        Private Enum MWAdd
            MWID = 1
            MWUSID
            MWName
            MWSegmentId
            MWFormat
            MWNoOfLegs
            MWSortType
            MWSortFrequency
            MWCreatedBy
            MWCreatedAt
            MWLastUpdatedBy
            MWLastUpdatedAt
            MWFIELD1
            MWFIELD2
            MWFIELD3
            MWFIELD4
            MWROWSTATE
            MWType
            MWAdmin
            SIZE = MWAdmin
        End Enum
        ''' <summary>
        ''' Same scheme for EditMarketWatch, with 16 used slots. UsId, CreatedBy and CreatedAt have
        ''' no member here, so an update never changes those columns and they keep the values
        ''' written on insert.
        ''' </summary>
        Private Enum MWEdit
            MWID = 1
            MWName
            MWSegmentId
            MWFormat
            MWNoOfLegs
            MWSortType
            MWSortFrequency
            MWLastUpdatedBy
            MWLastUpdatedAt
            MWFIELD1
            MWFIELD2
            MWFIELD3
            MWFIELD4
            MWROWSTATE
            MWType
            MWAdmin
            SIZE = MWAdmin
        End Enum

        ''' <summary>
        ''' Numbered from 1. The Type property is a String, so nothing in this class converts to or
        ''' from these values.
        ''' </summary>
        Public Enum MWType
            UserDefined = 1
            Index
            Industrial
        End Enum
#End Region

#Region "Public Properties"
        Public Property ArbitragePercentage() As String
            Get
                Return mstrArbitragePercentage
            End Get
            Set(ByVal Value As String)
                mstrArbitragePercentage = Value
            End Set
        End Property

        Public Property ArbitrageMWType() As String
            Get
                Return mstrArbitrageMWType
            End Get
            Set(ByVal Value As String)
                mstrArbitrageMWType = Value
            End Set
        End Property

        ''' <summary>
        ''' AddMarketWatch writes the assigned id back here, so after an insert the caller's object
        ''' holds the new row id.
        ''' </summary>
        Public Property Id() As Integer
            Get
                Return mintId
            End Get
            Set(ByVal Value As Integer)
                mintId = Value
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

        Public Property UserId() As Integer
            Get
                Return mintUsId
            End Get
            Set(ByVal Value As Integer)
                mintUsId = Value
            End Set
        End Property

        Public Property SegmentId() As Integer
            Get
                Return mintSegmentId
            End Get
            Set(ByVal Value As Integer)
                mintSegmentId = Value
            End Set
        End Property

        Public Property Format() As Integer
            Get
                Return mintFormat
            End Get
            Set(ByVal Value As Integer)
                mintFormat = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored and loaded as-is with no range check. A value of zero or below is written
        ''' unchanged.
        ''' </summary>
        Public Property NoOfLegs() As Integer
            Get
                Return mintNoOfLegs
            End Get
            Set(ByVal Value As Integer)
                mintNoOfLegs = Value
            End Set
        End Property

        Public Property SortType() As Integer
            Get
                Return mintSortType
            End Get
            Set(ByVal Value As Integer)
                mintSortType = Value
            End Set
        End Property

        Public Property SortFrequency() As Integer
            Get
                Return mintSortFrequency
            End Get
            Set(ByVal Value As Integer)
                mintSortFrequency = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return mstrType
            End Get
            Set(ByVal Value As String)
                mstrType = Value
            End Set
        End Property

        Public Property Admin() As String
            Get
                Return mstrAdmin
            End Get
            Set(ByVal Value As String)
                mstrAdmin = Value
            End Set
        End Property

        Public Property Field4() As String
            Get
                Return mstrField4
            End Get
            Set(ByVal Value As String)
                mstrField4 = Value
            End Set
        End Property

        ''' <summary>
        ''' AddMarketWatch ignores this property and fills the CreatedBy column from UserId instead.
        ''' SetMarketWatchData fills it when loading.
        ''' </summary>
        Public Property CreatedBy() As Integer
            Get
                Return mintCreatedBy
            End Get
            Set(ByVal Value As Integer)
                mintCreatedBy = Value
            End Set
        End Property

        Public Property CreatedAt() As DateTime
            Get
                Return mdtCreatedAt
            End Get
            Set(ByVal Value As DateTime)
                mdtCreatedAt = Value
            End Set
        End Property

        Public Property LastUpdatedBy() As Integer
            Get
                Return mintLastUpdatedBy
            End Get
            Set(ByVal Value As Integer)
                mintLastUpdatedBy = Value
            End Set
        End Property

        Public Property LastUpdatedAt() As DateTime
            Get
                Return mdtLastUpdatedAt
            End Get
            Set(ByVal Value As DateTime)
                mdtLastUpdatedAt = Value
            End Set
        End Property

        Public Property Field1() As Integer
            Get
                Return mintField1
            End Get
            Set(ByVal Value As Integer)
                mintField1 = Value
            End Set
        End Property

        Public Property Field2() As DateTime
            Get
                Return mdtField2
            End Get
            Set(ByVal Value As DateTime)
                mdtField2 = Value
            End Set
        End Property

        Public Property Field3() As String
            Get
                Return mstrField3
            End Get
            Set(ByVal Value As String)
                mstrField3 = Value
            End Set
        End Property

        ''' <summary>
        ''' Only SetMarketWatchData sets this from the database. Add and Edit write their own
        ''' RowState values and never read this property.
        ''' </summary>
        Public Property RowState() As Integer
            Get
                Return mintRowState
            End Get
            Set(ByVal Value As Integer)
                mintRowState = Value
            End Set
        End Property
#End Region

#Region "Shared Methods"
        ''' <summary>
        ''' Inserts one row from pobjMarketWatch. Null arguments leave through Exit Function and
        ''' return the default False. All values are built as SQL literal text by the LocalDbUtility
        ''' helpers before GetInsertQuery joins them with the column names.
        ''' </summary>
        Public Shared Function AddMarketWatch(ByRef pobjConnection As SQLiteConnection, ByRef pobjMarketWatch As MarketWatch) As Boolean
            Dim lintMarketWatchId As Integer
            Dim objCommand As SQLiteCommand
            Dim strQuery As String
            Dim strCols(MWAdd.SIZE) As String
            Dim strValues(MWAdd.SIZE) As String

            If pobjConnection Is Nothing Then Exit Function
            If pobjMarketWatch Is Nothing Then Exit Function

            Try
                strCols(MWAdd.MWID) = f_Id
                strCols(MWAdd.MWUSID) = f_UsId
                strCols(MWAdd.MWName) = f_Name
                strCols(MWAdd.MWSegmentId) = f_SegmentId
                strCols(MWAdd.MWFormat) = f_Format
                strCols(MWAdd.MWNoOfLegs) = f_NoOfLegs
                strCols(MWAdd.MWSortType) = f_SortType
                strCols(MWAdd.MWSortFrequency) = f_SortFrequency
                strCols(MWAdd.MWCreatedBy) = f_CreatedBy
                strCols(MWAdd.MWCreatedAt) = f_CreatedAt
                strCols(MWAdd.MWLastUpdatedBy) = f_LastUpdatedBy
                strCols(MWAdd.MWLastUpdatedAt) = f_LastUpdatedAt
                strCols(MWAdd.MWFIELD1) = f_Field1
                strCols(MWAdd.MWFIELD2) = f_Field2
                strCols(MWAdd.MWFIELD3) = f_Field3
                strCols(MWAdd.MWFIELD4) = f_Field4
                strCols(MWAdd.MWROWSTATE) = f_RowState
                strCols(MWAdd.MWType) = f_Type
                strCols(MWAdd.MWAdmin) = f_Admin

                ' Picks the id. A caller-set Id above zero is kept as-is. Otherwise the id is the
                ' table's current maximum from GetMaxId plus one, so if the highest id is 7 the
                ' new row gets 8.
                If pobjMarketWatch.Id > 0 Then
                    lintMarketWatchId = pobjMarketWatch.Id
                Else
                    lintMarketWatchId = GetMaxId(pobjConnection, "MarketWatch", Constants.MarketWatchBean.f_Id)
                    lintMarketWatchId += 1
                End If
                ' Written back before the insert runs. If ExecuteNonQuery then fails, the object
                ' still holds the id that was tried, and the method returns False.
                pobjMarketWatch.Id = lintMarketWatchId
                strValues(MWAdd.MWID) = GetSQLNumericValue(pobjMarketWatch.Id)
                strValues(MWAdd.MWUSID) = GetSQLNumericValue(pobjMarketWatch.UserId)
                strValues(MWAdd.MWName) = GetSQLStringValue(pobjMarketWatch.Name)
                strValues(MWAdd.MWSegmentId) = GetSQLNumericValue(pobjMarketWatch.SegmentId)
                strValues(MWAdd.MWFormat) = GetSQLNumericValue(pobjMarketWatch.Format)
                strValues(MWAdd.MWNoOfLegs) = GetSQLNumericValue(pobjMarketWatch.NoOfLegs)
                strValues(MWAdd.MWSortType) = GetSQLNumericValue(pobjMarketWatch.SortType)
                strValues(MWAdd.MWSortFrequency) = GetSQLNumericValue(pobjMarketWatch.SortFrequency)
                ' The creator column takes UserId rather than the CreatedBy property.
                strValues(MWAdd.MWCreatedBy) = GetSQLNumericValue(pobjMarketWatch.UserId)
                ' Field1 to Field3 are read through their backing fields and Field4 through its
                ' property. Both give the same values.
                strValues(MWAdd.MWFIELD1) = GetSQLNumericValue(pobjMarketWatch.mintField1)
                strValues(MWAdd.MWFIELD2) = GetSQLDateValue(pobjMarketWatch.mdtField2)
                strValues(MWAdd.MWFIELD3) = GetSQLStringValue(pobjMarketWatch.mstrField3)
                strValues(MWAdd.MWFIELD4) = GetSQLStringValue(pobjMarketWatch.Field4)
                strValues(MWAdd.MWType) = GetSQLStringValue(pobjMarketWatch.Type)
                strValues(MWAdd.MWAdmin) = GetSQLStringValue(pobjMarketWatch.Admin)
                ' The creation time always comes from the local clock at insert, and the CreatedAt
                ' property is ignored.
                strValues(MWAdd.MWCreatedAt) = GetSQLDateValue(Now)
                ' Both update columns are built from a Nothing string and not from the object, so
                ' LastUpdatedBy and LastUpdatedAt set by the caller never reach a new row.
                strValues(MWAdd.MWLastUpdatedBy) = GetSQLNumericValue(CStr(Nothing))
                strValues(MWAdd.MWLastUpdatedAt) = GetSQLDateValue(CStr(Nothing))
                ' A new row starts at RowState 1, which puts it inside the readers' RowState > 0
                ' filter.
                strValues(MWAdd.MWROWSTATE) = GetSQLNumericValue("1")

                objCommand = pobjConnection.CreateCommand
                ' MWAdd.MWAdmin is passed as the last array index to use. It must stay the highest
                ' filled slot, or trailing columns would be dropped from the statement.
                strQuery = GetInsertQuery("MarketWatch", strCols, strValues, MWAdd.MWAdmin, True)
                objCommand.CommandText = strQuery
                ' The count of affected rows is not checked. Any exception from here on is caught
                ' and turned into a False return.
                objCommand.ExecuteNonQuery()

                Return True

            Catch objExp As Exception
                Return False
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Rewrites an existing row from pobjMarketWatch. Id is passed to GetUpdateQuery together
        ''' with MWEdit.MWID, UsId and the creation columns are left out, and the method returns
        ''' True once the statement runs, even when no row matched.
        ''' </summary>
        Public Shared Function EditMarketWatch(ByRef pobjConnection As SQLiteConnection, ByRef pobjMarketWatch As MarketWatch) As Boolean
            Dim objCommand As SQLiteCommand
            Dim strQuery As String
            Dim strCols(MWEdit.SIZE) As String
            Dim strValues(MWEdit.SIZE) As String

            If pobjConnection Is Nothing Then Exit Function
            If pobjMarketWatch Is Nothing Then Exit Function

            Try
                objCommand = pobjConnection.CreateCommand

                strCols(MWEdit.MWID) = f_Id
                strCols(MWEdit.MWName) = f_Name
                strCols(MWEdit.MWSegmentId) = f_SegmentId
                strCols(MWEdit.MWFormat) = f_Format
                strCols(MWEdit.MWNoOfLegs) = f_NoOfLegs
                strCols(MWEdit.MWSortType) = f_SortType
                strCols(MWEdit.MWSortFrequency) = f_SortFrequency
                strCols(MWEdit.MWLastUpdatedBy) = f_LastUpdatedBy
                strCols(MWEdit.MWLastUpdatedAt) = f_LastUpdatedAt
                strCols(MWEdit.MWFIELD1) = f_Field1
                strCols(MWEdit.MWFIELD2) = f_Field2
                strCols(MWEdit.MWFIELD3) = f_Field3
                strCols(MWEdit.MWFIELD4) = f_Field4
                strCols(MWEdit.MWROWSTATE) = f_RowState
                strCols(MWEdit.MWType) = f_Type
                strCols(MWEdit.MWAdmin) = f_Admin

                strValues(MWEdit.MWID) = GetSQLNumericValue(pobjMarketWatch.Id)
                strValues(MWEdit.MWName) = GetSQLStringValue(pobjMarketWatch.Name)
                strValues(MWEdit.MWSegmentId) = GetSQLNumericValue(pobjMarketWatch.SegmentId)
                strValues(MWEdit.MWFormat) = GetSQLNumericValue(pobjMarketWatch.Format)
                strValues(MWEdit.MWNoOfLegs) = GetSQLNumericValue(pobjMarketWatch.NoOfLegs)
                strValues(MWEdit.MWSortType) = GetSQLNumericValue(pobjMarketWatch.SortType)
                strValues(MWEdit.MWSortFrequency) = GetSQLNumericValue(pobjMarketWatch.SortFrequency)
                ' The updater column takes UserId, and the LastUpdatedBy property is ignored, as
                ' CreatedBy is in AddMarketWatch.
                strValues(MWEdit.MWLastUpdatedBy) = GetSQLNumericValue(pobjMarketWatch.UserId)
                ' The update time always comes from the local clock at the moment of the edit.
                strValues(MWEdit.MWLastUpdatedAt) = GetSQLDateValue(Now)
                strValues(MWEdit.MWFIELD1) = GetSQLNumericValue(pobjMarketWatch.mintField1)
                strValues(MWEdit.MWFIELD2) = GetSQLDateValue(pobjMarketWatch.mdtField2)
                strValues(MWEdit.MWFIELD3) = GetSQLStringValue(pobjMarketWatch.mstrField3)
                strValues(MWEdit.MWFIELD4) = GetSQLStringValue(pobjMarketWatch.Field4)
                ' Not wrapped as a literal, so the database computes it from the stored value. A
                ' row at RowState 3 becomes 4. Each successful edit raises the counter, which
                ' keeps an active row visible to the readers.
                strValues(MWEdit.MWROWSTATE) = f_RowState & " + 1"
                strValues(MWEdit.MWType) = GetSQLStringValue(pobjMarketWatch.Type)
                strValues(MWEdit.MWAdmin) = GetSQLStringValue(pobjMarketWatch.Admin)

                strQuery = GetUpdateQuery("MarketWatch", strCols, strValues, MWEdit.MWID, MWEdit.MWAdmin, True)
                objCommand.CommandText = strQuery

                objCommand.ExecuteNonQuery()

                Return True
            Catch objExp As Exception
                Return False
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Removes the row with this id. It does not set RowState to zero. An id of zero or below
        ''' returns False without touching the database, and a missing id still returns True because
        ''' the affected count is ignored.
        ''' </summary>
        Public Shared Function DeleteMarketWatch(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatch As Integer) As Boolean
            Dim objCommand As SQLiteCommand
            Dim strQuery As String

            If pobjConnection Is Nothing Then Exit Function
            If pintMarketWatch <= 0 Then Exit Function

            Try
                objCommand = pobjConnection.CreateCommand

                ' The id is an Integer, so only its digits go into the statement text.
                strQuery = "DELETE FROM MarketWatch WHERE " & f_Id & " = " & pintMarketWatch
                objCommand.CommandText = strQuery

                objCommand.ExecuteNonQuery()

                Return True
            Catch objExp As Exception
                Return False
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Loads every active market watch into a new collection. The default of -1, or any value
        ''' of zero or below, turns off the user filter. It returns an empty collection when no row
        ''' matches and Nothing when the query throws.
        ''' </summary>
        Public Shared Function GetMarketWatches(ByRef pobjConnection As SQLiteConnection, Optional ByVal plngUserId As Long = -1) As MarketWatchCollection
            Dim objMarketWatch As MarketWatch
            Dim objColSystem As MarketWatchCollection
            Dim objCommand As SQLiteCommand
            Dim objReader As SQLiteDataReader
            Dim strSQL As String = ""

            If pobjConnection Is Nothing Then Exit Function

            Try
                objCommand = pobjConnection.CreateCommand
                ' Skips rows with RowState at zero or below and rows named DEFAULT. SQLite LIKE
                ' without wildcards is a whole-value match that ignores ASCII case, so a row named
                ' default is also skipped.
                strSQL = "SELECT * FROM MarketWatch WHERE " & Constants.MarketWatchBean.f_RowState & " > 0  " & _
                         " AND " & Constants.MarketWatchBean.f_Name & " Not Like 'DEFAULT' "
                ' The user filter is only added when a positive id is given.
                If plngUserId > 0 Then strSQL &= " AND " & Constants.MarketWatchBean.f_UsId & " = " & plngUserId
                objCommand.CommandText = strSQL
                objReader = objCommand.ExecuteReader
                If Not objReader Is Nothing Then
                    ' Created only after the reader is obtained, so a failed ExecuteReader leaves
                    ' the result as Nothing.
                    objColSystem = New MarketWatchCollection
                    Do While objReader.Read
                        objMarketWatch = New MarketWatch
                        ' Each row gets a fresh object, so SetMarketWatchData's defaults for null
                        ' columns start from the constructor values.
                        SetMarketWatchData(objReader, objMarketWatch)
                        objColSystem.Add(objMarketWatch)
                    Loop
                End If
                ' The Finally block still runs after this Return and closes the reader before the
                ' caller gets the collection.
                Return objColSystem
            Catch objExp As Exception
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
                If Not objReader Is Nothing Then
                    ' Reads through any rows left unread before the reader is closed. After a full
                    ' pass in the loop above, no rows remain.
                    Do While objReader.Read
                    Loop
                    objReader.Close()
                    objReader = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Loads one active row by id. It returns Nothing if the id is missing, the row's RowState
        ''' is zero or below, or the query fails. Unlike GetMarketWatches, it does not skip rows
        ''' named DEFAULT.
        ''' </summary>
        Public Shared Function GetMarketWatch(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer) As MarketWatch
            Dim objMarketWatch As MarketWatch
            Dim objCommand As SQLiteCommand
            Dim objReader As SQLiteDataReader
            Dim strSQL As String = ""

            If pobjConnection Is Nothing Then Exit Function

            Try
                objCommand = pobjConnection.CreateCommand
                strSQL = "SELECT * FROM MarketWatch WHERE " & Constants.MarketWatchBean.f_RowState & " > 0 "
                strSQL &= " AND " & Constants.MarketWatchBean.f_Id & " = " & pintMarketWatchId
                objCommand.CommandText = strSQL
                objReader = objCommand.ExecuteReader
                If Not objReader Is Nothing Then
                    ' Only the first row is used. Any further rows with the same id are drained
                    ' and discarded in Finally.
                    If objReader.Read Then
                        objMarketWatch = New MarketWatch
                        SetMarketWatchData(objReader, objMarketWatch)
                    End If
                End If
            Catch objExp As Exception
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
                If Not objReader Is Nothing Then
                    Do While objReader.Read
                    Loop
                    objReader.Close()
                    objReader = Nothing
                End If
            End Try
            ' Returned after the Try block, so an exception partway through SetMarketWatchData can
            ' hand back an object whose fields are only partly filled.
            Return objMarketWatch
        End Function

        ''' <summary>
        ''' Copies the current reader row into pobjMarketWatch. GetStringValue results are converted
        ''' implicitly to the Integer and DateTime targets. Id, UsId, Name, SegmentId, Format,
        ''' CreatedBy, CreatedAt and RowState are converted without a DBNull check. For the guarded
        ''' columns, a null keeps the object's existing value, such as NoOfLegs staying 1.
        ''' </summary>
        Private Shared Sub SetMarketWatchData(ByRef pobjReader As SQLiteDataReader, ByRef pobjMarketWatch As MarketWatch)
            ' ByRef lets a newly created object flow back to the caller. The callers shown always
            ' pass a fresh object.
            If pobjMarketWatch Is Nothing Then pobjMarketWatch = New MarketWatch
            pobjMarketWatch.Id = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_Id))
            pobjMarketWatch.UserId = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_UsId))
            pobjMarketWatch.Name = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_Name))
            pobjMarketWatch.SegmentId = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_SegmentId))
            pobjMarketWatch.Format = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_Format))
            If Not pobjReader.Item(Constants.MarketWatchBean.f_NoOfLegs) Is DBNull.Value Then pobjMarketWatch.NoOfLegs = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_NoOfLegs))
            If Not pobjReader.Item(Constants.MarketWatchBean.f_SortType) Is DBNull.Value Then pobjMarketWatch.SortType = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_SortType))
            If Not pobjReader.Item(Constants.MarketWatchBean.f_SortFrequency) Is DBNull.Value Then pobjMarketWatch.SortFrequency = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_SortFrequency))
            If Not pobjReader.Item(Constants.MarketWatchBean.f_Field4) Is DBNull.Value Then pobjMarketWatch.Field4 = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_Field4))
            If Not pobjReader.Item(Constants.MarketWatchBean.f_Type) Is DBNull.Value Then pobjMarketWatch.Type = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_Type))
            If Not pobjReader.Item(Constants.MarketWatchBean.f_Admin) Is DBNull.Value Then pobjMarketWatch.Admin = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_Admin))
            ' Audit, spare and RowState values go straight into the backing fields. This has the
            ' same effect as using the public properties.
            pobjMarketWatch.mintCreatedBy = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_CreatedBy))
            pobjMarketWatch.mdtCreatedAt = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_CreatedAt))
            If Not pobjReader.Item(Constants.MarketWatchBean.f_LastUpdatedBy) Is DBNull.Value Then pobjMarketWatch.mintLastUpdatedBy = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_LastUpdatedBy))
            If Not pobjReader.Item(Constants.MarketWatchBean.f_LastUpdatedAt) Is DBNull.Value Then pobjMarketWatch.mdtLastUpdatedAt = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_LastUpdatedAt))
            If Not pobjReader.Item(Constants.MarketWatchBean.f_Field1) Is DBNull.Value Then pobjMarketWatch.mintField1 = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_Field1))
            If Not pobjReader.Item(Constants.MarketWatchBean.f_Field2) Is DBNull.Value Then pobjMarketWatch.mdtField2 = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_Field2))
            If Not pobjReader.Item(Constants.MarketWatchBean.f_Field3) Is DBNull.Value Then pobjMarketWatch.mstrField3 = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_Field3))
            pobjMarketWatch.mintRowState = GetStringValue(pobjReader.Item(Constants.MarketWatchBean.f_RowState))
        End Sub
#End Region

    End Class

#Region "Collection Class"
    ''' <summary>
    ''' Holds loaded MarketWatch objects in insertion order. Ids are not checked for uniqueness, so
    ''' lookups by id act on the first match.
    ''' </summary>
    Public Class MarketWatchCollection
        Inherits CollectionBase

        ''' <summary>
        ''' The default indexer takes an Id, not a position. For example, coll(5) scans from the
        ''' start and returns the first item whose Id is 5, or Nothing if there is none.
        ''' </summary>
        Default Public ReadOnly Property MarketWatch(ByVal pintMarketWatchId As Integer) As MarketWatch
            Get
                Dim lintIndex As Integer
                Dim objMarketWatch As MarketWatch
                If List.Count > 0 Then
                    For lintIndex = 0 To List.Count - 1
                        objMarketWatch = CType(List(lintIndex), MarketWatch)
                        If pintMarketWatchId = objMarketWatch.Id Then
                            Return objMarketWatch
                        End If
                    Next
                End If
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' MarketWatch does not override Equals, so this matches the same object instance only,
        ''' never another object with equal field values.
        ''' </summary>
        Public Function Contains(ByVal pobjMarketWatch As MarketWatch) As Boolean
            Return List.Contains(pobjMarketWatch)
        End Function

        Public Function Contains(ByVal pintMarketWatchId As Integer) As Boolean
            Dim lintIndex As Integer
            Dim objMarketWatch As MarketWatch
            If List.Count > 0 Then
                For lintIndex = 0 To List.Count - 1
                    objMarketWatch = CType(List(lintIndex), MarketWatch)
                    If pintMarketWatchId = objMarketWatch.Id Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Function

        ''' <summary>
        ''' Compares Name with the VB = operator, so the project's Option Compare setting decides
        ''' whether case matters.
        ''' </summary>
        Public Function Contains(ByVal pstrMarketWatchName As String) As Boolean
            Dim lintIndex As Integer
            Dim objMarketWatch As MarketWatch
            If List.Count > 0 Then
                For lintIndex = 0 To List.Count - 1
                    objMarketWatch = CType(List(lintIndex), MarketWatch)
                    If pstrMarketWatchName = objMarketWatch.Name Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Function

        ''' <summary>
        ''' IList.Add returns the new index, which is never negative on success, so this returns
        ''' True. Duplicates are accepted.
        ''' </summary>
        Public Function Add(ByVal pobjMarketWatch As MarketWatch) As Boolean
            Return List.Add(pobjMarketWatch) >= 0
        End Function

        Public Sub Remove(ByVal pobjMarketWatch As MarketWatch)
            List.Remove(pobjMarketWatch)
        End Sub

        ''' <summary>
        ''' Removes only the first item with the given Id.
        ''' </summary>
        Public Sub Remove(ByVal pintMarketWatchId As Integer)
            Dim lintIndex As Integer
            Dim objMarketWatch As MarketWatch
            If List.Count > 0 Then
                For lintIndex = 0 To List.Count - 1
                    objMarketWatch = CType(List(lintIndex), MarketWatch)
                    If pintMarketWatchId = objMarketWatch.Id Then
                        List.Remove(objMarketWatch)
                        ' Leaving the loop right after the removal matters, because the upper
                        ' bound was fixed at the start and the list is now one item shorter.
                        ' Continuing could index past its end.
                        Exit For
                    End If
                Next
            End If
        End Sub
    End Class
#End Region

End Namespace

Namespace LDB
    ''' <summary>
    ''' Array slot numbers for formula master columns, built on the same pattern as MWAdd. Numbering
    ''' starts at 1, so slot 0 is unused, and SIZE equals RowState (8), so Dim x(SIZE) gives indices
    ''' 0 to 8.
    ''' </summary>
    Enum FormulaMaster
        ID = 1
        BackOfficeId
        FormulaName
        Formula
        NoOfLegs
        CreatedBy
        CreatedAt
        RowState
        SIZE = FormulaMaster.RowState
    End Enum

    ''' <summary>
    ''' Edit-side slots with 7 used positions. CreatedBy and CreatedAt are absent and LastUpdatedBy
    ''' is added, as MWEdit does for market watches.
    ''' </summary>
    Enum EditFormulaMaster
        Id = 1
        BackOfficeId
        FormulaName
        Formula
        NoOfLegs
        LastUpdatedBy
        RowState
        SIZE = EditFormulaMaster.RowState
    End Enum
End Namespace
