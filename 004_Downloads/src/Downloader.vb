' Holds FTP, HTTP and proxy settings and hands them to a frmDeltaDownload form that performs the
' actual script download. SetDownloadParameters must run first, because both DownloadScripts
' overloads pass the stored fields straight to the form; otherwise mstrFtpPath goes as an empty
' string and the rest as Nothing. One overload shows the form modally, and the other runs the
' form's download directly and returns its result. Exceptions are shown in a message box, not
' rethrown.
Imports GUI.Constants
Imports DataForStocks.GetDataForStocks.ENUM_DATA_TABLE
Imports Utilities.TextFiles.Mdk
Imports Utilities.String
Imports HTTPRequestHelper
Imports Utilities.CompressData

Public Class Downloader
    ''' <summary>
    ''' Replaced by the caller's object on every DownloadScripts call and passed to the form's
    ''' constructor.
    ''' </summary>
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks = Nothing
    Private mblnExitApplication As Boolean
    Private mstrFtpServer As String
    Private mstrFtpUserName As String
    Private mstrFtpPassword As String
    Private mstrFtpPath As String = ""
    Private mstrFtpMastersFileName As String
    Private mstrFtpScreensFileName As String
    Private mstrFtpCommoditiesFileName As String
    Private mstrProxyUser As String
    Private mstrProxyPassword As String
    Private mstrHttpScriptFileLocation As String

    Public Enum DOWNLOAD_TYPE
        Ftp
        Http
        [Partial]
    End Enum


#Region "Downloads with Progress Form"

    ''' <summary>
    ''' Interactive path: the dialog blocks until the user closes it, and no success result comes
    ''' back to the caller.
    ''' </summary>
    Public Sub DownloadScripts(ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks)
        Try
            mobjGetDataForStocks = pobjGetDataForStocks
            Dim l_objDeltaDownload As frmDeltaDownload = New frmDeltaDownload(mobjGetDataForStocks)
            l_objDeltaDownload.SetDownloadParameters(mstrFtpMastersFileName, mstrFtpScreensFileName, mstrFtpServer, mstrFtpPath, mstrFtpUserName, mstrFtpPassword, mstrHttpScriptFileLocation, mstrProxyPassword, mstrProxyUser)
            l_objDeltaDownload.ShowDialog()
        Catch l_objException As Exception
            MessageBox.Show("Error in Download : " & l_objException.Message, MY_TITLE)
        End Try
    End Sub

    Public Function DownloadScripts(ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal pblnMasters As Boolean, ByVal pblnScreens As Boolean, Optional ByVal pintDownloadType As DOWNLOAD_TYPE = DOWNLOAD_TYPE.Ftp) As Boolean
        Try
            mobjGetDataForStocks = pobjGetDataForStocks
            Dim l_objDeltaDownload As frmDeltaDownload = New frmDeltaDownload(mobjGetDataForStocks)
            l_objDeltaDownload.SetDownloadParameters(mstrFtpMastersFileName, mstrFtpScreensFileName, mstrFtpServer, mstrFtpPath, mstrFtpUserName, mstrFtpPassword, mstrHttpScriptFileLocation, mstrProxyPassword, mstrProxyUser)
            ' No dialog is shown here; the form only runs its download, with the type defaulting
            ' to Ftp when the caller omits it.
            Return l_objDeltaDownload.DownloadScripts(pblnMasters, pblnScreens, pintDownloadType)
        Catch l_objException As Exception
            MessageBox.Show("Error in Download : " & l_objException.Message, MY_TITLE)
            ' False covers both a failed download and an exception raised while setting up or
            ' running it.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only stores values, with no validation or connection. The proxy password comes before the
    ''' proxy user, in the same order the form's method takes them.
    ''' </summary>
    Public Sub SetDownloadParameters(ByVal pstrFtpMastersFileName As String, ByVal pstrFtpScreensFileName As String, ByVal pstrFtpServer As String, ByVal pstrFtpPath As String, ByVal pstrFtpUserName As String, ByVal pstrFtpPassword As String, ByVal pstrHttpScriptFileLocation As String, ByVal pstrProxyPassword As String, ByVal pstrProxyUser As String)
        mstrFtpMastersFileName = pstrFtpMastersFileName
        mstrFtpScreensFileName = pstrFtpScreensFileName
        mstrFtpServer = pstrFtpServer
        mstrFtpPath = pstrFtpPath
        mstrFtpUserName = pstrFtpUserName
        mstrFtpPassword = pstrFtpPassword
        mstrHttpScriptFileLocation = pstrHttpScriptFileLocation
        mstrProxyPassword = pstrProxyPassword
        mstrProxyUser = pstrProxyUser
    End Sub
#End Region

End Class
