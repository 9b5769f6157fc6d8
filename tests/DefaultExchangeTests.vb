Imports System.Reflection

' Tools > Default Exchange through the main program's own menu (frmMDI) after a login
' to the back-end stand-in: the login's exchanges only, the chosen one ticked alone and kept as the
' user setting the next login reads.
Public Class DefaultExchangeTests
    Inherits LoggedInScreenTests

    <Fact>
    Public Sub ChosenExchangeIsTickedAloneAndReadBackAtTheNextLogin()
        LogIn("TRADER1", "pass123")
        Using lobjMain As New frmMDI
            gfrmMDIMain = lobjMain
            ' As DisplayMenus sets the submenu after login.
            GetType(frmMDI).GetMethod("SetVisibilityOfDefaultExchanges", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lobjMain, Nothing)
            Dim lobjItems As List(Of MenuItem) = lobjMain.Menu.MenuItems.Cast(Of MenuItem).SelectMany(Function(m) m.MenuItems.Cast(Of MenuItem)).
                Single(Function(m) m.Text = "Default Exchange").MenuItems.Cast(Of MenuItem).ToList
            Assert.Equal({"NORVEVO", "NCDEX", "MCX"}, lobjItems.Where(Function(m) m.Visible).Select(Function(m) m.Text))
            lobjItems.Single(Function(m) m.Text = "MCX").PerformClick()
            Assert.Equal({"MCX"}, lobjItems.Where(Function(m) m.Checked).Select(Function(m) m.Text))
            gstrDefaultExchange = ""
            GetUserSettings()
            Assert.Equal("MCX", gstrDefaultExchange)
            lobjItems.Single(Function(m) m.Text = "NORVEVO").PerformClick()
            gfrmMDIMain = Nothing
        End Using
    End Sub

End Class
