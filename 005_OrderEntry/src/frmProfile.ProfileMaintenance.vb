' Drives a profile maintenance screen: it searches profiles by name into a list view, loads one
' profile's details into text boxes, and adds, edits or deletes profiles through GetDataFromServer
' calls. Each server reply is read either by its leading characters or through a
' RecordSplitter.RecordHelper. That helper is held only briefly in mobjRecordHelper and is cleared
' after use. The flags flgAdd and flgEdit, with mstrProfileId and mstrProfileName, carry the
' current mode and profile from the button handlers to the tab handlers, which pass them on to the
' embedded list controls wired up in InitializeComponent_Custom. Enabled button states keep the
' order: find, then get details or add, then save or delete. The tabs stay disabled until details
' are loaded or a save succeeds.
Imports Constants.AccesscontrolConstants
Imports Utilities
Imports GetDataForStocks
Imports Constants.ProfileBean

Partial Public Class frmProfile
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    Private Sub InitializeComponent_Custom()
        If gobjBusinessLogic Is Nothing Then
            gobjBusinessLogic = New Utilities.BusinessLogic
        End If

        ctlListTradingRights.GetParentForm = Me
        ctlListTradingRights.IsMdiChild = True
        ctlListTradingRights.ProfileVisible = gblnProfiles

        ctlListContractMargin.GetParentForm = Me
        ctlListContractMargin.IsMdiChild = True
        ctlListContractMargin.ProfileVisible = gblnProfiles

        ctlListRightLimits.GetParentForm = Me
        ctlListRightLimits.IsMdiChild = True
        ctlListRightLimits.ProfileVisible = gblnProfiles

        ctlListMarkToMarket.GetParentForm = Me
        ctlListMarkToMarket.IsMdiChild = True
        ctlListMarkToMarket.ProfileVisible = gblnProfiles

        ctlUserConfigurationDetails.GetParentForm = Me
        ctlUserConfigurationDetails.GetDataFromServer = gobjGetDataForStocks
        ctlUserConfigurationDetails.BusinessLayer = gobjBusinessLogic
        ctlUserConfigurationDetails.IsMdiChild = True
        ctlUserConfigurationDetails.ProfileVisible = gblnProfiles

    End Sub

#End Region

#Region " Vars "

    ' For Add 

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Puts the form into its idle state: no mode, no current profile, and only searching and
    ''' adding allowed. Cancel later restores the same flag and ID values.
    ''' </summary>
    Private Sub frmProfile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set default to False for Add, edit or Id
        flgEdit = False
        flgAdd = False
        mstrProfileId = ""
        mstrProfileName = ""

        'Set the Form Focus to the Profile name
        txtProfileName.Text = ""
        ' Focus goes to the search box, whose GotFocus handler makes Find the accept button, so
        ' Enter starts a search.
        txtProfileName.Focus()

        'Disable the get Profile Detail Button
        btnGetProfileDetails.Enabled = False

        'Disable the Tab Pages
        EnableDisableTab(False)

        ' enable the add button
        btnAddProfile.Enabled = True

        ' save Profile Button is disabled
        btnSaveProfile.Enabled = False

        ' Delete Profile button is disabled
        btnDeleteProfile.Enabled = False

        ' cancel Profile button is disabled
        btnCancelProfile.Enabled = False

        ' The name and description boxes stay disabled until Add or Get Details enables them.
        txtPFName.Enabled = False
        txtPFDescription.Enabled = False

    End Sub

    ''' <summary>
    ''' Switches every tab page except the details page in one call; the details page is not
    ''' touched, so it stays usable in every mode.
    ''' </summary>
    Private Sub EnableDisableTab(ByVal pblnVisible As Boolean)
        TabPageUserConfig.Enabled = pblnVisible
        TabPageTradingRights.Enabled = pblnVisible
        TabPageContractMargin.Enabled = pblnVisible
        TabPageMarkToMarket.Enabled = pblnVisible
        TabPageRightsLimits.Enabled = pblnVisible
    End Sub

    ''' <summary>
    ''' Clears only the direct children whose exact runtime type name matches the text box constant,
    ''' ignoring case and surrounding spaces. Nested controls are not reached, and neither are
    ''' classes derived from TextBox, because GetType gives the exact type.
    ''' </summary>
    Private Shared Sub ResetControls(ByRef pobjControls As Control.ControlCollection)
        Dim objControl As Control
        For Each objControl In pobjControls
            If objControl.GetType.ToString.Trim.ToUpper = Constants.General.TYPE_TEXT_BOX.Trim.ToUpper Then
                objControl.Text = ""
            End If
        Next
    End Sub

    '-------------------------------------------------------------------------------
    ' Procedure		:	EnableDisableControls
    '               :   For enable & disable purpose 
    ' DateTime		:	10/8/2003 16:40
    ' Parameters	:	Control objcontrol, boolean pEnabled
    ' Returns		:	Nothing
    '-------------------------------------------------------------------------------
    Private Shared Sub EnableDisableControls(ByRef pobjControls As Control.ControlCollection, ByVal pEnabled As Boolean)
        ' Uses the same type test as ResetControls but toggles Enabled instead of clearing the
        ' text.
        Dim objControl As Control
        For Each objControl In pobjControls
            If objControl.GetType.ToString.Trim.ToUpper = Constants.General.TYPE_TEXT_BOX.Trim.ToUpper Then
                objControl.Enabled = pEnabled
            End If
        Next
    End Sub

    '-------------------------------------------------------------------------------
    ' Procedure		:	FillControlsWithValues
    ' DateTime		:	10/8/2003 
    ' Parameters	:	ByVal pobjPanel As Panel
    ' Returns		:	nothing
    '-------------------------------------------------------------------------------

    Private Sub FillControlsWithValues(ByVal pobjPanel As Panel)
        ' Reads mobjRecordHelper, so the caller must assign it before calling.
        Dim objControl As Control
        For Each objControl In pobjPanel.Controls
            If objControl.GetType.ToString.Trim.ToUpper = Constants.General.TYPE_TEXT_BOX.Trim.ToUpper Then
                ' The field name is the box's name minus its first three characters, looked up in
                ' the first data row; for example, a box named txtPFNAME reads field PFNAME. Every
                ' text box in the panel therefore needs a name of at least three characters.
                objControl.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objControl.Name.ToString.Substring(3))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Both name and description must contain something other than spaces; because Or evaluates
    ''' both sides, both texts are always read.
    ''' </summary>
    Private Function ValidateProfileDetails() As Boolean
        If txtPFName.Text.Trim = "" Or txtPFDescription.Text.Trim = "" Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub FillProfileHeader()
        ' Columns are rebuilt on every fill, so the visible width follows the list's current
        ' width.
        lstProfiles.Columns.Clear()
        ' The ID and description columns get zero width, so only the name column shows, while
        ' ProfileItem keeps all three values in this column order.
        lstProfiles.Columns.Add("PFID", 0, HorizontalAlignment.Left)
        ' Subtracting 4 keeps the name column slightly narrower than the control.
        lstProfiles.Columns.Add("PROFILES", lstProfiles.Width - 4, HorizontalAlignment.Left)
        lstProfiles.Columns.Add("PFDescription", 0, HorizontalAlignment.Left)
    End Sub

    '-------------------------------------------------------------------------------
    ' Procedure		:	FillProfileListView
    '               :   Fills the Listview with all values retrieved from database
    ' DateTime		:	10/15/2003 17:05
    ' Parameters	:	ByRef pobjRecordHelper as RecordHelper
    ' Returns		:	Nothing
    '-------------------------------------------------------------------------------
    Private Sub FillProfileListView(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim intRow As Integer
        Dim intRowCount As Integer
        Dim strPFId, strPFName, strPFDescription As String

        ' Layout is suspended during the bulk clear and add and resumed once at the end.
        lstProfiles.SuspendLayout()
        lstProfiles.Items.Clear()
        FillProfileHeader()

        ' Row 0 is a header whose third field holds the record count; data rows run from 1 to that
        ' count, so a count of 3 reads rows 1, 2 and 3. A count of 0 leaves the list empty.
        intRowCount = CInt(pobjRecordHelper.getField(0, 2))
        If intRowCount > 0 Then
            For intRow = 1 To intRowCount
                ' Each data row carries ID, name and description in fields 0, 1 and 2.
                strPFId = pobjRecordHelper.getField(intRow, 0)
                strPFName = pobjRecordHelper.getField(intRow, 1)
                strPFDescription = pobjRecordHelper.getField(intRow, 2)
                lstProfiles.Items.Add(New ProfileItem(strPFId, strPFName, strPFDescription))
            Next
        End If
        lstProfiles.ResumeLayout()
    End Sub

    '-------------------------------------------------------------------------------
    ' Procedure	:	btnFindProfiles_Click
    ' Purpose	:	this button will fetch the details depending on Profile name
    '-------------------------------------------------------------------------------
    '
    Private Sub btnFindProfiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindProfiles.Click

        Dim strProfileResponse As String
        Dim objProfileRecordHelper As RecordSplitter.RecordHelper
        ' Four slots are allocated, but only the first key and value are filled.
        Dim strProfileKeys() As String = New String(3) {}
        Dim strProfileValues() As String = New String(3) {}

        ' The default cursor is restored on every path below, including the exception exit.
        Me.Cursor = Cursors.WaitCursor
        strProfileKeys(0) = PARAMPROFILENAME
        strProfileValues(0) = txtProfileName.Text.Trim
        Try
            strProfileResponse = GetDataFromServer(SERVLET_SEARCH_PROFILE, strProfileKeys, strProfileValues, False, Nothing, False, "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' A reply starting with 1 just empties the list. Otherwise a fourth character of 0 means
        ' no match, and any other value means rows follow.
        If strProfileResponse.Substring(0, 1) <> "1" Then
            If strProfileResponse.Substring(3, 1) <> "0" Then
                objProfileRecordHelper = New RecordSplitter.RecordHelper(strProfileResponse)
                FillProfileListView(objProfileRecordHelper)
                ' Get Details is enabled only if at least one row was actually added.
                If lstProfiles.Items.Count > 0 Then
                    btnGetProfileDetails.Enabled = True
                    lstProfiles.Focus()
                End If
            Else
                MessageBox.Show("No Such Profile Present")
                lstProfiles.Items.Clear()
                btnGetProfileDetails.Enabled = False
            End If
        Else
            lstProfiles.Items.Clear()
        End If
        ' The search box is cleared after every search that reached this point, whatever the
        ' result.
        txtProfileName.Text = ""
        Me.Cursor = Cursors.Default
    End Sub

    '-------------------------------------------------------------------------------
    ' Procedure		:	btnGetProfileDetails_Click
    '               :   This button will fetch the details depending on the Profile ID
    ' DateTime		:	10/15/2003
    ' Parameters	:	objectSender as Object, e as EventArgs
    ' Returns		:	Nothing
    '-------------------------------------------------------------------------------
    Private Sub btnGetProfileDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetProfileDetails.Click

        Dim objListItem As ProfileItem
        Dim strKeys() As String = New String(2) {}
        Dim strValues() As String = New String(2) {}
        Dim strResponse As String

        ' An empty list exits silently; a list with items but no selection prompts the user
        ' instead.
        If lstProfiles.Items.Count <= 0 Then
            Exit Sub
        End If
        If lstProfiles.SelectedItems.Count <= 0 Then
            MessageBox.Show("Please select a Profile", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Only the first selected item is used.
        objListItem = CType(lstProfiles.SelectedItems(0), ProfileItem)
        strKeys(0) = f_Id
        strValues(0) = objListItem.PFID
        Try
            strResponse = GetDataFromServer(SERVLET_GET_PROFILEDETAILS, strKeys, strValues, False, Nothing, False, "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On an exception the mode flags and ID are cleared, but the text boxes keep their
            ' earlier contents.
            flgAdd = False
            flgEdit = False
            mstrProfileId = ""
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' A leading 1 marks an error reply; its remaining text is shown as the message, then the
        ' form leaves edit mode and empties the detail boxes.
        If strResponse.Substring(0, 1) = "1" Then
            Me.Cursor = Cursors.Default
            MessageBox.Show(strResponse.Substring(1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            mstrProfileId = ""
            mstrProfileName = ""
            flgAdd = False
            flgEdit = False
            ResetControls(pnlProfileDetails.Controls)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' mobjRecordHelper must be set before FillControlsWithValues, which reads it, and is
        ' released right after.
        mobjRecordHelper = New RecordSplitter.RecordHelper(strResponse)
        EnableDisableTab(True)
        FillControlsWithValues(pnlProfileDetails)
        ' The selected item's ID and name become the reference values; the tab handlers compare
        ' the name box against mstrProfileName to detect a rename.
        mstrProfileId = objListItem.PFID
        mstrProfileName = objListItem.PFName
        flgAdd = False
        ' Edit mode makes Save call the edit operation and makes the tab handlers pass False to
        ' their controls' show properties.
        flgEdit = True

        mobjRecordHelper = Nothing

        btnSaveProfile.Enabled = True
        btnDeleteProfile.Enabled = True
        btnCancelProfile.Enabled = True
        txtPFName.Enabled = True
        txtPFDescription.Enabled = True

        Me.Cursor = Cursors.Default

    End Sub

    '-------------------------------------------------------------------------------
    ' Procedure		:	btnAddProfile_Click
    '               :   This button will set the flags for add and empty all frm controls
    ' DateTime		:	10/15/2003
    ' Parameters	:	objectSender as Object, e as EventArgs
    ' Returns		:	Nothing
    '-------------------------------------------------------------------------------
    Private Sub btnAddProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddProfile.Click

        'deselect the List Items selcted
        lstProfiles.SelectedItems.Clear()

        ' Add mode makes the next Save send only name and description to the add operation.
        flgAdd = True
        flgEdit = False

        txtPFDescription.Enabled = True
        txtPFName.Enabled = True

        txtPFName.Focus()

        ' Clears every text box directly in the details panel, so a new profile starts blank.
        ResetControls(pnlProfileDetails.Controls)

        mstrProfileId = ""
        mstrProfileName = ""

        ' Find, Get Details, Add and Delete stay off until Save or Cancel turns them back on.
        btnSaveProfile.Enabled = True
        btnDeleteProfile.Enabled = False
        btnAddProfile.Enabled = False
        btnFindProfiles.Enabled = False
        btnGetProfileDetails.Enabled = False

    End Sub

    '-------------------------------------------------------------------------------
    ' Procedure		:	btnSaveProfile_Click
    '               :   this button will save or edit the Profile details according to 
    '               :   the flags and will display the result in message box
    ' DateTime		:	1/1/000x
    ' Parameters	:	ByVal sender As System.Object, ByVal e As System.EventArgs
    ' Returns		:	Nothing
    '-------------------------------------------------------------------------------
    Private Sub btnSaveProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveProfile.Click
        Dim strResponse As String
        Dim strKeys() As String
        Dim strValues() As String

        ' Validation runs before the cursor changes, so this early exit needs no cursor reset.
        If Not (ValidateProfileDetails) Then
            MessageBox.Show("Please fill all the Requirements", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        If flgAdd = True Then
            ' ReDim with upper bound 1 + 2 gives four slots; for an add, only slots 0 and 1 (name
            ' and description) are filled.
            ReDim strKeys(1 + 2)
            ReDim strValues(1 + 2)

        Else
            ' Edit uses upper bound 3 + 2, which gives six slots. Slots 2 and 3 hold the ID and
            ' row state that Get Details loaded into the detail boxes.
            ReDim strKeys(3 + 2)
            ReDim strValues(3 + 2)
            strKeys(2) = f_Id
            strValues(2) = txtPFID.Text.Trim()
            strKeys(3) = f_RowState
            strValues(3) = txtPFROWSTATE.Text.Trim
        End If

        ' Name and description go in slots 0 and 1 for both operations.
        strKeys(0) = f_Name
        strValues(0) = txtPFName.Text.Trim()
        strKeys(1) = f_Description
        strValues(1) = txtPFDescription.Text.Trim()

        Try
            ' Save is enabled only by Add and Get Details; any save that is not an add is sent
            ' as an edit.
            If flgAdd Then
                strResponse = GetDataFromServer(SERVLET_ADD_PROFILE, strKeys, strValues, False, Nothing, False, "")
            Else
                strResponse = GetDataFromServer(SERVLET_EDIT_PROFILE, strKeys, strValues, False, Nothing, False, "")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        mobjRecordHelper = New RecordSplitter.RecordHelper(strResponse)
        ' Leading spaces are trimmed before the status is read; 0 means success. Both branches
        ' show field 1 of row 0 as the message, which is why the reply is parsed first.
        If strResponse.Trim.Substring(0, 1) = "0" Then
            MessageBox.Show(mobjRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

            If flgAdd Then
                flgEdit = False
                ' After an add, row 2 of the reply gives the new ID in field 0 and a row state in
                ' field 1; the row state is kept in txtPFROWSTATE.
                mstrProfileId = mobjRecordHelper.getField(2, 0)
                txtPFROWSTATE.Text = mobjRecordHelper.getField(2, 1)

                ' All panel text boxes are disabled and Save is turned off, but flgAdd stays set,
                ' so the tab handlers still treat the profile as an add.
                EnableDisableControls(pnlProfileDetails.Controls, False)
                btnSaveProfile.Enabled = False
                mstrProfileName = txtPFName.Text.Trim()
                ' The new profile is appended to the list directly rather than found by a new
                ' search.
                lstProfiles.Items.Add(New ProfileItem(mstrProfileId, txtPFName.Text.Trim, txtPFDescription.Text.Trim))
            Else
                ' An edit reply with more than two fields in row 0 is treated as applied: field 0
                ' of row 2 brings the new row state, and list items with the same ID are updated.
                ' Otherwise the name box is put back to the last saved name.
                If mobjRecordHelper.numberOfFields(0) > 2 Then
                    txtPFROWSTATE.Text = mobjRecordHelper.getField(2, 0)
                    Dim intLoop As Integer
                    Dim objProfileitem As ProfileItem
                    ' Every item whose ID matches is updated, not only the first one.
                    For intLoop = 0 To lstProfiles.Items.Count - 1
                        objProfileitem = CType(lstProfiles.Items(intLoop), ProfileItem)
                        If objProfileitem.PFID = txtPFID.Text.Trim() Then
                            objProfileitem.PFName = txtPFName.Text.Trim()
                            objProfileitem.PFDescription = txtPFDescription.Text.Trim
                            ' ProfileItem's properties are separate from its displayed subitems,
                            ' so subitems 1 and 2 must also be set for the list to change.
                            lstProfiles.Items.Item(intLoop).SubItems(1).Text = objProfileitem.PFName
                            lstProfiles.Items.Item(intLoop).SubItems(2).Text = objProfileitem.PFDescription
                        End If
                    Next
                    mstrProfileName = txtPFName.Text.Trim()
                Else
                    txtPFName.Text = mstrProfileName
                End If
                flgEdit = True
            End If
            ' The tabs become available after any successful add or edit.
            EnableDisableTab(True)
            mobjRecordHelper = Nothing

            btnAddProfile.Enabled = True
            btnDeleteProfile.Enabled = True
        Else
            ' On failure the server's message is shown and Add and Delete are disabled, while Save
            ' stays enabled.
            MessageBox.Show(mobjRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAddProfile.Enabled = False
            btnDeleteProfile.Enabled = False

        End If

        ' These controls are re-enabled on every path that got a reply, success or failure.
        btnGetProfileDetails.Enabled = True
        btnFindProfiles.Enabled = True
        txtProfileName.Enabled = True
        Me.Cursor = Cursors.Default

    End Sub

    '-------------------------------------------------------------------------------
    ' Procedure		:	btnDeleteProfile_Click
    '               :   this button will delete the selected Profile from the DB after
    '               :   the confirmation of the Yes, the selected list item will be
    '               :   deleted from the list and the frm will be set to original form
    '               :   without any value
    ' DateTime		:	1/10/0003
    ' Parameters	:	ByVal sender As System.Object, ByVal e As System.EventArgs
    ' Returns		:	Nothing
    '-------------------------------------------------------------------------------
    Private Sub btnDeleteProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteProfile.Click
        Dim strResponse As String
        Dim objListItem As ProfileItem
        ' The mode flags are cleared before the confirmation, so answering No still leaves no mode
        ' set.
        flgAdd = False
        flgEdit = False

        If lstProfiles.SelectedItems.Count <= 0 Then

            MessageBox.Show("Please select a Profile", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            ' Delete acts on the selected list item, not on whatever profile the detail boxes
            ' show.
            objListItem = CType(lstProfiles.SelectedItems(0), ProfileItem)

            Dim intYesno As System.Windows.Forms.DialogResult
            intYesno = MessageBox.Show("Delete Profile:" + objListItem.PFName, _
                                                Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            ' Only a Yes answer reaches the server; No leaves the list and the detail boxes as
            ' they are.
            If intYesno = DialogResult.Yes Then
                Dim strKeys() As String = New String(2) {}
                Dim strValues() As String = New String(2) {}

                Me.Cursor = Cursors.WaitCursor

                strKeys(0) = f_Id
                strValues(0) = objListItem.PFID

                Try
                    strResponse = GetDataFromServer(SERVLET_DELETE_PROFILE, strKeys, strValues, False, Nothing, False, "")
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                mobjRecordHelper = New RecordSplitter.RecordHelper(strResponse)
                ' Field 0 of row 0 is the status, converted with CDbl. Any non-zero value shows
                ' the message as an error and keeps the item in the list.
                If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
                    MessageBox.Show(mobjRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(mobjRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    lstProfiles.Items.Remove(objListItem)
                End If

                ' Delete is only switched on here while items remain; with an empty list its state
                ' is left unchanged.
                If lstProfiles.Items.Count > 0 Then
                    btnDeleteProfile.Enabled = True
                End If
                ' The detail boxes are cleared and the tabs disabled whether or not the deletion
                ' succeeded.
                ResetControls(pnlProfileDetails.Controls)
                EnableDisableTab(False)
                btnSaveProfile.Enabled = False
                btnFindProfiles.Enabled = True
                btnGetProfileDetails.Enabled = True
                Me.Cursor = Cursors.Default
            End If
        End If

    End Sub
    '-------------------------------------------------------------------------------
    ' Procedure		:	btnCancelProfile_Click
    ' DateTime		:	1/1/0003
    ' Parameters	:	ByVal sender As System.Object, ByVal e As System.EventArgs
    ' Returns		:	Nothing
    '-------------------------------------------------------------------------------
    Private Sub btnCancelProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelProfile.Click
        ' Returns to the idle mode of the load handler, except that Get Details, Delete and Find
        ' are enabled here.
        flgAdd = False
        flgEdit = False
        mstrProfileId = ""
        mstrProfileName = ""
        btnSaveProfile.Enabled = False
        ResetControls(pnlProfileDetails.Controls)
        txtPFName.Enabled = False
        txtPFDescription.Enabled = False
        btnAddProfile.Enabled = True
        btnGetProfileDetails.Enabled = True
        btnDeleteProfile.Enabled = True
        btnFindProfiles.Enabled = True

        EnableDisableTab(False)
    End Sub

    '-------------------------------------------------------------------------------
    ' Procedure		:	lstProfiles_DoubleClick
    ' 
    ' DateTime		:	10/15/2003
    ' 
    ' Parameters	:	sender as object, 
    '                   e as Eventargs
    ' returns		:	nothing
    '-------------------------------------------------------------------------------
    Private Sub lstProfiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstProfiles.DoubleClick
        ' A double-click reuses the Get Details handler, so its selection checks and loading
        ' happen in one place.
        If lstProfiles.SelectedItems.Count = 0 Then Exit Sub
        btnGetProfileDetails.PerformClick()
    End Sub
#End Region

#Region " Code Vars "

    ''' <summary>
    ''' Selecting the details tab only leaves add mode; edit mode and the loaded values remain.
    ''' </summary>
    Private Sub ProfileDetails()
        flgAdd = False
    End Sub
    ''' <summary>
    ''' Hands the current profile to the contract margin control. If the name box differs from the
    ''' last saved name, the user is asked. Answering No restores the saved name and continues; Yes
    ''' leaves the method without touching the control.
    ''' </summary>
    Private Sub ContractMargin()
        Dim objResponse As DialogResult
        If txtPFName.Text.Trim <> mstrProfileName Then
            objResponse = MessageBox.Show("Do you really want to change Profile name", Me.Text, MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question)
            If objResponse = DialogResult.No Then
                txtPFName.Text = mstrProfileName
            Else
                Exit Sub
            End If
        End If

        Me.Cursor = Cursors.WaitCursor
        ' Add mode sets the show property to True and edit mode sets it to False. With neither
        ' flag set, only the cursor changes.
        If flgAdd Then
            ctlListContractMargin.ShowContractMargin = True
            ctlListContractMargin.ProfileName = txtPFName.Text.Trim
            ctlListContractMargin.ProfileId = mstrProfileId
        ElseIf flgEdit Then
            ctlListContractMargin.ShowContractMargin = False
            ctlListContractMargin.ProfileName = txtPFName.Text.Trim
            ctlListContractMargin.ProfileId = mstrProfileId

        End If
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Uses the same name check and add/edit dispatch as ContractMargin, applied to the rights
    ''' limits control.
    ''' </summary>
    Private Sub RightsLimits()
        Dim objResponse As DialogResult

        If txtPFName.Text.Trim <> mstrProfileName Then
            objResponse = MessageBox.Show("Do you really want to change Profile name", Me.Text, MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question)
            If objResponse = DialogResult.No Then
                txtPFName.Text = mstrProfileName
            Else
                Exit Sub
            End If
        End If

        Me.Cursor = Cursors.WaitCursor

        If flgAdd Then
            ctlListRightLimits.ShowRightsLimits = True
            ctlListRightLimits.ProfileName = txtPFName.Text.Trim
            ctlListRightLimits.ProfileId = mstrProfileId
        ElseIf flgEdit Then
            ctlListRightLimits.ShowRightsLimits = False
            ctlListRightLimits.ProfileName = txtPFName.Text.Trim
            ctlListRightLimits.ProfileId = mstrProfileId
        End If

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Uses the same name check and add/edit dispatch as ContractMargin, applied to the trading
    ''' rights control.
    ''' </summary>
    Private Sub TradingRights()
        Dim objResponse As DialogResult

        If txtPFName.Text.Trim <> mstrProfileName Then
            objResponse = MessageBox.Show("Do you really want to change Profile name", Me.Text, MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question)
            If objResponse = DialogResult.No Then
                txtPFName.Text = mstrProfileName
            Else
                Exit Sub
            End If
        End If

        Me.Cursor = Cursors.WaitCursor

        If flgAdd Then
            ctlListTradingRights.ShowTradingRights = True
            ctlListTradingRights.ProfileName = txtPFName.Text.Trim
            ctlListTradingRights.ProfileId = mstrProfileId
        ElseIf flgEdit Then
            ctlListTradingRights.ShowTradingRights = False
            ctlListTradingRights.ProfileName = txtPFName.Text.Trim
            ctlListTradingRights.ProfileId = mstrProfileId
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses the same name check and add/edit dispatch as ContractMargin, applied to the mark to
    ''' market control.
    ''' </summary>
    Private Sub MarkToMarket()
        Dim objResponse As DialogResult

        If txtPFName.Text.Trim <> mstrProfileName Then
            objResponse = MessageBox.Show("Do you really want to change Profile name", Me.Text, MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question)
            If objResponse = DialogResult.No Then
                txtPFName.Text = mstrProfileName
            Else
                Exit Sub
            End If
        End If

        Me.Cursor = Cursors.WaitCursor

        If flgAdd Then
            ctlListMarkToMarket.ShowMarkToMarket = True
            ctlListMarkToMarket.ProfileName = txtPFName.Text.Trim
            ctlListMarkToMarket.ProfileId = mstrProfileId
        ElseIf flgEdit Then
            ctlListMarkToMarket.ShowMarkToMarket = False
            ctlListMarkToMarket.ProfileName = txtPFName.Text.Trim
            ctlListMarkToMarket.ProfileId = mstrProfileId

        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses the same name check as the other tab handlers. It then clears the control's Id and
    ''' UserId and passes the saved profile ID and name before asking it to load its details. Unlike
    ''' the others, it runs whatever flgAdd and flgEdit hold.
    ''' </summary>
    Private Sub UserConfiguration()
        Dim objResponse As DialogResult

        If txtPFName.Text.Trim <> mstrProfileName Then
            objResponse = MessageBox.Show("Do you really want to change Profile name", Me.Text, MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question)
            If objResponse = DialogResult.No Then
                txtPFName.Text = mstrProfileName
            Else
                Exit Sub
            End If
        End If

        ctlUserConfigurationDetails.Id = ""
        ctlUserConfigurationDetails.UserId = ""
        ctlUserConfigurationDetails.ProfileId = mstrProfileId
        ctlUserConfigurationDetails.ProfileName = mstrProfileName
        ctlUserConfigurationDetails.SetUserConfigurationDetails()
    End Sub

#End Region


    ''' <summary>
    ''' Any key pressed while an item is selected, including arrow keys, loads that item's details
    ''' through the Get Details handler.
    ''' </summary>
    Private Sub lstProfiles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstProfiles.KeyDown
        If lstProfiles.SelectedItems.Count = 0 Then Exit Sub
        btnGetProfileDetails.PerformClick()
    End Sub

    Private Sub TabProfile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabProfile.SelectedIndexChanged

        ' Each listed page maps to one handler; any other page, such as the user configuration
        ' page, falls through to UserConfiguration.
        If Me.TabProfile.SelectedTab Is TabPageProfileDetails Then
            ProfileDetails()
        ElseIf TabProfile.SelectedTab Is TabPageContractMargin Then
            ContractMargin()
        ElseIf Me.TabProfile.SelectedTab Is TabPageRightsLimits Then
            RightsLimits()
        ElseIf Me.TabProfile.SelectedTab Is TabPageTradingRights Then
            TradingRights()
        ElseIf Me.TabProfile.SelectedTab Is TabPageMarkToMarket Then
            MarkToMarket()
        Else
            Me.UserConfiguration()
        End If

    End Sub

    Private Sub frmProfile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The form is hidden, and the tab handler is detached, so later SelectedIndexChanged
        ' events no longer run the tab handlers with their prompts and control updates.
        Me.Visible = False
        RemoveHandler TabProfile.SelectedIndexChanged, AddressOf TabProfile_SelectedIndexChanged
    End Sub

    Private Sub txtProfileName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProfileName.GotFocus
        ' Enter triggers Find only while the search box has focus; the LostFocus handler removes
        ' the accept button again.
        Me.AcceptButton = Me.btnFindProfiles
    End Sub

    Private Sub txtProfileName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProfileName.LostFocus
        Me.AcceptButton = Nothing
    End Sub

#Region "CLASS - ProfileItem"

    ''' <summary>
    ''' A list view row holding a profile's ID, name and description. Its Text and subitems are set
    ''' once in the constructor, so later property changes do not alter what the list shows.
    ''' </summary>
    Public Class ProfileItem
        Inherits ListViewItem

#Region " Variables "

        Private mstrPFId As String
        Private mstrPFName As String
        Private mstrPFDesc As String

#End Region

#Region "Properties"

        Public Property PFID() As String
            Get
                Return (mstrPFId)
            End Get
            Set(ByVal Value As String)
                mstrPFId = Value
            End Set
        End Property

        Public Property PFName() As String
            Get
                Return (mstrPFName)
            End Get
            Set(ByVal Value As String)
                mstrPFName = Value
            End Set
        End Property

        Public Property PFDescription() As String
            Get
                Return (mstrPFDesc)
            End Get
            Set(ByVal Value As String)
                mstrPFDesc = Value
            End Set
        End Property


#End Region

#Region "Constructor"

        Public Sub New(ByVal pstrPFId As String, ByVal pstrPFName As String, ByVal pstrPFDesc As String)
            mstrPFId = pstrPFId
            mstrPFName = pstrPFName
            mstrPFDesc = pstrPFDesc

            ' Text becomes the first (ID) column, followed by the name and description subitems,
            ' matching the column order set in FillProfileHeader.
            MyBase.Text = pstrPFId
            MyBase.SubItems.Add(pstrPFName)
            MyBase.SubItems.Add(pstrPFDesc)
        End Sub

#End Region

    End Class

#End Region


End Class
