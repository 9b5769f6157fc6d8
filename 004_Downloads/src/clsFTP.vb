' Downloads one zip file from an FTP server with the Chilkat Ftp2 component on a background
' thread, then extracts it into the application folder. The constructor stores the connection
' settings and reads the UseSecureFTP flag. GetFTPFile stops any earlier run and starts
' AsyncStartDownload, which connects, polls progress and calls UnZipDownloadedFile on success.
' Callers learn the outcome only through the events, which are raised on the worker thread. The
' lobjFtp field is shared between the worker and CloseThread so that a running transfer can be
' aborted.
Imports System.Net.Sockets
Imports System.IO
Imports System.Text
Imports System.Diagnostics
Imports HTTPRequestHelper
Imports Utilities.CompressData

Public Class clsFTP : Implements System.IDisposable

    ''' <summary>
    ''' Raised with False on every failure path; it is raised with True only after extraction
    ''' completes.
    ''' </summary>
    Public Event EShowDownLoadStatus(ByVal pblnStatus As Boolean, ByVal pstrMsg As String, ByVal pstrFileName As String)
    ''' <summary>
    ''' The first argument carries the percentage computed in the poll loop, and the second the rate
    ''' and byte-count text.
    ''' </summary>
    Public Event EShowDownLoadRate(ByVal pstrDownloadRate As Integer, ByVal pstrBtyesRecvd As String, ByVal pstrFileName As String)
    Public Event EInitialize(ByVal pstrFileName As String)
    ''' <summary>
    ''' Raised when extraction begins, so the user interface can stop offering an abort during the
    ''' unzip.
    ''' </summary>
    Public Event EDisableAbortDownload()

    ''' <summary>
    ''' Set only while a transfer runs and cleared in the worker's Finally block; CloseThread reads
    ''' it to abort the transfer.
    ''' </summary>
    Private WithEvents lobjFtp As Chilkat.Ftp2

    Private m_sRemoteHost As String
    Private m_sRemotePath As String
    Private m_sRemoteUser As String
    Private m_FileName As String
    Private m_AppPath As String
    Private m_sRemotePassword As String
    Private m_sMess As String
    Private m_iRemotePort As Integer
    Private m_iBytes As Integer
    Private m_objClientSocket As Socket
    Private m_iRetValue As Integer
    Private m_bLoggedIn As Boolean
    Private m_sMes As String
    Private m_sReply As String
    Public Const BLOCK_SIZE As Integer = 512
    Dim m_aBuffer(BLOCK_SIZE) As [Byte]
    Dim ASCII As Encoding = Encoding.ASCII
    Public flag_bool As Boolean
    Private m_sMessageString As String
    ''' <summary>
    ''' Stays False when the config value cannot be read, so plain FTP is the fallback.
    ''' </summary>
    Private mblnUseSecureFTP As Boolean
    Private mthDownload As Threading.Thread

    ''' <summary>
    ''' A port of zero or less falls back to 21, so passing 0 connects on port 21.
    ''' </summary>
    Public Sub New(ByVal sRemoteHost As String, ByVal sRemotePath As String, ByVal sRemoteUser As String, ByVal sRemotePassword As String, ByVal iRemotePort As Integer, ByVal sRemoteFileName As String, ByVal sAppPath As String)
        m_sRemoteHost = sRemoteHost
        m_sRemotePath = sRemotePath
        m_sRemoteUser = sRemoteUser
        m_sRemotePassword = sRemotePassword
        m_sMessageString = ""
        If iRemotePort > 0 Then
            m_iRemotePort = iRemotePort
        Else
            m_iRemotePort = 21
        End If

        m_bLoggedIn = False
        m_FileName = sRemoteFileName
        m_AppPath = sAppPath

        ReadSecureFTPFlag()

    End Sub

    Private Sub ReadSecureFTPFlag()
        Try
            Dim reader As New System.Configuration.AppSettingsReader()

            ' Any failure to read or convert the setting lands in the catch below and leaves the
            ' flag unchanged.
            Me.mblnUseSecureFTP = CBool(reader.GetValue("UseSecureFTP", GetType(Boolean)))

        Catch objException As Exception
            Debug.WriteLine("Error while reading UseSecureFTP from config file." & objException.Message)
        End Try
    End Sub

    Public Property RemoteHostFTPServer() As String
        Get
            Return Me.m_sRemoteHost
        End Get
        Set(ByVal Value As String)
            Me.m_sRemoteHost = Value
        End Set
    End Property
    Public Property RemotePort() As Integer
        Get
            Return Me.m_iRemotePort
        End Get
        Set(ByVal Value As Integer)
            Me.m_iRemotePort = Value
        End Set
    End Property
    Public Property RemotePath() As String
        Get
            Return Me.m_sRemotePath
        End Get
        Set(ByVal Value As String)
            Me.m_sRemotePath = Value
        End Set
    End Property
    Public Property RemotePassword() As String
        Get
            Return Me.m_sRemotePassword
        End Get
        Set(ByVal Value As String)
            Me.m_sRemotePassword = Value
        End Set
    End Property
    Public Property RemoteUser() As String
        Get
            Return Me.m_sRemoteUser
        End Get
        Set(ByVal Value As String)
            Me.m_sRemoteUser = Value
        End Set
    End Property

    Public Property RemoteFileName() As String
        Get
            Return Me.m_FileName
        End Get
        Set(ByVal Value As String)
            Me.m_FileName = Value
        End Set
    End Property

    Public Property ApplicationPath() As String
        Get
            Return Me.m_AppPath
        End Get
        Set(ByVal Value As String)
            Me.m_AppPath = Value
        End Set
    End Property

    Public Property MessageString() As String
        Get
            Return Me.m_sMessageString
        End Get
        Set(ByVal Value As String)
            Me.m_sMessageString = Value
        End Set
    End Property


    'Begin downloading the File
    Public Function GetFTPFile()

        ' Aborting first means a second call replaces the earlier download instead of running
        ' alongside it.
        CloseThread()

        ' The caller returns at once; the result arrives only through the status event.
        mthDownload = New Threading.Thread(AddressOf AsyncStartDownload)
        mthDownload.Start()
    End Function

    ''' <summary>
    ''' Steps run in this order: unlock, connect, delete the local copy, read the size, start the
    ''' async get, poll, then unzip. Exceptions in the inner block, other than a thread abort, also
    ''' raise a failed status event.
    ''' </summary>
    Private Sub AsyncStartDownload()
        ' Kept in a local variable so that the Finally block disposes exactly the client this run
        ' created.
        Dim lobjClient As Chilkat.Ftp2 = Nothing
        Try
            Dim lblnSuccess As Boolean = False
            Dim llngSize As Long
            Dim lintPrc As Integer

            Dim lstrStr As String
            Try
                lblnSuccess = False
                lobjClient = New Chilkat.Ftp2
                lobjFtp = lobjClient
                lobjFtp.Hostname = RemoteHostFTPServer
                lobjFtp.Port = RemotePort
                lobjFtp.Username = RemoteUser
                lobjFtp.Password = RemotePassword
                lobjFtp.EnableEvents = True

                ' Stops the component from sending FEAT and SYST on its own after connecting.
                lobjFtp.AutoFeat = False
                lobjFtp.AutoSyst = False

                ' Explicit TLS on the normal control connection (AUTH TLS), not implicit SSL.
                If mblnUseSecureFTP = True Then
                    lobjFtp.AuthTls = True
                    lobjFtp.Ssl = False
                End If

                RaiseEvent EInitialize(RemoteFileName)
                lblnSuccess = lobjFtp.UnlockComponent("<CHILKAT_FTP_UNLOCK_CODE>")
                If Not lblnSuccess Then
                    RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ", RemoteFileName)
                    Debug.WriteLine(RemoteFileName & "Download Error : Unable to Unlock Component" & lobjFtp.LastErrorText)
                    ' Exit Try skips the remaining steps, but the outer Finally still disconnects
                    ' and disposes the client.
                    Exit Try
                End If

                lblnSuccess = lobjFtp.Connect()
                If Not lblnSuccess Then
                    RaiseEvent EShowDownLoadStatus(False, "Error While Downloading, Could not Connect To FTP Server. ", RemoteFileName)
                    Debug.WriteLine(RemoteFileName & "Download Error : Unable to Login")
                    Exit Try
                End If

                ' The remote name doubles as the local path, relative to the current directory.
                ' The read-only attribute is cleared first so that Delete does not fail on a
                ' protected old copy.
                If System.IO.File.Exists(RemoteFileName) = True Then
                    System.IO.File.SetAttributes(RemoteFileName, FileAttributes.Normal)
                    System.IO.File.Delete(RemoteFileName)
                End If

                'get the size of the file
                llngSize = lobjFtp.GetSizeByName(RemoteFileName)

                lblnSuccess = lobjFtp.AsyncGetFileStart(RemoteFileName, RemoteFileName)
                If Not lblnSuccess Then
                    RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ", RemoteFileName)
                    Debug.WriteLine(RemoteFileName & "Download Error : Unable to AsyncGetFileStart" & lobjFtp.LastErrorText)
                    Exit Try
                End If
                Do While Not lobjFtp.AsyncFinished
                    If llngSize > 0 Then
                        ' Example: 2,500 of 10,000 bytes gives 250,000 / 10,000 = 25; 3,333 bytes
                        ' gives 33.33, which converts to 33.
                        lintPrc = Convert.ToInt32(((Convert.ToInt64(lobjFtp.AsyncBytesReceived) * 100) / llngSize))
                    Else
                        lintPrc = 0
                    End If

                    lstrStr = "(Bytes/Sec:" & Convert.ToString(lobjFtp.DownloadRate) & " Bytes Received: " & Convert.ToString(lobjFtp.AsyncBytesReceived) & ")"
                    RaiseEvent EShowDownLoadRate(lintPrc, lstrStr, RemoteFileName)
                    ' Polling once per second limits progress events to one per second, and
                    ' completion can be noticed up to a second late.
                    System.Threading.Thread.Sleep(1000)
                Loop

                'Check for failure
                If Not lobjFtp.AsyncSuccess Then
                    RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ", RemoteFileName)
                    Debug.WriteLine("Error while Unzip " & RemoteFileName & " " & lobjFtp.LastErrorText)

                Else
                    UnZipDownloadedFile()

                End If
            Catch objException As Exception
                ' An abort from CloseThread ends the run without a failure event; the runtime
                ' rethrows the abort after this block, and the Finally still runs.
                If Not TypeOf objException Is Threading.ThreadAbortException Then
                    RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ", RemoteFileName)
                End If
                Debug.WriteLine("Error while Unzip " & RemoteFileName & " " & objException.Message.ToString)
            End Try

        Finally
            ' Runs on every path, including an abort, so the connection is always closed.
            If Not lobjClient Is Nothing Then
                lobjClient.Disconnect()
                lobjClient.Dispose()
            End If
            ' Clears the shared field only if it still holds this run's client, so an old thread
            ' finishing late cannot wipe the client of a newer run.
            If lobjFtp Is lobjClient Then lobjFtp = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Runs the unlock, open, path check and extract steps in that order. Any failing step raises a
    ''' failure event, and the success event is raised only when every step passes.
    ''' </summary>
    Private Sub UnZipDownloadedFile()
        RaiseEvent EDisableAbortDownload()
        Dim lblnSuccess As Boolean
        Dim zip As New Chilkat.Zip
        lblnSuccess = False
        Try
            lblnSuccess = zip.UnlockComponent("<CHILKAT_ZIP_UNLOCK_CODE>")
            If Not lblnSuccess Then
                RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ", RemoteFileName)
                Debug.WriteLine(RemoteFileName & "Download Error : Unable to Unlock Zip Component " & zip.LastErrorText)
                Exit Try
            End If

            lblnSuccess = zip.OpenZip(RemoteFileName)
            If Not lblnSuccess Then
                RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ", RemoteFileName)
                Debug.WriteLine(RemoteFileName & "Download Error : Unable to OpenZip " & zip.LastErrorText)
                Exit Try
            End If

            ' Every entry is checked before anything is written, so one bad entry rejects the
            ' whole archive.
            If Not EntriesStayInFolder(zip, ApplicationPath) Then
                RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ", RemoteFileName)
                Debug.WriteLine(RemoteFileName & "Download Error : Zip entry path outside the application folder")
                lblnSuccess = False
                Exit Try
            End If

            Dim unz As Long
            ' Unzip returns a file count or -1; only -1 is treated as failure.
            unz = zip.Unzip(ApplicationPath)
            If (unz = -1) Then
                RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ", RemoteFileName)
                Debug.WriteLine(RemoteFileName & "Download Error : Unable to UnZip File " & zip.LastErrorText)
                Exit Try
            End If

            lblnSuccess = True

        Catch objEx As Exception
            lblnSuccess = False
            RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ", RemoteFileName)
            Debug.WriteLine("Error while Unzip " & RemoteFileName & " " & objEx.Message.ToString)
        Finally
            ' Disposed on every path, including the early Exit Try branches and exceptions.
            zip.Dispose()
        End Try

        If lblnSuccess Then
            RaiseEvent EShowDownLoadStatus(True, "File Downloaded Successfully", RemoteFileName)
        End If

    End Sub

    ''' <summary>
    ''' An empty folder means the current directory. The base is made absolute, its trailing
    ''' separators are trimmed, and exactly one separator is appended, so C:\App\ does not match
    ''' C:\AppData\x. Example: an entry named ..\x.txt resolves to C:\x.txt, which lacks the C:\App\
    ''' prefix, so the function returns False. The comparison ignores case.
    ''' </summary>
    Private Function EntriesStayInFolder(ByVal pobjZip As Chilkat.Zip, ByVal pstrFolder As String) As Boolean
        Dim lstrBase As String = If(String.IsNullOrEmpty(pstrFolder), Directory.GetCurrentDirectory(), pstrFolder)
        lstrBase = Path.GetFullPath(lstrBase).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        For i As Integer = 0 To pobjZip.NumEntries - 1
            Dim lobjEntry As Chilkat.ZipEntry = pobjZip.GetEntryByIndex(i)
            ' Missing entries and entries with empty names are skipped instead of rejected.
            If lobjEntry Is Nothing Then Continue For
            Dim lstrName As String = lobjEntry.FileName
            If String.IsNullOrEmpty(lstrName) Then Continue For
            ' Names such as \x or C:\x would ignore the base in Path.Combine, so they fail at
            ' once.
            If Path.IsPathRooted(lstrName) Then Return False
            Dim lstrTarget As String = Path.GetFullPath(Path.Combine(lstrBase, lstrName))
            If Not lstrTarget.StartsWith(lstrBase, StringComparison.OrdinalIgnoreCase) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Aborts the Chilkat transfer before the thread so the poll loop can see it finish. Errors are
    ''' swallowed, and the thread field is reset so the next GetFTPFile starts fresh.
    ''' </summary>
    Public Sub CloseThread()
        Try
            If Not lobjFtp Is Nothing Then lobjFtp.AsyncAbort()
            If Not mthDownload Is Nothing Then
                mthDownload.Abort()
                mthDownload = Nothing
            End If
        Catch objException As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only suppresses finalization; a running download continues until it finishes or CloseThread
    ''' is called.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            System.GC.SuppressFinalize(Me)
        Catch objException As Exception
        End Try
    End Sub

End Class
