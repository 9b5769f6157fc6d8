Option Strict Off
Option Explicit On

Imports GUI
Imports GUI.Utilities
Imports CommonIndexBean
Imports RecordSplitter
Imports Utilities

Partial Public Class frmUserRoles

    '**************************************************************
    '*Module Name :  frmUserRoles
    '*
    '*Purpose      :  To mantain Actions,roles and map thru them
    '*               to back office user id
    '***************************************************************
    Inherits GUI.cmpForm

    ' HashTable to hold Actions
    ' HashTable to hold Role-Actions
    ' RecordSplitter objects

    ' Role being modified

    ' User Id Selected

#Region "Windows Form Designer generated code "

#End Region

    Private Sub InitializeComponentCustom()

        Me.txtRoleName.MaxLength = 30
        Me.txtUSBackOfficeId.MaxLength = 30
        Me.txtUserBackOfficeId.MaxLength = 30
        Me.txtRole.MaxLength = 30
        Me.txtSelectRole.MaxLength = 30
        Me.txtUserRole.MaxLength = 30

        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser

        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    '****************************************************************/
    '* Function Name:  InitializeTapRoles
    '* Inputs:        None
    '*
    '* Returns:       None
    '*
    '* Description:   Clears all Previous values from Action Controls 
    '*
    '* History:
    '*
    '* Date: 23rd Aug 2002
    '* 
    '****************************************************************
    Private Sub InitializeTapRoles()

        ' Initialize Listview
        lstActions.Items.Clear()

        ' Initialize Listview
        lstRoles.Items.Clear()

        ' Clear Column Headers
        lstRoles.Columns.Clear()
        ' The reset runs after the lists are cleared, so it leaves the buttons and role-action
        ' lists disabled over empty lists.
        RefreshTapRoles()

        ' Single selection keeps GetRoleDetails working on exactly one role.
        lstRoles.MultiSelect = False

    End Sub

    '****************************************************************/
    '* Function Name:  RefreshTapRoles
    '* Inputs:        None
    '*
    '* Returns:       None
    '*
    '* Description:   Clears all Previous values from Action Controls 
    '*
    '* History:
    '*
    '* Date: 23rd Aug 2002
    '***************************************************************/
    Private Sub RefreshTapRoles()

        ' Initialize Textbox Values
        txtRoleName.Text = ""
        txtRoleName.Enabled = False
        txtRole.Enabled = True
        txtRole.Text = ""
        txtRole.Focus()

        ' Disable Panels
        ' Initialize Initialize RoleActionLists and their Buttons
        EnableRoleActionsSelectButtons(False)

        ' Lists are cleared before being disabled, so no earlier role's actions stay visible.
        ClearRoleActionLists()

        ' Disable ListViews
        EnableRoleActionLists((False))

        btnSaveRoleActions.Enabled = False
        btnEditRole.Enabled = False
        btnDeleteRole.Enabled = False
        btnGetRoleDetails.Enabled = False


        ' Only finding or adding a role is possible after a reset. Edit, delete, details and save
        ' wait for a search result.
        btnFindRoles.Enabled = True
        btnAddRole.Enabled = True

    End Sub

    '****************************************************************/
    '* Function Name:  RefreshTapUserRoles
    '* Inputs:        None
    '*
    '* Returns:       None
    '*
    '* Description:   Clears all Previous values from Action Controls
    '*
    '* History:
    '*
    '* Date: 23rd Aug 2002
    ' 
    '****************************************************************
    Private Sub RefreshTapUserRoles()

        txtUSBackOfficeId.Text = ""
        txtUSBackOfficeId.Focus()
        txtUserRole.Text = ""
        txtUserRole.Enabled = False
        txtSelectRole.Text = ""
        lstUserRoles.Items.Clear()
        lstUserRoles.Enabled = False
        txtUserRole.Text = ""
        txtUserRole.Enabled = False
        lstAssignedUserRoles.Items.Clear()
        lstAssignedUserRoles.Enabled = False

        btnSaveUserRoles.Enabled = False
        EnableRoleSelectButtons(False)
        ' Roles cannot be fetched until a back-office id has been entered or picked again.
        btnGetRoles.Enabled = False

        ' Clearing the selected user id keeps a later save from using the previous user.
        mstrURUserId = ""
    End Sub

    '****************************************************************/
    '* Function Name:  EnableRoleSelectButtons
    '* Inputs:        Boolean pEnabled
    '*
    '* Returns:       None
    '*
    '* Description:   Enables or Disables Buttons on Roles Maintainence
    '*                Tab Page
    '*
    '* History:
    '*
    '* Date: 23rd Aug 2002
    '*
    '****************************************************************
    Private Sub EnableRoleSelectButtons(ByVal pEnabled As Boolean)

        btnAddAssignRoles.Enabled = pEnabled
        btnAddAssignRole.Enabled = pEnabled
        btnRemAssignedRole.Enabled = pEnabled
        btnRemAssignedRoles.Enabled = pEnabled

    End Sub

    '****************************************************************/
    '* Function Name:  RefreshTapUserActions
    '* Inputs:        None
    '*
    '* Returns:       None
    '*
    '* Description:   Clears all Previous values from Action Controls
    '*
    '* History:
    '*
    '* Date: 23rd Aug 2002
    ' 
    '****************************************************************
    Private Sub RefreshTapUserActions()

        txtUserBackOfficeId.Text = ""
        txtUserBackOfficeId.Focus()

        ' Clear the ListView
        lstUserActions.Items.Clear()
        EnableUserActionsSelectButtons(False)
        ClearUserActionLists()

        EnableUserActionLists(False)
        btnSaveUserActions.Enabled = False


    End Sub

    '****************************************************************/
    '* Function Name: EnableRoleActionsSelectButtons
    '* Inputs:        Boolean pEnabled
    '*
    '* Returns:       None
    '*
    '* Description:   Enables or Disables Buttons on Roles Maintainence
    '*                Tab Page
    '*
    '* History:
    '*
    '* Date: 23rd Aug 2002
    '* 
    '****************************************************************
    Private Sub EnableRoleActionsSelectButtons(ByVal pEnabled As Boolean)

        btnAddAllowActions.Enabled = pEnabled
        btnAddAllowAction.Enabled = pEnabled
        btnRemAllowAction.Enabled = pEnabled
        btnRemAllAllowActions.Enabled = pEnabled
        btnAddDisAllowActions.Enabled = pEnabled
        btnAddDisAllowAction.Enabled = pEnabled
        btnRemDisAllowAction.Enabled = pEnabled
        btnRemDisAllowActions.Enabled = pEnabled

    End Sub

    '****************************************************************/
    '* Function Name:  EnableRoleActionLists
    '* Inputs:        Boolean pEnabled
    '*
    '* Returns:       None
    '*
    '* Description:   Enables or Disables Action Lists on Roles Maintainence
    '*                Tab Page
    '*
    '* History:
    '*
    '* Date: 23rd Aug 2002
    ' 
    '****************************************************************
    Private Sub EnableRoleActionLists(ByVal pEnabled As Boolean)

        lstAllowedActions.Enabled = pEnabled
        lstDisAllowedActions.Enabled = pEnabled

    End Sub

    '****************************************************************/
    '* Function Name:  ClearRoleActionLists
    '* Inputs:         None
    '*
    '* Returns:       None
    '*
    '* Description:   Clears Values from Lists for Roles tab
    '*
    '* History:
    '*
    '* Date: 23rd Aug 2002
    ' 
    '****************************************************************
    Private Sub ClearRoleActionLists()

        lstAllowedActions.Items.Clear()
        lstDisAllowedActions.Items.Clear()

    End Sub

    '****************************************************************/
    '* Function Name:  ClearUserActionLists
    '* Inputs:         None
    '*
    '* Returns:       None
    '*
    '* Description:   Clears Values from Lists for user actions tab
    '*
    '* History:
    '*
    '* Date: 23rd Aug 2002
    ' 
    '****************************************************************
    Private Sub ClearUserActionLists()

        lstAllowedUserActions.Items.Clear()
        lstDisAllowedUserActions.Items.Clear()

    End Sub

    '****************************************************************/
    '* Function Name:  FillActionList
    '* Inputs:        Boolean pEnabled
    '*
    '* Returns:       None
    '*
    '* Description:   Fills Actions List for RoleMaintainence tab Page
    '*
    '* History:
    '*
    '* Date: 23rd Aug 2002
    '*
    '****************************************************************
    Private Sub FillActionList(ByVal pEnabled As Boolean)

        ' Enable / Disable Role Name
        txtRoleName.Text = ""
        ' The role name box is cleared every time. It is enabled only when the caller passes True.
        txtRoleName.Enabled = pEnabled

        'enable the search control
        lstActions.Enabled = True

        ' Initialize the Listview
        lstActions.Items.Clear()

        ' Clear Column Headers
        lstActions.Columns.Clear()

        ' The columns are cleared and re-added because this can run after GetRoleDetails has
        ' renamed the column to UNASSIGNED ACTIONS.
        lstActions.Columns.Add("ACTIONS", 200, HorizontalAlignment.Center)

        Dim objSourceAct As Action
        If Not mobjActionCollection Is Nothing Then
            For Each objSourceAct In mobjActionCollection
                ' A ListViewItem can belong to only one ListView at a time, so each list gets its own
                ' Action copy rather than the instance held in mobjActionCollection.
                Dim objAction As New Action(objSourceAct.ActionId, objSourceAct.Text)
                lstActions.Items.Add(objAction)
            Next
        End If


    End Sub

    '****************************************************************/
    '* Function Name:  FillUserActionList
    '* Inputs:        None
    '*
    '* Returns:       None
    '*
    '* Description:   Fills Actions List for User Actions tab Page
    '*
    '* History:
    '*
    '* Date: 23rd Aug 2002
    ' 
    '****************************************************************
    Private Sub FillUserActionList()


        ' Initialize the Listview
        lstUserActions.Items.Clear()

        ' Clear Column Headers
        lstUserActions.Columns.Clear()

        ' The single column is recreated on every fill, so repeated fills never add a second
        ' column.
        lstUserActions.Columns.Add("ACTIONS", 200, HorizontalAlignment.Center)

        Dim objSourceAct As Action
        If Not mobjActionCollection Is Nothing Then
            For Each objSourceAct In mobjActionCollection
                ' A fresh Action is built for the same reason as in FillActionList: an item already
                ' shown in another ListView cannot be added to this one.
                Dim objAction As New Action(objSourceAct.ActionId, objSourceAct.Text)
                lstUserActions.Items.Add(objAction)
            Next
        End If
    End Sub

    '****************************************************************/
    '* Function Name:  EnableUserActionsSelectButtons
    '* Inputs:        Boolean pEnabled
    '*
    '* Returns:       None
    '*
    '* Description:   Enables or Disables Buttons on User Actions Tab Page
    '*
    '* History:
    '*
    '* Date: 23rd Aug 2002
    ' 
    '****************************************************************
    Private Sub EnableUserActionsSelectButtons(ByVal pEnabled As Boolean)

        btnAddAllowUserAction.Enabled = pEnabled
        btnAddAllowUserActions.Enabled = pEnabled
        btnRemAllowUserAction.Enabled = pEnabled
        btnRemAllowUserActions.Enabled = pEnabled
        btnAddDisAllowUserActions.Enabled = pEnabled
        btnAddDisAllowUserAction.Enabled = pEnabled
        btnRemDisAllowUserAction.Enabled = pEnabled
        btnRemDisAllowUserActions.Enabled = pEnabled

    End Sub

    '****************************************************************/
    '* Function Name:  EnableUserActionLists
    '* Inputs:        Boolean pEnabled
    '*
    '* Returns:       None
    '*
    '* Description:   Enables or Disables Action Lists on User Actions Tab Page
    '*
    '* History:
    '*
    '* Date: 23rd Aug 2002
    ' 
    '****************************************************************
    Private Sub EnableUserActionLists(ByVal pEnabled As Boolean)

        lstAllowedUserActions.Enabled = pEnabled
        lstDisAllowedUserActions.Enabled = pEnabled

    End Sub

    '****************************************************************/
    '* Function Name:  FillListViewsHeader
    '* Inputs:         None
    '*
    '* Returns:       None
    '*
    '* Description:   Sets Column Heads for Actions
    '*
    '* History:
    '*
    '* Date: 23rd Aug 2002
    ' 
    '****************************************************************
    Private Sub FillListViewsHeader()

        ' Add The Columns first
        lstActions.Columns.Add("ACTIONS", 200, HorizontalAlignment.Center)
        ' Each single column is sized to the list width less 4 pixels, so it spans the whole list.
        lstAllowedActions.Columns.Add("ALLOWED  ACTIONS", lstAllowedActions.Width - 4, HorizontalAlignment.Center)
        lstDisAllowedActions.Columns.Add("DISALLOWED  ACTIONS", lstDisAllowedActions.Width - 4, HorizontalAlignment.Center)
        lstAssignedUserRoles.Columns.Add("ASSIGNED  ROLES", lstAssignedUserRoles.Width - 4, HorizontalAlignment.Center)
        lstUserRoles.Columns.Add("EXISTING ROLES", lstUserRoles.Width - 4, HorizontalAlignment.Center)
        lstUserActions.Columns.Add("ACTIONS ", 200, HorizontalAlignment.Center)
        lstAllowedUserActions.Columns.Add("ALLOWED  ACTIONS ", lstAllowedUserActions.Width - 4, HorizontalAlignment.Center)
        ' Only this list is cleared before its header is added. The other lists would gain a
        ' second column if this ran twice, so it runs only once, from a successful load.
        lstDisAllowedUserActions.Columns.Clear()
        lstDisAllowedUserActions.Columns.Add("DISALLOWED  ACTIONS", 200, HorizontalAlignment.Center)
    End Sub

    '*****************************************************************
    '* Function Name:  frmUserRoles_Load
    '*
    '* Inputs:        Two Objects sender & e 
    '*
    '* Returns:       None
    '*
    '* Description:   Gets all Actions in the system and stores in HashTable
    '*                Fills List-View 1 with Actions present in the system
    '*
    '* History:
    '*
    '* Date :23rd Aug 2002
    '* 
    '****************************************************************
    ' Form Load Event
    Private Sub frmUserRoles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim larrHeaders(1) As String
        Dim larrValues(1) As String
        Dim objMsg As Action
        Dim iCnt As Integer ' stores iteration value

        Dim lstrResultData As String ' resulting command from script

        txtRole.Focus()
        InitializeTapRoles()
        RefreshTapUserRoles()
        RefreshTapUserActions()

        Me.Cursor = Windows.Forms.Cursors.WaitCursor

        ' The header and value arrays are passed with no entries filled, so the action list is
        ' requested with no filter.
        lstrResultData = GetDataFromServer(Constants.ActionBean.SERVLET_GET_ACTIONS, larrHeaders, larrValues, False, Nothing, False, "")

        mobjRecordHelper = New RecordHelper(lstrResultData)

        ' Record 0 is a status header. Field 0 is non-zero on failure and field 1 then holds the
        ' message to show.
        If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
            MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' Headers are added only on a successful load. After an error the lists have no
            ' columns.
            FillListViewsHeader()

            mobjActionCollection = New Collection
            ' Convert the result to Data
            If mobjRecordHelper.numberOfFields(1) <> 0 Then
                For iCnt = 0 To mobjRecordHelper.numberOfFields(1) - 1
                    ' Actions come back column-wise: record 1 holds the ids and record 2 the
                    ' texts, paired by the same index iCnt.
                    objMsg = New Action(mobjRecordHelper.getField(1, iCnt), mobjRecordHelper.getField(2, iCnt))
                    ' Add to the HashTable

                    mobjActionCollection.Add(objMsg)

                    ' Add to Available Actions List-View

                    lstActions.Items.Add(objMsg)
                Next iCnt
            Else
                ' With no actions the collection is set to Nothing rather than left empty.
                ' GetRoleDetails tests for Nothing before walking it.
                mobjActionCollection = Nothing
            End If
            ' The user actions list stays empty until it is filled for the user actions tab.
            lstUserActions.Items.Clear()
        End If
        Me.Cursor = Windows.Forms.Cursors.Default
        ' invisible user actions control 
        pnlUserActions.Visible = False
        ' Both panels are hidden at load along with the user actions panel.
        pnlSaveCancel.Visible = False
        pnlAddRemove.Visible = False
    End Sub


    '*****************************************************************
    '* Function Name:  btnFindRoles_Click
    '*
    '* Inputs:        Two Objects sender & e 
    '*
    '* Returns:       None
    '*
    '* Description:   Finds all Roles for a particular value in the system
    '*
    '*                Sets The Column Head and FillsList-view 2 with Roles retrieved from the server through HashTable 
    '*
    '* History:
    '*
    '* Date :23rd Aug 2002
    '*
    '****************************************************************
    '  ' this procedure is common whether we came here thru add Role or
    '    ' edit role or delete role
    '****************************************************************/

    Private Sub Find()

        ' Only index 0 of these arrays is filled, with the role name filter.
        Dim larrHeaders(2) As String
        Dim larrValues(2) As String
        Dim objMsg As Role
        Dim lstrResultData As String ' resulting command from script
        Dim lintNoRec As Integer ' the no of records from the server
        Dim iCnt As Integer ' stores iteration value

        Me.Cursor = Windows.Forms.Cursors.WaitCursor

        lstRoles.Enabled = True
        lstRoles.Items.Clear()
        ' The column is cleared here and re-added at 612 only on success. After an error the list
        ' is left without a header.
        lstRoles.Columns.Clear()

        larrHeaders(0) = Constants.AccesscontrolConstants.PARAMROLENAME
        ' The typed role text is sent trimmed. An empty box sends an empty filter.
        larrValues(0) = txtRole.Text.Trim

        lstrResultData = GetDataFromServer(Constants.RoleBean.SERVLET_LIST_ROLES, larrHeaders, larrValues, False, Nothing, False, "")

        mobjRecordHelper = New RecordHelper(lstrResultData)

        Me.Cursor = Windows.Forms.Cursors.Default
        ' check if the enquiry was proper or if error occured
        If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
            MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A failed search resets the whole roles tab, including the role text just typed.
            RefreshTapRoles()
            Exit Sub
        End If

        lstRoles.Columns.Add(" EXISTING ROLES", lstRoles.Width - 4, HorizontalAlignment.Center)

        ' Record 0 field 2 is the row count. It is converted through Int16, so a count above 32767
        ' throws OverflowException.
        lintNoRec = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
        ' The delete and details buttons follow this count, not the number of role fields actually
        ' read. A positive count with an empty record 1 still enables them over an empty list.
        If lintNoRec > 0 Then
            ' Convert the result to Data
            If mobjRecordHelper.numberOfFields(1) <> 0 Then

                For iCnt = 0 To mobjRecordHelper.numberOfFields(1) - 1
                    ' Create objects with all the fields specified above
                    objMsg = New Role(mobjRecordHelper.getField(1, iCnt), mobjRecordHelper.getField(2, iCnt))
                    lstRoles.Items.Add(objMsg)
                Next iCnt

            End If
            btnDeleteRole.Enabled = True
            btnGetRoleDetails.Enabled = True
        Else
            btnDeleteRole.Enabled = False
            btnGetRoleDetails.Enabled = False
            MessageBox.Show("No Such Role Present", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' After any search the role-action panes are cleared and locked, so details of an earlier
        ' role never sit beside the new list.
        btnSaveRoleActions.Enabled = False
        btnEditRole.Enabled = False
        ClearRoleActionLists()
        EnableRoleActionLists(False)
        EnableRoleActionsSelectButtons(False)
    End Sub

    Private Sub btnFindRoles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnFindRoles.Click
        Find()
    End Sub

    '****************************************************************/
    '* Function Name:  btnAddAllowActions_Click
    '*
    '* Inputs:        Two Objects sender & e
    '*
    '* Returns:       None
    '*
    '* Description:   Allows all Actions
    '*
    '* History:
    '*
    '* Date :23rd Aug 2002
    '*
    '****************************************************************

    Private Sub btnAddAllowActions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddAllowActions.Click
        MoveAllActions(lstActions, lstAllowedActions)
    End Sub

    '****************************************************************/
    '* Function Name:  btnAddAllowAction_Click
    '*
    '* Inputs:        Two Objects sender & e
    '*
    '* Returns:       None
    '*
    '* Description:   Allows Selected Actions
    '*
    '* History:
    '*
    '* Date :23rd Aug 2002
    '* 
    '****************************************************************
    Private Sub btnAddAllowAction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddAllowAction.Click
        ' Move Actions

        If lstActions.Items.Count > 0 Then
            If lstActions.SelectedItems.Count > 0 Then
                ' Moving needs at least one selected item. An empty source list does nothing and
                ' shows no message.
                MoveSelectedActions(lstActions, lstAllowedActions)
            Else
                MessageBox.Show(" Please Select Actions to be Allowed", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    '****************************************************************/
    '* Function Name:  btnRemAllowAction_Click
    '*
    '* Inputs:        Two Objects sender & e
    '*
    '* Returns:       None
    '*
    '* Description:   Removes Selected Actions
    '*
    '* History:
    '*
    '* Date :23rd Aug 2002
    '*
    '****************************************************************

    Private Sub btnRemAllowAction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemAllowAction.Click
        ' Remove / Delete from Roles

        If lstAllowedActions.Items.Count > 0 Then
            If lstAllowedActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstAllowedActions, lstActions)
            Else
                MessageBox.Show(" Please Select Actions to be Removed", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    '****************************************************************/
    '* Function Name:  btnRemAllAllowActions_Click
    '*
    '* Inputs:        Two Objects sender & e
    '*
    '* Returns:       None
    '*
    '* Description:   Removes all Actions
    '*
    '* History:
    '*
    '* Date :23rd Aug 2002
    '*
    '****************************************************************

    Private Sub btnRemAllAllowActions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemAllAllowActions.Click
        MoveAllActions(lstAllowedActions, lstActions)
    End Sub
    '****************************************************************/
    '* Function Name:  btnAddDisAllowActions_Click
    '*
    '* Inputs:        Two Objects sender & e
    '*
    '* Returns:       None
    '*
    '* Description:   Disallows All Actions
    '*
    '* History:
    '*
    '* Date :23rd Aug 2002
    '* 
    '****************************************************************

    Private Sub btnAddDisAllowActions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddDisAllowActions.Click
        MoveAllActions(lstActions, lstDisAllowedActions)
    End Sub

    '****************************************************************/
    '* Function Name:  btnAddDisAllowAction_Click
    '*
    '* Inputs:        Two Objects sender & e
    '*
    '* Returns:       None
    '*
    '* Description:   Disallows selected Actions
    '*
    '* History:
    '*
    '* Date :23rd Aug 2002
    '*
    '****************************************************************

    Private Sub btnAddDisAllowAction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddDisAllowAction.Click

        If lstActions.Items.Count > 0 Then
            ' An empty source list does nothing and shows no message.
            If lstActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstActions, lstDisAllowedActions)
            Else
                MessageBox.Show(" Please Select Actions to be Disallowed", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    '****************************************************************/
    '* Function Name:  btnRemDisAllowAction_Click
    '*
    '* Inputs:        Two Objects sender & e
    '*
    '* Returns:       None
    '*
    '* Description:   Removes selected disallowed Actions
    '*
    '* History:
    '*
    '* Date :23rd Aug 2002
    '* 
    '****************************************************************

    Private Sub btnRemDisAllowAction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemDisAllowAction.Click
        ' Remove / Delete from Roles

        If lstDisAllowedActions.Items.Count > 0 Then
            If lstDisAllowedActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstDisAllowedActions, lstActions)
            Else
                MessageBox.Show(" Please Select Actions to be Removed", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    '****************************************************************/
    '* Function Name:  btnRemDisAllowActions_Click
    '*
    '* Inputs:        Two Objects sender & e
    '*
    '* Returns:       None
    '*
    '* Description:   Removes all disallowed Actions
    '*
    '* History:
    '*
    '* Date :23rd Aug 2002
    '* 
    '****************************************************************

    Private Sub btnRemDisAllowActions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemDisAllowActions.Click
        MoveAllActions(lstDisAllowedActions, lstActions)
    End Sub


    Private Sub UserSearch()
        ' This form stays hidden until ReceiveSelectedUser runs. That handler shows it again and
        ' hides the search window.
        Me.Visible = False
        If gblnMDIChild Then
            ' The search window is put under the same MDI parent only when this form runs as an
            ' MDI child.
            mobjFrmUserSearch.MdiParent = Me.MdiParent
        End If

        mobjFrmUserSearch.MultiSelect = False

        mobjFrmUserSearch.Show()

    End Sub

    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        If Not e Is Nothing Then
            If Not e.Users Is Nothing Then
                Dim objUser As Search.SearchedUser
                Dim objUsers As Collection
                objUsers = e.Users
                If objUsers.Count > 0 Then
                    ' A VB Collection is 1-based, so Item(1) is the first user. MultiSelect is
                    ' switched off at 830, so only one user is expected.
                    objUser = objUsers.Item(1)
                    ' mstrButtonName picks which tab receives the chosen id. Any other value
                    ' ignores the selection but still restores this form below.
                    Select Case mstrButtonName
                        Case "btnSearchUser"
                            txtUSBackOfficeId.Text = objUser.BackOfficeId
                        Case "btnUserSearch"
                            txtUserBackOfficeId.Text = objUser.BackOfficeId
                    End Select
                End If
            End If
        End If

        If Not sender Is Nothing Then
            ' sender is typed Object, so Hide is resolved by late binding under Option Strict Off.
            sender.Hide()
        End If
        ' This form is hidden in UserSearch while the search window is open. It is shown again
        ' here on every return, whether or not a user was chosen.
        Me.Visible = True
    End Sub

    ''************************************************************************************
    ''* Sub Name        : MoveAllActions(pLstSource, pLstTarget)
    ''*
    ''* Called by       : Throughout
    ''*
    ''* Inputs          : pLstSource : ListView
    ''*                   pLstTarget : ListView
    ''*
    ''* Entry Condition : None
    ''*
    ''* Outputs         : None
    ''*
    ''* Exit Condition  : None
    ''*
    ''* Description     : Moves all items from pLstSource to pLstTarget
    ''*
    ''************************************************************************************/
    Private Shared Sub MoveAllActions(ByRef pLstSource As ListView, ByRef pLstTarget As ListView)

        Dim lobjAction As Action
        Dim iIndex As Integer

        iIndex = pLstSource.Items.Count

        If iIndex > 0 Then
            For iCount As Integer = 0 To iIndex - 1
                ' Removing the head item shifts the rest down, so index 0 is always the next one
                ' to move. The count was taken before the loop because Items.Count shrinks on each
                ' pass.
                lobjAction = pLstSource.Items.Item(0)
                ' Remove from Control 1
                pLstSource.Items.Remove(lobjAction)
                ' Add to Control 2
                pLstTarget.Items.Add(lobjAction)
            Next iCount
        End If

    End Sub

    ''************************************************************************************
    ''* Sub Name        : MoveSelectedActions(pLstSource, pLstTarget)
    ''*
    ''* Called by       : Throughout
    ''*
    ''* Inputs          : pLstSource : ListView
    ''*                   pLstTarget : ListView
    ''*
    ''* Entry Condition : None
    ''*
    ''* Outputs         : None
    ''*
    ''* Exit Condition  : None
    ''*
    ''* Description     : Moves Currently Selected Items from pLstSource to pLstTarget
    ''*
    ''************************************************************************************/

    Private Shared Sub MoveSelectedActions(ByRef pLstSource As ListView, ByRef pLstTarget As ListView)

        Dim iCount As Integer ' iteration counter
        Dim lobjAction As Action
        Dim iIndex As Integer

        iIndex = pLstSource.SelectedItems.Count

        For iCount = 0 To iIndex - 1
            ' Removing an item also drops it from SelectedItems, so index 0 is always the next
            ' selected item still to move. The count at 920 was taken before any removal for the
            ' same reason.
            lobjAction = pLstSource.SelectedItems.Item(0)
            ' Remove from Control 1
            pLstSource.Items.Remove(lobjAction)
            ' Add to Control 2
            pLstTarget.Items.Add(lobjAction)
        Next iCount
        'Deselect the Selected Item
        pLstSource.SelectedItems.Clear()
        ' Both lists are left with no selection after the move.
        pLstTarget.SelectedItems.Clear()

    End Sub

    '****************************************************************
    '* Function Name:  CheckDuplicateRoles
    '* Inputs:        String RoleId
    '*
    '* Returns:       Boolean
    '*
    '* Description:   Checks whether a role is already assigned
    '*                to a user And returns true if it is already
    '*                assigned or false otherwise
    '*
    '* History:
    '*
    '* Date: 23rd Aug 2002
    '****************************************************************

    Function CheckDuplicateRoles(ByVal pstrRoleId As String) As Boolean

        Dim iCount As Integer
        Dim lobjMsg As Role
        ' fore each bullet in the esisting roles check 
        ' for matching of role id with input role id
        ' if matched return true
        '
        CheckDuplicateRoles = False
        If lstAssignedUserRoles.Items.Count > 0 Then
            ' This is a linear scan comparing RoleId with the = operator. It returns False when
            ' the assigned list is empty.
            For iCount = 0 To lstAssignedUserRoles.Items.Count - 1
                lobjMsg = lstAssignedUserRoles.Items.Item(iCount)
                If pstrRoleId = lobjMsg.RoleId Then
                    CheckDuplicateRoles = True
                    Exit For
                End If
            Next iCount
        End If

    End Function

    '****************************************************************
    '* Function Name:  GetRoleDetails
    '* Inputs:        None
    '*
    '* Returns:       None
    '*
    '* Description:   Gets the actions of the selected role from the server
    '*                and splits them into allowed, disallowed and
    '*                unassigned actions
    '****************************************************************
    Private Sub GetRoleDetails()

        Dim lstrResultData As String ' resulting command from script
        Dim larrHeaders(2) As String
        Dim larrValues(2) As String
        Dim lintNoRec As Integer ' the no of records from the server
        Dim iCnt As Integer ' stores iteration value
        Dim objAction As Action
        Dim objNewAction As Action
        Dim objRoleAction As RoleActions
        Dim lblnFound As Boolean
        Dim objSourceAct As Action
        Dim iAllowed As Integer
        Dim objAllowed As Action
        Dim iDisAllowed As Integer
        Dim objDisAllowed As Action

        Me.Cursor = Windows.Forms.Cursors.WaitCursor

        ' This needs exactly one role selected in lstRoles, or Item(0) throws. MultiSelect is
        ' switched off at 133, so there is never more than one.
        mobjEditRole = lstRoles.SelectedItems.Item(0)

        larrHeaders(0) = Constants.RoleBean.f_Id
        larrValues(0) = mobjEditRole.RoleId

        lstrResultData = GetDataFromServer(Constants.RoleActionBean.SERVLET_GET_ROLE_DETAILS, larrHeaders, larrValues, False, Nothing, False, "")

        mobjRecordHelper = New RecordHelper(lstrResultData)

        If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
            MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On a failed fetch the roles tab is reset, the full action list is restored without
            ' enabling the role name, and the role list loses its items and column.
            RefreshTapRoles()
            FillActionList(False)
            lstRoles.Items.Clear()
            lstRoles.Columns.Clear()
        Else
            ' The available list is rebuilt below as the unassigned actions only, so its old
            ' contents go first.
            lstActions.Items.Clear()
            EnableRoleActionLists(True)
            ClearRoleActionLists()
            txtRoleName.Enabled = True
            txtRoleName.Text = mobjEditRole.Text

            mobjRoleActionCollection = New Collection

            ' The role-action rows start at record 1, so row iCnt is read from record iCnt + 1.
            lintNoRec = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            If lintNoRec > 0 Then
                For iCnt = 0 To lintNoRec - 1
                    If Not mobjActionCollection Is Nothing Then
                        For Each objAction In mobjActionCollection
                            ' A role-action row whose action id matches nothing in
                            ' mobjActionCollection is skipped entirely. It reaches neither list
                            ' nor mobjRoleActionCollection.
                            If objAction.ActionId = mobjRecordHelper.getField(iCnt + 1, 1) Then
                                objNewAction = New Action(objAction.ActionId, objAction.Text)
                                ' Field 2 of a role-action row is 0 for allowed and 1 for
                                ' disallowed. Any other value puts the action in neither list, yet
                                ' the row is still kept in mobjRoleActionCollection and the action
                                ' later shows as unassigned.
                                If CDbl(mobjRecordHelper.getField(iCnt + 1, 2)) = 0 Then
                                    lstAllowedActions.Items.Add(objNewAction)
                                ElseIf CDbl(mobjRecordHelper.getField(iCnt + 1, 2)) = 1 Then
                                    lstDisAllowedActions.Items.Add(objNewAction)
                                End If
                                ' This only drops the local reference. The item stays in whichever
                                ' list received it.
                                objNewAction = Nothing
                                ' Fields 0, 1 and 3 of the row are kept so the role-action can be
                                ' identified later. Field 2 only chooses the list.
                                objRoleAction = New RoleActions(mobjRecordHelper.getField(iCnt + 1, 0), mobjRecordHelper.getField(iCnt + 1, 1), mobjRecordHelper.getField(iCnt + 1, 3))
                                mobjRoleActionCollection.Add(objRoleAction)
                                Exit For
                            End If
                        Next
                    End If
                Next iCnt
            End If

            ' The record after the last role-action row carries the role's RowState and CreatedBy.
            ' For example, with 3 role-actions, records 1 to 3 hold the actions and record 4 holds
            ' these two fields.
            If mobjRecordHelper.numberOfFields(lintNoRec + 1) <> 0 Then
                mobjEditRole.RowState = mobjRecordHelper.getField(lintNoRec + 1, 0)
                mobjEditRole.CreatedBy = mobjRecordHelper.getField(lintNoRec + 1, 1)
            End If

            lstActions.Columns.Clear()
            lstActions.Columns.Add("UNASSIGNED ACTIONS", 200, HorizontalAlignment.Center)

            ' Unassigned actions are every known action whose id is in neither the allowed nor the
            ' disallowed list. Each action is checked against both lists in full.
            If Not mobjActionCollection Is Nothing Then
                For Each objSourceAct In mobjActionCollection
                    lblnFound = False
                    If lstAllowedActions.Items.Count > 0 Then
                        For iAllowed = 0 To lstAllowedActions.Items.Count - 1
                            objAllowed = lstAllowedActions.Items.Item(iAllowed)
                            If objSourceAct.ActionId = objAllowed.ActionId Then
                                lblnFound = True
                                Exit For
                            End If
                        Next iAllowed
                    End If
                    If lstDisAllowedActions.Items.Count > 0 Then
                        For iDisAllowed = 0 To lstDisAllowedActions.Items.Count - 1
                            objDisAllowed = lstDisAllowedActions.Items.Item(iDisAllowed)
                            If objSourceAct.ActionId = objDisAllowed.ActionId Then
                                lblnFound = True
                                Exit For
                            End If
                        Next iDisAllowed
                    End If
                    If Not lblnFound Then
                        ' This adds the instance held in mobjActionCollection itself, not a copy
                        ' as FillActionList does.
                        lstActions.Items.Add(objSourceAct)
                    End If
                Next
            End If

            ' The lists are filled while enabled, then locked again. Editing waits for
            ' btnEditRole, which is enabled at 1087.
            EnableRoleActionLists(False)
            txtRoleName.Enabled = False
            lstActions.Enabled = False
            btnEditRole.Enabled = True
        End If

        ' The selection is cleared once the role is held in mobjEditRole, so details need a fresh
        ' selection to load again.
        lstRoles.SelectedItems.Clear()
        Me.Cursor = Windows.Forms.Cursors.Default
    End Sub

End Class
