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

End Class
