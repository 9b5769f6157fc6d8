' The FtpDownLoader service (012): its download stops at the Chilkat unlock, and, once a test
' unlocked the component, fetches and unpacks both zips from a local FTP server.
Public Class FtpDownLoaderTests

    ''' <summary>
    ''' Writes FtpSettings.txt as a header line of names and one row of values, split by "|" and
    ''' ended by LF; the last value is the app folder inside the temp folder.
    ''' </summary>
    Private Function NewSettingsFolder(pstrFtpServer As String) As String
        Dim lstrFolder As String = Path.Combine(Path.GetTempPath(), "FtpDownLoader_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(lstrFolder, "app"))
        File.WriteAllText(Path.Combine(lstrFolder, "FtpSettings.txt"), "FTPSERVER|FTPUSERNAME|FTPPASSWORD|FTPMASTERSFILENAME|FTPSCREENSFILENAME|RENMERIOAPPPATH" & vbLf &
                          pstrFtpServer & "|user|pwd|Masters.zip|Screens.zip|" & Path.Combine(lstrFolder, "app") & vbLf)
        Return lstrFolder
    End Function

    ''' <summary>
    ''' Polls up to 200 times, 100 ms apart, about 20 seconds in all; on timeout it returns quietly
    ''' and the caller's assertions report the failure.
    ''' </summary>
    Private Sub WaitFor(pobjCondition As Func(Of Boolean))
        For lintTry As Integer = 1 To 200
            If pobjCondition() Then Return
            Threading.Thread.Sleep(100)
        Next
    End Sub

    <Fact>
    Public Sub ServiceStopsAtTheComponentUnlock()
        ' Nothing listens on port 1; the service stops at the unlock whatever the server.
        Dim lstrFolder As String = NewSettingsFolder("127.0.0.1:1")
        Dim lstrLog As String = Path.Combine(lstrFolder, "app", "FtpDownloadServiceLog.txt")
        ' -l names a lock file that will hold the service's process id, and -d sets its working
        ' folder.
        Dim lobjInfo As New ProcessStartInfo("mono-service", "-l:" & Path.Combine(lstrFolder, "lock") & " -d:" & lstrFolder & " " & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FtpDownLoader.exe"))
        lobjInfo.UseShellExecute = False
        Process.Start(lobjInfo).WaitForExit()
        WaitFor(Function() File.Exists(lstrLog) AndAlso File.ReadAllText(lstrLog).Contains("UnlockComponent"))
        ' The launcher has exited while the service keeps running, so it is killed by the id read
        ' from the lock file.
        Process.GetProcessById(CInt(File.ReadAllText(Path.Combine(lstrFolder, "lock")))).Kill()
        Assert.Contains("Error:Unable to unlock Ftp2 component", File.ReadAllText(lstrLog))
    End Sub

    <Fact>
    Public Sub DownloadsAndUnpacksBothZipsOnceUnlocked()
        Using lobjServer As New FtpTestServer()
            lobjServer.AddZip("Masters.zip", "Masters.db")
            lobjServer.AddZip("Screens.zip", "Screens.db")
            Dim lstrFolder As String = NewSettingsFolder(lobjServer.Address)
            Dim lstrOldFolder As String = Environment.CurrentDirectory
            Chilkat.Trial.Unlocked = True
            Try
                Environment.CurrentDirectory = lstrFolder
                Dim lobjDownload As New SriptDownloadWinService.clsDownload()
                lobjDownload.InitializeDownload()
                ' Screens.zip gone from the current folder while Screens.db is in the app folder
                ' marks the last unpack as done.
                WaitFor(Function() File.Exists(Path.Combine(lstrFolder, "app", "Screens.db")) AndAlso Not File.Exists(Path.Combine(lstrFolder, "Screens.zip")))
            Finally
                Chilkat.Trial.Unlocked = False
                Environment.CurrentDirectory = lstrOldFolder
            End Try
            Assert.Equal("Masters.db", File.ReadAllText(Path.Combine(lstrFolder, "app", "Masters.db")))
            Assert.Equal("Screens.db", File.ReadAllText(Path.Combine(lstrFolder, "app", "Screens.db")))
        End Using
    End Sub

End Class
