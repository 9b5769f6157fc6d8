' Adds or edits one user's bank account record through server calls. On load it fills the status
' list and asks the server for the bank list, keeping a map from each normalised bank name to its
' id. PopulateControls hands in an existing record; the id and row state it stores travel
' unchanged into the save request. Save checks the inputs in a fixed order, turns the status into
' a numeric code, looks up the bank id, and sends seven fields to the server. Once the request has
' been sent, the form closes whatever the result.
Option Strict Off
Option Explicit On 
Public Class frmAddEditUserBankDetails
#Region " Enums "

    '************************************************************************
    'Purpose    : Indexes for the fields in the UserBankDetailsDB
    '************************************************************************

    Enum UserBankDetails

        ''' <summary>
        ''' Ordinal positions run from 0 to 6, so Size ends up as 7, the number of fields.
        ''' </summary>
        Id
        BackOfficeId
        Status
        Account
        BankId
        BranchName
        ROWSTATE
        Size

    End Enum
#End Region

    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Keys are bank names trimmed and upper-cased; values are the bank ids from field 0 of each
    ''' server row.
    ''' </summary>
    Private mobjBanks As New Hashtable
    Private mstrRowState As String
    ''' <summary>
    ''' Stays empty unless PopulateControls supplies an id, and is always sent as UBId.
    ''' </summary>
    Private mstrId As String = ""
    ''' <summary>
    ''' Kept by PopulateControls so the selection can be made again at the end of Load, because the
    ''' combo lists are still empty if it runs before the form loads. Nothing means there is nothing
    ''' to select again.
    ''' </summary>
    Private mstrPendingStatus As String = Nothing
    Private mstrPendingBankName As String = Nothing

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmAddEditUserBankDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '********************************************************************************
        'Purpose : Form Load event of User Bank Details Form
        '**********************************************************************************
        Dim lstrResponse As String
        Dim lstrFields(1) As String
        Dim lstrValues(1) As String
        Me.AcceptButton = btnSave
        ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        cboAccountStatus.Items.Add(Constants.General.USER_BANKDETAILS_STATUS_Active)
        cboAccountStatus.Items.Add(Constants.General.USER_BANKDETAILS_STATUS_InActive)
        cboAccountStatus.Items.Add(Constants.General.USER_BANKDETAILS_STATUS_Suspended)
        Try
            lstrResponse = GetDataFromServer("ListBanks", lstrFields, lstrValues, False, Nothing, False, "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResponse)
        ' Row 0 is a header: field 0 is the success flag and field 2 is the number of bank rows
        ' that follow. A count of 3, for example, reads rows 1 to 3.
        If mobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            ' A blank first entry puts an empty choice at index 0, which Cancel resets to and Save
            ' rejects.
            cboBankName.Items.Add("")
            For intCounter As Integer = 1 To CInt(mobjRecordHelper.getField(0, 2))
                ' Names that match after trimming and upper-casing keep only the first id seen.
                ' The combo still shows the name as the server sent it.
                If Not mobjBanks.Contains(mobjRecordHelper.getField(intCounter, 1).Trim.ToUpper) Then
                    mobjBanks.Add(mobjRecordHelper.getField(intCounter, 1).Trim.ToUpper, mobjRecordHelper.getField(intCounter, 0))
                    Me.cboBankName.Items.Add(mobjRecordHelper.getField(intCounter, 1))
                End If
            Next
        Else
            Debug.WriteLine("Error while fetching BankValues from ListBank Servlet . ")
        End If
        If mstrPendingStatus IsNot Nothing Then cboAccountStatus.SelectedItem = mstrPendingStatus
        If mstrPendingBankName IsNot Nothing Then cboBankName.SelectedItem = mstrPendingBankName

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        '*****************************************************************************************************************
        'Purpose : Save button click event of AddEditUserBankDetailsForm
        'Parameters : ByVal sender As System.Object, ByVal e As System.EventArgs
        '***************************************************************************************************************
        Dim lstrFields(9) As String
        Dim lstrValues(9) As String
        Dim lstrResponse As String
        ' Checks run in this order and stop at the first failure; the form stays open and nothing
        ' is sent.
        If ctlBackOfficeId.SubUserBackOfficeId.Trim.Length = 0 Then
            MessageBox.Show("Please enter a User", "UserBankDetails", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf txtAccountName.Text.Trim.Length = 0 Then
            MessageBox.Show("Please enter an AccountNo for the user. ", "UserBankDetails", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf cboBankName.SelectedItem Is Nothing OrElse cboBankName.SelectedItem.ToString.Trim.Length = 0 Then
            MessageBox.Show("Please select a Bank ", "UserBankDetails", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf txtBranchName.Text.Trim.Length = 0 Then
            MessageBox.Show("Please enter a Branch Name for the Bank Specified.", "UserBankDetails", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf cboAccountStatus.SelectedItem Is Nothing Then
            MessageBox.Show("Please select an Account Status.", "UserBankDetails", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            lstrFields(0) = "UBId"
            lstrFields(1) = "USBackOfficeId"
            lstrFields(2) = "UBStatus"
            lstrFields(3) = "UBFIELD4"
            lstrFields(4) = "UBBnkId"
            lstrFields(5) = "UBFIELD3"
            lstrFields(6) = "UBROWSTATE"
            lstrValues(0) = mstrId
            lstrValues(1) = ctlBackOfficeId.SubUserBackOfficeId
            ' Active maps to 1, InActive to 2, and any other status, such as Suspended, to 3.
            ' Option Strict Off lets these integers be stored as strings and lets Trim be called
            ' late-bound on SelectedItem.
            If cboAccountStatus.SelectedItem.Trim.ToUpper = Constants.General.USER_BANKDETAILS_STATUS_Active Then
                lstrValues(2) = 1
            ElseIf cboAccountStatus.SelectedItem.Trim.ToUpper = Constants.General.USER_BANKDETAILS_STATUS_InActive Then
                lstrValues(2) = 2
            Else : lstrValues(2) = 3
            End If
            lstrValues(3) = txtAccountName.Text.Trim.ToUpper
            ' The selected name is normalised the same way as the keys built in Load, so a shown
            ' name of "Bank A " finds the key "BANK A".
            lstrValues(4) = mobjBanks.Item(cboBankName.SelectedItem.Trim.ToUpper)
            lstrValues(5) = txtBranchName.Text.Trim.ToUpper
            lstrValues(6) = mstrRowState
            Try
                lstrResponse = GetDataFromServer("EditUserBank", lstrFields, lstrValues, False, Nothing, False, "")
                mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResponse)
                ' Field 0 of row 0 is the result flag and field 1 is the server's message. That
                ' message is shown as an error or as information.
                If mobjRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                    MessageBox.Show(mobjRecordHelper.getField(0, 1), "UserBankDetails", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(mobjRecordHelper.getField(0, 1), "UserBankDetails", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                Debug.WriteLine(" Error while saving UserBankDetails ")
                MessageBox.Show(ex.Message, "UserBankDetails", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Reached after success, after a server failure and after an exception, so the form
            ' closes in every case once a save is attempted.
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        '********************************************************************************
        'Purpose : Click Event of the Cancel button,Closes the form.
        '**********************************************************************************
        Me.txtAccountName.Text = ""
        Me.txtBranchName.Text = ""
        ctlBackOfficeId.SetTxtBackOfficeId = ""
        ' Index 0 is the first status added, Active, while index 0 of the bank list is the blank
        ' entry.
        Me.cboAccountStatus.SelectedIndex = 0
        Me.cboBankName.SelectedIndex = 0
        Me.Close()

    End Sub

    Public Sub PopulateControls(ByVal pstrAccountName As String, ByVal pstrBranchName As String, ByVal pstrBackOfficeId As String, ByVal pstrAccountStatus As String, ByVal pstrBankName As String, ByVal pstrRowState As String, ByVal pstrId As String)
        '********************************************************************************
        'Purpose : Displays the selected bank details for editing
        '**********************************************************************************
        Me.txtAccountName.Text = pstrAccountName
        Me.txtBranchName.Text = pstrBranchName
        ctlBackOfficeId.SetTxtBackOfficeId = pstrBackOfficeId
        mstrRowState = pstrRowState
        mstrId = pstrId
        ' The status is upper-cased before it is matched against the list items. The selection is
        ' both stored as pending and set directly, so it takes effect whether this runs before or
        ' after Load.
        mstrPendingStatus = pstrAccountStatus.Trim.ToUpper
        mstrPendingBankName = pstrBankName
        Me.cboAccountStatus.SelectedItem = pstrAccountStatus.Trim.ToUpper
        Me.cboBankName.SelectedItem = pstrBankName
    End Sub
End Class
