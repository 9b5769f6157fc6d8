''' <summary>
''' Holds one profile's id, name and description as plain strings, filled in through the properties
''' after the empty constructor runs. All three stay Nothing until set, and no property checks or
''' converts what it is given.
''' </summary>
Public Class SearchedProfile
    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mstrProfileDesc As String

    Public Sub New()

    End Sub
    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value
        End Set
    End Property
    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
        End Set
    End Property
    Public Property ProfileDescription() As String
        Get
            Return mstrProfileDesc
        End Get
        Set(ByVal Value As String)
            mstrProfileDesc = Value
        End Set
    End Property
End Class
