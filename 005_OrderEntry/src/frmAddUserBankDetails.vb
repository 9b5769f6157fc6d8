' Collects a back-office ID, bank name, account number and branch ID and sends them to a server
' servlet. Save checks that every input is filled, then writes parameter names and values into two
' parallel form-level arrays, indexed by ParametersNames. It passes the arrays to
' GetDataFromServer and reads the reply through RecordHelper, whose first record carries a status
' code and a message.
Option Explicit On 
Imports RecordSplitter
Imports Constants
Partial Public Class frmAddUserBankDetails

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    ''' <summary>
    ''' Slot positions shared by both request arrays, so a name and its value always sit at the same
    ''' index; SIZE equals the four slots Save writes.
    ''' </summary>
    Public Enum ParametersNames
        UserBackOfficeID = 0
        BankName = 1
        Field1 = 2
        Field2 = 3
        SIZE = 4
    End Enum
    ''' <summary>
    ''' Each array has seven slots (0 to 6), but only slots 0 to 3 are written, and they are
    ''' overwritten on every save.
    ''' </summary>
    Dim mstrBankTransParameters(6) As String
    Dim mstrBankTransValues(6) As String

    ''' <summary>
    ''' Clears the three text boxes but leaves the bank combo's text as it is.
    ''' </summary>
    Public Function Clear_TextFields()
        Try
            txtBackOfficeID.Text = ""
            txtAccountNo.Text = ""
            txtBranchId.Text = ""
        Catch exp As Exception
            MessageBox.Show(exp.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strReceivedData As String
        Dim strAccountNo, strBankName, strBackOfficeId As String
        Try
            ' If any of the four inputs is blank, the same prompt is shown and no request is sent.
            If txtBackOfficeID.Text = "" OrElse cboBankName.Text = "" Then
                MessageBox.Show("Please Enter all the Fields", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf txtAccountNo.Text = "" Then
                MessageBox.Show("Please Enter all the Fields", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf txtBranchId.Text = "" Then
                MessageBox.Show("Please Enter all the Fields", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim recMain As RecordHelper
                If txtBackOfficeID.Text <> "" Then
                    strBackOfficeId = txtBackOfficeID.Text
                End If
                If cboBankName.Text <> "" Then
                    strBankName = cboBankName.Text.Trim
                End If
                If txtAccountNo.Text <> "" Then
                    strAccountNo = txtAccountNo.Text.Trim
                End If

                ' Account number travels as Field1 and branch ID as Field2.
                mstrBankTransParameters(ParametersNames.UserBackOfficeID) = UserConstants.PARAMUSERBACKOFFICEID
                mstrBankTransValues(ParametersNames.UserBackOfficeID) = strBackOfficeId
                mstrBankTransParameters(ParametersNames.BankName) = AddUserBankTransaction.f_BankName
                mstrBankTransValues(ParametersNames.BankName) = strBankName
                mstrBankTransParameters(ParametersNames.Field1) = AddUserBankTransaction.f_Field1
                mstrBankTransValues(ParametersNames.Field1) = strAccountNo
                mstrBankTransParameters(ParametersNames.Field2) = AddUserBankTransaction.f_Field2
                mstrBankTransValues(ParametersNames.Field2) = txtBranchId.Text.Trim

                ' Every path after this, including the Catch, sets the cursor back to Default
                ' before showing a message.
                Cursor = Cursors.WaitCursor
                strReceivedData = GetDataFromServer(AddUserBankTransaction.SERVLET_NAME_ADDUSERBANKDETAIL, mstrBankTransParameters, mstrBankTransValues, False, Nothing, False, "")

                recMain = New RecordHelper(strReceivedData)

                ' For example, status "1" gives 1 > 0, so the message shows and the inputs are
                ' cleared; status "0" shows the message and keeps the inputs. Non-numeric text
                ' throws and reaches the Catch.
                If (Convert.ToInt16(recMain.getField(0, 0)) > 0) Then
                    Cursor = Cursors.Default
                    MessageBox.Show(recMain.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Call Clear_TextFields()
                Else
                    Cursor = Cursors.Default
                    MessageBox.Show(recMain.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If


            End If
        Catch exp As Exception
            ' Restores the cursor so a failed request does not leave it stuck on wait.
            Cursor = Cursors.Default
            MessageBox.Show(exp.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmAddUserBankDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Adds this single bank option on each load of the form.
        cboBankName.Items.Add("UTI BANK")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Call Clear_TextFields()
    End Sub
End Class
