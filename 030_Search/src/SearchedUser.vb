''' <summary>
''' Plain holder for one found user. Fields stay Nothing until set, and setters do no validation.
''' </summary>
Public Class SearchedUser
    ''' <summary>
    ''' Each of these five fields backs exactly one public property below, and no other code in the
    ''' class touches them.
    ''' </summary>
    Private mstrId As String
    Private mstrFirstName As String
    Private mstrLastName As String
    Private mstrLoginId As String
    Private mstrBackOfficeId As String

    ''' <summary>
    ''' The empty constructor means a caller creates the object first, then assigns whichever
    ''' properties it has.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Id, LoginId and BackOfficeId are three separate strings with no link kept between them.
    ''' </summary>
    Public Property Id() As String
        Get
            Return mstrId
        End Get
        Set(ByVal Value As String)
            mstrId = Value
        End Set
    End Property
    Public Property FirstName() As String
        Get
            Return mstrFirstName
        End Get
        Set(ByVal Value As String)
            mstrFirstName = Value
        End Set
    End Property
    Public Property LastName() As String
        Get
            Return mstrLastName
        End Get
        Set(ByVal Value As String)
            mstrLastName = Value
        End Set
    End Property
    Public Property LoginId() As String
        Get
            Return mstrLoginId
        End Get
        Set(ByVal Value As String)
            mstrLoginId = Value
        End Set
    End Property
    ''' <summary>
    ''' Each getter returns the last assigned value unchanged, so an empty string and Nothing stay
    ''' distinct.
    ''' </summary>
    Public Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            mstrBackOfficeId = Value
        End Set
    End Property
End Class
