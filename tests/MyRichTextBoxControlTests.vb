' Checks that ScrollToEnd moves the caret past the last character of a multi-line MyRichTextBox
' and leaves the selection colour black.
Imports MyRichTextBoxControl

Public Class MyRichTextBoxControlTests

    <Fact>
    Public Sub ScrollToEndPutsTheCaretAfterTheLastLineInBlack()
        Using lobjForm As New System.Windows.Forms.Form(), lobjBox As New MyRichTextBox()
            lobjForm.Controls.Add(lobjBox)
            lobjBox.Text = "first" & vbLf & "second" & vbLf & "third"
            lobjBox.SelectionStart = 0
            ' Red first, so the black check shows ScrollToEnd changed the colour.
            lobjBox.SelectionColor = Color.Red
            lobjBox.ScrollToEnd()
            Assert.Equal(lobjBox.Text.Length, lobjBox.SelectionStart)
            ' ToArgb compares only the colour value, since Color equality also compares names.
            Assert.Equal(Color.Black.ToArgb(), lobjBox.SelectionColor.ToArgb())
        End Using
    End Sub

End Class
