Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Finisar.SQLite
Imports RecordSplitter
Imports Utilities.UtilitiesHelper

' The back-end stand-in as the tests of the screens that talk to the server run it: started on free
' ports, with the program's settings (<name>.ini beside the programs, as CurrentConnSettings.txt
' names one) pointed at it.
Public Module BackEndStandIn

    Private Function FreePort() As Integer
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        FreePort = CType(lobjListener.LocalEndpoint, IPEndPoint).Port
        lobjListener.Stop()
    End Function

    ''' <summary>Starts the stand-in and reads the settings named pstrSettings as the start does.</summary>
    Public Function StartBackEnd(pstrSettings As String) As Process
        Dim lstrBin As String = AppDomain.CurrentDomain.BaseDirectory
        Dim lintPort As Integer = FreePort()
        Dim lobjBackEnd As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(lstrBin, "RenmeRioBackEnd.exe") & """ --http-port " & lintPort & " --tcp-port " & FreePort()) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        lobjBackEnd.StandardOutput.ReadLine()
        File.WriteAllText(Path.Combine(lstrBin, pstrSettings & ".ini"), "SERVER=127.0.0.1:" & lintPort & vbLf)
        gobjUtilityConnParameters = UtilityConnParameters.GetInstance()
        gstrCurrSettingsFile = pstrSettings
        ReadSettingsInGlobalVars()
        Return lobjBackEnd
    End Function

    Public Sub StopBackEnd(pobjBackEnd As Process, pstrSettings As String)
        pobjBackEnd.Kill()
        File.Delete(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, pstrSettings & ".ini"))
    End Sub

End Module

' The screens' tests that log in to a stand-in of their own for each test, with the message boxes the
' code shows answered Yes/OK.
Public MustInherit Class LoggedInScreenTests
    Implements IDisposable

    Protected ReadOnly mstrBin As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly mobjBackEnd As Process
    Private ReadOnly mobjMasters As SQLiteConnection
    ''' <summary>The texts of the message boxes the code showed, each answered Yes/OK.</summary>
    Protected ReadOnly mobjMessages As New List(Of String)
    Private ReadOnly mobjAnswer As New Timer With {.Interval = 50}

    Protected Sub New()
        mobjBackEnd = StartBackEnd(Me.GetType().Name)
        mobjMasters = New SQLiteConnection("Data Source=" & Path.Combine(mstrBin, "Masters.db") & ";Version=3")
        AddHandler mobjAnswer.Tick, Sub()
                                        For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible).ToArray()
                                            mobjMessages.Add(CStr(lobjForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(lobjForm)))
                                            lobjForm.DialogResult = DialogResult.Yes
                                        Next
                                    End Sub
        mobjAnswer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mobjAnswer.Dispose()
        StopBackEnd(mobjBackEnd, Me.GetType().Name)
        UtilityConnParameters.GetInstance.LoginKeyValue = Nothing
        UtilityScript.GetInstance.DisConnectSQLLiteMasters()
    End Sub

    ''' <summary>frmLogin's /LoginServlet call and the globals it fills that the screens read.</summary>
    Protected Sub LogIn(pstrLoginId As String, pstrPassword As String)
        Dim lobjLogin As New RecordHelper(GetDataFromServer("/LoginServlet", {Constants.UserBean.f_LoginId, Constants.UserBean.f_Password, "", ""}, {pstrLoginId, pstrPassword, "", ""}))
        Assert.Equal(Constants.General.SUCCESS_FLAG, lobjLogin.getField(0, 0))
        gobjUtilityLoginDetails = UtilityLoginDetails.GETInstance
        gobjUtilityLoginDetails.UserId = Long.Parse(lobjLogin.getField(frmLogin.LOGIN_RESPONSE.LOGIN_DETAILS, frmLogin.LOGIN_DETAILS_RECD.UserId))
        gobjUtilityConnParameters.LoginKeyValue = lobjLogin.getField(frmLogin.LOGIN_RESPONSE.LOGIN_DETAILS, frmLogin.LOGIN_DETAILS_RECD.LoginKeyValue)
        gobjUtilityLoginDetails.UserType = lobjLogin.getField(frmLogin.LOGIN_RESPONSE.LOGIN_DETAILS, frmLogin.LOGIN_DETAILS_RECD.UserType)
        gobjUtilityLoginDetails.UserBackOfficeId = lobjLogin.getField(frmLogin.LOGIN_RESPONSE.LOGIN_DETAILS, frmLogin.LOGIN_DETAILS_RECD.UserBackOfficeId).Trim.ToUpper
        gstrTransactionPwd = "PASSWORD"
        Dim lintExchanges As Integer = CInt(lobjLogin.getField(5, 0))
        gobjUtilityEMS = UtilityEMS.GetInstance
        gobjUtilityEMS.InitializeEMS(New Integer(CInt(lobjLogin.getField(5, 1))) {}, New Integer(CInt(lobjLogin.getField(5, 1)), CInt(lobjLogin.getField(5, 2))) {}, New Integer(CInt(lobjLogin.getField(5, 1)), CInt(lobjLogin.getField(5, 2)), CInt(lobjLogin.getField(5, 3))) {}, CInt(lobjLogin.getField(5, 2)), CInt(lobjLogin.getField(5, 3)))
        For lintRecord As Integer = 6 To 5 + lintExchanges
            Dim lintExchange As Integer = CInt(lobjLogin.getField(lintRecord, 0))
            gobjUtilityEMS.ValidExhangeIDs(lintExchange) = lintExchange
            ' "market^segment^segment..." per field, as frmLogin reads them.
            For lintField As Integer = 1 To lobjLogin.numberOfFields(lintRecord) - 1
                Dim lintIds() As Integer = lobjLogin.getField(lintRecord, lintField).Split("^"c).Select(AddressOf Integer.Parse).ToArray
                gobjUtilityEMS.ValidMarketIDs(lintExchange, lintIds(0)) = lintIds(0)
                For Each lintSegment As Integer In lintIds.Skip(1)
                    gobjUtilityEMS.ValidSegmentIDs(lintExchange, lintIds(0), lintSegment) = lintSegment
                Next
            Next
        Next
        gobjUtilityEMS.EXCHANGES = {"ALL"}.Concat(Enumerable.Range(0, lobjLogin.numberOfFields(6 + lintExchanges)).Select(Function(i) lobjLogin.getField(6 + lintExchanges, i).Trim)).ToArray
        gobjUtilityEMS.MARKETS = {"ALL"}.Concat(Enumerable.Range(0, lobjLogin.numberOfFields(7 + lintExchanges)).Select(Function(i) lobjLogin.getField(7 + lintExchanges, i).Trim)).ToArray
        UtilityScript.MastersConnection = mobjMasters
        gobjUtilityScript = UtilityScript.GetInstance()
        gobjUtilityScript.InitializeUtilityScrip()
        gobjBusinessLogic.EMS = gobjUtilityEMS
        gobjBusinessLogic.ScriptDetails = gobjUtilityScript
    End Sub

    Protected Shared Sub WaitFor(pobjDone As Func(Of Boolean))
        Dim ldteEnd As Date = Date.Now.AddSeconds(10)
        While Not pobjDone() AndAlso Date.Now < ldteEnd
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub

End Class
