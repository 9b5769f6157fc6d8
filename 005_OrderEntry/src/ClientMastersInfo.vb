' Plain holder for one user master row, with one property per column, each backed by a private
' field and applying no validation or conversion. The controller's loaders set the properties one
' column at a time, so a column that was null stays Nothing, or 0 for the ID.
Imports Constants

Public Class ClientMastersInfo
    Private mintUSID As Integer
    Private mstrUSLoginID As String
    Private mstrUSBackOfficeID As String
    Private mstrFirstName As String
    Private mstrLastName As String
    Private mstrUSstatus As String
    Private mstrUSType As String
    Private mstrUSCreatedAt As String

    Public Property USID() As Integer
        Get
            Return mintUSID
        End Get
        Set(ByVal Value As Integer)
            mintUSID = Value
        End Set
    End Property

    Public Property USLoginID() As String
        Get
            Return mstrUSLoginID
        End Get
        Set(ByVal Value As String)
            mstrUSLoginID = Value
        End Set
    End Property

    Public Property USBackOfficeID() As String
        Get
            Return mstrUSBackOfficeID
        End Get
        Set(ByVal Value As String)
            mstrUSBackOfficeID = Value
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

    ''' <summary>
    ''' Holds the raw status code as text when filled by GetclientMastersInfo, but the status
    ''' display name when filled by SearchClientMaster.
    ''' </summary>
    Public Property USstatus() As String
        Get
            Return mstrUSstatus
        End Get
        Set(ByVal Value As String)
            mstrUSstatus = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the raw type code as text when filled by GetclientMastersInfo, but the type display
    ''' name when filled by SearchClientMaster.
    ''' </summary>
    Public Property USType() As String
        Get
            Return mstrUSType
        End Get
        Set(ByVal Value As String)
            mstrUSType = Value
        End Set
    End Property

    Public Property USCreatedAt() As String
        Get
            Return mstrUSCreatedAt
        End Get
        Set(ByVal Value As String)
            mstrUSCreatedAt = Value
        End Set
    End Property

End Class
