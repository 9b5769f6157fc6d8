' UpgradeVersion.exe (032): its version download stops at the Chilkat unlock, and, once a test
' unlocked the component, fetches from a local FTP server. The zip itself unpacks into
' Application.StartupPath, the test runner's own folder here, so the test takes the program's other
' way: a zip that does not open makes it fetch each file of /Application_Version into its folder.
Public Class UpgradeVersionTests

    Private ReadOnly mstrFolder As String = Path.Combine(Path.GetTempPath(), "UpgradeVersion_" & Guid.NewGuid().ToString("N"))

    ' Runs the download as the Start DownLoad button's thread does, from a folder holding
    ' ChilkatDotNet.dll like the program's own; returns the status it raised.
    Private Function StartDownload(pstrFtpServer As String) As Boolean
        Dim lobjStartUp As Type = GetType(UpgradeVersion.clsDownLoadVersion).Assembly.GetType("UpgradeVersion.startUp")
        lobjStartUp.GetField("gstrFtpServer").SetValue(Nothing, pstrFtpServer)
        lobjStartUp.GetField("gstrFtpUserName").SetValue(Nothing, "user")
        lobjStartUp.GetField("gstrFtpPassword").SetValue(Nothing, "pwd")
        Directory.CreateDirectory(mstrFolder)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ChilkatDotNet.dll"), Path.Combine(mstrFolder, "ChilkatDotNet.dll"))
        Dim lblnStatus As Boolean
        Dim lstrOldFolder As String = Environment.CurrentDirectory
        Try
            Environment.CurrentDirectory = mstrFolder
            Dim lobjDownload As New UpgradeVersion.clsDownLoadVersion()
            AddHandler lobjDownload.EShowDownLoadStatus, Sub(pblnStatus As Boolean, pstrMsg As String) lblnStatus = pblnStatus
            lobjDownload.StartDownload()
        Finally
            Environment.CurrentDirectory = lstrOldFolder
        End Try
        Return lblnStatus
    End Function

    <Fact>
    Public Sub DownloadStopsAtTheComponentUnlock()
        Dim lobjLog As New StringWriter()
        Dim lobjListener As New TextWriterTraceListener(lobjLog)
        Debug.Listeners.Add(lobjListener)
        Try
            Assert.False(StartDownload("127.0.0.1:1"))
        Finally
            Debug.Listeners.Remove(lobjListener)
        End Try
        Assert.Contains("Version Download Error : Unable to Unlock Component", lobjLog.ToString())
    End Sub

    <Fact>
    Public Sub FetchesEachFileOfTheVersionFolderOnceUnlocked()
        Using lobjServer As New FtpTestServer()
            File.WriteAllText(Path.Combine(lobjServer.Folder, "Application_Version.zip"), "not a zip")
            Directory.CreateDirectory(Path.Combine(lobjServer.Folder, "Application_Version"))
            File.WriteAllText(Path.Combine(lobjServer.Folder, "Application_Version", "RenmeRio.exe.config"), "new version")
            Chilkat.Trial.Unlocked = True
            Try
                Assert.True(StartDownload(lobjServer.Address))
            Finally
                Chilkat.Trial.Unlocked = False
            End Try
            Assert.Equal("not a zip", File.ReadAllText(Path.Combine(mstrFolder, "Application_Version.zip")))
            Assert.Equal("new version", File.ReadAllText(Path.Combine(mstrFolder, "RenmeRio.exe.config")))
        End Using
    End Sub

End Class
