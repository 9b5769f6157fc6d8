' Checks that a tooltip controller reads its tips from a SQLite table and hooks a shown form's
' controls, so that the help character typed in a registered control is consumed. Each test
' instance makes its own temporary folder in the constructor and deletes it in Dispose.
' MakeTipDatabase writes the tip table into that folder and returns a name that the controller
' resolves to the same file. TypedBox raises KeyPress directly, so the test can read whether the
' controller's handler marked a key as handled.
Imports Finisar.SQLite
Imports MyToolTip

Public Class MyToolTipTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID in "N" format gives each test instance a folder of its own, so tests running side
    ''' by side never share a Tips.db.
    ''' </summary>
    Private ReadOnly mstrFolder As String = Path.Combine(Path.GetTempPath(), "Tips_" & Guid.NewGuid().ToString("N"))

    ''' <summary>A text box that is handed a typed character as Windows Forms does.</summary>
    Private Class TypedBox
        Inherits TextBox
        Public Function TypeKey(pchrKey As Char) As Boolean
            Dim lobjArgs As New KeyPressEventArgs(pchrKey)
            ' OnKeyPress runs every KeyPress handler attached to the box, including the
            ' controller's, before Handled is read back.
            OnKeyPress(lobjArgs)
            Return lobjArgs.Handled
        End Function
    End Class

    ''' <summary>A form's tips are filed under the assembly that holds its class.</summary>
    Private Class TipForm
        Inherits Form
    End Class

    Public Sub New()
        Directory.CreateDirectory(mstrFolder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive delete also removes Tips.db, which the Using block in MakeTipDatabase has
        ' already closed.
        Directory.Delete(mstrFolder, True)
    End Sub

    ''' <summary>
    ''' The controller opens "&lt;start-up folder&gt;\&lt;name&gt;.db"; the start-up folder is the test
    ''' runner's, so the name climbs out of it to this test's folder.
    ''' </summary>
    Private Function MakeTipDatabase(ParamArray parrRows() As String) As String
        ' New=True makes the provider create the file, which the constructor's folder must already
        ' hold.
        Using lobjConnection As New SQLiteConnection("Data Source=" & Path.Combine(mstrFolder, "Tips.db") & ";New=True")
            lobjConnection.Open()
            Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
            ' The table and every INSERT are appended to one command text and run by a single
            ' ExecuteNonQuery. Each row argument is pasted in as raw SQL, so it must list all 17
            ' columns in this order, with strings quoted.
            lobjCommand.CommandText = "CREATE TABLE BalloonToolTip (ProjectName, FormName, ControlName, Title, TipText, IconType, " &
                "Style, Centered, Width, ForeColor, BackColor, Font, VisibleTime, DelayTime, PopupOnDemand, HelpChar, Exclude);"
            For Each lstrRow As String In parrRows
                lobjCommand.CommandText &= "INSERT INTO BalloonToolTip VALUES (" & lstrRow & ");"
            Next
            lobjCommand.ExecuteNonQuery()
        End Using
        ' The controller adds ".db" to the name, so the trailing "\Tips" lands on the Tips.db
        ' written above. The thirty "..\" steps are meant to rise above any start-up folder depth.
        Return String.Concat(Enumerable.Repeat("..\", 30)) & mstrFolder.TrimStart("/"c) & "\Tips"
    End Function

    <Fact>
    Public Sub HelpCharacterOpensTheTipOfARegisteredControl()
        Dim lstrName As String = MakeTipDatabase(
            "'Tests', 'frmTips', 'txtQty', 'Quantity', 'Lots of 50', 1, 1, 0, 200, 0, 16777215, 'Arial,9', 3000, 500, 1, '?', 0",
            "'Tests', 'frmTips', 'txtRate', 'Rate', 'Limit price', 1, 1, 0, 200, 0, 16777215, 'Arial,9', 3000, 500, 1, '?', 1",
            "'Tests', 'frmOther', 'txtCode', 'Code', 'Other form', 1, 1, 0, 200, 0, 16777215, 'Arial,9', 3000, 500, 1, '?', 0")
        Dim lobjController As New MyToolTipController(lstrName, "BalloonToolTip")

        ' txtQty is placed inside a Panel, so the '?' check below also covers a control nested in
        ' a container.
        Using lobjForm As New TipForm(), lobjQty As New TypedBox(), lobjRate As New TypedBox(), lobjCode As New TypedBox(), lobjPanel As New Panel()
            ' The form's Name must equal the FormName column, 'frmTips', for its rows to apply.
            lobjForm.Name = "frmTips"
            lobjQty.Name = "txtQty"
            lobjRate.Name = "txtRate"
            lobjCode.Name = "txtCode"
            lobjPanel.Controls.Add(lobjQty)
            lobjForm.Controls.AddRange(New Control() {lobjPanel, lobjRate, lobjCode})
            lobjForm.Show()
            lobjController.SetBalloonToolTip(lobjForm)

            ' Only the HelpChar column's '?' is consumed; an ordinary letter is typed as usual.
            Assert.False(lobjQty.TypeKey("a"c))
            Assert.True(lobjQty.TypeKey("?"c))
            ' Excluded, or listed for another form: the key is typed as usual.
            Assert.False(lobjRate.TypeKey("?"c))
            Assert.False(lobjCode.TypeKey("?"c))
            ' The call uses the event-handler signature with the box as sender, and it closes the
            ' tip opened by the '?' before the Using block disposes the controls.
            lobjController.DestroyPopupWindow(lobjQty, EventArgs.Empty)
        End Using
    End Sub

End Class
