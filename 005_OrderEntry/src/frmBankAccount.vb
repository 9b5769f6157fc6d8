' Lets a user look up, add or change a client's account number at a chosen bank by talking to the
' server through GetDataFromServer and parsing each reply with RecordHelper. On load the bank list
' is fetched into a hashtable, and the combo box is then filled from it with BankInfo items. The
' Find button hides this form behind a user search form, whose SelectionFinished event returns the
' chosen back office ID. The caption of btnAction holds the mode shared by all methods: ADD until
' the server returns an existing number or accepts a save, then EDIT. Field 0 of row 0 in every
' reply is compared with the success flag, and field 1 carries the server's message.
Imports RecordSplitter
Imports Constants

Partial Public Class frmBankAccount
#Region "Constants"
    ''' <summary>
    ''' These two captions are the form's mode values; AddEditBank upper-cases the caption before
    ''' comparing, so they must stay uppercase.
    ''' </summary>
    Private Const ADD_TEXT As String = "ADD"
    Private Const EDIT_TEXT As String = "EDIT"
#End Region
#Region "BankInfo Class"
    ''' <summary>
    ''' Combo box item: ToString returns the name, so the list shows bank names while the selected
    ''' item's ID is what gets sent to the server.
    ''' </summary>
    Private Class BankInfo
        Private mstrBankId As String
        Private mstrBankName As String

        Public Overrides Function ToString() As String
            Return (mstrBankName)
        End Function
        Public Property ID() As String
            Get
                Return mstrBankId
            End Get
            Set(ByVal Value As String)
                mstrBankId = Value
            End Set
        End Property
        Public Property Name() As String
            Get
                Return mstrBankName
            End Get
            Set(ByVal Value As String)
                mstrBankName = Value
            End Set
        End Property
        Public Sub New(ByVal pstrBankId As String, ByVal pstrBankName As String)
            mstrBankId = pstrBankId
            mstrBankName = pstrBankName
        End Sub
    End Class
#End Region
    'Variable used to store the banks
    Private mobjBankDetails As Hashtable
    ''' <summary>
    ''' Created on the first Find click, reused on later clicks and released in FormClosed.
    ''' </summary>
    Private mobjUserSearch As Search.frmUserSearch

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Gets all the banks from the server and store in hash table for binding purpose
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetBankDetails()
        ' Row 0 of the reply holds the flag, the message and the bank count; rows 1 to that count
        ' hold the banks, so a count of 3 reads rows 1, 2 and 3. A count of 0 leaves an empty
        ' table; a failure leaves mobjBankDetails as Nothing, and FillBankDetails then leaves the
        ' combo empty.
        Try
            Dim lobjRecordHelper As RecordHelper
            Dim lstrParameters(2), lstrServerResponse As String
            Dim lstrValues(2) As String
            Dim lintTotalCount, lintLoopCount, lintStartIndex As Integer

            lstrServerResponse = GetDataFromServer(Constants.UserBankBean.URL_LIST_BANK, lstrParameters, lstrValues, False, Nothing, False, "")

            lobjRecordHelper = New RecordHelper(lstrServerResponse)
            If lobjRecordHelper.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                lintTotalCount = CInt(lobjRecordHelper.getField(0, 2))
                mobjBankDetails = New Hashtable
                lintStartIndex = 1
                For lintLoopCount = lintStartIndex To lintTotalCount
                    ' Each row is (bank ID, bank name). Hashtable.Add throws on a repeated ID, and
                    ' the Catch reports it, so only the banks added before it are kept.
                    mobjBankDetails.Add(lobjRecordHelper.getField(lintLoopCount, 0), lobjRecordHelper.getField(lintLoopCount, 1))
                Next
            Else : MessageBox.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            Debug.WriteLine("Exception in BankAccount : GetBankDetails() > " & ex.Message)
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills all the bank details in the Combo Box
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillBankDetails()
        ' Items appear in the hashtable's enumeration order, not the order the server sent them,
        ' and the first one is selected.
        Dim lenumBankDetails As IDictionaryEnumerator

        cmbBanks.Items.Clear()
        If Not mobjBankDetails Is Nothing AndAlso mobjBankDetails.Count > 0 Then
            lenumBankDetails = mobjBankDetails.GetEnumerator
            Do While lenumBankDetails.MoveNext
                cmbBanks.Items.Add(New BankInfo(CStr(lenumBankDetails.Key), CStr(lenumBankDetails.Value)))
            Loop
            If cmbBanks.Items.Count > 0 Then
                cmbBanks.SelectedIndex = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Retrieves the bank account number
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetBankAccountNumber()
        ' On success, field 2 of row 0 is the stored number and the mode becomes EDIT; a server
        ' failure or an exception clears the number and returns to ADD.
        Dim lobjResponseRecord As RecordHelper
        Dim lstrParameters(4), strResponseRecord As String
        Dim lstrValues(4) As String
        Try
            lstrParameters(0) = UserBankBean.f_BnkId
            ' When the list is empty, SelectedItem is Nothing and this line throws. The Catch
            ' below reports it.
            lstrValues(0) = CType(cmbBanks.SelectedItem, BankInfo).ID
            lstrParameters(1) = UserBean.f_BackOfficeId
            lstrValues(1) = txtBackOfficeId.Text.Trim

            strResponseRecord = GetDataFromServer(Constants.UserBankBean.URL_PRE_EDIT_BANK, lstrParameters, lstrValues, False, Nothing, False, "")

            lobjResponseRecord = New RecordHelper(strResponseRecord)
            If lobjResponseRecord.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                txtBankAccountNumber.Text = lobjResponseRecord.getField(0, 2).Trim
                btnAction.Text = EDIT_TEXT
            Else
                MessageBox.Show(lobjResponseRecord.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                btnAction.Text = ADD_TEXT
                txtBankAccountNumber.Text = ""
            End If

        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            btnAction.Text = ADD_TEXT
            txtBankAccountNumber.Text = ""
        End Try
    End Sub
    ''' <summary>
    ''' Receives the user selected from the search screen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        ' The VB Collection is 1-based, so index 1 is the first chosen user; any further users are
        ' ignored.
        Dim lobjSearchedUsers As Collection = e.Users
        If lobjSearchedUsers.Count > 0 Then
            Dim lobjSearchedUser As Search.SearchedUser = lobjSearchedUsers(1)
            txtBackOfficeId.Text = lobjSearchedUser.BackOfficeId
        End If
        ' Clear the number and reset the mode because they belonged to the previously chosen client.
        txtBankAccountNumber.Text = ""
        btnAction.Text = ADD_TEXT
        ' Hides the search form rather than closing it so btnFind can show it again; this form,
        ' hidden by btnFind, is made visible again.
        sender.Hide()
        Me.Visible = True
    End Sub
    ''' <summary>
    ''' Enables all the controls in the form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EnableControls()
        ' Reverses DisableControls once a save attempt finishes.
        btnAction.Enabled = True
        txtBackOfficeId.ReadOnly = False
        txtBankAccountNumber.ReadOnly = False
        cmbBanks.Enabled = True
    End Sub
    ''' <summary>
    ''' Disables all the controls in the form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DisableControls()
        ' Locks input while a save is waiting on the server, so the values sent cannot be changed
        ' or sent twice.
        btnAction.Enabled = False
        txtBackOfficeId.ReadOnly = True
        txtBankAccountNumber.ReadOnly = True
        cmbBanks.Enabled = False
    End Sub
    ''' <summary>
    ''' Adds or edits the bank information
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddEditBank()
        ' Both modes post to the same edit URL with bank ID, back office ID and account number. An
        ' account number is required only in ADD mode, so in EDIT mode an empty number can be
        ' sent; a bank must be selected in either mode.
        Dim lstrBankParameters(5), lstrBankValues(5), lstrResponse As String
        Dim lobjRecordHelper As RecordHelper

        If btnAction.Text.Trim.ToUpper.Equals(ADD_TEXT) Then
            If txtBankAccountNumber.Text.Trim = "" Then
                MessageBox.Show("Enter the account number", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtBankAccountNumber.Focus()
                Exit Sub
            End If
        End If

        If cmbBanks.SelectedItem Is Nothing Then
            MessageBox.Show("Select a bank", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        lstrBankParameters(0) = UserBankBean.f_BnkId
        lstrBankValues(0) = CType(cmbBanks.SelectedItem, BankInfo).ID
        lstrBankParameters(1) = UserBean.f_BackOfficeId
        lstrBankValues(1) = txtBackOfficeId.Text.Trim
        lstrBankParameters(2) = UserBankBean.BankAccountNumber
        lstrBankValues(2) = txtBankAccountNumber.Text.Trim
        Try
            ' Placed inside the Try so the Finally block re-enables the controls even when the
            ' request or parsing throws.
            Call DisableControls()
            lstrResponse = GetDataFromServer(UserBankBean.URL_EDIT_BANK, lstrBankParameters, lstrBankValues, False, Nothing, False, "")
            lobjRecordHelper = New RecordHelper(lstrResponse)

            If lobjRecordHelper.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                ' A success reply may carry no message, in which case nothing is shown.
                If lobjRecordHelper.getField(0, 1).Trim.Length > 0 Then
                    MessageBox.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' After a successful save the record exists on the server, so the next click is
                ' treated as an edit.
                btnAction.Text = EDIT_TEXT
            Else
                MessageBox.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Call EnableControls()
        End Try
    End Sub

    Private Sub btnGetAccNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetAccNo.Click
        'getting the Bank account number for the selected user and bank
        Call GetBankAccountNumber()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' The handler is attached only when the search form is first created, so repeated Find
        ' clicks never attach it twice.
        If mobjUserSearch Is Nothing Then
            mobjUserSearch = New Search.frmUserSearch
            AddHandler mobjUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If
        mobjUserSearch.MultiSelect = False
        mobjUserSearch.Clear()
        ' When the global MDI flag is set, the search form is placed under this form's MDI parent
        ' so it opens in the same container.
        If gblnMDIChild Then mobjUserSearch.MdiParent = MyBase.MdiParent
        MyBase.Visible = False
        mobjUserSearch.Show()
    End Sub

    Private Sub btnAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAction.Click
        Call AddEditBank()
    End Sub

    ''' <summary>
    ''' GetBankDetails must run before FillBankDetails because it is what fills the hashtable the
    ''' combo box is built from.
    ''' </summary>
    Private Sub frmBankAccount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'getting the Banks from the server
        Call GetBankDetails()
        'filling the combo-box with the bank details
        Call FillBankDetails()
        btnAction.Text = ADD_TEXT
    End Sub

    ''' <summary>
    ''' Detaching the handler before closing stops the search form from calling back into this
    ''' closed form, and clearing the field lets it be garbage collected.
    ''' </summary>
    Private Sub frmBankAccount_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        If Not mobjUserSearch Is Nothing Then
            RemoveHandler mobjUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
            mobjUserSearch.Close()
            mobjUserSearch.Dispose()
            mobjUserSearch = Nothing
        End If
    End Sub

End Class
