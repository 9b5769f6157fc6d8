Option Strict Off
Option Explicit On

Imports SearchControl.clsSearchControl
Imports GUI.Utilities
Imports InheritedList.clsInheritedList
Imports GUI.ApplicationObject
Imports GUI.Constants
Imports GUI.AppConstants


Partial Public Class frmUserRoles
	Inherits GUI.cmpForm
	
	' Form UserRoles
	
	' This is the Role Action Collection Of Allowed Actions
	
	Private Sub SaveRoleActionDetails()
		' Saves the RoleName to the DB and there onto AccessControl in Server
		' Saves the RoleActions DB
		' Show a MSGBOX that the details are saved and Enable the Edit Role Button
		
		Dim strRecord As String
		Dim intCount As Integer
		Dim intLoop As Integer
		Dim intTotalCount As Integer
		Dim objAllowedAction As Action
		Dim objDisAllowedAction As Action
		Dim strQueryString(), strQueryValue() As String
		Dim objRoleActions As RoleActions
		Dim blnCheck As Boolean
		
		intCount = 0
		
		' To know the Total Number of Items in the lstAllowedActions and lstDisAllowedActions, to fix the size of qureyvalue and querystring
		intTotalCount = lstAllowedActions.Items.Count + lstDisAllowedActions.Items.Count
		
		Me.Cursor = Cursors.WaitCursor
		If mobjEditRole Is Nothing Then
			' If it is not an edit Role then 2 * intTotalCount for *_AcId1 and *_Grant1 or *_ID1 and *_Rowstate1 plus 3 extra for ROleName, rowcount,roleid
			ReDim strQueryString(2 * intTotalCount + 3)
			ReDim strQueryValue(2 * intTotalCount + 3)
			' Role Information
			strQueryString(0) = Constants.RoleBean.f_Name
			strQueryValue(0) = txtRoleName.Text.Trim
			
			'This is reset to 1 because it has started filling from the first
			intCount = 1
		Else
			' 4 * intTotalCount for *ID*1 and *Grant*1 and *_AcId1 and *_Rowstate1 plus 7 extra for ROleName, rowcount,roleid
			ReDim strQueryString(4 * intTotalCount + 7)
			ReDim strQueryValue(4 * intTotalCount + 7)
			
			' Role Information
			strQueryString(0) = Constants.RoleBean.f_Id
			strQueryValue(0) = mobjEditRole.RoleId
			
			strQueryString(1) = Constants.RoleBean.f_Name
			strQueryValue(1) = txtRoleName.Text.Trim
			
			strQueryString(2) = Constants.RoleBean.f_RowState
			strQueryValue(2) = mobjEditRole.RowState
			
			strQueryString(3) = Constants.RoleBean.f_CreatedBy
			strQueryValue(3) = mobjEditRole.CreatedBy
			
			'This is reset to 4 because it has started filling from the fourth
			intCount = 4
		End If
		
		' COntains the Total Nuber of Records
		strQueryString(intCount) = Constants.AccesscontrolConstants.PARAMROWCOUNT
		' The row count is the total of allowed and disallowed actions, which is one more than the
		' highest suffix sent.
		strQueryValue(intCount) = CStr(intTotalCount)
		
		intCount = intCount + 1
		
		' Checking and Filling Allowed actions
		If lstAllowedActions.Items.Count > 0 Then
			For intLoop = 0 To lstAllowedActions.Items.Count - 1
				objAllowedAction = lstAllowedActions.Items.Item(intLoop)
				
				' Fill the allocated actions
				strQueryString(intCount) = Constants.RoleActionBean.f_AcId & CStr(intLoop)
				strQueryValue(intCount) = objAllowedAction.ActionId
				
				' Fill in the Allowed ACtions by filling the Grant Field with a value of 0
				strQueryString(intCount + 1) = Constants.RoleActionBean.f_Grant & CStr(intLoop)
				' A Grant of 0 marks an allowed action and a Grant of 1 marks a disallowed one.
				strQueryValue(intCount + 1) = CStr(0)
				intCount = intCount + 2
				
				' If mobjEditRole has been instantiated then it has to be an Edit Role action
				' So Check if the AcId of the allowed actions is present in the mobjRoleactioncollection
				' If yes then insert the appropriate roleactionid to which the current action needs to be linked(by passing the id of the action which is in the roleActions table)
				' If No then it is a new action that is being added or being assigned for the role
				If Not mobjEditRole Is Nothing Then
					blnCheck = False
					If Not mobjRoleActionCollection Is Nothing Then
						For Each objRoleActions In mobjRoleActionCollection
							' When the action is already linked to this role, its RoleActionId and
							' RowState are sent back, so the server links to that existing row.
							If objRoleActions.ActionId = objAllowedAction.ActionId Then
								blnCheck = True
								' Fill the allocated actions
								strQueryString(intCount) = Constants.RoleActionBean.f_Id & CStr(intLoop)
								strQueryValue(intCount) = objRoleActions.RoleActionId
								
								strQueryString(intCount + 1) = Constants.RoleActionBean.f_RowState & CStr(intLoop)
								strQueryValue(intCount + 1) = objRoleActions.RowState
								
								Exit For
							End If
						Next objRoleActions
					End If
					' If function returned false then the action is a new action that needs to be assigned to the role
					If blnCheck = False Then
						strQueryString(intCount) = Constants.RoleActionBean.f_Id & CStr(intLoop)
						' The literal text "Null" in both Id and RowState marks the action as new
						' to this role.
						strQueryValue(intCount) = "Null" '(for an Insert the Id should be Null)
						
						strQueryString(intCount + 1) = Constants.RoleActionBean.f_RowState & CStr(intLoop)
						strQueryValue(intCount + 1) = "Null"
					End If
					intCount = intCount + 2
				End If
			Next intLoop
		End If
		' Checking and Filling Disallowed actions
		If lstDisAllowedActions.Items.Count > 0 Then
			For intLoop = 0 To lstDisAllowedActions.Items.Count - 1
				objDisAllowedAction = lstDisAllowedActions.Items.Item(intLoop)
				' Fill the allocated actions
				' Note : allocated actions and the disallowed action Ids have to be continuous as on the server side while populating the table (via an Insert) the intcount starts with 0
				strQueryString(intCount) = Constants.RoleActionBean.f_AcId & CStr(lstAllowedActions.Items.Count + intLoop)
				strQueryValue(intCount) = objDisAllowedAction.ActionId
				' Fill in the DisAllowedAction by filling the Grant Field with a value of 1
				strQueryString(intCount + 1) = Constants.RoleActionBean.f_Grant & CStr(lstAllowedActions.Items.Count + intLoop)
				strQueryValue(intCount + 1) = CStr(1)
				intCount = intCount + 2
				
				' If mobjEditRole has been instantiated then it has to be an Edit Role action
				' So Check if the AcId of the allowed actions is present in the mobjRoleactioncollection
				' If yes then insert the appropriate roleactionid to which the current action needs to be linked(by passing the id of the action which is in the roleActions table)
				' If No then it is a new action that is being added or being assigned for the role
				If Not mobjEditRole Is Nothing Then
					' Check if the action is present in the rowaction collection
					blnCheck = False
					
					If Not mobjRoleActionCollection Is Nothing Then
						For Each objRoleActions In mobjRoleActionCollection
							If objRoleActions.ActionId = objDisAllowedAction.ActionId Then
								blnCheck = True
								' Fill the allocated actions
								' Note : allocated actions and the disallowed action Ids have to be continuous as on the server side while populating the table (via an Insert) the intcount starts with 0
								strQueryString(intCount) = Constants.RoleActionBean.f_Id & CStr(lstAllowedActions.Items.Count + intLoop)
								strQueryValue(intCount) = objRoleActions.RoleActionId
								
								strQueryString(intCount + 1) = Constants.RoleActionBean.f_RowState & CStr(lstAllowedActions.Items.Count + intLoop)
								strQueryValue(intCount + 1) = objRoleActions.RowState
								
								Exit For
							End If
						Next objRoleActions
					End If
					' If function returned false then the action is a new action that needs to be assigned to the role
					If blnCheck = False Then
						strQueryString(intCount) = Constants.RoleActionBean.f_Id & CStr(lstAllowedActions.Items.Count + intLoop)
						strQueryValue(intCount) = "Null" '(for an Insert the Id should be Null)
						
						strQueryString(intCount + 1) = Constants.RoleActionBean.f_RowState & CStr(lstAllowedActions.Items.Count + intLoop)
						strQueryValue(intCount + 1) = "Null"
					End If
					intCount = intCount + 2
				End If
			Next intLoop
		End If
		
		
		If Not mobjEditRole Is Nothing Then
			' Edit the role if it is an edit role else add it
			strRecord = modMDI.GetDataFromServer(Constants.RoleActionBean.SERVLET_EDIT_ROLE, strQueryString, strQueryValue, False, Nothing, False, "")
		Else
			strRecord = modMDI.GetDataFromServer(Constants.RoleActionBean.SERVLET_ADD_ROLE, strQueryString, strQueryValue, False, Nothing, False, "")
		End If
		
		mobjRecordHelper = New RecordSplitter.RecordHelper(strRecord)
		Me.Cursor = Cursors.Default
		
		' Field (0,0) of the reply is a status code, where anything other than 0 is a failure, and
		' field (0,1) is the message shown to the user. CDbl throws if the code is not numeric.
		If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
			MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
			FillActionList(False)
			Call RefreshTapRoles()
			' On failure the roles list is emptied, columns included, so the user has to search
			' again.
			lstRoles.Items.Clear()
			lstRoles.Columns.Clear()
		Else
			MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
			' A reply header with fewer than three fields carries no row count, so the screen is
			' only refreshed.
			If mobjRecordHelper.numberOfFields(0) < 3 Then
				FillActionList(False)
				Call RefreshTapRoles()
			Else
				
				' Field (0,2) gives the number of role-action rows, which follow in rows 1 to
				' intRows. Convert.ToInt16 throws OverflowException for a count above 32767.
				Dim intRows As Integer = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
				mobjRoleActionCollection = New Collection
				If intRows > 0 Then
					' Get the roleactions returned in the string
					For intLoop2 As Integer = 0 To intRows - 1
						mobjRoleActionCollection.Add(New RoleActions(mobjRecordHelper.getField(intLoop2 + 1, 0), mobjRecordHelper.getField(intLoop2 + 1, 1), mobjRecordHelper.getField(intLoop2 + 1, 2)))
					Next 
				Else
					' Nothing is stored rather than an empty collection; every reader checks Is
					' Nothing before looping.
					mobjRoleActionCollection = Nothing
				End If
				
				' The row after the role actions carries the role's RowState and CreatedBy, and
				' for a new role its id in field 2.
				If mobjRecordHelper.numberOfFields(intRows + 1) <> 0 Then
					If mobjEditRole Is Nothing Then
						' If the role does not already exist (string is empty then it is already at the end of the string this is die to validations) then
						' add the role to the roles list view and also add the action to the unallocated Actions LIstview
						mobjEditRole = New Role(mobjRecordHelper.getField(intRows + 1, 2), txtRoleName.Text.Trim)
						' Check if it is the first time coming in today if it is then the items and the column header
						' would have been cleared therefore need to add the column header again
						If lstRoles.Items.Count = 0 Then
							lstRoles.Columns.Clear()
							'the constant and formula is to specify the width of the listview
							lstRoles.Columns.Add("ROLES", lstRoles.Width - 4, HorizontalAlignment.Center)
						End If
						Call lstRoles.Items.Add(mobjEditRole)
						' lstActions has already been populated with the unassigned actions in the editrole button just becoz of this else need to do the follwing code
						' As this required to be done only once
						lstActions.Columns.Clear()
						lstActions.Columns.Add("UNASSIGNED ACTIONS", 200, HorizontalAlignment.Center)
					Else
						' if it the edit role button present in the command bar then
						' perform a simple update in the role listview(the update will only change the text
						If Not mobjEditRole Is Nothing Then mobjEditRole.Text = txtRoleName.Text.Trim
					End If
					' The returned RowState and CreatedBy are stored so that the next edit request
					' sends the current values.
					mobjEditRole.RowState = mobjRecordHelper.getField(intRows + 1, 0)
					mobjEditRole.CreatedBy = mobjRecordHelper.getField(intRows + 1, 1)
				End If
				' Edit Role becomes available after any successful save, including one that added
				' a new role.
				btnEditRole.Enabled = True
			End If
		End If
		
		If lstRoles.Items.Count > 0 Then
			btnGetRoleDetails.Enabled = True
			btnDeleteRole.Enabled = True
		Else
			btnGetRoleDetails.Enabled = False
			btnDeleteRole.Enabled = False
		End If
		
		
		' Make the respective buttons and textboxes in their original states
		btnFindRoles.Enabled = True
		btnAddRole.Enabled = True
		btnSaveRoleActions.Enabled = False
		txtRole.Enabled = True
		txtRole.Focus()
		EnableRoleActionsSelectButtons(False)
		EnableRoleActionLists(False)
		lstActions.Enabled = False
		txtRoleName.Enabled = False
		lstRoles.Enabled = True
		
	End Sub
	
	Private Sub btnGetRoleDetails_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGetRoleDetails.Click
		btnSaveRoleActions.Enabled = False
		btnEditRole.Enabled = True
		If lstRoles.SelectedItems.Count > 0 Then
			FillActionList(False)
			GetRoleDetails()
		Else
			MessageBox.Show(" Please Select a Role ", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub
	
	Private Sub btnAddRole_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddRole.Click
		EnableRoleActionsSelectButtons(True)
		ClearRoleActionLists()
		EnableRoleActionLists(True)
		FillActionList(True)
		txtRoleName.Focus()
		btnSaveRoleActions.Enabled = True
		btnGetRoleDetails.Enabled = False
		btnDeleteRole.Enabled = False
		btnEditRole.Enabled = False
		btnAddRole.Enabled = False
		btnFindRoles.Enabled = False
		
		' Clearing mobjEditRole is what makes SaveRoleActionDetails take the add path.
		mobjEditRole = Nothing
		
		lstRoles.Enabled = False
		' Treat textbox as qusietly locked as the user can press the close button
		txtRole.Enabled = False
		
	End Sub
	
	Private Sub btnSaveRoleActions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSaveRoleActions.Click
		If txtRoleName.Text.Trim.Length = 0 Then
			
			' The user has enter an empty role name in the rolename textbox(there is no check condition
			' on the textbox so as to allow the user to call the servlet without entering a role name (which is required coz
			' when editing we do not modify the role name and call this function directly to save the actions.
			
			' Therefore now when this function is being called the flag is to check whether it is an editrole or a normal role
			If Not mobjEditRole Is Nothing Then
				
				' it is an edit role and the user has not entered any rolename therefore make rolename = the original role name
				txtRoleName.Text = mobjEditRole.Text
				SaveRoleActionDetails()
				
			Else
				
				' The user has not entered any role name and is not an edit role then it has to be an insert therefore
				' Role name cannot be empty in case of Insert
				MessageBox.Show("Please Enter a RoleName ", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
				
			End If
			
		Else
			
			' If the user has entered a rolename (the user can either enter a rolename in a new role (or an edit role, but it means he has
			' changed the roleName)
			SaveRoleActionDetails()
			
		End If
	End Sub
	
	Private Sub btnEditRole_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEditRole.Click
		' Enable the List of Actions and all the allocation buttons
		EnableRoleActionLists(True)
		' Make the RoleName Textbox editable
		txtRoleName.Enabled = True
		' Enable the Actions listview
		lstActions.Enabled = True
		' Enable the Select Role Buttons
		EnableRoleActionsSelectButtons(True)
		' ENable the Save Rolenames/RoleActions
		btnSaveRoleActions.Enabled = True
		
		btnGetRoleDetails.Enabled = False
		btnDeleteRole.Enabled = False
		btnAddRole.Enabled = False
		btnFindRoles.Enabled = False
		lstRoles.Enabled = False
		txtRole.Enabled = False
		btnEditRole.Enabled = False
	End Sub
	
	Private Sub btnDeleteRole_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDeleteRole.Click
		
		Dim objRole As Role
		Dim dr As DialogResult
		Dim strQueryString() As String
		Dim strQueryValue() As String
		Dim strRecord As String
		
		If lstRoles.SelectedItems.Count > 0 Then
			objRole = lstRoles.SelectedItems.Item(0)
			dr = MessageBox.Show("Delete Role :  " & objRole.Text, modMDI.gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
			
			'Code to Delete a role from Database
			If dr = DialogResult.Yes Then
				' Only when the answer is yes then the following code needs to be executed
				' Uncheck and disable the selectable radio buttons
				Call EnableRoleActionsSelectButtons(False)
				' Clear the Allowed and disallowed Actions List
				Call ClearRoleActionLists()
				' Disable the allowed and disallowed actions
				Call EnableRoleActionLists(False)
				' Re-Populate the actions listview
				Call FillActionList(False)
				' Disable the Select Role Buttons
				EnableRoleActionsSelectButtons(False)
				
				
				' Three slots are allotted, but only the role id in slot 0 is filled.
				ReDim strQueryString(2)
				ReDim strQueryValue(2)
				
				strQueryString(0) = Constants.RoleBean.f_Id
				strQueryValue(0) = objRole.RoleId
				
				Me.Cursor = Cursors.WaitCursor
				' Now delete the role from the RoleTable
				strRecord = modMDI.GetDataFromServer(Constants.RoleActionBean.SERVLET_DELETE_ROLE, strQueryString, strQueryValue, False, Nothing, False, "")
				
				mobjRecordHelper = New RecordSplitter.RecordHelper(strRecord)
				
				Me.Cursor = Cursors.Default
				
				' The reply has the same layout as in SaveRoleActionDetails, and a failure empties
				' the whole roles list.
				If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
					MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
					FillActionList(False)
					Call RefreshTapRoles()
					lstRoles.Items.Clear()
					lstRoles.Columns.Clear()
				Else
					MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
					' The role leaves the list only on success; the button states then depend on
					' whether any roles remain.
					lstRoles.Items.Remove(objRole)
					If lstRoles.Items.Count > 0 Then
						btnGetRoleDetails.Enabled = True
						btnDeleteRole.Enabled = True
					Else
						btnGetRoleDetails.Enabled = False
						btnDeleteRole.Enabled = False
					End If
				End If
				
			End If
		Else
			MessageBox.Show(" Please Select a Role to be Deleted", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
		btnEditRole.Enabled = False
		btnSaveRoleActions.Enabled = False
	End Sub
	
	Private Sub btnCancelRole_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelRole.Click
		' Clear all the Role Actions and the other textboxes
		' abort any buttons, methods, lists and variableinvolved in the back ground (i.e. reset the buttons and textboxes as original and refill the actions listview)
		' refill the actionlistview
		Call FillActionList(False)
		lstRoles.Enabled = True
		' Treating it as quietly enabling it
		txtRoleName.Text = ""
		txtRoleName.Enabled = False
		txtRole.Text = ""
		txtRole.Focus()
		EnableRoleActionsSelectButtons(False)
		ClearRoleActionLists()
		EnableRoleActionLists(False)
		btnSaveRoleActions.Enabled = False
		btnEditRole.Enabled = False
		txtRole.Enabled = True
		btnFindRoles.Enabled = True
		btnAddRole.Enabled = True
		If lstRoles.Items.Count > 0 Then
			btnGetRoleDetails.Enabled = True
			btnDeleteRole.Enabled = True
		Else
			btnGetRoleDetails.Enabled = False
			btnDeleteRole.Enabled = False
		End If
		
	End Sub
	
	
	Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub
	
	Private Sub lstRoles_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstRoles.DoubleClick
		' This reuses the Get Role Details handler, so a double-click goes through the same
		' selection check.
		btnGetRoleDetails_Click(Me, eventArgs)
	End Sub
	
	Private Sub btnSearchUser_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSearchUser.Click
		' Both search buttons share UserSearch, so the clicked button's name is stored before it
		' runs. CType throws InvalidCastException if the sender is not a Button.
		mstrButtonName = CType(eventSender, Button).Name
		UserSearch()
		
	End Sub
	
	Private Sub btnUserSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUserSearch.Click
		mstrButtonName = CType(eventSender, Button).Name
		UserSearch()
	End Sub
	
	Private Sub GetRoles()
		Dim strRecord As String
		Dim objRole As Role
		Dim intCount As Integer
		Dim strQueryString(2) As String
		Dim strQueryValue(2) As String
		
		Me.Cursor = Cursors.WaitCursor
		
		strQueryString(0) = Constants.AccesscontrolConstants.PARAMROLENAME
		strQueryValue(0) = txtUserRole.Text.Trim
		
		strRecord = modMDI.GetDataFromServer(Constants.RoleBean.SERVLET_LIST_ROLES, strQueryString, strQueryValue, False, Nothing, False, "")
		
		mobjRecordHelper = New RecordSplitter.RecordHelper(strRecord)
		
		Me.Cursor = Cursors.Default
		If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
			MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
		Else
			lstUserRoles.Enabled = True
			lstUserRoles.Items.Clear()
			' Convert.ToInt16 throws OverflowException for a count above 32767.
			Dim intRows As Integer = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
			
			If intRows > 0 Then
				' Unlike the other replies, this one lists roles by column: row 1 holds the ids
				' and row 2 the names, one per field. The loop therefore runs over the fields of
				' row 1, not over intRows.
				If (mobjRecordHelper.numberOfFields(1) <> 0) Then
					For intCount = 0 To mobjRecordHelper.numberOfFields(1) - 1
						objRole = New Role(mobjRecordHelper.getField(1, intCount), mobjRecordHelper.getField(2, intCount))
						Call lstUserRoles.Items.Add(objRole)
					Next intCount
				End If
			Else
				' A zero count still leaves lstUserRoles cleared.
				MessageBox.Show("No Such Role Present", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
		End If
	End Sub
	Private Sub btnGetRoles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGetRoles.Click
		GetRoles()
	End Sub
	
	Private Sub btnAddAssignRoles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddAssignRoles.Click
		Dim intCount As Integer
		Dim intLoop As Integer
		Dim strRoleId As String
		Dim objExistingRole As Role
		Dim objRole As Role
		
		If lstUserRoles.Items.Count > 0 Then
			intCount = lstUserRoles.Items.Count
			For intLoop = 0 To intCount - 1
				objExistingRole = lstUserRoles.Items.Item(intLoop)
				strRoleId = objExistingRole.RoleId
				
				' If the role  is already not present in the listview lstassignedroles, then add it to the lstassignedroles listview
				If Not CheckDuplicateRoles(strRoleId) Then
					' A copy is added because a ListViewItem can belong to only one ListView, and
					' adding the same item to a second list throws.
					objRole = New Role(objExistingRole.RoleId, objExistingRole.Text)
					Call lstAssignedUserRoles.Items.Add(objRole)
				End If
			Next intLoop
		End If
	End Sub
	
	Private Sub btnAddAssignRole_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddAssignRole.Click
		Dim intCount As Integer
		Dim intLoop As Integer
		Dim strRoleId As String
		Dim objExistingRole As Role
		Dim objRole As Role
		
		If lstUserRoles.Items.Count > 0 Then
			If lstUserRoles.SelectedItems.Count > 0 Then
				intCount = lstUserRoles.SelectedItems.Count
				For intLoop = 0 To intCount - 1
					objExistingRole = lstUserRoles.SelectedItems.Item(intLoop)
					strRoleId = objExistingRole.RoleId
					
					' If the role  is already not present in the listview lstassignedroles, then add it to the lstassignedroles listview
					If Not CheckDuplicateRoles(strRoleId) Then
						' A copy is needed here too, since the selected item still belongs to
						' lstUserRoles.
						objRole = New Role(objExistingRole.RoleId, objExistingRole.Text)
						Call lstAssignedUserRoles.Items.Add(objRole)
					End If
				Next intLoop
				lstUserRoles.SelectedItems.Clear()
				lstAssignedUserRoles.SelectedItems.Clear()
			Else
				MessageBox.Show(" Please select the Roles to be Assigned", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
		End If
	End Sub
	
	Private Sub btnRemAssignedRole_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemAssignedRole.Click
		Dim intCount As Integer
		Dim intLoop As Integer
		Dim objSelectedRole As Role
		
		If lstAssignedUserRoles.Items.Count > 0 Then
			If lstAssignedUserRoles.SelectedItems.Count > 0 Then
				intCount = lstAssignedUserRoles.SelectedItems.Count
				For intLoop = 0 To intCount - 1
					' Index 0 is taken each time because removing an item also drops it from
					' SelectedItems. The loop count is fixed beforehand, so every originally
					' selected role is removed.
					objSelectedRole = lstAssignedUserRoles.SelectedItems.Item(0)
					lstAssignedUserRoles.Items.Remove(objSelectedRole)
				Next intLoop
				lstAssignedUserRoles.SelectedItems.Clear()
				lstUserRoles.SelectedItems.Clear()
			Else
				MessageBox.Show(" Please select the Roles to be Assigned", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
		End If
	End Sub
	
	Private Sub btnRemAssignedRoles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemAssignedRoles.Click
		Dim dr As DialogResult
		
		If lstAssignedUserRoles.Items.Count > 0 Then
			dr = MessageBox.Show("Remove All the Assigned Roles", modMDI.gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
			If dr = DialogResult.Yes Then
				lstAssignedUserRoles.Items.Clear()
			End If
		End If
	End Sub
	
	Private Sub GetUserRolesDetails()
		Dim strRecord As String
		Dim objRole As Role
		Dim intCount As Integer
		Dim strQueryString(5) As String
		Dim strQueryValue(5) As String
		
		If txtUSBackOfficeId.Text.Trim.Length > 0 Then
			Me.Cursor = Cursors.WaitCursor
			' The same back-office id is sent both as the back-office id and as the login id.
			strQueryString(0) = Constants.UserBean.f_BackOfficeId
			strQueryValue(0) = txtUSBackOfficeId.Text.Trim
			strQueryString(1) = Constants.UserBean.f_LoginId
			strQueryValue(1) = txtUSBackOfficeId.Text.Trim
			strQueryString(2) = Constants.AccesscontrolConstants.PARAMROLENAME
			strQueryValue(2) = txtSelectRole.Text.Trim
			
			strRecord = modMDI.GetDataFromServer(Constants.UserRoleBean.SERVLET_VIEW_USERROLES, strQueryString, strQueryValue, False, Nothing, False, "")
			
			mobjRecordHelper = New RecordSplitter.RecordHelper(strRecord)
			
			Me.Cursor = Cursors.Default
			If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
				MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
				Call RefreshTapUserRoles()
			Else
				' Record number already compared and fetched from the database therefore can use the
				' same record number again
				
				mstrURUserId = txtUSBackOfficeId.Text.Trim
				lstAssignedUserRoles.Enabled = True
				lstAssignedUserRoles.Items.Clear()
				Dim intRows As Integer = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
				' mobjRoleIdCollection keeps the role ids as loaded from the server, and
				' SaveUserRoleDetails compares the list against it to find the roles to delete. It
				' is Nothing when the user has no roles.
				mobjRoleIdCollection = New Collection
				
				If intRows > 0 Then
					For intCount = 0 To intRows - 1
						objRole = New Role(mobjRecordHelper.getField(intCount + 1, 0), mobjRecordHelper.getField(intCount + 1, 1))
						Call lstAssignedUserRoles.Items.Add(objRole)
						Call mobjRoleIdCollection.Add(mobjRecordHelper.getField(intCount + 1, 0))
					Next 
				Else
					mobjRoleIdCollection = Nothing
				End If
				pnlSaveCancel.Visible = True
				pnlAddRemove.Visible = True
			End If
			' These controls are enabled even after a failed load.
			btnCancelUserRoles.Enabled = True
			btnSaveUserRoles.Enabled = True
			EnableRoleSelectButtons(True)
			lstUserRoles.Enabled = True
			txtUserRole.Enabled = True
			txtUserRole.Text = ""
			btnGetRoles.Enabled = True
		Else
			MessageBox.Show(" Please select a User", modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub
	
	Private Sub btnGetUserRoleDetails_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGetUserRoleDetails.Click
		GetUserRolesDetails()
	End Sub
	
	Private Sub SaveUserRoleDetails()
		Dim strQueryString() As String
		Dim strQueryValue() As String
		Dim strDelRoles As String
		Dim strAddRoles As String
		Dim strRecord As String
		Dim intLoop As Integer
		Dim objExistingRole As Role
		Dim intLoop2 As Integer
		Dim strId As String
		Dim blnCheck As Boolean
		Dim objExistingRole2 As Role
		
		' Eight slots are allotted, but only indices 0 to 4 are filled.
		ReDim strQueryString(7)
		ReDim strQueryValue(7)
		
		strDelRoles = ""
		strAddRoles = ""
		
		Me.Cursor = Cursors.WaitCursor
		
		' To check whether the roles that are present in the lstrole is present in the rolecollection
		' If not then add it to another list of roles which will be added finally
		strQueryString(0) = Constants.UserBean.f_BackOfficeId
		strQueryValue(0) = txtUSBackOfficeId.Text.Trim
		strQueryString(1) = Constants.UserBean.f_LoginId
		strQueryValue(1) = txtUSBackOfficeId.Text.Trim
		
		If lstAssignedUserRoles.Items.Count > 0 Then
			For intLoop = 0 To lstAssignedUserRoles.Items.Count - 1
				objExistingRole = lstAssignedUserRoles.Items.Item(intLoop)
				' Ids are prepended, so ids 5, 7 and 9 in list order give "9,7,5,", which becomes
				' "9,7,5" once the trailing comma is cut. Every assigned role is sent as an add,
				' not only the newly added ones.
				strAddRoles = objExistingRole.RoleId & "," & strAddRoles
			Next 
			
			' With an empty list the string stays empty, and no cut is made.
			If strAddRoles.Trim.Length > 0 Then
				strAddRoles = strAddRoles.Substring(0, strAddRoles.Trim.Length - 1)
			End If
		End If
		
		' Loop to check if the roles that are present are deleted from the list of roles present so that the number of roles that can be deleted will be shorter than the number of roles that can be entered
		If Not mobjRoleIdCollection Is Nothing Then
			For Each strId In mobjRoleIdCollection
				blnCheck = False
				If lstAssignedUserRoles.Items.Count > 0 Then
					For intLoop2 = 0 To lstAssignedUserRoles.Items.Count - 1
						objExistingRole2 = lstAssignedUserRoles.Items.Item(intLoop2)
						If strId.ToString = objExistingRole2.RoleId Then
							blnCheck = True
							Exit For
						End If
					Next intLoop2
				End If
				If Not blnCheck Then
					strDelRoles = strId.ToString & "," & strDelRoles
				End If
			Next strId
			
			If strDelRoles.Trim.Length > 0 Then
				strDelRoles = strDelRoles.Substring(0, strDelRoles.Trim.Length - 1)
			End If
		End If
		strQueryString(2) = Constants.AccesscontrolConstants.PARAMROWCOUNT
		' The row count is the number of roles now in the list, not the length of the add or
		' delete list.
		strQueryValue(2) = CStr(lstAssignedUserRoles.Items.Count)
		strQueryString(3) = Constants.AccesscontrolConstants.PARAMUSERADDROLES
		strQueryValue(3) = strAddRoles
		strQueryString(4) = Constants.AccesscontrolConstants.PARAMUSERDELETEROLES
		strQueryValue(4) = strDelRoles
		
		strRecord = modMDI.GetDataFromServer(Constants.UserRoleBean.SERVLET_EDIT_USERROLES, strQueryString, strQueryValue, False, Nothing, False, "")
		
		mobjRecordHelper = New RecordSplitter.RecordHelper(strRecord)
		
		Me.Cursor = Cursors.Default
		
		If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
			MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
		Else
			MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
		' The tab is refreshed after both success and failure.
		RefreshTapUserRoles()
		
	End Sub
	
End Class
