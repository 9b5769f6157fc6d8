Imports System.Net

''' <summary>
''' Fetches files from one folder of an FTP server through FtpWebRequest. Each download logs in,
''' transfers in binary mode and logs out, so no session stays open between files. MessageString
''' holds the server's last reply, or the error of the last failed download.
''' </summary>
Public Class clsFTP

    Private mstrRemoteHost As String
    Private mstrRemotePath As String
    Private mstrRemoteUser As String
    Private mstrRemotePassword As String
    Private mintRemotePort As Integer
    Private mstrMessageString As String = ""

    ''' <summary>
    ''' A port of zero or less falls back to 21, the standard FTP control port.
    ''' </summary>
    Public Sub New(ByVal pstrRemoteHost As String, ByVal pstrRemotePath As String, ByVal pstrRemoteUser As String, ByVal pstrRemotePassword As String, ByVal pintRemotePort As Integer)
        mstrRemoteHost = pstrRemoteHost
        mstrRemotePath = pstrRemotePath
        mstrRemoteUser = pstrRemoteUser
        mstrRemotePassword = pstrRemotePassword
        mintRemotePort = If(pintRemotePort > 0, pintRemotePort, 21)
    End Sub

    Public ReadOnly Property MessageString() As String
        Get
            Return mstrMessageString
        End Get
    End Property

    ''' <summary>
    ''' Fetches RemotePath/pstrRemoteFileName into pstrLocalFileName. With pblnResume an existing
    ''' local file is continued from its length; otherwise it is overwritten. A failure throws.
    ''' </summary>
    Public Sub DownloadFile(ByVal pstrRemoteFileName As String, ByVal pstrLocalFileName As String, ByVal pblnResume As Boolean)
        Dim lstrFolder As String = If(mstrRemotePath, "").Trim("/"c)
        Dim lobjRequest As FtpWebRequest = CType(WebRequest.Create("ftp://" & mstrRemoteHost & ":" & mintRemotePort & "/" & If(lstrFolder = "", "", lstrFolder & "/") & pstrRemoteFileName), FtpWebRequest)
        lobjRequest.Method = WebRequestMethods.Ftp.DownloadFile
        lobjRequest.Credentials = New NetworkCredential(mstrRemoteUser, mstrRemotePassword)
        lobjRequest.UseBinary = True
        lobjRequest.KeepAlive = False
        Dim lblnResume As Boolean = pblnResume AndAlso IO.File.Exists(pstrLocalFileName)
        If lblnResume Then lobjRequest.ContentOffset = New IO.FileInfo(pstrLocalFileName).Length
        Try
            Using lobjResponse As FtpWebResponse = CType(lobjRequest.GetResponse(), FtpWebResponse),
                  lobjFile As New IO.FileStream(pstrLocalFileName, If(lblnResume, IO.FileMode.Append, IO.FileMode.Create))
                lobjResponse.GetResponseStream().CopyTo(lobjFile)
                mstrMessageString = lobjResponse.StatusDescription
            End Using
        Catch ex As Exception
            mstrMessageString = pstrRemoteFileName & " : " & ex.Message
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Each download closes its own connection, so only the last reply is cleared here.
    ''' </summary>
    Public Sub CloseConnection()
        mstrMessageString = ""
    End Sub

End Class
