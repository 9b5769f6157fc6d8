''' <summary>
''' Keeps one broadcast record as a fixed array of 59 MWData cells and updates their values and
''' change states as new records arrive. The constructor types each column from its text as numeric,
''' date-like or string. setAttributes picks an update path from the record's first field. A
''' market-watch record is compared field by field into the same slots, while an open-interest
''' record writes positions 5 to 7 into slots 34, 55 and 56. Cell 37's state can also be driven from
''' fields 8 and 10 under the shared ShowSymbolColor flag, and getPrice and getQuantity read fixed
''' slots, returning 0 when a slot cannot be converted.
''' </summary>
Public Class MWRef

    ''' <summary>
    ''' The constructor always sizes this array to 59 slots. Slots whose column was absent or failed
    ''' typing stay Nothing, and the market-watch path of setAttributes skips them.
    ''' </summary>
    Private mobjMWData() As MWData   'It stores the reference of the particular row of combination MWData in the network data.
    'It will give the abilty to check the state of 70 type message directly by values mentioned below

    Private marrRows As ArrayList
    Private marrLegIds As ArrayList

    ''' <summary>
    ''' Shared by all instances. When False, setAttributes skips the extra rule that sets cell 37's
    ''' state from fields 8 and 10.
    ''' </summary>
    Private Shared mblnShowSymbolColor As Boolean = True

    ''' <summary>
    ''' Positions 5 to 7 here line up with the positions setAttributes reads from an open-interest
    ''' record and writes into slots 34, 55 and 56.
    ''' </summary>
    Public Enum ValuePositionIn70
        Time = 1
        ExchangeId = 2
        MarketId = 3
        Token = 4
        OpenInterest = 5
        OpenInterestHigh = 6
        OpenInterestLow = 7
    End Enum

    'This enum will determine that the message type is 30 or 31
    'and it will help us get the attribute cases of low , high , no change 
    'in message 31 as the data position is fixed.
    Enum ATTRIBUTES
        High = 1
        Low = 2
        NoChange = 0
    End Enum

    Public Property MWDataArray() As MWData()
        Get
            Return mobjMWData
        End Get
        Set(ByVal Value As MWData())
            mobjMWData = Value
        End Set
    End Property

    Public Property Rows() As ArrayList
        Get
            Return marrRows
        End Get
        Set(ByVal Value As ArrayList)
            marrRows = Value
        End Set
    End Property

    Public Property LegIDs() As ArrayList
        Get
            Return marrLegIds
        End Get
        Set(ByVal Value As ArrayList)
            marrLegIds = Value
        End Set
    End Property

    Public Shared Property ShowSymbolColor() As Boolean
        Get
            Return mblnShowSymbolColor
        End Get
        Set(ByVal Value As Boolean)
            mblnShowSymbolColor = Value
        End Set
    End Property

    Public Sub New(ByVal lstrCol() As String)
        Dim i As Integer
        Dim lchrNumbersArray() As Char = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        marrRows = New ArrayList
        marrLegIds = New ArrayList
        ' Upper bound 58 gives 59 slots. Columns beyond that are only reported to debug output.
        ReDim mobjMWData(58)
        For i = 0 To lstrCol.Length - 1
            If i < mobjMWData.Length Then
                ' Numeric text becomes NUMBER. Text longer than 10 trimmed characters that holds a
                ' digit and passes IsDate becomes LAST_DATE, and everything else becomes STRING.
                ' Example: "125.50" is NUMBER and "ABC" is STRING.
                If IsNumeric(lstrCol(i)) Then

                    mobjMWData(i) = New MWData(lstrCol(i), Constant.GridConstants.DataType.NUMBER)
                Else
                    If lstrCol(i).Trim.Length > 10 Then
                        ' Any exception in this block is swallowed and leaves the slot Nothing.
                        Try
                            If lstrCol(i).IndexOfAny(lchrNumbersArray) >= 0 Then
                                If IsDate(lstrCol(i)) Then
                                    mobjMWData(i) = New MWData(lstrCol(i), Constant.GridConstants.DataType.LAST_DATE)
                                    Continue For
                                End If
                            End If
                            mobjMWData(i) = New MWData(lstrCol(i), Constant.GridConstants.DataType.STRING)
                        Catch ex As Exception

                        End Try
                    Else
                        mobjMWData(i) = New MWData(lstrCol(i), Constant.GridConstants.DataType.STRING)
                    End If
                End If
            Else
                Debug.WriteLine("Inside MWRef constructor : The MWData length is smaller than the data received.")
            End If

        Next

    End Sub

    ''' <summary>
    ''' It set the attributes of the array of MWData according to the received record from the socket
    ''' </summary>
    Public Sub setAttributes(ByVal lstrNewBroadCast() As String)
        Dim ldblValue1 As Double, ldblValue2 As Double
        Dim lintLoop As Short
        Dim lintStart As Integer, lintEnd As Integer, lintIndex As Integer
        Dim lobjMWRow As MWRef
        ' With no array yet, the whole record only seeds new cells through the constructor.
        If mobjMWData Is Nothing Then
            mobjMWData = New MWRef(lstrNewBroadCast).mobjMWData
        Else

            ' A record longer than the current array replaces every cell, dropping their previous
            ' states.
            If lstrNewBroadCast.Length > mobjMWData.Length Then
                lobjMWRow = New MWRef(lstrNewBroadCast)
                mobjMWData = lobjMWRow.mobjMWData
            Else
                ' The comparison loop below covers only as many slots as the record has fields.
                lintLoop = lstrNewBroadCast.Length
            End If

            ' Field 0 identifies the record kind and selects the update path.
            If lstrNewBroadCast(0) = Constants.MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT Then
                For lintIndex = 0 To lintLoop - 1
                    If Not mobjMWData(lintIndex) Is Nothing Then
                        ' When both sides are numeric, the comparison sets State, and assigning
                        ' the number through Value re-derives State for NUMBER and AMOUNT cells
                        ' with the same outcome. Example: stored "100" and new "101" give CELL_UP
                        ' and store "101". Equal values leave Value as it was.
                        If IsNumeric(lstrNewBroadCast(lintIndex)) AndAlso IsNumeric(mobjMWData(lintIndex).Value) Then
                            ldblValue1 = CDbl(lstrNewBroadCast(lintIndex))
                            ldblValue2 = CDbl(mobjMWData(lintIndex).Value)
                            If (ldblValue1 > ldblValue2) Then
                                mobjMWData(lintIndex).State = Constant.GridConstants.CellState.CELL_UP
                                mobjMWData(lintIndex).Value = ldblValue1
                            ElseIf ldblValue1 < ldblValue2 Then
                                mobjMWData(lintIndex).State = Constant.GridConstants.CellState.CELL_DOWN
                                mobjMWData(lintIndex).Value = ldblValue1
                            Else
                                mobjMWData(lintIndex).State = Constant.GridConstants.CellState.CELL_NOCHANGE
                            End If
                        Else
                            ' Non-numeric fields become CELL_NOCHANGE and overwrite the value only
                            ' when non-blank. Cell 37 is left out because the rules below set its
                            ' state.
                            If lintIndex <> 37 Then
                                mobjMWData(lintIndex).State = Constant.GridConstants.CellState.CELL_NOCHANGE
                                If lstrNewBroadCast(lintIndex).Trim.Length <> 0 Then
                                    mobjMWData(lintIndex).Value = lstrNewBroadCast(lintIndex)
                                End If
                            End If
                        End If
                        ' Cell 37's state follows the sign of field 10, or field 8 compared with
                        ' cell 21's value. Field 8 is visited before field 10, so when both are
                        ' non-blank, field 10's result wins. Example: field 8 "105" against cell
                        ' 21 "100" gives CELL_UP, and field 10 "-2" then turns it to CELL_DOWN.
                        If mblnShowSymbolColor Then
                            If lintIndex = 10 Then
                                'For PT
                                If lstrNewBroadCast(lintIndex).Trim.Length Then
                                    'For PT and Z
                                    If CDbl(lstrNewBroadCast(lintIndex)) > 0 Then
                                        mobjMWData(37).State = Constant.GridConstants.CellState.CELL_UP
                                    ElseIf CDbl(lstrNewBroadCast(lintIndex)) < 0 Then
                                        mobjMWData(37).State = Constant.GridConstants.CellState.CELL_DOWN
                                    ElseIf CDbl(lstrNewBroadCast(lintIndex)) = 0 Then
                                        mobjMWData(37).State = Constant.GridConstants.CellState.CELL_NOCHANGE
                                    End If
                                End If
                            ElseIf lintIndex = 8 Then
                                'For pc and Z
                                If lstrNewBroadCast(lintIndex).Trim.Length Then
                                    If mobjMWData.Length >= 21 Then
                                        If Not mobjMWData(21) Is Nothing AndAlso mobjMWData(21).Value.Trim.Length > 0 AndAlso IsNumeric(mobjMWData(21).Value) AndAlso IsNumeric(lstrNewBroadCast(lintIndex)) Then
                                            'For pc and X
                                            If CDbl(lstrNewBroadCast(lintIndex)) > CDbl(mobjMWData(21).Value) Then
                                                mobjMWData(37).State = Constant.GridConstants.CellState.CELL_UP
                                            ElseIf CDbl(lstrNewBroadCast(lintIndex)) < CDbl(mobjMWData(21).Value) Then
                                                mobjMWData(37).State = Constant.GridConstants.CellState.CELL_DOWN
                                            ElseIf CDbl(lstrNewBroadCast(lintIndex)) = CDbl(mobjMWData(21).Value) Then
                                                mobjMWData(37).State = Constant.GridConstants.CellState.CELL_NOCHANGE
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            ElseIf lstrNewBroadCast(0) = Constants.MessageIdentifiers.MESSAGE_OPEN_INTEREST_TEXT Then
                ' For an open-interest record, position 5 maps to slot 34, 6 to 55 and 7 to 56. A
                ' blank target is first set to "0", so a first value such as 1500 compares as a
                ' rise and gives CELL_UP.
                lintStart = 5
                lintEnd = lstrNewBroadCast.Length
                For lintIndex = lintStart To lintEnd - 1
                    If lintIndex = 5 Then
                        lintLoop = 34
                    ElseIf lintIndex = 6 Then
                        lintLoop = 55
                    ElseIf lintIndex = 7 Then
                        lintLoop = 56
                    End If
                    If mobjMWData(lintLoop).Value Is Nothing OrElse mobjMWData(lintLoop).Value.Trim.Length = 0 Then
                        mobjMWData(lintLoop).Value = CStr(0)
                    End If
                    If IsNumeric(lstrNewBroadCast(lintIndex)) AndAlso IsNumeric(mobjMWData(lintLoop).Value) Then
                        ldblValue1 = CDbl(lstrNewBroadCast(lintIndex))
                        ldblValue2 = CDbl(mobjMWData(lintLoop).Value)
                        If (ldblValue1 > ldblValue2) Then
                            mobjMWData(lintLoop).State = Constant.GridConstants.CellState.CELL_UP
                            mobjMWData(lintLoop).Value = ldblValue1
                        ElseIf ldblValue1 < ldblValue2 Then
                            mobjMWData(lintLoop).State = Constant.GridConstants.CellState.CELL_DOWN
                            mobjMWData(lintLoop).Value = ldblValue1
                        Else
                            mobjMWData(lintLoop).State = Constant.GridConstants.CellState.CELL_NOCHANGE
                        End If
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the number in slot 16 for a buy and slot 19 otherwise. An empty or non-numeric slot,
    ''' or a missing cell, yields 0 because the exception is swallowed.
    ''' </summary>
    Public Function getPrice(ByVal pblnIsBuy As Boolean) As Double
        Dim ldblPrice As Double

        Try
            If pblnIsBuy Then
                ldblPrice = CDbl(mobjMWData(16).Value)
            Else
                ldblPrice = CDbl(mobjMWData(19).Value)
            End If
        Catch ex As Exception
            'don't do anything
        End Try

        Return ldblPrice
    End Function

    ''' <summary>
    ''' Follows the same pattern as getPrice, reading slot 15 for a buy and slot 18 otherwise. CInt
    ''' rounds fractional text to the nearest integer with ties to even, and any failure yields 0.
    ''' </summary>
    Public Function getQuantity(ByVal pblnIsBuy As Boolean) As Integer
        Dim lintQuantity As Integer

        Try
            If pblnIsBuy Then
                lintQuantity = CInt(mobjMWData(15).Value)
            Else
                lintQuantity = CInt(mobjMWData(18).Value)
            End If
        Catch ex As Exception
            'don't do anything
        End Try

        Return lintQuantity
    End Function
End Class
