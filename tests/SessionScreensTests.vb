Imports Finisar.SQLite
Imports Utilities.UtilitiesHelper

' The session, tools and settings screens through the main program's own code: the
' start's connection check, a password change against the back-end stand-in (started here on free
' ports), a web report's address, the user settings kept in the user's UserScreenFields.db and the
' market watch colours frmUserSettings writes.
Public Class SessionScreensTests
    Inherits LoggedInScreenTests

    ' ports.txt with both addresses but no connection type: the check asks for the type.
    <Fact>
    Public Sub ConnectionCheckAsksForTheTypeWhenOnlyTheAddressesAreSet()
        gstrInteractiveIP = "127.0.0.1:8086"
        gstrBroadcastServerIP = "127.0.0.1:8086"
        gstrConnectionMode = ""
        Assert.Equal("Connection Mode is required.", AllConnectionValuesAvaiable())
        gstrConnectionMode = "DIALUP"
        Assert.Equal("", AllConnectionValuesAvaiable())
        Assert.Equal("TCP", gstrBroadcastMode)
    End Sub

    ' The connection settings as the login's Settings tab and frmUserSettings save them: a proxy
    ' port above 32767, which the check takes as within 1 to 65535, is saved with the rest.
    <Fact>
    Public Sub ProxyPortAbove32767IsSavedWithTheSettings()
        LogIn("TRADER1", "pass123")
        Dim lobjHost As New Form
        Dim lobjSettings As New ConnectionSettings
        lobjHost.Controls.Add(lobjSettings)
        lobjHost.Show()
        Try
            Find(Of Button)(lobjSettings, "btnEdit").PerformClick()
            For Each lstrBox As String In {"txtProxyServerIP1", "txtProxyServerIP2", "txtProxyServerIP3", "txtProxyServerIP4"}
                Find(Of TextBox)(lobjSettings, lstrBox).Text = "127"
            Next
            Find(Of TextBox)(lobjSettings, "txtProxyServerPort").Text = "40000"
            Find(Of TextBox)(lobjSettings, "txtFTPServerIp").Text = "127.0.0.1:2121"
            Find(Of TextBox)(lobjSettings, "txtHTTPTimeOut").Text = "30"
            lobjSettings.SaveConnectionSettings()
            Dim lobjSaved As New ConnSettings
            lobjSaved.ReadSettings(Me.GetType().Name)
            Assert.Equal("127.127.127.127", lobjSaved.ProxyServer)
            Assert.Equal(40000, lobjSaved.ProxyPort)
        Finally
            ' The requests that follow go to the stand-in directly again.
            gobjUtilityConnParameters.PROXYSERVER = ""
            lobjHost.Close()
        End Try
        Assert.Empty(mobjMessages)
    End Sub

    ' The same port in Set Connection Parameters (frmSetConnection), which the start opens when a
    ' setting is missing.
    <Fact>
    Public Sub SetConnectionSavesAProxyPortAbove32767()
        LogIn("TRADER1", "pass123")
        Using lfrmConnection As New frmSetConnection
            lfrmConnection.Show()
            Try
                For Each lstrBox As String In {"txtProxyServerIP1", "txtProxyServerIP2", "txtProxyServerIP3", "txtProxyServerIP4"}
                    Find(Of TextBox)(lfrmConnection, lstrBox).Text = "127"
                Next
                Find(Of TextBox)(lfrmConnection, "txtProxyServerPort").Text = "40000"
                Find(Of TextBox)(lfrmConnection, "txtFTPServerIp").Text = "127.0.0.1:2121"
                Find(Of TextBox)(lfrmConnection, "txtLockDownTime").Text = "15"
                Find(Of TextBox)(lfrmConnection, "txtHTTPTimeOut").Text = "30"
                Find(Of Button)(lfrmConnection, "btnSave").PerformClick()
                Dim lobjSaved As New ConnSettings
                lobjSaved.ReadSettings(Me.GetType().Name)
                Assert.Equal(40000, lobjSaved.ProxyPort)
            Finally
                gobjUtilityConnParameters.PROXYSERVER = ""
            End Try
        End Using
        Assert.Empty(mobjMessages)
    End Sub

    ' frmChangePwd's call (six slots, the last two GetDataFromServer's); then the new password logs in and the old one no longer does.
    <Fact>
    Public Sub ChangedPasswordLogsInAndTheOldOneIsRefused()
        LogIn("TRADER1", "pass123")
        Dim lstrReply As String = GetDataFromServer(Constants.ChangePassword.SERVLET_NAME_PASSWORD, {Constants.ChangePassword.OLD_PASSWORD, Constants.ChangePassword.NEW_PASSWORD, Constants.ChangePassword.CONFIRM_PASSWORD, "", "", ""}, {"pass123", "newpass1", "newpass1", "1", "", ""}, False, Nothing, False, "")
        Assert.Equal(Constants.General.SUCCESS_FLAG, lstrReply.Split("|"c)(0))
        LogIn("TRADER1", {"pass123", "newpass1"})
        Assert.Equal({"Invalid Login Id or Password"}, mobjMessages)
        Assert.Equal("Old Password is not correct", GetDataFromServer(Constants.ChangePassword.SERVLET_NAME_PASSWORD, {Constants.ChangePassword.OLD_PASSWORD, Constants.ChangePassword.NEW_PASSWORD, Constants.ChangePassword.CONFIRM_PASSWORD, "", "", ""}, {"pass123", "other12", "other12", "1", "", ""}, False, Nothing, False, "").Split("|"c)(1))
    End Sub

    ' The login's parameter reply (/ParametersServlet) holds the NORVEVO and BSE dates in fields
    ' 1 and 2 of its second record, before the version in field 3.
    <Fact>
    Public Sub LoginTakesTheExchangeDatesFromTheirOwnFields()
        LogIn("TRADER1", "pass123")
        Assert.Empty(mobjMessages)
        Assert.Equal(Date.Today, gdteNORVEVODate)
        Assert.Equal(Date.Today, gdteBSEDate)
    End Sub

    ' The transaction password box an order asks through (OrderInfo.ValidateTransactionPwd): a
    ' wrong password leaves it open for another try.
    <Fact>
    Public Sub WrongTransactionPasswordLeavesTheBoxOpen()
        LogIn("TRADER1", "pass123")
        Using lfrmLock As New frmLockTerminal With {.TransactionPwdValidation = True}
            lfrmLock.Show()
            Find(Of TextBox)(lfrmLock, "txtPassword").Text = "wrong1"
            Find(Of Button)(lfrmLock, "btnLogin").PerformClick()
            Assert.True(lfrmLock.Visible)
        End Using
        Assert.StartsWith("Invalid Transaction Password", mobjMessages.Single)
    End Sub

    ' Tools > My History; the address is built on load and sent to the browser when the
    ' window is shown as the menu (frmMDI.OpenMyHistory) shows it.
    <Fact>
    Public Sub HistoryReportOpensTheAddressBuiltFromTheSettingsAndTheLogin()
        GUI.Constants.WEB_HISTORY_REPORT = "http://127.0.0.1:8085/HistoryReport"
        GUI.Constants.WEB_HISTORY_REPORT_PARAM1_VALUES = ""
        GUI.Constants.WEB_HISTORY_REPORT_PARAM2 = "?LK="
        GUI.Constants.WEB_HISTORY_REPORT_PARAM3 = "&USID="
        GUI.Constants.WEB_HISTORY_REPORT_PARAM4 = ""
        gobjUtilityLoginDetails = UtilityLoginDetails.GETInstance
        gobjUtilityLoginDetails.UserId = 101
        gobjUtilityLoginDetails.LoginKeyValue = "key13"
        Using lfrmReport As New frmReportHistory
            lfrmReport.Show()
            Assert.Equal("http://127.0.0.1:8085/HistoryReport?LK=key13&USID=101", CType(lfrmReport.Controls(0), AxSHDocVw.AxWebBrowser).LocationURL)
        End Using
    End Sub

    ' A setting saved (the insert upper-cases the key) is read back after a restart by
    ' the key as the code names it.
    <Fact>
    Public Sub UserSettingSavedIsReadBackByItsName()
        Dim lstrCopy As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SessionScreensTests.db")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UserScreenFields.db"), lstrCopy, True)
        ' The user's copy of the template, open as UserSettings.OpenTable leaves it.
        Dim lobjConnection As New SQLiteConnection("Data Source=" & lstrCopy & ";Version=3")
        Try
            lobjConnection.Open()
            Assert.True(UserSettings.SetValueForKey(lobjConnection, 990013, UserSettings.MaxOrderQuantity, "1000"))
            Assert.True(UserSettings.SetValueForKey(lobjConnection, 990013, UserSettings.MaxOrderQuantity, "2000"))
            Assert.Equal("2000", UserSettings.GetValueFromKey(lobjConnection, UserSettings.MaxOrderQuantity, ""))
        Finally
            lobjConnection.Close()
            File.Delete(lstrCopy)
        End Try
    End Sub

    ' User Settings: a default quantity that is not a number, then a blank FTP server on the
    ' connection tab, each stop the save with the reason shown and the window open.
    <Fact>
    Public Sub UserSettingsTellWhyTheyAreNotSavedAndStayOpen()
        LogIn("TRADER1", "pass123")
        Using lfrmSettings As New frmUserSettings
            lfrmSettings.Show()
            Find(Of CheckBox)(lfrmSettings, "chkUseOrderDefaultQuantity").Checked = True
            Find(Of TextBox)(lfrmSettings, "txtDefaultQty").Text = "12a"
            Find(Of Button)(lfrmSettings, "btnSave").PerformClick()
            Find(Of CheckBox)(lfrmSettings, "chkUseOrderDefaultQuantity").Checked = False
            Find(Of TextBox)(lfrmSettings, "txtFTPServerIp").Text = ""
            Find(Of Button)(lfrmSettings, "btnSave").PerformClick()
            Assert.Equal({"Input string was not in a correct format.", "Please enter a valid FTP Server"}, mobjMessages)
            Assert.True(lfrmSettings.Visible)
        End Using
    End Sub

    ' The market watch reads back the font frmUserSettings writes ("Arial,14.25,0,0").
    <Fact>
    Public Sub MarketWatchReadsTheFontTheUserSettingsWrite()
        Dim lobjColors As New MultiLegMW.clsReadColors("0||~0|~||CellSelectBGColor|GridFont|MWTickStyle~False|True|-256|Arial,14.25,-1,0|2")
        Assert.Equal(14.25F, lobjColors.GridFont.Size)
        Assert.True(lobjColors.GridFont.Bold)
    End Sub

    ' Column setup (021's Select Columns on List Login Info, screen 92 in the shipped ScreenId.txt):
    ' a column unchecked and saved is shown unchecked, after the others, when the dialog opens again.
    <Fact>
    Public Sub SelectedColumnsAreShownAgainWhenTheDialogReopens()
        Dim lstrBin As String = AppDomain.CurrentDomain.BaseDirectory
        Dim lstrScreenIds As String = Path.Combine(Application.StartupPath, "ScreenId.txt")
        Dim lblnOwnScreenIds As Boolean = Not File.Exists(lstrScreenIds)
        If lblnOwnScreenIds Then File.Copy(Path.Combine(lstrBin, "ScreenId.txt"), lstrScreenIds)
        Try
            LogIn("TRADER1", "pass123")
            Using lfrmColumns As New InheritedList.frmScreenFields With {.ScreenId = 92, .DataForStocks = DataForStocks.GetDataForStocks.GetInstance()}
                lfrmColumns.Show()
                Dim lobjFields As ListView = CType(lfrmColumns.Controls.Find("lvwScreenFields", True)(0), ListView)
                Assert.Equal({"Login Id", "Backoffice Id", "Name", "Logged In At"}, lobjFields.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
                lobjFields.Items(2).Checked = False
                CType(lfrmColumns.Controls.Find("btnSave", True)(0), Button).PerformClick()
            End Using
            Using lfrmColumns As New InheritedList.frmScreenFields With {.ScreenId = 92, .DataForStocks = DataForStocks.GetDataForStocks.GetInstance()}
                lfrmColumns.Show()
                Dim lobjFields As ListView = CType(lfrmColumns.Controls.Find("lvwScreenFields", True)(0), ListView)
                Assert.Equal({"Login Id", "Backoffice Id", "Logged In At", "Name"}, lobjFields.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
                Assert.Equal({True, True, True, False}, lobjFields.Items.Cast(Of ListViewItem).Select(Function(i) i.Checked))
            End Using
        Finally
            If lblnOwnScreenIds Then File.Delete(lstrScreenIds)
        End Try
    End Sub

    ' A message sent to the broadcast servlet with a handler for the reply is posted once, on
    ' the helper's own thread, and the reply reaches the handler.
    <Fact>
    Public Sub CallBackMessageIsPostedOnceAndItsReplyHandled()
        Dim lstrServer As String = "127.0.0.1:" & FreePort()
        Dim lintPosts As Integer = 0
        Dim lobjListener As New Net.HttpListener()
        lobjListener.Prefixes.Add("http://" & lstrServer & "/")
        lobjListener.Start()
        Dim lobjServe As New Threading.Thread(
            Sub()
                Try
                    While True
                        Dim lobjContext As Net.HttpListenerContext = lobjListener.GetContext()
                        Threading.Interlocked.Increment(lintPosts)
                        lobjContext.Response.Close(Text.Encoding.ASCII.GetBytes("0|"), False)
                    End While
                Catch ex As Net.HttpListenerException
                Catch ex As ObjectDisposedException
                End Try
            End Sub) With {.IsBackground = True}
        lobjServe.Start()
        Dim lobjReplied As New Threading.ManualResetEvent(False)
        Dim lstrShipped As String = gobjUtilityConnParameters.SERVER
        Try
            gobjUtilityConnParameters.SERVER = lstrServer
            SendCallBackMessageOverHTTP(New HTTPRequestHelper.HTTPHelper.ResponseReturned(Sub(r) lobjReplied.Set()), "DISCONNECT|101|key13")
            Assert.True(lobjReplied.WaitOne(10000))
        Finally
            gobjUtilityConnParameters.SERVER = lstrShipped
            lobjListener.Close()
        End Try
        Assert.Equal(1, lintPosts)
    End Sub

End Class
