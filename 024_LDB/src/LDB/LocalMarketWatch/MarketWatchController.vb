Imports Finisar.SQLite
Imports Utilities
Imports System.IO.File

Namespace LDB.LocalMarketWatch
Public Class MarketWatchFieldsCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Return MarketWatchField for respective Column id
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property MarketWatchField(ByVal pintId As Integer) As MarketWatchField
        Get
            MarketWatchField = Nothing
            If List.Count > 0 Then
                ' Linear scan that returns the first field with this Id, or Nothing when none
                ' matches.
                For Each lobjField As MarketWatchField In List
                    If pintId = lobjField.Id Then
                        MarketWatchField = lobjField
                        Exit For
                    End If
                Next
            End If
        End Get
    End Property

    ''' <summary>
    ''' Return MarketWatchField for respective Leg and Field Id
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property MarketWatchField(ByVal pintLegId As Integer, ByVal pintFieldId As Integer) As MarketWatchField
        Get
            MarketWatchField = Nothing
            If List.Count > 0 Then
                ' Legs and field ids combine to identify a column. Each leg holds its own copy of
                ' a screen field.
                For Each lobjField As MarketWatchField In List
                    If pintLegId = lobjField.LegId AndAlso pintFieldId = lobjField.FieldId Then
                        MarketWatchField = lobjField
                        Exit For
                    End If
                Next
            End If
        End Get
    End Property

    ''' <summary>
    ''' Return MarketWatchField for respective Field name
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property MarketWatchField(ByVal pstrColumnName As String) As MarketWatchField
        Get
            MarketWatchField = Nothing
            If List.Count > 0 Then
                For Each lobjField As MarketWatchField In List
                    ' The match ignores case and surrounding spaces and returns the first hit. A
                    ' Nothing name or DisplayName throws here.
                    If pstrColumnName.Trim.ToUpper = lobjField.DisplayName.Trim.ToUpper Then
                        MarketWatchField = lobjField
                        Exit For
                    End If
                Next
            End If
        End Get
    End Property

    ''' <summary>
    ''' Return MarketWatchField for respective Sequence number
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Item(ByVal pintSequenceNo As Integer) As MarketWatchField
        ' This is a zero-based position in the list, not a field Id. Indexes outside the list
        ' throw.
        Item = CType(List.Item(pintSequenceNo), MarketWatchField)
    End Function

    ''' <summary>
    ''' Check for the existence of MarketWatchField object in the List.
    ''' </summary>
    ''' <param name="pobjField">Reference of MarketWatchField </param>
    ''' <returns>True or False depending upon the MarketWatchField object existence in the list.</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal pobjField As MarketWatchField) As Boolean
        Return List.Contains(pobjField)
    End Function

    ''' <summary>
    ''' Check for the existence of MarketWatchField Id supplied in the List.
    ''' </summary>
    ''' <param name="pintId">MarketWatchField Id </param>
    ''' <returns>True or False depending upon the MarketWatchField Id existence in the list.</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal pintId As Integer) As Boolean
        Contains = False
        If List.Count > 0 Then
            For Each lobjField As MarketWatchField In List
                If pintId = lobjField.Id Then
                    Contains = True
                    Exit For
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Check for the existence of MarketWatchField Id supplied in the List.
    ''' </summary>
    ''' <param name="pintLegId">Leg Id </param>
    ''' <param name="pintFieldId">Field Id </param>
    ''' <returns>True or False depending upon the MarketWatchField Id existence in the list.</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal pintLegId As Integer, ByVal pintFieldId As Integer) As Boolean
        Contains = False
        If List.Count > 0 Then
            For Each lobjField As MarketWatchField In List
                If pintLegId = lobjField.LegId AndAlso pintFieldId = lobjField.FieldId Then
                    Contains = True
                    Exit For
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Add a MarketWatchField to the List
    ''' </summary>
    ''' <param name="pobjMarketWatchField">Reference of MarketWatchField </param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal pobjMarketWatchField As MarketWatchField) As Boolean
        ' The result is CBool of the index List.Add returns. The first item (index 0) gives False
        ' and any later item gives True, so it does not report success.
        Add = CBool(List.Add(pobjMarketWatchField))
    End Function

    ''' <summary>
    ''' Remove MarketWatchField object from the List
    ''' </summary>
    ''' <param name="pobjMarketWatchField">Reference of MarketWatchField </param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal pobjMarketWatchField As MarketWatchField)
        List.Remove(pobjMarketWatchField)
    End Sub

    ''' <summary>
    ''' Remove MarketWatchField from List with Id.
    ''' </summary>
    ''' <param name="pintId">MarketWatchField Id</param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal pintId As Integer)
        If List.Count > 0 Then
            ' Removing inside For Each is only allowed because the loop exits right after, before
            ' the enumerator moves again.
            For Each lobjMarketWatchField As MarketWatchField In List
                If pintId = lobjMarketWatchField.Id Then
                    List.Remove(lobjMarketWatchField)
                    Exit For
                End If
            Next
        End If
    End Sub


End Class
Public Class MarketWatchController

    Private mlngUsId As Long
    Private mintMarketWatchId As Integer
    Private mobjConnection As SQLiteConnection
    Private mobjMarketWatch As MarketWatch
    Private mobjMarketWatchColl As MarketWatchCollection
    Private mobjMWActualFields As MarketWatchFieldsCollection
    Private mobjMWSelectedFormulas As MarketWatchFieldsCollection
    Private mobjUserFormulas As ArrayList
    Private mobjMWFields As MarketWatchFieldsCollection
    Private mobjMWTokens As MarketWatchTokensCollection
    ''' <summary>
    ''' This is indexed [row][leg]. It starts with one empty row slot until FillRowWiseTokens
    ''' resizes it.
    ''' </summary>
    Private mobjMWTokensRowWise(0)() As MarketWatchToken
    Private mobjScreens As InheritedList.LocalDb.Screen
    Private mobjFormulas As InheritedList.LocalDb.Screen
    Private mobjScreensConn As SQLiteConnection
    Private mobjUtilityLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
    Dim APPLICATION_STARTUP_PATH As String
    Dim lstrTemp() As String

#Region "Constructor"

    Public Sub New(ByVal plngUserId As Long, ByVal pobjConnection As SQLiteConnection, Optional ByVal pintMarketWatchId As Integer = 0)

        mlngUsId = plngUserId
        mobjConnection = pobjConnection
        mintMarketWatchId = pintMarketWatchId
        mobjUtilityLoginDetails = UtilitiesHelper.UtilityLoginDetails.GETInstance
        mobjScreens = New InheritedList.LocalDb.Screen(mlngUsId, CInt(Constants.ScreenConstants.SCREEN_ARBITRAGE_MARKET_WATCH), mobjScreensConn, mobjConnection)
        mobjFormulas = New InheritedList.LocalDb.Screen(mlngUsId, CInt(Constants.ScreenConstants.SCREEN_LIST_FORMULA), mobjScreensConn, mobjConnection)

        ' When no connection is passed in, the user's own database is opened into mobjConnection,
        ' but only for a positive user id.
        If mobjConnection Is Nothing Then
            If mlngUsId > 0 Then LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUsId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
        End If

        mobjMarketWatchColl = MarketWatch.GetMarketWatches(mobjConnection, -1L)

        ' Fields, formulas and tokens are loaded only with a connection, a user and an existing
        ' watch Id. Otherwise mobjMarketWatch stays Nothing for a positive Id, and
        ' GenerateMWFieldList then does nothing.
        If Not mobjConnection Is Nothing AndAlso mlngUsId > 0 AndAlso mintMarketWatchId > 0 Then
            mobjMarketWatch = MarketWatch.GetMarketWatch(mobjConnection, mintMarketWatchId)

            mobjMWActualFields = MarketWatchField.GetFields(mobjConnection, mintMarketWatchId, mobjScreens.ScreenFieldsHash)
            Dim lobjFormulaLocal As FormulaLocal
            lobjFormulaLocal = New FormulaLocal(mobjConnection, mobjUtilityLoginDetails.UserId)
            ' Formulas are read by the logged-in user's back-office id, not by plngUserId.
            mobjUserFormulas = FormulaLocal.GetFormulas(mobjConnection, mobjUtilityLoginDetails.UserBackOfficeId)
            mobjMWTokens = (MarketWatchToken.GetTokens(mobjConnection, mintMarketWatchId))
            ' This runs after GetMarketWatch because the row width comes from NoOfLegs.
            FillRowWiseTokens()
        End If

        If mintMarketWatchId = 0 Then
            mobjMarketWatch = New MarketWatch
        End If

        ' This runs last so stored fields in mobjMWActualFields are merged into the full column
        ' list.
        GenerateMWFieldList()

    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Get or Set the market watch collection.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MarketWatchCollection() As MarketWatchCollection
        Get
            Return mobjMarketWatchColl
        End Get
        Set(ByVal value As MarketWatchCollection)
            mobjMarketWatchColl = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a object of type Marketwatch
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MarketWatch() As MarketWatch
        Get
            Return mobjMarketWatch
        End Get
    End Property


    ''' <summary>
    '''Returns a Collection with Market watch Fields
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MarketWatchFields() As MarketWatchFieldsCollection
        Get
            Return mobjMWFields
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection with Selected Market watch Fields
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MarketWatchSelectedFields() As MarketWatchFieldsCollection
        Get
            Return mobjMWActualFields
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection Selected Market watch Formulas
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MarketWatchSelectedFormulas() As MarketWatchFieldsCollection
        Get
            Return mobjMWSelectedFormulas
        End Get
        Set(ByVal value As MarketWatchFieldsCollection)
            mobjMWSelectedFormulas = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a Collection with User Market Watch Formula
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MarketWatchUserFormulas() As ArrayList
        Get
            Return mobjUserFormulas
        End Get
        Set(ByVal value As ArrayList)
            mobjUserFormulas = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a Collection with Market watch Tokens
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MarketWatchTokens() As MarketWatchTokensCollection
        Get
            Return mobjMWTokens
        End Get
        Set(ByVal value As MarketWatchTokensCollection)
            mobjMWTokens = value
        End Set
    End Property


    ''' <summary>
    '''Returns a Hashtable of Fields in the screen
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ScreenFieldsHash() As System.Collections.Hashtable
        Get
            Return mobjScreens.ScreenFieldsHash
        End Get
    End Property

    ''' <summary>
    '''Returns a Hashtable of Formula in the screen
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property FormulaScreenFieldsHash() As System.Collections.Hashtable
        Get
            Return mobjFormulas.ScreenFieldsHash
        End Get
    End Property


    ''' <summary>
    '''Returns a Arraylist of Screen Fields
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ScreenFieldsArray() As ArrayList
        Get
            Return mobjScreens.ScreenFieldsArray
        End Get
    End Property

    ''' <summary>
    '''Returns a Collection with rowwise Token information. Token 1 of Leg 1
    '''in position (0,0) and Token 1 of Leg 2 in position (0,1).
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MWTokensRowWise() As MarketWatchToken()()
        Get
            Return mobjMWTokensRowWise
        End Get
    End Property
#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Add a market watc hand respective Tokens
    ''' </summary>
    ''' <returns>Success - True; Failaure - False</returns>
    ''' <remarks></remarks>
    Public Function AddMarketWatch() As Boolean

        ' This only applies to a controller built without a market watch Id.
        If mintMarketWatchId = 0 Then
            If MarketWatch.AddMarketWatch(mobjConnection, mobjMarketWatch) Then
                ' Formulas are appended before SetMWIdToFields so they receive the watch Id too.
                ' The Id is read after MarketWatch.AddMarketWatch has run.
                ADDFormulaANDFields()
                SetMWIdToFields()
                ' Only selected fields are stored for a new watch. A missing token collection
                ' still counts as success.
                If MarketWatchField.AddFields(mobjConnection, GetSelectedMWFields()) Then
                    If mobjMWTokens Is Nothing OrElse MarketWatchToken.AddTokens(mobjConnection, mobjMWTokens) Then Return True
                End If
            End If
        End If
        Return False

    End Function
    Private Sub ADDFormulaANDFields()
        ' Formula columns are appended only when the same field object is not already in the
        ' list.
        If (Not mobjMWSelectedFormulas Is Nothing AndAlso mobjMWSelectedFormulas.Count > 0) Then
            For lintIndex As Integer = 0 To mobjMWSelectedFormulas.Count - 1
                If Not mobjMWFields.Contains(mobjMWSelectedFormulas.Item(lintIndex)) Then mobjMWFields.Add(mobjMWSelectedFormulas.Item(lintIndex))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Edit a market watch and respective Tokens
    ''' </summary>
    ''' <returns>Success - True; Failaure - False</returns>
    ''' <remarks></remarks>
    Public Function EditMarketWatch() As Boolean

        If mintMarketWatchId > 0 Then
            If MarketWatch.EditMarketWatch(mobjConnection, mobjMarketWatch) Then
                ADDFormulaANDFields()
                SetMWIdToFields()
                ' Unlike AddMarketWatch, this passes every field, selected or not.
                If MarketWatchField.EditFields(mobjConnection, mobjMWFields) Then
                    If MarketWatchToken.EditTokens(mobjConnection, mobjMWTokens) Then Return True
                End If
            End If
        End If
        Return False

    End Function

    Public Function ShuffleRows(ByVal pintMarketWatchID As Integer, ByVal pintOldPosition As Integer, ByVal pintNewPosition As Integer) As Boolean
        ' An Id of zero or less falls through without a Return, so the function yields False. The
        ' same holds for the row and token deletes below.
        If pintMarketWatchID > 0 Then
            Return MarketWatchToken.UpdateRow(mobjConnection, pintMarketWatchID, pintOldPosition, pintNewPosition)
        Else
        End If
    End Function

    Public Function SaveMarketWatchSelectedFields() As Boolean
        Return MarketWatchField.EditFields(mobjConnection, mobjMWActualFields)
    End Function

    Public Function SaveMarketWatchTokens() As Boolean
        Dim lblnReturnValue As Boolean = False

        Try
            ' Tokens are reloaded from the database after the save and the row grid is rebuilt.
            ' The field list is regenerated first so the grid uses the current watch. An exception
            ' during the reload returns False even if the save succeeded.
            lblnReturnValue = MarketWatchToken.EditTokens(mobjConnection, mobjMWTokens)
            mobjMWTokens = MarketWatchToken.GetTokens(mobjConnection, mintMarketWatchId)
            GenerateMWFieldList()
            FillRowWiseTokens()
            Return lblnReturnValue
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Delete a market watch and its respective Tokens
    ''' </summary>
    ''' <returns>Success - True; Failaure - False</returns>
    ''' <remarks></remarks>
    Public Function DeleteMarketWatch(Optional ByVal pintMarketWatchId As Integer = 0) As Boolean

        Dim lintMarketId As Integer = 0
        If pintMarketWatchId > 0 Then
            lintMarketId = pintMarketWatchId
        Else
            lintMarketId = mintMarketWatchId
        End If
        If lintMarketId > 0 Then
            Try
                ' Tokens and fields are removed before the watch itself. The results of these
                ' calls are not checked, so True means only that nothing threw.
                MarketWatchToken.DeleteTokens(mobjConnection, lintMarketId)
                MarketWatchField.DeleteFields(mobjConnection, lintMarketId)
                MarketWatch.DeleteMarketWatch(mobjConnection, lintMarketId)
                ' The in-memory state is cleared only when the deleted watch is this controller's
                ' own watch.
                If mintMarketWatchId > 0 AndAlso lintMarketId = mintMarketWatchId Then
                    mobjMWTokens = Nothing
                    mobjMWTokensRowWise = Nothing
                    mobjMWActualFields = Nothing
                    mobjMWFields = Nothing
                    mobjMarketWatch = Nothing
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        Else

        End If
    End Function

    ''' <summary>
    ''' Delete a token from a market watch
    ''' </summary>
    ''' <param name="pintToken">Dropped token Id</param>
    ''' <returns>Success - True; Failaure - False</returns>
    ''' <remarks></remarks>
    Public Function DeleteMarketWatchToken(ByVal pintToken As Integer) As Boolean

        If mintMarketWatchId > 0 Then
            Return MarketWatchToken.DeleteToken(mobjConnection, mintMarketWatchId, pintToken)
        Else
        End If

    End Function

    ''' <summary>
    ''' Delete a row from a market watch
    ''' </summary>
    ''' <returns>Success - True; Failaure - False</returns>
    ''' <remarks></remarks>
    Public Function DeleteMarketWatchRow(ByVal pintMarketWatchID As Integer, ByVal pintRowNo As Integer) As Boolean

        If pintMarketWatchID > 0 Then
            Return MarketWatchToken.DeleteRow(mobjConnection, pintMarketWatchID, pintRowNo)
        Else
        End If

    End Function

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Returns all the selected fields from the current collection
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSelectedMWFields() As MarketWatchFieldsCollection

        Dim lobjMarketWatchFieldsCollection As New MarketWatchFieldsCollection()
        Try

            ' If mobjMWFields is Nothing or the loop fails, the Catch leaves the function
            ' returning Nothing.
            For Each lobjField As MarketWatchField In mobjMWFields
                If lobjField.Selected Then lobjMarketWatchFieldsCollection.Add(lobjField)
            Next
            Return lobjMarketWatchFieldsCollection
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Generated MW Fields from the Screen fields based on the number of legs in the MW
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GenerateMWFieldList()
        Dim lobjField As InheritedList.LocalDb.Screen.ScreenField
        Dim lobjMWField As MarketWatchField

        If Not mobjScreens.ScreenFieldsArray Is Nothing Then
            If Not mobjMarketWatch Is Nothing Then

                mobjMWFields = New MarketWatchFieldsCollection()

                ' The list is rebuilt leg-major in screen field order. For example, 2 legs and 3
                ' screen fields with ExchangeId 0 give 6 entries: leg 0's three, then leg 1's.
                ' Anything added earlier, such as formula columns, is discarded.
                For lintLegCount As Integer = 0 To mobjMarketWatch.NoOfLegs - 1
                    For Each lobjField In mobjScreens.ScreenFieldsArray
                        If Not lobjField Is Nothing Then
                            If lobjField.ExchangeId = 0 Then
                                lobjMWField = Nothing
                                If Not mobjMWActualFields Is Nothing Then
                                    ' A stored field for this leg and screen field keeps its saved
                                    ' settings but is marked selected. Its names, format and flags
                                    ' are refreshed from the current screen definition.
                                    lobjMWField = mobjMWActualFields.MarketWatchField(lintLegCount, lobjField.SFId)
                                    If Not lobjMWField Is Nothing Then
                                        lobjMWField.Selected = True
                                        lobjMWField.Removeable = lobjField.IsRemovable()
                                        lobjMWField.Name = lobjField.Name
                                        lobjMWField.DisplayName = lobjField.DisplayName
                                        lobjMWField.FormatInfo = lobjField.FormatInfo
                                        lobjMWField.DefaultField = lobjField.IsDefault()
                                        lobjMWField.ExchangeId = lobjField.ExchangeId
                                        lobjMWField.MarketWatchType = lobjField.MarketWatchType
                                    End If
                                End If
                                If lobjMWField Is Nothing Then
                                    lobjMWField = MarketWatchField.GetMWFieldObject(lobjField, lintLegCount)
                                    If Not lobjMWField Is Nothing Then
                                        ' For an existing watch, a screen field with no stored row
                                        ' is offered but left unselected. For a new watch, the
                                        ' selection from GetMWFieldObject stands.
                                        If mintMarketWatchId > 0 Then
                                            lobjMWField.Selected = False
                                        End If
                                    End If
                                End If
                                mobjMWFields.Add(lobjMWField)
                            End If
                        End If
                    Next
                Next


            End If
        End If
    End Sub
#End Region

#Region "Static Methods"

    Private Shared Function GenerateMWFormulaList(ByVal pobjMWFormulaFieldColl As ArrayList) As MarketWatchFieldsCollection
        Dim lobjMarketWatchField As MarketWatchField
        Dim lobjMWFieldsCollection As New MarketWatchFieldsCollection()
        For lintIndex As Integer = 0 To pobjMWFormulaFieldColl.Count - 1
            lobjMarketWatchField = New MarketWatchField()
            ' Every formula column sits on leg 0, is selected, and uses the screen field's SFId as
            ' its Id.
            lobjMarketWatchField.LegId = 0
            lobjMarketWatchField.Id = CType(pobjMWFormulaFieldColl(lintIndex), InheritedList.LocalDb.Screen.ScreenField).SFId
            lobjMarketWatchField.Width = CType(pobjMWFormulaFieldColl(lintIndex), InheritedList.LocalDb.Screen.ScreenField).Width
            ' The width is also kept as text in Field3, e.g. a width of 80 gives "80".
            lobjMarketWatchField.Field3 = CStr(CType(pobjMWFormulaFieldColl(lintIndex), InheritedList.LocalDb.Screen.ScreenField).Width)
            lobjMarketWatchField.Position = CType(pobjMWFormulaFieldColl(lintIndex), InheritedList.LocalDb.Screen.ScreenField).Position
            lobjMarketWatchField.Name = CType(pobjMWFormulaFieldColl(lintIndex), InheritedList.LocalDb.Screen.ScreenField).Name
            lobjMarketWatchField.MarketWatchType = CType(pobjMWFormulaFieldColl(lintIndex), InheritedList.LocalDb.Screen.ScreenField).MarketWatchType
            lobjMarketWatchField.DisplayName = CType(pobjMWFormulaFieldColl(lintIndex), InheritedList.LocalDb.Screen.ScreenField).DisplayName
            lobjMarketWatchField.FormatInfo = CType(pobjMWFormulaFieldColl(lintIndex), InheritedList.LocalDb.Screen.ScreenField).FormatInfo
            lobjMarketWatchField.Removeable = CType(pobjMWFormulaFieldColl(lintIndex), InheritedList.LocalDb.Screen.ScreenField).IsRemovable()
            lobjMarketWatchField.DefaultField = CType(pobjMWFormulaFieldColl(lintIndex), InheritedList.LocalDb.Screen.ScreenField).IsDefault()
            lobjMarketWatchField.Selected = True
            lobjMWFieldsCollection.Add(lobjMarketWatchField)
        Next

        Return lobjMWFieldsCollection

    End Function


    Private Sub SetMWIdToFields()
        Try
            If Not mobjMWFields Is Nothing AndAlso mobjMWFields.Count > 0 Then
                For Each lobjMWField As MarketWatchField In mobjMWFields
                    ' A Nothing mobjMarketWatch throws here and is swallowed, leaving the field
                    ' Ids unchanged.
                    lobjMWField.MarketWatchId = mobjMarketWatch.Id
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FillRowWiseTokens()
        Dim lintMWRows As Integer
        If Not mobjMWTokens Is Nothing AndAlso Not mobjMarketWatch Is Nothing Then
            ' The division is floating-point and rounded up: 5 tokens over 2 legs gives 2.5, so 3
            ' rows; 7 over 2 gives 3.5, so 4 rows. NoOfLegs must be above zero, and this line runs
            ' outside the Try.
            lintMWRows = CInt(Math.Ceiling(mobjMWTokens.Count / mobjMarketWatch.NoOfLegs))
            Try

                ' With no rows the array is reset to its single empty initial slot.
                If lintMWRows > 0 Then ReDim mobjMWTokensRowWise(lintMWRows - 1) Else ReDim mobjMWTokensRowWise(0)

                For lintIndex As Integer = 0 To lintMWRows - 1
                    ' Declaring the sized array inside the loop gives each row its own array, so
                    ' rows never share leg slots.
                    Dim lobjRowCol(mobjMarketWatch.NoOfLegs - 1) As MarketWatchToken
                    mobjMWTokensRowWise(lintIndex) = lobjRowCol
                Next

                For Each lobjToken As MarketWatchToken In mobjMWTokens
                    ' Tokens are placed by RowNumber and LegId used directly as zero-based
                    ' indexes. A RowNumber at or beyond the row count, or a LegId at or beyond
                    ' NoOfLegs, throws. Only that token is skipped, and the remaining tokens are
                    ' still placed.
                    Try
                        mobjMWTokensRowWise(lobjToken.RowNumber)(lobjToken.LegId) = lobjToken
                    Catch lex As IndexOutOfRangeException

                    End Try
                Next
            Catch ex As Exception

            End Try
        End If

    End Sub

#End Region
End Class
End Namespace
