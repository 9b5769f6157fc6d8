''' <summary>
''' Describes one market-watch row made of one or more legs and collects those legs' cells for
''' formula evaluation. The array constructor splits a flat list of fields into legs of five,
''' filling parallel arrays of ids, tokens, composite keys and row states indexed by leg.
''' FillRowData then adds each leg's MWData cells to a hashtable keyed "legId.columnName", and that
''' hashtable backs the EvaluationContext created with it. GetMarketId recovers the third part of a
''' leg's composite key as an integer.
''' </summary>
Public Class MWRow

    Public Const HEIGHT As Integer = 20

    'It will contain the leg level row state
    Private mintPositionOnScreen As Integer
    Private mintYPosition As Short

    'It is the token of the Market Watch.
    'Each row can correspond to two leg Market Watch, i.e. Buy Market Watch and Sell Market Watch.
    Private mstrKeysTEM() As String

    ''' <summary>
    ''' Indexed by leg, in parallel with mintIds, mstrKeysTEM and mintRowstates.
    ''' </summary>
    Private mintTokens() As Integer

    Private mintIds() As Integer

    Private mintRowstates() As Integer

    Private mhtRowData As Hashtable

    Private mobjFormulaContext As EvaluationContext

    ''' <summary>
    ''' Number of fields per leg in the flat array given to the constructor. Offsets 0 to 4 follow
    ''' the order of the first five MWROW_FIELDS members.
    ''' </summary>
    Private Const MAX_DATA_IN_LEG As Integer = 5

    ' It will maintain the hashtable containing the actual values of
    ' Market Watch fields mapped with corresponding database field

    Enum MWROW_FIELDS
        Id
        Exchange
        Market
        Token
        Rowstate
        YPos
        PositionOnScreen
        SIZE
    End Enum

    Public Property PositionOnScreen() As Integer
        Get
            Return mintPositionOnScreen
        End Get
        Set(ByVal Value As Integer)
            mintPositionOnScreen = Value
        End Set
    End Property

    Public Property YPosition() As Short
        Get
            Return mintYPosition
        End Get
        Set(ByVal Value As Short)
            mintYPosition = Value
        End Set

    End Property

    Public Property KeysTEM() As String()
        Get
            Return mstrKeysTEM
        End Get
        Set(ByVal Value As String())
            mstrKeysTEM = Value
        End Set
    End Property

    Public Property Tokens() As Integer()
        Get
            Return mintTokens
        End Get
        Set(ByVal Value As Integer())
            mintTokens = Value
        End Set

    End Property

    Public Property IDs() As Integer()
        Get
            Return mintIds
        End Get
        Set(ByVal Value As Integer())
            mintIds = Value
        End Set

    End Property


    Public Property RowStates() As Integer()
        Get
            Return mintRowstates
        End Get
        Set(ByVal Value As Integer())
            mintRowstates = Value
        End Set

    End Property

    Public Property RowDataHash() As Hashtable
        Get
            Return mhtRowData
        End Get
        Set(ByVal Value As Hashtable)
            mhtRowData = Value
        End Set
    End Property

    Public Property FormulaContext() As EvaluationContext
        Get
            Return mobjFormulaContext
        End Get
        Set(ByVal Value As EvaluationContext)
            mobjFormulaContext = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the per-leg field count of 5 as a String.
    ''' </summary>
    Public Shared ReadOnly Property MaxDataInLeg() As String
        Get
            Return MAX_DATA_IN_LEG
        End Get
    End Property

    Public Sub New()

    End Sub

    Public Sub New(ByVal parrstrRow() As String)
        Dim lintStartIndex As Short, lintLength As Integer, lintIndexInarr As Short

        Try
            lintLength = -1
            ' Upper leg index is the field count divided by 5, minus 1, with the Double result
            ' converted to Integer. Example: 10 fields give 1, so there are two legs starting at
            ' indices 0 and 5.
            lintLength = parrstrRow.Length / MAX_DATA_IN_LEG - 1
            ReDim mstrKeysTEM(lintLength)
            ReDim mintTokens(lintLength)
            ReDim mintIds(lintLength)
            ReDim mintRowstates(lintLength)

            'It determines from where the start of the data of perticular leg.
            lintStartIndex = 0

            For lintIndexInarr = 0 To lintLength

                mintIds(lintIndexInarr) = CInt(parrstrRow(0 + lintStartIndex))
                mintTokens(lintIndexInarr) = CInt(parrstrRow(3 + lintStartIndex))
                ' The key is the token, then offsets 1 and 2, joined with "^", so GetMarketId
                ' finds offset 2 as the third part. Example: fields "7","1","2","3500","0" give
                ' the key "3500^1^2".
                mstrKeysTEM(lintIndexInarr) = parrstrRow(3 + lintStartIndex) & "^" & parrstrRow(1 + lintStartIndex) & "^" & parrstrRow(2 + lintStartIndex)
                mintRowstates(lintIndexInarr) = CInt(parrstrRow(4 + lintStartIndex))
                lintStartIndex = lintStartIndex + MAX_DATA_IN_LEG
            Next
        Catch e As Exception
            ' Any conversion or index failure is rethrown with "MWRow Data Is Missing" appended,
            ' and the original stays as the inner exception.
            Throw New Exception(e.Message & "MWRow Data Is Missing", e)
        End Try

    End Sub

    ''' <summary>
    ''' The hashtable and its EvaluationContext are created together on first use, so the context
    ''' reads this same table. Each column's PositionInBC picks the cell from the MWRef array.
    ''' Existing keys are never replaced, so the first call fixes a leg's entries. The stored values
    ''' are the MWData objects themselves, so later in-place changes show through. Example: leg 1
    ''' and a column named C give the key "1.C".
    ''' </summary>
    Public Function FillRowData(ByVal pintLegId As Short, ByRef pobjMWRef As MWRef)
        If mhtRowData Is Nothing Then
            mhtRowData = New Hashtable
            mobjFormulaContext = New EvaluationContext(mhtRowData)
        End If

        Dim lobjMWDataArray() As MWData
        Dim lintIndex As Short
        Dim lobjColumn As frmFormulaBuilder.Column
        Dim lobjColoumnArray() As frmFormulaBuilder.Column
        lobjColoumnArray = frmFormulaBuilder.ListColoumn.listColumn
        'get column
        For lintIndex = 0 To lobjColoumnArray.Length - 1

            lobjColumn = lobjColoumnArray(lintIndex)
            lobjMWDataArray = pobjMWRef.MWDataArray
            'add to row data
            If Not (mhtRowData.Contains(pintLegId & "." & lobjColumn.Name)) Then

                mhtRowData.Add(pintLegId & "." & lobjColumn.Name, lobjMWDataArray(lobjColumn.PositionInBC))
            End If
        Next


    End Function

    Public Function GetMarketId(ByVal pintLegId As Integer) As Integer
        Dim lintMarketId As Integer = 0
        Dim lstrArr() As String
        Dim lstrmarketID As String
        Dim lstrKeysTEM As String


        ' Returns 0 when the leg has no key, the key has fewer than three parts or the third part
        ' is blank. A non-numeric third part makes Integer.Parse throw.
        If Not mstrKeysTEM Is Nothing AndAlso mstrKeysTEM.Length > 0 AndAlso mstrKeysTEM.Length > pintLegId Then
            lstrKeysTEM = mstrKeysTEM(pintLegId)
            lstrArr = lstrKeysTEM.Split("^")
            If Not lstrArr Is Nothing AndAlso lstrArr.Length >= 3 Then
                lstrmarketID = lstrArr(2)
                If Not lstrmarketID Is Nothing AndAlso lstrmarketID.Trim.Length > 0 Then
                    lintMarketId = Integer.Parse(lstrmarketID)
                End If
            End If
        End If

        lstrArr = Nothing

        Return lintMarketId
    End Function


End Class
