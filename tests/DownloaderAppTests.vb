' Drives the patch downloader against a local HTTP listener that answers each path from a
' dictionary and records every request as its path plus URL-decoded body. NewDownloadUpdates
' points a DownloadUpdates at that listener through settings files that are put back before it
' returns, so the settings must be taken in at construction. A GetPatchesToDownload reply is
' parsed into DownloadFileDetails rows, UpdateFiles fetches each row into the folder of
' DownloaderApp's assembly, and the recorded requests show the S or F status posted per download
' id. Files written there are deleted in Finally blocks.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports DownloaderApp

' The patch downloader (010): a GetPatchesToDownload reply becomes the list of downloads; Update
' fetches each one over HTTP or FTP, unpacks its zips with the PKZIP25 stand-in, copies the files
' beside the program and reports S or F through UpdatePatchUploadStatus.
Public Class DownloaderAppTests

    ''' <summary>A back end on 127.0.0.1: answers each path with its bytes and keeps "path body" of each request.</summary>
    Private Class LocalServer
        Implements IDisposable

        Public ReadOnly Address As String
        Public ReadOnly Requests As New List(Of String)
        Private ReadOnly mobjListener As New HttpListener()
        Private ReadOnly mobjReplies As Dictionary(Of String, Byte())

        Public Sub New(pobjReplies As Dictionary(Of String, Byte()))
            mobjReplies = pobjReplies
            ' Port 0 makes the OS choose a free loopback port; the TcpListener is stopped straight
            ' away so that HttpListener can bind the same port.
            Dim lobjPort As New TcpListener(IPAddress.Loopback, 0)
            lobjPort.Start()
            Address = "127.0.0.1:" & CType(lobjPort.LocalEndpoint, IPEndPoint).Port
            lobjPort.Stop()
            mobjListener.Prefixes.Add("http://" & Address & "/")
            mobjListener.Start()
            ' A background thread, so a GetContext still waiting when the test ends does not keep
            ' the process alive.
            Dim lobjThread As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
            lobjThread.Start()
        End Sub

        ''' <summary>
        ''' Handles one request at a time until Dispose closes the listener; GetContext then throws
        ''' HttpListenerException or ObjectDisposedException, and both end the loop without an
        ''' error.
        ''' </summary>
        Private Sub Serve()
            Try
                Do
                    Dim lobjContext As HttpListenerContext = mobjListener.GetContext()
                    Using lobjReader As New StreamReader(lobjContext.Request.InputStream)
                        SyncLock Requests
                            ' Each entry is the path, one space, then the decoded body, e.g.
                            ' "/UpdatePatchUploadStatus
                            ' USLOGINID=TRADER1&DownloadId=7&Status=S&LoginKey=KEY1&Thick
                            ' Client=Y", which is the exact form the asserts compare with.
                            Requests.Add(lobjContext.Request.Url.AbsolutePath & " " & WebUtility.UrlDecode(lobjReader.ReadToEnd()))
                        End SyncLock
                    End Using
                    Dim lbytReply() As Byte = Nothing
                    If mobjReplies.TryGetValue(lobjContext.Request.Url.AbsolutePath, lbytReply) Then
                        lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
                    Else
                        ' Any path not in the dictionary gets 404 with no body; the HTTP test
                        ' relies on this to make its .missing row fail.
                        lobjContext.Response.StatusCode = 404
                    End If
                    ' Closing the response sends it; until then the client keeps waiting for the
                    ' reply.
                    lobjContext.Response.Close()
                Loop
            Catch ex As HttpListenerException
            Catch ex As ObjectDisposedException
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Closing the listener makes the blocked GetContext on the serving thread throw, which
            ' stops Serve.
            mobjListener.Close()
        End Sub
    End Class

    ''' <summary>
    ''' A DownloadUpdates whose settings (read through ConnSettings from bin/CurrentConnSettings.txt)
    ''' name pstrServer; the settings files are put back afterwards. It downloads into UpdateFiles
    ''' beside DownloaderApp.exe (the runner's shadow copy of it, or bin/), unpacks with the PKZIP25
    ''' there and copies into that folder; it creates UpdateFiles beside the running program (the
    ''' test runner's here), so the test makes it and puts PKZIP25 beside it.
    ''' </summary>
    Private ReadOnly AppFolder As String = Path.GetDirectoryName(GetType(DownloadUpdates).Assembly.Location)

    ''' <summary>
    ''' Writes CurrentConnSettings.txt naming DownloaderAppTests and a DownloaderAppTests.ini
    ''' holding SERVER=pstrServer, constructs the DownloadUpdates, then in Finally puts back the
    ''' earlier CurrentConnSettings.txt text, or deletes the file when there was none, and deletes
    ''' the ini, even if the constructor throws.
    ''' </summary>
    Private Function NewDownloadUpdates(pstrServer As String) As DownloadUpdates
        Dim lstrCurrent As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CurrentConnSettings.txt")
        Dim lstrIni As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DownloaderAppTests.ini")
        Dim lstrSaved As String = If(File.Exists(lstrCurrent), File.ReadAllText(lstrCurrent), Nothing)
        Directory.CreateDirectory(Path.Combine(AppFolder, "UpdateFiles"))
        ' PKZIP25 is copied beside the assembly only when absent and is never removed, so later
        ' tests reuse it.
        If Not File.Exists(Path.Combine(AppFolder, "PKZIP25")) Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PKZIP25"), Path.Combine(AppFolder, "PKZIP25"))
        Try
            File.WriteAllText(lstrCurrent, "DownloaderAppTests" & vbLf)
            File.WriteAllText(lstrIni, "SERVER=" & pstrServer & vbLf)
            ' These arguments come back in the requests: TRADER1 as USLOGINID, KEY1 as LoginKey
            ' and O as DownloadType.
            Return New DownloadUpdates("RenmeRio.exe", "TRADER1", "KEY1", "O")
        Finally
            If lstrSaved Is Nothing Then File.Delete(lstrCurrent) Else File.WriteAllText(lstrCurrent, lstrSaved)
            File.Delete(lstrIni)
        End Try
    End Function

    ''' <summary>A zip in pstrFolder holding one text file per name (content: the name).</summary>
    Private Function MakeZip(pstrFolder As String, pstrZipName As String, ParamArray pstrFileNames() As String) As Byte()
        For Each lstrName As String In pstrFileNames
            File.WriteAllText(Path.Combine(pstrFolder, lstrName), lstrName)
        Next
        ' Python's zipfile module builds the zip in pstrFolder from names resolved against that
        ' working directory; WaitForExit makes sure the zip is complete before its bytes are read.
        Using lobjZip As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m zipfile -c " & pstrZipName & " " & String.Join(" ", pstrFileNames)) With {.UseShellExecute = False, .WorkingDirectory = pstrFolder})
            lobjZip.WaitForExit()
        End Using
        Return File.ReadAllBytes(Path.Combine(pstrFolder, pstrZipName))
    End Function

    <Fact>
    Public Sub PatchesReplyGivesOneDownloadPerRow()
        Dim lobjDownloads As ArrayList = NewDownloadUpdates("127.0.0.1:1").GetDownloadFileDetails(
            "0|2 downloads|1|2~7|HTTP|http://127.0.0.1:1/Patches|||a.zip,b.dll|||2048~8|FTP|127.0.0.1|2121|patches|c.txt|user|pwd|12")
        Assert.Equal(2, lobjDownloads.Count)
        Dim lobjHttp As DownloadFileDetails = CType(lobjDownloads(0), DownloadFileDetails)
        Assert.Equal(7L, lobjHttp.DownloadId)
        Assert.Equal(DOWNLOAD_TYPE.HTTP, lobjHttp.DownloadDetials.DownloadType)
        Assert.Equal({"a.zip", "b.dll"}, lobjHttp.FileNames)
        Assert.Equal("2048", lobjHttp.FileSize)
        Assert.Equal("Download Pending", lobjHttp.FileDownloadStatusMessage)
        Dim lobjFtp As DownloadFileDetails = CType(lobjDownloads(1), DownloadFileDetails)
        Assert.Equal(DOWNLOAD_TYPE.FTP, lobjFtp.DownloadDetials.DownloadType)
        Assert.Equal({"c.txt"}, lobjFtp.FileNames)
    End Sub

    <Fact>
    Public Sub UpdateFetchesOverHttpUnpacksCopiesAndReportsSOrF()
        Dim lstrName As String = "Patch_" & Guid.NewGuid().ToString("N")
        Dim lstrFolder As String = Path.Combine(Path.GetTempPath(), lstrName)
        Directory.CreateDirectory(lstrFolder)
        ' Row 7 names a zip and a .cfg that the listener serves; row 9 names a file it answers
        ' with 404, so row 7 is expected as S and row 9 as F.
        Dim lstrReply As String = "0|2 downloads|1|2~7|HTTP|http://{0}/Patches|||{1}.zip,{1}.cfg|||300~9|HTTP|http://{0}/Patches|||{1}.missing|||1"
        Dim lobjReplies As New Dictionary(Of String, Byte()) From {
            {"/Patches/" & lstrName & ".zip", MakeZip(lstrFolder, lstrName & ".zip", lstrName & ".dll")},
            {"/Patches/" & lstrName & ".cfg", Encoding.UTF8.GetBytes("new settings")},
            {"/UpdatePatchUploadStatus", Encoding.UTF8.GetBytes("0|Status saved")}}
        Using lobjServer As New LocalServer(lobjReplies)
            ' Added after the listener starts because the reply must carry the listener's own
            ' address, chosen at run time.
            lobjReplies("/GetPatchesToDownload") = Encoding.UTF8.GetBytes(String.Format(lstrReply, lobjServer.Address, lstrName))
            Try
                Dim lobjUpdates As DownloadUpdates = NewDownloadUpdates(lobjServer.Address)
                ' Read before UpdateFiles copies anything in, so the expected request body matches
                ' the folder as CheckForUpdates saw it.
                Dim lobjVersions As Specialized.NameValueCollection = VersionLister.VersionList.GetFileVerionList(AppFolder)
                Dim lobjDownloads As ArrayList = lobjUpdates.UpdateFiles(lobjUpdates.CheckForUpdates())
                Assert.Equal(FILE_DOWNLOAD_STATUS.SUCCESSFULLY_DOWNLOADED, CType(lobjDownloads(0), DownloadFileDetails).FileDownloadStatus)
                Assert.Equal(FILE_DOWNLOAD_STATUS.FAILED_DOWNLOAD, CType(lobjDownloads(1), DownloadFileDetails).FileDownloadStatus)
                Assert.Equal(lstrName & ".dll", File.ReadAllText(Path.Combine(AppFolder, lstrName & ".dll")))
                Assert.Equal("new settings", File.ReadAllText(Path.Combine(AppFolder, lstrName & ".cfg")))
                ' Expected body: NumberOfFiles, then FileNameN and FileVersionN pairs numbered
                ' from 1 in the collection's key order, e.g. "&FileName1=<first
                ' key>&FileVersion1=<its version>", then LoginKey and Thick Client.
                Assert.Contains("/GetPatchesToDownload USLOGINID=TRADER1&DownloadType=O&NumberOfFiles=" & lobjVersions.Count & String.Concat(lobjVersions.AllKeys.Select(Function(k, i) "&FileName" & (i + 1) & "=" & k & "&FileVersion" & (i + 1) & "=" & lobjVersions(k))) & "&LoginKey=KEY1&Thick Client=Y", lobjServer.Requests)
                Assert.Contains("/UpdatePatchUploadStatus USLOGINID=TRADER1&DownloadId=7&Status=S&LoginKey=KEY1&Thick Client=Y", lobjServer.Requests)
                Assert.Contains("/UpdatePatchUploadStatus USLOGINID=TRADER1&DownloadId=9&Status=F&LoginKey=KEY1&Thick Client=Y", lobjServer.Requests)
            Finally
                File.Delete(Path.Combine(AppFolder, lstrName & ".dll"))
                File.Delete(Path.Combine(AppFolder, lstrName & ".cfg"))
                Directory.Delete(lstrFolder, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CheckForUpdatesSendsTheFilesAndVersionsBesideTheProgram()
        Using lobjServer As New LocalServer(New Dictionary(Of String, Byte()) From {{"/GetPatchesToDownload", Encoding.UTF8.GetBytes("0|No updates|0|0")}})
            Dim lobjUpdates As DownloadUpdates = NewDownloadUpdates(lobjServer.Address)
            ' Counted before the check; the request is expected to carry one name and version pair
            ' per file in that folder, DownloaderApp.exe among them.
            Dim lintFiles As Integer = Directory.GetFiles(AppFolder).Length
            ' A reply listing no downloads gives an empty list, and exactly one request is
            ' recorded.
            Assert.Empty(lobjUpdates.CheckForUpdates())
            Dim lstrRequest As String = lobjServer.Requests.Single()
            Assert.Contains("&NumberOfFiles=" & lintFiles & "&", lstrRequest)
            Assert.Contains("=DownloaderApp.exe&FileVersion", lstrRequest)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateFetchesOverFtpUnpacksCopiesAndReportsS()
        Dim lstrName As String = "Patch_" & Guid.NewGuid().ToString("N")
        Using lobjFtpServer As New FtpTestServer(),
              lobjServer As New LocalServer(New Dictionary(Of String, Byte()) From {{"/UpdatePatchUploadStatus", Encoding.UTF8.GetBytes("0|Status saved")}})
            lobjFtpServer.AddZip(lstrName & ".zip", lstrName & ".dll")
            Try
                Dim lobjUpdates As DownloadUpdates = NewDownloadUpdates(lobjServer.Address)
                Dim lobjDownloads As ArrayList = lobjUpdates.UpdateFiles(lobjUpdates.GetDownloadFileDetails(
                    "0|1 download|1|1~8|FTP|127.0.0.1|" & lobjFtpServer.Port & "||" & lstrName & ".zip|user|pwd|200"))
                Assert.Equal(FILE_DOWNLOAD_STATUS.SUCCESSFULLY_DOWNLOADED, CType(lobjDownloads(0), DownloadFileDetails).FileDownloadStatus)
                Assert.Equal(lstrName & ".dll", File.ReadAllText(Path.Combine(AppFolder, lstrName & ".dll")))
                Assert.Equal("/UpdatePatchUploadStatus USLOGINID=TRADER1&DownloadId=8&Status=S&LoginKey=KEY1&Thick Client=Y", lobjServer.Requests.Single())
            Finally
                File.Delete(Path.Combine(AppFolder, lstrName & ".dll"))
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UpdateOverFtpWithNoPortReportsF()
        Using lobjServer As New LocalServer(New Dictionary(Of String, Byte()) From {{"/UpdatePatchUploadStatus", Encoding.UTF8.GetBytes("0|Status saved")}})
            Dim lobjUpdates As DownloadUpdates = NewDownloadUpdates(lobjServer.Address)
            Dim lobjDownloads As ArrayList = lobjUpdates.UpdateFiles(lobjUpdates.GetDownloadFileDetails(
                "0|1 download|1|1~8|FTP|127.0.0.1|||Patch.zip|user|pwd|200"))
            Assert.Equal(FILE_DOWNLOAD_STATUS.FAILED_DOWNLOAD, CType(lobjDownloads(0), DownloadFileDetails).FileDownloadStatus)
            Assert.Equal("/UpdatePatchUploadStatus USLOGINID=TRADER1&DownloadId=8&Status=F&LoginKey=KEY1&Thick Client=Y", lobjServer.Requests.Single())
        End Using
    End Sub

End Class
