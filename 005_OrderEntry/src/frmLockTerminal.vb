' Locks the order-entry terminal until a password is entered, or, when TransactionPwdValidation is
' set, asks for the transaction password. In lock mode the entry is checked against gstrPassword
' on the client. In transaction mode it is sent to the server, and on success it is stored in
' gstrTransactionPwd. The Closing handler reads mblnCanCloseWindow to choose between DialogResult
' OK and a prompt to exit the application.
Imports CommonFun.Constants
Imports CommonFun.OrderHelper
Public Class frmLockTerminal
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Set to True only after a password is accepted or CloseExpilitly runs. While False, closing
    ''' in lock mode asks whether to exit.
    ''' </summary>
    Private mblnCanCloseWindow As Boolean
    Private mblnTrnsPwdValidation As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Set this before the form loads, because Load reads it to retitle the form and hide Cancel.
    ''' </summary>
    Public WriteOnly Property TransactionPwdValidation() As Boolean
        Set(ByVal value As Boolean)
            mblnTrnsPwdValidation = value
        End Set
    End Property

    Private Sub frmLockTerminal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If mblnTrnsPwdValidation Then
            Me.MyText = "Enter Transaction Password"
            btnCancel.Visible = False
        End If
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        ' A blank entry is rejected without calling the server. Otherwise the window closes only
        ' if CheckTransPassword accepted the password.
        If mblnTrnsPwdValidation Then
            If txtPassword.Text.Trim <> "" Then
                CheckTransPassword()

                If mblnCanCloseWindow Then
                    Me.Close()
                Else
                    txtPassword.Focus()
                End If
            Else
                MessageBox.Show("Please Enter the Correct Transaction Password", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPassword.Focus()
            End If
        Else
            If gstrPassword = txtPassword.Text.Trim Then
                mblnCanCloseWindow = True
                Me.Close()
            Else
                MessageBox.Show("Please Enter the Correct Password", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPassword.Focus()
            End If
        End If
    End Sub

    Private Sub CheckTransPassword()
        Dim ArrayOfVariableName(5) As String
        Dim ArrayOfVariableValue(5) As String
        Dim strResult As String

        ArrayOfVariableName(0) = "usertransactionpassword"
        ArrayOfVariableValue(0) = txtPassword.Text.Trim

        Try
            strResult = GetDataFromServer("ValidateTransactionPassword", ArrayOfVariableName, ArrayOfVariableValue, False, Nothing, False, "")
            ' The reply's first character is the status: "0" means accepted, and any other value
            ' shows the reply from its third character on as the error text.
            If strResult.Substring(0, 1) <> "0" Then
                MessageBox.Show(strResult.Substring(2), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                gstrTransactionPwd = txtPassword.Text.Trim
                mblnCanCloseWindow = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmLockTerminal_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' In transaction mode closing is never blocked here, and DialogResult is left unset.
        If mblnTrnsPwdValidation Then

        Else
            If Not mblnCanCloseWindow Then
                ' Yes hides the form, logs out with code 3 and returns Abort to the caller. No
                ' cancels the close and keeps the prompt open.
                If MessageBox.Show("Are You Sure You want to exit the Application", Me.Text, MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    e.Cancel = False
                    Me.Hide()
                    gfrmMDIMain.LogOut(3, "", False)
                    Me.DialogResult = DialogResult.Abort
                Else
                    e.Cancel = True
                    txtPassword.Focus()
                End If
            Else
                Me.DialogResult = DialogResult.OK
            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks the form closable and hides it without raising Closing, so no exit prompt appears.
    ''' </summary>
    Public Sub CloseExpilitly()
        mblnCanCloseWindow = True
        Me.Hide()
    End Sub
End Class
