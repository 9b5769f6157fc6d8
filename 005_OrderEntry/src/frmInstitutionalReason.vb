''' <summary>
''' Lets the user pick one of four fixed reasons and reports its id to whoever handles the Reason
''' event, then closes the form. OK sends the selected id, from 1 to 4. Cancel sends 0 instead.
''' </summary>
Public Class frmInstitutionalReason

    Public Event Reason(ByVal pintReasonId As Integer)

    Private Sub frmInstitutionalReason_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.cboReason.Items.Add(New ComboBoxValues("Wrong Series", 1))
        Me.cboReason.Items.Add(New ComboBoxValues("Wrong Client", 2))
        Me.cboReason.Items.Add(New ComboBoxValues("Wrong Price", 3))
        Me.cboReason.Items.Add(New ComboBoxValues("Other", 4))
        ' Preselecting the first entry means OK normally finds a selection and skips the prompt.
        Me.cboReason.SelectedIndex = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.cboReason.SelectedItem IsNot Nothing Then
            RaiseEvent Reason(CType(CType(Me.cboReason.SelectedItem, ComboBoxValues).Id, Integer))
            Me.Close()
        Else
            MessageBox.Show("Please Select a Reason.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Zero matches none of the listed ids, so listeners can tell a cancel apart from a chosen
        ' reason.
        RaiseEvent Reason(0)
        Me.Close()
    End Sub
End Class
