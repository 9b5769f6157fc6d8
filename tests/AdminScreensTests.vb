Imports RecordSplitter
Imports Utilities.UtilitiesHelper

' The admin screens through the main program's own code (005 and the 033 controls it
' hosts) against the back-end stand-in, started for each test on free ports and logged in to as
' ADMIN the way OrderFlowTests logs in.
Public Class AdminScreensTests
    Inherits LoggedInScreenTests

    Public Sub New()
        LogIn("ADMIN", "admin123")
    End Sub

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

    ' The roles screen opened when the session had already ended, so its action list did not load,
    ' still answers Get Details of its User Actions tab with the server's message and an empty list.
    <Fact>
    Public Sub UserRolesWhoseActionsDidNotLoadStillGetsUserActionDetails()
        Dim lstrLoginKey As String = gobjUtilityConnParameters.LoginKeyValue
        gobjUtilityConnParameters.LoginKeyValue = ""
        Using lfrmRoles As New frmUserRoles
            lfrmRoles.Show()
            gobjUtilityConnParameters.LoginKeyValue = lstrLoginKey
            Find(Of TabControl)(lfrmRoles, "tabUserRolesActions").SelectedTab = Find(Of TabPage)(lfrmRoles, "tapUserActions")
            Find(Of TextBox)(lfrmRoles, "txtUserBackOfficeId").Text = "NOSUCH"
            Click(lfrmRoles, "btnGetUserActionDetails")
            Assert.Equal(0, Find(Of ListView)(lfrmRoles, "lstUserActions").Items.Count)
            Assert.Equal({"Session expired. Please login again", "User NOSUCH not found"}, mobjMessages)
        End Using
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

    ' Admin > Download Bank Transaction, without dates, after a trade of TRD101: the message names the file written.
    <Fact>
    Public Sub BankTransactionDownloadNamesTheFileItWrote()
        Dim lobjOrder As New OrderEntry.CashOrderEntry(New OrderEntry.CashOrderInfo With {.Mode = OrderEntry.CashOrderEntry.MODES.Add,
            .Exchange = "NORVEVO", .Market = Constants.General.MKT_EQUITY, .Symbol = "ACME", .Series = "EQ", .Volume = "3", .Price = "1100.00",
            .BuySellIndicator = Constants.General.BUY_VALUE, .BookType = Constants.General.ORDER_TYPE_RL_VALUE, .BackOfficeId = "TRD101"})
        lobjOrder.BusinessLogic = gobjBusinessLogic
        Assert.True(lobjOrder.SaveOrder(""))
        Using lobjDownload As New frmDownloadBankTransaction
            lobjDownload.Show()
            Find(Of DateTimePicker)(lobjDownload, "dtpStartDateTime").Checked = False
            Find(Of DateTimePicker)(lobjDownload, "dtpEndDateTime").Checked = False
            Click(lobjDownload, "btnDownload")
        End Using
        Assert.StartsWith("Download Complete : ", mobjMessages.Single)
        Assert.True(File.Exists(mobjMessages.Single.Substring(20)), mobjMessages.Single)
    End Sub

    ' File > Open Admin Messages (slot 0, as frmMDI.OpenAdminMessages makes it) lists each admin
    ' message (63, as the stand-in pushes it) that the main window receives.
    <Fact>
    Public Sub OpenAdminMessagesListsTheMessagesReceived()
        gblnShowAdminPopUp = False
        gfrmMessages(0) = New frmMessages With {.Text = "Admin Messages"}
        Using lobjMain As New frmMDI
            gfrmMessages(0).Show()
            lobjMain.InteractiveMessageReceived(Nothing, New SocketConnection.MessageArrivedEventArgs("63|1|ADMIN|10:15:00|Market closes at 3"))
            Dim lobjList As ListBox = Find(Of ListBox)(gfrmMessages(0), "lstMessages")
            WaitFor(Function() lobjList.Items.Count > 0)
            Assert.Equal({"10:15:00   ADMIN(10:15:00) :Market closes at 3"}, lobjList.Items.Cast(Of String))
            gfrmMessages(0).Dispose()
        End Using
        gblnShowAdminPopUp = True
    End Sub

    ' A menu whose window is open already, as an MDI child outside the tabs, brings it to the front.
    <Fact>
    Public Sub MenuOfAWindowOpenAlreadyBringsItToTheFront()
        Dim lobjMenu = Function(pstrName As String) CType(GetType(frmMDI).GetProperty(pstrName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(gfrmMDIMain), MenuItem)
        lobjMenu("mntDownloadBankTransation").PerformClick()
        lobjMenu("mntIPAddress").PerformClick()
        Assert.IsType(Of frmListIPAddress)(gfrmMDIMain.ActiveMdiChild)
        lobjMenu("mntDownloadBankTransation").PerformClick()
        Assert.IsType(Of frmDownloadBankTransaction)(gfrmMDIMain.ActiveMdiChild)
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

    ' Profiles: the Mark to Market tab of a profile just added opens its editor at profile level.
    <Fact>
    Public Sub ProfileMarkToMarketOpensAtProfileLevel()
        Using lobjProfiles As New frmProfile
            lobjProfiles.Show()
            Click(lobjProfiles, "btnAddProfile")
            Find(Of TextBox)(lobjProfiles, "txtPFName").Text = "BASIC"
            Find(Of TextBox)(lobjProfiles, "txtPFDescription").Text = "Basic rights"
            Click(lobjProfiles, "btnSaveProfile")
            Find(Of TabControl)(lobjProfiles, "TabProfile").SelectedTab = Find(Of TabPage)(lobjProfiles, "TabPageMarkToMarket")
            Dim lobjMarkToMarket As Control = Find(Of Control)(lobjProfiles, "ctlMarkToMarket")
            Assert.Equal({"Profile", "BASIC"}, {Find(Of ComboBox)(lobjMarkToMarket, "cboLevel").Text, Find(Of TextBox)(lobjMarkToMarket, "txtBackOfficeID").Text})
        End Using
    End Sub

    ' Role Users: a user taken off a role stays off it when users were searched for before Save.
    <Fact>
    Public Sub UserRemovedFromARoleBeforeAUserSearchIsSavedOffIt()
        GetDataFromServer(Constants.RoleActionBean.SERVLET_ADD_ROLE, {Constants.RoleBean.f_Name, "", ""}, {"DESK", "", ""})
        Using lobjRoleUsers As New frmRoleUsers
            lobjRoleUsers.Show()
            Dim lobjUsers As ListView = Find(Of ListView)(lobjRoleUsers, "lvwAssociatedUsers")
            Dim LoadRole = Sub()
                               Find(Of TextBox)(lobjRoleUsers, "txtFindRoles").Text = "DESK"
                               Click(lobjRoleUsers, "btnFindRoles")
                               Find(Of ListView)(lobjRoleUsers, "lvwSelectedRoles").Items(0).Selected = True
                               Click(lobjRoleUsers, "btnFindUserForRole")
                           End Sub
            Dim SearchUsers = Sub()
                                  Find(Of RadioButton)(lobjRoleUsers, "radUserLoginID").Checked = True
                                  Find(Of TextBox)(lobjRoleUsers, "txtSearchUsersForEdit").Text = "TRADER1"
                                  Click(lobjRoleUsers, "btnSearchUsersForEdit")
                              End Sub
            LoadRole()
            SearchUsers()
            Find(Of ListView)(lobjRoleUsers, "lvwSelectedUsers").Items(0).Selected = True
            Click(lobjRoleUsers, "btnAdd")
            Click(lobjRoleUsers, "btnSave")
            LoadRole()
            lobjUsers.Items(0).Selected = True
            Click(lobjRoleUsers, "btnRemove")
            SearchUsers()
            Click(lobjRoleUsers, "btnSave")
            LoadRole()
            Assert.Equal(0, lobjUsers.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub SeededUserSavesWithItsOwner()
        Using lobjUsers As New frmUser
            lobjUsers.Show()
            Find(Of TextBox)(lobjUsers, "txtLoginId").Text = "TRADER1"
            ' Its own Find, not the one of the contract margin list it hosts.
            CType(lobjUsers.Controls.Find("btnFind", True).First(Function(c) c.Visible), Button).PerformClick()
            Click(lobjUsers, "btnGetSelectedUser")
            Click(lobjUsers, "btnEditUser")
            Click(lobjUsers, "btnSaveUser")
        End Using
        Assert.Equal({"User Successfully Updated"}, mobjMessages)
    End Sub

    ' Download Client Master's Fetch (not shown, so the login's Cancel leaves it alone) stores the
    ' server's users, and the sub-users' back-office ids are theirs, not their login ids.
    <Fact>
    Public Sub ClientMasterDownloadKeepsTheSubUsersBackOfficeIds()
        Using lobjDownload As New frmDownloadClientMaster
            GetType(frmDownloadClientMaster).GetMethod("btnFetch_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lobjDownload, {Nothing, EventArgs.Empty})
        End Using
        Try
            Assert.Contains("TRD101", gobjUtilityLoginDetails.SubUserBackOfficeIds)
        Finally
            ' The next logins as ADMIN find no downloaded clients, as before.
            LDB.User.ClearAllUsers(gobjUserTransConn)
            InitializeAdminJunior()
        End Try
    End Sub

    ' Admin > SMS/Mail Alerts: every-transaction SMS alone is saved as every transaction.
    <Fact>
    Public Sub EveryTransactionSmsSavedComesBackChecked()
        Using lobjAlerts As New frmSMSMailUserAlert
            lobjAlerts.Show()
            Find(Of LoginBackOfficeIdControl.BackOffice)(lobjAlerts, "ctlBackofficeIdControl").SetTxtBackOfficeId = "TRD101"
            Find(Of CheckBox)(lobjAlerts, "chkEveryTransactionSMS").Checked = True
            Click(lobjAlerts, "btnSave")
            Click(lobjAlerts, "btnRefresh")
            Assert.True(Find(Of CheckBox)(lobjAlerts, "chkEveryTransactionSMS").Checked)
        End Using
    End Sub

    ' Admin > Add Limits > Checked for > User Level, as the menu opens it: a limit for the user
    ' picked with "+" is saved.
    <Fact>
    Public Sub UserLevelLimitFromTheMenuIsSavedForTheUserPicked()
        Using lfrmLimit As New frmRightsLimits With {.GetCallerName = "User Level"}
            lfrmLimit.Show()
            Click(lfrmLimit, "btnFindUser")
            Dim lobjUserSearch As Search.frmUserSearch = Application.OpenForms.OfType(Of Search.frmUserSearch)().Single(Function(f) f.Visible)
            Find(Of TextBox)(lobjUserSearch, "txtLoginId").Text = "TRADER1"
            Click(lobjUserSearch, "cmdFind")
            Find(Of ListView)(lobjUserSearch, "ctlFoundList").Items(0).Selected = True
            Click(lobjUserSearch, "cmdDone")
            Find(Of ComboBox)(lfrmLimit, "cboRLCategory").Text = Constants.General.CTGRY_SECURITIES
            Find(Of ComboBox)(lfrmLimit, "cboRLExchange").Text = Constants.General.EX_NORVEVO
            Click(lfrmLimit, "btnSubmit")
            lobjUserSearch.Dispose()
        End Using
        Assert.Equal({"Successfully Added"}, mobjMessages)
    End Sub

    ' Admin > NCDEX Warehouse: the row picked in the list fills the details with its own fields.
    <Fact>
    Public Sub WarehousePickedShowsItsOwnDetails()
        Using lobjWarehouses As New frmWareHouseNCDEX
            lobjWarehouses.Show()
            Click(lobjWarehouses, "btnFind")
            Find(Of ListView)(lobjWarehouses, "ctlInheritedList").Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "Akola").Selected = True
            Assert.Equal({"1", "Akola", "COTTON", "W1", "n"}, {"txtWarehouseID", "txtLocationName", "txtSymbol", "txtSeries", "txtDeleteFlag"}.Select(Function(n) Find(Of TextBox)(lobjWarehouses, n).Text))
        End Using
    End Sub

End Class
