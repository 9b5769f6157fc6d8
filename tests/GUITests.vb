' Windows Forms tests of the GUI controls, run without real input. Small nested subclasses call
' the controls' protected handlers (OnKeyPress, OnKeyUp, OnMouseMove, OnMouseDown) directly and
' return whether a key was handled. Tests that set shared statics such as cmpForm.FormsHash or
' FormDetails.SaveWindowsLocationAndSize put them back in a Finally, so later tests start from the
' same state.
Imports GUI

Public Class GUITests

    ''' <summary>The main window: key-mapped actions reach it through CallKeyMappedFunction.</summary>
    Private Class MainWindow
        Inherits Form
        ''' <summary>
        ''' The KeyData of each call, in call order.
        ''' </summary>
        Public ReadOnly Calls As New List(Of Keys)
        Public Sub New()
            IsMdiContainer = True
        End Sub
        Public Sub CallKeyMappedFunction(ByRef e As KeyEventArgs)
            Calls.Add(e.KeyData)
        End Sub
    End Class

    ''' <summary>
    ''' Its class name matches the "frmOrderBook" key that the context-menu test puts in FormsHash.
    ''' </summary>
    Private Class frmOrderBook
        Inherits cmpForm
    End Class

    Private Class KeyedTextbox
        Inherits cmpTextbox
        ''' <summary>
        ''' True means the control refused the character by marking it handled.
        ''' </summary>
        Public Function TypeKey(pchrKey As Char) As Boolean
            Dim lobjArgs As New KeyPressEventArgs(pchrKey)
            OnKeyPress(lobjArgs)
            Return lobjArgs.Handled
        End Function
    End Class

    Private Class KeyedCombobox
        Inherits cmpCombobox
        Public Function TypeKey(pchrKey As Char) As Boolean
            Dim lobjArgs As New KeyPressEventArgs(pchrKey)
            OnKeyPress(lobjArgs)
            Return lobjArgs.Handled
        End Function
    End Class

    Private Class ClosableTabs
        Inherits cmpTabControl
        ' The pointer comes over the selected tab's X and clicks it.
        Public Sub ClickCloseButton()
            Dim lobjTab As Rectangle = GetTabRect(SelectedIndex)
            ' Ten pixels left of the tab's right edge, halfway down; the move comes before the
            ' press so the close button is under the pointer when it is pressed.
            Dim lobjPoint As New MouseEventArgs(MouseButtons.Left, 1, lobjTab.Right - 10, lobjTab.Height \ 2, 0)
            OnMouseMove(lobjPoint)
            OnMouseDown(lobjPoint)
        End Sub
    End Class

    Private Class KeyedAutoComplete
        Inherits AutoCompleteTextBox
        Public Function TypeKey(pchrKey As Char) As Boolean
            Dim lobjArgs As New KeyPressEventArgs(pchrKey)
            OnKeyPress(lobjArgs)
            Return lobjArgs.Handled
        End Function
        Public Sub KeyReleased(penmKey As Keys)
            OnKeyUp(New KeyEventArgs(penmKey))
        End Sub
    End Class

    <Fact>
    Public Sub ContextMenuOffersTheFormsMappedActionsAndSendsTheirKeysToTheMainWindow()
        ' Actions are keyed by the key combination as an Integer: Ctrl+S for Save and F5 for
        ' Refresh.
        cmpForm.FormsHash = New Hashtable From {
            {"frmOrderBook", New Hashtable From {
                {CInt(Keys.Control Or Keys.S), New ActionMaster With {.ActionID = 1, .Name = "Save", .FunctionName = "SaveOrder"}},
                {CInt(Keys.F5), New ActionMaster With {.ActionID = 2, .Name = "Refresh", .FunctionName = "RefreshBook"}}}}}
        Try
            Using lobjMain As New MainWindow(), lobjForm As New frmOrderBook()
                lobjForm.MdiParent = lobjMain
                ' Sorted by text, so the checks do not depend on the hashtable's order: Refresh
                ' first, then Save.
                Dim larrItems() As MenuItem = lobjForm.ContextMenu.MenuItems.Cast(Of MenuItem).OrderBy(Function(m) m.Text).ToArray()
                Assert.Equal({"Refresh", "Save"}, larrItems.Select(Function(m) m.Text))
                Assert.Equal({CInt(Shortcut.F5), CInt(Shortcut.CtrlS)}, larrItems.Select(Function(m) CInt(m.Shortcut)).ToArray())
                ' Reading the menu again does not add the actions twice.
                Assert.Equal(2, lobjForm.ContextMenu.MenuItems.Count)

                ' Clicking Save must reach the main window as Control Or S.
                larrItems(1).PerformClick()
                Assert.Equal({Keys.Control Or Keys.S}, lobjMain.Calls.ToArray())
            End Using
        Finally
            ' FormsHash is shared by every cmpForm, so it is cleared even when an assertion fails.
            cmpForm.FormsHash = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub FormOpensWhereItWasLeftAndRemembersWhereItIsClosed()
        FormDetails.SaveWindowsLocationAndSize = True
        Try
            ' Entries are keyed by the upper-cased form name: "frmTrades" is found as "FRMTRADES".
            FormDetails.WindowsLocationAndSize.Add("FRMTRADES", New WindowLocationAndSize("FRMTRADES", 40, 50, 300, 200))
            Using lobjForm As New cmpForm()
                lobjForm.Name = "frmTrades"
                lobjForm.AllowWinStateSave = True
                lobjForm.Show()
                Assert.Equal(New Point(40, 50), lobjForm.Location)
                Assert.Equal(New Size(300, 200), lobjForm.Size)

                lobjForm.Location = New Point(60, 70)
                ' Hiding the form stores its new place and marks the entry as changed.
                lobjForm.Hide()
                Dim lobjSaved As WindowLocationAndSize = CType(FormDetails.WindowsLocationAndSize("FRMTRADES"), WindowLocationAndSize)
                Assert.Equal(New Point(60, 70), lobjSaved.Location)
                Assert.True(lobjSaved.StateChanged)
            End Using

            ' A form with no saved place gets an entry once it is shown.
            Using lobjForm As New cmpForm()
                lobjForm.Name = "frmNetPosition"
                lobjForm.AllowWinStateSave = True
                lobjForm.Show()
                Assert.True(FormDetails.WindowsLocationAndSize.ContainsKey("FRMNETPOSITION"))
            End Using
        Finally
            ' A shared setting, switched off again for the other tests.
            FormDetails.SaveWindowsLocationAndSize = False
        End Try
    End Sub

    <Fact>
    Public Sub ClosingATabSelectsTheTabBeforeIt()
        Using lobjForm As New Form With {.Width = 640}, lobjTabs As New ClosableTabs With {.Dock = DockStyle.Fill}
            lobjForm.Controls.Add(lobjTabs)
            For Each lstrTitle As String In {"Orders", "Trades", "Net Position", "Market Watch"}
                Dim lobjPage As New cmpTabPage With {.ShowCloseButton = True}
                lobjPage.Text = lstrTitle
                lobjPage.Parent = lobjTabs
            Next
            ' The handler removes the page that asked to close.
            AddHandler lobjTabs.TabPageRemoved, Sub(ByRef pobjPage As cmpTabPage) lobjTabs.TabPages.Remove(pobjPage)
            lobjForm.Show()

            ' Closing Trades leaves the tab order of the later pages past their places.
            lobjTabs.SelectedIndex = 1
            lobjTabs.ClickCloseButton()
            ' Once Trades is gone, index 2 is Market Watch; closing it leaves Orders and Net
            ' Position, with Net Position, the tab before it, selected.
            lobjTabs.SelectedIndex = 2
            lobjTabs.ClickCloseButton()
            Assert.Equal({"Orders", "Net Position"}, lobjTabs.TabPages.Cast(Of cmpTabPage).Select(Function(p) p.MyText))
            Assert.Equal("Net Position", CType(lobjTabs.SelectedTab, cmpTabPage).MyText)
        End Using
    End Sub

    <Fact>
    Public Sub EntryFieldsRefuseTheRecordAndFieldSeparators()
        Using lobjText As New KeyedTextbox(), lobjCombo As New KeyedCombobox()
            ' The pipe and the tilde are the record and field separators, so both text box and
            ' combo box must mark them handled.
            For Each lchrSeparator As Char In {"|"c, "~"c}
                Assert.True(lobjText.TypeKey(lchrSeparator))
                Assert.True(lobjCombo.TypeKey(lchrSeparator))
            Next
            Assert.False(lobjText.TypeKey("A"c))
            Assert.False(lobjCombo.TypeKey("A"c))
        End Using
    End Sub

    <Fact>
    Public Sub AutoCompleteNarrowsTheListToTheTypedStart()
        Using lobjForm As New Form(), lobjBox As New KeyedAutoComplete()
            lobjForm.Controls.Add(lobjBox)
            lobjForm.Show()
            lobjBox.Choices = {"RELIANCE", "INFY", "RELCAPITAL", "TCS"}
            ' The lower-case "rel" is shown as "REL", and the list keeps only the matches, sorted.
            lobjBox.Text = "rel"
            lobjBox.KeyReleased(Keys.L)
            Assert.Equal("REL", lobjBox.Text)
            Assert.Equal({"RELCAPITAL", "RELIANCE"}, lobjBox.Items.Cast(Of String))

            ' No match keeps the list; a sign cannot be typed.
            lobjBox.Text = "RELX"
            lobjBox.KeyReleased(Keys.X)
            Assert.Equal(2, lobjBox.Items.Count)
            Assert.True(lobjBox.TypeKey("+"c))
            Assert.True(lobjBox.TypeKey("|"c))
            Assert.False(lobjBox.TypeKey("R"c))
            ' Closes the drop-down before the box is disposed.
            lobjBox.DroppedDown = False
        End Using
    End Sub

    <Fact>
    Public Sub MessageBoxStartsAgainFromItsLatestLinesPastMaxLineCount()
        Using lobjBox As New GUI.MyRichTextBox()
            lobjBox.MaxLineCount = 30
            For lintLine As Integer = 1 To 31
                lobjBox.AddLineToRichTextBox("line " & lintLine.ToString("00") & vbCrLf)
            Next
            Assert.StartsWith("line 01", lobjBox.Text)

            lobjBox.AddLineToRichTextBox("line 32" & vbCrLf)
            Assert.StartsWith("ALL THE PREVIOUS INTERACTIVE MESSAGES", lobjBox.Text)
            Assert.DoesNotContain("line 11", lobjBox.Text)
            Assert.Contains("line 12", lobjBox.Text)
            Assert.EndsWith("line 32", lobjBox.Text.TrimEnd())
        End Using
    End Sub

    <Fact>
    Public Sub KeyMappingRemoveBeforeAMappingIsChosenDoesNothing()
        ' A user number from 700000 to 799999 taken from the process id; the Finally deletes that
        ' folder, so the test needs it to exist by then.
        Dim lstrUserFolder As String = Path.Combine(Application.StartupPath, CStr(700000 + Process.GetCurrentProcess().Id Mod 100000))
        Try
            Using lobjForm As New KeyMaps.frmFormMaster(CLng(Path.GetFileName(lstrUserFolder)))
                lobjForm.Show()
                Dim lobjRemove As Button = CType(lobjForm.Controls.Find("btnRemove", True)(0), Button)
                ' As clicking into the current-key box does.
                lobjRemove.Enabled = True
                lobjRemove.PerformClick()
                ' Remove with no mapping chosen must leave the form open.
                Assert.True(lobjForm.Visible)
            End Using
        Finally
            Directory.Delete(lstrUserFolder, True)
        End Try
    End Sub

End Class
