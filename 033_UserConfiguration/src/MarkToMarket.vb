' A user control for entering a mark-to-market cutoff percentage and up to five warning
' percentages for either a user or a profile, read from and saved to the server through servlet
' calls. The host sets MTMID (ADD_MODE for a new record), the parent form and optionally a profile
' or list context, then calls CheckMode, which either prepares an empty add form or loads the
' record through FillControlsWithValues. Picking a number of warning levels builds that many text
' boxes at run time, kept in mobjControlsCollection under the names txtWarningLevel1,
' txtWarningLevel2 and so on. Validation, concatenation and clearing all walk that collection by
' name. Percentages travel to and from the server multiplied by 10000, so 2.5 is stored as 25000,
' and warning values are joined with commas.
Imports GUI
Imports Search
Imports Constants
Imports Utilities

Public Class MarkToMarket
    Inherits GUI.cmpUserControl

#Region "Type Declaration"

    ''' <summary>
    ''' BackOfficeId, LoginId, ProfileId and ProfileName are aliases that share the value 1 with
    ''' UsId, so a value of 1 cannot be turned back into one distinct name.
    ''' </summary>
    Public Enum MTM
        MTMLevel = 0
        UsId = 1
        BackOfficeId = UsId
        LoginId = UsId
        ProfileId = UsId
        ProfileName = UsId
        ExchangeId = 2
        MarketId = 3
        SegmentId = 4
        CutOffPercentage = 5
        WarningPercentage = 6
        OrderType = 7
        CategoryId = 8
        Add_MTMID = 9
        Add_RowState = 10
        Add_ProfileId = 11
    End Enum

#End Region

#Region " Private Member Variables "
    ''' <summary>
    ''' Both search forms are created once per control and reused on every Find click; each click
    ''' clears the form and shows it again.
    ''' </summary>
    Private mobjfrmSearchUsers As New frmUserSearch
    Private mobjfrmSearchProfile As New frmProfileSearch
    ''' <summary>
    ''' The id of the record being edited. Every add-versus-edit decision compares it with ADD_MODE.
    ''' The host sets it through MTMID, and the ProfileId setter can force it to ADD_MODE.
    ''' </summary>
    Private mlngMTMID As Long = -1
    ''' <summary>
    ''' The number of comma-separated warning values in the loaded record. It is written into the
    ''' warning-count combo so that the matching number of boxes is built.
    ''' </summary>
    Private mintWarningLevels As Integer
    ''' <summary>
    ''' The stored level value: 1 for Individual and 2 for Group, mapped from the combo index in
    ''' cboMTMLevel_SelectedIndexChanged.
    ''' </summary>
    Private mintMTMLevel As Integer
    ''' <summary>
    ''' The row state returned by the pre-edit call. It is sent back unchanged with an edit.
    ''' </summary>
    Private mstrRowState As String
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' True when the identity text typed by the user no longer matches the last search result.
    ''' SaveMTMValues then sends the typed back office id, login id or profile name instead of the
    ''' internal id.
    ''' </summary>
    Private mblnUserOrProfileIdChanged As Boolean
    ''' <summary>
    ''' The internal user or profile id, taken from a search result or from the loaded record. It is
    ''' reset to 0 whenever the level changes or the typed identity differs from the searched one.
    ''' </summary>
    Private mintSearchedID As Integer
    Private mstrSearchedBackOfficeID As String
    Private mstrSearchedLoginId As String
    Private mstrSearchedProfileName As String
    ''' <summary>
    ''' The comma-separated, scaled warning values from the loaded record, read again by
    ''' FillTextBoxWithValues for each box.
    ''' </summary>
    Private mstrWarningPercentage As String
    ''' <summary>
    ''' The profile id field of the loaded record, sent back in its own slot on edit.
    ''' </summary>
    Private mstrUserProfileID As String
    ''' <summary>
    ''' The run-time warning text boxes, keyed by name. Nothing means no boxes have been built since
    ''' the last reset, and ValidateInputValues then fails without a message.
    ''' </summary>
    Private mobjControlsCollection As Hashtable
    Private mblnMDIChild As Boolean
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' The form that hosts this control. It supplies message box captions and is hidden or shown on
    ''' save, cancel and search; handlers that report errors read its Text, so it must be assigned
    ''' before they run.
    ''' </summary>
    Private mobjGetControlParent As Form
    Private mobjUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' The list screen this control works with. It is refreshed after a save and told to hide
    ''' through ShowMarkToMarket.
    ''' </summary>
    Private mobjListMarkToMarket As ListMarkToMarket
    ''' <summary>
    ''' When set, add mode preselects the Profile level and shows mstrProfileName in the identity
    ''' box.
    ''' </summary>
    Private mstrProfileId As String
    Private mstrProfileName As String
    ''' <summary>
    ''' When set, save and cancel hide the parent form and make this form visible again instead of
    ''' only hiding the list's editor.
    ''' </summary>
    Private mobjCallingForm As Form
    Private mblnProfileVisible As Boolean
    ''' <summary>
    ''' Both flags default to True, so the parent form's Enter and Esc keys go to Save and Cancel
    ''' unless the host turns them off.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
#End Region

    ''' <summary>
    ''' The fixed combos are filled here. Exchange, segment and market data need the server
    ''' singletons, so that work waits until Load.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        InitializeComponentCustom()
    End Sub

    Private Sub InitializeComponentCustom()
        InitializeControlsInMTM()
    End Sub

#Region " Event Handlers "

    ''' <summary>
    ''' The designer has no server connection, so the singleton lookups and combo filling are
    ''' skipped there.
    ''' </summary>
    Private Sub MarkToMarket_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load

        If modGeneralUtility.IsInDesignerMode Then
            Exit Sub
        End If
        mobjUtilityEMS = UtilitiesHelper.UtilityEMS.GetInstance
        mobjUtilityConnParameters = UtilitiesHelper.UtilityConnParameters.GetInstance
        mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance
        Call InitializeEMS()
    End Sub

    ''' <summary>
    ''' The combo index becomes the stored level: index 0 (Individual) gives 1 and index 1 (Group)
    ''' gives 2. If nothing is selected, SaveMTMValues sends "1".
    ''' </summary>
    Private Sub cboMTMLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cboMTMLevel.SelectedIndexChanged
        Try
            If cboMTMLevel.SelectedIndex >= 0 Then
                Select Case cboMTMLevel.SelectedIndex
                    Case 0
                        mintMTMLevel = 1
                    Case 1
                        mintMTMLevel = 2
                End Select
            End If
        Catch excep As Exception
            MessageBox.Show(excep.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The two change checks must run before validation and before the id reset below.
    ''' CheckLoginIDChange can only set the flag to True, so it runs second and cannot hide a back
    ''' office id change.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            Call CheckBackOfficeIdOrProfileNameChange()
            Call CheckLoginIDChange()
            If ValidateInputValues() = False Then
                Exit Sub
            End If

            If mblnUserOrProfileIdChanged = True Then
                'If user changed the BackOffice ID then mintSearchedID
                'should be reinitialized
                mintSearchedID = 0
            End If

            ' The warning string is built before saving because SaveMTMValues takes it as an
            ' argument. It is Nothing when no boxes exist, but validation has already rejected
            ' that case.
            Dim pstrWarningPercentage As String = ConcatWarningPercentage()

            ' After a successful save the form is emptied for the next entry. Then either the
            ' calling form is shown again, or the list is refreshed and its editor hidden.
            If SaveMTMValues(pstrWarningPercentage) = True Then

                Cursor.Current = Cursors.Default
                ClearWarningLevelTextBoxes()
                cboWarningPercentage.SelectedIndex = -1
                cboLevel.SelectedIndex = -1
                cboLevel.Enabled = True
                grpLevel.Enabled = True

                Call ResetControls(Me.Controls)

                If mobjCallingForm IsNot Nothing Then
                    'If mobjCallingForm is passed in from outside, hide the parent form and show it
                    Me.mobjGetControlParent.Hide()

                    mobjCallingForm.Visible = True
                    If mobjListMarkToMarket Is Nothing = False Then
                        mobjListMarkToMarket.FillInheritedListView()
                    End If
                Else
                    If mobjListMarkToMarket Is Nothing = False Then
                        mobjListMarkToMarket.FillInheritedListView()
                        mobjListMarkToMarket.ShowMarkToMarket = False
                    End If
                End If

                'Set the controls collection nothing
                mobjControlsCollection = Nothing

            End If

        Catch excep As Exception
            MessageBox.Show(excep.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cboWarningPercentage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cboWarningPercentage.SelectedIndexChanged
        Try
            ' The combo items are the integers 1 to 5, so the selected item is the number of boxes
            ' to build. When the selection is cleared to -1, the item is Nothing, which converts
            ' to 0, so no boxes are built and the collection is left empty.
            Dim intSelectedIndex As Integer = cboWarningPercentage.SelectedItem
            lblWarningPercentage.Visible = True

            ' The old boxes are removed first because LoadTextBox replaces the collection. Boxes
            ' left from a previous choice would otherwise stay on screen with nothing tracking
            ' them.
            ClearWarningLevelTextBoxes()

            ' In edit mode the new boxes are prefilled from the stored warning values; in add mode
            ' they start empty.
            If (Me.mlngMTMID <> ADD_MODE) Then
                Call LoadTextBox(intSelectedIndex, True)
            Else
                Call LoadTextBox(intSelectedIndex, False)
            End If

        Catch excep As Exception
            MessageBox.Show(excep.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The level combo decides which search opens. Index 0 opens the user search and index 1 the
    ''' profile search; with no level chosen, nothing opens. Both identity boxes are cleared first,
    ''' so only a new search result or typed text can fill them.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnFind.Click

        Try

            Me.btnCancel.Enabled = True
            Me.txtBackOfficeID.Clear()
            Me.txtLoginID.Clear()
            If Me.ParentForm IsNot Nothing Then
                Me.ParentForm.Focus()
            End If

            Select Case cboLevel.SelectedIndex

                Case 0

                    mobjfrmSearchUsers.Clear()
                    If mblnMDIChild = True Then
                        mobjfrmSearchUsers.MdiParent = Me.mobjGetControlParent.MdiParent
                    End If

                    mobjfrmSearchUsers.MultiSelect = False
                    ' The handler is attached on each click and detached in the receiving method,
                    ' so each open search has exactly one subscriber.
                    AddHandler mobjfrmSearchUsers.SelectionFinished, AddressOf Me.ReceiveSelectedUser
                    mobjfrmSearchUsers.Show()

                Case 1

                    mobjfrmSearchProfile.Clear()
                    If mblnMDIChild = True Then
                        mobjfrmSearchProfile.MdiParent = Me.mobjGetControlParent.MdiParent
                    End If

                    mobjfrmSearchProfile.MultiSelect = False
                    AddHandler mobjfrmSearchProfile.SelectionFinished, AddressOf Me.ReceiveSelectedProfile
                    mobjfrmSearchProfile.Show()

            End Select

        Catch excep As Exception
            MessageBox.Show(excep.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Changing the level discards the previous identity, search id and warning boxes. Because of
    ''' this, setting cboLevel.SelectedIndex in code also clears txtBackOfficeID, and callers must
    ''' fill that box afterwards.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLevel.SelectedIndexChanged

        Try

            lblWarningPercentage.Visible = False

            grpLevel.Enabled = True
            grpExchange.Enabled = True

            btnFind.Enabled = True
            mblnUserOrProfileIdChanged = False

            mintSearchedID = 0
            txtBackOfficeID.Clear()
            txtCutOffPercentage.Enabled = True
            InitializeWarningPercentCombo()

            Select Case cboLevel.SelectedIndex

                ' User level uses both the back office id and login id boxes; Profile level reuses
                ' the first box for the profile name and hides the login box.
                Case 0

                    lblBackOfficeID.Text = "BackOffice ID"
                    lblLoginID.Text = "Login ID"
                    lblLoginID.Visible = True
                    txtLoginID.Visible = True
                    ClearWarningLevelTextBoxes()

                Case 1
                    lblBackOfficeID.Text = "Profile Name"
                    lblLoginID.Visible = False
                    txtLoginID.Visible = False
                    ClearWarningLevelTextBoxes()

            End Select

        Catch excep As Exception
            MessageBox.Show(excep.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' With a calling form, the parent is hidden and the control is reset. The calling form is
    ''' shown only when its base type's full name equals TYPE_FORM, and any error during the reset
    ''' is ignored. Without a calling form, only the list's editor is hidden.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If mobjCallingForm IsNot Nothing Then
            Me.mobjGetControlParent.Hide()
            Try
                ClearWarningLevelTextBoxes()
                cboWarningPercentage.SelectedIndex = -1


                cboLevel.SelectedIndex = -1
                cboLevel.Enabled = True
                grpLevel.Enabled = True
                Call ResetControls(Me.Controls)
                If mobjCallingForm IsNot Nothing Then
                    If mobjCallingForm.GetType.BaseType.FullName = TYPE_FORM Then
                        mobjCallingForm.Visible = True
                    End If
                End If

            Catch excep As Exception
            End Try
        Else
            If mobjListMarkToMarket Is Nothing = False Then
                mobjListMarkToMarket.ShowMarkToMarket = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' The cutoff is reformatted to at most four decimals once it is numeric, for example 12.345678
    ''' becomes "12.3457". Non-numeric text is left for validation to report.
    ''' </summary>
    Private Sub txtCutOffPercentage_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtCutOffPercentage.LostFocus

        If IsNumeric(Trim(txtCutOffPercentage.Text)) Then
            txtCutOffPercentage.Text = Format(Convert.ToSingle(txtCutOffPercentage.Text), "###.####")
        End If

    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Sends the record id to the pre-edit servlet and parses the reply with RecordHelper. Field
    ''' (0,0) equal to 0 means success, and field (0,1) holds the error message otherwise. Values
    ''' are read by name from the first data row. If the server call throws, the message is shown
    ''' and the form keeps its current contents.
    ''' </summary>
    Public Function FillControlsWithValues()
        Dim pstrSendStringForFill(2) As String
        Dim pstrSendValuesForFill(2) As String
        pstrSendStringForFill(0) = f_MTMPID

        pstrSendValuesForFill(0) = CStr(Me.mlngMTMID)

        Dim pstrMTMLoginId As String
        Dim pstrCutOffPercent As String
        Dim pstrUsId As String
        Dim pstrMTMLevel As String
        Dim pstrExchangeID As String
        Dim pstrSegmentID As String
        Dim pstrMarketId As String
        Dim pstrCategory As String
        Dim pstrBackofficeId As String
        Dim pstrProfileId As String
        Dim pstrProfileName As String
        Dim pstrUserProfileId As String

        Dim strResult As String
        Try
            strResult = mobjGetDataFromServer.GetDataFromServer(SERVLET_PRE_EDIT_MTMPERCENTAGE, pstrSendStringForFill, pstrSendValuesForFill, False, Nothing)
        Catch lobjException As Exception
            MessageBox.Show(lobjException.Message, "MarkToMarket", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

        mobjRecordHelper = New RecordSplitter.RecordHelper(strResult)

        If mobjRecordHelper.getField(0, 0) = 0 Then
            pstrMTMLevel = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_MTMPLevel)
            pstrUsId = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_MTMPUSId)

            pstrProfileId = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_MTMPUSId)
            Me.mstrUserProfileID = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_MTMPPFID)
            pstrUserProfileId = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_MTMPPFID)

            pstrBackofficeId = mobjRecordHelper.getFieldByName(ROW_DATA_START, UserBean.f_BackOfficeId)
            pstrMTMLoginId = mobjRecordHelper.getFieldByName(ROW_DATA_START, UserBean.f_LoginId)
            pstrProfileName = mobjRecordHelper.getFieldByName(ROW_DATA_START, UserBean.f_ProfileName)
            pstrExchangeID = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_MTMPExchangeId)
            pstrMarketId = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_MTMPMarketId)
            pstrSegmentID = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_MTMPSegmentId)

            ' mstrWarningPercentage must be set before cboWarningPercentage.Text is assigned at
            ' the end. That assignment fires the selection handler, which builds the boxes and
            ' fills them from this field.
            Dim pstrWarningLevels As String = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_MTMPWarningPercents)
            pstrCutOffPercent = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_MTMPCutOffPercent)
            pstrCategory = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_MTMPCategory)
            Me.mstrWarningPercentage = pstrWarningLevels
            Me.mstrRowState = mobjRecordHelper.getFieldByName(ROW_DATA_START, MTMPercentage.f_RowState)

            ' The category is stored as an id and shown through its alias; a blank category leaves
            ' the combo on its empty first item.
            Dim pstrCategoryAlias As String
            If pstrCategory Is Nothing = False Then
                If pstrCategory.Trim = "" = False Then
                    pstrCategoryAlias = GetCategoryType(pstrCategory)
                    cboCategory.Text = pstrCategoryAlias
                End If
            End If

            ' A level value of 1 shows Individual; any other non-empty value shows Group.
            If pstrMTMLevel <> "" Then
                If CDbl(pstrMTMLevel) = 1 Then
                    cboMTMLevel.Text = "Individual"
                Else
                    cboMTMLevel.Text = "Group"
                End If
            End If

            cboLevel.Enabled = False
            ' An empty user id marks a profile-level record. The stored id is then the profile id,
            ' and the name goes into the shared identity box. Either id is converted implicitly
            ' from text to the integer field.
            Select Case pstrUsId
                Case ""
                    cboLevel.Text = "Profile"
                    txtBackOfficeID.Text = pstrProfileName
                    lblBackOfficeID.Text = "Profile Name"
                    lblLoginID.Visible = False
                    txtLoginID.Visible = False
                    mintSearchedID = pstrUserProfileId

                Case Else
                    cboLevel.Text = "User"
                    lblBackOfficeID.Text = "BackOffficeID"
                    lblLoginID.Text = "LoginID"
                    txtBackOfficeID.Text = pstrBackofficeId
                    txtLoginID.Text = pstrMTMLoginId
                    mintSearchedID = pstrUsId

            End Select

            ' The level and identity cannot be changed in edit mode, so the group is locked after
            ' filling.
            grpLevel.Enabled = False

            ' The helper positions each combo by its id. The raw market and segment ids are then
            ' also written as the combo text.
            mobjUtilityEMS.SetExchangeId(cboExchange, pstrExchangeID)
            mobjUtilityEMS.SetMarketId(cboMarket, pstrMarketId)
            mobjUtilityEMS.SetSegmentId(cboSegment, pstrSegmentID)
            cboMarket.Text = pstrMarketId
            cboSegment.Text = pstrSegmentID

            'cutoff percent is stored in integer. To get the percentage from the value it has to be divided by 10000
            'upto 4 decimal point
            txtCutOffPercentage.Text = Convert.ToDecimal(pstrCutOffPercent) / 10000
            ' The count comes from the commas, so "10000,20000" gives 2. Splitting an empty string
            ' still gives one element, so an empty field gives a count of 1. Setting the combo
            ' text selects that item and triggers the box build.
            Dim aryWarningPercent() As String
            aryWarningPercent = pstrWarningLevels.Split(",")
            mintWarningLevels = aryWarningPercent.Length
            cboWarningPercentage.Text = mintWarningLevels
        Else
            MessageBox.Show(mobjRecordHelper.getField(0, 1), "MarkToMarket", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Function

    ''' <summary>
    ''' Runs from the constructor and again whenever the host calls it. It rebuilds the fixed combos
    ''' and the 1 to 5 warning-count list, and removes any run-time boxes.
    ''' </summary>
    Public Function InitializeControlsInMTM()
        Me.txtCutOffPercentage.Clear()
        FillComboMTMLevel()
        FillComboLevel()
        FillComboCategory()

        cboWarningPercentage.Visible = True
        lblWarningPercentage.Visible = False
        InitializeWarningPercentCombo()

        grpEdit.Enabled = True
    End Function

    ''' <summary>
    ''' The item order matters: cboMTMLevel_SelectedIndexChanged maps index 0 to level 1 and index 1
    ''' to level 2.
    ''' </summary>
    Public Function FillComboMTMLevel()
        With cboMTMLevel
            .Items.Clear()
            .Items.Add("Individual")
            .Items.Add("Group")
            .Sorted = False
        End With
    End Function

    ''' <summary>
    ''' Index 0 (User) and index 1 (Profile) drive every Select Case on cboLevel in this control, so
    ''' the order must not change.
    ''' </summary>
    Public Function FillComboLevel()
        With cboLevel
            .Items.Clear()
            .Items.Add("User")
            .Items.Add("Profile")
            .Sorted = False
        End With
    End Function

    ''' <summary>
    ''' The blank first item is selected so that no category is chosen by default.
    ''' </summary>
    Private Sub FillComboCategory()

        With cboCategory
            .Items.Clear()
            .Items.Add("")
            .Items.Add(CTGRY_SECURITIES)
            .Items.Add(CTGRY_COMMODITIES)
            .SelectedIndex = 0
            .Sorted = False
        End With

    End Sub

    ''' <summary>
    ''' Tries the names txtWarningLevel1 up to the collection's count, for example 1 to 3 for three
    ''' boxes. Each box is removed from the form and the table. The loop bound is read once, so
    ''' removing entries inside the loop does not shorten it. The final Clear drops anything left,
    ''' including boxes no longer on the form.
    ''' </summary>
    Public Function ClearWarningLevelTextBoxes()

        If mobjControlsCollection Is Nothing Then
            Exit Function
        End If

        If mobjControlsCollection.Count > 0 Then
            Dim i As Integer
            Dim txtWarningLevel As GUI.cmpTextbox
            Dim pstrTextBoxName As String

            For i = 1 To mobjControlsCollection.Count
                pstrTextBoxName = "txtWarningLevel" & CStr(i)
                If mobjControlsCollection.Contains(pstrTextBoxName) Then
                    txtWarningLevel = mobjControlsCollection(pstrTextBoxName)
                    If Me.Contains(txtWarningLevel) Then
                        Me.Controls.Remove(txtWarningLevel)
                        mobjControlsCollection.Remove(pstrTextBoxName)
                    End If
                End If
            Next
        End If

        mobjControlsCollection.Clear()

    End Function

    ''' <summary>
    ''' The items are added as integers, not strings, because
    ''' cboWarningPercentage_SelectedIndexChanged reads the selected item directly as the box count.
    ''' </summary>
    Public Function InitializeWarningPercentCombo()

        cboWarningPercentage.Items.Clear()

        Dim i As Integer

        For i = 1 To 5
            cboWarningPercentage.Items.Add(i)
        Next

        ClearWarningLevelTextBoxes()

    End Function

    ''' <summary>
    ''' Always replaces the collection, so any existing boxes must be removed first or they stay on
    ''' the form untracked. Boxes sit 25 pixels below the cutoff box, 60 pixels wide, starting at
    ''' its left edge and stepping right by 60, so the third box starts 120 pixels right of the
    ''' cutoff box.
    ''' </summary>
    Public Function LoadTextBox(ByVal pintNumberOfWarningLevel As Integer, ByVal pblnMode As Boolean)

        Dim txtTextBox As New GUI.cmpTextbox

        mobjControlsCollection = New Hashtable()

        Dim intTextBoxLeft As Integer = Me.txtCutOffPercentage.Left
        If pintNumberOfWarningLevel > 0 Then
            Dim intCount As Integer
            For intCount = 1 To pintNumberOfWarningLevel

                txtTextBox = New GUI.cmpTextbox
                Me.Controls.Add(txtTextBox)
                txtTextBox.Name = "txtWarningLevel" & CStr(intCount)

                mobjControlsCollection.Add(txtTextBox.Name, txtTextBox)

                'Set the location of the textbox in any case. This goes visible when the property is set to true
                txtTextBox.Visible = True

                txtTextBox.Parent = Me
                txtTextBox.Top = txtCutOffPercentage.Top + 25
                txtTextBox.Left = intTextBoxLeft
                intTextBoxLeft += 60
                txtTextBox.Width = 60
                ' The tab order continues from the warning label. With three levels, the boxes
                ' take label+1 to label+3, Save takes label+4 and Cancel takes label+5.
                txtTextBox.TabIndex = Me.lblWarningPercentage.TabIndex + intCount

                If pblnMode = True Then
                    'Modify Mode
                    txtTextBox.Text = FillTextBoxWithValues(intCount - 1)
                End If
            Next

            Me.btnSave.TabIndex = Me.lblWarningPercentage.TabIndex + pintNumberOfWarningLevel + 1
            Me.btnCancel.TabIndex = Me.lblWarningPercentage.TabIndex + pintNumberOfWarningLevel + 2

        End If

    End Function

    ''' <summary>
    ''' Returns the stored value at the zero-based index divided by 10000, so 15000 gives 1.5, and
    ''' an empty entry gives 0. When the index is past the end, for example a third box with
    ''' "10000,20000" stored, nothing is assigned and the box stays empty.
    ''' </summary>
    Public Function FillTextBoxWithValues(ByVal pintIndex As Integer)

        'Split the "," seperated values into textboxes
        Dim strSeparatedWarningPercentage() As String
        strSeparatedWarningPercentage = Me.mstrWarningPercentage.Split(",")
        If pintIndex < strSeparatedWarningPercentage.Length Then
            If strSeparatedWarningPercentage(pintIndex) = "" Then
                FillTextBoxWithValues = 0
            Else
                FillTextBoxWithValues = Convert.ToSingle(strSeparatedWarningPercentage(pintIndex)) / 10000
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads the boxes in name order, txtWarningLevel1 first, scales each value by 10000 and joins
    ''' the results with commas. 1.5 and 2.25 give "15000,22500". An empty box adds nothing, not
    ''' even a comma. A zero box adds a comma but no value, so 1, 0, 2 gives "10000,,20000". With no
    ''' collection, Nothing is returned.
    ''' </summary>
    Public Function ConcatWarningPercentage() As String

        'This function concatenates different warning percentage values from different textboxes to one string
        'and stores in the Database

        Dim pstrWarningPercentValue As String = ""
        Dim i As Integer
        Dim pstrTextBoxName As String

        Dim control As System.Windows.Forms.Control
        Dim uttxtTextbox As GUI.cmpTextbox

        If mobjControlsCollection Is Nothing Then
            Exit Function
        End If

        If mobjControlsCollection.Count > 0 Then
            For i = 1 To mobjControlsCollection.Count
                pstrTextBoxName = "txtWarningLevel" & CStr(i)

                ' The box is found by scanning the form's controls for a cmpTextbox with the
                ' expected name, and the scan stops at the first match.
                For Each control In Me.Controls
                    If TypeOf control Is cmpTextbox Then
                        uttxtTextbox = control
                        If uttxtTextbox.Name = pstrTextBoxName Then
                            If Trim(uttxtTextbox.Text) <> "" Then
                                If pstrWarningPercentValue <> "" Then
                                    pstrWarningPercentValue &= ","
                                End If
                                If Convert.ToSingle(uttxtTextbox.Text) = 0 Then
                                Else
                                    ' The box is first reformatted to four decimals, so the value
                                    ' sent matches what the user now sees.
                                    uttxtTextbox.Text = Format(Convert.ToDouble(uttxtTextbox.Text), "###.####")
                                    pstrWarningPercentValue &= CStr(Convert.ToDouble(Trim(uttxtTextbox.Text) * 10000))
                                End If
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next
        End If

        Return pstrWarningPercentValue

    End Function

    ''' <summary>
    ''' Builds parallel name and value arrays with 15 slots. Slots 0 to 8 are always filled; slots 9
    ''' to 11 are filled only on edit, and the rest stay Nothing. The cutoff is scaled by 10000, so
    ''' 2.5 becomes 25000. The reply is read like the pre-edit reply: (0,0) equal to 0 means
    ''' success. Its message is shown either way.
    ''' </summary>
    Public Function SaveMTMValues(ByVal pstrWarningPercentage As String) As Boolean

        Dim pstrSendString(14) As String
        Dim pstrSendValues(14) As String
        Dim pstrUsId As String
        Dim pstrLoginId As String
        Dim pdeMTMCutOffPercent As Decimal

        pdeMTMCutOffPercent = Convert.ToDecimal((Trim(Me.txtCutOffPercentage.Text))) * 10000

        pstrSendString(0) = f_MTMPLevel
        pstrSendValues(0) = IIf(cboMTMLevel.SelectedIndex >= 0, CStr(mintMTMLevel), "1")

        ' The identity slot depends on the flag. If the text is unchanged since the search, the
        ' internal id is sent. If it changed at User level, the back office id is sent when that
        ' box differs from the searched value, otherwise the login id. At Profile level, the
        ' profile name is sent.
        Select Case Me.cboLevel.SelectedIndex
            Case 0

                pstrUsId = Trim(Me.txtBackOfficeID.Text)
                pstrLoginId = Trim(Me.txtLoginID.Text)

                If mblnUserOrProfileIdChanged = False Then

                    pstrSendString(1) = f_MTMPUSId
                    pstrSendValues(1) = mintSearchedID
                Else
                    If mstrSearchedBackOfficeID = Trim(Me.txtBackOfficeID.Text) = False _
                    Then
                        pstrSendString(1) = UserBean.f_BackOfficeId
                        pstrSendValues(1) = pstrUsId
                    Else
                        pstrSendString(1) = UserBean.f_LoginId
                        pstrSendValues(1) = pstrLoginId
                    End If

                End If
            Case 1
                If mblnUserOrProfileIdChanged = False Then
                    pstrSendString(1) = f_MTMPPFID
                    pstrSendValues(1) = mintSearchedID
                Else
                    Dim strFieldSend As String
                    strFieldSend = Trim(Me.txtBackOfficeID.Text)

                    pstrSendString(1) = SearchConstants.PARAMPROFILENAME
                    pstrSendValues(1) = strFieldSend

                End If
        End Select

        ' Exchange, market and segment are set to "0" here. The checks below turn any value of
        ' zero or less into an empty string, so these three slots are sent empty.
        pstrSendString(2) = f_MTMPExchangeId
        pstrSendValues(2) = "0"

        pstrSendString(3) = f_MTMPMarketId
        pstrSendValues(3) = "0"

        pstrSendString(4) = f_MTMPSegmentId
        pstrSendValues(4) = "0"

        pstrSendString(5) = f_MTMPCutOffPercent
        pstrSendValues(5) = pdeMTMCutOffPercent.ToString


        pstrSendString(6) = f_MTMPWarningPercents
        pstrSendValues(6) = pstrWarningPercentage

        pstrSendString(7) = f_MTMPOrderType
        pstrSendValues(7) = GetOrderTypes(lstOrderType)

        pstrSendString(8) = f_MTMPCategory
        pstrSendValues(8) = GetCategoryTypeId(cboCategory.Text)

        'Remove 0 values from Exchange,Market,Segment
        If pstrSendValues(2).Trim.Length > 0 Then
            If CDbl(pstrSendValues(2).Trim) <= 0 Then
                pstrSendValues(2) = ""
            End If
        End If

        If pstrSendValues(3).Trim.Length > 0 Then
            If CDbl(pstrSendValues(3).Trim) <= 0 Then
                pstrSendValues(3) = ""
            End If
        End If

        If pstrSendValues(4).Trim.Length > 0 Then
            If CDbl(pstrSendValues(4).Trim) <= 0 Then
                pstrSendValues(4) = ""
            End If
        End If

        Dim strResult As String

        ' An edit also carries the record id, the row state and the profile id read by
        ' FillControlsWithValues; an add sends only the first nine slots.
        If Me.mlngMTMID <> ADD_MODE Then

            pstrSendString(9) = f_MTMPID
            pstrSendValues(9) = CStr(Me.mlngMTMID)

            pstrSendString(10) = MTMPercentage.f_RowState
            pstrSendValues(10) = Me.mstrRowState

            pstrSendString(11) = f_MTMPPFID
            pstrSendValues(11) = Me.mstrUserProfileID

            strResult = mobjGetDataFromServer.GetDataFromServer(SERVLET_EDIT_MTMPERCENTAGE, pstrSendString, pstrSendValues, False, Nothing)
        Else
            strResult = mobjGetDataFromServer.GetDataFromServer(SERVLET_ADD_MTMPERCENTAGE, pstrSendString, pstrSendValues, False, Nothing)
        End If

        mobjRecordHelper = Nothing
        mobjRecordHelper = New RecordSplitter.RecordHelper(strResult)

        If mobjRecordHelper.getField(0, 0) = 0 Then

            MessageBox.Show(mobjRecordHelper.getField(0, 1), "MarkToMarket", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Return True
        Else
            MessageBox.Show(mobjRecordHelper.getField(0, 1), "MarkToMarket", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Return False
        End If

    End Function

    ''' <summary>
    ''' The checks run in this order: level selected, exchange/segment/market combination, cutoff,
    ''' warning count chosen, then each warning box. A bad cutoff shows its message but does not
    ''' stop the later checks; the False result is returned at the end. The first bad warning box is
    ''' cleared, focused and ends the check.
    ''' </summary>
    Public Function ValidateInputValues() As Boolean
        Dim blnDataIsValid As Boolean
        Dim aStrValidationMessage As String
        Dim strEMSValidationMessage As String
        Dim pblnPercentage As Boolean

        blnDataIsValid = True
        If cboLevel.SelectedIndex < 0 Then
            MessageBox.Show("Please Select a  Level(User/ Group)", Me.mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboLevel.Focus()
            blnDataIsValid = False
            Return blnDataIsValid
        End If

        ' The result is the text "True" on success and a message otherwise, compared
        ' case-insensitively below.
        aStrValidationMessage = UtilityValidateChar.ValidateNumber(True, Me.txtCutOffPercentage.Text, 0, 9999999999.0, 3, 0, "10", 0)

        strEMSValidationMessage = mobjUtilityEMS.ValidEMSCombination(Me.cboExchange.Text.Trim, _
                                                                     Me.cboSegment.Text.Trim, _
                                                                     Me.cboMarket.Text.Trim)

        If strEMSValidationMessage <> "" Then
            MessageBox.Show(strEMSValidationMessage, "MarkToMarket", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cboExchange.Focus()
            Return False
        End If

        If aStrValidationMessage.Trim.ToUpper <> "True".Trim.ToUpper Then
            MessageBox.Show(aStrValidationMessage, "MarkToMarket", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtCutOffPercentage.Clear()
            Me.txtCutOffPercentage.Focus()
            blnDataIsValid = False
        End If

        If Me.cboWarningPercentage.SelectedIndex < 0 Then
            MessageBox.Show("Please Select the Number Of Levels Of Warning To Impose", "MarkToMarket", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cboWarningPercentage.Focus()
            Return False
        End If

        ' Boxes are built only after a warning count is picked, so a missing collection fails here
        ' without a message.
        If mobjControlsCollection Is Nothing Then
            blnDataIsValid = False
            Return blnDataIsValid
        End If

        If mobjControlsCollection.Count > 0 Then
            Dim i As Integer
            Dim pstrTextBoxName As String

            Dim control As System.Windows.Forms.Control
            Dim uttxtTextbox As GUI.cmpTextbox

            For i = 1 To mobjControlsCollection.Count
                pstrTextBoxName = "txtWarningLevel" & CStr(i)

                For Each control In Me.Controls
                    If TypeOf control Is cmpTextbox Then
                        uttxtTextbox = control
                        If uttxtTextbox.Name = pstrTextBoxName Then


                            ' Edit and add mode pass a different first argument to ValidateNumber;
                            ' all other arguments are the same.
                            If Me.mlngMTMID <> ADD_MODE Then
                                pblnPercentage = False
                                aStrValidationMessage = UtilityValidateChar.ValidateNumber(pblnPercentage, uttxtTextbox.Text, 0, 9999999999.0, 0, 0, "", 10)
                            Else
                                pblnPercentage = True
                                aStrValidationMessage = UtilityValidateChar.ValidateNumber(pblnPercentage, uttxtTextbox.Text, 0, 9999999999.0, 0, 0, "", 10)

                            End If


                            If aStrValidationMessage <> "True" Then
                                MessageBox.Show(aStrValidationMessage, "MarkToMarket", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                uttxtTextbox.Clear()
                                uttxtTextbox.Focus()
                                Return False
                            End If
                            Exit For
                        End If
                    End If
                Next
            Next
        End If

        Return blnDataIsValid
    End Function

    ''' <summary>
    ''' Only add mode tracks edits to the identity box. In edit mode the flag keeps the False set by
    ''' CheckMode. Comparing against a Nothing search value treats it as an empty string, so typing
    ''' "ABC" without searching sets the flag, while an empty box does not.
    ''' </summary>
    Public Function CheckBackOfficeIdOrProfileNameChange()
        If Me.mlngMTMID = ADD_MODE Then
            Select Case cboLevel.SelectedIndex
                Case 0
                    If Trim(txtBackOfficeID.Text) <> Me.mstrSearchedBackOfficeID Then
                        Me.mblnUserOrProfileIdChanged = True
                    Else
                        Me.mblnUserOrProfileIdChanged = False
                    End If
                Case 1
                    If Trim(txtBackOfficeID.Text) <> Me.mstrSearchedProfileName Then
                        Me.mblnUserOrProfileIdChanged = True
                    Else
                        Me.mblnUserOrProfileIdChanged = False
                    End If

            End Select

        End If
    End Function

    ''' <summary>
    ''' Only ever raises the flag, so a changed login id keeps the flag set even when the back
    ''' office id matches the search.
    ''' </summary>
    Public Function CheckLoginIDChange()
        If Me.mlngMTMID = ADD_MODE Then
            Select Case cboLevel.SelectedIndex
                Case 0
                    If Trim(txtLoginID.Text) <> Me.mstrSearchedLoginId Then
                        Me.mblnUserOrProfileIdChanged = True
                    End If
            End Select

        End If
    End Function

#End Region

    ''' <summary>
    ''' Must be called after MTMID is set. Find stays disabled until a level change enables it. In
    ''' edit mode the level and exchange groups are locked and the record is loaded. In add mode a
    ''' preset profile, or a login and back office id from the list, preselects and locks the level.
    ''' The level index is set before the text because the level handler clears the identity box.
    ''' </summary>
    Public Sub CheckMode()

        ClearWarningLevelTextBoxes()
        Call ResetControls(Me.Controls)

        Me.mobjControlsCollection = Nothing

        Me.lblOrderType.Visible = False
        Me.lstOrderType.Visible = False

        Me.cboLevel.Enabled = True
        Me.btnFind.Enabled = False

        If Me.mlngMTMID <> ADD_MODE Then
            Me.mblnUserOrProfileIdChanged = False
            Me.grpLevel.Enabled = False
            Me.grpExchange.Enabled = False
            Me.mobjRecordHelper = Nothing

            FillControlsWithValues()

        Else    'Add Mode
            Me.grpLevel.Enabled = True
            Me.grpExchange.Enabled = True

            ' The preset name is not stored as a search result, so
            ' CheckBackOfficeIdOrProfileNameChange flags it as changed when saving. The save then
            ' sends the profile name, not an id.
            If Me.mstrProfileId Is Nothing = False Then
                cboLevel.SelectedIndex = 1
                txtBackOfficeID.Text = Me.mstrProfileName
                grpLevel.Enabled = False
                cboLevel.Enabled = False
            Else
                If Me.mobjListMarkToMarket Is Nothing = False Then
                    If (Me.mobjListMarkToMarket.LoginId Is Nothing = False) And (Me.mobjListMarkToMarket.BackofficeId Is Nothing = False) Then
                        Me.cboLevel.SelectedIndex = 0
                        txtLoginID.Text = Me.mobjListMarkToMarket.LoginId
                        txtBackOfficeID.Text = Me.mobjListMarkToMarket.BackofficeId
                        Me.grpLevel.Enabled = False
                        Me.cboLevel.Enabled = False

                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Clears text, unchecks boxes, clears combo and list selections, and recurses into group boxes
    ''' and panels. Only controls whose runtime type name exactly equals one of the type constants
    ''' are touched.
    ''' </summary>
    Private Sub ResetControls(ByRef pobjControls As System.Windows.Forms.Control.ControlCollection)

        Dim Ctrl As System.Windows.Forms.Control

        For Each Ctrl In pobjControls
            If Ctrl.GetType.ToString = TYPE_TEXT_BOX Then
                Ctrl.Text = ""
            End If

            If Ctrl.GetType.ToString = TYPE_CHECK_BOX Then
                CType(Ctrl, CheckBox).Checked = False
            End If

            If Ctrl.GetType.ToString = TYPE_COMBO_BOX Then
                CType(Ctrl, ComboBox).SelectedIndex = -1
            End If

            If Ctrl.GetType.ToString = TYPE_GROUP_BOX Then
                ResetControls(Ctrl.Controls)
            End If

            If Ctrl.GetType.ToString = TYPE_LIST_BOX Then
                CType(Ctrl, ListBox).ClearSelected()
            End If

            If Ctrl.GetType.ToString = TYPE_PANEL Then
                ResetControls(Ctrl.Controls)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Does nothing until Load has fetched the EMS helper. It fills the exchange, segment and
    ''' market combos and the order type list, then maps special key handling over all child
    ''' controls.
    ''' </summary>
    Private Sub InitializeEMS()
        If mobjUtilityEMS Is Nothing Then
            Exit Sub
        End If

        Call mobjUtilityEMS.FillExchangeCombo(Me.cboExchange, True)
        Call mobjUtilityEMS.FillSegmentCombo(Me.cboSegment, True)
        Call mobjUtilityEMS.FillMarketCombo(Me.cboMarket, True)
        Call GetOrderTypes(Me.lstOrderType)

        Call UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>
    ''' Each time the control is placed on a form, Save and Cancel become the form's Accept and
    ''' Cancel buttons if the form has none. If the form already points at this control's button and
    ''' the matching flag is False, the link is removed. Window handles are compared to tell whether
    ''' the current button is this control's.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)

        If Me.ParentForm Is Nothing Then
            MyBase.OnParentChanged(e)
            Exit Sub
        End If

        'Assign AcceptButton
        If Me.ParentForm.AcceptButton Is Nothing Then
            If mblnUseAcceptButton = True Then
                Me.ParentForm.AcceptButton = Me.btnSave
            End If
        Else
            If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = Me.btnSave.Handle.ToInt32 Then
                If mblnUseAcceptButton = False Then
                    Me.ParentForm.AcceptButton = Nothing
                End If
            End If
        End If

        'Assign CancelButton
        If Me.ParentForm.CancelButton Is Nothing Then
            If mblnUseCancelButton = True Then
                Me.ParentForm.CancelButton = Me.btnCancel
            End If
        Else
            If CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = Me.btnCancel.Handle.ToInt32 Then
                If mblnUseCancelButton = False Then
                    Me.ParentForm.CancelButton = Nothing
                End If
            End If
        End If

        MyBase.OnParentChanged(e)

    End Sub

    ''' <summary>
    ''' Takes the first selected user (the Collection is 1-based) and records its id, back office id
    ''' and login id as the search baseline. It then clears the change flag, shows the parent again
    ''' and hides the search form through a late-bound call.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)

        If e Is Nothing = False Then

            If e.Users Is Nothing = False Then

                Dim pobjUsers As Microsoft.VisualBasic.Collection
                pobjUsers = e.Users
                If pobjUsers.Count > 0 Then
                    Dim objUser As SearchedUser

                    objUser = pobjUsers(1)
                    Me.txtBackOfficeID.Text = objUser.BackOfficeId
                    Me.txtLoginID.Text = objUser.LoginId
                    Me.mintSearchedID = objUser.Id
                    Me.mstrSearchedBackOfficeID = objUser.BackOfficeId
                    Me.mstrSearchedLoginId = objUser.LoginId
                    Me.mblnUserOrProfileIdChanged = False

                End If

            End If

        End If

        If Me.mobjGetControlParent Is Nothing = False Then
            Me.mobjGetControlParent.Visible = True
            Me.mobjGetControlParent.Focus()
        End If

        If sender Is Nothing = False Then
            sender.Hide()
        End If

        If Me.mobjfrmSearchUsers Is Nothing = False Then
            ' The handler is detached here because btnFind_Click attaches a new one on every
            ' click.
            RemoveHandler Me.mobjfrmSearchUsers.SelectionFinished, AddressOf Me.ReceiveSelectedUser
        End If

    End Sub

    ''' <summary>
    ''' Same flow as ReceiveSelectedUser for profiles. The profile name becomes both the box text
    ''' and the baseline checked at save.
    ''' </summary>
    Private Sub ReceiveSelectedProfile(ByVal sender As Object, ByVal e As ProfileSearchEventArgs)

        If e Is Nothing = False Then

            If e.Profiles Is Nothing = False Then

                Dim pobjProfiles As Microsoft.VisualBasic.Collection
                pobjProfiles = e.Profiles
                If pobjProfiles.Count > 0 Then
                    Dim objProfile As SearchedProfile

                    objProfile = pobjProfiles(1)
                    Me.txtBackOfficeID.Text = objProfile.ProfileName
                    Me.mintSearchedID = objProfile.ProfileId
                    Me.mstrSearchedProfileName = objProfile.ProfileName
                    Me.mblnUserOrProfileIdChanged = False

                End If

            End If

        End If

        If sender Is Nothing = False Then
            sender.Hide()
        End If

        If Me.mobjGetControlParent Is Nothing = False Then
            Me.mobjGetControlParent.Visible = True
        End If

        If Me.mobjfrmSearchProfile Is Nothing = False Then
            RemoveHandler Me.mobjfrmSearchProfile.SelectionFinished, AddressOf Me.ReceiveSelectedProfile
        End If

    End Sub

#Region " Public Properties "

    ''' <summary>
    ''' Write-only. The stored form supplies message captions and is hidden or shown by save, cancel
    ''' and search, so it is set before the control is used.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        Set(ByVal Value As System.Windows.Forms.Form)
            mobjGetControlParent = Value
        End Set
    End Property

    Public Property MTMID() As Long
        Get
            Return mlngMTMID
        End Get
        Set(ByVal Value As Long)
            ' A plain assignment. The caller must run CheckMode afterwards for the form to switch
            ' between add and edit.
            mlngMTMID = Value
        End Set
    End Property

    Public Property ListMarkToMarket() As ListMarkToMarket
        Get
            Return mobjListMarkToMarket
        End Get
        Set(ByVal Value As ListMarkToMarket)
            mobjListMarkToMarket = Value
        End Set
    End Property

    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            ' Setting a profile clears the form. When the list is currently showing the editor, it
            ' also forces add mode and runs CheckMode. CheckMode copies mstrProfileName into the
            ' identity box, so ProfileName has to be set first.
            mstrProfileId = Value
            Call Me.ClearWarningLevelTextBoxes()
            Call Me.ResetControls(Me.Controls)

            If mobjListMarkToMarket Is Nothing = False Then
                If mobjListMarkToMarket.ShowMarkToMarket = True Then
                    mlngMTMID = Constants.General.ADD_MODE
                    Call Me.CheckMode()
                End If
            End If
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
            ' Selecting the Profile level fires the level handler, which clears the identity box
            ' and the warning boxes.
            If Me.mstrProfileName Is Nothing = False Or Me.mstrProfileId Is Nothing = False Then
                Me.cboLevel.SelectedIndex = 1
            End If
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            ' When True, the search forms get the same MDI parent as the hosting form before they
            ' are shown.
            mblnMDIChild = Value
        End Set
    End Property

    ''' <summary>
    ''' Record saved. Call the form that passed earlier
    ''' </summary>
    Public Property CallingForm() As System.Windows.Forms.Form
        Get
            Return mobjCallingForm
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            ' Only the Cancel path checks the form's base type before showing it again; a
            ' successful save always makes it visible.
            mobjCallingForm = Value
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            Return mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            mblnProfileVisible = Value
        End Set
    End Property

    '<summary>
    ' this property specifies whether the enter key press event of the control
    ' is the accept button of the form or not
    ' </summary>
    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            ' Read only in OnParentChanged, so a change takes effect the next time the control's
            ' parent changes.
            mblnUseAcceptButton = Value
        End Set
    End Property

    '<summary>
    'this property specifies whether the cancel key press event of the control 
    'is the cancel button of the form or not
    ' </summary>
    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            ' Like UseAcceptButton, it is applied only when the parent changes.
            mblnUseCancelButton = Value
        End Set
    End Property

#End Region

End Class
