''' <summary>
''' A market watch column: the 026 column (caption, position, width, type, alignment, sort) plus
''' what the multi-leg grid needs, its leg, its place in the quote message, its formula and its
''' market watch field record.
''' </summary>
Public Class MWColumn
    Inherits Global.MarketWatchControl.MWColumn

    ''' <summary>
    ''' Field positions of a column record in the market watch reply.
    ''' </summary>
    Public Enum RECORD_FIELDS
        ID
        FieldId
        LegID
        Position
        Name
        FormulaText
        Width
        Alignment
        Unused
        Type
        PositionInMessage
        SortDirection
        SortSequence
        RowState
    End Enum

    Private mintID As Integer
    Private mintFieldId As Integer
    Private mintLegID As Integer
    Private mstrFormulaText As String = ""
    Private mintPositionInMessage As Integer = -1
    Private mintSortSequence As Integer
    Private mintRowState As Integer
    Private mlngMinWidth As Long

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Reads one column record. When the leg has a name in parrLegNames the caption becomes
    ''' "LegName.Caption", e.g. "L1.LTP".
    ''' </summary>
    Public Sub New(ByVal parrColumnInfo() As String, ByVal parrLegNames As ArrayList)
        MyBase.New()
        mintID = CInt(Val(parrColumnInfo(RECORD_FIELDS.ID)))
        mintFieldId = CInt(Val(parrColumnInfo(RECORD_FIELDS.FieldId)))
        mintLegID = CInt(Val(parrColumnInfo(RECORD_FIELDS.LegID)))
        Position = CInt(Val(parrColumnInfo(RECORD_FIELDS.Position)))
        Name = parrColumnInfo(RECORD_FIELDS.Name)
        If Not parrLegNames Is Nothing AndAlso mintLegID < parrLegNames.Count Then
            If CStr(parrLegNames(mintLegID)).Trim.Length > 0 Then
                Name = CStr(parrLegNames(mintLegID)).Trim & "." & Name
            End If
        End If
        mstrFormulaText = parrColumnInfo(RECORD_FIELDS.FormulaText)
        Width = CLng(Val(parrColumnInfo(RECORD_FIELDS.Width)))
        ' The record numbers alignments as the screen fields do (021 Screen.GetSFType): 2 right,
        ' 1 centre, anything else left.
        Select Case Val(parrColumnInfo(RECORD_FIELDS.Alignment))
            Case 2
                Alignment = Constant.GridConstants.TextAlignment.RIGHT
            Case 1
                Alignment = Constant.GridConstants.TextAlignment.CENTER
            Case Else
                Alignment = Constant.GridConstants.TextAlignment.LEFT
        End Select
        Type = CType(CInt(Val(parrColumnInfo(RECORD_FIELDS.Type))), Constant.GridConstants.DataType)
        If parrColumnInfo(RECORD_FIELDS.PositionInMessage).Trim.Length > 0 Then
            mintPositionInMessage = CInt(parrColumnInfo(RECORD_FIELDS.PositionInMessage))
        End If
        SortDirection = CType(CInt(Val(parrColumnInfo(RECORD_FIELDS.SortDirection))), Constant.GridConstants.SortDirection)
        mintSortSequence = CInt(Val(parrColumnInfo(RECORD_FIELDS.SortSequence)))
        mintRowState = CInt(Val(parrColumnInfo(RECORD_FIELDS.RowState)))
    End Sub

    Public Property ID() As Integer
        Get
            Return mintID
        End Get
        Set(ByVal Value As Integer)
            mintID = Value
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

    Public Property LegID() As Integer
        Get
            Return mintLegID
        End Get
        Set(ByVal Value As Integer)
            mintLegID = Value
        End Set
    End Property

    ''' <summary>
    ''' Blank for a data column; otherwise the formula evaluated for every row.
    ''' </summary>
    Public Property FormulaText() As String
        Get
            Return mstrFormulaText
        End Get
        Set(ByVal Value As String)
            mstrFormulaText = Value
        End Set
    End Property

    ''' <summary>
    ''' Field of the quote message (61) shown in the column; -1 for a label column.
    ''' </summary>
    Public Property PositionInMessage() As Integer
        Get
            Return mintPositionInMessage
        End Get
        Set(ByVal Value As Integer)
            mintPositionInMessage = Value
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

    Public Property RowState() As Integer
        Get
            Return mintRowState
        End Get
        Set(ByVal Value As Integer)
            mintRowState = Value
        End Set
    End Property

    ''' <summary>
    ''' The exchange letter SetType reads from the fourth character of the type code.
    ''' </summary>
    Public Property Exchange() As String
        Get
            Return mstrExchange
        End Get
        Set(ByVal Value As String)
            mstrExchange = Value
        End Set
    End Property

    ''' <summary>
    ''' Width of the widest text drawn in the column; a resize does not go below it.
    ''' </summary>
    Public Property MinWidth() As Long
        Get
            Return mlngMinWidth
        End Get
        Set(ByVal Value As Long)
            mlngMinWidth = Value
        End Set
    End Property

End Class
