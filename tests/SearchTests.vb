Imports Utilities.UtilitiesHelper

' The 030 contract search screens as the Admin menu opens them, against the back-end stand-in and
' the shipped Masters.db, logged in as ADMIN.
Public Class SearchTests
    Inherits LoggedInScreenTests

    Public Sub New()
        LogIn("ADMIN", "admin123")
    End Sub

    ' A real Enter as the message loop hands it to the focused control: through its key path
    ' (ProcessCmdKey, IsInputKey, ProcessDialogKey up to the form).
    Private Shared Sub PressEnter(pobjControl As Control)
        pobjControl.Focus()
        pobjControl.PreProcessMessage(Message.Create(pobjControl.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero))
    End Sub

    <Theory>
    <InlineData(GetType(Search.frmContractMCXCurrency), "USDINR", "txtMCBoardLot", "1000")>
    <InlineData(GetType(Search.frmContractNCDEX), "SOYBEAN", "txtNCDBoardLotQuantity", "10")>
    <InlineData(GetType(Search.frmContractBSECurrency), "EURINR", "txtBCCMarketLot", "1000")>
    <InlineData(GetType(Search.frmContractMCX), "GOLD", "txtMCPriceTick", "1.00")>
    Public Sub ContractSearchFindsItsContractAndGetSelectedContractFillsTheDetails(pobjForm As Type, pstrSymbol As String, pstrDetail As String, pstrValue As String)
        Using lobjForm As Form = CType(Activator.CreateInstance(pobjForm), Form)
            lobjForm.Show()
            Dim lobjSymbol As Control = Find(Of Control)(lobjForm, "txtSymbol")
            lobjSymbol.Text = "XYZ"
            Find(Of Button)(lobjForm, "btnFind").PerformClick()
            lobjSymbol.Text = pstrSymbol
            PressEnter(lobjSymbol)
            Dim lobjList As ListView = Find(Of ListView)(lobjForm, "lstContract")
            Assert.Equal({pstrSymbol}, lobjList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
            lobjList.Items(0).Selected = True
            Find(Of Button)(lobjForm, "btnGetSelectedContract").PerformClick()
            Assert.Equal(pstrValue, Find(Of Control)(lobjForm, pstrDetail).Text)
            If pobjForm IsNot GetType(Search.frmContractMCX) Then
                ' After Clear All, Enter in the list gets the selected contract again.
                Find(Of Button)(lobjForm, "btnClearAll").PerformClick()
                Assert.Equal("", Find(Of Control)(lobjForm, pstrDetail).Text)
                PressEnter(lobjList)
                Assert.Equal(pstrValue, Find(Of Control)(lobjForm, pstrDetail).Text)
            End If
        End Using
        Assert.Equal({"No records found for XYZ"}, mobjMessages)
    End Sub

    <Fact>
    Public Sub AddHandsTheChosenScripBackOnceAndHidesTheSearch()
        ' File > Add Scrip's search form: ACME found and added. Receivers get the chosen scrip and
        ' no second, empty notification after it.
        Dim lobjReceived As New List(Of Integer)
        Using lobjForm As New Search.frmSearchContracts
            AddHandler lobjForm.SelectionFinished, Sub(s, e) lobjReceived.Add(If(e.Script Is Nothing, -1, e.Script.Count))
            lobjForm.Show()
            lobjForm.ExchangeId = CInt(Constants.General.EX_NORVEVO_VALUE)
            lobjForm.MarketId = CInt(Constants.General.MKT_EQUITY_VALUE)
            lobjForm.FindScrip("ACME", "", "", "", "EQ", True)
            Find(Of ListView)(lobjForm, "lvwSearchedContracts").Items(0).Selected = True
            Find(Of Button)(lobjForm, "btnAdd").PerformClick()
            Assert.Equal({1}, lobjReceived)
            Assert.False(lobjForm.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AdministratorMayEditAnEmployeeCreatedSecurityGroup()
        ' Admin > Security Group Details: a group of type employee (2) is saved, found, loaded and
        ' edited by ADMIN, who may change it.
        Using lobjForm As New Search.frmSecurityGroupDetails
            lobjForm.Show()
            Find(Of Button)(lobjForm, "btnAddSecurityGroup").PerformClick()
            Find(Of Control)(lobjForm, "txtSGName").Text = "H7EMPLOYEE"
            Find(Of Control)(lobjForm, "txtSGForLimits").Text = CStr(Constants.UserBean.USER_TYPE_EMPLOYEE)
            Find(Of Button)(lobjForm, "btnSaveSecurityGroupDetails").PerformClick()
            Find(Of Control)(lobjForm, "txtSecurityGroupName").Text = "H7EMPLOYEE"
            Find(Of Button)(lobjForm, "btnFindSecurityGroups").PerformClick()
            Find(Of ListView)(lobjForm, "lvwSecurityGroup").Items(0).Selected = True
            Find(Of Button)(lobjForm, "btnGetSecurityGroupDetails").PerformClick()
            Find(Of Button)(lobjForm, "btnEditSecurityGroup").PerformClick()
            Assert.DoesNotContain("Loggedin User can not Modify Selected Group", mobjMessages)
            Assert.True(Find(Of Button)(lobjForm, "btnSaveSecurityGroupDetails").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub FailedContractSearchIsShownAndEmptiesTheList()
        ' A search the server cannot be reached for: its error is shown and the earlier rows go,
        ' so ShowContracts cannot pick a stale one.
        Dim lobjParameters As UtilityConnParameters = UtilityConnParameters.GetInstance
        Dim lstrServer As String = lobjParameters.SERVER
        Using lobjForm As New Search.frmContractMCX
            lobjForm.Show()
            Find(Of Control)(lobjForm, "txtSymbol").Text = "GOLD"
            Find(Of Button)(lobjForm, "btnFind").PerformClick()
            Assert.Equal(1, Find(Of ListView)(lobjForm, "lstContract").Items.Count)
            Try
                lobjParameters.SERVER = "127.0.0.1:1"
                Find(Of Button)(lobjForm, "btnFind").PerformClick()
            Finally
                lobjParameters.SERVER = lstrServer
            End Try
            Assert.Equal(0, Find(Of ListView)(lobjForm, "lstContract").Items.Count)
        End Using
        Assert.Single(mobjMessages)
    End Sub

    <Fact>
    Public Sub NorvevoCurrencyShowContractsLoadsTheContractItsSearchFinds()
        ' A market watch's contract details: ShowContracts, with the search panel hidden, still
        ' searches for the contract and loads the one found.
        Using lobjForm As New Search.frmContractNorvevoCurrency
            lobjForm.Show()
            lobjForm.ShowContracts("USDINR", "FUTCUR", "27-Dec-2030", "XX", 5001)
            Assert.Equal({"USDINR"}, Find(Of ListView)(lobjForm, "lstContract").Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
            Assert.Equal("1000", Find(Of Control)(lobjForm, "txtNCCBoardLotQty").Text)
        End Using
    End Sub

End Class
