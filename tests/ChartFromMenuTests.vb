' Chart.exe's Main runs inside this test process, on the test's own thread. It is checked against
' a one-shot HTTP server on a free loopback port that records the only request it gets. The test
' first builds the SQLite files and fills the shared business-object singletons, then writes them
' out with SerializeBO. It then changes this process's settings and invokes Main through
' reflection. A form timer ticking inside Main's message loop waits for the chart and closes every
' window, so Main returns and the title and the recorded request can be asserted. The Finally
' block puts back the shared server and login key and deletes every file the test made, even when
' an assert fails.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports Finisar.SQLite
Imports Utilities.UtilitiesHelper

' The main program (005) hands Chart.exe (001) its login through BusinessLogic.data: SerializeBO
' writes it as the Charts menu does before it starts Chart.exe with a key, and Chart's Sub Main
' reads it back and charts that key from the server and with the login key the file names (this
' process's own settings are changed in between). CloseChartExe removes the file afterwards.
Public Class ChartFromMenuTests

    <Fact>
    Public Sub ChartStartedWithAKeyChartsItWithTheLoginTheMainProgramSerialized()
        ' Binding to port 0 lets the system pick a free loopback port; it is released at once so
        ' HttpListener can bind the same one.
        Dim lobjPort As New TcpListener(IPAddress.Loopback, 0)
        lobjPort.Start()
        Dim lstrServer As String = "127.0.0.1:" & CType(lobjPort.LocalEndpoint, IPEndPoint).Port
        lobjPort.Stop()
        ' Filled by the serving thread with the request's path and URL-decoded body, and read by
        ' the asserts after Main returns.
        Dim lstrRequest As String = Nothing
        Dim lobjListener As New HttpListener()
        lobjListener.Prefixes.Add("http://" & lstrServer & "/")
        lobjListener.Start()
        ' Answers only the first request and then ends.
        Dim lobjServe As New Threading.Thread(
            Sub()
                Dim lobjContext As HttpListenerContext = lobjListener.GetContext()
                Using lobjReader As New StreamReader(lobjContext.Request.InputStream)
                    lstrRequest = lobjContext.Request.Url.AbsolutePath & " " & WebUtility.UrlDecode(lobjReader.ReadToEnd())
                End Using
                ' One bar in the shape ChartTests.Reply builds: count 1, bar id 1, the key, today
                ' at 10:00, open 1000.5, high 1001.5, low 999.5, close 1000.5, volume 300 and last
                ' 1000.5, so the chart should end with one row.
                Dim lbytReply() As Byte = Encoding.ASCII.GetBytes("0~1~1|1001^2^1|" & Date.Today.AddHours(10).ToString("yyyy-MM-dd HH:mm:ss") & "|1000.5|1001.5|999.5|1000.5|300|1000.5~")
                lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
                lobjContext.Response.Close()
            End Sub) With {.IsBackground = True}
        lobjServe.Start()

        ' The masters as after login, and the two templates Chart.exe copies into ChartsData (the
        ' build puts them beside the programs; made here where they are missing).
        Dim lstrMasters As String = Path.Combine(Path.GetTempPath(), "ChartFromMenu_" & Guid.NewGuid().ToString("N") & ".db")
        Dim lstrTemplates() As String = {"IntraDayData", "ChartBaseDB"}
        ' The missing templates come first, then Masters, which is always created anew in its own
        ' temp file.
        For Each lstrDatabase As String In lstrTemplates.Where(Function(d) Not File.Exists(Path.Combine(Application.StartupPath, d & ".db"))).Concat({"Masters"})
            Using lobjConnection As New SQLiteConnection("Data Source=" & If(lstrDatabase = "Masters", lstrMasters, Path.Combine(Application.StartupPath, lstrDatabase & ".db")) & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
                    ' Each database comes from the schema script of the same name in
                    ' 005_OrderEntry's data folder, one level above the runner's folder.
                    lobjCommand.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "005_OrderEntry", "data", lstrDatabase & ".sql"))
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
        Next
        ' The masters are opened and handed to UtilityScript before the business objects are
        ' filled and InitializeUtilityScrip runs.
        UtilityScript.MastersConnection = New SQLiteConnection("Data Source=" & lstrMasters)
        UtilityScript.MastersConnection.Open()
        ' modStartUp is reached by reflection so that its Main can be invoked directly, inside
        ' this process and on this thread.
        Dim lobjChartsExe As Type = GetType(Chart.frmChartsExe).Assembly.GetType("Chart.modStartUp")
        ' The shared server and login key are saved here and put back in Finally, since other
        ' tests use the same singletons.
        Dim lstrOldServer As String = UtilityConnParameters.GetInstance.SERVER
        Dim lstrOldKey As String = UtilityConnParameters.GetInstance.LoginKeyValue
        Dim lstrTitle As String = Nothing
        Try
            ' These are the values SerializeBO must carry into BusinessLogic.data.
            UtilityConnParameters.GetInstance.SERVER = lstrServer
            UtilityConnParameters.GetInstance.LoginKeyValue = "KEY8"
            UtilityLoginDetails.GETInstance.UserId = 101
            Dim lobjEMS As UtilityEMS = UtilityEMS.GetInstance
            ' Arrays for eight exchanges, five markets and seven segments, sized to the name lists
            ' below; only index 2, NORVEVO, is marked as a valid exchange.
            lobjEMS.InitializeEMS(New Integer(7) {}, New Integer(7, 4) {}, New Integer(7, 4, 6) {}, 4, 6)
            lobjEMS.ValidExhangeIDs(2) = 2
            lobjEMS.EXCHANGES = {"ALL", "BSE", "NORVEVO", "NCDEX", "NMCE", "MCX", "GBOT", "USE"}
            lobjEMS.MARKETS = {"ALL", "Equity", "Derivative", "Commodities", "Currency"}
            UtilityScript.GetInstance.InitializeUtilityScrip()
            ' gobjBusinessLogic is the object SerializeBO writes out, so each of its parts is
            ' pointed at the singletons filled above.
            gobjBusinessLogic.ConnectionParameters = UtilityConnParameters.GetInstance
            gobjBusinessLogic.LoginDetails = UtilityLoginDetails.GETInstance
            gobjBusinessLogic.EMS = lobjEMS
            gobjBusinessLogic.ScriptDetails = UtilityScript.GetInstance
            SerializeBO()
            ' These values are changed after the file is written. If Main used this process's
            ' settings instead of the file's, the request would miss the test's server and carry
            ' OTHER rather than KEY8.
            UtilityConnParameters.GetInstance.SERVER = "127.0.0.1:9"
            UtilityConnParameters.GetInstance.LoginKeyValue = "OTHER"

            ' Closes Chart.exe's windows once its chart holds the bar (or after 30 seconds).
            Dim ldteEnd As Date = Date.Now.AddSeconds(30)
            ' The timer ticks in Main's message loop on this thread. It stops once the chart holds
            ' one row, recording the title, or after 30 seconds, leaving lstrTitle Nothing so the
            ' title assert fails.
            Using lobjTimer As New Timer With {.Interval = 100}
                AddHandler lobjTimer.Tick,
                    Sub()
                        Dim lobjMain As Form = Application.OpenForms.OfType(Of Chart.frmChartsExe)().FirstOrDefault()
                        Dim lobjChart As Chart.frmChart = lobjMain?.MdiChildren.OfType(Of Chart.frmChart)().FirstOrDefault()
                        If lobjChart IsNot Nothing AndAlso CType(lobjChart.Controls.Find("MSChart1", True)(0), AxMSChart20Lib.AxMSChart).RowCount = 1 Then
                            lstrTitle = lobjChart.Text
                        ElseIf Date.Now < ldteEnd Then
                            Return
                        End If
                        lobjTimer.Stop()
                        ' Closing the MDI children, the main window and any message box ends
                        ' Main's message loop, so the Invoke below returns.
                        For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.IsMdiChild OrElse f Is lobjMain OrElse f.GetType().Name = "MessageBoxForm").ToArray()
                            lobjForm.Close()
                        Next
                    End Sub
                lobjTimer.Start()
                ' Main gets the key as its only argument.
                lobjChartsExe.GetMethod("Main").Invoke(Nothing, {New String() {"1001^2^1"}})
            End Using

            Assert.Equal("IntraDay - NORVEVO ACME EQ", lstrTitle)
            ' Shows the request path and the decoded body: the key, the intraday type, MaxID 0 and
            ' KEY8, the login key read back from the file.
            Assert.Equal("/DataForFinChart Token=1001^2^1&ChartType=I&MaxID=0&LoginKey=KEY8&Thick Client=Y", lstrRequest)
        Finally
            ' Runs even when an assert fails, so the serialized file does not outlive the test;
            ' the next line checks that the file is gone.
            CloseChartExe()
            Assert.False(File.Exists(Path.Combine(Application.StartupPath, "BusinessLogic.data")))
            lobjListener.Close()
            UtilityConnParameters.GetInstance.SERVER = lstrOldServer
            UtilityConnParameters.GetInstance.LoginKeyValue = lstrOldKey
            ' The masters and Chart's intraday connection are closed before their files are
            ' deleted below.
            UtilityScript.GetInstance.DisConnectSQLLiteMasters()
            Chart.LDB.disconnectIntraDB()
            Chart.LDB.mobjSqliteIntraCon = Nothing
            File.Delete(lstrMasters)
            ' Each template is deleted both from the program folder and from ChartsData, where
            ' Chart.exe copies it.
            For Each lstrTemplate As String In lstrTemplates
                File.Delete(Path.Combine(Application.StartupPath, lstrTemplate & ".db"))
                File.Delete(Path.Combine(Application.StartupPath, "ChartsData", lstrTemplate & ".db"))
            Next
        End Try
    End Sub

End Class
