' Lets a user pick a role and change which users belong to it, keeping each change local until a
' save sends all of them to the server in one request. A name search fills lvwSelectedRoles with
' roles. Choosing a role loads its current users into lvwAssociatedUsers. Candidate users fill
' lvwSelectedUsers, either from a server search or from the separate user search form, which
' reports back through ReceiveSelectedUser. The add and remove handlers move items between the
' lists and record pending changes in two hashtables keyed by user ID, and the row state "Null"
' marks a user added in this session. Each server reply is parsed by RecordHelper: a nonzero field
' (0, 0) means failure, with the message in (0, 1) and the record count in (0, 2).
Imports Constants
Imports GUI

Public Class frmRoleUsers

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Parsed reply of the most recent server call; each request replaces it, and both the load and
    ''' the post-save reset set it to Nothing.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Role whose users are loaded, copied from the selected list item by btnFindUserForRole_Click;
    ''' SaveRolesAndUsers reads its ID and clears it afterwards.
    ''' </summary>
    Private mobjSearchedRole As SearchedRoles
    ''' <summary>
    ''' Pending additions keyed by user ID, with the ID also stored as the value. The add handlers
    ''' fill it, and the remove handlers drop entries for users added in this session.
    ''' </summary>
    Private mobjAddedUsersCollection As Hashtable
    ''' <summary>
    ''' Pending removals keyed by user ID, each holding a RemovedUsers object with the row state the
    ''' item had, so that a later re-add can restore that state instead of counting as a new
    ''' addition.
    ''' </summary>
    Private mobjRemovedUsersCollection As Hashtable
    ''' <summary>
    ''' One user search form is created for each instance of this form and reused on every
    ''' btnAddAUser click; its SelectionFinished event is wired to ReceiveSelectedUser.
    ''' </summary>
    Private mobjfrmSearchUsers As Search.frmUserSearch
    ''' <summary>
    ''' InitializeComponentCustom runs after InitializeComponent because it hands Me.Controls to the
    ''' key mapping utility, and those controls exist only once the designer code has built them; it
    ''' also creates the search form and hooks its event.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

        InitializeComponentCustom()
    End Sub

#End Region

    Private Sub InitializeComponentCustom()
        'Initialise Search Form
        mobjfrmSearchUsers = New Search.frmUserSearch
        AddHandler mobjfrmSearchUsers.SelectionFinished, AddressOf ReceiveSelectedUser
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)

    End Sub

    ''' <summary>
    ''' Clicking another role while users are listed offers to save, since the pending hashtables
    ''' belong to the role loaded last. Yes saves through SaveRolesAndUsers, which resets the
    ''' hashtables itself. No discards the list and the hashtables. With an empty list only the
    ''' filter text is cleared.
    ''' </summary>
    Private Sub lvwSelectedRoles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwSelectedRoles.Click
        If lvwAssociatedUsers.Items.Count > 0 Then
            If MessageBox.Show("Selecting A New Role Will Clear The Previous Changes,Do You Want To Save Changes", "frmRoleUsers", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                SaveRolesAndUsers()
                lvwAssociatedUsers.Items.Clear()
            Else
                txtSearchUserForSelectedRole.Clear()
                lvwAssociatedUsers.Items.Clear()
                mobjAddedUsersCollection = New Hashtable
                mobjRemovedUsersCollection = New Hashtable
            End If
        Else
            txtSearchUserForSelectedRole.Clear()
        End If
    End Sub

    Private Sub frmRoleUsers_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If lvwAssociatedUsers.Enabled = True Then
        End If
    End Sub


    ''' <summary>
    ''' SaveRolesAndUsers shows its own errors inside its Try; this handler adds the wait cursor
    ''' around the call.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            SaveRolesAndUsers()
        Catch exp As Exception
            MessageBox.Show(exp.Message, "RoleUsers", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Cursor.Current = Cursors.WaitCursor
        ' Pending changes are dropped here by starting both collections empty.
        mobjAddedUsersCollection = New Hashtable
        mobjRemovedUsersCollection = New Hashtable
        ' Clearing the list leaves the role selection and mobjSearchedRole as they were;
        ' btnFindUserForRole_Click fetches the stored users again.
        lvwAssociatedUsers.Items.Clear()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Removes every item in lvwAssociatedUsers after confirmation, using the same bookkeeping as
    ''' btnRemove_Click for each item. Save and Cancel are enabled even when the user then answers
    ''' No.
    ''' </summary>
    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        Cursor.Current = Cursors.WaitCursor
        If btnSave.Enabled = False Then btnSave.Enabled = True
        If btnCancel.Enabled = False Then btnCancel.Enabled = True
        Try
            If MessageBox.Show("Do You Want To Remove All The Users ", "frmRoleUsers", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim lobjListAssociatedUsers As AssociatedUsersForSelectedRole
                Dim lobjRemovedUsers As RemovedUsers
                For Each lobjListitem As ListViewItem In lvwAssociatedUsers.Items
                    lobjListAssociatedUsers = CType(lobjListitem, AssociatedUsersForSelectedRole)
                    ' RemovedUsers copies the user ID, name and row state from the list item; the
                    ' row state decides which hashtable the change lands in.
                    lobjRemovedUsers = New RemovedUsers(lobjListAssociatedUsers.AssociatedUserId, lobjListAssociatedUsers.AssociatedUserName, lobjListAssociatedUsers.AssociatedRowState)
                    If mobjRemovedUsersCollection.Count > 0 Then
                        If lobjRemovedUsers.RemovedRowState <> "Null" Then
                            If Not mobjRemovedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                                mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                            Else
                                If mobjRemovedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                                    mobjRemovedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                                    mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                                End If
                                If mobjAddedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                                    mobjAddedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                                    mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                                End If
                            End If
                        End If
                    End If
                    ' This step fixes the final bookkeeping for the item. A "Null" row state means
                    ' the user was added in this session and never stored, so dropping the pending
                    ' addition is enough. Any other row state came from the server, so the user
                    ' goes into the removed hashtable, replacing any earlier entry.
                    ' Hashtable.Remove does nothing when the key is missing, which lets the Add
                    ' follow without a check.
                    If lobjRemovedUsers.RemovedRowState = "Null" Then
                        If mobjAddedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                            mobjAddedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                        End If
                    Else
                        mobjRemovedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                        mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                    End If
                    ' The item leaves the list only after its change is recorded, so
                    ' SaveRolesAndUsers no longer finds it among the items it scans for additions.
                    lobjListitem.Remove()
                Next lobjListitem
            End If
        Catch exp As Exception
            MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses the same bookkeeping as btnRemoveAll_Click, but only for the selected items. Example:
    ''' user U was loaded from the server with row state S and is selected; U goes into the removed
    ''' hashtable with state S and leaves the list, and a save sends U in roledeleteusers. A user
    ''' added earlier in this session has state "Null", so it only leaves the added hashtable and
    ''' the save sends nothing for it.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Cursor.Current = Cursors.WaitCursor
        If btnSave.Enabled = False Then btnSave.Enabled = True
        If btnCancel.Enabled = False Then btnCancel.Enabled = True
        Try
            If lvwAssociatedUsers.SelectedItems.Count > 0 Then
                Dim lobjListAssociatedUsers As AssociatedUsersForSelectedRole
                Dim lobjRemovedUsers As RemovedUsers
                For Each lobjListitem As ListViewItem In lvwAssociatedUsers.SelectedItems
                    lobjListAssociatedUsers = CType(lobjListitem, AssociatedUsersForSelectedRole)
                    lobjRemovedUsers = New RemovedUsers(lobjListAssociatedUsers.AssociatedUserId, lobjListAssociatedUsers.AssociatedUserName, lobjListAssociatedUsers.AssociatedRowState)
                    ' This block runs only when earlier removals are pending; the step after it
                    ' applies in every case.
                    If mobjRemovedUsersCollection.Count > 0 Then
                        If lobjRemovedUsers.RemovedRowState <> "Null" Then
                            If Not mobjRemovedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                                mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                            Else
                                If mobjRemovedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                                    mobjRemovedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                                    mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                                End If
                                If mobjAddedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                                    mobjAddedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                                    mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                                End If
                            End If
                        End If
                    End If
                    If lobjRemovedUsers.RemovedRowState = "Null" Then
                        If mobjAddedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                            mobjAddedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                        End If
                    Else
                        mobjRemovedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                        mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                    End If
                    lobjListitem.Remove()
                Next lobjListitem
            Else
                MessageBox.Show("Please Choose An User To Remove", "frmRoleUsers", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Catch exp As Exception
            MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Moves the selected candidates into lvwAssociatedUsers, skipping any user already listed
    ''' there.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Cursor.Current = Cursors.WaitCursor
        If btnSave.Enabled = False Then btnSave.Enabled = True
        If btnCancel.Enabled = False Then btnCancel.Enabled = True
        Try
            If lvwSelectedUsers.SelectedItems.Count > 0 Then
                Dim lobjRemovedUsers As RemovedUsers
                Dim lobjSearchedUsers As SearchedUsers
                Dim lstrSearchedUserId As String
                Dim lobjSelectedUser As AssociatedUsersForSelectedRole
                For Each lobjListitem As ListViewItem In lvwSelectedUsers.SelectedItems
                    lobjSearchedUsers = CType(lobjListitem, SearchedUsers)
                    lstrSearchedUserId = lobjSearchedUsers.SearchedUserId
                    'Checks whether the user already present in the search box
                    If CheckUserAssociatedAlreadyOrNot(lstrSearchedUserId) = False Then
                        ' Checks for deleted entry for the user and if present adds the user and replaces rowstate with removed rowstate and no need to check for permission as in mobjaddeduserscollection.
                        If mobjRemovedUsersCollection.ContainsKey(lstrSearchedUserId) Then
                            ' A user removed earlier in this session is restored with the row
                            ' state it had, and its removal entry is dropped, so the two changes
                            ' cancel out. Example: U is loaded with state S, removed, then added
                            ' back; the item returns with state S, the removed hashtable no longer
                            ' holds U, and a save sends U in neither list. AssociatedID becomes
                            ' "Null" because RemovedUsers does not keep it.
                            lobjRemovedUsers = CType(mobjRemovedUsersCollection.Item(lstrSearchedUserId), RemovedUsers)
                            lobjSelectedUser = New AssociatedUsersForSelectedRole("Null", lobjRemovedUsers.RemovedUserID, lobjRemovedUsers.RemovedUserName, lobjRemovedUsers.RemovedRowState)
                            lvwAssociatedUsers.Items.Add(lobjSelectedUser)
                            mobjRemovedUsersCollection.Remove(lstrSearchedUserId)
                        Else
                            ' A user not removed earlier becomes a new item with row state "Null",
                            ' which is how SaveRolesAndUsers recognises additions. The hashtable
                            ' entry is replaced when the ID is already present, so the same ID
                            ' never causes a duplicate-key Add.
                            Dim lobjAssociatedUsersForSelectedRole As New AssociatedUsersForSelectedRole("Null", lobjSearchedUsers.SearchedUserId, lobjSearchedUsers.SearchedUserName, "Null")
                            lvwAssociatedUsers.Items.Add(lobjAssociatedUsersForSelectedRole)
                            If mobjAddedUsersCollection.ContainsKey(lobjSearchedUsers.SearchedUserId) Then
                                mobjAddedUsersCollection.Remove(lobjSearchedUsers.SearchedUserId)
                                mobjAddedUsersCollection.Add(lobjSearchedUsers.SearchedUserId, lobjSearchedUsers.SearchedUserId)
                            Else
                                mobjAddedUsersCollection.Add(lobjSearchedUsers.SearchedUserId, lobjSearchedUsers.SearchedUserId)
                            End If
                        End If
                    End If
                Next lobjListitem
            Else
                MessageBox.Show("Please Choose An User To Add", "frmRoleUsers", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Catch exp As Exception
            MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds every candidate in lvwSelectedUsers after confirmation, with the same steps per user as
    ''' btnAdd_Click. Answering No shows the "choose a user" message, because that Else belongs to
    ''' the confirmation.
    ''' </summary>
    Private Sub btnAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAll.Click
        Cursor.Current = Cursors.WaitCursor
        If btnSave.Enabled = False Then btnSave.Enabled = True
        If btnCancel.Enabled = False Then btnCancel.Enabled = True
        Try
            If MessageBox.Show("Do You Want To Add All The Users ", "frmRoleUsers", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim lobjRemovedUsers As RemovedUsers
                Dim lobjSearchedUsers As SearchedUsers
                Dim lstrSearchedUserId As String
                Dim lobjSelectedUser As AssociatedUsersForSelectedRole
                For Each lobjListitem As ListViewItem In lvwSelectedUsers.Items
                    lobjSearchedUsers = CType(lobjListitem, SearchedUsers)
                    lstrSearchedUserId = lobjSearchedUsers.SearchedUserId
                    'Checks whether the user already present in the search box
                    If CheckUserAssociatedAlreadyOrNot(lstrSearchedUserId) = False Then
                        ' Checks for deleted entry for the user and if present adds the user and replaces rowstate with removed rowstate and no need to check for permission as in mobjaddeduserscollection.
                        If mobjRemovedUsersCollection.ContainsKey(lstrSearchedUserId) Then
                            lobjRemovedUsers = CType(mobjRemovedUsersCollection.Item(lstrSearchedUserId), RemovedUsers)
                            lobjSelectedUser = New AssociatedUsersForSelectedRole("Null", lobjRemovedUsers.RemovedUserID, lobjRemovedUsers.RemovedUserName, lobjRemovedUsers.RemovedRowState)
                            lvwAssociatedUsers.Items.Add(lobjSelectedUser)
                            mobjRemovedUsersCollection.Remove(lstrSearchedUserId)
                        Else
                            ' Candidates already in lvwAssociatedUsers were skipped above, so each
                            ' new item here gets row state "Null" and an entry in the added
                            ' hashtable.
                            Dim lobjAssociatedUsersForSelectedRole As New AssociatedUsersForSelectedRole("Null", lobjSearchedUsers.SearchedUserId, lobjSearchedUsers.SearchedUserName, "Null")
                            lvwAssociatedUsers.Items.Add(lobjAssociatedUsersForSelectedRole)
                            If mobjAddedUsersCollection.ContainsKey(lobjSearchedUsers.SearchedUserId) Then
                                mobjAddedUsersCollection.Remove(lobjSearchedUsers.SearchedUserId)
                                mobjAddedUsersCollection.Add(lobjSearchedUsers.SearchedUserId, lobjSearchedUsers.SearchedUserId)
                            Else
                                mobjAddedUsersCollection.Add(lobjSearchedUsers.SearchedUserId, lobjSearchedUsers.SearchedUserId)
                            End If
                        End If
                    End If
                Next lobjListitem
            Else
                MessageBox.Show("Please Choose An User To Add", "frmRoleUsers", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Catch exp As Exception
            MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Hides this form and shows the shared user search form with multiple selection;
    ''' ReceiveSelectedUser makes this form visible again when the search reports its selection. The
    ''' MDI parent is copied only when the global gblnMDIChild flag is set.
    ''' </summary>
    Private Sub btnAddAUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAUser.Click
        Cursor.Current = Cursors.WaitCursor
        EnableAddUserButtons()
        btnCancel.Enabled = True
        Me.Visible = False
        mobjfrmSearchUsers.MultiSelect = True
        mobjfrmSearchUsers.Show()
        If gblnMDIChild Then mobjfrmSearchUsers.MdiParent = Me.MdiParent
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Searches users on the server by the chosen column and fills lvwSelectedUsers with the
    ''' matches as candidates to add. The three radio buttons map to the column names
    ''' userbackofficeId, userloginid and userfirstname.
    ''' </summary>
    Private Sub btnSearchUsersForEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUsersForEdit.Click
        Cursor.Current = Cursors.WaitCursor
        ' Each array has four slots (upper bound 3). Only slot 0 is filled, pairing the column
        ' name in larrResult with the search text in larrName; the other slots stay Nothing.
        Dim larrResult(3), larrName(3) As String
        EnableAddUserButtons()
        mobjRecordHelper = Nothing
        ' Both change collections are created here when missing, and afresh in
        ' btnFindUserForRole_Click. The add and remove handlers work on them.
        If mobjAddedUsersCollection Is Nothing Then mobjAddedUsersCollection = New Hashtable
        If mobjRemovedUsersCollection Is Nothing Then mobjRemovedUsersCollection = New Hashtable
        Try
            Dim lstrSelectedUserName As String = Trim(txtSearchUsersForEdit.Text)
            ' The text is trimmed first, so input made only of spaces is rejected as empty.
            If lstrSelectedUserName = "" Then
                MessageBox.Show("Please Enter  A Valid String To Search Users", "frmRoleUsers", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtSearchUsersForEdit.Clear()
                txtSearchUsersForEdit.Focus()
                Exit Sub
            End If
            If radUserBackOfficeId.Checked = False AndAlso radUserLoginID.Checked = False AndAlso radUserFirstName.Checked = False Then
                MessageBox.Show("Please Select A Pattern To Search Users", "frmRoleUsers", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Dim lstrSearchByColumnName As String
                If radUserBackOfficeId.Checked Then
                    lstrSearchByColumnName = "userbackofficeId"
                ElseIf radUserLoginID.Checked Then
                    lstrSearchByColumnName = "userloginid"
                Else
                    lstrSearchByColumnName = "userfirstname"
                End If
                larrResult(0) = lstrSearchByColumnName
                larrName(0) = lstrSelectedUserName

                ' The candidate list is cleared before the request, so a failed or empty search
                ' leaves it empty, and users received from the search form are dropped as well.
                lvwSelectedUsers.Items.Clear()
                Dim lstrMessageToServer As String = GetDataFromServer(Constants.UserRoleBean.SERVLET_GET_SEARCH_USERS, larrResult, larrName, False, Nothing, False, "")
                mobjRecordHelper = New RecordSplitter.RecordHelper(lstrMessageToServer)
                If mobjRecordHelper.getField(0, 0) <> 0 Then
                    MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, "frmRoleUsers", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' The count arrives as text and goes through Convert.ToInt16, so a value above
                    ' 32767 throws OverflowException and ends in the Catch.
                    Dim lintFetchCount As Int32 = Convert.ToInt16(mobjRecordHelper.getField(0, 2).ToString)
                    If lintFetchCount > 0 Then
                        Dim lintCount As Int32
                        For lintCount = 0 To lintFetchCount - 1
                            ' Example: with a count of 2, the IDs come from getField(1, 0) and
                            ' getField(1, 1) and the names from getField(2, 0) and getField(2, 1).
                            Dim lobjSearchedUsers As New SearchedUsers(mobjRecordHelper.getField(1, lintCount), mobjRecordHelper.getField(2, lintCount))
                            lvwSelectedUsers.Items.Add(lobjSearchedUsers)
                        Next
                        EnableAddUserButtons()
                    Else
                        MessageBox.Show("No User starting With  " & lstrSelectedUserName & " Is Found For the Search Pattern " & lstrSearchByColumnName.ToUpper, "frmRoleUsers", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        Catch exp As Exception
            MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets up three detail lists, each with one column as wide as the list.
    ''' </summary>
    Private Sub frmRoleUsers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With lvwSelectedRoles
            .Columns.Add("SEARCHED ROLES", lvwSelectedRoles.Width, HorizontalAlignment.Center)
            .View = View.Details
            .MultiSelect = False
        End With

        With lvwAssociatedUsers
            .Columns.Add("USERS ASSOCIATED", lvwAssociatedUsers.Width, HorizontalAlignment.Center)
            .View = View.Details
            ' lvwAssociatedUsers starts disabled, which also keeps the add buttons off because
            ' EnableAddUserButtons checks it; only btnFindUserForRole_Click enables it.
            .Enabled = False
        End With

        With lvwSelectedUsers
            .Columns.Add("SEARCHED USERS", lvwSelectedUsers.Width, HorizontalAlignment.Center)
            .View = View.Details
        End With

        Me.grpSelectUser.Enabled = False
        Me.btnSave.Enabled = False
        Me.btnCancel.Enabled = False
        DisableAddButtons()
        DisableRemoveButtons()
        Me.btnFindUserForRole.Enabled = False
        Me.txtSearchUserForSelectedRole.Enabled = False
        ' The hashtables start as Nothing; btnSearchUsersForEdit_Click or btnFindUserForRole_Click
        ' creates them before the add and remove handlers read them.
        mobjAddedUsersCollection = Nothing
        mobjRemovedUsersCollection = Nothing
        mobjRecordHelper = Nothing
    End Sub

    ''' <summary>
    ''' Searches roles by name and lists them in lvwSelectedRoles; the trimmed name is sent even
    ''' when it is empty. The associated users list is cleared, but the pending hashtables are left
    ''' as they are.
    ''' </summary>
    Private Sub btnFindRoles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindRoles.Click
        Cursor.Current = Cursors.WaitCursor
        Me.grpSelectUser.Enabled = True
        EnableRemoveButtons()
        lvwSelectedRoles.Items.Clear()
        lvwAssociatedUsers.Items.Clear()
        ' Three slots each; only slot 0 is used, for the name/value pair "rolename" and the search
        ' text.
        Dim VarArray1(2) As String
        Dim VarArray2(2) As String

        mobjRecordHelper = Nothing
        Try
            Dim lstrSelectedRoleName As String = Trim(txtFindRoles.Text)

            lvwSelectedRoles.Items.Clear()
            VarArray1(0) = "rolename"
            VarArray2(0) = lstrSelectedRoleName

            Dim StrMessageToBeReceived As String = GetDataFromServer(Constants.UserRoleBean.SERVLET_GET_SEARCH_ROLES, VarArray1, VarArray2, False, Nothing, False, "")

            mobjRecordHelper = New RecordSplitter.RecordHelper(StrMessageToBeReceived)


            If mobjRecordHelper.getField(0, 0) <> 0 Then

                MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                ' Each role ID is read from getField(1, i) and each role name from getField(2, i).
                ' A count of zero leaves the list empty and shows no message.
                Dim lintFetchCount As Int32 = Convert.ToInt16(mobjRecordHelper.getField(0, 2).ToString)
                For i As Int32 = 0 To lintFetchCount - 1
                    Dim lobjSearchedRole As New SearchedRoles(mobjRecordHelper.getField(1, i), mobjRecordHelper.getField(2, i))
                    lvwSelectedRoles.Items.Add(lobjSearchedRole)
                Next

                ' The search for users of a role is enabled only after a successful reply.
                txtSearchUserForSelectedRole.Enabled = True
                btnFindUserForRole.Enabled = True
            End If
        Catch exp As Exception
            MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Double-clicking a role loads its users, the same as pressing the find button.
    ''' </summary>
    Private Sub lvwSelectedRoles_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwSelectedRoles.DoubleClick
        btnFindUserForRole.PerformClick()
    End Sub
    ''' <summary>
    ''' Loads the users currently linked to the selected role into lvwAssociatedUsers, optionally
    ''' filtered by the text box and radio button. It enables the associated list, Save and Cancel,
    ''' and recreates both hashtables, so pending changes for any earlier role are discarded without
    ''' asking.
    ''' </summary>
    Private Sub btnFindUserForRole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUserForRole.Click
        Cursor.Current = Cursors.WaitCursor
        ' The add buttons follow the list's Enabled state at this moment, which is the state
        ' before the next line enables the list.
        EnableAddUserButtons()
        lvwAssociatedUsers.Enabled = True
        btnSave.Enabled = True
        btnCancel.Enabled = True
        Dim VarArray1(4) As String
        Dim VarArray2(4) As String
        mobjRecordHelper = Nothing
        mobjRemovedUsersCollection = Nothing
        mobjAddedUsersCollection = Nothing
        mobjRemovedUsersCollection = New Hashtable
        mobjAddedUsersCollection = New Hashtable
        Try
            Dim lobjSearchedRole As SearchedRoles

            Dim lstrRoleId, lstrSelectedRoleName As String
            ' lvwSelectedRoles has MultiSelect off, so this loop runs at most once; it copies the
            ' role into mobjSearchedRole for the later save.
            For Each lobjListitem As ListViewItem In lvwSelectedRoles.SelectedItems
                lobjSearchedRole = CType(lobjListitem, SearchedRoles)
                lstrRoleId = lobjSearchedRole.SearchedRoleId.ToString
                mobjSearchedRole = New SearchedRoles(lobjSearchedRole.SearchedRoleId, lobjSearchedRole.SearchedRoleName)
            Next
            lstrSelectedRoleName = Trim(txtSearchUserForSelectedRole.Text)

            If lvwSelectedRoles.SelectedItems.Count < 1 Then
                MessageBox.Show("Please Select A Role", "frmRoleUsers", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If radBackOfficeID.Checked = True Or radLoginID.Checked = True Or radFirstName.Checked = True Then
                If lstrSelectedRoleName = "" AndAlso lstrRoleId Is Nothing Then
                    MessageBox.Show("Enter something in textbox", "frmRoleUsers", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            Dim lstrRadioButtonChecked As String

            ' With no radio button checked, the filter column falls back to userfirstname.
            If radBackOfficeID.Checked Then
                lstrRadioButtonChecked = "userbackofficeId"
            ElseIf radLoginID.Checked Then
                lstrRadioButtonChecked = "userloginid"
            Else
                lstrRadioButtonChecked = "userfirstname"
            End If
            lvwAssociatedUsers.Items.Clear()
            ' Sends the role ID under "ROID" and the filter text under the chosen column name.
            VarArray1(0) = "ROID"
            VarArray2(0) = lstrRoleId
            VarArray1(1) = lstrRadioButtonChecked
            If Not IsNothing(lstrSelectedRoleName) Then
                VarArray2(1) = lstrSelectedRoleName
            Else
                VarArray2(1) = ""
            End If

            Dim StrMessageReceived As String = GetDataFromServer(Constants.UserRoleBean.SERVLET_VIEW_USERROLES, VarArray1, VarArray2, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(StrMessageReceived)
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, "frmRoleUsers", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Here the first getField argument runs from 1 to the count, and the second picks
                ' four values in order: AssociatedID, user ID, user name and row state. Example:
                ' with a count of 2, the items are built from getField(1, 0..3) and getField(2,
                ' 0..3).
                Dim intCount As Int32 = Convert.ToInt16(mobjRecordHelper.getField(0, 2).ToString)
                If intCount > 0 Then
                    Dim lintIndexCount As Int32
                    For lintIndexCount = 1 To intCount
                        Dim lobjAssociatedUsersForSelectedRole As New AssociatedUsersForSelectedRole(mobjRecordHelper.getField(lintIndexCount, 0), mobjRecordHelper.getField(lintIndexCount, 1), mobjRecordHelper.getField(lintIndexCount, 2), mobjRecordHelper.getField(lintIndexCount, 3))
                        lvwAssociatedUsers.Items.Add(lobjAssociatedUsersForSelectedRole)
                    Next
                    ' The remove buttons are enabled here only when the role has users.
                    btnRemove.Enabled = True
                    btnRemoveAll.Enabled = True
                Else
                    MessageBox.Show(" No User Is Available For  " & lobjSearchedRole.SearchedRoleName & " Starting With  " & lstrSelectedRoleName & " Using " & lstrRadioButtonChecked.ToUpper)
                End If
            End If
        Catch exp As Exception
            MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns on Add and Add All only while lvwAssociatedUsers is enabled, so adding is blocked
    ''' until a role's users have been loaded. Like the helpers below, it is declared as a Function
    ''' but sets no return value, and its callers ignore the result.
    ''' </summary>
    Function EnableAddUserButtons()
        If lvwAssociatedUsers.Enabled = True Then
            btnAdd.Enabled = True
            btnAddAll.Enabled = True
        End If
    End Function

    ''' <summary>
    ''' The load handler calls this so that adding starts disabled.
    ''' </summary>
    Function DisableAddButtons()
        btnAdd.Enabled = False
        btnAddAll.Enabled = False
    End Function

    ''' <summary>
    ''' Called when roles are searched, before any users are listed.
    ''' </summary>
    Function EnableRemoveButtons()
        btnRemove.Enabled = True
        btnRemoveAll.Enabled = True
    End Function

    Function DisableRemoveButtons()
        btnRemove.Enabled = False
        btnRemoveAll.Enabled = False
    End Function
    ''' <summary>
    ''' Returns True as soon as lvwSelectedUsers holds an item with this user ID. When nothing
    ''' matches, the loop ends and the Boolean function returns its default of False.
    ''' </summary>
    Function CheckGenericUserExistsOrNot(ByVal pstrUserID As String) As Boolean
        Dim lobjListitem As New ListViewItem
        Dim lobjsearchedUsrs As SearchedUsers
        For Each lobjListitem In lvwSelectedUsers.Items
            lobjsearchedUsrs = CType(lobjListitem, SearchedUsers)
            If lobjsearchedUsrs.SearchedUserId = pstrUserID Then
                Return True
            End If
        Next
    End Function
    ''' <summary>
    ''' Handles SelectionFinished from the user search form. Each returned user becomes a candidate
    ''' in lvwSelectedUsers, shown as first and last name joined by a space, unless that ID is
    ''' already listed. Example: if users 7 and 9 return and 7 is already a candidate, only 9 is
    ''' added.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        If Not e Is Nothing AndAlso Not e.Users Is Nothing Then
            Dim suser As Search.SearchedUser
            Dim col As Collection = e.Users

            Dim lobjEnumerator As IEnumerator = col.GetEnumerator
            If col.Count > 0 Then
                While lobjEnumerator.MoveNext

                    suser = CType(lobjEnumerator.Current, Search.SearchedUser)

                    Dim lobjSearchedUsers As New SearchedUsers(suser.Id, suser.FirstName & " " & suser.LastName)
                    If CheckGenericUserExistsOrNot(suser.Id) = False Then
                        lvwSelectedUsers.Items.Add(lobjSearchedUsers)
                    End If
                End While
            End If
        End If

        ' The sender is hidden through a late-bound call, and this form is shown again even when
        ' nothing was selected, undoing the hide done in btnAddAUser_Click.
        If Not sender Is Nothing Then
            sender.Hide()
        End If

        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Returns True when lvwAssociatedUsers already lists this user ID, which the add handlers use
    ''' to skip duplicates; with no match the function returns the default of False.
    ''' </summary>
    Function CheckUserAssociatedAlreadyOrNot(ByVal pstrSelectedUserID As String) As Boolean
        Dim lobjListitem As ListViewItem
        Dim lobjAssociatedUsersForSelectedRole As AssociatedUsersForSelectedRole
        For Each lobjListitem In lvwAssociatedUsers.Items
            lobjAssociatedUsersForSelectedRole = CType(lobjListitem, AssociatedUsersForSelectedRole)
            If lobjAssociatedUsersForSelectedRole.AssociatedUserId = pstrSelectedUserID Then
                Return True
            End If
        Next
    End Function
    ''' <summary>
    ''' Builds the save request from two sources. Added IDs come from list items whose row state is
    ''' "Null"; removed IDs come from the keys of mobjRemovedUsersCollection. The added collection
    ''' is not read here. The reset after the Try clears the buttons, both collections and the
    ''' selected role whether or not an exception was shown; a rejected reply returns before it.
    ''' </summary>
    Function SaveRolesAndUsers()
        Try
            Dim lstrAddedUsersId, lstrRemovedUsersId As String
            Dim lobjAssociatedUsersForSelectedRole As AssociatedUsersForSelectedRole
            Dim lobjremovedUsers As RemovedUsers
            For Each lobjListitem As ListViewItem In lvwAssociatedUsers.Items
                lobjAssociatedUsersForSelectedRole = CType(lobjListitem, AssociatedUsersForSelectedRole)
                ' Additions are found by scanning the list, not the added hashtable: every item
                ' whose row state is "Null" was added in this form. Example: items A ("Null"), B
                ' (a server state) and C ("Null") give "A,C".
                If lobjAssociatedUsersForSelectedRole.AssociatedRowState = "Null" Then
                    ' The comma goes before every ID except the first. The string starts as
                    ' Nothing, which VB compares equal to "", so the first ID gets no comma.
                    If lstrAddedUsersId <> "" Then lstrAddedUsersId = lstrAddedUsersId & ","
                    lstrAddedUsersId += lobjAssociatedUsersForSelectedRole.AssociatedUserId
                End If
            Next
            ' Removed IDs come from the hashtable entries and are joined by commas in the
            ' hashtable's enumeration order, which Hashtable does not fix.
            Dim lobjCollectionEnumerator As IEnumerator = mobjRemovedUsersCollection.GetEnumerator()
            lobjCollectionEnumerator.Reset()
            Dim lobjObject As Object
            Dim lstrRemovedUserId As String
            While lobjCollectionEnumerator.MoveNext
                lobjObject = lobjCollectionEnumerator.Current
                If lstrRemovedUsersId <> "" Then lstrRemovedUsersId = lstrRemovedUsersId & ","
                Dim lobjRemoveduser As DictionaryEntry = CType(lobjObject, DictionaryEntry)
                lstrRemovedUserId = lobjRemoveduser.Key
                ' The value is looked up again by its key; its RemovedUserID equals the key, since
                ' both remove handlers key entries by that ID.
                lobjremovedUsers = CType(mobjRemovedUsersCollection.Item(lstrRemovedUserId), RemovedUsers)
                lstrRemovedUsersId = lstrRemovedUsersId & lobjremovedUsers.RemovedUserID
            End While
            ' Six slots; slots 0 to 2 carry the role ID, the added IDs and the removed IDs. When
            ' nothing was added or removed, the matching value stays Nothing.
            Dim VarArray1(5) As String
            Dim VarArray2(5) As String
            VarArray1(0) = "ROID"
            ' mobjSearchedRole is set only by btnFindUserForRole_Click and is cleared by the reset
            ' below, so a save with no role loaded since then throws here and ends in the Catch.
            VarArray2(0) = mobjSearchedRole.SearchedRoleId
            VarArray1(1) = "roleaddusers"
            VarArray2(1) = lstrAddedUsersId
            VarArray1(2) = "roledeleteusers"
            VarArray2(2) = lstrRemovedUsersId
            Dim lstrMessageReceived As String = GetDataFromServer(Constants.UserRoleBean.SERVLET_SAVE_ROLE_USERS, VarArray1, VarArray2, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrMessageReceived)
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, "RoleUsers", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            MessageBox.Show("Changes has been Saved SuccessFully", "RoleUsers", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The list is cleared only on success, so the role's users must be reloaded to see the
            ' saved state.
            lvwAssociatedUsers.Items.Clear()

        Catch exp As Exception
            MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        btnSave.Enabled = False
        btnCancel.Enabled = False
        btnRemoveAll.Enabled = True
        btnRemove.Enabled = True
        mobjAddedUsersCollection = New Hashtable
        mobjRemovedUsersCollection = New Hashtable
        mobjRecordHelper = Nothing
        mobjSearchedRole = Nothing

    End Function

    ''' <summary>
    ''' Enter in the role text box runs the role search; KeyCode matches Enter whatever modifier
    ''' keys are held.
    ''' </summary>
    Private Sub txtFindRoles_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFindRoles.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnFindRoles.PerformClick()
        End If
    End Sub

    Private Sub txtSearchUserForSelectedRole_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchUserForSelectedRole.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnFindUserForRole.PerformClick()
        End If
    End Sub

    Private Sub txtSearchUsersForEdit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchUsersForEdit.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSearchUsersForEdit.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' KeyData includes modifiers, so only a plain Enter loads the role's users here; Shift+Enter
    ''' does not.
    ''' </summary>
    Private Sub lvwSelectedRoles_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSelectedRoles.KeyDown
        If e.KeyData = Keys.Enter Then
            btnFindUserForRole.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' A plain Enter in the candidate list adds the selected users.
    ''' </summary>
    Private Sub lvwSelectedUsers_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSelectedUsers.KeyDown
        If e.KeyData = Keys.Enter Then
            btnAdd.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' A plain Enter in the associated list removes the selected users.
    ''' </summary>
    Private Sub lvwAssociatedUsers_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwAssociatedUsers.KeyDown
        If e.KeyData = Keys.Enter Then
            btnRemove.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Record of a pending removal kept in mobjRemovedUsersCollection and never added to a list, so
    ''' it sets no Text. Its row state is what a re-add restores.
    ''' </summary>
    Public Class RemovedUsers
        Inherits ListViewItem
        Public Sub New(ByVal lstrRemovedUserID As String, ByVal lstrRemovedUserName As String, ByVal lstrRemovedRowState As String)
            Me.strRemovedUserID = lstrRemovedUserID
            Me.strRemovedUserName = lstrRemovedUserName
            Me.strRemovedRowState = lstrRemovedRowState
        End Sub
        Private strRemovedUserID As String
        Private strRemovedUserName As String
        Private strRemovedRowState As String
        Public ReadOnly Property RemovedUserID() As String
            Get
                Return strRemovedUserID
            End Get
        End Property

        Public ReadOnly Property RemovedUserName() As String
            Get
                Return strRemovedUserName
            End Get
        End Property

        Public ReadOnly Property RemovedRowState() As String
            Get
                Return strRemovedRowState
            End Get
        End Property

    End Class
    ''' <summary>
    ''' List item for a found role. The role name is shown as Text, and the ID travels with it for
    ''' loading users and saving.
    ''' </summary>
    Public Class SearchedRoles
        Inherits ListViewItem
        Public Sub New(ByVal lstrRoleID As String, ByVal lstrRoleName As String)
            Text = lstrRoleName
            strSearchedRoleId = lstrRoleID
            strSearchedRoleName = lstrRoleName
        End Sub
        Public strSearchedRoleId As String
        Public strSearchedRoleName As String
        Public ReadOnly Property SearchedRoleId() As String
            Get
                Return strSearchedRoleId
            End Get
        End Property

        Public ReadOnly Property SearchedRoleName() As String
            Get
                Return strSearchedRoleName
            End Get
        End Property
    End Class
    ''' <summary>
    ''' List item for a candidate user, showing the user name. SearchedUserId is the value that the
    ''' add handlers and the duplicate checks compare.
    ''' </summary>
    Public Class SearchedUsers
        Inherits ListViewItem
        Public Sub New(ByVal lstrSearchedUserID As String, ByVal lstrSearchedUserName As String)
            Text = lstrSearchedUserName
            strSearchedUserID = lstrSearchedUserID
            strSearchedUserName = lstrSearchedUserName
        End Sub
        Public strSearchedUserID As String
        Public strSearchedUserName As String
        Public ReadOnly Property SearchedUserId() As String
            Get
                Return strSearchedUserID
            End Get
        End Property

        Public ReadOnly Property SearchedUserName() As String
            Get
                Return strSearchedUserName
            End Get
        End Property
    End Class

    ''' <summary>
    ''' List item for a user linked to the selected role, showing the user name. Row state "Null"
    ''' marks a user added in this form, while items loaded from the server carry the row state from
    ''' the reply. The removal bookkeeping keeps whichever state the item had.
    ''' </summary>
    Public Class AssociatedUsersForSelectedRole

        Inherits ListViewItem
        Public Sub New(ByVal lstrAssociatedID As String, ByVal lstrAssociatedUserID As String, ByVal lstrAssociatedUserName As String, ByVal lstrAssociatedRowState As String)
            Text = lstrAssociatedUserName
            strAssociatedID = lstrAssociatedID
            strAssociatedUserId = lstrAssociatedUserID
            strAssociatedRowState = lstrAssociatedRowState
            strAssociatedUserName = lstrAssociatedUserName
        End Sub

        Private strAssociatedID As String
        Private strAssociatedUserId As String
        Private strAssociatedUserName As String
        Private strAssociatedRowState As String

        Public ReadOnly Property AssociatedID() As String
            Get
                Return strAssociatedID
            End Get
        End Property
        Public ReadOnly Property AssociatedUserId() As String
            Get
                Return strAssociatedUserId
            End Get
        End Property

        Public ReadOnly Property AssociatedUserName() As String
            Get
                Return strAssociatedUserName
            End Get
        End Property

        Public ReadOnly Property AssociatedRowState() As String
            Get
                Return strAssociatedRowState
            End Get
        End Property


    End Class

End Class
