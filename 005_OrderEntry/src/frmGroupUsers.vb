#Region " Imports "

Imports System.ComponentModel
Imports Constants
Imports RecordSplitter

#End Region

Partial Public Class frmGroupUsers

#Region " Variable Declaration "

    ''' <summary>
    ''' Holds the parsed response of the latest group search, group add or save. Field (0, 0) is the
    ''' status flag and field (0, 1) the message shown when an add fails.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper

    'Oct  19 2005 Changed this variable to long
    Private mlngGroupId As Long

    ''' <summary>
    ''' Scratch values the move handlers overwrite for each user they copy into another list.
    ''' </summary>
    Private mstrSubUserUSId As String
    Private mstrSubUserFname As String
    Private mstrSubUserLname As String
    Private mstrSubUserLoginId As String
    Private mstrSubUserBackOfficeId As String
    ''' <summary>
    ''' Set only by CheckDuplicateSubUsers and read by the move handlers right after each call. It
    ''' holds only the result of the latest check.
    ''' </summary>
    Private mblnRemoveDuplicate As Boolean

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Search Button Click Methods "

    Private Sub btnGroupFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                    Handles btnGroupFind.Click

        ' VB array bounds are inclusive, so (2) gives slots 0 to 2. Only slot 0 is filled for this
        ' call.
        Dim arrFields(2) As String 'Fields to be sent
        Dim arrValues(2) As String 'Values to be sent
        Dim strSuccess As String
        Me.Cursor = Cursors.WaitCursor

        'store the fields to be sent
        arrFields(0) = "GRNAME"

        'store the values to be sent
        arrValues(0) = txtGroup.Text

        ' Sending and receiving values from the GetData() functions 
        strSuccess = GetDataFromServer("ListGroups", arrFields, arrValues, False, Nothing, False, "")

        'Creating a object of the GetRecords function 
        mobjRecordHelper = New RecordHelper(strSuccess)

        '  Checking the return string for the flag
        If mobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then

            'Populating the listbox with the values being received
            FillListBox(mobjRecordHelper, lstGroups, True)

            '  Checking the return string for the flag
        Else
            MessageBox.Show("Record not found", MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Clears any earlier result so a failed search does not leave an old group list on
            ' screen.
            lstGroups.Items.Clear()

        End If

        Me.Cursor = Cursors.Default

    End Sub

    'This method saves newly created groups
    Private Sub btnSaveNewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                    Handles btnSaveNewGroup.Click

        Dim arrFields(2) As String 'Fields to be sent
        Dim arrValues(2) As String 'Values to be sent
        Dim strSuccess As String

        ' "Enter New Group" is the placeholder that create mode puts in the box, so it is rejected
        ' like empty input.
        If txtGroup.Text = "" OrElse txtGroup.Text = "Enter New Group" Then
            MessageBox.Show("Please enter the data", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        'store the fields to be sent
        arrFields(0) = "GRNAME"

        'store the values to be sent
        arrValues(0) = txtGroup.Text

        ' Sending and receiving values from the GetData() functions 
        strSuccess = GetDataFromServer("AddGroup", arrFields, arrValues, False, Nothing, False, "")
        'Creating a object of the GetRecords function 
        mobjRecordHelper = New RecordHelper(strSuccess)

        '  Checking the return string for the flag
        If mobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            MessageBox.Show("Group Successfully Added.", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Restores the placeholder so the next save needs a new name.
            txtGroup.Text = "Enter New Group"
        Else
            MessageBox.Show(mobjRecordHelper.getField(0, 1), MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Me.Cursor = Cursors.Default

    End Sub

    'Save the users added to and removed from the selected group
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                    Handles btnSave.Click

        ' Slots 0 to 5 exist. Slot 0 holds the group id, slot 1 the ids to add and slot 2 the ids
        ' to remove, and any slot left unset stays Nothing.
        Dim arrFields(5) As String 'Fields to be sent
        Dim arrValues(5) As String 'Values to be sent
        Dim strSuccess As String        'will store return string from the ProcessResult() function
        Dim clsGroup As Groups
        Dim strGroupId, strUserIdsAdd, strUserIdsRemove As String
        Dim clsRemoveUser As EmployeeItem, clsAddUser As EmployeeItem
        Dim intCountAdd, intCountRemove As Integer

        If lstGroups.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select a Group from the List of Groups ", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' At least one of the two pending lists must have users. A list that is empty leaves its
        ' field slot as Nothing.
        If lstrAddUser.Items.Count = 0 AndAlso lstRemoveSubUsers.Items.Count = 0 Then
            MessageBox.Show("Please Add List of Users to be Added/Removed", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If (lstGroups.SelectedItems.Count > 0) Then
            ' lstGroups uses the default single selection, so item 0 is the only selected group.
            ' Its id is read when Save is clicked.
            clsGroup = lstGroups.SelectedItems(0)
            strGroupId = clsGroup.Id
        End If

        arrFields(0) = "GRID"
        arrValues(0) = strGroupId

        'This loop is for adding users in the selected group

        If (lstrAddUser.Items.Count > 0) Then

            For intCountAdd = 0 To lstrAddUser.Items.Count - 1
                clsAddUser = lstrAddUser.Items(intCountAdd)
                ' Each id is put in front of the list built so far, so the order is reversed and a
                ' trailing comma is left. For users with USIds 5, 7 and 9 in that order the loop
                ' builds "9,7,5,".
                strUserIdsAdd = clsAddUser.USId & "," & strUserIdsAdd
            Next intCountAdd

            ' Drops the trailing comma: "9,7,5," becomes "9,7,5". This runs only when the list has
            ' at least one user, so the string is never empty here.
            strUserIdsAdd = strUserIdsAdd.Substring(0, strUserIdsAdd.Length - 1)

            arrFields(1) = "AddGroupUSIds"
            arrValues(1) = strUserIdsAdd
        End If

        'This loop is for removing users in the selected group

        If (lstRemoveSubUsers.Items.Count > 0) Then
            For intCountRemove = 0 To lstRemoveSubUsers.Items.Count - 1
                clsRemoveUser = lstRemoveSubUsers.Items(intCountRemove)
                strUserIdsRemove = clsRemoveUser.USId & "," & strUserIdsRemove
            Next intCountRemove

            ' Drops the trailing comma left by the prepend loop, for example "4,2," becomes "4,2".
            strUserIdsRemove = strUserIdsRemove.Substring(0, strUserIdsRemove.Length - 1)

            arrFields(2) = "RemoveGroupUSIds"
            arrValues(2) = strUserIdsRemove

        End If

        Try

            'Getting the return string from the getdata() functions
            strSuccess = GetDataFromServer("SaveGroupUsers", arrFields, arrValues, False, Nothing, False, "")
            'Creating a object of the GetRecords function 
            mobjRecordHelper = New RecordHelper(strSuccess)

            If mobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                ' The pending lists are cleared only on success. After a failure they keep their
                ' users so the save can be retried.
                MessageBox.Show("Successfully Saved", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                lstRemoveSubUsers.Items.Clear()
                lstrAddUser.Items.Clear()
            Else
                MessageBox.Show("There was some error while Saving the Record .", MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnSave_Click", ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    'Find sub user(Members) under the selected group
    Private Sub btnSubUsersFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles btnSubUsersFind.Click

        Dim clsGroup As Groups          'clsGroup as Groups
        Dim objRecordHelper As RecordHelper  'Creating a object of the GetRecords function 
        Dim arrFields(4) As String  'Fields to be sent
        Dim arrValues(4) As String  'Values to be sent
        Dim strSuccess As String

        If lstGroups.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select a Group from the List of Groups", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        clsGroup = CType(lstGroups.SelectedItems(0), Groups)
        mlngGroupId = clsGroup.Id

        Me.Cursor = Cursors.WaitCursor

        'User have given the value(s) to search
        If (txtSubUser.Text.Trim.Length > 0) Then

            'User have selected firstname radio button to search
            If rbSubUserFirstName.Checked Then

                arrFields(0) = Constants.UserBean.f_FirstName
            End If

            'User have selected Username radio button to search
            If rbSubUserLoginID.Checked Then

                arrFields(0) = Constants.UserBean.f_LoginId
            End If

            'User have selected BackOfficeId radio button to search
            If rbSubUserBackOfficeID.Checked Then

                arrFields(0) = Constants.UserBean.f_BackOfficeId
            End If

            If rbSubUserOwnerId.Checked Then
                arrFields(0) = Constants.UserBean.f_OwnerId
            End If

            'store the values to be sent to the data layer 
            arrValues(0) = txtSubUser.Text
        End If

        arrFields(1) = "GRID"
        ' The Long group id is stored in the string array as text, for example 42 becomes "42".
        arrValues(1) = mlngGroupId

        arrFields(2) = "SearchUnassignedUsers"
        ' "N" asks for the members of the group. btnUserFind sends "Y" with the same GRID to list
        ' unassigned users.
        arrValues(2) = "N"
        'Getting the return string from the getdata() functions
        strSuccess = GetDataFromServer("ListGroupUsers", arrFields, arrValues, False, Nothing, False, "")

        'Creating a object of the GetRecords function 
        objRecordHelper = New RecordHelper(strSuccess)

        ' On a non-success flag the member list is cleared so an earlier group's members are not
        ' left on screen.
        If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then

            'Populating the listbox with the values being received
            FillListBox(objRecordHelper, lstSubUsers, False)
        Else
            lstSubUsers.Items.Clear()
        End If

        Me.Cursor = Cursors.Default

    End Sub

    'This function is used to move users from the group members to the list of Removed users
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnRemove.Click

        Dim clsSubUsers As EmployeeItem  'Variable to store the list of users from the listItem
        Dim intRecordIndex As Integer
        Dim i As Integer

        Try

            'Check if there is atleat one record selected from the list of users to be removed from the group
            If lstSubUsers.SelectedItems.Count = 0 Then
                MessageBox.Show("Please select an Group from the List of Groups ", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Setting the display member to text 
            lstRemoveSubUsers.DisplayMember = "Text"

            'If the records are selected then move those users to the list of Removed users
            If lstSubUsers.SelectedItems.Count > 0 Then
                ' Always takes SelectedItems(0) rather than SelectedItems(i): RemoveAt below drops
                ' that item from the list and its selection, so the next selected user moves to
                ' position 0. The loop bound is read once before any removal, so with 3 users
                ' selected it runs 3 times, taking the first remaining selection each time.
                For i = 0 To lstSubUsers.SelectedItems.Count - 1
                    clsSubUsers = lstSubUsers.SelectedItems(0)

                    'Looking up the item to be added in the list box
                    intRecordIndex = lstSubUsers.Items.IndexOf(clsSubUsers)
                    mstrSubUserUSId = clsSubUsers.USId

                    CheckDuplicateSubUsers(mstrSubUserUSId, lstRemoveSubUsers)

                    ' Stops at the first duplicate. Users moved in earlier passes stay moved, and
                    ' the remaining selected users are not moved.
                    If mblnRemoveDuplicate = True Then
                        MessageBox.Show("Record already exists", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    mstrSubUserFname = clsSubUsers.FName
                    mstrSubUserLoginId = clsSubUsers.LoginId
                    mstrSubUserBackOfficeId = clsSubUsers.BackOfficeId
                    mstrSubUserLname = clsSubUsers.LName
                    lstRemoveSubUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))

                    'Removing the user from the list of Group Users
                    lstSubUsers.Items.RemoveAt(intRecordIndex)
                Next
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnRemove_Click", ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    'This function is used to add users back again to the list of group users
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles btnBack.Click

        Dim clsSubUsers As EmployeeItem  'Variable to store the record from the list box
        Dim intRecordIndex As Integer
        Dim i As Integer

        If lstRemoveSubUsers.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select an Groups from the List of Groups", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'Setting the display member to text 
        lstSubUsers.DisplayMember = "Text"

        If lstRemoveSubUsers.SelectedItems.Count > 0 Then
            ' Takes SelectedItems(0) on every pass for the same reason as in btnRemove_Click: each
            ' RemoveAt shifts the next selected user to position 0, and the bound is fixed at the
            ' starting count.
            For i = 0 To lstRemoveSubUsers.SelectedItems.Count - 1
                clsSubUsers = lstRemoveSubUsers.SelectedItems(0)
                'Looking up the item to be added in the list box
                intRecordIndex = lstRemoveSubUsers.Items.IndexOf(clsSubUsers)
                mstrSubUserUSId = clsSubUsers.USId

                CheckDuplicateSubUsers(mstrSubUserUSId, lstSubUsers)

                If mblnRemoveDuplicate = True Then
                    MessageBox.Show("Record already exists", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                mstrSubUserFname = clsSubUsers.FName
                mstrSubUserLoginId = clsSubUsers.LoginId
                mstrSubUserBackOfficeId = clsSubUsers.BackOfficeId
                mstrSubUserLname = clsSubUsers.LName
                lstSubUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))

                'Removing the user from the list of Remove Users
                lstRemoveSubUsers.Items.RemoveAt(intRecordIndex)
            Next
        End If

    End Sub

    Private Sub btnUserFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                    Handles btnUserFind.Click

        Dim strSuccess As String
        Dim clsGroup As Groups          'clsGroup as Groups
        Dim objRecordHelper As RecordHelper  'Creating a object of the GetRecords function 
        Dim arrFields(5) As String 'Fields to be sent
        Dim arrValues(5) As String 'Values to be sent
        Dim clsUser As EmployeeItem

        ' One option is checked in the designer and radio buttons in a group cannot all be cleared
        ' by clicking, so this guard only applies if code unchecks them all.
        If rbUserFirstName.Checked = False And rbUserLoginID.Checked = False And rbUserBackOfficeId.Checked = False And rbUserOwnerId.Checked = False Then
            MessageBox.Show("Please Select an Option", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'If no group is selected then app shows the msg and exit
        If lstGroups.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select an Group from the List of Groups", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'Checking for the group selected by the user
        clsGroup = CType(lstGroups.SelectedItems(0), Groups)
        mlngGroupId = clsGroup.Id

        Me.Cursor = Cursors.WaitCursor

        'User have given the value(s) to search
        If (txtUser.Text.Trim.Length > 0) Then

            'User have selected firstname radio button to search
            If rbUserFirstName.Checked Then

                arrFields(0) = Constants.UserBean.f_FirstName
            End If

            'User have selected Username radio button to search
            If rbUserLoginID.Checked Then

                arrFields(0) = Constants.UserBean.f_LoginId
            End If

            'User have selected BackOfficeId radio button to search
            If rbUserBackOfficeId.Checked Then

                arrFields(0) = Constants.UserBean.f_BackOfficeId
            End If

            If rbUserOwnerId.Checked Then
                arrFields(0) = Constants.UserBean.f_OwnerId
            End If

            'store the values to be sent to the data layer 
            arrValues(0) = txtUser.Text

        End If

        arrFields(1) = "SearchUnassignedUsers"
        ' "Y" asks for users not in the group. The GRID value is still sent so the server can tell
        ' which group they are unassigned from.
        arrValues(1) = "Y"
        arrFields(2) = "GRID"
        arrValues(2) = mlngGroupId

        Me.Cursor = Cursors.Default

        Try

            ' Sending and receiving values from the GetData() functions 
            strSuccess = GetDataFromServer("ListGroupUsers", arrFields, arrValues, False, Nothing, False, "")

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnFindUser_Click", ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

        '  Creating a RecordsHelper object to call the GetFields() values 
        objRecordHelper = New RecordHelper(strSuccess)

        'Checking the return string for the flag
        If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            'Populating the listbox with the values being received
            FillListBox(objRecordHelper, lstUsers, False)
        Else
            MessageBox.Show("Record not found", MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Clears an earlier result so users from a previous search cannot be moved after a
            ' failed one.
            lstUsers.Items.Clear()
        End If

        Me.Cursor = Cursors.Default

    End Sub

#End Region

#Region "Reload the group members list when user double click on the group name"

    Private Sub lstGroups_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles lstGroups.DoubleClick
        If lstGroups.SelectedItems.Count > 0 Then
            ' Goes through the button handler so the member search uses the same checks and fields
            ' as a click.
            btnSubUsersFind.PerformClick()
        End If

    End Sub

#End Region

#Region "Add a user to selected group when user double click on the unassigned user name "

    Private Sub lstUsers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles lstUsers.DoubleClick

        If lstUsers.SelectedItems.Count > 0 Then
            ' Goes through btnAdd so double-click moves follow the same duplicate check.
            btnAdd.PerformClick()
        End If
    End Sub

#End Region

#Region "Add Users to be added to the list of Group Users"

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
             Handles btnAdd.Click

        Dim clsAddUsers As EmployeeItem   'Variable to store the record from the list box
        Dim intCountAdd As Integer
        Dim mstrUserUSId As String
        Dim mstrFNameAdd As String
        Dim mstrLNameAdd As String
        Dim mstrLoginIDAdd As String
        Dim mstrBackOfficeIdAdd As String
        Dim intRecordIndex As Integer

        'Check if there is atleat one record selected from the listbox to be added
        If lstUsers.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select a User from the List of Users", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'Setting the display member to text 
        lstrAddUser.DisplayMember = "Text"

        If lstUsers.SelectedItems.Count > 0 Then
            ' Takes SelectedItems(0) on every pass because RemoveAt below takes the moved user out
            ' of the selection. The loop bound is the count before any move.
            For intCountAdd = 0 To lstUsers.SelectedItems.Count - 1
                clsAddUsers = lstUsers.SelectedItems(0)
                'Looking up the item to be added in the list box
                intRecordIndex = lstUsers.Items.IndexOf(clsAddUsers)
                mstrUserUSId = clsAddUsers.USId

                ' Blocks a user who is already waiting in the add list, so the same USId is not
                ' sent twice.
                CheckDuplicateSubUsers(mstrUserUSId, lstrAddUser)

                If mblnRemoveDuplicate = True Then
                    MessageBox.Show("Record already exists", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Try

                    mstrFNameAdd = clsAddUsers.FName
                    mstrLoginIDAdd = clsAddUsers.LoginId
                    mstrBackOfficeIdAdd = clsAddUsers.BackOfficeId
                    mstrLNameAdd = clsAddUsers.LName
                    lstrAddUser.Items.Add(New EmployeeItem(mstrUserUSId, mstrFNameAdd, mstrLNameAdd, mstrLoginIDAdd, mstrBackOfficeIdAdd))

                    'User have been added to the list of add member hence removing the user from the list of available users
                    lstUsers.Items.RemoveAt(intRecordIndex)

                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    ExceptionHandler(Me.Text, "btnAdd_Click", ex)
                Finally
                    Me.Cursor = Cursors.Default
                End Try

            Next
        End If

    End Sub

#End Region

#Region "Remove user from the list that is selected in the Current list of Group users"

    Private Sub btnRemoveUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnRemoveUser.Click

        Dim clsUsers As EmployeeItem 'Variable to store the user information
        Dim intCount As Integer
        Dim intRecordIndex As Integer

        If (lstrAddUser.SelectedItems.Count = 0) Then
            MessageBox.Show("Please select a User from the List of Users", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'Setting the display member to text 
        lstUsers.DisplayMember = "Text"

        If lstrAddUser.SelectedItems.Count > 0 Then
            ' Takes SelectedItems(0) on every pass because the RemoveAt below shifts the next
            ' selected user to the front of the selection.
            For intCount = 0 To lstrAddUser.SelectedItems.Count - 1
                clsUsers = lstrAddUser.SelectedItems(0)
                intRecordIndex = lstrAddUser.Items.IndexOf(clsUsers)
                mstrSubUserUSId = clsUsers.USId

                ' Blocks a user who is already in the unassigned list when moving back.
                CheckDuplicateSubUsers(mstrSubUserUSId, lstUsers)

                If mblnRemoveDuplicate = True Then
                    MessageBox.Show("Record already exists", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Try

                    mstrSubUserFname = clsUsers.FName
                    mstrSubUserLoginId = clsUsers.LoginId
                    mstrSubUserBackOfficeId = clsUsers.BackOfficeId
                    mstrSubUserLname = clsUsers.LName
                    lstUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))

                    'User have been removed from the list of add member hence adding the user back to the list of available users
                    lstrAddUser.Items.RemoveAt(intRecordIndex)
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    ExceptionHandler(Me.Text, "btnRemoveUser_Click", ex)
                Finally
                    Me.Cursor = Cursors.Default
                End Try
            Next

        End If

    End Sub

#End Region

#Region " Close "

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                    Handles btnClose.Click

        'Close the current window
        Me.Close()

    End Sub

#End Region

#Region " Fill ListBox "

    Private Sub FillListBox(ByRef pobjRecordHelper As RecordHelper, _
                            ByVal pstListBox As ListBox, ByVal pblnUseGroup As Boolean)
        Dim intRecords As Integer
        Dim strFirstName As String
        Dim strLastName As String
        Dim strLoginId As String
        Dim strBackOfficeId As String
        Dim strId As String
        Dim strGroupId As String
        Dim strGroupName As String

        pstListBox.SuspendLayout()

        'Emptying the listbox
        pstListBox.Items.Clear()

        'declare the listbox display member
        pstListBox.DisplayMember = "Text"

        'add the records and loginids to the listbox
        If pblnUseGroup Then
            ' Data rows start at record 3, so records 0 to 2 are never listed. The caller has
            ' already checked the status flag in record 0.
            For intRecords = 3 To pobjRecordHelper.numberOfRecords - 1
                strGroupId = pobjRecordHelper.getField(intRecords, 0)
                strGroupName = pobjRecordHelper.getField(intRecords, 1)
                ' CType throws if the group id text is not a whole number. The list was already
                ' cleared, so only the rows before the bad one are shown.
                pstListBox.Items.Add(New Groups(CType(strGroupId, Long), strGroupName))
            Next
        Else
            For intRecords = 3 To pobjRecordHelper.numberOfRecords - 1
                ' User rows are read by field name, while group rows are read by position: column
                ' 0 is the id and column 1 the name.
                strId = pobjRecordHelper.getFieldByName(intRecords, Constants.UserBean.f_Id)
                strFirstName = pobjRecordHelper.getFieldByName(intRecords, Constants.UserBean.f_FirstName)
                strLastName = pobjRecordHelper.getFieldByName(intRecords, Constants.UserBean.f_LastName)
                strLoginId = pobjRecordHelper.getFieldByName(intRecords, Constants.UserBean.f_LoginId)
                strBackOfficeId = pobjRecordHelper.getFieldByName(intRecords, Constants.UserBean.f_BackOfficeId)
                pstListBox.Items.Add(New EmployeeItem(strId, strFirstName, strLastName, strLoginId, strBackOfficeId))
            Next
        End If
        pstListBox.ResumeLayout()

    End Sub

#End Region

#Region " Check Duplicate Records("

    Public Sub CheckDuplicateSubUsers(ByVal pstrSubUserId As String, ByVal pstRemoveSubUsers As ListBox)

        Dim intCount As Integer
        Dim clsUsers As EmployeeItem
        ' This local hides the field of the same name, so the loop does not change the field value
        ' the caller has just set.
        Dim mstrSubUserUSId As String

        ' The result goes back through the mblnRemoveDuplicate field, and callers read it straight
        ' after the call. If reading an item throws, the handler reports it and the flag stays
        ' False.
        mblnRemoveDuplicate = False
        Try
            If pstRemoveSubUsers.Items.Count > 0 Then
                For intCount = 0 To pstRemoveSubUsers.Items.Count - 1
                    clsUsers = pstRemoveSubUsers.Items(intCount)
                    mstrSubUserUSId = clsUsers.USId
                    ' Compares the USId text exactly, so the same id in a different form, such as
                    ' with spaces around it, does not count as a duplicate.
                    If pstrSubUserId = mstrSubUserUSId Then
                        mblnRemoveDuplicate = True
                        Exit Sub
                    End If
                Next
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "CheckDuplicateSubUsers", ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Wired only to radSearchGroups.CheckedChanged. The two radio buttons share grpSearchOrCreate,
    ''' so checking either one changes radSearchGroups and raises this event.
    ''' </summary>
    Private Sub radCreateGroups_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radSearchGroups.CheckedChanged
        If radSearchGroups.Checked Then
            ' btnGroupFind and btnSaveNewGroup share location (100, 16), so z-order decides which
            ' one is visible and can be clicked in each mode.
            btnGroupFind.BringToFront()
            btnSaveNewGroup.SendToBack()
            ' Search mode starts from an empty box instead of the create placeholder.
            txtGroup.Text = ""
        Else
            btnSaveNewGroup.BringToFront()
            btnGroupFind.SendToBack()
            txtGroup.Text = "Enter New Group"
        End If
    End Sub

    Private Sub txtGroup_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroup.GotFocus
        ' Clears the placeholder on focus so typing does not add to it.
        If txtGroup.Text = "Enter New Group" Then
            txtGroup.Text = ""
        End If
    End Sub

    Private Sub txtGroup_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroup.LostFocus
        ' Shows the placeholder again only in create mode. In search mode an empty box stays
        ' empty.
        If radCreateGroups.Checked AndAlso txtGroup.Text = "" Then
            txtGroup.Text = "Enter New Group"
        End If
    End Sub
End Class
