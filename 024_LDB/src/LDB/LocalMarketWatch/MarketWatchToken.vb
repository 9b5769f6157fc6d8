' Stores and loads the rows of a market watch list in the SQLite MarketWatchTokens table, one
' instance per row. AddToken and EditToken fill parallel field and value arrays, indexed by the
' MWTAdd or MWTEdit enum, and hand them to the shared query builders. The delete and row-moving
' methods build their WHERE clauses by joining strings directly. AddTokens and EditTokens loop
' over a collection and fold each per-token result into one Boolean, while GetTokens reads a
' list's live rows in row order and fills each instance through SetTokenData. Every method works
' on the caller's connection and none opens or closes it; the public ones catch their own
' exceptions and answer False or an incomplete result instead of throwing.
Imports Finisar.SQLite
Imports Utilities.LocalDbUtility
Imports Constants

Namespace LDB.LocalMarketWatch
''' <summary>
''' One stored row of a market watch list: one token at a row position, with its leg, exchange,
''' segment and separate NORVEVO and BSE tokens. The shared methods read and write the MarketWatchTokens
''' table through the connection they are given.
''' </summary>
Public Class MarketWatchToken
#Region "Member Variables"
    ''' <summary>
    ''' Backing fields for the stored columns. The created, last-updated and four Field values have
    ''' no property. AddToken and EditToken write them from whatever the instance holds, and
    ''' SetTokenData does not read them back, so on a loaded token they keep their type defaults.
    ''' </summary>
    Private mintId As Integer
    ''' <summary>
    ''' Links the token to its list; the list-wide reads and deletes filter on the column written
    ''' from it.
    ''' </summary>
    Private mintMarketWatchId As Integer
    Private mintRowNumber As Integer
    Private mintLegId As Integer
    Private mintExchangeId As Integer
    Private mintSegmentId As Integer
    Private mintToken As Integer
    Private mintNorvevoToken As Integer
    Private mintBseToken As Integer
    Private mintCreatedBy As Integer
    Private mdtCreatedAt As Date
    Private mintLastUpdatedBy As Integer
    Private mdtLastUpdatedAt As Date
    Private mintField1 As Integer
    Private mdtField2 As Date
    Private mstrField3 As String
    Private mstrField4 As String
    ''' <summary>
    ''' Read through the RowState property, but the stored column is not taken from it: AddToken
    ''' writes 1 and EditToken writes an increment expression.
    ''' </summary>
    Private mintRowState As Integer
#End Region

#Region "Enum"
    ''' <summary>
    ''' Slot numbers for the field and value arrays in AddToken. Slot 0 is left empty, and a field
    ''' name and its value must share the same slot.
    ''' </summary>
    Enum MWTAdd
        MWTID = 1
        MWTMWID = 2
        MWTRowNo = 3
        MWTLegId = 4
        MWTEXID = 5
        MWTSegmentId = 6
        MWTToken = 7
        MWNSEToken = 8
        MWBSEToken = 9
        MWTCreatedBy = 10
        MWTCreatedAt = 11
        MWTLastUpdatedBy = 12
        MWTLastUpdatedAt = 13
        MWTFIELD1 = 14
        MWTFIELD2 = 15
        MWTFIELD3 = 16
        MWTFIELD4 = 17
        MWTROWSTATE = 18
        ''' <summary>
        ''' Equal to the last slot, so an array declared with SIZE as its upper bound runs from 0 to
        ''' 18 and holds every named slot.
        ''' </summary>
        SIZE = 18
    End Enum

    ''' <summary>
    ''' Slot numbers for EditToken. CreatedBy and CreatedAt are left out, so the slots after
    ''' MWBSEToken shift down by two: LastUpdatedBy is 10 here against 12 in MWTAdd.
    ''' </summary>
    Enum MWTEdit
        MWTID = 1
        MWTMWID = 2
        MWTRowNo = 3
        MWTLegId = 4
        MWTEXID = 5
        MWTSegmentId = 6
        MWTToken = 7
        MWNSEToken = 8
        MWBSEToken = 9
        MWTLastUpdatedBy = 10
        MWTLastUpdatedAt = 11
        MWTFIELD1 = 12
        MWTFIELD2 = 13
        MWTFIELD3 = 14
        MWTFIELD4 = 15
        MWTROWSTATE = 16
        ''' <summary>
        ''' Again equal to the last slot, MWTROWSTATE, so the edit arrays run from 0 to 16.
        ''' </summary>
        SIZE = 16
    End Enum
#End Region


#Region "Public Properties"
    ''' <summary>
    ''' EditTokens treats an Id of 0 or less as not yet stored. AddToken replaces it with a new Id
    ''' on success and puts the old value back on failure.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return Me.mintId
        End Get
        Set(ByVal Value As Integer)
            Me.mintId = Value
        End Set
    End Property

    Public Property MarketWatchId() As Integer
        Get
            Return Me.mintMarketWatchId
        End Get
        Set(ByVal Value As Integer)
            Me.mintMarketWatchId = Value
        End Set
    End Property

    ''' <summary>
    ''' Position of the row within its list. GetTokens sorts by it, and DeleteRow and UpdateRow
    ''' select rows by it together with the list Id.
    ''' </summary>
    Public Property RowNumber() As Integer
        Get
            Return Me.mintRowNumber
        End Get
        Set(ByVal Value As Integer)
            Me.mintRowNumber = Value
        End Set
    End Property

    Public Property LegId() As Integer
        Get
            Return Me.mintLegId
        End Get
        Set(ByVal Value As Integer)
            Me.mintLegId = Value
        End Set
    End Property

    Public Property ExchangeId() As Integer
        Get
            Return Me.mintExchangeId
        End Get
        Set(ByVal Value As Integer)
            Me.mintExchangeId = Value
        End Set
    End Property

    Public Property SegmentId() As Integer
        Get
            Return Me.mintSegmentId
        End Get
        Set(ByVal Value As Integer)
            Me.mintSegmentId = Value
        End Set
    End Property

    Public Property Token() As Integer
        Get
            Return Me.mintToken
        End Get
        Set(ByVal Value As Integer)
            Me.mintToken = Value
        End Set
    End Property

    ''' <summary>
    ''' Only set by the caller; SetTokenData does not fill it, so a loaded token reads 0 here.
    ''' </summary>
    Public Property RowState() As Integer
        Get
            Return Me.mintRowState
        End Get
        Set(ByVal Value As Integer)
            Me.mintRowState = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by the Norvevo token field, which AddToken and EditToken store in the
    ''' f_MwNorvevoToken column.
    ''' </summary>
    Public Property NSETOKEN() As Integer
        Get
            Return Me.mintNorvevoToken
        End Get
        Set(ByVal Value As Integer)
            Me.mintNorvevoToken = Value
        End Set
    End Property

    Public Property BSETOKEN() As Integer
        Get
            Return Me.mintBseToken
        End Get
        Set(ByVal Value As Integer)
            Me.mintBseToken = Value
        End Set
    End Property

#End Region


#Region "Public Methods"
    ''' <summary>
    ''' An AddToken that returns False does not stop the loop, but makes the result False. True
    ''' means every token was inserted. A Nothing connection or collection returns False.
    ''' </summary>
    Public Shared Function AddTokens(ByRef pobjConnection As SQLiteConnection, ByRef pobjTokens As MarketWatchTokensCollection) As Boolean
        ' Both checks run, since And does not short-circuit. When either argument is Nothing the
        ' function ends without a Return and gives False, the Boolean default.
        If Not pobjConnection Is Nothing And Not pobjTokens Is Nothing Then
            Dim mblnResult As Boolean = True
            Try
                ' Each AddToken reads the current maximum Id after the previous insert, so Ids
                ' rise in turn: with a maximum of 41 and three tokens, they get 42, 43 and 44. A
                ' failed insert restores that token's Id, and the next token reuses the same
                ' number.
                For Each mobjToken As MarketWatchToken In pobjTokens
                    If Not MarketWatchToken.AddToken(pobjConnection, mobjToken) Then mblnResult = False
                Next
                Return mblnResult
            Catch ex As Exception
                Return False
            Finally

            End Try
        End If
    End Function

    Public Shared Function AddToken(ByRef pobjConnection As SQLiteConnection, ByRef pobjToken As MarketWatchToken) As Boolean
        If Not pobjConnection Is Nothing And Not pobjToken Is Nothing Then
            Dim mobjCommand As SQLiteCommand
            ' Upper bound SIZE gives slots 0 to 18; slot 0 is never filled.
            Dim marrFields(MWTAdd.SIZE) As String
            Dim marrValues(MWTAdd.SIZE) As String
            Dim mstrQuery As String
            Dim mintNewId As Integer
            Dim mintOldId As Integer
            Try
                mobjCommand = pobjConnection.CreateCommand
                ' Each column name set here pairs with the value filled below at the same slot, so
                ' the two arrays must be changed together.
                marrFields(MWTAdd.MWTID) = MarketWatchTokenBean.f_Id
                marrFields(MWTAdd.MWTMWID) = MarketWatchTokenBean.f_MwId
                marrFields(MWTAdd.MWTRowNo) = MarketWatchTokenBean.f_RowNo
                marrFields(MWTAdd.MWTLegId) = MarketWatchTokenBean.f_LegId
                marrFields(MWTAdd.MWTEXID) = MarketWatchTokenBean.f_ExId
                marrFields(MWTAdd.MWTSegmentId) = MarketWatchTokenBean.f_SegmentId
                marrFields(MWTAdd.MWTToken) = MarketWatchTokenBean.f_Token
                marrFields(MWTAdd.MWNSEToken) = MarketWatchTokenBean.f_MwNorvevoToken
                marrFields(MWTAdd.MWBSEToken) = MarketWatchTokenBean.f_MwBseToken
                marrFields(MWTAdd.MWTCreatedBy) = MarketWatchTokenBean.f_CreatedBy
                marrFields(MWTAdd.MWTCreatedAt) = MarketWatchTokenBean.f_CreatedAt
                marrFields(MWTAdd.MWTLastUpdatedBy) = MarketWatchTokenBean.f_LastUpdatedBy
                marrFields(MWTAdd.MWTLastUpdatedAt) = MarketWatchTokenBean.f_LastUpdatedAt
                marrFields(MWTAdd.MWTFIELD1) = MarketWatchTokenBean.f_Field1
                marrFields(MWTAdd.MWTFIELD2) = MarketWatchTokenBean.f_Field2
                marrFields(MWTAdd.MWTFIELD3) = MarketWatchTokenBean.f_Field3
                marrFields(MWTAdd.MWTFIELD4) = MarketWatchTokenBean.f_Field4
                marrFields(MWTAdd.MWTROWSTATE) = MarketWatchTokenBean.f_RowState

                ' The new Id is the table's highest Id plus one. For example, if the highest Id is
                ' 41, the token gets 42. The Id is set on the token before the insert runs, and put
                ' back if the insert then fails.
                mintOldId = pobjToken.Id
                mintNewId = GetMaxId(pobjConnection, "MarketWatchTokens", MarketWatchTokenBean.f_Id) + 1
                pobjToken.Id = mintNewId

                ' The value is read back from the property just set, so the stored row and the
                ' instance carry the same new Id.
                marrValues(MWTAdd.MWTID) = GetSQLNumericValue(pobjToken.Id)
                marrValues(MWTAdd.MWTMWID) = GetSQLNumericValue(pobjToken.mintMarketWatchId)
                marrValues(MWTAdd.MWTRowNo) = GetSQLNumericValue(pobjToken.mintRowNumber)
                marrValues(MWTAdd.MWTLegId) = GetSQLNumericValue(pobjToken.LegId)
                marrValues(MWTAdd.MWTEXID) = GetSQLNumericValue(pobjToken.ExchangeId)
                marrValues(MWTAdd.MWTSegmentId) = GetSQLNumericValue(pobjToken.SegmentId)
                marrValues(MWTAdd.MWTToken) = GetSQLNumericValue(pobjToken.Token)
                marrValues(MWTAdd.MWNSEToken) = GetSQLNumericValue(pobjToken.mintNorvevoToken)
                marrValues(MWTAdd.MWBSEToken) = GetSQLNumericValue(pobjToken.mintBseToken)
                marrValues(MWTAdd.MWTCreatedBy) = GetSQLNumericValue(pobjToken.mintCreatedBy)
                ' Date columns go through GetSQLDateValue and the two Field strings through
                ' GetSQLStringValue; every other slot is numeric.
                marrValues(MWTAdd.MWTCreatedAt) = GetSQLDateValue(pobjToken.mdtCreatedAt)
                marrValues(MWTAdd.MWTLastUpdatedBy) = GetSQLNumericValue(pobjToken.mintLastUpdatedBy)
                marrValues(MWTAdd.MWTLastUpdatedAt) = GetSQLDateValue(pobjToken.mdtLastUpdatedAt)
                marrValues(MWTAdd.MWTFIELD1) = GetSQLNumericValue(pobjToken.mintField1)
                marrValues(MWTAdd.MWTFIELD2) = GetSQLDateValue(pobjToken.mdtField2)
                marrValues(MWTAdd.MWTFIELD3) = GetSQLStringValue(pobjToken.mstrField3)
                marrValues(MWTAdd.MWTFIELD4) = GetSQLStringValue(pobjToken.mstrField4)
                ' A new row always gets row state 1, whatever RowState holds, which keeps it above
                ' the 0 that GetTokens filters on.
                marrValues(MWTAdd.MWTROWSTATE) = "1"

                mstrQuery = GetInsertQuery("MarketWatchTokens", marrFields, marrValues, MWTAdd.MWTROWSTATE, True)
                mobjCommand.CommandText = mstrQuery

                mobjCommand.ExecuteNonQuery()

                Return True
            Catch ex As Exception
                ' Undoes the Id set before the insert, so a failed token still reads as unstored
                ' and a later EditTokens call tries to insert it again.
                pobjToken.Id = mintOldId
                Return False
            Finally
                ' Only drops the local reference to the command.
                If Not mobjCommand Is Nothing Then
                    mobjCommand = Nothing
                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' An Id of 0 or less means the token has not been stored yet, so it is inserted. Otherwise its
    ''' row is updated. AddToken writes the new Id back, so running this again on the same
    ''' collection updates those rows instead of inserting them twice. As in AddTokens, a call that
    ''' returns False makes the result False.
    ''' </summary>
    Public Shared Function EditTokens(ByRef pobjConnection As SQLiteConnection, ByRef pobjTokens As MarketWatchTokensCollection) As Boolean
        If Not pobjConnection Is Nothing And Not pobjTokens Is Nothing Then
            Dim mblnResult As Boolean = True
            Try
                For Each mobjToken As MarketWatchToken In pobjTokens
                    If mobjToken.Id <= 0 Then
                        If Not MarketWatchToken.AddToken(pobjConnection, mobjToken) Then mblnResult = False
                    Else
                        If Not MarketWatchToken.EditToken(pobjConnection, mobjToken) Then mblnResult = False
                    End If
                Next
                Return mblnResult
            Catch ex As Exception
                Return False
            Finally
            End Try
        End If
    End Function

    ''' <summary>
    ''' Private, and reached in the shown code only through EditTokens, which sends it tokens whose
    ''' Id is above 0. A Nothing argument gives False without a query.
    ''' </summary>
    Private Shared Function EditToken(ByRef pobjConnection As SQLiteConnection, ByRef pobjToken As MarketWatchToken) As Boolean
        If Not pobjConnection Is Nothing And Not pobjToken Is Nothing Then
            Dim mobjCommand As SQLiteCommand
            ' Upper bound 16 gives slots 0 to 16. CreatedBy and CreatedAt are not in the arrays,
            ' so the update is built without those columns.
            Dim marrFields(MWTEdit.SIZE) As String
            Dim marrValues(MWTEdit.SIZE) As String
            Dim mstrQuery As String

            Try
                mobjCommand = pobjConnection.CreateCommand
                marrFields(MWTEdit.MWTID) = MarketWatchTokenBean.f_Id
                marrFields(MWTEdit.MWTMWID) = MarketWatchTokenBean.f_MwId
                marrFields(MWTEdit.MWTRowNo) = MarketWatchTokenBean.f_RowNo
                marrFields(MWTEdit.MWTLegId) = MarketWatchTokenBean.f_LegId
                marrFields(MWTEdit.MWTEXID) = MarketWatchTokenBean.f_ExId
                marrFields(MWTEdit.MWTSegmentId) = MarketWatchTokenBean.f_SegmentId
                marrFields(MWTEdit.MWTToken) = MarketWatchTokenBean.f_Token
                marrFields(MWTEdit.MWNSEToken) = MarketWatchTokenBean.f_MwNorvevoToken
                marrFields(MWTEdit.MWBSEToken) = MarketWatchTokenBean.f_MwBseToken
                marrFields(MWTEdit.MWTLastUpdatedBy) = MarketWatchTokenBean.f_LastUpdatedBy
                marrFields(MWTEdit.MWTLastUpdatedAt) = MarketWatchTokenBean.f_LastUpdatedAt
                marrFields(MWTEdit.MWTFIELD1) = MarketWatchTokenBean.f_Field1
                marrFields(MWTEdit.MWTFIELD2) = MarketWatchTokenBean.f_Field2
                marrFields(MWTEdit.MWTFIELD3) = MarketWatchTokenBean.f_Field3
                marrFields(MWTEdit.MWTFIELD4) = MarketWatchTokenBean.f_Field4
                marrFields(MWTEdit.MWTROWSTATE) = MarketWatchTokenBean.f_RowState

                marrValues(MWTEdit.MWTID) = GetSQLNumericValue(pobjToken.Id)
                marrValues(MWTEdit.MWTMWID) = GetSQLNumericValue(pobjToken.mintMarketWatchId)
                marrValues(MWTEdit.MWTRowNo) = GetSQLNumericValue(pobjToken.mintRowNumber)
                marrValues(MWTEdit.MWTLegId) = GetSQLNumericValue(pobjToken.LegId)
                marrValues(MWTEdit.MWTEXID) = GetSQLNumericValue(pobjToken.ExchangeId)
                marrValues(MWTEdit.MWTSegmentId) = GetSQLNumericValue(pobjToken.SegmentId)
                marrValues(MWTEdit.MWTToken) = GetSQLNumericValue(pobjToken.Token)
                marrValues(MWTEdit.MWNSEToken) = GetSQLNumericValue(pobjToken.mintNorvevoToken)
                marrValues(MWTEdit.MWBSEToken) = GetSQLNumericValue(pobjToken.mintBseToken)
                marrValues(MWTEdit.MWTLastUpdatedBy) = GetSQLNumericValue(pobjToken.mintLastUpdatedBy)
                marrValues(MWTEdit.MWTLastUpdatedAt) = GetSQLDateValue(pobjToken.mdtLastUpdatedAt)
                marrValues(MWTEdit.MWTFIELD1) = GetSQLNumericValue(pobjToken.mintField1)
                marrValues(MWTEdit.MWTFIELD2) = GetSQLDateValue(pobjToken.mdtField2)
                marrValues(MWTEdit.MWTFIELD3) = GetSQLStringValue(pobjToken.mstrField3)
                marrValues(MWTEdit.MWTFIELD4) = GetSQLStringValue(pobjToken.mstrField4)
                ' A SQL expression instead of a literal: the column name plus one, so each edit
                ' raises the stored row state by one. A row inserted with 1 holds 2 after its
                ' first edit and 3 after its second.
                marrValues(MWTEdit.MWTROWSTATE) = MarketWatchTokenBean.f_RowState & " + 1 "

                mstrQuery = GetUpdateQuery("MarketWatchTokens", marrFields, marrValues, MWTEdit.MWTID, MWTEdit.MWTROWSTATE, True)
                mobjCommand.CommandText = mstrQuery

                mobjCommand.ExecuteNonQuery()

                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not mobjCommand Is Nothing Then
                    mobjCommand = Nothing
                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' Removes every row of one list, whatever its row state or row number. A list Id of 0 or less,
    ''' or a Nothing connection, skips the query and gives False. True means the statement ran, even
    ''' if no row matched.
    ''' </summary>
    Public Shared Function DeleteTokens(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer) As Boolean
        If Not pobjConnection Is Nothing And pintMarketWatchId > 0 Then
            Dim mobjCommand As SQLiteCommand
            Dim mstrQuery As String
            Try
                mobjCommand = pobjConnection.CreateCommand

                mstrQuery = "DELETE FROM MarketWatchTokens WHERE " & MarketWatchTokenBean.f_MwId & " = " & pintMarketWatchId
                mobjCommand.CommandText = mstrQuery

                mobjCommand.ExecuteNonQuery()

                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not mobjCommand Is Nothing Then
                    mobjCommand = Nothing
                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' Private overload that deletes by the Ids in a collection. It returns True only after running
    ''' the delete; when no token has an Id above 0 it reaches the end without a Return and gives
    ''' False.
    ''' </summary>
    Private Shared Function DeleteTokens(ByRef pobjConnection As SQLiteConnection, ByRef pobjTokens As MarketWatchTokensCollection) As Boolean
        If Not pobjConnection Is Nothing And Not pobjTokens Is Nothing Then
            Dim mobjCommand As SQLiteCommand
            Dim mstrWhere As String
            Try
                '''---------------------------------------------------------------------------------------------
                '''''' Generate the where condition using the specified tokens '''''
                For Each mobjToken As MarketWatchToken In pobjTokens
                    ' Nothing entries and unstored tokens (Id 0 or less) are skipped, so Ids 5, 0
                    ' and 9 build the list 5, 9.
                    If Not mobjToken Is Nothing AndAlso mobjToken.Id > 0 Then
                        If Not mstrWhere Is Nothing AndAlso mstrWhere.Length > 0 Then
                            mstrWhere += ", " & mobjToken.Id
                        Else
                            ' The Integer Id is turned into text by assignment, which starts the
                            ' list without a leading comma.
                            mstrWhere = mobjToken.Id
                        End If
                    End If
                Next

                '''-----------------------------------------------------------------------------------------------------
                ''''' If there are tokens specified then delete the tokens '''''
                If Not mstrWhere Is Nothing AndAlso mstrWhere.Length > 0 Then
                    mobjCommand = pobjConnection.CreateCommand
                    Dim mstrQuery As String
                    ' With the list 5, 9 the clause becomes IN ( 5, 9 ), removing both rows in one
                    ' statement.
                    mstrQuery = "DELETE FROM MarketWatchTokens WHERE " & MarketWatchTokenBean.f_Id & " IN ( " & mstrWhere & " ) "
                    mobjCommand.CommandText = mstrQuery
                    mobjCommand.ExecuteNonQuery()

                    Return True
                End If

            Catch ex As Exception
                Return False
            Finally
                If Not mobjCommand Is Nothing Then
                    mobjCommand = Nothing
                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' Private; deletes one row by its Id. An Id of 0 or less gives False without a query.
    ''' </summary>
    Private Shared Function DeleteToken(ByRef pobjConnection As SQLiteConnection, ByVal pintId As Integer) As Boolean
        If Not pobjConnection Is Nothing And pintId > 0 Then
            Dim mobjCommand As SQLiteCommand
            Dim mstrQuery As String
            Try
                mobjCommand = pobjConnection.CreateCommand
                mstrQuery = "DELETE FROM MarketWatchTokens WHERE " & MarketWatchTokenBean.f_Id & " = " & pintId
                mobjCommand.CommandText = mstrQuery

                mobjCommand.ExecuteNonQuery()

                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not mobjCommand Is Nothing Then
                    mobjCommand = Nothing
                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' Deletes by list and instrument token rather than by row, so every row of that list carrying
    ''' the token goes, whatever its row number or leg. Either number being 0 or less gives False.
    ''' </summary>
    Public Shared Function DeleteToken(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer, ByVal pintToken As Integer) As Boolean
        If Not pobjConnection Is Nothing And pintMarketWatchId > 0 And pintToken > 0 Then
            Dim mobjCommand As SQLiteCommand
            Dim mstrQuery As String
            Try
                mobjCommand = pobjConnection.CreateCommand
                mstrQuery = "DELETE FROM MarketWatchTokens WHERE " & MarketWatchTokenBean.f_MwId & " = " & pintMarketWatchId & " AND " & MarketWatchTokenBean.f_Token & " = " & pintToken
                mobjCommand.CommandText = mstrQuery

                mobjCommand.ExecuteNonQuery()

                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not mobjCommand Is Nothing Then
                    mobjCommand = Nothing
                End If
            End Try
        End If
    End Function

    Public Shared Function DeleteRow(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer, ByVal pintRowNo As Integer) As Boolean
        ' Only the list Id is checked, and any row number, including 0 or a negative one, is used
        ' as given. Every stored token at that position goes, whatever its leg.
        If Not pobjConnection Is Nothing And pintMarketWatchId > 0 Then
            Dim mobjCommand As SQLiteCommand
            Dim mstrQuery As String
            Try
                mobjCommand = pobjConnection.CreateCommand
                mstrQuery = "DELETE FROM MarketWatchTokens WHERE " & MarketWatchTokenBean.f_MwId & " = " & pintMarketWatchId & " AND " & MarketWatchTokenBean.f_RowNo & " = " & pintRowNo
                mobjCommand.CommandText = mstrQuery

                mobjCommand.ExecuteNonQuery()

                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not mobjCommand Is Nothing Then
                    mobjCommand = Nothing
                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' Moves every token at the old row number to the new one, for example from 3 to 5. Tokens
    ''' already at the new number are not touched, so after the call both sets share it. True means
    ''' the statement ran, even when no row matched.
    ''' </summary>
    Public Shared Function UpdateRow(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer, ByVal pintOldRowNo As Integer, ByVal pintNewRowNo As Integer) As Boolean
        If Not pobjConnection Is Nothing And pintMarketWatchId > 0 Then
            Dim mobjCommand As SQLiteCommand
            Dim mstrQuery As String
            Try
                mobjCommand = pobjConnection.CreateCommand
                mstrQuery = "UPDATE MarketWatchTokens SET " & MarketWatchTokenBean.f_RowNo & " = " & pintNewRowNo & _
                             "  WHERE " & MarketWatchTokenBean.f_MwId & " = " & pintMarketWatchId & " AND " & _
                             MarketWatchTokenBean.f_RowNo & " = " & pintOldRowNo

                mobjCommand.CommandText = mstrQuery

                mobjCommand.ExecuteNonQuery()

                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not mobjCommand Is Nothing Then
                    mobjCommand = Nothing
                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing when the connection is Nothing, or when an error comes before the collection
    ''' is made. A list with no live rows gives an empty collection.
    ''' </summary>
    Public Shared Function GetTokens(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer) As MarketWatchTokensCollection
        If Not pobjConnection Is Nothing Then
            Dim mobjCommand As SQLiteCommand
            Dim mobjReader As SQLiteDataReader
            Dim mstrQuery As String = ""
            Dim mobjTokens As MarketWatchTokensCollection
            Dim mobjToken As MarketWatchToken
            Try
                mobjCommand = pobjConnection.CreateCommand
                ' Only rows with a row state above 0 are read, and they come back sorted by row
                ' number.
                mstrQuery = "SELECT * FROM MarketWatchTokens WHERE MWTRowState > 0 "
                mstrQuery += " AND MWTMWID = " & pintMarketWatchId
                mstrQuery += " ORDER BY MWTRowNo "
                mobjCommand.CommandText = mstrQuery
                mobjReader = mobjCommand.ExecuteReader

                If Not mobjReader Is Nothing Then
                    mobjTokens = New MarketWatchTokensCollection
                    While mobjReader.Read
                        mobjToken = New MarketWatchToken
                        ' A new instance is made for each row before it is filled, so the
                        ' collection holds separate objects.
                        MarketWatchToken.SetTokenData(mobjReader, mobjToken)
                        mobjTokens.Add(mobjToken)
                    End While
                End If

            Catch ex As Exception

            Finally
                If Not mobjCommand Is Nothing Then
                    mobjCommand = Nothing
                End If
                ' Reads through any rows the loop left, which after a mid-read error is the rest
                ' of the result, and then closes the reader. After a full read the drain loop ends
                ' at once.
                If Not mobjReader Is Nothing Then
                    While mobjReader.Read
                    End While
                    mobjReader.Close()
                    mobjReader = Nothing
                End If
            End Try

            ' After an error partway through reading, the exception is swallowed and the tokens
            ' read before it are returned.
            Return mobjTokens
        End If
    End Function

    ''' <summary>
    ''' Fills a token from the reader's current row. Because the token is passed ByRef, a Nothing
    ''' argument is replaced by a new instance that the caller receives.
    ''' </summary>
    Private Shared Sub SetTokenData(ByRef pobjReader As SQLiteDataReader, ByRef pobjToken As MarketWatchToken)
        If pobjToken Is Nothing Then
            pobjToken = New MarketWatchToken
        End If

        ' Each column goes through GetStringValue and then CType to Integer, so a value that is
        ' not numeric text throws here and ends the read in GetTokens.
        pobjToken.Id = CType(GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_Id)), Integer)
        pobjToken.MarketWatchId = CType(GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_MwId)), Integer)
        ' Only row number and leg are checked for DBNull, and those properties keep 0 when the
        ' column is empty; the other columns are converted without a check.
        If Not pobjReader.Item(MarketWatchTokenBean.f_RowNo) Is DBNull.Value Then
            pobjToken.RowNumber = CType(GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_RowNo)), Integer)
        End If
        If Not pobjReader.Item(MarketWatchTokenBean.f_LegId) Is DBNull.Value Then
            pobjToken.LegId = CType(GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_LegId)), Integer)
        End If
        pobjToken.ExchangeId = CType(GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_ExId)), Integer)
        pobjToken.SegmentId = CType(GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_SegmentId)), Integer)
        pobjToken.Token = CType(GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_Token)), Integer)
        ' The two exchange tokens are set through their fields. RowState and the created, updated
        ' and Field columns are not read and keep their defaults, and EditToken writes the updated
        ' and Field columns back from those defaults.
        pobjToken.mintNorvevoToken = CType(GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_MwNorvevoToken)), Integer)
        pobjToken.mintBseToken = CType(GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_MwBseToken)), Integer)
    End Sub
#End Region

End Class
End Namespace
