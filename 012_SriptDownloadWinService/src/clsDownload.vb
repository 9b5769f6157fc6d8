''' <summary>
''' Downloads two zip archives over FTP on a background thread and extracts them into a local
''' application folder, using connection details read from a settings file. InitializeDownload
''' starts the worker, which runs StartDownload: ReadSettings fills the member fields, the two
''' archives are fetched, each one is checked by EntriesStayInFolder before it is unzipped, and then
''' the downloaded copies are deleted. Failures are recorded through WriteLog, which writes into a
''' log file inside mRenmeRioAppPath, so logging depends on that field having been read. CloseThread
''' runs from the worker's Finally block, so the thread reference is cleared when the work ends.
''' </summary>
Public Class clsDownload
    ''' <summary>
    ''' These relative names, like the downloaded archive names, resolve against the process working
    ''' directory rather than mRenmeRioAppPath.
    ''' </summary>
    Const FILENAME_SETTINGS As String = "FtpSettings.txt"
    Const FILENAME_LOG As String = "FtpDownloadServiceLog.txt"

    Const SETTINGS_FTPSERVER As String = "FTPSERVER"
    Const SETTINGS_FTPUSERNAME As String = "FTPUSERNAME"
    Const SETTINGS_FTPPASSWORD As String = "FTPPASSWORD"
    Const SETTINGS_FTPMASTERSFILENAME As String = "FTPMASTERSFILENAME"
    Const SETTINGS_FTPSCREENSFILENAME As String = "FTPSCREENSFILENAME"
    Const SETTINGS_RENMERIOAPPPATH As String = "RENMERIOAPPPATH"

    ''' <summary>
    ''' Holds the single worker thread; InitializeDownload replaces it and CloseThread clears it.
    ''' </summary>
    Dim mDowunloadThread As System.Threading.Thread
    Dim mFtpMastersFileName, mFtpScreensFileName, mFtpServer As String
    Dim mFtpPath As String
    Dim mFtpUserName, mFtpPassword As String
    Dim mRenmeRioAppPath As String

    Public Sub New()
        ''It does nothing
    End Sub

    ''' <summary>
    ''' Returns silently when there is no settings file; otherwise any worker still running is
    ''' aborted before a new one starts, so each call leaves at most one download running for this
    ''' instance.
    ''' </summary>
    Public Sub InitializeDownload()
        If Not System.IO.File.Exists(FILENAME_SETTINGS) Then
            Return
        End If
        If Not mDowunloadThread Is Nothing Then
            mDowunloadThread.Abort()
            mDowunloadThread = Nothing
        End If
        mDowunloadThread = New System.Threading.Thread(AddressOf Me.StartDownload)
        mDowunloadThread.Start()
    End Sub

    ''' <summary>
    ''' The first line of the file is skipped. The second must hold exactly six pipe-separated
    ''' fields in the order server, user, password, masters file, screens file, app path, e.g.
    ''' "host|user|pw|a.zip|b.zip|C:\App". With any other field count the fields keep their previous
    ''' values. Any exception clears mRenmeRioAppPath, which stops StartDownload at its folder
    ''' check.
    ''' </summary>
    Private Sub ReadSettings()
        Dim str As String
        Dim StrSettings() As String
        Dim IOFileStream As System.IO.FileStream
        Dim IOStreamReader As System.IO.StreamReader
        Try
            ' Resets attributes such as read-only or hidden before the file is opened.
            System.IO.File.SetAttributes(FILENAME_SETTINGS, IO.FileAttributes.Normal)
            IOFileStream = System.IO.File.Open(FILENAME_SETTINGS, IO.FileMode.Open, IO.FileAccess.Read)
            IOStreamReader = New System.IO.StreamReader(IOFileStream)
            str = IOStreamReader.ReadLine()
            str = IOStreamReader.ReadLine()
            ' A file with fewer than two lines leaves str as Nothing, so Split throws and the
            ' Catch block handles it.
            StrSettings = str.Split("|")
            If Not StrSettings Is Nothing And StrSettings.Length = 6 Then
                mFtpServer = StrSettings(0)
                mFtpUserName = StrSettings(1)
                mFtpPassword = StrSettings(2)
                mFtpMastersFileName = StrSettings(3)
                mFtpScreensFileName = StrSettings(4)
                mRenmeRioAppPath = StrSettings(5)
            End If
        Catch ex As Exception
            WriteLog("Error in Reading Settings:" & System.DateTime.Now.ToString)
            WriteLog("Error in Reading Settings:" & ex.Message.ToString)
            mRenmeRioAppPath = Nothing
        Finally
            ' Closing in Finally keeps the settings file from staying open when reading fails part
            ' way.
            If Not IOFileStream Is Nothing Then IOFileStream.Close()
            If Not IOStreamReader Is Nothing Then IOStreamReader.Close()
            StrSettings = Nothing
            str = ""
        End Try

    End Sub

    Private Sub StartDownload()
        ReadSettings()
        Dim FtpDownLoader As New Chilkat.Ftp2
        Dim zipDBData As New Chilkat.Zip
        Try
            ' Covers both a missing folder and failed settings; nothing is logged here because
            ' WriteLog writes into this same folder.
            If System.IO.Directory.Exists(mRenmeRioAppPath) = False Then
                CloseThread()
                Return
            End If
            Dim success As Boolean
            success = FTPDownLoader.UnlockComponent("FTP2-UNLOCK-CODE-PLACEHOLDER")
            If (Not success) Then
                WriteLog("Error:Unable to unlock Ftp2 component" & System.DateTime.Now.ToString)
                WriteLog(FTPDownLoader.LastErrorText)
                Exit Sub
            End If
            FTPDownLoader.Hostname = mFtpServer
            FTPDownLoader.Username = mFtpUserName
            FTPDownLoader.Password = mFtpPassword
            success = FTPDownLoader.Connect()
            If (Not success) Then
                WriteLog("Error:Unable Login " & System.DateTime.Now.ToString)
                WriteLog(FTPDownLoader.LastErrorText)
                Exit Sub
            End If
            ' The remote file is saved under the same name, relative to the working directory,
            ' which is where OpenZip later looks for it.
            success = FtpDownLoader.GetFile(mFtpMastersFileName, mFtpMastersFileName)
            If (Not success) Then

                WriteLog("Error:Unable to Download " & mFtpMastersFileName & System.DateTime.Now.ToString)
                WriteLog(FtpDownLoader.LastErrorText)
                Exit Sub
            End If
            success = FtpDownLoader.GetFile(mFtpScreensFileName, mFtpScreensFileName)
            If (Not success) Then
                WriteLog("Error:Unable to Download " & mFtpScreensFileName & System.DateTime.Now.ToString)
                WriteLog(FtpDownLoader.LastErrorText)
                Exit Sub
            End If

            ''Copy Files into the respective folders and Unzip
            success = zipDBData.UnlockComponent("ZIP-UNLOCK-CODE-PLACEHOLDER")
            If (Not success) Then
                WriteLog("Error:Unable to Unlock Zip Component " & System.DateTime.Now.ToString)
                WriteLog(zipDBData.LastErrorText)
                Exit Sub
            End If

            ' The masters archive is extracted before the screens archive, so a screens entry
            ' overwrites a masters file with the same path.
            success = zipDBData.OpenZip(mFtpMastersFileName)
            If (success = False) Then
                WriteLog("Error:Unable to OpenZip " & mFtpMastersFileName & System.DateTime.Now.ToString)
                WriteLog(zipDBData.LastErrorText)
                Exit Sub
            End If

            ' The check runs before Unzip, so nothing is extracted if any single entry would land
            ' outside the folder.
            If Not EntriesStayInFolder(zipDBData, mRenmeRioAppPath) Then
                WriteLog("Error:Invalid entry path in " & mFtpMastersFileName & System.DateTime.Now.ToString)
                Exit Sub
            End If

            Dim numFilesUnzipped As Long
            numFilesUnzipped = zipDBData.Unzip(mRenmeRioAppPath)
            ' Unzip returns -1 on failure, otherwise the number of files it extracted.
            If numFilesUnzipped = -1 Then
                WriteLog("Error:Unable to UnZip " & mFtpMastersFileName & System.DateTime.Now.ToString)
                WriteLog(zipDBData.LastErrorText)
                Exit Sub
            End If
            success = zipDBData.OpenZip(mFtpScreensFileName)
            If (success = False) Then
                WriteLog("Error:Unable to OpenZip " & mFtpScreensFileName & System.DateTime.Now.ToString)
                WriteLog(zipDBData.LastErrorText)
                Exit Sub
            End If
            If Not EntriesStayInFolder(zipDBData, mRenmeRioAppPath) Then
                WriteLog("Error:Invalid entry path in " & mFtpScreensFileName & System.DateTime.Now.ToString)
                Exit Sub
            End If
            numFilesUnzipped = zipDBData.Unzip(mRenmeRioAppPath)
            If numFilesUnzipped = -1 Then
                WriteLog("Error:Unable to UnZip " & mFtpScreensFileName & System.DateTime.Now.ToString)
                WriteLog(zipDBData.LastErrorText)
                Exit Sub
            End If

            If System.IO.File.Exists(mRenmeRioAppPath & "\" & mFtpMastersFileName) Then
                System.IO.File.SetAttributes(mRenmeRioAppPath & "\" & mFtpMastersFileName, IO.FileAttributes.Normal)
            End If
            If System.IO.File.Exists(mRenmeRioAppPath & "\" & mFtpScreensFileName) Then
                System.IO.File.SetAttributes(mRenmeRioAppPath & "\" & mFtpScreensFileName, IO.FileAttributes.Normal)
            End If
            ' The downloaded archives are removed only after both have been extracted; an early
            ' exit leaves them in the working directory, and the next GetFile writes over them.
            If System.IO.File.Exists(mFtpMastersFileName) Then
                System.IO.File.SetAttributes(mFtpMastersFileName, IO.FileAttributes.Normal)
                System.IO.File.Delete(mFtpMastersFileName)
            End If
            If System.IO.File.Exists(mFtpScreensFileName) Then
                System.IO.File.SetAttributes(mFtpScreensFileName, IO.FileAttributes.Normal)
                System.IO.File.Delete(mFtpScreensFileName)
            End If

        Catch ex As Exception
            WriteLog("Error in Downloading:" & System.DateTime.Now.ToString)
            WriteLog("Error in Downloading:" & ex.Message.ToString)
        Finally
            ' Finally also runs after each Exit Sub, so both components are disposed and
            ' CloseThread is called on every path.
            FTPDownLoader.Dispose()
            zipDBData.Dispose()
            Me.CloseThread()
        End Try
    End Sub

    ''' <summary>
    ''' Each entry name is resolved against the folder and must keep the folder as its prefix.
    ''' Example: "C:\App" becomes "C:\App\"; the entry "..\x.dll" resolves to "C:\x.dll", which
    ''' lacks the prefix, so the result is False. The appended separator also stops "C:\App2\y" from
    ''' matching "C:\App". Entries returned as Nothing are skipped.
    ''' </summary>
    Private Function EntriesStayInFolder(ByVal zip As Chilkat.Zip, ByVal baseFolder As String) As Boolean
        Dim basePath As String = System.IO.Path.GetFullPath(baseFolder).TrimEnd("\"c, "/"c) & System.IO.Path.DirectorySeparatorChar
        Dim i As Integer
        For i = 0 To zip.NumEntries - 1
            Dim entry As Chilkat.ZipEntry = zip.GetEntryByIndex(i)
            If Not entry Is Nothing Then
                Dim fullPath As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(basePath, entry.FileName))
                If Not fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    Private Sub CloseThread()
        ' The identity check means only the worker itself can clear the reference; a call from any
        ' other thread does nothing.
        If Not mDowunloadThread Is Nothing AndAlso mDowunloadThread Is System.Threading.Thread.CurrentThread Then
            mDowunloadThread.Abort()
            mDowunloadThread = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Appends the message and then a blank line. Errors are swallowed so a failed log write never
    ''' interrupts the download. If mRenmeRioAppPath is Nothing, the path becomes
    ''' "\FtpDownloadServiceLog.txt", the root of the current drive.
    ''' </summary>
    Private Sub WriteLog(ByVal strMesg As String)

        Dim IOFileStream1 As System.IO.FileStream
        Dim IOStreamWriter1 As System.IO.StreamWriter
        Try
            IOFileStream1 = New System.IO.FileStream(mRenmeRioAppPath & "\" & FILENAME_LOG, IO.FileMode.Append, IO.FileAccess.Write)
            IOStreamWriter1 = New System.IO.StreamWriter(IOFileStream1)
            IOStreamWriter1.WriteLine(strMesg)
            IOStreamWriter1.WriteLine()

        Catch ex As Exception

        Finally
            ' The writer is closed first so its buffered text is flushed before the underlying
            ' stream closes.
            If Not IOStreamWriter1 Is Nothing Then IOStreamWriter1.Close()
            If Not IOFileStream1 Is Nothing Then IOFileStream1.Close()
        End Try
    End Sub

End Class
