Imports System.Reflection

Public Class SearchControlTests

    ' The module is Friend to its assembly, whose search control is missing; it is reached by name.
    Private Shared ReadOnly mobjModule As Type = Type.GetType("SearchControl.modGenericFunctions_, SearchControl", True)

    Private Shared Sub KeyUp(pobjCombo As ComboBox, penmKey As Keys)
        mobjModule.GetMethod("AutoCompleteCombo_KeyUp").Invoke(Nothing, New Object() {pobjCombo, New KeyEventArgs(penmKey)})
    End Sub

    <Fact>
    Public Sub ComboCompletesTheTypedTextAndSelectsOnLeave()
        Using lobjCombo As New ComboBox()
            lobjCombo.Items.AddRange(New Object() {"ACC", "ABCD", "INFY"})
            lobjCombo.Text = "AB"
            KeyUp(lobjCombo, Keys.B)
            Assert.Equal("ABCD", lobjCombo.Text)
            Assert.Equal(2, lobjCombo.SelectionStart)
            Assert.Equal(2, lobjCombo.SelectionLength)

            ' Backspace leaves the text alone so the suggested tail can be deleted.
            lobjCombo.Text = "in"
            KeyUp(lobjCombo, Keys.Back)
            Assert.Equal("in", lobjCombo.Text)

            mobjModule.GetMethod("AutoCompleteCombo_Leave").Invoke(Nothing, New Object() {lobjCombo})
            Assert.Equal(-1, lobjCombo.SelectedIndex)
            lobjCombo.Text = "INFY"
            mobjModule.GetMethod("AutoCompleteCombo_Leave").Invoke(Nothing, New Object() {lobjCombo})
            Assert.Equal(2, lobjCombo.SelectedIndex)
        End Using
    End Sub

End Class
