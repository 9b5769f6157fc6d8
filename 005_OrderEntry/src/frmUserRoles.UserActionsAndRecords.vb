' Handles the buttons and Enter keys on the user-role and user-action tabs. It loads one user's
' action assignments from the server and sorts them into allowed, disallowed and unassigned list
' views, then posts the edited split back. The tabs share state: mstrUAUserId holds the user whose
' actions were loaded and blocks saving under a different ID. mobjUserActionCollection holds the
' server rows (record id, action id, row state) that SaveUserActions uses to tag each posted
' action, and mobjActionCollection supplies the full action list. btnGetUserActionDetails must
' therefore run before a save. The small classes at the end carry ids and row states alongside
' list view items.
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports RecordSplitter
Imports Constants

Partial Public Class frmUserRoles
    Inherits GUI.cmpForm

#Region "Declarations"
#End Region

#Region "WindowEvents"

    ''' <summary>
    ''' Saving is refused if the ID box differs from the ID that was loaded (mstrURUserId). An empty
    ''' box is quietly refilled with that ID rather than refused. Example: "u1" was loaded and "u2"
    ''' is typed, so the message shows, the box goes back to "u1" and nothing is saved.
    ''' </summary>
    Private Sub btnSaveUserRoles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUserRoles.Click
        If txtUSBackOfficeId.Text.Trim.Length > 0 Then
            If Not mstrURUserId.Equals(txtUSBackOfficeId.Text.Trim) Then
                MessageBox.Show("ID can not be changed from  '" + mstrURUserId + "'  to  '" + txtUSBackOfficeId.Text.Trim + "'  during Edit", gstrMyTitle, MessageBoxButtons.OK)
                txtUSBackOfficeId.Text = mstrURUserId
                Exit Sub
            End If
        Else
            txtUSBackOfficeId.Text = mstrURUserId
        End If

        ' Runs only after the ID check passes. The Get and Cancel buttons are re-enabled whatever
        ' SaveUserRoleDetails did.
        SaveUserRoleDetails()

        btnGetUserRoleDetails.Enabled = True
        btnCancelUserRoles.Enabled = True
    End Sub

    Private Sub btnCancelUserRoles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelUserRoles.Click
        RefreshTapUserRoles()
    End Sub

    ''' <summary>
    ''' The "move all" buttons do no empty-list check and leave that case to MoveAllActions.
    ''' </summary>
    Private Sub btnAddAllowUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAllowUserActions.Click
        MoveAllActions(lstUserActions, lstAllowedUserActions)
    End Sub

    ''' <summary>
    ''' Single-move buttons do nothing at all when the source list is empty. A message appears only
    ''' when the list has items but none is selected.
    ''' </summary>
    Private Sub btnAddAllowUserAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAllowUserAction.Click
        If lstUserActions.Items.Count > 0 Then
            If lstUserActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstUserActions, lstAllowedUserActions)
            Else
                MessageBox.Show(" Please Select Actions to be Allowed", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub btnRemAllowUserAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemAllowUserAction.Click
        If lstAllowedUserActions.Items.Count > 0 Then
            If lstAllowedUserActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstAllowedUserActions, lstUserActions)
            Else
                MessageBox.Show(" Please Select Actions to be Removed", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub btnRemAllowUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemAllowUserActions.Click
        MoveAllActions(lstAllowedUserActions, lstUserActions)
    End Sub

    Private Sub btnAddDisAllowUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDisAllowUserActions.Click
        MoveAllActions(lstUserActions, lstDisAllowedUserActions)
    End Sub

    Private Sub btnAddDisAllowUserAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDisAllowUserAction.Click
        If lstUserActions.Items.Count > 0 Then
            If lstUserActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstUserActions, lstDisAllowedUserActions)
            Else
                MessageBox.Show(" Please Select Actions to be Disallowed", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub btnRemDisAllowUserAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemDisAllowUserAction.Click
        If lstDisAllowedUserActions.Items.Count > 0 Then
            If lstDisAllowedUserActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstDisAllowedUserActions, lstUserActions)
            Else
                MessageBox.Show(" Please Select Actions to be Removed", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub btnRemDisAllowUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemDisAllowUserActions.Click
        MoveAllActions(lstDisAllowedUserActions, lstUserActions)
    End Sub

    ''' <summary>
    ''' Loads the chosen user's assignments. Each server row is matched to the master action list
    ''' and placed in the allowed or disallowed list. Every remaining master action goes to the
    ''' unassigned list.
    ''' </summary>
    Private Sub btnGetUserActionDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetUserActionDetails.Click
        Dim pstrReturnString As String
        Dim parFields(4), parValues(4) As String
        Dim pintCursor As Integer
        Dim j As Integer
        Dim objAction, objListAction As Action
        Dim objUserAction As UserActions
        Dim flag As Boolean
        Dim objActionTemp As Action
        Dim l As Integer
        Dim objActionAllowed, objActionDisAllowed As Action
        Dim n As Integer

        If txtUserBackOfficeId.Text.Trim.Length > 0 Then
            Me.Cursor = Cursors.WaitCursor
            pnlUserActions.Visible = True

            ' The same trimmed text is sent as both the back office id and the login id. Only the
            ' first two of the five slots are filled.
            parFields(0) = UserBean.f_BackOfficeId
            parValues(0) = txtUserBackOfficeId.Text.Trim

            parFields(1) = UserBean.f_LoginId
            parValues(1) = txtUserBackOfficeId.Text.Trim

            pstrReturnString = GetDataFromServer(UserActionBean.SERVLET_VIEW_USERACTIONS, parFields, parValues, False, Nothing, False, "")

            ' RecordHelper splits the reply into rows and fields. Row 0 is a header: field 0 is a
            ' status (nonzero means error), field 1 is a message and field 2 is the number of data
            ' rows that follow. In data rows, field 0 is the user-action record id, field 1 the
            ' action id, field 2 the grant flag and field 3 the row state.
            mobjRecordHelper = New RecordHelper(pstrReturnString)

            Me.Cursor = Cursors.Default

            ' On an error status, the server's message is shown and the tab is reset instead of
            ' filled.
            If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
                MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                RefreshTapUserActions()
                FillUserActionList()
            Else

                ' Remembered so btnSaveUserActions_Click can refuse a save made under a different
                ' ID.
                mstrUAUserId = txtUserBackOfficeId.Text.Trim

                lstUserActions.Items.Clear()
                lstUserActions.Columns.Clear()

                ' The unassigned list is rebuilt with a single 200-pixel column before anything is
                ' added.
                lstUserActions.Columns.Add("UNASSIGNED ACTIONS", 200, HorizontalAlignment.Center)

                EnableUserActionLists(True)
                ClearUserActionLists()

                lstAllowedUserActions.Visible = True
                lstDisAllowedUserActions.Visible = True
                lstAllowedUserActions.Enabled = True
                lstDisAllowedUserActions.Enabled = True

                ' Replaced on each successful load, so it only ever holds the rows of the current
                ' user.
                mobjUserActionCollection = New Collection

                pintCursor = Convert.ToInt16(mobjRecordHelper.getField(0, 2))

                If pintCursor > 0 Then

                    ' Data rows start at index 1 because row 0 is the header. A row whose action
                    ' id is not in mobjActionCollection is dropped completely, including from
                    ' mobjUserActionCollection. If mobjActionCollection is Nothing, no row is
                    ' kept.
                    For j = 0 To pintCursor - 1

                        If Not mobjActionCollection Is Nothing Then
                            For Each objAction In mobjActionCollection
                                If objAction.ActionId = mobjRecordHelper.getField(j + 1, 1) Then
                                    ' A new item is built instead of adding the master object,
                                    ' because a ListViewItem can belong to only one ListView at a
                                    ' time. This keeps the master collection reusable.
                                    objListAction = New Action(objAction.ActionId, objAction.Text)
                                    ' Grant 0 means allowed and 1 means disallowed. Any other
                                    ' value still records the row below, but the action then
                                    ' appears in neither list and ends up among the unassigned.
                                    If CDbl(mobjRecordHelper.getField(j + 1, 2)) = 0 Then
                                        lstAllowedUserActions.Items.Add(objListAction)
                                    ElseIf CDbl(mobjRecordHelper.getField(j + 1, 2)) = 1 Then
                                        lstDisAllowedUserActions.Items.Add(objListAction)
                                    End If
                                    objListAction = Nothing
                                    ' The constructor order is record id, action id, then row
                                    ' state, which is taken from field 3 of the view reply.
                                    objUserAction = New UserActions(mobjRecordHelper.getField(j + 1, 0), mobjRecordHelper.getField(j + 1, 1), mobjRecordHelper.getField(j + 1, 3))
                                    mobjUserActionCollection.Add(objUserAction)
                                    Exit For
                                End If
                            Next
                        End If
                    Next

                End If

                ' Unassigned actions are the master actions found in neither list, checked by a
                ' linear scan of both lists. Example: the master list is {A, B, C}, the server
                ' returns A as allowed and C as disallowed, so only B is added here.
                If Not mobjActionCollection Is Nothing Then

                    For Each objActionTemp In mobjActionCollection
                        flag = False
                        If lstAllowedUserActions.Items.Count > 0 Then
                            For n = 0 To lstAllowedUserActions.Items.Count - 1
                                objActionAllowed = CType(lstAllowedUserActions.Items.Item(n), Action)
                                If objActionTemp.ActionId = objActionAllowed.ActionId Then
                                    flag = True
                                    Exit For
                                End If
                            Next
                        End If
                        If lstDisAllowedUserActions.Items.Count > 0 Then
                            For l = 0 To lstDisAllowedUserActions.Items.Count - 1
                                objActionDisAllowed = CType(lstDisAllowedUserActions.Items.Item(l), Action)
                                If objActionTemp.ActionId = objActionDisAllowed.ActionId Then
                                    flag = True
                                    Exit For
                                End If
                            Next
                        End If
                        If flag = False Then
                            objAction = New Action(objActionTemp.ActionId, objActionTemp.Text)
                            lstUserActions.Items.Add(objAction)
                        End If
                    Next

                End If

                EnableUserActionsSelectButtons(True)
                btnSaveUserActions.Enabled = True
            End If
        Else
            MessageBox.Show(" Please Select a User", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Sends the whole allowed and disallowed split as one flat name/value list. Slots 0 and 1 hold
    ''' the user id and slot 2 holds the row count p. Each action then adds four entries: action id,
    ''' grant flag, record id and row state, each name suffixed with the row index.
    ''' </summary>
    Private Sub SaveUserActions()
        Dim pstrReturnString As String
        Dim pintParameterCount, i, j, p As Integer
        Dim objActionAllowed, objActionDisAllowed As Action
        Dim parFields(), parValues() As String
        Dim flag As Boolean
        Dim objUserAction, objUserActionTemp As UserActions
        Dim objUserActionSingle As UserActions

        pintParameterCount = 0
        ' p counts every action that will be posted. Unassigned actions are not sent.
        p = lstAllowedUserActions.Items.Count + lstDisAllowedUserActions.Items.Count

        Me.Cursor = Cursors.WaitCursor

        ' The upper bound 4p+4 gives 4p+5 slots. The header uses 3 and the rows use 4p, so the
        ' last two slots stay Nothing. Example: one allowed action A with record 17 and one new
        ' disallowed action B give p=2 and bounds of 12. The filled entries are f_CAcId0=A,
        ' f_CGrant0=0, f_CId0=17, f_RowState0=its state, f_CAcId1=B, f_CGrant1=1, f_CId1="Null"
        ' and f_RowState1="Null".
        ReDim parFields(4 * p + 4)
        ReDim parValues(4 * p + 4)

        parFields(0) = UserBean.f_BackOfficeId
        parValues(0) = CType(txtUserBackOfficeId.Text.Trim, String)
        parFields(1) = UserBean.f_LoginId
        parValues(1) = CType(txtUserBackOfficeId.Text.Trim, String)

        pintParameterCount = 2

        parFields(pintParameterCount) = AccesscontrolConstants.PARAMROWCOUNT
        parValues(pintParameterCount) = CStr(p)

        pintParameterCount = pintParameterCount + 1

        If lstAllowedUserActions.Items.Count > 0 Then

            For i = 0 To lstAllowedUserActions.Items.Count - 1

                objActionAllowed = CType(lstAllowedUserActions.Items.Item(i), Action)

                parFields(pintParameterCount) = UserActionBean.f_CAcId & CStr(i)
                parValues(pintParameterCount) = objActionAllowed.ActionId

                parFields(pintParameterCount + 1) = UserActionBean.f_CGrant & CStr(i)
                parValues(pintParameterCount + 1) = CStr(0)

                pintParameterCount = pintParameterCount + 2

                flag = False

                ' If the action already had a server record when the user was loaded, its record
                ' id and row state are sent with it. Otherwise the literal text "Null" goes in
                ' both.
                If Not mobjUserActionCollection Is Nothing Then

                    For Each objUserAction In mobjUserActionCollection
                        If objUserAction.ActionId = objActionAllowed.ActionId Then
                            flag = True
                            parFields(pintParameterCount) = UserActionBean.f_CId & CStr(i)
                            parValues(pintParameterCount) = objUserAction.UserActionId
                            parFields(pintParameterCount + 1) = UserActionBean.f_RowState & CStr(i)
                            parValues(pintParameterCount + 1) = objUserAction.RowState
                            Exit For
                        End If
                    Next

                End If

                If flag = False Then
                    parFields(pintParameterCount) = UserActionBean.f_CId & CStr(i)
                    parValues(pintParameterCount) = "Null"
                    parFields(pintParameterCount + 1) = UserActionBean.f_RowState & CStr(i)
                    parValues(pintParameterCount + 1) = "Null"
                End If

                pintParameterCount = pintParameterCount + 2
            Next

        End If


        If lstDisAllowedUserActions.Items.Count > 0 Then

            For j = 0 To lstDisAllowedUserActions.Items.Count - 1

                objActionDisAllowed = CType(lstDisAllowedUserActions.Items.Item(j), Action)

                ' Disallowed rows continue numbering after the allowed count, so the suffixes run
                ' 0 to p-1 without repeats.
                parFields(pintParameterCount) = UserActionBean.f_CAcId & CStr(lstAllowedUserActions.Items.Count + j)
                parValues(pintParameterCount) = objActionDisAllowed.ActionId

                parFields(pintParameterCount + 1) = UserActionBean.f_CGrant & CStr(lstAllowedUserActions.Items.Count + j)
                parValues(pintParameterCount + 1) = CStr(1)

                pintParameterCount = pintParameterCount + 2

                flag = False

                If Not mobjUserActionCollection Is Nothing Then

                    For Each objUserActionTemp In mobjUserActionCollection
                        If objUserActionTemp.ActionId = objActionDisAllowed.ActionId Then
                            flag = True
                            parFields(pintParameterCount) = UserActionBean.f_CId & CStr(lstAllowedUserActions.Items.Count + j)
                            parValues(pintParameterCount) = objUserActionTemp.UserActionId
                            parFields(pintParameterCount + 1) = UserActionBean.f_RowState & CStr(lstAllowedUserActions.Items.Count + j)
                            parValues(pintParameterCount + 1) = objUserActionTemp.RowState
                            Exit For
                        End If
                    Next

                End If

                If flag = False Then
                    parFields(pintParameterCount) = UserActionBean.f_CId & CStr(lstAllowedUserActions.Items.Count + j)
                    parValues(pintParameterCount) = "Null"
                    parFields(pintParameterCount + 1) = UserActionBean.f_RowState & CStr(lstAllowedUserActions.Items.Count + j)
                    parValues(pintParameterCount + 1) = "Null"
                End If

                pintParameterCount = pintParameterCount + 2

            Next

        End If

        ' The edit reply uses the same header layout as the view reply.
        pstrReturnString = GetDataFromServer(UserActionBean.SERVLET_EDIT_USERACTIONS, parFields, parValues, False, Nothing, False, "")

        mobjRecordHelper = New RecordHelper(pstrReturnString)

        Me.Cursor = Cursors.Default

        ' On failure, Save is disabled and the tab is reset, so the user must reload before trying
        ' again.
        If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then

            MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            btnSaveUserActions.Enabled = False
            RefreshTapUserActions()
            FillUserActionList()

        Else

            MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Dim pintCursor As Integer
            ' The edit reply's data rows have three fields, with the row state in field 2. The
            ' view reply keeps it in field 3, so the two loops read different columns.
            pintCursor = Convert.ToInt16(mobjRecordHelper.getField(0, 2))

            ' The collection is rebuilt from the reply so a later save sends the new record ids.
            ' When zero rows come back it is set to Nothing, which the save loops treat as having
            ' no prior records.
            mobjUserActionCollection = New Collection

            If pintCursor > 0 Then
                For i = 0 To pintCursor - 1
                    objUserActionSingle = New UserActions(mobjRecordHelper.getField(i + 1, 0), mobjRecordHelper.getField(i + 1, 1), mobjRecordHelper.getField(i + 1, 2))
                    mobjUserActionCollection.Add(objUserActionSingle)
                Next
            Else
                mobjUserActionCollection = Nothing
            End If

        End If

    End Sub

    ''' <summary>
    ''' Uses the same ID guard as the roles tab, but checked against mstrUAUserId.
    ''' </summary>
    Private Sub btnSaveUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUserActions.Click
        If txtUserBackOfficeId.Text.Trim.Length > 0 Then
            If Not mstrUAUserId.Equals(txtUserBackOfficeId.Text.Trim) Then
                MessageBox.Show("ID can not be changed from '" + mstrUAUserId + "'  to  '" + txtUserBackOfficeId.Text.Trim + "'  during Edit", gstrMyTitle, MessageBoxButtons.OK)
                txtUserBackOfficeId.Text = mstrUAUserId
                Exit Sub
            End If
        Else
            txtUserBackOfficeId.Text = mstrUAUserId
        End If

        SaveUserActions()

        ' The lists are cleared after every save attempt, whether or not the server accepted it.
        ClearUserActionLists()

    End Sub

    ''' <summary>
    ''' Returns the tab to its no-user state. mstrUAUserId is emptied, so a later save with an empty
    ''' box sends an empty id.
    ''' </summary>
    Private Sub btnCancelUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelUserActions.Click
        txtUserBackOfficeId.Text = ""
        txtUserBackOfficeId.Focus()
        ClearUserActionLists()
        EnableUserActionLists(False)
        FillUserActionList()
        EnableUserActionsSelectButtons(False)
        btnSaveUserActions.Enabled = False
        btnGetUserActionDetails.Enabled = True
        mstrUAUserId = ""
    End Sub

    ''' <summary>
    ''' Index 0 is the role tab, 1 the user-role tab and 2 the user-action tab. Only tab 1 also
    ''' reloads data (GetRoles) each time it is selected.
    ''' </summary>
    Private Sub tabUserRolesActions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabUserRolesActions.SelectedIndexChanged
        If Me.tabUserRolesActions.SelectedIndex = 0 Then
            txtRole.Focus()
        ElseIf Me.tabUserRolesActions.SelectedIndex = 1 Then
            txtUSBackOfficeId.Focus()
            GetRoles()
        ElseIf Me.tabUserRolesActions.SelectedIndex = 2 Then
            txtUserBackOfficeId.Focus()
        End If
    End Sub

    Private Sub txtRole_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRole.KeyDown
        If e.KeyCode = Keys.Enter Then
            Find()
        End If
    End Sub

    Private Sub txtUSBackOfficeId_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUSBackOfficeId.KeyDown
        If e.KeyCode = Keys.Enter Then
            GetUserRolesDetails()
        End If
    End Sub

    ''' <summary>
    ''' Enter in either the user box or the role selection box runs the same GetUserRolesDetails
    ''' lookup.
    ''' </summary>
    Private Sub txtSelectRole_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSelectRole.KeyDown
        If e.KeyCode = Keys.Enter Then
            GetUserRolesDetails()
        End If
    End Sub

    Private Sub txtUserRole_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserRole.KeyDown
        If e.KeyCode = Keys.Enter Then
            GetRoles()
        End If
    End Sub

    Private Sub txtUserBackOfficeId_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserBackOfficeId.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The handler is called directly with Nothing for both arguments, which works because
            ' it reads neither. Being a direct call, it also runs whatever the button's Enabled
            ' state.
            btnGetUserActionDetails_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub lstRoles_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRoles.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnGetRoleDetails.PerformClick()
        End If
    End Sub

#End Region

#Region "UserRolesWindowsDesignerGeneratedCode"
#End Region

End Class

''' <summary>
''' Read-only record of one role-to-action link: its record id, action id and row state. The
''' constructor takes them in that order.
''' </summary>
Public Class RoleActions
    Private lstrRoleActionId As String
    Private lstrRowState As String
    Private lstrActionId As String
    Public Sub New(ByVal pRoleActionId As String, ByVal pActionId As String, ByVal pRowState As String)
        lstrRoleActionId = pRoleActionId
        lstrActionId = pActionId
        lstrRowState = pRowState
    End Sub
    Public ReadOnly Property RoleActionId() As String
        Get
            Return lstrRoleActionId
        End Get
    End Property
    Public ReadOnly Property ActionId() As String
        Get
            Return lstrActionId
        End Get
    End Property
    Public ReadOnly Property RowState() As String
        Get
            Return lstrRowState
        End Get
    End Property
End Class

''' <summary>
''' List view item that shows a role's name as its Text and carries the role id. The parameterless
''' constructor leaves the id Nothing.
''' </summary>
Public Class Role
    Inherits System.Windows.Forms.ListViewItem

    ''' <summary>
    ''' Public field, so the id can be changed directly even though the RoleId property is
    ''' read-only.
    ''' </summary>
    Public lstrRoleId As String
    Private lstrRowState As String
    Private lstrCreatedBy As String

    Public Sub New()

    End Sub

    Public Sub New(ByVal pRoleId As String, ByVal pRoleName As String)
        Me.Text = pRoleName
        lstrRoleId = pRoleId

    End Sub

    Public ReadOnly Property RoleId() As String
        Get
            Return lstrRoleId
        End Get
    End Property

    Public Property RowState() As String
        Get
            Return lstrRowState
        End Get
        Set(ByVal Value As String)
            lstrRowState = Value
        End Set
    End Property

    Public Property CreatedBy() As String
        Get
            Return lstrCreatedBy
        End Get
        Set(ByVal Value As String)
            lstrCreatedBy = Value
        End Set
    End Property

End Class

''' <summary>
''' List view item for one action. Its Text is the action name and it carries the action id, which
''' the lists above compare to find matches.
''' </summary>
Public Class Action
    Inherits System.Windows.Forms.ListViewItem

    Private lstrActionId As String

    Public Sub New(ByVal pActionId As String, ByVal pActionName As String)
        Me.Text = pActionName
        lstrActionId = pActionId
        ' Adds a second subitem repeating the name, so the item shows the name in a second column
        ' as well.
        Me.SubItems.Add(New System.Windows.Forms.ListViewItem.ListViewSubItem(Me, pActionName))
    End Sub

    Public ReadOnly Property ActionId() As String
        Get
            Return lstrActionId
        End Get
    End Property

    ''' <summary>
    ''' Returns the action name, so the item reads as its name wherever it is turned into a string.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Text
    End Function

End Class

''' <summary>
''' Read-only copy of one server user-action row: record id, action id and row state.
''' SaveUserActions looks rows up by action id to send the record id and row state back.
''' </summary>
Public Class UserActions
    Private lstrUserActionId As String
    Private lstrActionId As String
    Private lstrRowState As String
    Public Sub New(ByVal pUserActionId As String, ByVal pActionId As String, ByVal pRowState As String)
        lstrUserActionId = pUserActionId
        lstrActionId = pActionId
        lstrRowState = pRowState
    End Sub
    Public ReadOnly Property UserActionId() As String
        Get
            Return lstrUserActionId
        End Get
    End Property
    Public ReadOnly Property ActionId() As String
        Get
            Return lstrActionId
        End Get
    End Property
    Public ReadOnly Property RowState() As String
        Get
            Return lstrRowState
        End Get
    End Property
End Class
