' Lets the user change their password: the three text boxes are checked in turn, then old, new and
' confirm values go to the server through GetDataFromServer, and the pipe-separated reply decides
' the outcome. The shared mstrResult string ("OK", "EXIT" or "CANCEL") carries the result between
' the click, activation and closing handlers. IsOpenAsDialog must be set before submitting or
' closing, since it adds a user flag to the request and makes closing without success ask whether
' to exit the application.
#Region "Namespace Importing"
Imports GUI
#End Region

#Region "frmChangePwd Class"
Public Class frmChangePwd
    Inherits GUI.cmpForm


#Region "Local Variable Declaration"

    Private mblnIsDialog As Boolean
    ''' <summary>
    ''' Shared, so callers can read the outcome after the form closes.
    ''' </summary>
    Public Shared mstrResult As String

#End Region

#Region "Constructor"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region

#Region "Public Property Set for IsDialog"
    Public WriteOnly Property IsOpenAsDialog() As Boolean
        Set(ByVal Value As Boolean)
            mblnIsDialog = Value
        End Set
    End Property
#End Region

#Region "ChangePassword for WebService call Button Click Event"
    ''' <summary>
    ''' ChangePassword for WebService call Button Click Event
    ''' </summary>
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        ' The key array and the value array are paired by index.
        Dim strSendPwd(5), strReceivedPwd(5) As String, strSoapResult, strResultArray() As String

        Cursor.Current = Cursors.WaitCursor


        ' Checks run in order and stop at the first failure, which focuses the offending box;
        ' lengths are measured after Trim, so blank input counts as empty.
        If txtOldPwd.Text.Trim.Length = 0 Then
            MessageBox.Show("Enter the Old Password", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            mstrResult = "CANCEL"
            txtOldPwd.Focus()
        ElseIf txtNewPwd.Text.Trim.Length = 0 Then
            MessageBox.Show("Enter the New Password and should be > 6 characters", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            mstrResult = "CANCEL"
            txtNewPwd.Focus()
        ElseIf txtConfirmPwd.Text.Trim.Length = 0 Then
            MessageBox.Show("Confirm the New Password", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            mstrResult = "CANCEL"
            txtConfirmPwd.Focus()
        ElseIf txtNewPwd.Text <> txtConfirmPwd.Text Then
            MessageBox.Show("New Password And Confirm Password Are Not Equal", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            mstrResult = "CANCEL"
            txtNewPwd.Clear()
            txtConfirmPwd.Clear()
            txtNewPwd.Focus()
            txtConfirmPwd.Focus()
        Else
            ' Keys fill slots 0 to 2; slot 3 gets the user flag key only in dialog mode, although
            ' value "1" is always placed at slot 3.
            strSendPwd(0) = Constants.ChangePassword.OLD_PASSWORD
            strSendPwd(1) = Constants.ChangePassword.NEW_PASSWORD
            strSendPwd(2) = Constants.ChangePassword.CONFIRM_PASSWORD
            If mblnIsDialog Then
                strSendPwd(3) = Constants.ChangePassword.USERFLAG
            End If
            strReceivedPwd(0) = txtOldPwd.Text.ToString
            strReceivedPwd(1) = txtNewPwd.Text.ToString
            strReceivedPwd(2) = txtConfirmPwd.Text.ToString
            strReceivedPwd(3) = "1"

            Try

                strSoapResult = GetDataFromServer(Constants.ChangePassword.SERVLET_NAME_PASSWORD, strSendPwd, strReceivedPwd, False, Nothing, False, "")
                ' Index 0 of the reply holds the status flag and index 1 the message shown on
                ' failure.
                strResultArray = strSoapResult.Split("|"c)

            Catch ex As Exception
                ' Both branches record CANCEL; only the non-dialog branch returns here, and the
                ' dialog branch reaches the Nothing check below instead.
                If Not mblnIsDialog Then
                    mstrResult = "CANCEL"
                    Call ExceptionHandler(Me.Text, "btnSubmit_Click", ex)
                    Return
                Else
                    mstrResult = "CANCEL"
                    Call ExceptionHandler(Me.Text, "btnSubmit_Click", ex)
                End If
            Finally
                Me.Cursor = Cursors.Default
            End Try

            ' Still Nothing when the call or the split threw, so nothing further is shown.
            If strResultArray Is Nothing Then
                Return
            End If

            If strResultArray(0) <> Constants.General.SUCCESS_FLAG Then
                MessageBox.Show(strResultArray(1).ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                mstrResult = "CANCEL"
                Return
            End If
            ' The trimmed new password becomes the session password in gstrPassword.
            gstrPassword = txtNewPwd.Text.Trim
            MessageBox.Show("Sucessfully changed the password.This password will Expire in 14 days.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            mstrResult = "OK"
            Cursor.Current = Cursors.Default
            Me.Close()

        End If


    End Sub
#End Region

#Region "Exit Button On Click Event"
    ''' <summary>
    ''' Exit Button On Click Event
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        mstrResult = "EXIT"
        Me.Close()
    End Sub
#End Region

#Region "Form Activated  Event"
    ''' <summary>
    ''' Form Activated  Event
    ''' </summary>
    Private Sub frmChangePwd_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Resets the result each time the form is activated, so an earlier CANCEL does not
        ' survive.
        mstrResult = "EXIT"
    End Sub
#End Region

#Region "Form Closing Event "
    ''' <summary>
    ''' Form Closing Event 
    ''' </summary>
    Private Sub frmChangePwd_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Any other value, such as CANCEL, cancels this close and becomes EXIT, so the next close
        ' attempt gets past this check.
        If mstrResult <> "EXIT" AndAlso mstrResult <> "OK" Then
            mstrResult = "EXIT"
            e.Cancel = True
            Return
        End If

        ' In dialog mode, closing without success asks for confirmation, and only a Yes lets the
        ' form close with a Cancel dialog result.
        If mblnIsDialog AndAlso mstrResult <> "OK" Then
            If MessageBox.Show("Are you sure you want to exit the Application?", gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                e.Cancel = True
                Return
            End If
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
    End Sub
#End Region

End Class
#End Region
