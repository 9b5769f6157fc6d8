' Lets an operator pick an employee, list that employee's sub-users and other users found by
' search, queue users to add and sub-users to remove, and save both queues to the server. Three
' find handlers send field-name and value arrays through GetDataFromServer, splice a column header
' into the reply and pass it to FillListBox, which refills a ListBox with EmployeeItem objects.
' Four move handlers shift selected items between a source list and a queue, refusing ids already
' in the target by calling CheckDuplicateSubUsers, which reports through a form field. The
' sub-user search stores the employee id that the save later sends with both queues, and the save
' resets it.
Option Strict Off
Option Explicit On

Public Class frmEmployeeUsers
    Inherits GUI.cmpForm

#Region "Private Variables"
    ''' <summary>
    ''' Employee id taken from the selection by the sub-user search and preferred by btnSave while
    ''' it is nonzero.
    ''' </summary>
    Dim mlngUserId As Long
    ''' <summary>
    ''' Scratch copies of the item being moved between lists; each move overwrites them before
    ''' building the new item, so no value carries from one move to the next.
    ''' </summary>
    Dim mstrSubUserUSId As String
    Dim mstrSubUserFname As String
    Dim mstrSubUserLname As String
    Dim mstrSubUserLoginId As String
    Dim mstrSubUserBackOfficeId As String
    ''' <summary>
    ''' Result of the last CheckDuplicateSubUsers call: True when the id was found in the list it
    ''' scanned. Callers must read it right after the call, because the next call resets it to
    ''' False.
    ''' </summary>
    Private mblnRemoveDuplicate As Boolean

#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region


#Region "BtnClickEvents"
    Private Sub btnUserFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserFind.Click
        Dim lngEmployeeId As Long
        Dim lstrData As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        ' Five slots are declared but only slots 0 to 2 are filled here; the rest stay Nothing.
        Dim lstParmList(4) As String
        Dim lstParmValueList(4) As String
        Dim lstrGridData As String
        Dim lobjEmployeeItem As EmployeeItem

        ' With no option chosen there is no field name to search on, so the search is refused.
        If (Not rbUserFirstName.Checked) And (Not rbUserLoginID.Checked) And (Not rbUserBackOfficeId.Checked) And (Not rbUserOwnerId.Checked) Then
            MessageBox.Show("Please Select an Option", Me.Text, MessageBoxButtons.OK)
            Exit Sub
        End If

        ' The user search is scoped to the selected employee; with no selection lngEmployeeId
        ' keeps its default 0, and 0 is sent.
        If lstEmployees.SelectedItems.Count > 0 Then
            lobjEmployeeItem = CType(lstEmployees.SelectedItems(0), EmployeeItem)
            lngEmployeeId = CLng(lobjEmployeeItem.USId)
        End If

        Cursor = Cursors.WaitCursor
        ' The checks are independent, so if more than one option were checked the later check
        ' wins: owner id over back-office id over login id over first name.
        If rbUserFirstName.Checked Then
            lstParmList(0) = Constants.UserBean.f_FirstName
        End If
        If rbUserLoginID.Checked Then
            lstParmList(0) = Constants.UserBean.f_LoginId
        End If
        If rbUserBackOfficeId.Checked Then
            lstParmList(0) = Constants.UserBean.f_BackOfficeId
        End If
        If rbUserOwnerId.Checked Then
            lstParmList(0) = Constants.UserBean.f_OwnerId
        End If
        ' The search text is sent as typed, an empty text included.
        lstParmValueList(0) = txtUser.Text
        ' This search sends type 1, while the employee and sub-user searches send type 2.
        lstParmList(1) = Constants.UserBean.f_Type
        lstParmValueList(1) = "1"
        lstParmList(2) = Constants.UserConstants.PARAMEMPLOYEEUSERID
        lstParmValueList(2) = CStr(lngEmployeeId)
        Try
            lstrData = GetDataFromServer(Constants.UserConstants.URL_LIST_EMPLOYEES, lstParmList, lstParmValueList, False, Nothing, False, "")
        Catch ex As Exception
            ' The cursor is reset before ExceptionHandler shows the error; Finally resets it again
            ' on every path, the early Exit Sub included.
            Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnFindUser_Click", ex)
            Exit Sub
        Finally
            Cursor = Cursors.Default
        End Try

        lobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
        ' Field 2 of record 0 is read as a number; a value above zero means rows came back,
        ' otherwise the user list is emptied and a message is shown.
        If CDbl(lobjRecordHelper.getField(0, 2)) > 0 Then
            ' Splices a header segment right after the text before the first '~', so FillListBox
            ' can find the fields by name. For a reply "H~R1~R2" the result is
            ' "H~5|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId~R1~R2".
            lstrGridData = lstrData.Substring(0, lstrData.IndexOf("~")) & "~5|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId" & lstrData.Substring(lstrData.IndexOf("~"))
            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrGridData)
            FillListBox(lobjRecordHelper, lstUsers)
        Else
            MessageBox.Show("Record not found", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            lstUsers.Items.Clear()
        End If
        Cursor = Cursors.Default
    End Sub
    Private Sub btnEmployeeFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmployeeFind.Click

        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstParmList(6) As String
        Dim lstParmValueList(6) As String
        Dim lstrData As String
        Dim lstrGrid As String
        ' An empty search text is refused here before the option check, unlike the user and
        ' sub-user searches, which send an empty text as it is.
        If txtEmployee.Text = "" Then
            MessageBox.Show("Please enter the data", Me.Text, MessageBoxButtons.OK)
            Exit Sub
        End If
        '******************************************************************************
        '                           Validation
        '******************************************************************************

        If (Not rbEmployeeFirstName.Checked) And (Not rbEmployeeBackOfficeID.Checked) And (Not rbEmployeeLoginId.Checked) Then
            MessageBox.Show("Please select an Option", Me.Text, MessageBoxButtons.OK)
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        ' All three field names are always sent; only the checked option carries the search text
        ' and the other two carry empty strings.
        lstParmList(0) = Constants.UserBean.f_FirstName
        If rbEmployeeFirstName.Checked Then
            lstParmValueList(0) = txtEmployee.Text
        Else

            lstParmValueList(0) = ""
        End If
        lstParmList(1) = Constants.UserBean.f_LoginId
        If rbEmployeeLoginId.Checked Then
            lstParmValueList(1) = txtEmployee.Text
        Else
            lstParmValueList(1) = ""
        End If

        lstParmList(2) = Constants.UserBean.f_BackOfficeId
        If rbEmployeeBackOfficeID.Checked Then
            lstParmValueList(2) = txtEmployee.Text
        Else
            lstParmValueList(2) = ""
        End If
        lstParmList(3) = Constants.UserBean.f_Type
        ' Type 2 and no employee id; the reply refills lstEmployees, which drops the selection
        ' that the other searches and the save depend on.
        lstParmValueList(3) = "2"
        Try
            lstrData = GetDataFromServer(Constants.UserConstants.URL_LIST_EMPLOYEES, lstParmList, lstParmValueList, False, Nothing, False, "")
        Catch ex As Exception
            Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnEmployeeFind_Click", ex)
            Exit Sub
        End Try
        ' If the server call throws, the error is shown and the search ends before the reply is
        ' parsed here.
        lobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
        ' Same count test and header splice as the user search, as in its example.
        If CDbl(lobjRecordHelper.getField(0, 2)) > 0 Then
            lstrGrid = lstrData.Substring(0, lstrData.IndexOf("~")) & "~5|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId" & lstrData.Substring(lstrData.IndexOf("~"))
            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrGrid)
            FillListBox(lobjRecordHelper, lstEmployees)
        Else
            MessageBox.Show("Record not found", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            lstEmployees.Items.Clear()
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds pstListBox from the record helper: the list is cleared, set to show each item's
    ''' Text, and each row from Constants.General.ROW_DATA_START to the last record becomes an
    ''' EmployeeItem built from the id, first name, last name, login id and back-office id fields,
    ''' looked up by name.
    ''' </summary>
    Private Sub FillListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstListBox As ListBox)

        Dim lintCounter As Integer
        Dim lstrBackOfficeId As String
        Dim lstrLastName As String
        Dim lstrLoginId As String
        Dim lstrFirstName As String
        Dim lstrUserId As String

        ' Layout is suspended while items are added and resumed once the list is complete.
        pstListBox.SuspendLayout()

        ' Clearing first means each call replaces the whole list; with no data rows the list ends
        ' up empty.
        pstListBox.Items.Clear()

        pstListBox.DisplayMember = "Text"
        ' Only rows from the start constant onward are read. For example, with a start of 2 and 5
        ' records, rows 2, 3 and 4 become items; with 2 or fewer records nothing is added.
        If pobjRecordHelper.numberOfRecords > Convert.ToInt16(Constants.General.ROW_DATA_START) Then
            For lintCounter = Convert.ToInt16(Constants.General.ROW_DATA_START) To pobjRecordHelper.numberOfRecords - 1
                lstrUserId = pobjRecordHelper.getFieldByName(lintCounter, Constants.UserBean.f_Id)
                lstrFirstName = pobjRecordHelper.getFieldByName(lintCounter, Constants.UserBean.f_FirstName)
                lstrLastName = pobjRecordHelper.getFieldByName(lintCounter, Constants.UserBean.f_LastName)
                lstrLoginId = pobjRecordHelper.getFieldByName(lintCounter, Constants.UserBean.f_LoginId)
                lstrBackOfficeId = pobjRecordHelper.getFieldByName(lintCounter, Constants.UserBean.f_BackOfficeId)
                pstListBox.Items.Add(New EmployeeItem(lstrUserId, lstrFirstName, lstrLastName, lstrLoginId, lstrBackOfficeId))
            Next
        End If

        pstListBox.ResumeLayout()
    End Sub
    Private Sub btnSubUsersFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubUsersFind.Click
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lobjEmployeeItem As EmployeeItem
        Dim lstParmList(5) As String
        Dim lstParmValueList(5) As String
        '******************************************************************************
        '                           Validation
        '******************************************************************************
        If lstEmployees.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select an Employee from the List of Employees", Me.Text, MessageBoxButtons.OK)
            Exit Sub
        End If

        If (Not rbSubUserLoginID.Checked) And (Not rbSubUserBackOfficeID.Checked) And (Not rbSubUserFirstName.Checked) And (Not rbSubUserOwnerId.Checked) Then
            MessageBox.Show("Please select an Option", Me.Text, MessageBoxButtons.OK)
            Exit Sub
        End If
        Dim lstrData As String
        Dim lstrGrid As String
        ' Always true after the check above; the id goes into mlngUserId, so btnSave sends queued
        ' changes for this employee even if the selection changes afterwards.
        If lstEmployees.SelectedItems.Count > 0 Then
            lobjEmployeeItem = CType(lstEmployees.SelectedItems(0), EmployeeItem)
            mlngUserId = CLng(lobjEmployeeItem.USId)
        End If
        Cursor = Cursors.WaitCursor
        If rbSubUserFirstName.Checked Then
            lstParmList(0) = Constants.UserBean.f_FirstName
        End If
        If rbSubUserLoginID.Checked Then
            lstParmList(0) = Constants.UserBean.f_LoginId
        End If
        If rbSubUserBackOfficeID.Checked Then
            lstParmList(0) = Constants.UserBean.f_BackOfficeId
        End If
        If rbSubUserOwnerId.Checked Then
            lstParmList(0) = Constants.UserBean.f_OwnerId
        End If
        lstParmValueList(0) = txtSubUser.Text
        lstParmList(1) = Constants.UserBean.f_Type
        ' Same type 2 as the employee search, but sent to the employee-user list URL together with
        ' the stored employee id.
        lstParmValueList(1) = "2"
        lstParmList(2) = Constants.UserConstants.PARAMEMPLOYEEUSERID
        lstParmValueList(2) = CStr(mlngUserId)
        Try
            lstrData = GetDataFromServer(Constants.UserConstants.URL_LIST_EMPLOYEE_USER, lstParmList, lstParmValueList, False, Nothing, False, "")
            ' Here parsing and the count test sit inside the Try, so a reply that fails to parse
            ' is also reported through ExceptionHandler.
            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
            If CDbl(lobjRecordHelper.getField(0, 2)) > 0 Then
                lstrGrid = lstrData.Substring(0, lstrData.IndexOf("~")) & "~5|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId" & lstrData.Substring(lstrData.IndexOf("~"))
                lobjRecordHelper = New RecordSplitter.RecordHelper(lstrGrid)
                FillListBox(lobjRecordHelper, lstSubUsers)
            Else
                MessageBox.Show("Record not found", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                lstSubUsers.Items.Clear()
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnSubUsersFind_Click", ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Moves each selected sub-user from lstSubUsers into lstRemoveSubUsers, the queue whose ids
    ''' btnSave sends for deletion.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim lobjEmployeeItem As EmployeeItem
        Dim lintItemPos As Integer
        Dim lintItemCount As Integer = 0

        Try
            '**************************************************************************
            '                           Validations
            '**************************************************************************
            If lstSubUsers.SelectedItems.Count = 0 Then
                MessageBox.Show("Please select an Employee from the List of Employees", Me.Text, MessageBoxButtons.OK)
                Exit Sub
            End If

            ' The target list is set to show each item's Text before items are added, as
            ' FillListBox does for the search lists.
            lstRemoveSubUsers.DisplayMember = "Text"
            If lstSubUsers.SelectedItems.Count > 0 Then
                ' The loop runs once per item selected at the start and always takes
                ' SelectedItems(0): removing the moved item from lstSubUsers also drops it from
                ' the selection, so the next selected item comes to the front. With three
                ' selected, the passes take the first, then the second, then the third.
                For lintItemCount = 0 To (lstSubUsers.SelectedItems.Count - 1)
                    lobjEmployeeItem = CType(lstSubUsers.SelectedItems(0), EmployeeItem)
                    lintItemPos = lstSubUsers.Items.IndexOf(lobjEmployeeItem)
                    mstrSubUserUSId = lobjEmployeeItem.USId
                    ' A sub-user whose id is already queued stops the whole handler; items moved
                    ' in earlier passes stay moved, and this one stays in lstSubUsers.
                    CheckDuplicateSubUsers(mstrSubUserUSId, lstRemoveSubUsers)
                    If mblnRemoveDuplicate = True Then
                        MessageBox.Show("Record already exists", Me.Text, MessageBoxButtons.OK)
                        Exit Sub
                    End If

                    mstrSubUserFname = lobjEmployeeItem.FName
                    mstrSubUserLoginId = lobjEmployeeItem.LoginId
                    mstrSubUserBackOfficeId = lobjEmployeeItem.BackOfficeId
                    mstrSubUserLname = lobjEmployeeItem.LName

                    ' A new EmployeeItem is built from the copied fields instead of adding the
                    ' selected object itself.
                    lstRemoveSubUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))
                    ''''Remove The Item From Source ListBox
                    lstSubUsers.Items.RemoveAt(lintItemPos)
                Next
            End If

        Catch ex As Exception
            Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnRemove_Click", ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Scans every item of pstRemoveSubUsers and sets mblnRemoveDuplicate to True at the first one
    ''' whose USId equals pstrSubUserId as a string. The field is reset to False first, so an empty
    ''' list or no match leaves False. It answers only through that field, and every caller in this
    ''' form checks the field right after the call. Despite the parameter name, it is used with all
    ''' four target lists.
    ''' </summary>
    Public Sub CheckDuplicateSubUsers(ByVal pstrSubUserId As String, ByVal pstRemoveSubUsers As ListBox)
        Dim lintCounter As Integer = 0
        mblnRemoveDuplicate = False
        Dim lobjEmployeeItem As EmployeeItem
        Dim lstrUSId As String
        Try
            '**************************************************************************
            '                           Validations
            '**************************************************************************
            If pstRemoveSubUsers.Items.Count > 0 Then
                For lintCounter = 0 To (pstRemoveSubUsers.Items.Count - 1)
                    ' Each item is cast to EmployeeItem; every item this form adds to these lists
                    ' is an EmployeeItem.
                    lobjEmployeeItem = CType(pstRemoveSubUsers.Items(lintCounter), EmployeeItem)
                    lstrUSId = lobjEmployeeItem.USId
                    If pstrSubUserId = lstrUSId Then
                        mblnRemoveDuplicate = True
                        Exit Sub
                    End If
                Next
            End If

        Catch ex As Exception
            Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "CheckDuplicateSubUsers", ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Reverse of btnRemove: moves selected sub-users out of the removal queue back into
    ''' lstSubUsers, with the same SelectedItems(0) loop and a duplicate check against lstSubUsers.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Dim lobjEmployeeItem As EmployeeItem
        Dim lintItemPos As Integer
        Dim lintCounter As Integer = 0

        If lstRemoveSubUsers.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select an Employee from the List of Employees", Me.Text, MessageBoxButtons.OK)
            Exit Sub
        End If

        lstSubUsers.DisplayMember = "Text"
        If lstRemoveSubUsers.SelectedItems.Count > 0 Then
            For lintCounter = 0 To (lstRemoveSubUsers.SelectedItems.Count - 1)
                lobjEmployeeItem = CType(lstRemoveSubUsers.SelectedItems(0), EmployeeItem)
                lintItemPos = lstRemoveSubUsers.Items.IndexOf(lobjEmployeeItem)
                mstrSubUserUSId = lobjEmployeeItem.USId
                CheckDuplicateSubUsers(mstrSubUserUSId, lstSubUsers)
                ' On a duplicate the loop ends, leaving this item and any others still selected in
                ' the queue; moves from earlier passes are kept.
                If mblnRemoveDuplicate = True Then
                    MessageBox.Show("Record already exists", Me.Text, MessageBoxButtons.OK)
                    Exit For
                End If

                mstrSubUserFname = lobjEmployeeItem.FName
                mstrSubUserLoginId = lobjEmployeeItem.LoginId
                mstrSubUserBackOfficeId = lobjEmployeeItem.BackOfficeId
                mstrSubUserLname = lobjEmployeeItem.LName

                lstSubUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))
                lstRemoveSubUsers.Items.RemoveAt(lintItemPos)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Moves selected users from lstUsers into lstrAddUser, the queue whose ids btnSave sends as
    ''' additions, using the same front-of-selection loop and a duplicate check against the queue.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim lintCounter As Integer = 0
        Dim lstrFName As String
        Dim lstrLoginId As String
        Dim lstrBackOfficeId As String
        Dim lstrLname As String
        Dim lstrUSId As String
        Dim lobjEmployeeItem As EmployeeItem
        Dim lintItemPos As Integer

        If lstUsers.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select an User from the List of Users", Me.Text, MessageBoxButtons.OK)

            Exit Sub
        End If
        lstrAddUser.DisplayMember = "Text"
        If lstUsers.SelectedItems.Count > 0 Then
            For lintCounter = 0 To (lstUsers.SelectedItems.Count - 1)
                lobjEmployeeItem = CType(lstUsers.SelectedItems(0), EmployeeItem)
                lintItemPos = lstUsers.Items.IndexOf(lobjEmployeeItem)
                lstrUSId = lobjEmployeeItem.USId
                CheckDuplicateSubUsers(lstrUSId, lstrAddUser)
                If mblnRemoveDuplicate = True Then
                    MessageBox.Show("Record already exists", Me.Text, MessageBoxButtons.OK)
                    Exit For
                End If
                ' Each move has its own Try, so a failure is reported through ExceptionHandler and
                ' the loop goes on to the next pass.
                Try
                    lstrFName = lobjEmployeeItem.FName
                    lstrLoginId = lobjEmployeeItem.LoginId
                    lstrBackOfficeId = lobjEmployeeItem.BackOfficeId
                    lstrLname = lobjEmployeeItem.LName
                    lstrAddUser.Items.Add(New EmployeeItem(lstrUSId, lstrFName, lstrLname, lstrLoginId, lstrBackOfficeId))
                    lstUsers.Items.RemoveAt(lintItemPos)
                Catch ex As Exception
                    Cursor = Cursors.Default
                    ExceptionHandler(Me.Text, "btnAdd_Click", ex)
                Finally
                    Cursor = Cursors.Default
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Reverse of btnAdd: moves selected users out of lstrAddUser back into lstUsers, checking for
    ''' an id already in lstUsers, with each move in its own Try.
    ''' </summary>
    Private Sub btnRemoveUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveUser.Click
        Dim lintCounter As Integer = 0
        Dim lobjEmployeeItem As EmployeeItem
        Dim lintItemPos As Integer

        If lstrAddUser.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select an User from the List of Users", Me.Text, MessageBoxButtons.OK)

            Exit Sub
        End If
        lstUsers.DisplayMember = "Text"
        If lstrAddUser.SelectedItems.Count > 0 Then
            For lintCounter = 0 To (lstrAddUser.SelectedItems.Count - 1)
                lobjEmployeeItem = CType(lstrAddUser.SelectedItems(0), EmployeeItem)
                lintItemPos = lstrAddUser.Items.IndexOf(lobjEmployeeItem)
                mstrSubUserUSId = lobjEmployeeItem.USId
                CheckDuplicateSubUsers(mstrSubUserUSId, lstUsers)
                If mblnRemoveDuplicate = True Then
                    MessageBox.Show("Record already exists", Me.Text, MessageBoxButtons.OK)
                    Exit For
                End If
                Try
                    mstrSubUserFname = lobjEmployeeItem.FName
                    mstrSubUserLoginId = lobjEmployeeItem.LoginId
                    mstrSubUserBackOfficeId = lobjEmployeeItem.BackOfficeId
                    mstrSubUserLname = lobjEmployeeItem.LName
                    lstUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))
                    lstrAddUser.Items.RemoveAt(lintItemPos)
                Catch ex As Exception
                    Cursor = Cursors.Default
                    ExceptionHandler(Me.Text, "btnRemoveUser_Click", ex)
                Finally
                    Cursor = Cursors.Default
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sends the add queue and then the removal queue to the edit URL as two separate calls, each
    ''' with a comma-separated id list and the employee id.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim lstrEmployeeId As String
        Dim lstrDeleteUserIds As String
        Dim lstrAddUserIds As String
        Dim lstrData As String
        Dim lobjEmployeeItem As EmployeeItem
        Dim lintCounter As Integer
        Dim lobjAddSubUsers As EmployeeItem
        Dim lobjRemoveSubUsers As EmployeeItem
        Dim lstParmList(4) As String
        Dim lstParmValueList(4) As String

        If lstEmployees.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select an Employee from List of Employees", Me.Text, MessageBoxButtons.OK)
            Exit Sub
        End If

        ' With both queues empty there is nothing to send.
        If lstrAddUser.Items.Count = 0 And lstRemoveSubUsers.Items.Count = 0 Then
            MessageBox.Show("Please Add List of SubUsers to be Added/Removed", Me.Text, MessageBoxButtons.OK)
            Exit Sub
        End If

        If lstEmployees.SelectedItems.Count > 0 Then
            lobjEmployeeItem = CType(lstEmployees.SelectedItems(0), EmployeeItem)
            ' The employee is the one whose sub-users were last listed (mlngUserId). Before any
            ' sub-user search, or after a save, it comes from the current selection.
            If mlngUserId <> 0 Then
                lstrEmployeeId = CStr(mlngUserId)
            Else
                lstrEmployeeId = lobjEmployeeItem.USId
            End If
        End If

        If lstrAddUser.Items.Count > 0 Then
            For lintCounter = 0 To lstrAddUser.Items.Count - 1
                lobjAddSubUsers = CType(lstrAddUser.Items.Item(lintCounter), EmployeeItem)
                ' Each id is put in front of the list built so far, so the ids come out in reverse
                ' order with a trailing comma. For items A, B and C the text grows from "A," to
                ' "B,A," to "C,B,A,", and the Substring below trims it to "C,B,A".
                lstrAddUserIds = lobjAddSubUsers.USId & "," & lstrAddUserIds
            Next
            ' The queue holds at least one item here, so there is always a trailing comma to trim.
            lstrAddUserIds = lstrAddUserIds.Substring(0, lstrAddUserIds.Length - 1)
            lstParmList(0) = Constants.UserConstants.PARAMEMPLOYEEADDUSERS
            lstParmValueList(0) = lstrAddUserIds
            lstParmList(1) = Constants.UserConstants.PARAMEMPLOYEEUSERID
            lstParmValueList(1) = lstrEmployeeId
            Try
                lstrData = GetDataFromServer(Constants.UserConstants.URL_EDIT_EMPLOYEE_USERS, lstParmList, lstParmValueList, False, Nothing, False, "")
                ' The add queue is cleared as soon as its call succeeds, so if the removal call
                ' then fails the additions are not queued a second time and the removal queue
                ' remains.
                lstrAddUser.Items.Clear()
            Catch ex As Exception
                Cursor = Cursors.Default
                ExceptionHandler(Me.Text, "btnSave_Click", ex)
                ' A failed add call ends the save before the removal call, and both queues are
                ' kept.
                Exit Sub
            Finally
                Cursor = Cursors.Default
            End Try
        End If
        If lstRemoveSubUsers.Items.Count > 0 Then
            For lintCounter = 0 To lstRemoveSubUsers.Items.Count - 1
                lobjRemoveSubUsers = CType(lstRemoveSubUsers.Items.Item(lintCounter), EmployeeItem)
                lstrDeleteUserIds = lobjRemoveSubUsers.USId & "," & lstrDeleteUserIds
            Next
            lstrDeleteUserIds = lstrDeleteUserIds.Substring(0, lstrDeleteUserIds.Length - 1)
            ' The same two slots of the parameter arrays are reused; slot 0 now names the delete
            ' parameter instead of the add parameter.
            lstParmList(0) = Constants.UserConstants.PARAMEMPLOYEEDELETEUSERS
            lstParmValueList(0) = lstrDeleteUserIds
            lstParmList(1) = Constants.UserConstants.PARAMEMPLOYEEUSERID
            lstParmValueList(1) = lstrEmployeeId
            Try
                lstrData = GetDataFromServer(Constants.UserConstants.URL_EDIT_EMPLOYEE_USERS, lstParmList, lstParmValueList, False, Nothing, False, "")
            Catch ex As Exception
                Cursor = Cursors.Default
                ExceptionHandler(Me.Text, "btnSave_Click", ex)
                Exit Sub
            Finally
                Cursor = Cursors.Default
            End Try
        End If
        ' Both queues are cleared and the success message is shown once both calls have returned
        ' without error.
        lstRemoveSubUsers.Items.Clear()
        lstrAddUser.Items.Clear()
        mlngUserId = 0

        MessageBox.Show("Record Updated successfully", Me.Text, MessageBoxButtons.OK)

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

#Region "GotFocus Events"
    ''' <summary>
    ''' Each search box makes its own Find button the form's AcceptButton while it has focus, so
    ''' pressing Enter runs the search that matches the box being typed in.
    ''' </summary>
    Private Sub txtEmployee_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmployee.GotFocus
        Me.AcceptButton = Me.btnEmployeeFind
    End Sub


    Private Sub txtSubUser_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubUser.GotFocus
        Me.AcceptButton = Me.btnSubUsersFind
    End Sub
    Private Sub txtUser_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUser.GotFocus
        Me.AcceptButton = Me.btnUserFind
    End Sub
#End Region

End Class
