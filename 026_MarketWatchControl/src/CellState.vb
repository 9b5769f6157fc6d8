Option Strict Off
Option Explicit On 
Imports Constant.GridConstants
Public Class MWRow

    Public Key As String

    Public Property ArbitrageTickCount() As Integer
        Get
            ArbitrageTickCount = mintArbitrageTickCount
        End Get
        Set(ByVal Value As Integer)
            mintArbitrageTickCount = Value
        End Set
    End Property

    Private mintArbitrageTickCount As Integer
End Class
Public Class MWData

    ''''<summary>
    ''''State property defines for this column whether it is Up(+) / Down(-)/NoChange(=)/TickEnd(blank)
    ''''</summary>
    Public Property State() As Constant.GridConstants.CellState
        Get
            State = mintState
        End Get
        Set(ByVal Value As Constant.GridConstants.CellState)
            mintState = Value
        End Set
    End Property

    ''''<summary>
    ''''Value property defines this column value.Recieved from the data provider.
    ''''</summary>
    Public Property Value() As String
        Get
            Value = mstrValue
        End Get
        Set(ByVal Value As String)
            ' For LONG and INTEGER columns the new value is compared numerically with the stored
            ' one to set State. Other types, DOUBLE included, are stored as given and leave State
            ' unchanged.
            Try
                If (menmType = Constant.GridConstants.DataType.LONG Or menmType = Constant.GridConstants.DataType.INTEGER) Then
                    ' A stored Nothing or "" counts as "0", so the first numeric value after
                    ' construction or a blank shows as UP when it is positive.
                    If (mstrValue Is Nothing) Then
                        mstrValue = "0"
                    End If
                    If (mstrValue = "") Then
                        mstrValue = "0"
                    End If
                    ' A blank or Nothing update keeps the previous value, so State becomes SAME.
                    ' For example, "100" followed by "" stays "100" with SAME, and "100" followed
                    ' by "101.5" gives UP.
                    If Value Is Nothing OrElse Value.Trim = "" Then
                        Value = mstrValue
                    ElseIf Value.Trim.Length = 0 Then
                        Value = mstrValue
                    End If
                    Dim dblNewValue As Double = Convert.ToDouble(Value)
                    If dblNewValue > Convert.ToDouble(mstrValue) Then
                        mintState = CellState.UP
                    ElseIf dblNewValue < Convert.ToDouble(mstrValue) Then
                        mintState = CellState.DOWN
                    ElseIf dblNewValue = Convert.ToDouble(mstrValue) Then
                        mintState = CellState.SAME
                    Else
                        mintState = CellState.TICKEND
                    End If
                    mstrValue = Value
                    ' Leaves before the plain string store below, which applies only to
                    ' non-numeric types.
                    Exit Try
                End If
                If Value Is Nothing Then
                    Value = ""
                End If
                mstrValue = Value
            Catch ex As Exception
                ' Any conversion failure, such as non-numeric text in a numeric column, blanks the
                ' value. The next numeric update is then compared against "0".
                mstrValue = ""
            End Try
        End Set
    End Property


    ''''<summary>
    ''''SetValueToBlank sets the value of Column to ""
    ''''</summary>
    Public Sub SetValueToBlank()
        mstrValue = ""
    End Sub

    ''''<summary>
    ''''Type property defines the type of data of this ccolumn. Used for Sorting.
    ''''</summary>
    Public Property Type() As Constant.GridConstants.DataType
        Get
            Type = menmType
        End Get
        Set(ByVal Value As Constant.GridConstants.DataType)
            menmType = Value
        End Set
    End Property

    Private mintState As Constant.GridConstants.CellState
    Private mstrValue As String
    Private menmType As Constant.GridConstants.DataType

    ''''<summary>
    ''''Constructor
    ''''</summary>
    Public Sub New()
        mintState = Constant.GridConstants.CellState.TICKEND
    End Sub

    ''''<summary>
    ''''Constructor. Gets the initial value of the column
    ''''</summary>
    Public Sub New(ByVal value As String, Optional ByVal type As Constant.GridConstants.DataType = Constant.GridConstants.DataType.STRING)
        menmType = type
        mintState = Constant.GridConstants.CellState.TICKEND
        ' The value is stored without a numeric check. State stays TICKEND until the first update
        ' through Value.
        mstrValue = value
    End Sub

    ''''<summary>
    ''''Copy Constructor.
    ''''</summary>
    Public Sub New(ByVal pobjMWData As MWData)
        ' Fields are copied directly, so no up/down comparison is made.
        mintState = pobjMWData.mintState
        menmType = pobjMWData.menmType
        mstrValue = pobjMWData.mstrValue
    End Sub
End Class
Public Class MWColumn

    ''''<summary>
    ''''name is name of the column
    ''''</summary>
    Public Property Name() As String
        Get
            Name = mstrName
        End Get
        Set(ByVal Value As String)
            mstrName = Value
        End Set
    End Property

    ''''<summary>
    ''''Position is the Show position of the column
    ''''</summary>
    Public Property Position() As Integer
        Get
            Position = mPosition
        End Get
        Set(ByVal Value As Integer)
            mPosition = Value
        End Set
    End Property

    ''''<summary>
    ''''SortDirection is the sort direction viz. Ascending,Descending,None
    ''''</summary>
    Public Property SortDirection() As Constant.GridConstants.SortDirection
        Get
            SortDirection = mintSortDirection
        End Get
        Set(ByVal Value As Constant.GridConstants.SortDirection)
            mintSortDirection = Value
        End Set
    End Property

    ''''<summary>
    ''''Alignment identifies the text alignment inside the column
    ''''</summary>
    Public Property Alignment() As Constant.GridConstants.TextAlignment
        Get
            ' The alignment is kept as the text of the enum's number and is converted back on
            ' every read.
            Alignment = CType(mstrAlignment, Constant.GridConstants.TextAlignment)
        End Get
        Set(ByVal Value As Constant.GridConstants.TextAlignment)
            mstrAlignment = Value
        End Set
    End Property

    ''''<summary>
    ''''Width is the actual width of the column in pixels
    ''''</summary>
    Public Property Width() As Long
        Get
            Width = mlngWidth
        End Get
        Set(ByVal Value As Long)
            mlngWidth = Value
        End Set
    End Property


    ''''<summary>
    ''''Type identifies the type of the Data in the column
    ''''</summary>
    Public Property Type() As Constant.GridConstants.DataType
        Get
            Type = CType(mintType, Constant.GridConstants.DataType)
        End Get
        Set(ByVal Value As Constant.GridConstants.DataType)
            mintType = Value
        End Set
    End Property

    Private mstrName As String

    Private mintSortDirection As Constant.GridConstants.SortDirection
    ''' <summary>
    ''' This holds the alignment enum's number as text, not a letter code.
    ''' </summary>
    Private mstrAlignment As String
    Private mlngWidth As Long
    Public mPosition As Integer
    Public mstrExchange As String
    Private mintType As Integer

    ''''<summary>
    ''''SetType identifies the type of the Data in the column based on the letter passed from the 
    ''''mapping Dictionary
    ''''</summary>
    ''''<param name="pstrType">Type of the Data in the column</param>
    ''''<remarks>
    ''''</remarks>
    Public Sub SetType(ByVal pstrType As String)
        Dim strType As String
        ' Code layout: first character H hides the column, second gives alignment, third gives
        ' data type, fourth gives the exchange. For example, "VRN" keeps the width, aligns right
        ' and types the column INTEGER.
        Select Case Mid(pstrType, 1, 1)
            Case "H"
                ' Only H sets anything here. Any other first character leaves Width as it was.
                Width = 0
        End Select

        strType = Mid(pstrType, 2, 1)
        ' Unknown or missing letters leave the current alignment or type as they were.
        Select Case strType
            Case "R"
                Alignment = Constant.GridConstants.TextAlignment.RIGHT
            Case "L"
                Alignment = Constant.GridConstants.TextAlignment.LEFT
            Case "C"
                Alignment = Constant.GridConstants.TextAlignment.CENTER
        End Select

        strType = Mid(pstrType, 3, 1)

        Select Case strType
            Case "D"
                Type = Constant.GridConstants.DataType.DOUBLE
            Case "N"
                ' N maps to INTEGER, so the cells of this column get up/down State tracking. D and
                ' A columns do not.
                Type = Constant.GridConstants.DataType.INTEGER
            Case "A"
                Type = Constant.GridConstants.DataType.STRING
        End Select

        ' A code shorter than four characters leaves the exchange as "".
        mstrExchange = Mid(pstrType, 4, 1)

    End Sub

    ''''<summary>
    ''''Startposition is the position of the start of the column in the filedinformation record
    ''''</summary>
    Public Property StartingPosition() As Long
        Get
            StartingPosition = mintStartPosition
        End Get
        Set(ByVal Value As Long)
            mintStartPosition = Value
        End Set
    End Property

    Private mintStartPosition As Long

    ''''<summary>
    ''''Constructor
    ''''</summary>
    Public Sub New()
        ' These defaults apply when SetType later omits or does not recognise a position.
        Type = Constant.GridConstants.DataType.STRING
        Alignment = Constant.GridConstants.TextAlignment.LEFT
        SortDirection = Constant.GridConstants.SortDirection.NONE
    End Sub

    ''''<summary>
    ''''Constructor
    ''''</summary>
    Public Sub New(ByVal pstrCaption As String, ByVal pintWidth As Integer, _
                    Optional ByVal pobjType As Constant.GridConstants.DataType = Constant.GridConstants.DataType.STRING, _
                    Optional ByVal pobjAlignment As Constant.GridConstants.TextAlignment = Constant.GridConstants.TextAlignment.LEFT)
        Name = pstrCaption
        Width = pintWidth
        Type = pobjType
        Alignment = pobjAlignment
        SortDirection = Constant.GridConstants.SortDirection.NONE
    End Sub

    ''''<summary>
    ''''Copy Constructor
    ''''</summary>
    Public Sub New(ByVal pobjMWColumn As MWColumn)
        '->>List of copy constructs. 

        ' Make sure the list is maintained and updated
        ' whenever a new variable is declared.
        mstrName = pobjMWColumn.mstrName
        mPosition = pobjMWColumn.mPosition
        mintSortDirection = pobjMWColumn.mintSortDirection
        mstrAlignment = pobjMWColumn.mstrAlignment
        mlngWidth = pobjMWColumn.mlngWidth
        mintType = pobjMWColumn.mintType
        mintStartPosition = pobjMWColumn.mintStartPosition
        mstrExchange = pobjMWColumn.mstrExchange

    End Sub


End Class
