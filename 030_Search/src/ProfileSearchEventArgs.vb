''' <summary>
''' Event data carrying a Collection of profiles; the constructor stores the given reference and
''' Profiles reads or replaces it.
''' </summary>
Public Class ProfileSearchEventArgs
    Inherits System.EventArgs
    Private mobjProfiles As Collection
    Public Sub New(ByVal pobjProfiles As Collection)
        mobjProfiles = pobjProfiles
    End Sub
    Public Property Profiles() As Collection
        Get
            Return mobjProfiles
        End Get
        Set(ByVal Value As Collection)
            mobjProfiles = Value
        End Set
    End Property
End Class
