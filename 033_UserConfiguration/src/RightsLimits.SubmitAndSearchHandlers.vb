' Handles the submit, search, cancel and selection events of a partial user control that adds or
' edits a rights-limits record, plus helpers that reset and fill its controls. Submit validates
' the form, collects the record through mobjRecordHelper and sends it to the add or edit servlet
' depending on mlngId. Each search button hides the parent form and shows a search form. The
' matching Receive handler copies the first selected item into the text boxes or contract
' selector, then hides the search form and shows the parent again. mblnFillingFromSearch stops the
' user text-box change handlers from clearing fields while a search result is copied in.
Imports GetDataForStocks
Imports Utilities
Imports ContractSelector
Imports Constants.General
Imports Constants.RightsLimits
Imports GUI
Imports Search

Partial Public Class RightsLimits
    Inherits cmpUserControl

#Region "Events"

    ''' <summary>
    ''' Checks, in order: scope clearing, required user details, category, exchange, segment and
    ''' contract, then amounts. Any failed check returns before the server call. The server reply is
    ''' split on '|'. Token 0 is compared with SUCCESS_FLAG, and on failure token 1 is shown as the
    ''' error text.
    ''' </summary>
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Dim strResult As String
        Dim objException As Exception

        ' A user-group limit carries no instrument, so every contract and symbol field is blanked
        ' before the record is built.
        If optUserGroup.Checked = True Then
            ctlContractSelector.InstrumentName = ""
            ctlContractSelector.Symbol = ""
            ctlContractSelector.ExpiryDate = ""
            ctlContractSelector.DisplayStrikePrice = ""
            ctlContractSelector.OptionType = ""
            txtRLInstrumentName.Text = ""
            txtRLExpiryDate.Text = ""
            txtRLStrikePrice.Text = ""
            txtRLOptionType.Text = ""
            txtRLSymbol.Text = ""
            txtRLSeries.Text = ""
        End If

        ' A default limit is not tied to a user or profile, so their identifiers are blanked
        ' before validation and record building.
        If chkDefault.Checked Then
            txtUSBackOfficeId.Text = ""
            txtUSLOGINID.Text = ""
            txtRLUSID.Text = ""
            txtRLPFID.Text = ""
            txtUSProfileId.Text = ""
        End If

        ' Index 0 is "USER", because FillUserProfileLevel adds USER first and PROFILE second. A
        ' user-level limit therefore needs both a login id and a back-office id.
        If cboUserProfileLevel.SelectedIndex = 0 Then
            If (txtUSLOGINID.Text.Trim = "") OrElse (txtUSBackOfficeId.Text.Trim = "") Then
                MessageBox.Show("Enter User details", mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        If cboRLCategory.Text.Trim = "ALL" OrElse cboRLCategory.Text.Trim = "" Then
            MessageBox.Show("Category value can not be blank or All for Rights limits", mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cboRLCategory.Focus()
            Exit Sub
        End If

        If cboRLExchange.Text.Trim = "" OrElse cboRLExchange.Text.Trim = "ALL" Then
            MessageBox.Show("Exchange value can not be blank or All for Rights limits", mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cboRLExchange.Focus()
            Exit Sub
        End If

        ' Each validator returns early on failure. The record is read from mobjRecordHelper only
        ' after the Fill calls run.
        If Not CheckSegmentSecurityContractValid() Then Exit Sub
        FillNumericFields()
        If Not ValidateAmountField() Then Exit Sub
        FillFromUserControl()
        FillValuesFromControls()

        ' ROW_COLUMN_NAME and ROW_DATA_START select the header row and the first data row, which
        ' are sent as parallel name and value arrays.
        Dim mstrColumnNames As String() = mobjRecordHelper.getRecord(ROW_COLUMN_NAME)
        Dim mstrColumnValues As String() = mobjRecordHelper.getRecord(ROW_DATA_START)
        ' An upper bound of Length + 2 keeps the existing entries and adds three trailing slots to
        ' each array. Those slots stay Nothing in this method.
        ReDim Preserve mstrColumnNames(mstrColumnNames.Length + 2)
        ReDim Preserve mstrColumnValues(mstrColumnValues.Length + 2)

        Try
            ' mlngId chooses the servlet: ADD_MODE posts to the add servlet, and any other value
            ' posts to the edit servlet.
            If mlngId = ADD_MODE Then
                strResult = mobjGetDataFromServer.GetDataFromServer(SERVLET_NAME_ADD_RIGHTSLIMITS, mstrColumnNames, mstrColumnValues, False, Nothing)
            Else
                strResult = mobjGetDataFromServer.GetDataFromServer(SERVLET_NAME_EDIT_RIGHTSLIMITS, mstrColumnNames, mstrColumnValues, False, Nothing)
            End If
        Catch objException
            MessageBox.Show(objException.Message, Me.mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Dim mstrArrResultRows() As String = strResult.Split("|"c)
        If mstrArrResultRows(0) <> SUCCESS_FLAG Then
            MessageBox.Show(mstrArrResultRows(1).ToString, Me.mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On failure the list is told not to refresh, so it keeps its current rows.
            If Not mobjListRightLimits Is Nothing Then
                mobjListRightLimits.DoRefresh = False
            End If
        Else
            If mlngId = ADD_MODE Then
                MessageBox.Show("Successfully Added", mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Successfully Updated", mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' Passing True clears disabled controls as well, so nothing from the saved record
            ' remains on the form.
            ResetControls(Me.Controls, True)
            If Not mobjCallingForm Is Nothing Then
                mobjGetControlParent.Close()
                ' The calling form is shown again only when its base type name matches TYPE_FORM.
                ' Only then is the list flagged to refresh.
                If mobjCallingForm.GetType.BaseType.FullName = TYPE_FORM Then
                    mobjCallingForm.Visible = True
                    mobjListRightLimits.DoRefresh = True
                End If
            Else
                ' Without a calling form, the control is embedded in the list view: that view's
                ' rights-limits panel is hidden and its data is reloaded right away.
                If Not mobjListRightLimits Is Nothing Then
                    mobjListRightLimits.ShowRightsLimits = False
                    mobjListRightLimits.GetData()
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Ignored for user-group limits and for index 0. Equity switches input to the symbol/series
    ''' panel. A segment id from SGT_FUTURES_VALUE to SGT_COMM_OPTIONS_VALUE inclusive switches to
    ''' the contract selector. Other segments leave the controls unchanged.
    ''' </summary>
    Private Sub cboRLSegment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRLSegment.SelectedIndexChanged
        If Not optUserGroup.Checked Then
            If cboRLSegment.SelectedIndex > 0 Then
                ' The comparison ignores case here, while btnFindSymbol_Click compares the segment
                ' text exactly.
                If cboRLSegment.Text.ToUpper = SGT_EQUITY.ToUpper Then
                    ClearContract(ctlContractSelector)
                    pnlSymbolSeries.Enabled = True
                    btnFindSymbol.Enabled = True
                    ctlContractSelector.Enabled = False
                    btnSelectContract.Enabled = False
                    btnClearContract.Enabled = False

                ElseIf mobjUtilityEMS.GetSegmentId(cboRLSegment.Text) >= SGT_FUTURES_VALUE AndAlso mobjUtilityEMS.GetSegmentId(cboRLSegment.Text) <= SGT_COMM_OPTIONS_VALUE Then
                    txtRLSeries.Text = ""
                    pnlSymbolSeries.Enabled = False
                    btnFindSymbol.Enabled = False
                    ctlContractSelector.Enabled = True
                    ' The exchange and market are set on the selector first. Expiry dates come
                    ' from the exchange alone, and instrument names come from the exchange, market
                    ' and segment.
                    ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim()), mobjUtilityEMS.GetMarketId(cboRLMarket.Text.Trim()))
                    ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim()))
                    ctlContractSelector.InstrumentNames = mobjUtilityScript.FetchInstrumentNames(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim()), _
                        mobjUtilityEMS.GetMarketId(cboRLMarket.Text.Trim), mobjUtilityEMS.GetSegmentId(cboRLSegment.Text.Trim))
                    btnSelectContract.Enabled = True
                    btnClearContract.Enabled = True

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears every control, including disabled ones. It then either closes the host form and shows
    ''' the caller again, or hides the panel in the list view. The list is not refreshed.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ResetControls(Me.Controls, True)
        If Not mobjCallingForm Is Nothing Then
            mobjGetControlParent.Close()
            If mobjCallingForm.GetType.BaseType.FullName = TYPE_FORM Then
                mobjCallingForm.Visible = True
            End If
        Else
            If Not mobjListRightLimits Is Nothing Then
                mobjListRightLimits.ShowRightsLimits = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Symbol search is allowed only for the exact equity segment text together with the securities
    ''' category. The market passed is always MKT_EQUITY_VALUE.
    ''' </summary>
    Private Sub btnFindSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindSymbol.Click
        If cboRLSegment.Text = SGT_EQUITY AndAlso cboRLCategory.Text = CTGRY_SECURITIES Then
            Dim lstrExchangeId As String = mobjUtilityEMS.GetExchangeId(cboRLExchange.Text)
            ' A missing or blank exchange id falls back to "0", which converts to exchange id 0
            ' when passed to ScriptSearch.
            If lstrExchangeId Is Nothing OrElse lstrExchangeId.Trim.Length = 0 Then
                lstrExchangeId = "0"
            End If
            ScriptSearch(lstrExchangeId, MKT_EQUITY_VALUE)
        Else
            MessageBox.Show(" Please select a proper combination of exchange, market  and segment . ")
        End If
    End Sub
    ''' <summary>
    ''' Exchange and market ids are tested as numbers, so an id of 0 counts as not selected. The
    ''' equity market is refused here because equity symbols go through btnFindSymbol_Click.
    ''' </summary>
    Private Sub btnSelectContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectContract.Click
        Try

            Dim lintExchAMId As Integer = mobjUtilityEMS.GetExchangeId(cboRLExchange.Text)
            Dim lintMarketAMId As Integer = mobjUtilityEMS.GetMarketId(cboRLMarket.Text)
            If lintExchAMId Then
                If lintMarketAMId Then
                    If lintMarketAMId <> MKT_EQUITY_VALUE Then
                        ScriptSearch(lintExchAMId, lintMarketAMId)
                    Else
                        MessageBox.Show(" Please select proper exchange market combination .")
                    End If
                Else
                    MessageBox.Show(" Please select proper exchange market combination .")
                End If
            Else
                MessageBox.Show(" Please select proper exchange market combination .")
            End If
        Catch objException As Exception
            ' The cursor is reset in both Catch and Finally, so it is restored whatever happens.
            mobjGetControlParent.Cursor = Cursors.Default
            MessageBox.Show(objException.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            mobjGetControlParent.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the script search form with the current entries as starting filters. Equity uses the
    ''' symbol and series text boxes. Other markets use the selector's symbol, instrument, option
    ''' type and expiry. The results are routed to ReceiveSelectedScript.
    ''' </summary>
    Private Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Try
            If pintMarketId = MKT_EQUITY_VALUE Then
                ShowScripSearchForm(mobjUtilityScript, pintExchangeId, pintMarketId, mobjSearchedScriptSearchForm, Me, mobjGetControlParent.MdiParent, "ReceiveSelectedScript", txtRLSymbol.Text, "", "", "", txtRLSeries.Text, True)
            Else
                ShowScripSearchForm(mobjUtilityScript, pintExchangeId, pintMarketId, mobjSearchedScriptSearchForm, Me, mobjGetControlParent.MdiParent, "ReceiveSelectedScript", ctlContractSelector.Symbol, ctlContractSelector.InstrumentName, ctlContractSelector.OptionType, ctlContractSelector.ExpiryDate, "", True)
            End If
        Catch objException As Exception
            If Not mobjGetControlParent.Parent Is Nothing Then
                mobjGetControlParent.Parent.Cursor = Cursors.Default
            End If
            MessageBox.Show(objException.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not mobjGetControlParent.Parent Is Nothing Then
                mobjGetControlParent.Parent.Cursor = Cursors.Default
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Only the first script in the collection is used. Market ids at or above MKT_DERIVATIVE_VALUE
    ''' are bound to the contract selector as a Contract. Lower market ids are read as a Security to
    ''' fill the symbol and series.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As ISearchEventArgs)
        Try
            If Not e Is Nothing AndAlso Not e.Script Is Nothing Then
                Dim colScripts As ScriptCollection
                Dim objScript As IScript
                colScripts = e.Script
                If colScripts.Count > 0 Then
                    objScript = colScripts.Item(0)
                    If objScript.MarketId >= MKT_DERIVATIVE_VALUE Then
                        Dim objContractToBind As Contract = objScript
                        ctlContractSelector.SetExchangeMarket(objContractToBind.ExchangeId, objContractToBind.MarketId)
                        ctlContractSelector.InstrumentName = objContractToBind.InstrumentName
                        ctlContractSelector.Symbol = objContractToBind.Symbol
                        ctlContractSelector.ExpiryDate = objContractToBind.DisplayExpiryDate
                        ctlContractSelector.DisplayStrikePrice = objContractToBind.DisplayStrikePrice
                        ctlContractSelector.OptionType = objContractToBind.OptionType
                    Else
                        txtRLSymbol.Text = objScript.Symbol
                        txtRLSeries.Text = CType(objScript, Security).Series
                    End If
                End If
            End If
        Catch objException As Exception
            mobjGetControlParent.Cursor = Cursors.Default
            MessageBox.Show(objException.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs whether binding worked or not. It hides the search form, shows the parent
            ' again, resets the cursor and detaches this handler from SelectionDone.
            If Not sender Is Nothing Then
                sender.Hide()
            End If
            If Not Me.mobjGetControlParent Is Nothing Then
                mobjGetControlParent.Visible = True
            End If
            mobjGetControlParent.Cursor = Cursors.Default
            RemoveHandler mobjSearchedScriptSearchForm.SelectionDone, AddressOf ReceiveSelectedScript
        End Try

    End Sub
    ''' <summary>
    ''' Single selection is forced and earlier results are cleared. The parent stays hidden until
    ''' ReceiveSelectedUser shows it again.
    ''' </summary>
    Private Sub cmdFindUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUser.Click
        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Clear()
        If mblnMDIChild Then
            mobjFrmUserSearch.MdiParent = mobjGetControlParent.MdiParent
        End If
        mobjGetControlParent.Visible = False
        mobjFrmUserSearch.Show()
    End Sub

    ''' <summary>
    ''' Microsoft.VisualBasic.Collection is 1-based, so Item(1) is the first selected user.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        If Not e Is Nothing AndAlso Not e.Users Is Nothing Then
            Dim colUser As Microsoft.VisualBasic.Collection
            Dim objUser As SearchedUser
            colUser = e.Users
            If colUser.Count > 0 Then
                objUser = colUser.Item(1)
                ' Without this flag, setting the login id would fire txtUSLOGINID_TextChanged and
                ' clear the back-office id and user id just filled in.
                mblnFillingFromSearch = True
                txtUSLOGINID.Text = objUser.LoginId
                txtUSBackOfficeId.Text = objUser.BackOfficeId
                txtRLUSID.Text = objUser.Id
                mblnFillingFromSearch = False
            End If
        End If
        If Not sender Is Nothing Then
            sender.Hide()
        End If
        If Not Me.mobjGetControlParent Is Nothing Then
            mobjGetControlParent.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as the user search, but for profiles; the result arrives in
    ''' ReceiveSelectedProfile.
    ''' </summary>
    Private Sub btnProfileSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProfileSearch.Click
        mobjFrmProfileSearch.MultiSelect = False
        mobjFrmProfileSearch.Clear()
        If mblnMDIChild Then
            mobjFrmProfileSearch.MdiParent = mobjGetControlParent.MdiParent
        End If
        mobjGetControlParent.Visible = False
        mobjFrmProfileSearch.Show()
    End Sub

    Private Sub ReceiveSelectedProfile(ByVal sender As Object, ByVal e As ProfileSearchEventArgs)
        If Not e Is Nothing AndAlso Not e.Profiles Is Nothing Then
            Dim colProfile As Microsoft.VisualBasic.Collection
            Dim objProfile As SearchedProfile
            colProfile = e.Profiles
            If colProfile.Count > 0 Then
                ' Item(1) is the first profile. txtUSProfileId receives the profile name and
                ' txtRLPFID receives the profile id.
                objProfile = colProfile.Item(1)
                mblnFillingFromSearch = True
                txtUSProfileId.Text = objProfile.ProfileName
                txtRLPFID.Text = objProfile.ProfileId
                mblnFillingFromSearch = False
            End If
        End If
        If Not sender Is Nothing Then
            sender.Hide()
        End If
        If Not Me.mobjGetControlParent Is Nothing Then
            mobjGetControlParent.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Only the user inputs are toggled. The profile inputs stay enabled, although submit blanks
    ''' both when the box is checked.
    ''' </summary>
    Private Sub chkDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDefault.CheckedChanged
        If chkDefault.Checked Then
            txtUSBackOfficeId.Enabled = False
            txtUSLOGINID.Enabled = False
            btnFindUser.Enabled = False
        Else
            txtUSBackOfficeId.Enabled = True
            txtUSLOGINID.Enabled = True
            btnFindUser.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Turns off symbol, series and contract input for user-group limits, matching the fields that
    ''' submit blanks in that case.
    ''' </summary>
    Private Sub optUserGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUserGroup.CheckedChanged
        If optUserGroup.Checked = True Then
            txtRLSymbol.Enabled = False
            txtRLSeries.Enabled = False
            ctlContractSelector.Enabled = False
        Else
            txtRLSymbol.Enabled = True
            txtRLSeries.Enabled = True
            ctlContractSelector.Enabled = True
        End If

    End Sub

    Private Sub btnClearContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearContract.Click
        ClearContract(ctlContractSelector)
        txtRLInstrumentName.Text = ""
        txtRLExpiryDate.Text = ""
        txtRLStrikePrice.Text = ""
        txtRLOptionType.Text = ""
    End Sub

    ''' <summary>
    ''' A manual edit to either user field means the chosen user no longer applies, so the stored
    ''' user id and the other field are cleared. Nothing is cleared before load completes or while a
    ''' search result is copied in.
    ''' </summary>
    Private Sub txtUSBackOfficeID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUSBackOfficeId.TextChanged
        If Not mblnFillingFromSearch And mblnLoaded Then
            txtRLUSID.Text = ""
            txtUSLOGINID.Text = ""
        End If
    End Sub

    Private Sub txtUSLOGINID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUSLOGINID.TextChanged
        If Not mblnFillingFromSearch And mblnLoaded Then
            txtRLUSID.Text = ""
            txtUSBackOfficeId.Text = ""
        End If
    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Enables or disables all user and profile selection controls together, including their
    ''' labels.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
        txtUSLOGINID.Enabled = pblnEnable
        txtUSBackOfficeId.Enabled = pblnEnable
        btnFindUser.Enabled = pblnEnable
        txtUSProfileId.Enabled = pblnEnable
        btnProfileSearch.Enabled = pblnEnable
        cboUserProfileLevel.Enabled = pblnEnable
        lblLoginId.Enabled = pblnEnable
        lblPFName.Enabled = pblnEnable
        lblUSID.Enabled = pblnEnable
    End Sub

    ''' <summary>
    ''' Clears text boxes, unchecks check boxes, deselects combo and list boxes, and walks into
    ''' group boxes and panels. It matches controls by exact runtime type name, so subclasses of
    ''' these types are skipped. Disabled controls are kept unless pValue is True.
    ''' </summary>
    Private Sub ResetControls(ByRef pobjControls As Control.ControlCollection, Optional ByVal pValue As Boolean = False)
        Dim objControl As Control
        For Each objControl In pobjControls
            If objControl.Enabled Or pValue Then
                If objControl.GetType.ToString = TYPE_TEXT_BOX Then
                    objControl.Text = ""
                End If
                If objControl.GetType.ToString = TYPE_CHECK_BOX Then
                    CType(objControl, CheckBox).Checked = False
                End If
                If objControl.GetType.ToString = TYPE_COMBO_BOX Then
                    CType(objControl, ComboBox).SelectedIndex = -1
                End If
                If objControl.GetType.ToString = TYPE_GROUP_BOX Then
                    ' The recursive call omits pValue, so nested controls are reset only when
                    ' enabled, even when the top-level call forces all.
                    ResetControls(objControl.Controls)
                End If
                If objControl.GetType.ToString = TYPE_LIST_BOX Then
                    CType(objControl, ListBox).ClearSelected()
                End If
                If objControl.GetType.ToString = TYPE_PANEL Then
                    ResetControls(objControl.Controls)
                End If
            End If
        Next
        ' Runs on every call, including the recursive ones, so the contract selector is cleared
        ' once per container visited.
        If Not mobjUtilityScript Is Nothing Then
            ClearContract(ctlContractSelector)
        End If
    End Sub

    ''' <summary>
    ''' Maps a numeric level to combo text: 1 gives USER and 2 gives PROFILE. Other numbers leave
    ''' the text unchanged, and non-numeric input makes CDbl throw.
    ''' </summary>
    Private Shared Sub SetUserProfile(ByRef pcboLevel As ComboBox, ByVal pLevel As String)
        If CDbl(pLevel) = 1 Then
            pcboLevel.Text = "USER"
        ElseIf CDbl(pLevel) = 2 Then
            pcboLevel.Text = "PROFILE"
        End If
    End Sub

    ''' <summary>
    ''' The reverse of SetUserProfile: USER gives "1", PROFILE gives "2", and any other text gives
    ''' an empty string.
    ''' </summary>
    Private Shared Function getUserProfile(ByRef pcboLevel As ComboBox) As String
        Dim lstrProfileUser As String = ""
        If pcboLevel.Text = "USER" Then
            lstrProfileUser = CStr(1)
        ElseIf pcboLevel.Text = "PROFILE" Then
            lstrProfileUser = CStr(2)
        End If
        Return lstrProfileUser
    End Function

    ''' <summary>
    ''' The item order matters, because btnSubmit_Click treats index 0 as the user level.
    ''' </summary>
    Private Shared Sub FillUserProfileLevel(ByRef pcboLevel As ComboBox)
        pcboLevel.Items.Clear()
        pcboLevel.Items.Add("USER")
        pcboLevel.Items.Add("PROFILE")
    End Sub

    ''' <summary>
    ''' Does nothing when mobjUtilityEMS is Nothing. Otherwise it fills the exchange, segment and
    ''' market combos. It then builds the category list, keeping a category only if at least one of
    ''' its exchanges is valid.
    ''' </summary>
    Private Sub InitializeEMS()
        If Not mobjUtilityEMS Is Nothing Then
            mobjUtilityEMS.FillExchangeCombo(cboRLExchange, False)
            mobjUtilityEMS.FillSegmentCombo(cboRLSegment, True)
            mobjUtilityEMS.FillMarketCombo(cboRLMarket, True)

            cboRLCategory.Items.Clear()
            cboRLCategory.Items.Add(CTGRY_SECURITIES)
            cboRLCategory.Items.Add(CTGRY_COMMODITIES)
            ' Sorting is turned off so the categories stay in the order they were added.
            cboRLCategory.Sorted = False

            ' Securities is removed only when all three exchanges checked here are invalid. The
            ' same rule removes commodities on the next check.
            If Not mobjUtilityEMS.IsValidExchange(EX_BSE_VALUE) AndAlso Not mobjUtilityEMS.IsValidExchange(EX_NORVEVO_VALUE) AndAlso Not mobjUtilityEMS.IsValidExchange(mobjUtilityEMS.GetExchangeId(EX_USE)) Then
                cboRLCategory.Items.Remove(CTGRY_SECURITIES)
            End If

            If Not mobjUtilityEMS.IsValidExchange(EX_MCX_VALUE) AndAlso Not mobjUtilityEMS.IsValidExchange(EX_NCDEX_VALUE) AndAlso Not mobjUtilityEMS.IsValidExchange(EX_NMCE_VALUE) Then
                cboRLCategory.Items.Remove(CTGRY_COMMODITIES)
            End If

            FillOrderType(cboRLExchange, cboRLMarket, cboRLSegment, lbxRLOrderType)

            ' Limits the maximum order quantity box to numeric key presses, then maps the
            ' special-key handling across all controls on the form.
            AddHandler txtRLMaxOrderQuantity.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
            UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
        End If
    End Sub

#End Region

End Class
