Imports Finisar.SQLite
Imports Utilities

Namespace LDB
''' <summary>
''' The Users table of the user's Transaction database, as LoginBackOfficeIdControl.User keeps it,
''' with the calls the main program makes through LDB: the table opened with the application path,
''' a whole client master download stored at once, the institutional clients and the user id of a
''' back-office id.
''' </summary>
Public Class User
    Inherits LoginBackOfficeIdControl.User

    Private mobjInstitutionalClients As New ArrayList

    ''' <summary>
    ''' The base class finds the start-up folder itself, so the path is not needed here.
    ''' </summary>
    Public Overloads Shared Function OpenTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, ByVal pblnCheckTable As Boolean) As Boolean
        If Not pblnCheckTable AndAlso Not pobjConnection Is Nothing Then Return True
        Return LoginBackOfficeIdControl.User.OpenTable(pobjConnection, plngUserIdForConnection)
    End Function

    ''' <summary>
    ''' Fills the sub-user lists as the base class does, then the institutional clients (rows with
    ''' IS_InstitutionClient 'Y').
    ''' </summary>
    Public Overloads Function CheckForUsersWithOwnerId(ByVal pobjConnection As SQLiteConnection) As Boolean
        Dim lobjClients() As UserDetails
        Dim lblnHasUsers As Boolean = MyBase.CheckForUsersWithOwnerId(pobjConnection)
        mobjInstitutionalClients = New ArrayList
        lobjClients = FetchUsersForSmartSearch(pobjConnection, "", True, True)
        If Not lobjClients Is Nothing Then mobjInstitutionalClients.AddRange(lobjClients)
        Return lblnHasUsers
    End Function

    ''' <summary>
    ''' ArrayList of UserDetails, filled by CheckForUsersWithOwnerId.
    ''' </summary>
    Public ReadOnly Property InstitutionalClients() As ArrayList
        Get
            Return mobjInstitutionalClients
        End Get
    End Property

    ''' <summary>
    ''' Stores every user record of a client master reply through one command. The user count of
    ''' the reply header and the last flag (False from frmDownloadClientMaster) are not needed.
    ''' </summary>
    Public Overloads Function SetUser(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrUserStream As String, ByVal plngNumberOfUsers As Long, ByVal pblnFlag As Boolean) As Boolean
        Return SetUser(pobjConnection, plngUserIdForConnection, pstrUserStream, pobjConnection.CreateCommand())
    End Function

    ''' <summary>
    ''' The user id stored for this back-office id (the case of the letters does not matter), or 0
    ''' when no user has it.
    ''' </summary>
    Public Shared Function GetUserId(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrBackOfficeId As String) As Long
        Dim lobjUsers() As UserDetails
        If pobjConnection Is Nothing Then OpenTable(pobjConnection, plngUserIdForConnection)
        lobjUsers = New User().FetchUsersForSmartSearch(pobjConnection, pstrBackOfficeId.Trim)
        If Not lobjUsers Is Nothing Then
            For Each lobjUser As UserDetails In lobjUsers
                If String.Compare(lobjUser.BackOfficeId, pstrBackOfficeId.Trim, True) = 0 Then Return lobjUser.UserId
            Next
        End If
        Return 0
    End Function

End Class
End Namespace
