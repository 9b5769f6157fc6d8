''' <summary>
''' An entry of the trading-rights level and permission combos: the id sent to the server and the
''' text shown (the combos show Text through DisplayMember).
''' </summary>
Public Class TRItem
    Private mstrID As String
    Private mstrText As String

    Public Sub New(ByVal pstrID As String, ByVal pstrText As String)
        mstrID = pstrID
        mstrText = pstrText
    End Sub

    Public ReadOnly Property ID() As String
        Get
            Return mstrID
        End Get
    End Property

    Public ReadOnly Property Text() As String
        Get
            Return mstrText
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return mstrText
    End Function
End Class
