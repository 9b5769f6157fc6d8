' Code-behind for a contract margin editor that loads an existing record or prepares defaults,
' collects user, profile and instrument details from search forms, and posts the record to the
' server. CheckMode must run first: in edit mode it fills mobjRecordHelper from the server, and in
' add mode it builds it from MakeDataString, so btnSave_Click always has a record to write the
' controls into. The search buttons hide the parent window and show a search form. Its
' SelectionDone results arrive in the Receive handlers, which copy the first selected item into
' the text boxes and show the parent again. The segment and margin-type combos decide which inputs
' are enabled and how amount boxes are tagged for validation at save time.
Option Strict Off
Option Explicit On 
Imports Constants
Imports Constants.General
Imports Utilities
Imports Search

Partial Public Class ContractMargin
    Inherits GUI.cmpUserControl

#Region " Form Event Handlers "

    ''' <summary>
    ''' Returns False at the first failing text box and focuses it, so the user sees one error at a
    ''' time. Only direct children of Me.Controls are checked; boxes inside panels are not visited.
    ''' </summary>
    Private Function ValidateAmountField() As Boolean
        Dim lstrValidationString As String
        Dim lCtl As Control
        For Each lCtl In Me.Controls
            ' The control type is compared as a full type-name string rather than with TypeOf.
            If lCtl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                ' Tags are set by ComboBox_Custom_SelectedIndexChanged, so the margin type chosen
                ' for a value box decides whether it is checked here.
                If lCtl.Tag = Constants.General.AMOUNT_TAG Then
                    ' The required and optional checks differ only in the last argument passed to
                    ' ValidatePrice. Any return other than the literal "Success" is taken as the
                    ' error message to show.
                    lstrValidationString = Utilities.UtilityValidateChar.ValidatePrice(lCtl.Text, 99999999.0, -1, 2, False)
                    If lstrValidationString <> "Success" Then
                        MessageBox.Show(lstrValidationString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        lCtl.Select()
                        Return False
                    End If
                ElseIf lCtl.Tag = Constants.General.AMOUNT_OPTIONAL_TAG Then
                    lstrValidationString = Utilities.UtilityValidateChar.ValidatePrice(lCtl.Text, 99999999.0, -1, 2, True)
                    If lstrValidationString <> "Success" Then
                        MessageBox.Show(lstrValidationString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        lCtl.Select()
                        Return False
                    End If
                End If
            End If
        Next lCtl

        ' Also reached when no box carries an amount tag; for example, a box tagged as a
        ' percentage is never checked here.
        Return True
    End Function

    ''' <summary>
    ''' Handles the user search form's result and copies only the first user in the collection; any
    ''' further users are ignored.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        Try
            If Not e Is Nothing Then
                If Not e.Users Is Nothing Then
                    Dim lobjSearchedUsers As Collection
                    Dim lobjSearchedUser As Search.SearchedUser
                    lobjSearchedUsers = e.Users
                    If lobjSearchedUsers.Count > 0 Then
                        ' A VB Collection is 1-based, so Item(1) is the first user.
                        lobjSearchedUser = lobjSearchedUsers.Item(1)
                        ' The flag is raised while the three user boxes are written and lowered
                        ' once they are filled.
                        mblnFillingFromSearch = True

                        With Me
                            .txtCMUSID.Text = lobjSearchedUser.Id
                            .txtUSLOGINID.Text = lobjSearchedUser.LoginId
                            .txtUSBackOfficeId.Text = lobjSearchedUser.BackOfficeId
                            mblnFillingFromSearch = False
                        End With

                    End If
                End If
            End If

        Catch ex As Exception
            mobjGetControlParent.Cursor = System.Windows.Forms.Cursors.Default
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success, on an empty result and after an error, so the search form is always
            ' hidden and the parent shown again. This undoes what btnFindUserId_Click did.
            If Not sender Is Nothing Then
                ' Option Strict Off lets Hide be called late-bound on the Object sender.
                sender.Hide()
            End If
            If Not mobjGetControlParent Is Nothing Then
                mobjGetControlParent.Visible = True
            End If
            mobjGetControlParent.Cursor = System.Windows.Forms.Cursors.Default
        End Try


    End Sub
    ''' <summary>
    ''' Mirrors ReceiveSelectedUser for profiles. The profile name goes to txtUSProfileId and the id
    ''' goes to txtCMPFID.
    ''' </summary>
    Private Sub ReceiveSelectedProfile(ByVal sender As Object, ByVal e As Search.ProfileSearchEventArgs)
        Try
            If Not e Is Nothing Then
                If Not e.Profiles Is Nothing Then
                    Dim lobjSearchedProfiles As Collection
                    Dim lobjSearchedProfile As Search.SearchedProfile
                    lobjSearchedProfiles = e.Profiles
                    If lobjSearchedProfiles.Count > 0 Then
                        ' Collection is 1-based; only the first selected profile is used.
                        lobjSearchedProfile = lobjSearchedProfiles.Item(1)
                        mblnFillingFromSearch = True
                        txtUSProfileId.Text = lobjSearchedProfile.ProfileName
                        txtCMPFID.Text = lobjSearchedProfile.ProfileId
                        mblnFillingFromSearch = False
                    End If
                End If
            End If

        Catch ex As Exception
            mobjGetControlParent.Cursor = System.Windows.Forms.Cursors.Default
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not sender Is Nothing Then
                sender.Hide()
            End If
            ' Unlike the user handler, the parent is reshown without a Nothing check.
            mobjGetControlParent.Visible = True
            mobjGetControlParent.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Routes the first selected script by market. Derivative markets fill the contract selector,
    ''' and other markets fill the symbol and series boxes.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Try
            If Not e Is Nothing Then
                If Not e.Script Is Nothing Then
                    Dim lobjSearchedScripts As Utilities.ScriptCollection
                    Dim lobjSearchedScript As Utilities.IScript
                    Dim lobjContract As Utilities.Contract

                    lobjSearchedScripts = e.Script
                    If lobjSearchedScripts.Count > 0 Then
                        ' ScriptCollection is indexed from 0 here, unlike the 1-based Collections
                        ' in the user and profile handlers.
                        lobjSearchedScript = lobjSearchedScripts.Item(0)
                        ' Markets at or above MKT_DERIVATIVE_VALUE are treated as contracts. Any
                        ' other market is cast to Security to read its series.
                        If lobjSearchedScript.MarketId >= Constants.General.MKT_DERIVATIVE_VALUE Then
                            ' Option Strict Off allows the IScript to be assigned to a Contract
                            ' variable without an explicit cast.
                            lobjContract = lobjSearchedScript
                            ctlContractSelector.InstrumentName = lobjContract.InstrumentName
                            ctlContractSelector.Symbol = lobjContract.Symbol
                            ctlContractSelector.ExpiryDate = lobjContract.DisplayExpiryDate
                            ctlContractSelector.DisplayStrikePrice = lobjContract.DisplayStrikePrice
                            ctlContractSelector.OptionType = lobjContract.OptionType
                            If lobjSearchedScript.MarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                                ' The token is kept only for commodities. btnSave_Click sends it
                                ' as the TOKEN field for commodity segments and clears it
                                ' afterwards.
                                mstrToken = lobjSearchedScript.Token
                            End If
                        Else
                            txtCMSymbol.Text = lobjSearchedScript.Symbol
                            txtCMSeries.Text = CType(lobjSearchedScript, Utilities.Security).Series
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            mobjGetControlParent.Cursor = System.Windows.Forms.Cursors.Default
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not sender Is Nothing Then
                sender.Hide()
            End If
            If Not mobjGetControlParent Is Nothing Then
                mobjGetControlParent.Visible = True
            End If
            mobjGetControlParent.Cursor = System.Windows.Forms.Cursors.Default
            ' The handler detaches itself after every selection, so a later script search must
            ' attach it again before its result arrives here.
            RemoveHandler mobjSearchedScriptSearchForm.SelectionDone, AddressOf ReceiveSelectedScript
        End Try


    End Sub

    ''' <summary>
    ''' Prepares the form for the current mode. When mlngId is not ADD_MODE, the record is fetched
    ''' and shown read-only; otherwise defaults are filled and an empty record is built.
    ''' </summary>
    Public Sub CheckMode()
        Dim larrFields(3) As String
        Dim larrValues(3) As String
        Dim lstrDataString As String = Nothing
        Dim lstrSegId As String

        ' mblnLoading stays True while controls are reset and filled, and is cleared both at the
        ' end and when the edit fetch fails.
        mblnLoading = True

        ctlContractSelector.BackColor = Me.BackColor

        'Reset of all the Controls in the Form.
        Me.ResetControls(Me.Controls)

        'Checking for the Edit call.
        If mlngId <> ADD_MODE Then
            ' The edit fetch sends one field, the record id; only the first slot of each
            ' four-element array is set.
            larrFields(0) = ContractMarginBean.f_Id
            larrValues(0) = mlngId
            Try
                lstrDataString = mobjGetDataFromServer.GetDataFromServer(ContractMarginBean.SERVLET_NAME_PREEDIT_CONTRACT_MARGIN, larrFields, larrValues, False, Nothing)

            Catch lobjException As Exception
                MessageBox.Show(lobjException.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                mblnLoading = False
                Exit Sub
            End Try
            ' The record helper object for parsing the string.
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrDataString)
            ' The segment id is read before the controls are filled, because it decides below
            ' whether contract selection stays available.
            lstrSegId = mobjRecordHelper.getFieldByName(ROW_DATA_START, ContractMarginBean.f_SegmentId)

            FillControlsWithValues()
            FillintoUserControl()

            ' A segment id of "1" or an empty one disables every contract control. Any other value
            ' leaves them as they are.
            If lstrSegId = "1" Or lstrSegId = "" Then
                ctlContractSelector.Enabled = False
                btnClearContract.Enabled = False
                btnSelectContract.Enabled = False
            End If
            ''If user Profile is not empty
            If (txtUSProfileId.Text <> "") And (txtUSLOGINID.Text = "") And (txtUSBackOfficeId.Text = "") Then
                ' Profile level "2" is chosen when only a profile is present. Level "1" is chosen
                ' when both the login id and back office id are filled. Any other mix leaves the
                ' combo unchanged.
                SetUserProfile(cboUserProfilelevel, "2")

            Else
                ' if login id and backoffice id is present
                If txtUSLOGINID.Text <> "" And txtUSBackOfficeId.Text <> "" Then
                    SetUserProfile(cboUserProfilelevel, "1")
                End If
            End If

            EnableDisableControls(False)
        Else

            '' Add Mode 
            Me.EnableDisableControls(False)
            ' In add mode a profile id passed in from the profile screen takes priority. Otherwise
            ' login and back office ids from the list form are used, and only when both are set.
            If Not mstrProfileId Is Nothing Then
                '' This value comes from the user profile being added
                txtCMPFID.Text = mstrProfileId
                SetUserProfile(cboUserProfilelevel, "2") '' for common
                If Not mstrProfileName Is Nothing Then
                    txtUSProfileId.Text = mstrProfileName
                End If
            ElseIf Not mobjListContractMargin Is Nothing Then
                If Not mobjListContractMargin.LoginId Is Nothing And Not mobjListContractMargin.BackofficeId Is Nothing Then
                    txtUSLOGINID.Text = mobjListContractMargin.LoginId
                    txtUSBackOfficeId.Text = mobjListContractMargin.BackofficeId
                    SetUserProfile(cboUserProfilelevel, "1")
                End If
            End If

            If Not mobjCallingForm Is Nothing Then
                ' With a calling form, the level combo is editable only when the profile is
                ' visible; otherwise it is fixed to "1".
                If mblnProfileVisible Then
                    cboUserProfilelevel.Enabled = True
                Else
                    SetUserProfile(cboUserProfilelevel, "1")
                End If
            End If
            ' Fill the Default values in the Controls of the Form.
            FillDefaultValuesInControls()
            ' Builds the record from the current controls so that btnSave_Click has column and
            ' data rows to fill in add mode.
            mobjRecordHelper = New RecordSplitter.RecordHelper(Me.MakeDataString())
            pnlSymbolSeries.Enabled = False
            btnSelectSecurity.Enabled = False
            ctlContractSelector.Enabled = False
            btnClearContract.Enabled = False
            btnSelectContract.Enabled = False
        End If
        mblnLoading = False

    End Sub
#End Region

#Region " Save and Cancel Button Code "

    ''' <summary>
    ''' Normalises the form for the chosen market and segment, validates it, and sends the record to
    ''' the add or edit servlet depending on mlngId. It then reports the server's reply.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim lstrBackup As String
        Dim larrFieldsFromData() As String
        Dim larrValuesFromData() As String
        Dim lchrSep As Char() = New Char(0) {"|"c}
        Dim larrReturnData() As String
        Dim lstrMarketId As String
        Dim lstrSegmentId As String

        lstrMarketId = mobjUtilityEMS.GetMarketId(cboCMMarketId.Text)
        lstrSegmentId = mobjUtilityEMS.GetSegmentId(cboCMSegmentId)

        ' Above-equity markets or segments take their contract details from the selector. Exactly
        ' equity clears the contract fields. The ids are strings compared against constants under
        ' Option Strict Off.
        If lstrMarketId > MKT_EQUITY_VALUE OrElse lstrSegmentId > SGT_EQUITY_VALUE Then

            ' An entirely empty selector blanks the expiry date and leaves the instrument, strike
            ' and option boxes as they were.
            If ctlContractSelector.InstrumentName = "" AndAlso ctlContractSelector.Symbol = "" AndAlso ctlContractSelector.ExpiryDate = "" AndAlso ctlContractSelector.DisplayStrikePrice = "" AndAlso ctlContractSelector.OptionType = "" Then
                txtCMExpiryDate.Text = ""
            Else
                ' The selector's display expiry is turned into the long form using the exchange
                ' and market ids.
                txtCMExpiryDate.Text = mobjUtilityScript.GetLongExpiryDateForScript(CInt(mobjUtilityEMS.GetExchangeId(cboCMEXID.Text)), ctlContractSelector.ExpiryDate, mobjUtilityEMS.GetMarketId(cboCMMarketId.Text))
                txtCMInstrumentName.Text = ctlContractSelector.InstrumentName
                ' A display strike of "-1" is saved as an empty strike; for example, a future with
                ' strike "-1" sends "" rather than "-1".
                If ctlContractSelector.DisplayStrikePrice = "-1" Then
                    txtCMStrikePrice.Text = ""
                Else
                    txtCMStrikePrice.Text = ctlContractSelector.DisplayStrikePrice
                End If

                'If symbol is Empty then make Strike price Empty
                If ctlContractSelector.Symbol.Trim = "" Then
                    txtCMStrikePrice.Text = ""
                End If
                txtCMOptionType.Text = ctlContractSelector.OptionType
            End If
            txtCMSymbol.Text = ""
            txtCMSeries.Text = ""

            ' The symbol is first cleared and then set from the selector, so an empty selector
            ' symbol leaves txtCMSymbol empty.
            txtCMSymbol.Text = ctlContractSelector.Symbol

        ElseIf lstrMarketId = MKT_EQUITY_VALUE OrElse lstrSegmentId = SGT_EQUITY_VALUE Then
            txtCMInstrumentName.Text = ""
            txtCMExpiryDate.Text = ""
            txtCMStrikePrice.Text = ""
            txtCMOptionType.Text = ""
        End If

        If cboCMMarketId.Text.Trim.Length = 0 OrElse cboCMMarketId.Text.Trim = "ALL" Then
            ' An empty or "ALL" market is replaced with the market derived from the chosen
            ' segment.
            cboCMMarketId.Text = mobjUtilityEMS.GetMarketString(mobjUtilityEMS.GetMarketIDBasedOnSegmentId(lstrSegmentId))
        End If
        If lstrSegmentId <> -1 Then
            cboCMSegmentId.Text = mobjUtilityEMS.GetSegmentString(lstrSegmentId)
        End If

        ' Empty value boxes become 0 before validation, so optional margins pass the checks and
        ' send a number.
        If txtCMValue.Text.Trim.Length = 0 Then txtCMValue.Text = 0
        If txtCMSpecialValue.Text.Trim.Length = 0 Then txtCMSpecialValue.Text = 0
        If txtCMLienValue.Text.Trim.Length = 0 Then txtCMLienValue.Text = 0
        If txtCMFIELD1.Text.Trim.Length = 0 Then txtCMFIELD1.Text = 0


        ' ChkMarginContraints is checked first, and amount formats are checked only if it passes.
        If ChkMarginContraints() = False Then
            MessageBox.Show("Please fill Margin Value", Me.mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else

            If ValidateAmountField() = False Then
                Exit Sub
            End If
        End If
        txtCMGroup.Text = "0"
        ' Write the value of the controls into the RecordSplitter object.
        Me.FillValuesFromControls()

        ' Assign the control values to the array to be passed to the server.
        larrFieldsFromData = mobjRecordHelper.getRecord(ROW_COLUMN_NAME)
        larrValuesFromData = mobjRecordHelper.getRecord(ROW_DATA_START)

        If (cboCMSegmentId.Text.ToUpper = SGT_COMM_FUTURES.ToUpper) Or (cboCMSegmentId.Text.ToUpper = SGT_COMM_OPTIONS.ToUpper) Then
            ' For commodity futures or options, ReDim Preserve to Length + 3 adds four slots.
            ' TOKEN and mstrToken go into the slot at the new length minus 3, and the other new
            ' slots stay Nothing.
            ReDim Preserve larrFieldsFromData(larrFieldsFromData.Length + 3)
            ReDim Preserve larrValuesFromData(larrValuesFromData.Length + 3)

            larrFieldsFromData(larrFieldsFromData.Length - 3) = "TOKEN"
            larrValuesFromData(larrFieldsFromData.Length - 3) = mstrToken
        Else
            ' Other segments get three extra empty slots and no token.
            ReDim Preserve larrFieldsFromData(larrFieldsFromData.Length + 2)
            ReDim Preserve larrValuesFromData(larrValuesFromData.Length + 2)
        End If

        'Calling the server in case of the Add call.
        Try
            If mlngId = ADD_MODE Then
                lstrBackup = mobjGetDataFromServer.GetDataFromServer(ContractMarginBean.SERVLET_NAME_ADD_CONTRACT_MARGIN, larrFieldsFromData, larrValuesFromData, False, Nothing)
            Else
                lstrBackup = mobjGetDataFromServer.GetDataFromServer(ContractMarginBean.SERVLET_NAME_EDIT_CONTRACT_MARGIN, larrFieldsFromData, larrValuesFromData, False, Nothing)
            End If

        Catch lobjException As Exception
            MessageBox.Show(lobjException.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' The reply is pipe-separated. The first part is the status, and on failure the second
        ' part is the message shown.
        larrReturnData = lstrBackup.Split(lchrSep)

        'Checking the first value returned from the server.

        If larrReturnData(0) <> SUCCESS_FLAG Then
            MessageBox.Show(larrReturnData(1).ToString, Me.mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            If mlngId = ADD_MODE Then
                MessageBox.Show("Successfully Added", Me.mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.ResetControls(Me.Controls)
                txtCMGroup.Text = 0
            Else
                MessageBox.Show("Successfully Updated", Me.mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.ResetControls(Me.Controls)
                txtCMGroup.Text = 0
            End If

            Me.ResetControls(Me.Controls)
            ' When opened from another form, the host window is closed. If the caller is a plain
            ' form, it is shown again and its list is flagged to refresh. Otherwise the list form
            ' is told to hide the editor and reload its data.
            If Not mobjCallingForm Is Nothing Then

                mobjGetControlParent.Close()
                'Make the calling form visible again after closing the contract form
                If mobjCallingForm.GetType.BaseType.FullName = Constants.General.TYPE_FORM Then
                    mobjCallingForm.Visible = True

                    If Not mobjListContractMargin Is Nothing Then
                        mobjListContractMargin.DoRefresh = True

                    End If


                End If
            Else

                If Not mobjListContractMargin Is Nothing Then
                    mobjListContractMargin.ShowContractMargin = False
                    mobjListContractMargin.GetData()
                End If
            End If
        End If
        ' Clears the commodity token after a server reply, whether it succeeded or failed. It is
        ' not cleared on the early validation or server-error exits.
        mstrToken = ""
    End Sub

    ''' <summary>
    ''' Discards edits and returns control the same way a successful save does, but without
    ''' refreshing the list.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.ResetControls(Me.Controls)
        If Not mobjCallingForm Is Nothing Then
            mobjGetControlParent.Close()
            'Make the calling form visible again after closing the contract form
            If mobjCallingForm.GetType.BaseType.FullName = Constants.General.TYPE_FORM Then

                mobjCallingForm.Visible = True
            End If
        Else
            If Not mobjListContractMargin Is Nothing Then
                mobjListContractMargin.ShowContractMargin = False
            End If


        End If
    End Sub

#End Region

#Region " Upgrade Support "
    ''' <summary>
    ''' Keeps each margin value box's Tag in step with its type combo, and ValidateAmountField reads
    ''' that Tag at save time.
    ''' </summary>
    Private Sub ComboBox_Custom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCMMarginType.SelectedIndexChanged, _
         cboCMLienMarginType.SelectedIndexChanged, _
         cboCMSpecialMarginType.SelectedIndexChanged, _
         cboCMFIELD3.SelectedIndexChanged


        Dim lcboComboBox As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)
        Dim lstrName As String = lcboComboBox.Name.ToUpper
        Dim ltxtRelatedText As System.Windows.Forms.TextBox
        Dim lstrText As String = lcboComboBox.Text.ToUpper

        ' Names are compared in upper case, so the match does not depend on letter case.
        If lstrName = "cboCMMarginType".ToUpper Then
            ltxtRelatedText = txtCMValue
        ElseIf lstrName = "cboCMSpecialMarginType".ToUpper Then
            ltxtRelatedText = txtCMSpecialValue
        ElseIf lstrName = "cboCMLienMarginType".ToUpper Then
            ltxtRelatedText = txtCMLienValue
        ElseIf lstrName = "cboCMFIELD3".ToUpper Then
            ltxtRelatedText = txtCMFIELD1
        End If

        ' Both amount types make the value required. For example, "Amount/Board Lot" on
        ' cboCMMarginType tags txtCMValue with AMOUNT_TAG, while "Percentage" gives
        ' PERCENTAGE_TAG, which ValidateAmountField does not check. Any other text clears the tag.
        If lstrText = "AMOUNT/BOARD LOT".ToUpper Then
            ltxtRelatedText.Tag = Constants.General.AMOUNT_TAG
        ElseIf lstrText = "AMOUNT FOR SINGLE SECURITY".ToUpper Then
            ltxtRelatedText.Tag = Constants.General.AMOUNT_TAG
        ElseIf lstrText = "PERCENTAGE".ToUpper Then
            ltxtRelatedText.Tag = Constants.General.PERCENTAGE_TAG
        Else
            ltxtRelatedText.Tag = ""
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Index 0 is ignored. Equity switches to symbol and series entry, and segments from futures to
    ''' commodity options switch to contract entry.
    ''' </summary>
    Private Sub cboRLSegment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCMSegmentId.SelectedIndexChanged


        If cboCMSegmentId.SelectedIndex > 0 Then
            Select Case cboCMSegmentId.Text.ToUpper

                Case Constants.General.SGT_EQUITY.ToUpper

                    ' Any chosen contract is cleared when returning to equity, so stale contract
                    ' values are not saved.
                    ClearContract(Me.ctlContractSelector)
                    Me.ctlContractSelector.Enabled = False
                    Me.btnSelectContract.Enabled = False
                    Me.btnClearContract.Enabled = False
                    Me.pnlSymbolSeries.Enabled = True
                    Me.btnSelectSecurity.Enabled = True

                Case Else ' Derivatives: contract selection instead of Symbol and Series
                    ' The segment id must fall in the inclusive range SGT_FUTURES_VALUE to
                    ' SGT_COMM_OPTIONS_VALUE. Other segments leave the controls unchanged.
                    If (Integer.Parse(mobjUtilityEMS.GetSegmentId(cboCMSegmentId.Text.Trim))) >= Integer.Parse(SGT_FUTURES_VALUE) AndAlso (Integer.Parse(mobjUtilityEMS.GetSegmentId(cboCMSegmentId.Text.Trim))) <= Integer.Parse(SGT_COMM_OPTIONS_VALUE) Then
                        'clear the Symbol and Series if filled already in case of the Modify call
                        txtCMSeries.Text = ""
                        txtCMSymbol.Text = ""
                        Me.pnlSymbolSeries.Enabled = False
                        Me.btnSelectSecurity.Enabled = False
                        Me.btnSelectContract.Enabled = True
                        Me.btnClearContract.Enabled = True
                        Me.ctlContractSelector.Enabled = True

                        ' The selector is given the exchange and market before its expiry dates
                        ' and instrument names are loaded for the current exchange, market and
                        ' segment.
                        Me.ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim), mobjUtilityEMS.GetMarketId(cboCMMarketId.Text.Trim))

                        ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim), "")
                        Me.ctlContractSelector.InstrumentNames = mobjUtilityScript.FetchInstrumentNames(CInt(mobjUtilityEMS.GetExchangeId(cboCMEXID.Text.Trim)), CInt(mobjUtilityEMS.GetMarketId(cboCMMarketId.Text.Trim)), CInt(mobjUtilityEMS.GetSegmentId(cboCMSegmentId.Text.Trim)))

                    End If
            End Select
        End If

    End Sub


#Region " User and Profile Search "
    ''' <summary>
    ''' Hides the editor while the single-select user search is open. ReceiveSelectedUser shows it
    ''' again.
    ''' </summary>
    Private Sub btnFindUserId_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindUserId.Click
        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Clear()
        mobjGetControlParent.Visible = False
        If (mblnMDIChild) Then
            ' The search form joins the same MDI parent when the editor runs as an MDI child.
            mobjFrmUserSearch.MdiParent = mobjGetControlParent.MdiParent
        End If
        mobjFrmUserSearch.Show()


    End Sub
    ''' <summary>
    ''' Same as the user search, but for a single profile. ReceiveSelectedProfile restores the
    ''' parent.
    ''' </summary>
    Private Sub btnProfileSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProfileSearch.Click
        mobjFrmProfileSearch.MultiSelect = False
        mobjFrmProfileSearch.Clear()
        If (mblnMDIChild) Then
            mobjFrmProfileSearch.MdiParent = mobjGetControlParent.MdiParent
        End If

        mobjGetControlParent.Visible = False
        mobjFrmProfileSearch.Show()


    End Sub
#End Region

End Class
