''' <summary>
''' Holds one record that links a form, identified by a numeric id and a name, to a pair of column
''' names, a common name and an actual name. Each property reads and writes its own private field
''' directly, with no checking or conversion.
''' </summary>
Public Class FormColumnMap
    ''' <summary>
    ''' A Long, so a form id outside the Integer range is kept intact.
    ''' </summary>
    Private mintFormId As Long
    Private mstrFormName As String
    Private mstrCommonColumnName As String
    Private mstrActualColumnName As String

#Region "Pubic Properties"
    Public Property FormId() As Long
        Get
            Return mintFormId
        End Get
        Set(ByVal Value As Long)
            mintFormId = Value
        End Set
    End Property
    Public Property FormName() As String
        Get
            Return mstrFormName
        End Get
        Set(ByVal Value As String)
            mstrFormName = Value

        End Set
    End Property

    Public Property CommonColumnName() As String
        Get
            Return mstrCommonColumnName
        End Get
        Set(ByVal Value As String)
            mstrCommonColumnName = Value
        End Set
    End Property
    Public Property ActualColumnName() As String
        Get
            Return mstrActualColumnName
        End Get
        Set(ByVal Value As String)
            mstrActualColumnName = Value
        End Set
    End Property
#End Region
End Class
