Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Utilities.UtilitiesHelper

' The back-end stand-in as the tests of the screens that talk to the server run it: started on free
' ports, with the program's settings (<name>.ini beside the programs, as CurrentConnSettings.txt
' names one, and the stream address in ports.txt) pointed at it.
Public Module BackEndStandIn

    Private mobjShipped As New Dictionary(Of String, String)

    Friend Function FreePort() As Integer
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        FreePort = CType(lobjListener.LocalEndpoint, IPEndPoint).Port
        lobjListener.Stop()
    End Function

    ''' <summary>Starts the stand-in and reads the settings named pstrSettings as the start does.</summary>
    Public Function StartBackEnd(pstrSettings As String) As Process
        Dim lstrBin As String = AppDomain.CurrentDomain.BaseDirectory
        Dim lintPort As Integer = FreePort()
        Dim lintTcpPort As Integer = FreePort()
        Dim lobjBackEnd As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(lstrBin, "RenmeRioBackEnd.exe") & """ --http-port " & lintPort & " --tcp-port " & lintTcpPort) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        lobjBackEnd.StandardOutput.ReadLine()
        File.WriteAllText(Path.Combine(lstrBin, pstrSettings & ".ini"), "SERVER=127.0.0.1:" & lintPort & vbLf)
        For Each lstrFile As String In {"CurrentConnSettings.txt", "ports.txt"}
            mobjShipped(lstrFile) = File.ReadAllText(Path.Combine(lstrBin, lstrFile))
        Next
        File.WriteAllText(Path.Combine(lstrBin, "CurrentConnSettings.txt"), pstrSettings & vbLf)
        File.WriteAllText(Path.Combine(lstrBin, "ports.txt"), mobjShipped("ports.txt").Replace("127.0.0.1:8086", "127.0.0.1:" & lintTcpPort))
        gobjUtilityConnParameters = UtilityConnParameters.GetInstance()
        gstrCurrSettingsFile = pstrSettings
        ReadSettingsInGlobalVars()
        Return lobjBackEnd
    End Function

    Public Sub StopBackEnd(pobjBackEnd As Process, pstrSettings As String)
        pobjBackEnd.Kill()
        File.Delete(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, pstrSettings & ".ini"))
        For Each lobjFile As KeyValuePair(Of String, String) In mobjShipped
            File.WriteAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, lobjFile.Key), lobjFile.Value)
        Next
    End Sub

End Module

' The screens' tests that log in to a stand-in of their own for each test, through the main window's
' login form, with the message boxes the code shows answered Yes/OK.
Public MustInherit Class LoggedInScreenTests
    Implements IDisposable

    Protected ReadOnly mstrBin As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly mstrFolder As String = Environment.CurrentDirectory
    Private ReadOnly mobjBackEnd As Process
    Private mfrmMDI As frmMDI
    ''' <summary>The texts of the message boxes the code showed, each answered Yes/OK.</summary>
    Protected ReadOnly mobjMessages As New List(Of String)
    Private ReadOnly mobjAnswer As New Timer With {.Interval = 50}

    Protected Sub New()
        mobjBackEnd = StartBackEnd(Me.GetType().Name)
        ' As Sub Main's MainProcess: an exception a window's handler leaves is logged, not shown.
        AddHandler Application.ThreadException, AddressOf UnHandledException
        AddHandler mobjAnswer.Tick, Sub()
                                        For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible).ToArray()
                                            mobjMessages.Add(CStr(lobjForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(lobjForm)))
                                            lobjForm.DialogResult = DialogResult.Yes
                                        Next
                                        ' The client master download an administrator's login offers, skipped.
                                        For Each lfrmDownload As Form In Application.OpenForms.OfType(Of frmDownloadClientMaster)().Where(Function(f) f.Visible).ToArray()
                                            CType(lfrmDownload.Controls.Find("btnCancel", True)(0), Button).PerformClick()
                                        Next
                                    End Sub
        mobjAnswer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMDI()
        RemoveHandler Application.ThreadException, AddressOf UnHandledException
        mobjAnswer.Dispose()
        StopBackEnd(mobjBackEnd, Me.GetType().Name)
        UtilityConnParameters.GetInstance.LoginKeyValue = Nothing
        UtilityScript.GetInstance.DisConnectSQLLiteMasters()
    End Sub

    Protected Sub LogIn(pstrLoginId As String, pstrPassword As String)
        LogIn(pstrLoginId, {pstrPassword})
    End Sub

    ''' <summary>
    ''' The program as Sub Main starts it from its folder: frmMDI, whose Load shows frmLogin; the
    ''' login id and each password in turn are typed and Login clicked until the login closes (with
    ''' no password left, it is closed and the window goes on without a login).
    ''' </summary>
    Protected Sub LogIn(pstrLoginId As String, pstrPasswords As String())
        CloseMDI()
        Dim lintTyped As Integer = 0
        Dim lobjType As New Timer With {.Interval = 100}
        AddHandler lobjType.Tick, Sub()
                                      Dim lfrmLogin As frmLogin = Application.OpenForms.OfType(Of frmLogin)().FirstOrDefault(Function(f) f.Visible)
                                      If lfrmLogin Is Nothing OrElse Not lfrmLogin.Controls.Find("cmdLogin", True)(0).Enabled Then Return
                                      If lintTyped = pstrPasswords.Length Then gblnMDIClosing = True : lfrmLogin.Close() : Return
                                      lfrmLogin.Controls.Find("txtUserId", True)(0).Text = pstrLoginId
                                      lfrmLogin.Controls.Find("txtPassword", True)(0).Text = pstrPasswords(lintTyped)
                                      lintTyped += 1
                                      CType(lfrmLogin.Controls.Find("cmdLogin", True)(0), Button).PerformClick()
                                  End Sub
        Environment.CurrentDirectory = mstrBin
        lobjType.Start()
        mfrmMDI = New frmMDI
        mfrmMDI.Show()
        lobjType.Dispose()
    End Sub

    ''' <summary>The log out's end of the session's threads (CloseThreads), then the window.</summary>
    Private Sub CloseMDI()
        If mfrmMDI Is Nothing Then Return
        gblnMDIClosing = True
        mfrmMDI.CloseThreads()
        mfrmMDI.Close()
        mfrmMDI = Nothing
        ' The closed window's controls leave Graphics that Mono's finalizer would otherwise
        ' destroy (cairo) while the next window's ticker draws on its own thread: a crash.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Environment.CurrentDirectory = mstrFolder
    End Sub

    Protected Shared Function Find(Of T As Control)(pobjParent As Control, pstrName As String) As T
        Return CType(pobjParent.Controls.Find(pstrName, True)(0), T)
    End Function

    Protected Shared Sub WaitFor(pobjDone As Func(Of Boolean))
        Dim ldteEnd As Date = Date.Now.AddSeconds(10)
        While Not pobjDone() AndAlso Date.Now < ldteEnd
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub

End Class

''' <summary>Answers pintAnswer (Yes by default) to each message box the code shows on this thread while it lives.</summary>
Public Class MessageBoxAnswer
    Implements IDisposable

    Public Count As Integer
    Private ReadOnly mobjTimer As New Timer With {.Interval = 50}

    Public Sub New(Optional pintAnswer As DialogResult = DialogResult.Yes)
        AddHandler mobjTimer.Tick, Sub()
                                       For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                           If lobjForm.GetType().Name = "MessageBoxForm" AndAlso lobjForm.Visible Then
                                               Count += 1
                                               lobjForm.DialogResult = pintAnswer
                                           End If
                                       Next
                                   End Sub
        mobjTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mobjTimer.Dispose()
    End Sub
End Class
