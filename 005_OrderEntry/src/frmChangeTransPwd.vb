''' <summary>
''' Form that changes a transaction password by sending the old, new and confirm values to the
''' server. The submit handler checks the three text boxes in order, stops at the first problem and
''' focuses that box, then posts the values and reads back a pipe-delimited reply. The form closes
''' only after a success reply or when Exit is pressed.
''' </summary>
Public Class frmChangeTransPwd
    Inherits GUI.cmpForm

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Returns a message built from the box's Tag when the trimmed text is shorter than 6
    ''' characters, else Nothing. For example, "  abc  " trims to 3 and fails, while "abcdef"
    ''' passes.
    ''' </summary>
    Private Function ValidatePassword(ByRef ptxtControl As TextBox) As String
        Try
            ' To avoid the spaces
            If ptxtControl.Text.ToString().Trim = "" Or ptxtControl.Text.ToString().Trim.Length < 6 Then
                Return ptxtControl.Tag & " should be >  6 charaters "
            End If
            Return Nothing
        Catch objExcpG As Exception
            ExceptionHandler(Me.Text, "ValidatePassword", objExcpG)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Dim strOutput() As String
        Dim strRetVal As String

        ' Each array has six slots but only indices 0 to 2 are filled. Names and values pair by
        ' index.
        Dim strAllFrameNames(5) As String
        Dim strAllFrameValues(5) As String

        If txtOldPwd.Text.Trim.Length = 0 Then
            MessageBox.Show("Enter the Old Password", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtOldPwd.Focus()
            Exit Sub
        ElseIf ValidatePassword(txtNewPwd) IsNot Nothing Then
            MessageBox.Show("Enter the New Password and should be > 6 characters", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtNewPwd.Focus()
            Exit Sub
        ElseIf txtConfirmPwd.Text.Trim.Length = 0 Then
            MessageBox.Show("Confirm the New Password", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtConfirmPwd.Focus()
            Exit Sub
        End If

        ' The match compares the untrimmed text, the same values that are sent below.
        If txtNewPwd.Text <> txtConfirmPwd.Text Then
            MessageBox.Show("Confirm Password does not match with New Password", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        strAllFrameNames(0) = Constants.ChangePassword.OLD_PASSWORD
        strAllFrameNames(1) = Constants.ChangePassword.NEW_PASSWORD
        strAllFrameNames(2) = Constants.ChangePassword.CONFIRM_PASSWORD

        strAllFrameValues(0) = txtOldPwd.Text.ToString
        strAllFrameValues(1) = txtNewPwd.Text.ToString
        strAllFrameValues(2) = txtConfirmPwd.Text.ToString

        Try
            ' The reply is split on the pipe: field 0 is the status flag and field 1 the message.
            ' A reply such as "X|Wrong password" yields "X" and "Wrong password".
            strRetVal = GetDataFromServer(Constants.ChangePassword.SERVLET_NAME_TRANS_PASSWORD, strAllFrameNames, strAllFrameValues, False, Nothing, False, "")
            strOutput = strRetVal.Split("|"c)
        Catch objExcpG As Exception
            ExceptionHandler(Me.Text, "btnSubmit_Click", objExcpG)
            ' Leaving here stops the code below from reading strOutput, which is unassigned when
            ' the call or the split fails. The Finally block still resets the cursor.
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' Any flag other than SUCCESS_FLAG shows the server's second field as the error and keeps
        ' the form open for another try.
        If strOutput(0) <> Constants.General.SUCCESS_FLAG Then
            MessageBox.Show(strOutput(1).ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        MessageBox.Show("Sucessfully changed the password", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without sending anything to the server.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class
