' Each test here drives Chart.exe's windows inside the test process, and every step runs on the
' test's thread. ChartServer plays the data server: it replies from its Replies map, filled with
' strings built by Reply, and records each request. OpenChartsExe sets the startup fields that
' Main would otherwise read from the serialized login, then shows the main window. WaitFor and
' WaitForChart pump messages until the chart holds the expected rows. DialogWatcher answers the
' modal dialogs the program opens from a timer that ticks inside their loops. The constructor and
' Dispose build and remove the masters, the templates and ChartsData around every test.
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports Finisar.SQLite
Imports Utilities
Imports Utilities.UtilitiesHelper

' Chart.exe (001): a /DataForFinChart reply from a local server becomes the rows of the chart,
' intraday when it starts with a scrip and historical after the filter's Go and the missing dates'
' Download; the chart type changes; the chart is saved as a .bmp and mailed through the Outlook
' stand-in with the picture attached. Its SQLite files go beside the runner, as beside Chart.exe.
Public Class ChartTests
    Implements IDisposable

    ''' <summary>Answers /DataForFinChart with the reply of the chart type asked (I or H) and keeps each request.</summary>
    Private Class ChartServer
        Implements IDisposable

        Public ReadOnly Address As String
        ''' <summary>
        ''' Each entry is a request's path, a space and its URL-decoded body, added under a lock on
        ''' the list by the serving thread.
        ''' </summary>
        Public ReadOnly Requests As New List(Of String)
        ''' <summary>
        ''' Keyed "I" or "H"; a test must set the entry for a chart type before Chart.exe asks for
        ''' it, and may replace it between requests.
        ''' </summary>
        Public ReadOnly Replies As New Dictionary(Of String, String)
        Private ReadOnly mobjListener As New HttpListener()

        Public Sub New()
            Dim lobjPort As New TcpListener(IPAddress.Loopback, 0)
            lobjPort.Start()
            ' Port 0 makes the system pick a free port; the listener is stopped at once so
            ' HttpListener can bind the same one.
            Address = "127.0.0.1:" & CType(lobjPort.LocalEndpoint, IPEndPoint).Port
            lobjPort.Stop()
            mobjListener.Prefixes.Add("http://" & Address & "/")
            mobjListener.Start()
            ' A background thread, so an open listener cannot keep the test run alive.
            Dim lobjThread As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
            lobjThread.Start()
        End Sub

        ''' <summary>
        ''' Serves one request after another until Dispose closes the listener; GetContext then
        ''' throws one of the two caught exceptions and the thread ends quietly.
        ''' </summary>
        Private Sub Serve()
            Try
                Do
                    Dim lobjContext As HttpListenerContext = mobjListener.GetContext()
                    Dim lstrBody As String
                    Using lobjReader As New StreamReader(lobjContext.Request.InputStream)
                        lstrBody = WebUtility.UrlDecode(lobjReader.ReadToEnd())
                    End Using
                    SyncLock Requests
                        Requests.Add(lobjContext.Request.Url.AbsolutePath & " " & lstrBody)
                    End SyncLock
                    ' A body naming ChartType=H gets the historical reply, and any other body gets
                    ' the intraday one.
                    Dim lbytReply() As Byte = Encoding.ASCII.GetBytes(Replies(If(lstrBody.Contains("ChartType=H"), "H", "I")))
                    lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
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
    ''' Answers the program's dialogs as a user would, from a timer on the test's thread (it ticks in
    ''' their modal loops too): message boxes are closed, other forms go to pobjAnswer, which returns
    ''' True once it has dealt with one.
    ''' </summary>
    Private Class DialogWatcher
        Implements IDisposable

        ''' <summary>
        ''' Ticks on the test's thread, so it runs inside the modal loops of the dialogs the program
        ''' opens and can reach their controls directly.
        ''' </summary>
        Private ReadOnly mobjTimer As New Timer With {.Interval = 100}
        ''' <summary>
        ''' Forms already handled, so a dialog still open on the next tick is not answered twice.
        ''' </summary>
        Private ReadOnly mobjAnswered As New HashSet(Of Form)

        Public Sub New(pobjAnswer As Func(Of Form, Boolean))
            AddHandler mobjTimer.Tick,
                Sub()
                    For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                        ' Hidden forms are skipped until they are shown.
                        If mobjAnswered.Contains(lobjForm) OrElse Not lobjForm.Visible Then Continue For
                        ' Message boxes are matched by the name of their type and just closed.
                        If lobjForm.GetType().Name = "MessageBoxForm" Then
                            mobjAnswered.Add(lobjForm)
                            lobjForm.Close()
                        ElseIf pobjAnswer(lobjForm) Then
                            mobjAnswered.Add(lobjForm)
                        End If
                    Next
                End Sub
            mobjTimer.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjTimer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own server, masters file
    ''' and ChartsData folder, all removed in Dispose.
    ''' </summary>
    Private ReadOnly mobjServer As New ChartServer()
    Private ReadOnly mobjMasters As SQLiteConnection
    ''' <summary>
    ''' A fresh GUID in the name keeps runs from sharing a masters file.
    ''' </summary>
    Private ReadOnly mstrMasters As String = Path.Combine(Path.GetTempPath(), "ChartMasters_" & Guid.NewGuid().ToString("N") & ".db")
    ''' <summary>
    ''' Read when the instance is built, before a test changes the shared server address, and put
    ''' back in Dispose.
    ''' </summary>
    Private ReadOnly mstrOldServer As String = UtilityConnParameters.GetInstance.SERVER

    ''' <summary>
    ''' The masters (005's Masters.sql) as the program has them after login, and the two database
    ''' templates that Chart.exe copies into its ChartsData folder, which starts empty.
    ''' </summary>
    Public Sub New()
        ' Kept open for the whole test and handed to UtilityScript before InitializeUtilityScrip
        ' runs.
        mobjMasters = OpenDatabase(mstrMasters, "Masters")
        UtilityScript.MastersConnection = mobjMasters
        UtilityScript.GetInstance.InitializeUtilityScrip()
        ' ChartsData is emptied before the templates are made.
        RemoveChartsData()
        ' The templates only need to exist as files beside the runner, so their connections are
        ' closed at once.
        OpenDatabase(Path.Combine(Application.StartupPath, "IntraDayData.db"), "IntraDayData").Close()
        OpenDatabase(Path.Combine(Application.StartupPath, "ChartBaseDB.db"), "ChartBaseDB").Close()
    End Sub

    ''' <summary>
    ''' Any earlier file is deleted first, so the database holds only what the schema script
    ''' creates; the caller owns the returned connection.
    ''' </summary>
    Private Shared Function OpenDatabase(pstrFile As String, pstrSql As String) As SQLiteConnection
        File.Delete(pstrFile)
        Dim lobjConnection As New SQLiteConnection("Data Source=" & pstrFile & ";New=True;Compress=True;Synchronous=False")
        lobjConnection.Open()
        Using lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
            lobjCommand.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "005_OrderEntry", "data", pstrSql & ".sql"))
            lobjCommand.ExecuteNonQuery()
        End Using
        Return lobjConnection
    End Function

    Private Shared Sub RemoveChartsData()
        ' Chart's intraday connection is closed and cleared first, so no file under ChartsData
        ' stays open when the folder is deleted.
        Chart.LDB.disconnectIntraDB()
        Chart.LDB.mobjSqliteIntraCon = Nothing
        Dim lstrFolder As String = Path.Combine(Application.StartupPath, "ChartsData")
        If Directory.Exists(lstrFolder) Then Directory.Delete(lstrFolder, True)
        ' The folder is recreated empty.
        Directory.CreateDirectory(lstrFolder)
    End Sub

    ''' <summary>
    ''' Undoes the constructor: stops the server, closes and deletes the masters, restores the
    ''' server address, then removes ChartsData and the templates.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mobjServer.Dispose()
        UtilityScript.GetInstance.DisConnectSQLLiteMasters()
        File.Delete(mstrMasters)
        UtilityConnParameters.GetInstance.SERVER = mstrOldServer
        RemoveChartsData()
        ' RemoveChartsData leaves an empty folder behind, and this call deletes it.
        Directory.Delete(Path.Combine(Application.StartupPath, "ChartsData"))
        File.Delete(Path.Combine(Application.StartupPath, "IntraDayData.db"))
        File.Delete(Path.Combine(Application.StartupPath, "ChartBaseDB.db"))
    End Sub

    ''' <summary>
    ''' Chart.exe's window as Main opens it for the key (empty: the filter), with the business
    ''' objects of a login in place of BusinessLogic.data: this server, user 101, NORVEVO equity.
    ''' </summary>
    Private Function OpenChartsExe(pstrKey As String) As Chart.frmChartsExe
        ' Pointed at this test's server; Dispose restores the previous address.
        UtilityConnParameters.GetInstance.SERVER = mobjServer.Address
        UtilityLoginDetails.GETInstance.UserId = 101
        UtilityLoginDetails.GETInstance.LoginKeyValue = "KEY1"
        Dim lobjEMS As UtilityEMS = UtilityEMS.GetInstance
        ' Arrays for eight exchanges, five markets and seven segments, sized to the name lists
        ' below.
        lobjEMS.InitializeEMS(New Integer(7) {}, New Integer(7, 4) {}, New Integer(7, 4, 6) {}, 4, 6)
        ' Only NORVEVO (exchange 2), its Equity market (1) and the EQUITY segment (1) are marked
        ' valid.
        lobjEMS.ValidExhangeIDs(2) = 2
        lobjEMS.ValidMarketIDs(2, 1) = 1
        lobjEMS.ValidSegmentIDs(2, 1, 1) = 1
        lobjEMS.EXCHANGES = {"ALL", "BSE", "NORVEVO", "NCDEX", "NMCE", "MCX", "GBOT", "USE"}
        lobjEMS.MARKETS = {"ALL", "Equity", "Derivative", "Commodities", "Currency"}
        lobjEMS.SEGMENTS = {"ALL", "EQUITY", "FUTURES", "OPTIONS", "COMMCASH", "COMMFUTURES", "COMMOPTIONS"}
        Dim lobjBusinessLogic As New BusinessLogic With {.ConnectionParameters = UtilityConnParameters.GetInstance,
            .LoginDetails = UtilityLoginDetails.GETInstance, .EMS = lobjEMS, .ScriptDetails = UtilityScript.GetInstance}
        Dim lobjStartUp As Type = GetType(Chart.frmChartsExe).Assembly.GetType("Chart.modStartUp")
        ' Main would fill these two fields from BusinessLogic.data and its argument. They are set
        ' here by reflection and Main is skipped, so the window is built directly.
        lobjStartUp.GetField("mobjBusinessLogic").SetValue(Nothing, lobjBusinessLogic)
        lobjStartUp.GetField("mstrKeyValue").SetValue(Nothing, pstrKey)
        Dim lobjMain As New Chart.frmChartsExe
        ' Show returns at once; the chart's later work happens while WaitFor pumps messages.
        lobjMain.Show()
        Return lobjMain
    End Function

    ''' <summary>
    ''' The MDI children are closed before the main window.
    ''' </summary>
    Private Shared Sub CloseChartsExe(pobjMain As Chart.frmChartsExe)
        For Each lobjChild As Form In pobjMain.MdiChildren
            lobjChild.Close()
        Next
        pobjMain.Close()
    End Sub

    ''' <summary>
    ''' Pumps the message loop every 20 ms, so timers, dialogs and the chart's work go on while the
    ''' test waits. It returns False after 30 seconds instead of throwing, leaving the assert to the
    ''' caller.
    ''' </summary>
    Private Shared Function WaitFor(pobjDone As Func(Of Boolean)) As Boolean
        Dim ldteEnd As Date = Date.Now.AddSeconds(30)
        Do Until pobjDone()
            If Date.Now > ldteEnd Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Searches the control tree depth-first. It returns the first control of type T whose name
    ''' matches, or the first of type T when no name is given, and Nothing when none does.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(pobjParent As Control, Optional pstrName As String = Nothing) As T
        For Each lobjChild As Control In pobjParent.Controls
            If TypeOf lobjChild Is T AndAlso (pstrName Is Nothing OrElse lobjChild.Name = pstrName) Then Return CType(lobjChild, T)
            Dim lobjFound As T = Find(Of T)(lobjChild, pstrName)
            If lobjFound IsNot Nothing Then Return lobjFound
        Next
        Return Nothing
    End Function

    Private Shared Function All(Of T As Control)(pobjParent As Control) As IEnumerable(Of T)
        ' Every descendant of type T: the direct children first, then each child's subtree.
        Return pobjParent.Controls.OfType(Of T)().Concat(pobjParent.Controls.Cast(Of Control)().SelectMany(Function(c) All(Of T)(c)))
    End Function

    ''' <summary>The chart window of the key once its chart holds pintRows rows.</summary>
    Private Shared Function WaitForChart(pobjMain As Chart.frmChartsExe, pintRows As Integer) As Chart.frmChart
        Dim lobjChart As Chart.frmChart = Nothing
        Assert.True(WaitFor(Function()
                                ' Read again on each poll, since the chart window may appear after
                                ' the first check.
                                lobjChart = pobjMain.MdiChildren.OfType(Of Chart.frmChart)().FirstOrDefault()
                                Return lobjChart IsNot Nothing AndAlso Find(Of AxMSChart20Lib.AxMSChart)(lobjChart).RowCount = pintRows
                            End Function), "no chart of " & pintRows & " rows")
        Return lobjChart
    End Function

    ''' <summary>A DataForFinChart reply: count, then id|key|time|open|high|low|close|volume|last per bar, and an empty last record.</summary>
    Private Shared Function Reply(pstrKey As String, ParamArray pobjBars() As Object) As String
        ' Example: Reply("k", {today 9:15, 1000.5, 100}) gives "0~1~1|k|<today>
        ' 09:15:00|1000.5|1001.5|999.5|1000.5|100|1000.5~". High and low are the price plus and
        ' minus one, bar ids run from 1, and with no bars the reply is "0~0~".
        Dim lobjReply As New StringBuilder("0~" & pobjBars.Length & "~")
        For lintBar As Integer = 0 To pobjBars.Length - 1
            Dim lobjBar() As Object = CType(pobjBars(lintBar), Object())
            lobjReply.Append(lintBar + 1 & "|" & pstrKey & "|" & CDate(lobjBar(0)).ToString("yyyy-MM-dd HH:mm:ss") & "|" &
                             lobjBar(1) & "|" & lobjBar(1) + 1 & "|" & lobjBar(1) - 1 & "|" & lobjBar(1) & "|" & lobjBar(2) & "|" & lobjBar(1) & "~")
        Next
        Return lobjReply.ToString()
    End Function

    Private Function OpenIntradayChart(pstrKey As String) As Chart.frmChartsExe
        ' Two bars, at 9:15 and 9:17, so the chart should show two rows.
        mobjServer.Replies("I") = Reply(pstrKey, {Date.Today.AddHours(9.25), 1000.5, 100}, {Date.Today.AddHours(9.27), 1001.25, 250})
        Return OpenChartsExe(pstrKey)
    End Function

    <Fact>
    Public Sub StartedWithAScripItChartsTheIntradayBarsTheServerSends()
        Dim lobjMain As Chart.frmChartsExe = OpenIntradayChart("1001^2^1")
        Try
            Dim lobjChart As Chart.frmChart = WaitForChart(lobjMain, 2)
            Assert.Equal("IntraDay - NORVEVO ACME EQ", lobjChart.Text)
            ' ChartData comes back as a two-dimensional array indexed by row, then by column.
            Dim lobjData(,) As Object = CType(Find(Of AxMSChart20Lib.AxMSChart)(lobjChart).ChartData, Object(,))
            ' Row 0 holds the series labels; then time, LTP and volume per bar.
            Assert.Equal({CStr(Date.Today.AddHours(9.25)).Split(" "c)(1), 1000.5, 100.0}, {lobjData(1, 0), lobjData(1, 1), lobjData(1, 2)})
            Assert.Equal({CStr(Date.Today.AddHours(9.27)).Split(" "c)(1), 1001.25, 250.0}, {lobjData(2, 0), lobjData(2, 1), lobjData(2, 2)})
            ' The first request asks from MaxID 0.
            Assert.Contains(mobjServer.Requests, Function(r) r.StartsWith("/DataForFinChart Token=1001^2^1&ChartType=I&MaxID=0&LoginKey="))
        Finally
            CloseChartsExe(lobjMain)
        End Try
    End Sub

    ' The main program's chart listener (port 6060, ChartsListner) is played by the test: once
    ' the intraday bars are drawn, Chart.exe asks it to open the scrip's broadcast.
    <Fact>
    Public Sub AnIntradayChartAsksTheMainProgramForItsScripsBroadcast()
        ' The fixed port must be free on the machine; the listener starts before the window opens
        ' so Chart.exe's connection has a port to reach.
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 6060)
        lobjListener.Start()
        Dim lobjMain As Chart.frmChartsExe = OpenIntradayChart("1001^2^1")
        Try
            WaitForChart(lobjMain, 2)
            ' Polled through WaitFor, so the chart keeps running while the test waits for the
            ' connection.
            Assert.True(WaitFor(Function() lobjListener.Pending()), "Chart.exe did not connect")
            Using lobjClient As TcpClient = lobjListener.AcceptTcpClient()
                Assert.True(WaitFor(Function() lobjClient.Available > 0), "nothing sent")
                ' Whatever has arrived is read in one go; the expected text carries user 101 and
                ' login key KEY1, both set in OpenChartsExe.
                Dim lbytMessage(lobjClient.Available - 1) As Byte
                lobjClient.GetStream().Read(lbytMessage, 0, lbytMessage.Length)
                Assert.Equal("OPENMBP|101|KEY1|1001^2^1", Encoding.ASCII.GetString(lbytMessage))
            End Using
        Finally
            CloseChartsExe(lobjMain)
            lobjListener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub ANewBarSizeRedrawsTheActiveChartFromItsOwnBars()
        ' Seven one-minute bars from 9:15 to 9:21, priced 1000 to 1006 with volume 100 each, given
        ' ids 1 to 7.
        mobjServer.Replies("I") = Reply("1001^2^1", Enumerable.Range(0, 7).Select(Function(m) New Object() {Date.Today.AddHours(9.25).AddMinutes(m), 1000 + m, 100}).ToArray())
        Dim lobjMain As Chart.frmChartsExe = OpenChartsExe("1001^2^1")
        ' The callback declines every form, so the watcher only closes the message boxes the bar
        ' change may show.
        Using New DialogWatcher(Function(pobjForm As Form) False)
            Try
                ' Activated so the bar size change applies to this chart as the active one.
                WaitForChart(lobjMain, 7).Activate()
                ' Nothing newer on the server: the five-minute bars come from the seven kept ones,
                ' the first bar taking six of them (dividedata).
                mobjServer.Replies("I") = Reply("1001^2^1")
                ' Index 1 picks the five-minute bar size.
                Find(Of ComboBox)(lobjMain, "CboIntraData").SelectedIndex = 1
                Dim lobjData(,) As Object = CType(Find(Of AxMSChart20Lib.AxMSChart)(WaitForChart(lobjMain, 2)).ChartData, Object(,))
                ' Worked example: the bars from 9:15 to 9:20 (1000 to 1005) form the first
                ' five-minute bar, with last price 1005 and volume 6 × 100 = 600. The 9:21 bar
                ' alone gives 1006 and 100.
                Assert.Equal({1005.0, 600.0, 1006.0, 100.0}, {lobjData(1, 1), lobjData(1, 2), lobjData(2, 1), lobjData(2, 2)})
                ' MaxID=7 is the highest bar id kept from the first reply, so the window asked
                ' only for bars newer than the ones it holds.
                Assert.Contains(mobjServer.Requests, Function(r) r.StartsWith("/DataForFinChart Token=1001^2^1&ChartType=I&MaxID=7&"))
            Finally
                CloseChartsExe(lobjMain)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub HistoricalChartComesFromTheFilterAfterTheMissingDatesAreDownloaded()
        ' Yesterday, so the whole range lies in the past.
        Dim ldteTo As Date = Date.Today.AddDays(-1)
        ' Two daily bars, one two days before ldteTo and one on ldteTo.
        mobjServer.Replies("H") = Reply("1002^2^1", {ldteTo.AddDays(-2), 498.5, 7000}, {ldteTo, 502.25, 9000})
        Dim lobjMain As Chart.frmChartsExe = OpenChartsExe("")
        ' The missing-dates dialog is answered with Download, posted through BeginInvoke so the
        ' click runs after this tick returns rather than inside it.
        Using New DialogWatcher(Function(pobjForm As Form)
                                    If pobjForm.Text <> "Data Missing For Dates" Then Return False
                                    Dim lobjDownload As Button = Find(Of Button)(pobjForm, "cmdDownload")
                                    pobjForm.BeginInvoke(New MethodInvoker(AddressOf lobjDownload.PerformClick))
                                    Return True
                                End Function)
            Try
                ' Index 1 selects the historical data type, which gives the Historical title
                ' asserted below.
                Find(Of ComboBox)(lobjMain, "cmbChartDataType").SelectedIndex = 1
                ' A seven-day range ending on ldteTo.
                Find(Of DateTimePicker)(lobjMain, "FrmDt").Value = ldteTo.AddDays(-6)
                Find(Of DateTimePicker)(lobjMain, "todt").Value = ldteTo
                Dim lobjSearch As Chart.ScriptSearch = Find(Of Chart.ScriptSearch)(lobjMain)
                ' The exchange box starts at NORVEVO, the only valid exchange set in
                ' OpenChartsExe.
                Assert.Equal("NORVEVO", Find(Of ComboBox)(lobjSearch, "cboExchange").Text)
                Find(Of ComboBox)(lobjSearch, "cboMarket").Text = "Equity"
                ' txtSymbol is reached by name through pnlSymbol.
                lobjSearch.Controls("pnlSymbol").Controls("txtSymbol").Text = "BLUEBANK"
                Find(Of Button)(lobjSearch, "btnGo").PerformClick()

                Dim lobjChart As Chart.frmChart = WaitForChart(lobjMain, 2)
                Assert.Equal("Historical - NORVEVO BLUEBANK EQ", lobjChart.Text)
                Dim lobjData(,) As Object = CType(Find(Of AxMSChart20Lib.AxMSChart)(lobjChart).ChartData, Object(,))
                ' The first column holds the full date as the current culture writes it, unlike
                ' the time-only label of intraday rows.
                Assert.Equal({CStr(ldteTo.AddDays(-2)), 498.5, 7000.0}, {lobjData(1, 0), lobjData(1, 1), lobjData(1, 2)})
                Assert.Equal({CStr(ldteTo), 502.25, 9000.0}, {lobjData(2, 0), lobjData(2, 1), lobjData(2, 2)})
                ' The request names each weekday of the range that the local file lacks.
                Dim lstrRequest As String = mobjServer.Requests.Single(Function(r) r.Contains("ChartType=H"))
                ' Historical requests put the missing dates after the key, separated by "|",
                ' instead of the intraday ChartType form.
                Assert.StartsWith("/DataForFinChart Token=1002^2^1|", lstrRequest)
                Assert.Contains("|" & ldteTo.ToString("dd/MM/yyyy"), lstrRequest)
            Finally
                CloseChartsExe(lobjMain)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MissingDatesUnderADayFirstCultureLeaveOutTheStoredDay()
        Dim lobjCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' The thread's culture is switched to a day-first one and restored in Finally, since later
        ' tests run on the same thread.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            ' Monday 16 to Friday 20 March 2026, with the Wednesday stored.
            Assert.True(Chart.LDB.ExecuteInsertQuery("1004^2^1", "INSERT INTO tblhistoricalData VALUES (1, '1004^2^1', '2026-03-18 00:00:00', 10, 11, 9, 10, 500, 10)"))
            ' Five weekdays minus the stored one leave four dates, each written dd/MM/yyyy after
            ' the key, with ~ at the end.
            Assert.Equal("1004^2^1|16/03/2026|17/03/2026|19/03/2026|20/03/2026~",
                         Chart.LDB.getMissingDateData(New Date(2026, 3, 16), New Date(2026, 3, 20), New ArrayList From {"1004^2^1"}))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = lobjCulture
        End Try
    End Sub

    <Fact>
    Public Sub MissingDatesClosedWithoutAButtonAfterADownloadAskForNoDownload()
        ' Counts the showings, so the first and second calls are answered differently.
        Dim lintShown As Integer = 0
        Using New DialogWatcher(Function(pobjForm As Form)
                                    If pobjForm.Text <> "Data Missing For Dates" Then Return False
                                    lintShown += 1
                                    If lintShown = 1 Then
                                        Dim lobjDownload As Button = Find(Of Button)(pobjForm, "cmdDownload")
                                        pobjForm.BeginInvoke(New MethodInvoker(AddressOf lobjDownload.PerformClick))
                                    Else
                                        ' As Alt+F4 or the title bar's close button.
                                        pobjForm.BeginInvoke(New MethodInvoker(AddressOf pobjForm.Close))
                                    End If
                                    Return True
                                End Function)
            ' A Download click makes ShowMissingDates return True.
            Assert.True(Chart.InputBox.ShowMissingDates("1002^2^1|16/03/2026~"))
            ' Closing the window without pressing a button makes it return False.
            Assert.False(Chart.InputBox.ShowMissingDates("1002^2^1|17/03/2026~"))
        End Using
    End Sub

    <Fact>
    Public Sub ChartTypeChangesFromThePriceStyleAndFromTheContextMenu()
        Dim lobjMain As Chart.frmChartsExe = OpenIntradayChart("1003^2^1")
        Try
            Dim lobjChart As Chart.frmChart = WaitForChart(lobjMain, 2)
            Dim lobjMSChart As AxMSChart20Lib.AxMSChart = Find(Of AxMSChart20Lib.AxMSChart)(lobjChart)
            ' A fresh intraday chart draws its price series as a 2D line.
            Assert.Equal(MSChart20Lib.VtChSeriesType.VtChSeriesType2dLine, lobjMSChart.Plot.SeriesCollection(1).SeriesType)
            ' Index 1 of the price style switches the series to bars.
            Find(Of ComboBox)(lobjChart, "cboPriceChartType").SelectedIndex = 1
            Assert.Equal(MSChart20Lib.VtChSeriesType.VtChSeriesType2dBar, lobjMSChart.Plot.SeriesCollection(1).SeriesType)

            ' With the volume switched off, the context menu's chart types apply to the whole chart.
            Dim lobjVolume As CheckBox = Find(Of CheckBox)(lobjChart, "ChkVolume")
            ' OnClick is invoked by reflection to act as a user's click, since CheckBox offers no
            ' PerformClick.
            GetType(CheckBox).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lobjVolume, {EventArgs.Empty})
            ' With one column left, only the price series remains.
            Assert.Equal(1, lobjMSChart.ColumnCount)
            ' The menu item is a non-public property of frmChart, read by reflection and then
            ' clicked.
            CType(GetType(Chart.frmChart).GetProperty("MnuChart2DArea", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(lobjChart), MenuItem).PerformClick()
            Assert.Equal(MSChart20Lib.VtChChartType.VtChChartType2dArea, lobjMSChart.chartType)
            Assert.Equal(MSChart20Lib.VtChSeriesType.VtChSeriesType2dArea, lobjMSChart.Plot.SeriesCollection(1).SeriesType)
        Finally
            CloseChartsExe(lobjMain)
        End Try
    End Sub

    <Fact>
    Public Sub SaveWritesTheChartAsABitmap()
        ' A unique temp file, deleted in Finally.
        Dim lstrFile As String = Path.Combine(Path.GetTempPath(), "Chart_" & Guid.NewGuid().ToString("N") & ".bmp")
        Dim lobjMain As Chart.frmChartsExe = OpenIntradayChart("1001^2^1")
        Using New DialogWatcher(Function(pobjForm As Form)
                                    If pobjForm.Text <> "Save As" Then Return False
                                    ' The file name box is the dialog's one editable combo box.
                                    All(Of ComboBox)(pobjForm).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = lstrFile
                                    ' The Save button is found by its text.
                                    Dim lobjSave As Button = All(Of Button)(pobjForm).First(Function(b) b.Text = "Save")
                                    pobjForm.BeginInvoke(New MethodInvoker(AddressOf lobjSave.PerformClick))
                                    Return True
                                End Function)
            Try
                Dim lobjChart As Chart.frmChart = WaitForChart(lobjMain, 2)
                ' SavePicture shows the Save As dialog modally, and the watcher fills it in on a
                ' tick inside that modal loop.
                lobjChart.SavePicture()
                Using lobjBitmap As New Bitmap(lstrFile)
                    ' The saved format is checked by its GUID, not by the file extension.
                    Assert.Equal(Imaging.ImageFormat.Bmp.Guid, lobjBitmap.RawFormat.Guid)
                    Dim lobjPanel As Panel = Find(Of Panel)(lobjChart, "pnlChart")
                    ' Expected size: the panel's width and a height 21 pixels less than the
                    ' panel's.
                    Assert.Equal(New Size(lobjPanel.Width, lobjPanel.Height - 21), lobjBitmap.Size)
                    ' The volume bars (blue) are in the picture.
                    Assert.Contains(Color.Blue.ToArgb(), From x In Enumerable.Range(0, lobjBitmap.Width \ 4)
                                                         From y In Enumerable.Range(0, lobjBitmap.Height \ 4)
                                                         Select lobjBitmap.GetPixel(x * 4, y * 4).ToArgb())
                End Using
            Finally
                CloseChartsExe(lobjMain)
                File.Delete(lstrFile)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EmailHandsTheMailWithTheChartToOutlook()
        ' Mail sent by earlier tests is counted, so that only this test's mail is read.
        Dim lintSent As Integer = Outlook.Application.SentItems.Length
        Dim lobjMain As Chart.frmChartsExe = OpenIntradayChart("1002^2^1")
        Using New DialogWatcher(Function(pobjForm As Form)
                                    If pobjForm.Name <> "frmEmail" Then Return False
                                    Find(Of TextBox)(pobjForm, "txtToEmail").Text = "trader@example.com"
                                    Find(Of RichTextBox)(pobjForm, "txtBody").Text = "Today's chart"
                                    Dim lobjSend As Button = Find(Of Button)(pobjForm, "btnSend")
                                    pobjForm.BeginInvoke(New MethodInvoker(AddressOf lobjSend.PerformClick))
                                    Return True
                                End Function)
            Try
                ' SendEmail shows frmEmail modally; the watcher fills in the recipient and the
                ' body and posts the Send click.
                WaitForChart(lobjMain, 2).SendEmail()
                ' Single fails unless exactly one mail was sent during this test.
                Dim lobjMail As Outlook.MailItem = Outlook.Application.SentItems.Skip(lintSent).Single()
                Assert.Equal({"trader@example.com", "IntraDay - NORVEVO BLUEBANK EQ", "Today's chart"}, {lobjMail.To, lobjMail.Subject, lobjMail.Body})
                ' The attachment is named after the chart's title.
                Assert.Equal("IntraDay - NORVEVO BLUEBANK EQ.bmp", lobjMail.Attachments(1).FileName)
                ' "BM" is the bitmap file signature, so the attachment holds a bitmap.
                Assert.Equal("BM", Encoding.ASCII.GetString(lobjMail.Attachments(1).Data, 0, 2))
                ' The picture file is not left in the program's folder after sending.
                Assert.False(File.Exists(Path.Combine(Application.StartupPath, "IntraDay - NORVEVO BLUEBANK EQ.bmp")))
            Finally
                CloseChartsExe(lobjMain)
            End Try
        End Using
    End Sub

End Class
