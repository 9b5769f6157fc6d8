''' <summary>
''' Wraps a text box panel (pnlTextBox holding txtBackOfficeId) and a searchable combo box
''' (cboBackOfficeId) so the host can obtain a back-office account ID, either typed in or picked
''' from a sub-user list. Assigning LoginDetails copies the user's type, sub-user data and ID into
''' fields and then runs the parameterless SetAccount, which switches between the two inputs by user
''' type and sub-user count and fills the combo. The mblnShowCboBackOfficeId and
''' mblnShowTxtBackOfficeId flags set there decide which input the read-only SubUser properties
''' report. Typing in the combo re-queries users through the User object created during that
''' assignment, so LoginDetails has to be assigned before any search runs.
''' </summary>
Public Class BackOffice

#Region "Events"
#Region "BackOfficeLostFocus"
    ''' <summary>
    ''' Raised both when the text box text changes and when the combo's selected value changes, so a
    ''' listener hears about either input.
    ''' </summary>
    Public Event BackOfficeIdChanged()
    Public Event cboBackofficeSelectedIndexChanged()
    Public Delegate Sub txtBackofficeLostFocusEventHandler()
    ''' <summary>
    ''' Raised only from the text box's LostFocus handler, always just before BackOfficeLostFocus.
    ''' </summary>
    Public Event txtBackofficeLostFocus As txtBackofficeLostFocusEventHandler
    Public Delegate Sub BackOfficeLostFocusEventHandler()
    ''' <summary>
    ''' Raised when either input loses focus; for the text box it follows txtBackofficeLostFocus.
    ''' </summary>
    Public Event BackOfficeLostFocus As BackOfficeLostFocusEventHandler
#End Region
#End Region

#Region "Variable Declaration"

    ''' <summary>
    ''' User type held as a numeric string; SetAccount and ResetControlDisplay convert it with CDbl,
    ''' so a non-numeric value throws an InvalidCastException there.
    ''' </summary>
    Private mstrUserType As String
    Private mblnHasSubUsers As Boolean
    Private mintNumberOfSubUsers As Integer
    Private mstrUserBackOfficeId As String
    Private mintUserId As Integer
    Private mblnCheckInstrumentFlag As Boolean
    ''' <summary>
    ''' Items SetAccount loads into the combo; turning SearchInstitutionalClientsOnly off restores
    ''' this list through SetAccount.
    ''' </summary>
    Private mobjSubUserDetailsForSmartSearch() As Utilities.UserDetails
    ''' <summary>
    ''' List shown in the combo when SearchInstitutionalClientsOnly is set to True while the combo
    ''' is visible.
    ''' </summary>
    Private mobjInstitutionalClientsForSmartSearch() As Utilities.UserDetails
    Private mobjConnection As Finisar.SQLite.SQLiteConnection
    Private mobjUser As User
    ''' <summary>
    ''' Only checked for being non-empty; a missing or empty array turns off the as-you-type search
    ''' in KeyUp.
    ''' </summary>
    Private mstrSubUserIds() As String
    ''' <summary>
    ''' Last text searched on, so a key that leaves the combo text unchanged does not trigger a new
    ''' query.
    ''' </summary>
    Private mstrSearchString As String = ""
    ''' <summary>
    ''' When True, SetAccount puts an empty entry first in the combo so the user can choose no
    ''' account.
    ''' </summary>
    Friend mblnAddBlank As Boolean
    Private mstrMessage As String
    Private mblnIsNormalUser As Boolean = True
    ''' <summary>
    ''' These two flags record which input SetAccount, ResetControlDisplay or SetTxtBackOfficeId
    ''' last chose; the SubUser properties read them rather than control visibility.
    ''' </summary>
    Private mblnShowTxtBackOfficeId As Boolean
    Private mblnShowCboBackOfficeId As Boolean
    Private mobjUtilityLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
    Private mblnBackOfficeLostFocus As Boolean
    ''' <summary>
    ''' Shared across every instance, so setting AccountPrefix on one control changes what all of
    ''' them pre-fill.
    ''' </summary>
    Private Shared mstrAccountPrefix As String = ""
    Private Shared mstrOrderEntryAccountPrefix As String = ""
    Private mblnShowAccountPrefix As Boolean
    ''' <summary>
    ''' Shared switch that, together with IS_INOrderEntryPanel, makes GotFocus put the caret after
    ''' OrderEntryAccountPrefix.
    ''' </summary>
    Public Shared ShowOrderEntryAccountPrfix As Boolean
    Private mblnSearchInstitutionalClientsOnly As Boolean
    ''' <summary>
    ''' Selects which prefix GotFocus uses when placing the caret: the order-entry prefix when True,
    ''' AccountPrefix otherwise.
    ''' </summary>
    Public IS_INOrderEntryPanel As Boolean
#End Region
#Region "Windows Finctions"

    Public Sub New()
        MyBase.New()

        InitializeComponent()
        ' Sizes the inner controls to the designer's initial size, since Resize fires only once
        ' the size changes.
        BackOffice_Resize(Me, EventArgs.Empty)

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Trimmed on read, so " AB1 " comes back as "AB1"; writes store the value unchanged.
    ''' </summary>
    Private Property MyBackOfficeId() As String
        Get
            Return txtBackOfficeId.Text.Trim()
        End Get
        Set(ByVal Value As String)
            ' A failed assignment only writes to the debug output and leaves the previous text in
            ' place.
            Try
                txtBackOfficeId.Text = Value
            Catch ex As Exception
                Debug.WriteLine("Error in MyBackOfficeId : " & ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Setting a non-Nothing value reloads the whole control through SetAccount; setting Nothing
    ''' only stores it and leaves the current display untouched.
    ''' </summary>
    Public Property LoginDetails() As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return mobjUtilityLoginDetails
        End Get
        Set(ByVal Value As Utilities.UtilitiesHelper.UtilityLoginDetails)
            mobjUtilityLoginDetails = Value
            If Not mobjUtilityLoginDetails Is Nothing Then
                SetAccount(mobjUtilityLoginDetails.UserType, mobjUtilityLoginDetails.HasSubUsers, _
                           mobjUtilityLoginDetails.NumberOfSubUsers, mobjUtilityLoginDetails.UserBackOfficeId, _
                           mobjUtilityLoginDetails.SubUserIds, CInt(mobjUtilityLoginDetails.UserId), _
                           mobjUtilityLoginDetails.SubUserDetailsForSmartSearch, mobjUtilityLoginDetails.InstitutionalClients)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Starts True and is reset to True by each SetAccount; the branches that show the combo or an
    ''' enabled text panel set it to False.
    ''' </summary>
    Public ReadOnly Property NormalUser() As Boolean
        Get
            Return mblnIsNormalUser
        End Get
    End Property

    Public WriteOnly Property BlankAllowInCombo() As Boolean
        Set(ByVal value As Boolean)
            mblnAddBlank = value
        End Set
    End Property

    Public Property UserId() As Integer
        Get
            Return mintUserId
        End Get
        Set(ByVal Value As Integer)
            mintUserId = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads the combo's selection when the combo layout is flagged, otherwise the trimmed text
    ''' box.
    ''' </summary>
    Public ReadOnly Property SubUserLoginId() As String
        Get
            If mblnShowCboBackOfficeId Then
                Return cboBackOfficeId.MySubUserLoginIdValue
            Else
                Return MyBackOfficeId
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gives the text box value whenever the text layout is flagged, whether or not the panel is
    ''' enabled, and an empty string when neither flag is set, as before LoginDetails is assigned.
    ''' </summary>
    Public ReadOnly Property SubUserBackOfficeId() As String
        Get
            If mblnShowCboBackOfficeId Then
                Return cboBackOfficeId.MySubUserBackOfficeIdValue
            Else
                If mblnShowTxtBackOfficeId And Not pnlTextBox.Enabled Then
                    Return MyBackOfficeId
                ElseIf mblnShowTxtBackOfficeId And pnlTextBox.Enabled Then
                    Return MyBackOfficeId
                Else
                    Return ""
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same source selection as SubUserBackOfficeId, but the combo branch returns its login details
    ''' instead of the back-office ID.
    ''' </summary>
    Public ReadOnly Property SubUserDetail() As String
        Get
            If mblnShowCboBackOfficeId Then
                Return cboBackOfficeId.MySubUserLoginDetails
            Else
                If mblnShowTxtBackOfficeId And Not pnlTextBox.Enabled Then
                    Return MyBackOfficeId
                ElseIf mblnShowTxtBackOfficeId And pnlTextBox.Enabled Then
                    Return MyBackOfficeId
                Else
                    Return ""
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Cleared at the start of every IsIdAvailable call.
    ''' </summary>
    Public ReadOnly Property Message() As String
        Get
            Return mstrMessage
        End Get
    End Property

    ''' <summary>
    ''' Writes an ID supplied from outside into whichever input applies and, unless the combo path
    ''' is taken, forces the text layout.
    ''' </summary>
    Public WriteOnly Property SetTxtBackOfficeId() As String
        Set(ByVal value As String)
            ' A normal user ignores a blank value, so "  " leaves the control as it is; for any
            ' other user a blank is accepted and clears the input.
            If Not mblnIsNormalUser OrElse _
                (mblnIsNormalUser AndAlso value.Trim.Length > 0) Then
                ' When the login has sub-users with a non-empty back-office ID list, the value
                ' goes into the combo text and the layout is left as it is.
                If Not LoginDetails Is Nothing Then
                    If LoginDetails.HasSubUsers Then
                        If Not LoginDetails.SubUserBackOfficeIds Is Nothing AndAlso LoginDetails.SubUserBackOfficeIds.Length > 0 Then
                            cboBackOfficeId.Text = value
                            Exit Property
                        End If
                    End If
                End If
                ' Reached when there is no sub-user ID list; switches to the text panel even if
                ' SetAccount had shown the combo.
                MyBackOfficeId = value
                pnlTextBox.Visible = True
                cboBackOfficeId.Visible = False
                mblnShowTxtBackOfficeId = True
                mblnShowCboBackOfficeId = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the shared field, so the value is the same for every instance.
    ''' </summary>
    Public Shared Property AccountPrefix() As String
        Get
            Return mstrAccountPrefix
        End Get
        Set(ByVal value As String)
            mstrAccountPrefix = value
        End Set
    End Property

    Public Shared Property OrderEntryAccountPrefix() As String
        Get
            Return mstrOrderEntryAccountPrefix
        End Get
        Set(ByVal value As String)
            mstrOrderEntryAccountPrefix = value
        End Set
    End Property

    Public Property ShowAccountPrefix() As Boolean
        Get
            Return mblnShowAccountPrefix
        End Get
        Set(ByVal value As Boolean)
            ' An empty or whitespace prefix leaves the flag unchanged, so AccountPrefix must be
            ' set before ShowAccountPrefix can be turned on.
            If mstrAccountPrefix.Trim.Length > 0 Then mblnShowAccountPrefix = value
        End Set
    End Property

    Public Property CheckInstrumentFlag() As Boolean
        Get
            Return mblnCheckInstrumentFlag
        End Get
        Set(ByVal Value As Boolean)
            mblnCheckInstrumentFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' Also passed to FetchUsersForSmartSearch on each search. Turning it off rebuilds the layout
    ''' through SetAccount, which relies on LoginDetails having been assigned.
    ''' </summary>
    Public Property SearchInstitutionalClientsOnly() As Boolean
        Get
            Return mblnSearchInstitutionalClientsOnly
        End Get
        Set(ByVal value As Boolean)
            mblnSearchInstitutionalClientsOnly = value
            If mblnSearchInstitutionalClientsOnly Then
                If cboBackOfficeId.Visible Then
                    ' If the institutional list is Nothing or empty, the combo is left with no
                    ' items.
                    cboBackOfficeId.Items.Clear()
                    If Not mobjInstitutionalClientsForSmartSearch Is Nothing AndAlso mobjInstitutionalClientsForSmartSearch.Length > 0 Then
                        cboBackOfficeId.Items.AddRange(mobjInstitutionalClientsForSmartSearch)
                    End If
                Else
                    ' Enables the whole control first, since OnEnabledChanged pushes Me.Enabled
                    ' down to the panel and the combo.
                    Me.Enabled = True
                    pnlTextBox.Enabled = True
                    Me.txtBackOfficeId.Enabled = True
                    txtBackOfficeId.Text = ""
                End If
            Else
                SetAccount()
            End If
        End Set
    End Property

    ''' <summary>
    ''' True only for non-blank trimmed text in the visible input; the combo is checked first, and
    ''' when neither input is visible the result is False.
    ''' </summary>
    Public Function IsIdAvailable() As Boolean
        mstrMessage = ""
        If cboBackOfficeId.Visible Then
            If cboBackOfficeId.Text.Trim.Length > 0 Then Return True
        ElseIf pnlTextBox.Visible Then
            If MyBackOfficeId.Trim.Length > 0 Then
                Return True
            Else
                Return False
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Re-applies SetAccount's visibility rules without touching the combo items or the text box
    ''' text; assigning False does nothing.
    ''' </summary>
    Public WriteOnly Property ResetControlDisplay() As Boolean
        Set(ByVal Value As Boolean)
            If Value Then
                ' Both inputs start disabled and only the branches below re-enable what they show,
                ' so a normal user without sub-users ends with a visible but disabled text panel.
                pnlTextBox.Enabled = False
                cboBackOfficeId.Enabled = False

                If CDbl(mstrUserType) = Constants.UserBean.USER_TYPE_NORMAL Or _
                CDbl(mstrUserType) = Constants.UserBean.USER_TYPE_NRI Then
                    If mblnHasSubUsers Then
                        If mintNumberOfSubUsers > 0 Then
                            pnlTextBox.Visible = False
                            cboBackOfficeId.Visible = True
                            cboBackOfficeId.Enabled = True
                            mblnShowTxtBackOfficeId = False
                            mblnShowCboBackOfficeId = True
                        Else
                            pnlTextBox.Visible = True
                            pnlTextBox.Enabled = True
                            cboBackOfficeId.Visible = False
                            mblnShowTxtBackOfficeId = True
                            mblnShowCboBackOfficeId = False
                        End If
                    Else
                        pnlTextBox.Visible = True
                        cboBackOfficeId.Visible = False
                        mblnShowTxtBackOfficeId = True
                        mblnShowCboBackOfficeId = False
                    End If
                ElseIf CDbl(mstrUserType) = Constants.UserBean.USER_TYPE_EMPLOYEE Then
                    If mblnHasSubUsers Then
                        If mintNumberOfSubUsers > 0 Then
                            pnlTextBox.Visible = False
                            cboBackOfficeId.Visible = True
                            cboBackOfficeId.Enabled = True
                            mblnShowTxtBackOfficeId = False
                            mblnShowCboBackOfficeId = True
                            mblnIsNormalUser = False
                        Else
                            pnlTextBox.Visible = True
                            pnlTextBox.Enabled = True
                            mblnIsNormalUser = False
                            cboBackOfficeId.Visible = False
                            mblnShowTxtBackOfficeId = True
                            mblnShowCboBackOfficeId = False
                        End If
                    End If
                ElseIf CDbl(mstrUserType) = Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
                    ' Administrators are switched on sub-user count alone; mblnHasSubUsers is not
                    ' consulted here.
                    If mintNumberOfSubUsers > 0 Then
                        pnlTextBox.Visible = False
                        cboBackOfficeId.Visible = True
                        cboBackOfficeId.Enabled = True
                        mblnShowTxtBackOfficeId = False
                        mblnShowCboBackOfficeId = True
                        mblnIsNormalUser = False
                    Else
                        pnlTextBox.Visible = True
                        pnlTextBox.Enabled = True
                        mblnIsNormalUser = False
                        cboBackOfficeId.Visible = False
                        mblnShowTxtBackOfficeId = True
                        mblnShowCboBackOfficeId = False
                    End If
                End If
            End If
        End Set
    End Property

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Chooses and fills the input from the stored fields. Example: an employee with HasSubUsers
    ''' True and 3 sub-users gets the enabled combo listing mobjSubUserDetailsForSmartSearch, while
    ''' 0 sub-users gives an enabled text panel.
    ''' </summary>
    Private Sub SetAccount()
        ' Everything starts disabled and flagged as a normal user; each branch then enables only
        ' what it shows.
        pnlTextBox.Enabled = False
        cboBackOfficeId.Enabled = False
        mblnIsNormalUser = True
        If CDbl(mstrUserType) = Constants.UserBean.USER_TYPE_NORMAL Or _
        CDbl(mstrUserType) = Constants.UserBean.USER_TYPE_NRI Then
            If mblnHasSubUsers Then
                If mintNumberOfSubUsers > 0 Then
                    pnlTextBox.Visible = False
                    cboBackOfficeId.Visible = True
                    cboBackOfficeId.Enabled = True
                    mblnShowTxtBackOfficeId = False
                    mblnShowCboBackOfficeId = True
                    mblnIsNormalUser = False
                    cboBackOfficeId.Items.Clear()
                    If mblnAddBlank Then
                        cboBackOfficeId.Items.Add("")
                    End If
                    ' AddRange rejects a Nothing array, so this path needs sub-user details
                    ' whenever the count is above zero.
                    cboBackOfficeId.Items.AddRange(mobjSubUserDetailsForSmartSearch)

                    ' Pre-fills the combo text with the shared prefix only when one exists and
                    ' ShowAccountPrefix is on; GotFocus then places the caret after it.
                    If mstrAccountPrefix.Trim.Length > 0 AndAlso mblnShowAccountPrefix Then cboBackOfficeId.Text = mstrAccountPrefix
                Else
                    pnlTextBox.Visible = True
                    pnlTextBox.Enabled = True
                    mblnIsNormalUser = False
                    cboBackOfficeId.Visible = False
                    mblnShowTxtBackOfficeId = True
                    mblnShowCboBackOfficeId = False
                End If
            Else
                ' A normal or NRI user without sub-users sees their own back-office ID in the text
                ' panel, which stays disabled from the top of the method.
                pnlTextBox.Visible = True
                MyBackOfficeId = mstrUserBackOfficeId
                cboBackOfficeId.Visible = False
                mblnShowTxtBackOfficeId = True
                mblnShowCboBackOfficeId = False
            End If
        ElseIf CDbl(mstrUserType) = Constants.UserBean.USER_TYPE_EMPLOYEE Then
            If mblnHasSubUsers Then
                If mintNumberOfSubUsers > 0 Then
                    pnlTextBox.Visible = False
                    cboBackOfficeId.Visible = True
                    cboBackOfficeId.Enabled = True
                    mblnShowTxtBackOfficeId = False
                    mblnShowCboBackOfficeId = True
                    mblnIsNormalUser = False
                    cboBackOfficeId.Items.Clear()
                    If mblnAddBlank Then
                        cboBackOfficeId.Items.Add("")
                    End If
                    cboBackOfficeId.Items.AddRange(mobjSubUserDetailsForSmartSearch)
                    If mstrAccountPrefix.Trim.Length > 0 AndAlso mblnShowAccountPrefix Then cboBackOfficeId.Text = mstrAccountPrefix
                Else
                    pnlTextBox.Visible = True
                    pnlTextBox.Enabled = True
                    mblnIsNormalUser = False
                    cboBackOfficeId.Visible = False
                    mblnShowTxtBackOfficeId = True
                    mblnShowCboBackOfficeId = False
                End If
            End If
        ElseIf CDbl(mstrUserType) = Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
            If mintNumberOfSubUsers > 0 Then
                pnlTextBox.Visible = False
                cboBackOfficeId.Visible = True
                cboBackOfficeId.Enabled = True
                mblnShowTxtBackOfficeId = False
                mblnShowCboBackOfficeId = True
                mblnIsNormalUser = False
                cboBackOfficeId.Items.Clear()
                If mblnAddBlank Then
                    cboBackOfficeId.Items.Add("")
                End If
                cboBackOfficeId.Items.AddRange(mobjSubUserDetailsForSmartSearch)
                If mstrAccountPrefix.Trim.Length > 0 AndAlso mblnShowAccountPrefix Then cboBackOfficeId.Text = mstrAccountPrefix
            Else
                pnlTextBox.Visible = True
                pnlTextBox.Enabled = True
                mblnIsNormalUser = False
                cboBackOfficeId.Visible = False
                mblnShowTxtBackOfficeId = True
                mblnShowCboBackOfficeId = False
            End If
        End If
        ' Focus goes to whichever input ended up visible; a hidden or disabled text box is not
        ' focused.
        If cboBackOfficeId.Visible Then
            cboBackOfficeId.Focus()
        ElseIf Me.txtBackOfficeId.Visible AndAlso txtBackOfficeId.Enabled Then
            txtBackOfficeId.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Called from the LoginDetails setter: stores the login data, clears both inputs, creates a
    ''' new User, opens its table for this user ID on the connection, then lays out the control.
    ''' </summary>
    Private Sub SetAccount(ByVal pstrUserType As String, ByVal pblnHasSubUsers As Boolean, _
                    ByVal pintNumberOfSubUsers As Integer, ByVal pstrUserBackOfficeId As String, _
                    ByVal pstrSubUserIds() As String, ByVal pintUserId As Integer, _
                    ByVal pobjSubUserDetailsForSmartSearch() As Utilities.UserDetails, _
                    ByVal pobjInstitutionalClients() As Utilities.UserDetails)
        mstrUserType = pstrUserType
        mblnHasSubUsers = pblnHasSubUsers
        mintNumberOfSubUsers = pintNumberOfSubUsers
        mstrUserBackOfficeId = pstrUserBackOfficeId
        mintUserId = pintUserId
        mobjSubUserDetailsForSmartSearch = pobjSubUserDetailsForSmartSearch
        mobjInstitutionalClientsForSmartSearch = pobjInstitutionalClients
        mstrSubUserIds = pstrSubUserIds
        MyBackOfficeId = ""
        cboBackOfficeId.Items.Clear()

        ' mobjUser is the object SearchSubUsers queries, so combo searching works only after this
        ' has run.
        mobjUser = New User
        User.OpenTable(mobjConnection, mintUserId)

        SetAccount()
    End Sub


    ''' <summary>
    ''' Stretches both inputs to the control's full width and sets the text box and combo to its
    ''' height; the panel's height is left as it is.
    ''' </summary>
    Private Sub BackOffice_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.pnlTextBox.Width = Me.Width
        Me.cboBackOfficeId.Width = Me.Width
        txtBackOfficeId.Height = Me.Height
        cboBackOfficeId.Height = Me.Height
    End Sub

    ''' <summary>
    ''' Fires both events for each selected-value change the combo reports.
    ''' </summary>
    Private Sub cboBackOfficeId_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBackOfficeId.SelectedValueChanged
        RaiseEvent BackOfficeIdChanged()
        RaiseEvent cboBackofficeSelectedIndexChanged()
    End Sub

    Private Sub txtBackOfficeId_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBackOfficeId.LostFocus
        ' Guards against re-entry: if a handler of these events moves focus and causes another
        ' LostFocus while they run, the nested call raises nothing.
        If Not mblnBackOfficeLostFocus Then
            mblnBackOfficeLostFocus = True
            RaiseEvent txtBackofficeLostFocus()
            RaiseEvent BackOfficeLostFocus()
            mblnBackOfficeLostFocus = False
        End If
    End Sub

    ''' <summary>
    ''' Drives the as-you-type search and opens the list on the arrow keys.
    ''' </summary>
    Private Sub cboBackOfficeId_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboBackOfficeId.KeyUp

        ' Non-printable keys other than Backspace end here, such as Enter (13) or Escape (27);
        ' Backspace (8) falls through and re-runs the search on the shortened text.
        If (e.KeyValue < 32 OrElse e.KeyValue > 127) AndAlso e.KeyValue <> Keys.Back Then  'default enter key do works in windows form
            Return
        ElseIf e.KeyValue = Keys.Up OrElse e.KeyValue = Keys.Down Then
            cboBackOfficeId.MaxDropDownItems = 10
            cboBackOfficeId.DropDownWidth = 300
            cboBackOfficeId.DroppedDown = True
        Else
            ' Search runs only when sub-user IDs exist and the text differs from the last search,
            ' so typing "A" then "B" queries "A" and then "AB".
            If Not mstrSubUserIds Is Nothing AndAlso mstrSubUserIds.Length > 0 Then
                If Not mstrSearchString.Equals(cboBackOfficeId.Text) Then
                    SearchSubUsers(cboBackOfficeId.Text)
                    cboBackOfficeId.Text = cboBackOfficeId.Text
                    ' Remembered after the search, so the same text is not queried twice in a row.
                    mstrSearchString = cboBackOfficeId.Text
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the combo items with FetchUsersForSmartSearch's results for the typed characters,
    ''' passing the institutional-only and instrument flags.
    ''' </summary>
    Private Sub SearchSubUsers(ByVal pstrCharactersPressed As String)
        Dim lobjSubUserDetailsForSmartSearch() As Utilities.UserDetails
        lobjSubUserDetailsForSmartSearch = mobjUser.FetchUsersForSmartSearch(mobjConnection, _
                                                                             pstrCharactersPressed, _
                                                                             mblnSearchInstitutionalClientsOnly, _
                                                                             mblnCheckInstrumentFlag)
        ' With matches, the list opens with the first row selected; with none, the list closes and
        ' the selection is dropped, but the old items stay.
        If lobjSubUserDetailsForSmartSearch.Length > 0 Then
            cboBackOfficeId.Items.Clear()
            cboBackOfficeId.Items.AddRange(lobjSubUserDetailsForSmartSearch)
            cboBackOfficeId.MaxDropDownItems = 10
            cboBackOfficeId.DropDownWidth = 300
            cboBackOfficeId.DroppedDown = True
            cboBackOfficeId.SelectedIndex = 0
        Else
            cboBackOfficeId.DroppedDown = False
            cboBackOfficeId.SelectedItem = Nothing
        End If
        ' Selecting row 0 replaces the combo text, so the typed characters are written back and
        ' the caret placed after them; "AB" leaves the caret at 2.
        cboBackOfficeId.Text = pstrCharactersPressed
        cboBackOfficeId.SelectionStart = pstrCharactersPressed.Length
        ' Empties only the local array after its references were added, so the combo items are
        ' unaffected.
        Array.Clear(lobjSubUserDetailsForSmartSearch, 0, lobjSubUserDetailsForSmartSearch.Length)
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Mirrors the control's Enabled state onto the panel and the combo and greys the text box, so
    ''' a single assignment locks or unlocks both inputs.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        pnlTextBox.Enabled = Me.Enabled
        cboBackOfficeId.Enabled = Me.Enabled
        If Not Me.Enabled Then
            txtBackOfficeId.BackColor = Color.Gray
        Else
            txtBackOfficeId.BackColor = Color.White
        End If
    End Sub

    Private Sub txtBackOfficeId_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBackOfficeId.TextChanged
        RaiseEvent BackOfficeIdChanged()
    End Sub

    ''' <summary>
    ''' Any mouse release on the combo opens its list at 10 rows and 300 pixels wide, the same
    ''' settings used by the arrow keys and the search.
    ''' </summary>
    Private Sub cboBackOfficeId_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBackOfficeId.MouseUp
        cboBackOfficeId.MaxDropDownItems = 10
        cboBackOfficeId.DropDownWidth = 300
        cboBackOfficeId.DroppedDown = True
    End Sub

    ''' <summary>
    ''' Places the caret after the pre-filled prefix, so a prefix "AB" gives SelectionStart 2 and
    ''' typing continues after it; with no prefix or the flag off, the caret is left alone.
    ''' </summary>
    Private Sub cboBackOfficeId_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBackOfficeId.GotFocus
        If cboBackOfficeId.Visible Then
            If IS_INOrderEntryPanel Then
                If ShowOrderEntryAccountPrfix AndAlso mstrOrderEntryAccountPrefix.Trim.Length > 0 Then
                    cboBackOfficeId.SelectionStart = mstrOrderEntryAccountPrefix.Length
                End If
            Else
                If mstrAccountPrefix.Trim.Length > 0 AndAlso mblnShowAccountPrefix Then cboBackOfficeId.SelectionStart = mstrAccountPrefix.Length
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the text box handler, this has no re-entry guard and does not raise
    ''' txtBackofficeLostFocus.
    ''' </summary>
    Private Sub cboBackOfficeId_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBackOfficeId.LostFocus
        RaiseEvent BackOfficeLostFocus()
    End Sub

    ''' <summary>
    ''' The assigned value is ignored; any assignment focuses the combo if it is visible, otherwise
    ''' the text box.
    ''' </summary>
    Public WriteOnly Property SetFocus() As Boolean
        Set(ByVal Value As Boolean)
            If cboBackOfficeId.Visible Then
                cboBackOfficeId.Focus()
            Else
                txtBackOfficeId.Focus()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Keypad minus (109) or plus (107) clears the combo text; the following KeyUp then searches on
    ''' the empty text if it differs from the last search.
    ''' </summary>
    Private Sub cboBackOfficeId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboBackOfficeId.KeyDown
        If e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add Then  '"-" key do works in combo box so setting blank here.
            cboBackOfficeId.Text = ""
        End If
    End Sub

#End Region
End Class
