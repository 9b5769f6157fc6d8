''' <summary>
''' Holds one market-watch grid cell: its text value, a data type and an up/down/no-change state.
''' For AMOUNT and NUMBER cells, the Value setter compares the incoming number with the stored one
''' and sets State from the result, so State shows the direction of the last change. Other types
''' store the text as given and leave State untouched. Type must be set before Value for the
''' comparison to apply.
''' </summary>
Public Class MWData

    Private mintState As Constant.GridConstants.CellState
    Private mstrValue As String
    Private menmType As Constant.GridConstants.DataType

    Public Property State() As Constant.GridConstants.CellState
        Get
            Return mintState
        End Get
        Set(ByVal Value As Constant.GridConstants.CellState)
            mintState = Value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return mstrValue
        End Get
        Set(ByVal Value As String)
            If menmType = Constant.GridConstants.DataType.AMOUNT OrElse menmType = Constant.GridConstants.DataType.NUMBER Then
                If mstrValue Is Nothing Then
                    mstrValue = "0"
                End If
                If Value Is Nothing OrElse Value = "" Then
                    Value = mstrValue
                End If
                If mstrValue = "" Then
                    mstrValue = "0"
                End If
                Dim ldblNewValue As Double = Convert.ToDouble(Value)
                If ldblNewValue > Convert.ToDouble(mstrValue) Then
                    mintState = Constant.GridConstants.CellState.CELL_UP
                ElseIf ldblNewValue < Convert.ToDouble(mstrValue) Then
                    mintState = Constant.GridConstants.CellState.CELL_DOWN
                ElseIf ldblNewValue = Convert.ToDouble(mstrValue) Then
                    mintState = Constant.GridConstants.CellState.CELL_NOCHANGE
                Else
                    mintState = 0
                End If
                mstrValue = Value
            Else
                If Value Is Nothing Then
                    Value = ""
                End If
                mstrValue = Value
            End If
        End Set

    End Property

    Public Property Type() As Constant.GridConstants.DataType
        Get
            Return menmType
        End Get
        Set(ByVal Value As Constant.GridConstants.DataType)
            menmType = Value
        End Set
    End Property

    Public Sub New()
        mintState = 0
    End Sub

    Public Sub New(ByVal value As String, Optional ByVal type As Constant.GridConstants.DataType = Constant.GridConstants.DataType.STRING)
        menmType = type
        mintState = 0
        ' Whitespace-only numeric input becomes "0.00". Nothing is kept as Nothing, and the Value
        ' setter later treats it as 0.
        If (type = Constant.GridConstants.DataType.AMOUNT OrElse type = Constant.GridConstants.DataType.NUMBER) AndAlso value IsNot Nothing AndAlso value.Trim = "" Then
            mstrValue = "0.00"
        Else
            mstrValue = value
        End If

    End Sub
    ''' <summary>
    ''' Copies all three fields without recomputing State, so the copy keeps the source's last
    ''' change direction.
    ''' </summary>
    Public Sub New(ByVal pobjMWData As MWData)
        mintState = pobjMWData.mintState
        menmType = pobjMWData.menmType
        mstrValue = pobjMWData.mstrValue
    End Sub


End Class
