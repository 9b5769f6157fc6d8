' Edits one user configuration record, tied either to a single user or to a profile, inside a host
' form. SetUserConfigurationDetails asks the pre-edit servlet for the record keyed by Id, UserId
' and ProfileId, keeps the reply in mobjRecordHelper and copies it into the controls. Each control
' name, minus its first three characters, is the field name. Save reverses that mapping and posts
' the record to the edit servlet, first building an empty record from the control names when
' nothing was loaded. The user and profile search forms are shown while the host form is hidden,
' and their SelectionFinished handlers fill in the chosen ids and show the host again.
Imports GUI
Imports Utilities
Imports DataForStocks
Imports RecordSplitter
Imports System.ComponentModel
Imports Search

Public Class UserConfigurationDetails
    Inherits cmpUserControl

    Private Sub InitializeComponentCustom()

        'fill combo
        FillUserProfileLevel()
        ' fill broadcast mode
        FillBroadCastModes()
        'Fill the Profile Search help Form
        mobjFrmProfileSearch = New frmProfileSearch
        AddHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile

        'Fill the User Search help form 
        mobjFrmUserSearch = New frmUserSearch
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser

    End Sub

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The designer controls must exist before InitializeComponentCustom fills the level and
    ''' broadcast combos and wires the search forms' SelectionFinished events to
    ''' ReceiveSelectedProfile and ReceiveSelectedUser.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        InitializeComponentCustom()

    End Sub

#End Region

#Region "Global Variables Declaration Section"


#Region "Objects Section"
    ''' <summary>
    ''' Both search forms are created once in the constructor and reused; each search click clears
    ''' the form before showing it again.
    ''' </summary>
    Private mobjFrmUserSearch As frmUserSearch
    Private mobjFrmProfileSearch As frmProfileSearch
    ''' <summary>
    ''' Sends both the pre-edit and edit servlet requests, so it must be set before
    ''' SetUserConfigurationDetails or Save run.
    ''' </summary>
    Private mobjGetDataFromServer As GetDataForStocks
    ''' <summary>
    ''' Host form set through GetParentForm. It is hidden while a search form is open and closed
    ''' after Save or Cancel when a calling form is set, so it must be assigned before any search,
    ''' save or cancel.
    ''' </summary>
    Private mobjGetControlParent As Form
    Private mobjBusinessLogic As Utilities.BusinessLogic
    Private mobjUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    ''' <summary>
    ''' When True, the search forms take the host form's MDI parent so they open in the same MDI
    ''' container.
    ''' </summary>
    Private mblnMDIChild As Boolean
    ''' <summary>
    ''' Record shared between load and save. SetUserConfigurationDetails replaces it with the server
    ''' reply. Save either updates it in place or replaces it with an empty template from
    ''' MakeDataString, then writes the control values into its data row.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper

#End Region

#Region "Simple Variables Section"
    ''' <summary>
    ''' Id, UserId and ProfileId are the three lookup keys that SetUserConfigurationDetails sends.
    ''' The back-office, login and profile-name values are only shown in the locked panel by
    ''' SetDefaultValues.
    ''' </summary>
    Private mstrUCId As String
    Private mstrUSBackofficeId As String
    Private mstrUSLoginId As String
    Private mstrProfileId As String
    Private mstrUserId As String
    Private mstrProfileName As String
    Private mblnProfileVisible As Boolean = True
    ''' <summary>
    ''' Read only in OnParentChanged to decide whether btnSave and btnCancel become the host form's
    ''' Accept and Cancel buttons, so a change takes effect on the next parent change.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
#End Region

#Region "Other Variables Section"
    ''' <summary>
    ''' When set, Save and Cancel close the host form and re-show this form instead of reloading the
    ''' record in place.
    ''' </summary>
    Private mobjCallingForm As System.Windows.Forms.Form
    ''' <summary>
    ''' Refreshed with FillListView after a successful save, but only on the calling-form path.
    ''' </summary>
    Private mobjListUserConfiguration As ListUserConfiguration
#End Region

#End Region

#Region "Properties"

    Public Property BusinessLayer() As BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get

        Set(ByVal value As BusinessLogic)
            ' A business layer also supplies its connection parameters. Assigning Nothing keeps
            ' whatever parameters were set before.
            mobjBusinessLogic = value
            If (Not (mobjBusinessLogic Is Nothing)) Then
                mobjUtilityConnParameters = mobjBusinessLogic.ConnectionParameters
            End If
        End Set
    End Property

    Public Property ConnectionParameters() As Utilities.UtilitiesHelper.UtilityConnParameters
        Get
            Return mobjUtilityConnParameters
        End Get
        Set(ByVal value As Utilities.UtilitiesHelper.UtilityConnParameters)
            mobjUtilityConnParameters = value
        End Set
    End Property

    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal Value As Form)
            mobjGetControlParent = Value
        End Set
    End Property

    Public Property GetDataFromServer() As GetDataForStocks
        Get
            Return mobjGetDataFromServer
        End Get
        Set(ByVal Value As GetDataForStocks)
            mobjGetDataFromServer = Value
        End Set
    End Property

    Public Property CallingForm() As Object
        Get
            Return mobjCallingForm
        End Get
        Set(ByVal value As Object)
            mobjCallingForm = value
        End Set
    End Property

    Public Property Id() As String
        Get
            Return mstrUCId
        End Get
        Set(ByVal Value As String)
            mstrUCId = Value
        End Set
    End Property

    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
        End Set
    End Property

    Public Property BackofficeId() As String
        Get
            Return mstrUSBackofficeId
        End Get
        Set(ByVal Value As String)
            mstrUSBackofficeId = Value
        End Set
    End Property

    Public Property LoginId() As String
        Get
            Return mstrUSLoginId
        End Get
        Set(ByVal Value As String)
            mstrUSLoginId = Value
        End Set
    End Property

    Public Property UserId() As String
        Get
            Return mstrUserId
        End Get
        Set(ByVal Value As String)
            mstrUserId = Value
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

    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseAcceptButton = Value
        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseCancelButton = Value
        End Set
    End Property

    Public Property ListUserConfiguration() As ListUserConfiguration
        Get
            Return mobjListUserConfiguration
        End Get
        Set(ByVal Value As ListUserConfiguration)
            mobjListUserConfiguration = Value
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
        End Set
    End Property

#End Region


    Private Sub FillUserProfileLevel()
        cboUserProfileLevel.Items.Clear()
        ' The blank first entry stands for no level; selecting it clears and hides both panels
        ' through the SelectedIndexChanged handler.
        cboUserProfileLevel.Items.Add("")
        cboUserProfileLevel.Items.Add(Constants.General.LEVEL_USER)
        cboUserProfileLevel.Items.Add(Constants.General.LEVEL_PROFILE)
    End Sub

    Private Sub FillBroadCastModes()
        cboUCBroadcastMode.Items.Clear()
        cboUCBroadcastMode.Items.Add("TCP")
        cboUCBroadcastMode.Items.Add("UDP")
        cboUCBroadcastMode.Items.Add("MULTICAST")

    End Sub

    Private Sub cboUserProfileLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUserProfileLevel.SelectedIndexChanged
        'if the selected value is user display user
        If cboUserProfileLevel.Text.Trim.ToUpper = Constants.General.LEVEL_USER.ToUpper Then
            txtprofile.Text = ""
            txtUCPFId.Text = ""
            pnlProfile.Visible = False
            pnlBackOfficeID.Visible = True
            'if the selected value is profile display profile
        ElseIf cboUserProfileLevel.Text.Trim.ToUpper = Constants.General.LEVEL_PROFILE.ToUpper Then
            txtUSBackOfficeId.Text = ""
            txtUSLOGINID.Text = ""
            txtUCUsId.Text = ""
            pnlBackOfficeID.Visible = False
            pnlProfile.Visible = True

            'if none is selected clear and hide both panels
        Else
            txtUSBackOfficeId.Text = ""
            txtUSLOGINID.Text = ""
            txtUCUsId.Text = ""
            txtprofile.Text = ""
            txtUCPFId.Text = ""
            pnlBackOfficeID.Visible = False
            pnlProfile.Visible = False
        End If

    End Sub

    Private Sub UserConfigurationDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnUserSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserSearch.Click
        ' Single selection, since ReceiveSelectedUser reads only the entry at index 1.
        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Clear()

        ' The host stays hidden until the search form raises SelectionFinished and the Finally
        ' block of ReceiveSelectedUser makes it visible again.
        mobjGetControlParent.Visible = False
        If mblnMDIChild Then
            mobjFrmUserSearch.MdiParent = mobjGetControlParent.MdiParent
        End If
        mobjFrmUserSearch.Show()

    End Sub

    Private Sub btnProfileSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProfileSearch.Click
        mobjFrmProfileSearch.MultiSelect = False
        mobjFrmProfileSearch.Clear()

        ' Sharing the host's MDI parent keeps the profile search inside the same MDI container as
        ' the host.
        If mblnMDIChild Then
            mobjFrmProfileSearch.MdiParent = mobjGetControlParent.MdiParent
        End If


        mobjGetControlParent.Visible = False

        mobjFrmProfileSearch.Show()
    End Sub

    Private Sub ReceiveSelectedProfile(ByVal sender As Object, ByVal e As ProfileSearchEventArgs)
        Try
            If Not e Is Nothing Then
                If Not e.Profiles Is Nothing Then
                    With e.Profiles
                        If .Count > 0 Then
                            Dim objSearchedProfile As SearchedProfile

                            ' Only the entry at index 1 is used, matching the MultiSelect = False
                            ' set when the search opened.
                            objSearchedProfile = .Item(1)
                            ' The name is shown; the hidden id is what Save sends.
                            txtprofile.Text = objSearchedProfile.ProfileName
                            txtUCPFId.Text = objSearchedProfile.ProfileId
                        End If
                    End With
                End If
            End If
        Catch ex As Exception
            ' Resets the cursor before the message box so an error never leaves the host showing a
            ' busy cursor.
            mobjGetControlParent.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally runs on success, empty selection and error alike. It hides the search form
            ' through a late-bound Hide on sender and shows the host form again.
            If Not sender Is Nothing Then
                sender.Hide()
            End If
            If Not mobjGetControlParent Is Nothing Then
                mobjGetControlParent.Visible = True
            End If
            mobjGetControlParent.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        Try
            If Not e Is Nothing Then
                If Not e.Users Is Nothing Then
                    Dim objSearchedUser As SearchedUser
                    With e.Users
                        If .Count > 0 Then
                            objSearchedUser = .Item(1)

                            txtUSBackOfficeId.Text = objSearchedUser.BackOfficeId
                            txtUSLOGINID.Text = objSearchedUser.LoginId
                            ' The back-office and login ids are only shown. Save sends txtUCUsId
                            ' under the field name UCUsId, which is the name with its first three
                            ' characters removed.
                            txtUCUsId.Text = objSearchedUser.Id

                        End If
                    End With
                End If
            End If
        Catch ex As Exception
            mobjGetControlParent.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not sender Is Nothing Then
                sender.Hide()
            End If
            If Not mobjGetControlParent Is Nothing Then
                mobjGetControlParent.Visible = True
            End If
            mobjGetControlParent.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Writes every supported control into the data row of mobjRecordHelper and recurses into
    ''' panels and group boxes. Amount- and percentage-tagged text is parsed as Double and
    ''' multiplied by its factor, and blank text becomes an empty string. Check boxes store YESNO_Y
    ''' or YESNO_N, and date pickers store their value in CUSTOM_DATE_FORMAT.
    ''' </summary>
    Private Sub FillValuesFromControl(ByRef pobjControls As Control.ControlCollection)
        Dim lobjControl As Control
        Dim lstrData As String
        For Each lobjControl In pobjControls
            Try
                ' The type test compares the runtime type's full name with a constant string; it
                ' is not an inheritance check.
                If lobjControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                    If CType(lobjControl, TextBox).Tag = Constants.General.AMOUNT_TAG Then
                        If lobjControl.Text.Trim.Length > 0 Then
                            ' Non-numeric text throws FormatException here. The handler below
                            ' rethrows it, so Save shows the message and sends nothing.
                            lstrData = Convert.ToDouble(lobjControl.Text.Trim) * Constants.General.AMOUNT_FACTOR
                        Else
                            lstrData = ""
                        End If
                    ElseIf CType(lobjControl, TextBox).Tag = Constants.General.PERCENTAGE_TAG Then
                        If lobjControl.Text.Trim.Length > 0 Then
                            lstrData = CDbl(lobjControl.Text.Trim) * Constants.General.PERCENTAGE_FACTOR
                        Else
                            lstrData = ""
                        End If
                    ElseIf CType(lobjControl, TextBox).Tag = "" Then '' for string values
                        lstrData = lobjControl.Text.Trim
                    End If
                    ' The field name is the control name without its three-character prefix, so
                    ' txtUCROWSTATE writes the field UCROWSTATE.
                    mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3), lstrData)

                End If
                If lobjControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER Then
                    mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3), Format(CType(lobjControl, DateTimePicker).Value, Constants.General.CUSTOM_DATE_FORMAT))
                End If
                If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                    If (CType(lobjControl, CheckBox).Checked = True) Then
                        mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3), Constants.General.YESNO_Y)
                    Else
                        mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3), Constants.General.YESNO_N)
                    End If
                End If
                If lobjControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                    lstrData = CType(lobjControl, ComboBox).Text.Trim
                    mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3), lstrData)
                End If

                If lobjControl.GetType.ToString = Constants.General.TYPE_PANEL OrElse lobjControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                    FillValuesFromControl(lobjControl.Controls)
                End If
            Catch ex As FormatException
                Throw
            Catch ex As InvalidCastException
                Throw
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Inverse of FillValuesFromControl: it reads each field by the same name rule and divides
    ''' amounts and percentages by their factor. Every exception is swallowed for each control
    ''' separately, so a missing field or unparsable value leaves that control as it was.
    ''' </summary>
    Private Sub FillConrolsWithValues(ByRef pobjControls As Control.ControlCollection)
        Dim lobjControl As Control
        Dim lstrData As String
        Dim lobjDatapicker As datetimepicker
        For Each lobjControl In pobjControls
            Try
                If lobjControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                    lstrData = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3))
                    ' Empty and "0" values skip the division and are shown exactly as stored.
                    If CType(lobjControl.Tag = Constants.General.AMOUNT_TAG And Not lstrData = "" And Not lstrData = "0", Boolean) Then
                        lobjControl.Text = Convert.ToDouble(lstrData) / Constants.General.AMOUNT_FACTOR
                    ElseIf CType(lobjControl.Tag = Constants.General.PERCENTAGE_TAG And Not lstrData = "" And Not lstrData = "0", Boolean) Then
                        lobjControl.Text = Convert.ToDouble(lstrData) / Constants.General.PERCENTAGE_FACTOR
                    Else
                        lobjControl.Text = lstrData
                    End If
                End If
                If lobjControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER Then
                    lobjDatapicker = CType(lobjControl, DateTimePicker)
                    SetDateControlValue(lobjDatapicker, mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3)))
                    lobjControl = lobjDatapicker
                End If
                If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                    lstrData = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3))
                    ' Any value other than YESNO_Y, including Nothing, leaves the box unchecked.
                    If Not lstrData Is Nothing AndAlso lstrData = Constants.General.YESNO_Y Then
                        CType(lobjControl, CheckBox).Checked = True
                    Else
                        CType(lobjControl, CheckBox).Checked = False
                    End If
                End If
                If lobjControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                    lstrData = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.Substring(3))
                    CType(lobjControl, ComboBox).Text = lstrData
                End If
                If lobjControl.GetType.ToString = Constants.General.TYPE_PANEL OrElse lobjControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                    FillConrolsWithValues(lobjControl.Controls)
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim larrColumn() As String
        Dim larrData() As String
        Dim lobjResultHelper As RecordHelper
        Dim lstrResult As String

        ' Blank id and row state mean no record was loaded, so an empty template is built from the
        ' control names. Otherwise the record from SetUserConfigurationDetails is updated in
        ' place, keeping its id and row state.
        If txtUCId.Text.Trim = "" AndAlso txtUCROWSTATE.Text.Trim = "" Then
            mobjRecordHelper = New RecordHelper(MakeDataString)
        End If
        Try
            FillValuesFromControl(Me.Controls)
        Catch ex As Exception
            MessageBox.Show(ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        larrColumn = mobjRecordHelper.getRecord(Constants.General.ROW_COLUMN_NAME)
        larrData = mobjRecordHelper.getRecord(Constants.General.ROW_DATA_START)
        ' ReDim Preserve with an upper bound of Length + 2 grows each array by three slots. For
        ' example, 10 columns become 13, and the last three entries are Nothing.
        ReDim Preserve larrColumn(larrColumn.Length + 2)
        ReDim Preserve larrData(larrData.Length + 2)
        Try
            lstrResult = mobjGetDataFromServer.GetDataFromServer(Constants.UserConfigurationBean.SERVLET_NAME_EDIT_USERCONFIGURATION, larrColumn, larrData, False, Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        lobjResultHelper = New RecordHelper(lstrResult)
        ' Reply field 0 holds the status and is 0 on success. Field 1 holds the message, which is
        ' shown in both cases.
        If lobjResultHelper.getField(0, 0) = 0 Then
            MessageBox.Show(lobjResultHelper.getField(0, 1).ToString, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ResetControls(Me.Controls)
            ' With a calling form the edit ends here: the host closes, the caller reappears and
            ' the list is refreshed. Without one, the record is reloaded from the server.
            If Not mobjCallingForm Is Nothing Then
                mobjGetControlParent.Close()
                ' Only a calling form whose direct base type name equals TYPE_FORM is made visible
                ' again.
                If mobjCallingForm.GetType().BaseType.FullName = Constants.General.TYPE_FORM Then
                    mobjCallingForm.Visible = True
                End If
                If Not mobjListUserConfiguration Is Nothing Then
                    mobjListUserConfiguration.FillListView()
                End If
            Else
                SetUserConfigurationDetails()
            End If
        Else
            MessageBox.Show(lobjResultHelper.getField(0, 1).ToString, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Public Sub SetUserConfigurationDetails()
        ' An upper bound of 5 gives six slots. Only the first three are filled, so the rest are
        ' sent as Nothing.
        Dim larrKeys(5) As String
        Dim larrValues(5) As String
        Dim lstrResult As String
        ResetControls(Me.Controls)
        larrKeys(0) = Constants.UserConfigurationBean.f_Id
        larrValues(0) = mstrUCId
        larrKeys(1) = Constants.UserConfigurationBean.f_UsId
        larrValues(1) = mstrUserId
        larrKeys(2) = Constants.UserConfigurationBean.f_PFId
        larrValues(2) = mstrProfileId
        Try
            lstrResult = mobjGetDataFromServer.GetDataFromServer(Constants.UserConfigurationBean.SERVLET_NAME_PREEDIT_USERCONFIGURATION, larrKeys, larrValues, False, Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        mobjRecordHelper = New RecordHelper(lstrResult)
        ' A non-zero status means no record exists. Clearing id and row state makes the next Save
        ' build a new record.
        If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) = 0 Then
            FillConrolsWithValues(Me.Controls)
        Else
            txtUCId.Text = ""
            txtUCROWSTATE.Text = ""
            ResetControls(Me.Controls)
        End If
        ' Defaults run first because SetUserProfileLevel picks the level from the profile and
        ' back-office text boxes that SetDefaultValues may have just filled.
        SetDefaultValues()
        SetUserProfileLevel()
    End Sub

    ''' <summary>
    ''' The profile takes precedence: non-blank profile text selects the profile level even if a
    ''' back-office id is also present. A passed-in key locks the combo and its panel so the
    ''' configuration stays attached to that user or profile. With neither key, everything is
    ''' editable again.
    ''' </summary>
    Private Sub SetUserProfileLevel()
        ' if a profile is filled in set the level to profile, else if a user is filled in set it to user
        If Not txtprofile.Text.Trim = "" Then
            cboUserProfileLevel.Text = Constants.General.LEVEL_PROFILE
        Else
            If Not txtUSBackOfficeId.Text.Trim = "" Then
                cboUserProfileLevel.Text = Constants.General.LEVEL_USER
            End If
        End If
        'if the user is passed in load the combo disbaled
        If Not mstrProfileId Is Nothing AndAlso Not mstrProfileId.Trim = "" Then
            cboUserProfileLevel.Enabled = False
            pnlProfile.Enabled = False
        Else
            If Not mstrUserId Is Nothing AndAlso Not mstrUserId.Trim = "" Then
                cboUserProfileLevel.Enabled = False
                pnlBackOfficeID.Enabled = False
            Else
                cboUserProfileLevel.Enabled = True
                pnlProfile.Enabled = True
                pnlBackOfficeID.Enabled = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' A passed-in ProfileId wins over UserId. The caller-supplied names and login values are
    ''' copied in because the lookup reply may not contain them.
    ''' </summary>
    Private Sub SetDefaultValues()
        'if the profile is passed in load the combo disbaled
        If Not mstrProfileId Is Nothing AndAlso Not mstrProfileId.Trim = "" Then
            cboUserProfileLevel.Text = Constants.General.LEVEL_PROFILE
            txtprofile.Text = mstrProfileName
            txtUCPFId.Text = mstrProfileId
            cboUserProfileLevel.Enabled = False

            pnlBackOfficeID.Visible = False
            pnlProfile.Visible = True
            pnlProfile.Enabled = False

        Else
            If Not mstrUserId Is Nothing AndAlso Not mstrUserId.Trim = "" Then
                cboUserProfileLevel.Text = Constants.General.LEVEL_USER
                txtUCUsId.Text = mstrUserId
                txtUSBackOfficeId.Text = mstrUSBackofficeId
                txtUSLOGINID.Text = mstrUSLoginId

                pnlProfile.Visible = False
                pnlBackOfficeID.Visible = True
                pnlBackOfficeID.Enabled = False
            End If

        End If


    End Sub

    ''' <summary>
    ''' Clears text boxes, check boxes, list selections and combo selections, recursing into
    ''' containers. Setting the level combo's SelectedIndex to -1 after a level was selected raises
    ''' SelectedIndexChanged, which clears and hides both panels.
    ''' </summary>
    Private Sub ResetControls(ByRef pobjControl As Control.ControlCollection)
        Dim lobjControl As control
        For Each lobjControl In pobjControl
            If lobjControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                lobjControl.Text = ""
            End If
            If lobjControl.GetType.ToString = Constants.General.TYPE_LIST_BOX Then
                CType(lobjControl, ListBox).ClearSelected()
            End If
            If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                CType(lobjControl, CheckBox).Checked = False
            End If
            If lobjControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                CType(lobjControl, ComboBox).SelectedIndex = -1
            End If
            If lobjControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                ResetControls(lobjControl.Controls)
            End If
            If lobjControl.GetType.ToString = Constants.General.TYPE_PANEL OrElse lobjControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX Then
                ResetControls(lobjControl.Controls)

            End If
        Next
    End Sub

    Private Sub chkUCShowCharts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUCShowCharts.CheckedChanged
        ' Unchecking disables the chart settings and blanks both IP boxes, so Save sends empty
        ' chart addresses.
        If chkUCShowCharts.Checked Then
            grpCharts.Enabled = True
        ElseIf Not chkUCShowCharts.Checked Then
            grpCharts.Enabled = False
            txtUCChartsBroadcastIP.Text = ""
            txtUCChartsServerIP.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Builds an empty one-row record from the control names, each without its three-character
    ''' prefix and in Controls order. At the top level it takes text boxes, date pickers, combos,
    ''' check boxes and list boxes. One level inside panels and group boxes it takes only text
    ''' boxes, combos and check boxes. For example, txtUCId and chkUCShowCharts give
    ''' "0||~1|~UCId|UCShowCharts|~||".
    ''' </summary>
    Private Function MakeDataString() As String
        Dim lstrRowColName As String
        Dim lstrRowData As String
        Dim lobjControl As Control
        Dim lobjSubControl As Control

        'Fill in the Basic Information
        For Each lobjControl In Me.Controls

            If (lobjControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX) OrElse lobjControl.GetType.ToString = Constants.General.TYPE_DATE_TIME_PICKER OrElse lobjControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX OrElse lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX OrElse lobjControl.GetType.ToString = Constants.General.TYPE_LIST_BOX Then
                lstrRowColName &= lobjControl.Name.ToString.Substring(3) & "|"
                lstrRowData &= "|"
            End If
            If (lobjControl.GetType.ToString = Constants.General.TYPE_PANEL OrElse lobjControl.GetType.ToString = Constants.General.TYPE_GROUP_BOX) Then
                For Each lobjSubControl In lobjControl.Controls
                    If (lobjSubControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX) OrElse lobjSubControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX OrElse lobjSubControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                        lstrRowColName &= lobjSubControl.Name.ToString.Substring(3) & "|"
                        lstrRowData &= "|"
                    End If

                Next
            End If
        Next
        ' Strings that were never assigned concatenate as empty, so with no matching controls the
        ' result is "0||~1|~~".
        Return "0||~1|~" & lstrRowColName & "~" & lstrRowData
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Mirrors Save's ending without sending anything: it either returns to the calling form or
        ' reloads the record, which discards the edits.
        If Not mobjCallingForm Is Nothing Then
            ResetControls(Me.Controls)
            mobjGetControlParent.Close()
            If mobjCallingForm.GetType().BaseType.FullName = Constants.General.TYPE_FORM Then
                mobjCallingForm.Visible = True
            End If
        Else
            SetUserConfigurationDetails()
        End If
    End Sub

    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)

        ' Claims the host's Accept and Cancel buttons only when they are free and the flags allow
        ' it. It releases them only if they are still this control's buttons and the flags are now
        ' False.
        If Not ParentForm Is Nothing Then

            If ParentForm.AcceptButton Is Nothing Then

                If mblnUseAcceptButton Then
                    ParentForm.AcceptButton = btnSave
                End If
            ElseIf CType(ParentForm.AcceptButton, Button).Handle.ToInt32 = btnSave.Handle.ToInt32 Then
                If Not mblnUseAcceptButton Then
                    ParentForm.AcceptButton = Nothing
                End If
            End If

            If ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then
                    ParentForm.CancelButton = btnCancel
                End If
            ElseIf CType(ParentForm.CancelButton, Button).Handle.ToInt32 = btnCancel.Handle.ToInt32 Then

                If Not mblnUseCancelButton Then
                    ParentForm.CancelButton = Nothing
                End If

            End If

        End If

        ' The base handler runs after the button wiring so normal parent-change processing still
        ' happens.
        MyBase.OnParentChanged(e)
    End Sub

End Class
