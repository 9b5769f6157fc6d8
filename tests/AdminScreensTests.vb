Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Finisar.SQLite
Imports RecordSplitter
Imports Utilities.UtilitiesHelper

' The admin screens (issue 12) through the main program's own code (005 and the 033 controls it
' hosts) against the back-end stand-in, started for each test on free ports and logged in to as
' ADMIN the way OrderFlowTests logs in.
Public Class AdminScreensTests
    Implements IDisposable

    Private ReadOnly mstrBin As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly mobjBackEnd As Process
    Private ReadOnly mobjMasters As SQLiteConnection
    ''' <summary>The texts of the message boxes the code showed, each answered Yes/OK.</summary>
    Private ReadOnly mobjMessages As New List(Of String)
    Private ReadOnly mobjAnswer As New Timer With {.Interval = 50}

    Private Shared Function FreePort() As Integer
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        FreePort = CType(lobjListener.LocalEndpoint, IPEndPoint).Port
        lobjListener.Stop()
    End Function

    Public Sub New()
        Dim lintPort As Integer = FreePort()
        mobjBackEnd = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(mstrBin, "RenmeRioBackEnd.exe") & """ --http-port " & lintPort & " --tcp-port " & FreePort()) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        mobjBackEnd.StandardOutput.ReadLine()
        File.WriteAllText(Path.Combine(mstrBin, "AdminScreensTests.ini"), "SERVER=127.0.0.1:" & lintPort & vbLf)
        gobjUtilityConnParameters = UtilityConnParameters.GetInstance()
        gstrCurrSettingsFile = "AdminScreensTests"
        ReadSettingsInGlobalVars()
        mobjMasters = New SQLiteConnection("Data Source=" & Path.Combine(mstrBin, "Masters.db") & ";Version=3")
        AddHandler mobjAnswer.Tick, Sub()
                                        For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible).ToArray()
                                            mobjMessages.Add(CStr(lobjForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(lobjForm)))
                                            lobjForm.DialogResult = DialogResult.Yes
                                        Next
                                    End Sub
        mobjAnswer.Start()
        LogIn()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mobjAnswer.Dispose()
        mobjBackEnd.Kill()
        UtilityConnParameters.GetInstance.LoginKeyValue = Nothing
        UtilityScript.GetInstance.DisConnectSQLLiteMasters()
        File.Delete(Path.Combine(mstrBin, "AdminScreensTests.ini"))
    End Sub

    ''' <summary>frmLogin's /LoginServlet call for ADMIN and the globals it fills that these screens read.</summary>
    Private Sub LogIn()
        Dim lobjLogin As New RecordHelper(GetDataFromServer("/LoginServlet", {Constants.UserBean.f_LoginId, Constants.UserBean.f_Password, "", ""}, {"ADMIN", "admin123", "", ""}))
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
        gobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance()
        gobjGetDataForStocks.InitializeGetDataForStock(gobjUtilityConnParameters, Nothing)
    End Sub

    Private Shared Function Find(Of T As Control)(pobjParent As Control, pstrName As String) As T
        Return CType(pobjParent.Controls.Find(pstrName, True)(0), T)
    End Function

    Private Shared Sub Click(pobjParent As Control, pstrButton As String)
        Find(Of Button)(pobjParent, pstrButton).PerformClick()
    End Sub

    <Fact>
    Public Sub UserLicenceSavedIsListedUnderItsExchangeMarket()
        Using lobjLicences As New frmUserLicence
            lobjLicences.Show()
            Click(lobjLicences, "btnAdd")
            Dim lobjLicence As Control = Find(Of Control)(lobjLicences, "ctlUserLicence")
            Click(lobjLicence, "btnSave")
            Click(lobjLicences, "btnAdd")
            Find(Of TextBox)(lobjLicence, "txtBackOfficeId").Text = "TRD101"
            Find(Of CheckedListBox)(lobjLicence, "chklstUserLicence").SetItemChecked(0, True)
            Click(lobjLicence, "btnSave")

            Find(Of RadioButton)(lobjLicences, "radSearchByExMkt").Checked = True
            Find(Of CheckedListBox)(Find(Of Control)(lobjLicences, "ctlUserLicenceSearchControl"), "chklstUserLicence").SetItemChecked(0, True)
            Click(lobjLicences, "btnRefresh")
            Dim lobjRows As ListView = Find(Of ListView)(lobjLicences, "lstListView")
            Assert.Equal({"TRD101"}, lobjRows.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
        End Using
        Assert.Equal({"User  not found", "Record Successfully Saved."}, mobjMessages)
    End Sub

    ''' <summary>
    ''' A list screen's Add shows its details window (an MDI child) again after that window was
    ''' closed, which only hides it.
    ''' </summary>
    Private Shared Sub AddShowsTheDetailsAgain(Of TDetails As Form)(pobjList As Form)
        Using lobjMain As New Form With {.IsMdiContainer = True}
            lobjMain.Show()
            pobjList.MdiParent = lobjMain
            pobjList.Show()
            Click(pobjList, "btnAdd")
            Dim lobjDetails As TDetails = Application.OpenForms.OfType(Of TDetails).Single
            Assert.True(lobjDetails.Visible)
            lobjDetails.Close()
            Assert.False(lobjDetails.Visible)
            Click(pobjList, "btnAdd")
            Assert.True(lobjDetails.Visible)
            pobjList.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UserConfigurationAddShowsItsDetailsAgainAfterTheyClose()
        gblnMDIChild = True
        Try
            AddShowsTheDetailsAgain(Of frmUserConfigurationDetails)(New frmListUserConfiguration)
        Finally
            gblnMDIChild = False
        End Try
    End Sub

    <Fact>
    Public Sub TradingRightsAddShowsItsDetailsAgainAfterTheyClose()
        gblnMDIChild = True
        Try
            AddShowsTheDetailsAgain(Of frmTradingRights)(New frmListTradingRights)
        Finally
            gblnMDIChild = False
        End Try
    End Sub

    ''' <summary>The order book's pending orders (frmListOrders.ListOrders with ORStatus 5): rows from record 5, the totals last.</summary>
    Private Shared Function PendingOrders() As Integer
        Return Math.Max(0, New RecordHelper(GetDataFromServer(Constants.OrderConstants.URL_LIST_ORDER, {Constants.OrderBean.f_Status, "", ""}, {"5", "", ""})).numberOfRecords - 6)
    End Function

    <Fact>
    Public Sub MarginSummaryCancelsThePendingOrderOfTheCheckedUser()
        ' The order entry's buy for TRD101 below the market: it stays pending.
        Dim lobjOrder As New OrderEntry.CashOrderEntry(New OrderEntry.CashOrderInfo With {.Mode = OrderEntry.CashOrderEntry.MODES.Add,
            .Exchange = "NORVEVO", .Market = Constants.General.MKT_EQUITY, .Symbol = "ACME", .Series = "EQ", .Volume = "3", .Price = "500.00",
            .BuySellIndicator = Constants.General.BUY_VALUE, .BookType = Constants.General.ORDER_TYPE_RL_VALUE, .BackOfficeId = "TRD101"})
        lobjOrder.BusinessLogic = gobjBusinessLogic
        Dim lstrError As String = ""
        Assert.True(lobjOrder.SaveOrder(lstrError), lstrError)
        Dim ldteEnd As Date = Date.Now.AddSeconds(10)
        While PendingOrders() = 0 AndAlso Date.Now < ldteEnd
            Threading.Thread.Sleep(100)
        End While
        Assert.Equal(1, PendingOrders())

        Using lobjSummary As New frmAdminMarginSummary
            lobjSummary.Show()
            Click(lobjSummary, "btnCancel")
            Click(lobjSummary, "btnFind")
            Dim lobjUsers As ListView = Find(Of ListView)(lobjSummary, "ctlInheritedList")
            lobjUsers.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(3).Text = "TRD101").Checked = True
            Click(lobjSummary, "btnCancel")
        End Using
        Assert.Equal({"Select Order to Cancel", "Are you Sure you want to Cancel selected Order?"}, mobjMessages)
        Assert.Equal(0, PendingOrders())
    End Sub

    <Fact>
    Public Sub ProfileLoadedForEditTakesANewNameIntoTheList()
        Using lobjProfiles As New frmProfile
            lobjProfiles.Show()
            Click(lobjProfiles, "btnAddProfile")
            Click(lobjProfiles, "btnSaveProfile")
            Find(Of TextBox)(lobjProfiles, "txtPFName").Text = "BASIC"
            Find(Of TextBox)(lobjProfiles, "txtPFDescription").Text = "Basic rights"
            Click(lobjProfiles, "btnSaveProfile")
            Dim lobjList As ListView = Find(Of ListView)(lobjProfiles, "lstProfiles")
            lobjList.Items(0).Selected = True
            Click(lobjProfiles, "btnGetProfileDetails")
            Assert.True(Find(Of TextBox)(lobjProfiles, "txtPFName").Enabled)
            Find(Of TextBox)(lobjProfiles, "txtPFName").Text = "BASICPLUS"
            Click(lobjProfiles, "btnSaveProfile")
            Assert.Equal("BASICPLUS", lobjList.Items(0).SubItems(1).Text)
        End Using
        Assert.Equal({"Please fill all the Requirements", "Profile BASIC Successfully Added", "Profile BASICPLUS Successfully Updated"}, mobjMessages)
    End Sub

End Class
