Namespace UtilitiesHelper
    ''' <summary>
    ''' Where the back end is and what every request carries. SERVER and the proxy settings come
    ''' from the connection settings file (record 0 of the login reply can replace SERVER); UserId
    ''' and LoginKeyValue come from the login reply. Each request adds LoginKeyName=LoginKeyValue and
    ''' ThickClientParameter=ThickClientValue. One instance is shared (GetInstance) and goes into
    ''' BusinessLogic.data for Chart.exe.
    ''' </summary>
    <Serializable()> Public Class UtilityConnParameters

        Private Shared mobjInstance As UtilityConnParameters

        Public Property SERVER As String = ""
        Public Property PROXYSERVER As String = ""
        Public Property PROXYPORT As Integer
        Public Property PROXYUSER As String = ""
        Public Property PROXYPASSWORD As String = ""
        Public Property UserId As Long
        Public Property LoginKeyValue As String
        ' The parameter names and value the downloader (010 DownloadUpdates) sends as well.
        Public Property LoginKeyName As String = "LoginKey"
        Public Property ThickClientParameter As String = "Thick Client"
        Public Property ThickClientValue As String = "Y"

        Private Sub New()
        End Sub

        Public Shared Function GetInstance() As UtilityConnParameters
            If mobjInstance Is Nothing Then
                mobjInstance = New UtilityConnParameters
            End If
            Return mobjInstance
        End Function

    End Class
End Namespace
