''' <summary>
''' Gathers a recipient address text and a message body from the user and passes both to whatever
''' handles the Shared SetEmailParams event; the form sends nothing itself. Because the event is
''' Shared, handlers receive values raised from any instance.
''' </summary>
Public Class frmEmail
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


    End Sub

    Public Delegate Sub SetEmailParamsEventHandler(ByVal pstrToEmailID As String, ByVal pstrEmailBody As String)
    Public Shared Event SetEmailParams As SetEmailParamsEventHandler

#Region " Email Form Buttons Handlers "

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        ' Only a completely empty recipient box is refused; spaces or malformed addresses pass
        ' unchecked, and an empty body is allowed.
        If txtToEmail.Text = "" Then
            MessageBox.Show("Please enter recipient's email address(es)", mstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtToEmail.Select()
        Else
            ' The form stays open after raising the event.
            RaiseEvent SetEmailParams(txtToEmail.Text, txtBody.Text)
        End If
    End Sub

    Private Sub frmEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Focus starts on the recipient box.
        txtToEmail.Select()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

#End Region

End Class
