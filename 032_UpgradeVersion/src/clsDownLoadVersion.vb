' Downloads an application update over FTP and installs it beside the executable, reporting
' progress and outcome only through events. StartDownload fetches one zip asynchronously and polls
' once a second to raise rate events, then hands off to UnZipDownloadedFile, which extracts it
' into the startup folder. If the zip cannot be opened or extracted, DownloadIndividualFiles opens
' a second FTP session and copies each loose file from the remote update folder instead. Whether
' extraction succeeds or falls back, DeleteUserFolders and RegisterChartOcx run afterwards, and
' mblnSuccessFullDownload, set by whichever path succeeded, gates the cleanup step. StartDownload
' blocks, so callers run it on a worker thread.
Option Strict On

Imports Chilkat

Public Class clsDownLoadVersion
    ''' <summary>
    ''' FTP connection settings, copied once from the startUp globals in the constructor and reused
    ''' by both the zip download and the per-file fallback session.
    ''' </summary>
    Private mstrFtpServer As String
    Private mstrFtpUserName As String
    Private mstrFtpPassword As String

    ''' <summary>
    ''' Base name of the flag file read by DeleteUserFolders; ".txt" is appended and the file is
    ''' looked for in the current working directory.
    ''' </summary>
    Private mstrKeyFileName As String = "DBUpdated"
    ''' <summary>
    ''' Base name of the cleanup executable that DeleteUserFolders launches and then deletes; ".exe"
    ''' is appended.
    ''' </summary>
    Private mstrDeletSubFolderExeName As String = "DeleteSubDirectories"
    ''' <summary>
    ''' Set when the flag file contains TRUE; nothing in this class sets it back to False, so it
    ''' stays set for the life of the instance.
    ''' </summary>
    Private mblnUpdate_DBFolders As Boolean
    ''' <summary>
    ''' Set only after a full unzip or a per-file download with no failed file; DeleteUserFolders
    ''' requires it, so it must be set before that call.
    ''' </summary>
    Private mblnSuccessFullDownload As Boolean

    ''' <summary>
    ''' Used as both the remote name and the local relative path, so the zip is written to and read
    ''' from the current working directory.
    ''' </summary>
    Private Const FILE_VERSION As String = "Application_Version.zip"
    Private Const CHART_OCX_FILE As String = "mschrt20.ocx"
    ''' <summary>
    ''' Remote folder holding the loose files copied by the fallback path.
    ''' </summary>
    Private Const mstrFTPDirectory As String = "Application_Version"
    Private Const CHILKAT_FILE As String = "ChilkatDotNet.dll"

    ''' <summary>
    ''' Events are raised on whichever thread runs StartDownload, so handlers that touch UI must
    ''' marshal; EShowDownLoadStatus carries the outcome, True only on success.
    ''' </summary>
    Public Event EShowDownLoadRate(ByVal pstrDownloadRate As Integer, ByVal pstrBtyesRecvd As String)
    Public Event EShowDownLoadStatus(ByVal pblnStatus As Boolean, ByVal pstrMsg As String)
    Public Event EshowIndividualFileDownloadProgrs(ByVal pintFileCount As Short)
    Public Event EShowIndividualFileDownload(ByVal pintFileCount As Short)
    Public Event EInitialize()
    ''' <summary>
    ''' WithEvents together with EnableEvents lets this FTP object raise its own events; the
    ''' per-file fallback uses a separate local instance instead.
    ''' </summary>
    Private WithEvents mobjFtp As Chilkat.Ftp2

    Public Sub New()
        mstrFtpServer = startUp.gstrFtpServer
        mstrFtpUserName = startUp.gstrFtpUserName
        mstrFtpPassword = startUp.gstrFtpPassword

    End Sub

    ''' <summary>
    ''' Runs the whole update synchronously and blocks the caller until the download and unzip steps
    ''' finish. Each early exit raises EShowDownLoadStatus with False, and the Finally disconnects
    ''' whenever a session object was created.
    ''' </summary>
    Public Sub StartDownload()
        Dim blnSuccess As Boolean
        Dim lngFTPFileSize As Long
        Dim intDowloadRateInPer As Integer
        Dim strdowloadRate As String

        Try

            ' if the file already exists, just remove it first
            If System.IO.File.Exists(FILE_VERSION) Then
                System.IO.File.SetAttributes(FILE_VERSION, IO.FileAttributes.Normal)
                System.IO.File.Delete(FILE_VERSION)
            End If

            If Not System.IO.File.Exists(CHILKAT_FILE) Then
                Debug.WriteLine("Chilkat dll is missing")
                MessageBox.Show("Error While Downloading.Some file is missing ", "Version Upgrade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ")
                Exit Sub
            End If

            blnSuccess = False

            mobjFtp = New Chilkat.Ftp2
            mobjFtp.Hostname = mstrFtpServer
            mobjFtp.Username = mstrFtpUserName
            mobjFtp.Password = mstrFtpPassword
            mobjFtp.EnableEvents = True
            mobjFtp.AutoFeat = False
            mobjFtp.AutoSyst = False
            mblnSuccessFullDownload = False

            ' Raised before unlocking and connecting so the UI can show its initializing state
            ' while those calls block.
            RaiseEvent EInitialize()

            blnSuccess = mobjFtp.UnlockComponent("FTP_UNLOCK_CODE")
            If blnSuccess = False Then
                RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ")
                Debug.WriteLine("Version Download Error : Unable to Unlock Component" & mobjFtp.LastErrorText)
                Exit Sub
            End If

            blnSuccess = mobjFtp.Connect()
            If blnSuccess = False Then
                RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ")
                Debug.WriteLine(" Version Download Error : Unable to Login")
                Exit Sub
            End If

            ' The size is read before the transfer starts so the loop can turn received bytes into
            ' a percentage; a non-positive result makes the loop report 0%.
            lngFTPFileSize = mobjFtp.GetSizeByName(FILE_VERSION)
            blnSuccess = mobjFtp.AsyncGetFileStart(FILE_VERSION, FILE_VERSION)
            If blnSuccess = False Then
                RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ")
                Debug.WriteLine("Version Download Error : Unable to AsyncGetFileStart" & mobjFtp.LastErrorText)
                Exit Sub
            End If

            '' Now wait... and display the progress to the user.
            While mobjFtp.AsyncFinished = False
                If lngFTPFileSize > 0 Then
                    ' Percentage received, rounded by CInt: for example 512,000 of 2,048,000 bytes
                    ' gives 51,200,000 / 2,048,000 = 25.
                    intDowloadRateInPer = CInt(CLng(CInt(mobjFtp.AsyncBytesReceived) * 100) / CDbl(lngFTPFileSize))
                Else
                    intDowloadRateInPer = 0
                End If
                strdowloadRate = "(Bytes/Sec:" & CStr(mobjFtp.DownloadRate) & " Bytes Received: " & CStr(mobjFtp.AsyncBytesReceived) & ")"
                RaiseEvent EShowDownLoadRate(intDowloadRateInPer, strdowloadRate)
                ' Polls once a second, raising one rate event per pass; a transfer already
                ' finished when the loop is first checked raises none.
                System.Threading.Thread.Sleep(1000)
            End While

            '' Check the result.
            If mobjFtp.AsyncSuccess = False Then
                RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ")
                Debug.WriteLine("Error while Unzip Application_Version.zip " & mobjFtp.LastErrorText)
                mobjFtp.Disconnect()
                Exit Sub
            End If

            ' Reached only after a successful transfer; unzip, fallback and post-install steps all
            ' happen inside this call, before the Finally disconnects.
            UnZipDownloadedFile()

        Catch ex As Exception
            RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ")
            Debug.WriteLine("Error while Unzip Application_Version.zip " & ex.Message.ToString)
        Finally
            If mobjFtp IsNot Nothing Then
                mobjFtp.Disconnect()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Extracts the downloaded archive into the application's startup folder, overwriting existing
    ''' files. If the archive cannot be opened, or Unzip returns -1, it falls back to
    ''' DownloadIndividualFiles, and errors from that fallback are caught and ignored here.
    ''' </summary>
    Private Sub UnZipDownloadedFile()
        Dim objZip As New Chilkat.Zip
        Dim blnSuccess As Boolean
        Dim lngCount As Long

        blnSuccess = False

        Try
            objZip.OverwriteExisting = True
            blnSuccess = objZip.UnlockComponent("ZIP_UNLOCK_CODE")
            If blnSuccess = False Then
                RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ")
                Debug.WriteLine("Download Error : Unable to Unlock Zip Component " & objZip.LastErrorText)
                Exit Sub
            End If

            blnSuccess = objZip.OpenZip(FILE_VERSION)
            If blnSuccess = False Then
                Debug.WriteLine("Download Error : Unable to OpenZip " & objZip.LastErrorText)
                Try
                    objZip.Dispose()
                    objZip = Nothing
                    DownloadIndividualFiles()
                    DeleteUserFolders()
                    RegisterChartOcx()
                Catch ex As Exception

                End Try
                Exit Sub
            End If

            ' Unzip returns the number of files extracted, or -1 on failure; -1 is the only value
            ' treated as an error.
            lngCount = objZip.Unzip(System.Windows.Forms.Application.StartupPath)
            If (lngCount = -1) Then
                Debug.WriteLine("Application_Version.zipDownload Error : Unable to UnZip File " & objZip.LastErrorText)
                Try
                    objZip.Dispose()
                    objZip = Nothing
                    DownloadIndividualFiles()
                    DeleteUserFolders()
                    RegisterChartOcx()
                    Exit Sub
                Catch ex As Exception
                End Try
            Else
                ' Set before DeleteUserFolders, which checks it to decide whether to run its
                ' cleanup.
                mblnSuccessFullDownload = True
                DeleteUserFolders()
                RegisterChartOcx()
                RaiseEvent EShowDownLoadStatus(True, "File Downloaded Successfully")
            End If

        Catch ex As Exception
            Debug.WriteLine("Error while Unzip Application_Version.zip " & ex.Message.ToString)
        Finally
            If objZip IsNot Nothing Then
                objZip.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Fallback that opens its own FTP session, changes to /Application_Version and copies each
    ''' plain file in the listing to the same relative name locally, skipping directories. A failed
    ''' file marks the run failed but the loop continues; the success flag and a True status are set
    ''' only if no file failed.
    ''' </summary>
    Private Sub DownloadIndividualFiles()
        Dim strFileName As String
        Dim blnSuccess As Boolean
        Dim intCount As Integer
        Dim intTotalCount As Integer
        Dim blnFileFailed As Boolean
        Dim objFtp As New Chilkat.Ftp2

        Try
            blnSuccess = objFtp.UnlockComponent("FTP_UNLOCK_CODE")
            If blnSuccess = False Then
                Debug.WriteLine(objFtp.LastErrorText)
                RaiseEvent EShowDownLoadStatus(False, "Error Occurred While Downloading... ")
                Exit Sub
            End If

            objFtp.Hostname = mstrFtpServer
            objFtp.Username = mstrFtpUserName
            objFtp.Password = mstrFtpPassword
            objFtp.KeepSessionLog = True

            blnSuccess = objFtp.Connect
            If blnSuccess = False Then
                Debug.WriteLine("Unable to connect FTP server")
                RaiseEvent EShowDownLoadStatus(False, "Error Occurred While Downloading... ")
                Exit Sub
            End If

            blnSuccess = objFtp.ChangeRemoteDir("/" & mstrFTPDirectory)
            If blnSuccess = False Then
                Debug.WriteLine("Unable to found directory :- " & mstrFTPDirectory & " on FTP server")
                RaiseEvent EShowDownLoadStatus(False, "Error Occurred While Downloading... ")
                Exit Sub
            End If

            intTotalCount = 0

            ' NumFilesAndDirs counts the listing of the current remote directory, so it must
            ' follow ChangeRemoteDir; the count includes directories, which the loop skips.
            intTotalCount = objFtp.NumFilesAndDirs

            If intTotalCount > 0 Then
                RaiseEvent EShowIndividualFileDownload(CShort(intTotalCount))
                For intCount = 0 To intTotalCount - 1
                    Try
                        If objFtp.GetIsDirectory(intCount) = False Then
                            strFileName = objFtp.GetFilename(intCount)
                            If objFtp.GetFile(strFileName, strFileName) = False Then
                                blnFileFailed = True
                                Debug.WriteLine("Unable to copy file :- " & strFileName & " from FTPDir: " & mstrFTPDirectory & objFtp.LastErrorText)
                            Else
                                ' Reports the zero-based listing index, not a count of files done:
                                ' with five plain files the last one reports 4.
                                RaiseEvent EshowIndividualFileDownloadProgrs(CShort(intCount))
                            End If
                        End If
                    Catch ex As Exception
                        Debug.WriteLine("Unable to copy file :- " & strFileName & " from FTPDir: " & mstrFTPDirectory & objFtp.LastErrorText)
                    End Try
                Next
                If blnFileFailed Then
                    RaiseEvent EShowDownLoadStatus(False, "Error Occurred While Downloading... ")
                Else
                    mblnSuccessFullDownload = True
                    RaiseEvent EShowDownLoadStatus(True, "File Downloaded Successfully")
                End If
            Else
                ' With zero entries only this debug line is written and no status event is raised.
                Debug.WriteLine("Unable to Download Individual files from FTPDir as file count is Zero")
            End If
        Catch ex As Exception
            Debug.WriteLine("Unable to Download Individual files from FTPDir: " & mstrFTPDirectory & objFtp.LastErrorText)
        Finally
            If objFtp IsNot Nothing Then
                objFtp.Disconnect()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Registers the chart control, if present in the startup folder, by running regsvr32 hidden.
    ''' Shell is called without waiting, so this returns before registration completes, and any
    ''' exception is swallowed.
    ''' </summary>
    Public Sub RegisterChartOcx()
        Try
            Dim strFileName As String
            strFileName = System.Windows.Forms.Application.StartupPath & "\" & CHART_OCX_FILE

            If System.IO.File.Exists(strFileName) Then
                System.IO.File.SetAttributes(strFileName, IO.FileAttributes.Normal)
                Shell("regsvr32 """ & strFileName & """", AppWinStyle.Hide)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the flag file and, if it contains TRUE in any case, sets mblnUpdate_DBFolders. When
    ''' that flag and mblnSuccessFullDownload are both set, it starts the cleanup executable, waits
    ''' half a second, deletes the flag file, then deletes the executable. Paths here are built from
    ''' the current working directory rather than the startup folder.
    ''' </summary>
    Private Sub DeleteUserFolders()
        Dim objStreamReader As System.IO.StreamReader
        Dim strReadDBFilesKey As String


        Try
            If System.IO.File.Exists(IO.Directory.GetCurrentDirectory() & "\" & mstrKeyFileName & ".txt") Then
                objStreamReader = System.IO.File.OpenText(IO.Directory.GetCurrentDirectory() & "\" & mstrKeyFileName & ".txt")
                strReadDBFilesKey = objStreamReader.ReadToEnd()
                If strReadDBFilesKey.Trim().Length > 0 Then
                    ' Case-insensitive substring match: a file holding "true" or "Update=TRUE"
                    ' both set the flag.
                    If strReadDBFilesKey.Trim.ToUpper.IndexOf("TRUE") > -1 Then
                        mblnUpdate_DBFolders = True
                    End If
                End If
                objStreamReader.Close()
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while reading the " & mstrKeyFileName & " file" & ex.Message)
        Finally
            If objStreamReader IsNot Nothing Then
                objStreamReader.Close()
                objStreamReader = Nothing
            End If
        End Try

        Try
            If mblnUpdate_DBFolders = True AndAlso mblnSuccessFullDownload = True Then
                If System.IO.File.Exists(IO.Directory.GetCurrentDirectory() & "\" & mstrDeletSubFolderExeName & ".exe") Then
                    ' Process.Start does not wait for the program to exit; the 500 ms pause is the
                    ' only delay before the flag file is removed.
                    Process.Start(mstrDeletSubFolderExeName & ".exe")
                    System.Threading.Thread.Sleep(500)
                    System.IO.File.Delete(IO.Directory.GetCurrentDirectory() & "\" & mstrKeyFileName & ".txt")
                End If
                ' Runs whether or not the executable existed; File.Delete on a missing file does
                ' not throw.
                System.IO.File.Delete(IO.Directory.GetCurrentDirectory() & "\" & mstrDeletSubFolderExeName & ".exe")
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while Calling DeleteSubFolders or deleting the Flag File" & ex.Message)
        End Try


    End Sub
End Class
