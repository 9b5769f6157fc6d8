Namespace UtilitiesHelper
    ''' <summary>
    ''' The logged-in user as the login reply (record 1) describes it, and the sub-users and
    ''' institutional clients read from the local Users table (modMDI InitializeAdminJunior). One
    ''' instance is shared (GETInstance) and goes into BusinessLogic.data for Chart.exe.
    ''' </summary>
    <Serializable()> Public Class UtilityLoginDetails

        Private Shared mobjInstance As UtilityLoginDetails

        Public Property UserId As Long
        Public Property UserLoginId As String
        Public Property UserBackOfficeId As String
        Public Property UserFirstName As String
        Public Property UserLastName As String
        ' Constants.UserBean.USER_TYPE_* as text.
        Public Property UserType As String
        Public Property LoginKeyValue As String
        Public Property LoginDone As Boolean
        Public Property DefaultMWID As String = ""
        Public Property InstitutionalClient As Boolean
        Public Property HasSubUsers As Boolean
        Public Property NumberOfSubUsers As Integer
        ' The next three lists are parallel: index i is the same sub-user in each.
        Public Property SubUserIds As String()
        Public Property SubUserLoginIds As String()
        Public Property SubUserBackOfficeIds As String()
        Public Property SubUserDetailsForSmartSearch As UserDetails()
        Public Property InstitutionalClients As UserDetails()

        Private Sub New()
        End Sub

        Public Shared Function GETInstance() As UtilityLoginDetails
            If mobjInstance Is Nothing Then
                mobjInstance = New UtilityLoginDetails
            End If
            Return mobjInstance
        End Function

    End Class
End Namespace
