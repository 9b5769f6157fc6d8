' Drives the Downloads library against local servers and checks the files and databases it leaves
' behind. LocalWebServer takes a free loopback port and answers each request on a background
' thread from a fixed table of path to bytes. It records every request body, so a test can check
' both what the downloader sent and what it made of the reply. Process-wide state (the current
' directory, Chilkat.Trial.Unlocked, the Masters.db beside the assembly) is changed only inside
' Try blocks whose Finally puts it back. MastersDownloadTests instead works against the logged-in
' back end of its base class and restores Masters.db from a copy.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports Finisar.SQLite

' The masters downloads (004): the partial download asks the back end's /DeltaDownload for what is
' newer than Masters.db and writes it in; the FTP download of a zip stops at the Chilkat unlock
' and, once a test unlocked the component, fetches and unpacks it; the HTTP download fetches the
' zip with WebClient and unpacks it, or, when it does not unpack, keeps the old masters.
Public Class DownloadsTests

    ''' <summary>A web server on 127.0.0.1 that answers each path with its bytes and keeps the request bodies.</summary>
    Private Class LocalWebServer
        Implements IDisposable

        Public ReadOnly Address As String
        ''' <summary>
        ''' One entry per request in arrival order, an empty string for a request without a body;
        ''' filled on the serving thread under a lock on the list itself.
        ''' </summary>
        Public ReadOnly Bodies As New List(Of String)
        Private ReadOnly mobjListener As New HttpListener()
        ''' <summary>
        ''' Keyed by the URL's AbsolutePath, which leaves out any query string, so
        ''' "/DeltaDownload?x=1" still finds the "/DeltaDownload" reply.
        ''' </summary>
        Private ReadOnly mobjReplies As Dictionary(Of String, Byte())

        Public Sub New(pobjReplies As Dictionary(Of String, Byte()))
            mobjReplies = pobjReplies
            ' Port 0 makes the system pick a free port; the listener is stopped at once so that
            ' HttpListener can bind the same port.
            Dim lobjPort As New TcpListener(IPAddress.Loopback, 0)
            lobjPort.Start()
            Address = "127.0.0.1:" & CType(lobjPort.LocalEndpoint, IPEndPoint).Port
            lobjPort.Stop()
            mobjListener.Prefixes.Add("http://" & Address & "/")
            mobjListener.Start()
            ' A background thread does not keep the test process alive; Serve runs until Dispose
            ' closes the listener.
            Dim lobjThread As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
            lobjThread.Start()
        End Sub

        Private Sub Serve()
            Try
                Do
                    ' Blocks until the next request arrives; once the listener is closed this
                    ' throws, and the empty Catch blocks below end the loop quietly.
                    Dim lobjContext As HttpListenerContext = mobjListener.GetContext()
                    ' The whole body is read before any reply is written.
                    Using lobjReader As New StreamReader(lobjContext.Request.InputStream)
                        SyncLock Bodies
                            Bodies.Add(lobjReader.ReadToEnd())
                        End SyncLock
                    End Using
                    Dim lbytReply() As Byte = Nothing
                    ' A path missing from the table gets a 404 with an empty body.
                    If mobjReplies.TryGetValue(lobjContext.Request.Url.AbsolutePath, lbytReply) Then
                        lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
                    Else
                        lobjContext.Response.StatusCode = 404
                    End If
                    ' Closing the response is what sends it; without this the client would keep
                    ' waiting.
                    lobjContext.Response.Close()
                Loop
            Catch ex As HttpListenerException
            Catch ex As ObjectDisposedException
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjListener.Close()
        End Sub
    End Class

    ''' <summary>
    ''' The value comes back untyped: text for a column and a Long for COUNT(*), which is why the
    ''' count is compared with 1L.
    ''' </summary>
    Private Function ReadScalar(pobjConnection As SQLiteConnection, pstrQuery As String) As Object
        Dim lobjCommand As SQLiteCommand = pobjConnection.CreateCommand()
        lobjCommand.CommandText = pstrQuery
        Return lobjCommand.ExecuteScalar()
    End Function

    <Fact>
    Public Sub PartialDownloadWritesTheServersNewerRecordsIntoMasters()
        ' The download works on the Masters.db beside Downloads.dll (bin/, or the runner's shadow
        ' copy of it), built here as the build builds it; one that is there already is put back.
        Dim lstrDatabase As String = Path.Combine(Path.GetDirectoryName(GetType(Downloads.Downloader).Assembly.Location), "Masters.db")
        ' A unique temp name, so a Masters.db already beside the assembly can be moved aside and
        ' put back afterwards.
        Dim lstrSaved As String = Path.Combine(Path.GetTempPath(), "Masters_" & Guid.NewGuid().ToString("N") & ".db")
        If File.Exists(lstrDatabase) Then File.Move(lstrDatabase, lstrSaved)
        Try
            ' New=True creates the file; the schema and rows come from the Masters.sql script of
            ' 005_OrderEntry, one folder above the base directory.
            Using lobjConnection As New SQLiteConnection("Data Source=" & lstrDatabase & ";New=True")
                lobjConnection.Open()
                Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "005_OrderEntry", "data", "Masters.sql"))
                lobjCommand.ExecuteNonQuery()
            End Using
            ' One security changed, one new security and one new NORVEVO contract.
            Dim lstrReply As String = "0||2|1" &
                "~1001,ACME,EQ,ACME INDUSTRIES LIMITED,-1,1001,0,1,0,5,,,,4" &
                "~1004,DELTACO,EQ,DELTA COMPANY LTD,-1,1004,0,1,0,5,,,,5" &
                "~35003,35003,FUTSTK,BLUEBANK,1608940800,26-Dec-2030,-1,XX,1000,5,BLUEBANK 26DEC2030 FUT,,,1002,3"
            ' Only "/DeltaDownload" is answered; any other path gets a 404.
            Using lobjServer As New LocalWebServer(New Dictionary(Of String, Byte()) From {{"/DeltaDownload", Encoding.UTF8.GetBytes(lstrReply)}}),
                  lobjAnswer As New MessageBoxAnswer()
                Dim lobjDownloader As New Downloads.Downloader()
                lobjDownloader.DownloadScripts(New DataForStocks.GetDataForStocks() With {.Server = lobjServer.Address}, True, False, Downloads.Downloader.DOWNLOAD_TYPE.Partial)
                ' Single also fails if the downloader made more or fewer than one request.
                Assert.Contains("sqlitesecuritiesid=3", lobjServer.Bodies.Single())
                Assert.Equal(2, lobjAnswer.Count)
            End Using
            Using lobjConnection As New SQLiteConnection("Data Source=" & lstrDatabase)
                lobjConnection.Open()
                ' The rows must hold the server's values, not the ones the script wrote.
                Assert.Equal("ACME INDUSTRIES LIMITED", ReadScalar(lobjConnection, "SELECT SCCompanyName FROM Securities WHERE SCID = 1001"))
                Assert.Equal("DELTA COMPANY LTD", ReadScalar(lobjConnection, "SELECT SCCompanyName FROM Securities WHERE SCID = 1004"))
                ' The new contract row must be there, carrying the symbol from the reply.
                Assert.Equal(1L, ReadScalar(lobjConnection, "SELECT COUNT(*) FROM Contracts WHERE NCNID = 35003 AND NCNSymbol = 'BLUEBANK'"))
            End Using
        Finally
            ' The built file is always removed; the saved one comes back only if one was moved
            ' aside at the start.
            File.Delete(lstrDatabase)
            If File.Exists(lstrSaved) Then File.Move(lstrSaved, lstrDatabase)
        End Try
    End Sub

    <Fact>
    Public Sub FtpDownloadStopsAtTheUnlockAndOnceUnlockedFetchesAndUnpacksTheZip()
        Using lobjServer As New FtpTestServer()
            ' AddZip writes each file with its own name as content, so the unpacked Masters.db is
            ' expected to read "Masters.db".
            lobjServer.AddZip("Masters.zip", "Masters.db")
            Dim lstrFolder As String = Path.Combine(Path.GetTempPath(), "Downloads_" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(Path.Combine(lstrFolder, "app"))
            Dim lstrOldFolder As String = Environment.CurrentDirectory
            ' As frmDeltaDownload does: one clsFTP a download, which runs on a thread of its own
            ' and ends with one status.
            Dim lobjDownload = Function() As Boolean
                                   ' The status event is raised on the clsFTP thread, so the
                                   ' blocking collection hands the value over to the test thread.
                                   Dim lobjStatuses As New Concurrent.BlockingCollection(Of Boolean)
                                   Dim lobjFtp As New Downloads.clsFTP(lobjServer.Address, "", "user", "pwd", 0, "Masters.zip", Path.Combine(lstrFolder, "app"))
                                   AddHandler lobjFtp.EShowDownLoadStatus, Sub(pblnStatus As Boolean, pstrMsg As String, pstrFileName As String) lobjStatuses.Add(pblnStatus)
                                   lobjFtp.GetFTPFile()
                                   Dim lblnResult As Boolean
                                   ' Waits at most 20 seconds; a status that never comes fails the
                                   ' assertion instead of hanging the test.
                                   Assert.True(lobjStatuses.TryTake(lblnResult, 20000))
                                   Return lblnResult
                               End Function
            Dim lblnStatus As Boolean
            Try
                ' The download runs with the temp folder as the current directory; the Finally
                ' restores the old one even when an assertion throws.
                Environment.CurrentDirectory = lstrFolder
                ' While the component is still locked, the download must report False.
                Assert.False(lobjDownload())
                ' A process-wide flag, reset in the Finally so that later tests meet a locked
                ' component again.
                Chilkat.Trial.Unlocked = True
                lblnStatus = lobjDownload()
            Finally
                Chilkat.Trial.Unlocked = False
                Environment.CurrentDirectory = lstrOldFolder
            End Try
            Assert.True(lblnStatus)
            Assert.Equal("Masters.db", File.ReadAllText(Path.Combine(lstrFolder, "app", "Masters.db")))
            ' Reached only when every assertion passed.
            Directory.Delete(lstrFolder, True)
        End Using
    End Sub

    <Fact>
    Public Sub HttpDownloadFetchesTheZipAndUnpacksItBesideTheProgram()
        ' The zip unpacks into the program's folder, the test runner's here, so its one file has a
        ' name of its own and is taken away afterwards.
        Dim lstrName As String = "Masters_" & Guid.NewGuid().ToString("N") & ".db"
        Dim lstrFolder As String = Path.Combine(Path.GetTempPath(), "Downloads_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(lstrFolder)
        Dim lstrSource As String = Path.Combine(lstrFolder, "zip")
        Directory.CreateDirectory(lstrSource)
        File.WriteAllText(Path.Combine(lstrSource, lstrName), "new masters")
        ' The zipfile command line of Python builds Masters.zip in lstrSource, holding the one
        ' file under its bare name.
        Using lobjZip As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m zipfile -c Masters.zip " & lstrName) With {.UseShellExecute = False, .WorkingDirectory = lstrSource})
            lobjZip.WaitForExit()
        End Using
        ' Expected to end up renamed to MastersOld.db in the current folder.
        File.WriteAllText(Path.Combine(lstrFolder, "Masters.db"), "old masters")
        Dim lstrOldFolder As String = Environment.CurrentDirectory
        ' The path is the HTTP location given below plus "/" and the masters zip name.
        Using lobjServer As New LocalWebServer(New Dictionary(Of String, Byte()) From {{"/scripts/Masters.zip", File.ReadAllBytes(Path.Combine(lstrSource, "Masters.zip"))}}),
              lobjAnswer As New MessageBoxAnswer()
            Chilkat.Trial.Unlocked = True
            Try
                Environment.CurrentDirectory = lstrFolder
                Dim lobjDownloader As New Downloads.Downloader()
                ' Of the arguments, these tests fill in only the masters zip name, the screens zip
                ' name and the seventh, the HTTP location.
                lobjDownloader.SetDownloadParameters("Masters.zip", "Screens.zip", "", "", "", "", "http://" & lobjServer.Address & "/scripts", "", "")
                ' No GetDataForStocks is passed; this HTTP download goes through without one.
                lobjDownloader.DownloadScripts(Nothing, True, False, Downloads.Downloader.DOWNLOAD_TYPE.Http)
            Finally
                Chilkat.Trial.Unlocked = False
                Environment.CurrentDirectory = lstrOldFolder
            End Try
            Assert.Equal(1, lobjAnswer.Count)
        End Using
        ' The zip unpacks into Application.StartupPath, not into the current directory.
        Dim lstrUnpacked As String = Path.Combine(Application.StartupPath, lstrName)
        Try
            Assert.Equal("new masters", File.ReadAllText(lstrUnpacked))
            ' The old masters must survive as MastersOld.db.
            Assert.Equal("old masters", File.ReadAllText(Path.Combine(lstrFolder, "MastersOld.db")))
        Finally
            File.Delete(lstrUnpacked)
            Directory.Delete(lstrFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub HttpDownloadWhoseZipDoesNotUnpackKeepsTheOldMasters()
        Dim lstrFolder As String = Path.Combine(Path.GetTempPath(), "Downloads_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(lstrFolder)
        File.WriteAllText(Path.Combine(lstrFolder, "Masters.db"), "old masters")
        Dim lstrOldFolder As String = Environment.CurrentDirectory
        ' A body that is not a zip at all.
        Using lobjServer As New LocalWebServer(New Dictionary(Of String, Byte()) From {{"/scripts/Masters.zip", Encoding.ASCII.GetBytes("not a zip")}}),
              lobjAnswer As New MessageBoxAnswer()
            Chilkat.Trial.Unlocked = True
            Try
                Environment.CurrentDirectory = lstrFolder
                Dim lobjDownloader As New Downloads.Downloader()
                lobjDownloader.SetDownloadParameters("Masters.zip", "Screens.zip", "", "", "", "", "http://" & lobjServer.Address & "/scripts", "", "")
                lobjDownloader.DownloadScripts(Nothing, True, False, Downloads.Downloader.DOWNLOAD_TYPE.Http)
            Finally
                Chilkat.Trial.Unlocked = False
                Environment.CurrentDirectory = lstrOldFolder
            End Try
            Assert.Equal(1, lobjAnswer.Count)
        End Using
        Try
            ' The failed unpack must leave the old file untouched.
            Assert.Equal("old masters", File.ReadAllText(Path.Combine(lstrFolder, "Masters.db")))
        Finally
            Directory.Delete(lstrFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub HttpDownloadWithNoHttpLocationGivesTheFormBackAndReportsTheFailure()
        ' Straight from the form and after a failed FTP masters download, which tries HTTP next.
        Using lobjForm As New Downloads.frmDeltaDownload(Nothing),
              lobjAnswer As New MessageBoxAnswer()
            ' The seventh argument, the HTTP location, is empty.
            lobjForm.SetDownloadParameters("Masters.zip", "Screens.zip", "", "", "", "", "", "", "")
            lobjForm.DownloadScripts(True, False, Downloads.frmDeltaDownload.DOWNLOAD_TYPE.Http)
            ' After the failure the form must be usable again: default cursor and the download
            ' button enabled.
            Assert.Equal(Cursors.Default, lobjForm.Cursor)
            Assert.True(lobjForm.Controls.Find("btnDownload", True).Single().Enabled)
            ' Invokes the private ShowDownloadStatus with a failed status, as a failed FTP masters
            ' download would.
            GetType(Downloads.frmDeltaDownload).GetMethod("ShowDownloadStatus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lobjForm, {False, "Error While Downloading ", "Masters.zip"})
            Assert.Equal("Error Occured While Downloading Masters File ", lobjForm.Controls.Find("lblMstrsDownloadStatus", True).Single().Text)
            ' Expects two answers counted across the download and the status report.
            Assert.Equal(2, lobjAnswer.Count)
        End Using
    End Sub

    <Fact>
    Public Sub HttpDownloadWhoseOldMastersCannotBeMovedAsideGivesTheFormBackAndReportsTheFailure()
        ' A folder where MastersOld.db goes stops the move, as a locked file does. Straight from the
        ' form and after a failed FTP masters download, which tries HTTP next.
        Dim lstrFolder As String = Path.Combine(Path.GetTempPath(), "Downloads_" & Guid.NewGuid().ToString("N"))
        ' A directory under the name MastersOld.db stops Masters.db from being moved onto that
        ' name.
        Directory.CreateDirectory(Path.Combine(lstrFolder, "MastersOld.db"))
        File.WriteAllText(Path.Combine(lstrFolder, "Masters.db"), "old masters")
        Dim lstrOldFolder As String = Environment.CurrentDirectory
        Using lobjServer As New LocalWebServer(New Dictionary(Of String, Byte()) From {{"/scripts/Masters.zip", Encoding.ASCII.GetBytes("masters zip")}}),
              lobjForm As New Downloads.frmDeltaDownload(Nothing),
              lobjAnswer As New MessageBoxAnswer()
            Try
                Environment.CurrentDirectory = lstrFolder
                lobjForm.SetDownloadParameters("Masters.zip", "Screens.zip", "", "", "", "", "http://" & lobjServer.Address & "/scripts", "", "")
                lobjForm.DownloadScripts(True, False, Downloads.frmDeltaDownload.DOWNLOAD_TYPE.Http)
                Assert.Equal(Cursors.Default, lobjForm.Cursor)
                Assert.True(lobjForm.Controls.Find("btnDownload", True).Single().Enabled)
                GetType(Downloads.frmDeltaDownload).GetMethod("ShowDownloadStatus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lobjForm, {False, "Error While Downloading ", "Masters.zip"})
                Assert.Equal("Error Occured While Downloading Masters File ", lobjForm.Controls.Find("lblMstrsDownloadStatus", True).Single().Text)
            Finally
                Environment.CurrentDirectory = lstrOldFolder
            End Try
            Assert.Equal(2, lobjAnswer.Count)
        End Using
        ' The failed move must leave the old masters where they were.
        Assert.Equal("old masters", File.ReadAllText(Path.Combine(lstrFolder, "Masters.db")))
        Directory.Delete(lstrFolder, True)
    End Sub

End Class

' The partial masters download against the back-end stand-in, whose masters (read from Masters.db at
' its start) hold a security and a contract that the client's Masters.db then lacks.
Public Class MastersDownloadTests
    Inherits LoggedInScreenTests

    <Fact>
    Public Sub PartialDownloadBringsTheRowsTheServerHasAndMastersLacks()
        LogIn("TRADER1", "pass123")
        ' mstrBin comes from the base class and holds the program folder that the logged-in back
        ' end uses.
        Dim lstrDatabase As String = Path.Combine(mstrBin, "Masters.db")
        ' A copy rather than a move, since the download works on this file in place.
        File.Copy(lstrDatabase, lstrDatabase & ".saved", True)
        Try
            Using lobjConnection As New SQLiteConnection("Data Source=" & lstrDatabase)
                lobjConnection.Open()
                Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
                ' Removes one security and one contract that the back end still has, so the first
                ' run has exactly those two rows to fetch.
                lobjCommand.CommandText = "DELETE FROM Securities WHERE SCID = 1003; DELETE FROM Contracts WHERE NCNID = 35005"
                lobjCommand.ExecuteNonQuery()
            End Using
            Dim lobjDataForStocks As DataForStocks.GetDataForStocks = DataForStocks.GetDataForStocks.GetInstance()
            lobjDataForStocks.InitializeGetDataForStock(gobjUtilityConnParameters, Nothing)
            ' The second run finds nothing newer.
            For lintRun As Integer = 1 To 2
                ' Call is needed to invoke a method on a New object as a statement.
                Call New Downloads.Downloader().DownloadScripts(lobjDataForStocks, True, False, Downloads.Downloader.DOWNLOAD_TYPE.Partial)
            Next
            ' Three messages in order: the first run's question and its success, then the second
            ' run's report that nothing is newer.
            Assert.Equal({"1  Securities , 1  NORVEVOContracts ,  to be downloaded." & vbCrLf & "Do you want to download it now?", "Successfully Downloaded", "No Records to download "}, mobjMessages)
            Using lobjConnection As New SQLiteConnection("Data Source=" & lstrDatabase)
                lobjConnection.Open()
                Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
                ' If either row is missing, its subquery gives NULL and NULL || text is NULL, so
                ' the scalar is DBNull and the assertion fails.
                lobjCommand.CommandText = "SELECT (SELECT SCSymbol FROM Securities WHERE SCID = 1003) || ' ' || (SELECT NCNName FROM Contracts WHERE NCNID = 35005)"
                Assert.Equal("CORETECH BLUEBANK 26DEC2030 500 PA", lobjCommand.ExecuteScalar())
            End Using
        Finally
            ' Puts the copied database back, even after a failure.
            File.Copy(lstrDatabase & ".saved", lstrDatabase, True)
            File.Delete(lstrDatabase & ".saved")
        End Try
    End Sub

End Class
