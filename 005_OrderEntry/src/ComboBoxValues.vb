''' <summary>
''' Pairs a display name with an integer ID for a combo box item. ToString returns the name, so the
''' list shows it. The Object-typed properties cast on set and throw if the value cannot convert.
''' </summary>
Public Class ComboBoxValues

    Private mstrName As String
    Private mintId As Integer

    Public Property Name() As Object
        Get
            Return mstrName
        End Get
        Set(ByVal Value As Object)
            mstrName = CType(Value, String)
        End Set
    End Property

    Public Property Id() As Object
        Get
            Return mintId
        End Get
        Set(ByVal Value As Object)
            mintId = CType(Value, Integer)
        End Set
    End Property
    Public Sub New(ByVal pstrName As String, ByVal pintID As Integer)
        mstrName = pstrName
        mintId = pintID
    End Sub
    Public Overrides Function ToString() As String
        Return mstrName
    End Function

End Class
