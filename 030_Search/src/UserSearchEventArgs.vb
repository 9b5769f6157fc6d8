''' <summary>
''' event send the search result of user collection
''' </summary>
Public Class UserSearchEventArgs
    Inherits System.EventArgs
    ''' <summary>
    ''' Holds the caller's Collection of found users by reference. Changes the caller makes later
    ''' show through Users.
    ''' </summary>
    Private mobjUsers As Collection
    Public Sub New(ByVal pobjUsers As Collection)
        mobjUsers = pobjUsers
    End Sub
    Public Property Users() As Collection
        Get
            Return mobjUsers
        End Get
        Set(ByVal Value As Collection)
            mobjUsers = Value
        End Set
    End Property
End Class
