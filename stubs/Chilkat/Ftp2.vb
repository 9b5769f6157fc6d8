' Stand-in for Chilkat's Ftp2 (the component is not to be had): hands on to FtpWebRequest, one
' request per call, so Connect checks the login and Disconnect has no session to close.
' Locked until UnlockComponent succeeds, which no program's code makes it do (Trial.vb).
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

Public Class Ftp2
    Implements IDisposable

    Private mstrLastErrorText As String = ""
    Private mstrRemoteDir As String = ""
    Private mobjListing As List(Of Match)
    Private mthAsync As Threading.Thread
    Private mblnAsyncAbort, mblnAsyncFinished, mblnAsyncSuccess As Boolean
    Private mlngBytesReceived As Long
    Private mdtmTransferStart As DateTime
    Private mdblTransferSeconds As Double

    Public Property Hostname As String = ""
    Public Property Port As Integer = 21
    Public Property Username As String = ""
    Public Property Password As String = ""
    ''' <summary>
    ''' EnableEvents, AutoFeat, AutoSyst and KeepSessionLog are stored, but nothing in this stub
    ''' reads them. Chilkat uses them to raise events, send FEAT and SYST after connecting, and keep
    ''' a session log; here none of that happens.
    ''' </summary>
    Public Property EnableEvents As Boolean
    Public Property AutoFeat As Boolean = True
    Public Property AutoSyst As Boolean = True
    Public Property AuthTls As Boolean
    Public Property Ssl As Boolean
    Public Property KeepSessionLog As Boolean

    Public ReadOnly Property LastErrorText() As String
        Get
            Return mstrLastErrorText
        End Get
    End Property

    ''' <summary>
    ''' In Chilkat, any unlock string starts a trial and this returns True. This stub returns True
    ''' only when Trial.Unlocked is set; otherwise it returns False and leaves Trial's message in
    ''' LastErrorText.
    ''' </summary>
    Public Function UnlockComponent(ByVal pstrUnlockCode As String) As Boolean
        Return Trial.UnlockComponent("Ftp2", pstrUnlockCode, mstrLastErrorText)
    End Function

    Private Function NewRequest(ByVal pstrRemotePath As String, ByVal pstrMethod As String) As FtpWebRequest
        Dim lstrPath As String = If(pstrRemotePath.StartsWith("/"), pstrRemotePath.TrimStart("/"c), mstrRemoteDir & pstrRemotePath)
        Dim lobjRequest As FtpWebRequest = CType(WebRequest.Create("ftp://" & Hostname & If(Port = 21, "", ":" & Port) & "/" & lstrPath), FtpWebRequest)
        lobjRequest.Method = pstrMethod
        lobjRequest.Credentials = New NetworkCredential(Username, Password)
        ' AuthTls and Ssl both map to FtpWebRequest.EnableSsl, which is explicit AUTH TLS. In
        ' Chilkat, Ssl means implicit TLS from the first byte, which this stub never does, so a
        ' server that wants implicit TLS will fail here.
        lobjRequest.EnableSsl = AuthTls OrElse Ssl
        lobjRequest.KeepAlive = False
        Return lobjRequest
    End Function

    ' Runs one request; a failure leaves its message in LastErrorText.
    Private Function Send(ByVal pstrRemotePath As String, ByVal pstrMethod As String) As FtpWebResponse
        If Trial.IsLocked("Ftp2", mstrLastErrorText) Then Return Nothing
        Try
            Dim lobjResponse As FtpWebResponse = CType(NewRequest(pstrRemotePath, pstrMethod).GetResponse(), FtpWebResponse)
            mstrLastErrorText = ""
            Return lobjResponse
        Catch ex As Exception
            mstrLastErrorText = pstrMethod & " " & Hostname & "/" & pstrRemotePath & ": " & ex.Message
            Return Nothing
        End Try
    End Function

    Public Function Connect() As Boolean
        Dim lobjResponse As FtpWebResponse = Send("", WebRequestMethods.Ftp.PrintWorkingDirectory)
        If lobjResponse Is Nothing Then Return False
        lobjResponse.Close()
        Return True
    End Function

    Public Function Disconnect() As Boolean
        Return True
    End Function

    Public Function ChangeRemoteDir(ByVal pstrDirectory As String) As Boolean
        Dim lstrOldDir As String = mstrRemoteDir
        mstrRemoteDir = If(pstrDirectory.StartsWith("/"), "", mstrRemoteDir) & pstrDirectory.Trim("/"c) & "/"
        mobjListing = Nothing
        If NumFilesAndDirs() >= 0 Then Return True
        mstrRemoteDir = lstrOldDir
        Return False
    End Function

    ' Lists the remote folder (Unix or DOS listing); -1 when it cannot be listed.
    Public Function NumFilesAndDirs() As Integer
        If mobjListing Is Nothing Then
            Dim lobjResponse As FtpWebResponse = Send("", WebRequestMethods.Ftp.ListDirectoryDetails)
            If lobjResponse Is Nothing Then Return -1
            mobjListing = New List(Of Match)
            Using lobjReader As New StreamReader(lobjResponse.GetResponseStream())
                Do While lobjReader.Peek() >= 0
                    Dim lobjMatch As Match = Regex.Match(lobjReader.ReadLine(), "^(?:(?<type>[-dl])\S*(?:\s+\S+){7}|\S+\s+\S+\s+(?<type><DIR>|\d+))\s+(?<name>.+)$")
                    If lobjMatch.Success Then mobjListing.Add(lobjMatch)
                Loop
            End Using
            lobjResponse.Close()
        End If
        Return mobjListing.Count
    End Function

    Public Function GetIsDirectory(ByVal pintIndex As Integer) As Boolean
        Dim lstrType As String = mobjListing(pintIndex).Groups("type").Value
        Return lstrType = "d" OrElse lstrType = "<DIR>"
    End Function

    Public Function GetFilename(ByVal pintIndex As Integer) As String
        Return mobjListing(pintIndex).Groups("name").Value
    End Function

    Public Function GetSizeByName(ByVal pstrRemoteFileName As String) As Long
        Dim lobjResponse As FtpWebResponse = Send(pstrRemoteFileName, WebRequestMethods.Ftp.GetFileSize)
        If lobjResponse Is Nothing Then Return -1
        Dim llngSize As Long = lobjResponse.ContentLength
        lobjResponse.Close()
        Return llngSize
    End Function

    Public Function GetFile(ByVal pstrRemoteFileName As String, ByVal pstrLocalFileName As String) As Boolean
        mblnAsyncAbort = False
        Dim lobjResponse As FtpWebResponse = Send(pstrRemoteFileName, WebRequestMethods.Ftp.DownloadFile)
        If lobjResponse Is Nothing Then Return False
        mlngBytesReceived = 0
        mdblTransferSeconds = 0
        mdtmTransferStart = DateTime.Now
        Try
            Dim lbytBuffer(65535) As Byte
            Using lobjStream As Stream = lobjResponse.GetResponseStream(), lobjFile As FileStream = File.Create(pstrLocalFileName)
                Dim lintRead As Integer = lobjStream.Read(lbytBuffer, 0, lbytBuffer.Length)
                Do While lintRead > 0 AndAlso Not mblnAsyncAbort
                    lobjFile.Write(lbytBuffer, 0, lintRead)
                    mlngBytesReceived += lintRead
                    mdblTransferSeconds = (DateTime.Now - mdtmTransferStart).TotalSeconds
                    lintRead = lobjStream.Read(lbytBuffer, 0, lbytBuffer.Length)
                Loop
            End Using
            If mblnAsyncAbort Then mstrLastErrorText = "GetFile " & pstrRemoteFileName & ": aborted"
            Return Not mblnAsyncAbort
        Catch ex As Exception
            mstrLastErrorText = "GetFile " & pstrRemoteFileName & ": " & ex.Message
            Return False
        Finally
            lobjResponse.Close()
        End Try
    End Function

    Public Function AsyncGetFileStart(ByVal pstrRemoteFileName As String, ByVal pstrLocalFileName As String) As Boolean
        If Trial.IsLocked("Ftp2", mstrLastErrorText) Then Return False
        mblnAsyncFinished = False
        mblnAsyncSuccess = False
        mlngBytesReceived = 0
        mthAsync = New Threading.Thread(Sub()
                                            mblnAsyncSuccess = GetFile(pstrRemoteFileName, pstrLocalFileName)
                                            mblnAsyncFinished = True
                                        End Sub)
        mthAsync.IsBackground = True
        mthAsync.Start()
        Return True
    End Function

    Public ReadOnly Property AsyncFinished() As Boolean
        Get
            Return mblnAsyncFinished
        End Get
    End Property

    Public ReadOnly Property AsyncSuccess() As Boolean
        Get
            Return mblnAsyncSuccess
        End Get
    End Property

    Public ReadOnly Property AsyncBytesReceived() As Long
        Get
            Return mlngBytesReceived
        End Get
    End Property

    ' Bytes per second of the current or last download.
    Public ReadOnly Property DownloadRate() As Integer
        Get
            If mdblTransferSeconds <= 0 Then Return 0
            Return CInt(mlngBytesReceived / mdblTransferSeconds)
        End Get
    End Property

    Public Sub AsyncAbort()
        mblnAsyncAbort = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        AsyncAbort()
    End Sub

End Class
