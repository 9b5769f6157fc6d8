' Validates and saves a trading-rights record for either a user or a profile, and loads an
' existing record for editing. CheckMode prepares the controls: a zero mlngId starts a blank
' record from MakeDataString, otherwise GetData fetches the record from the server into
' mobjRecordHelper, whose values are then pushed into the controls. The user and profile search
' forms return their selection through SelectionFinished handlers that are attached on each button
' click and detached once a selection arrives. On save, btnSave_Click checks the inputs,
' normalises contract fields by market and segment, copies control values into mobjRecordHelper,
' posts its name and value rows to the add or edit servlet, and then acts on the pipe-separated
' reply.
Imports GUI
Imports RecordSplitter
Imports Search
Imports Constants
Imports InheritedList
Imports SearchControl
Imports ExpiryDateControl
Imports LoginBackOfficeIdControl
Imports DataForStocks
Imports Utilities
Imports MagicLibrary
Imports ContractSelector

Partial Public Class TradingRights
    Inherits cmpUserControl

#Region "Variables and Constants"

    ' following two variables to handle record

#End Region

    'User Interface to add the desired Trading Rights for User Groups

#Region "Public Functions"

    '** Function Name: CheckValidCombination
    '** Arguments: 
    '       None
    '** Purpose: to check whether the combination is available in the array for the 
    '   respective field
    '** Returns: Boolean
    '        True - if Valid combination
    '        False - if invalid combination
    '*************************************************************************
    Private Function CheckValidCombination() As Boolean
        ' Builds a twelve-character Y/N signature, one character per field in a fixed order, and
        ' accepts the screen only if the signature exactly equals an entry of arrValidCombination.
        ' For example, suppose only login and user id are filled, category, exchange and market
        ' are selected, the segment is futures, and instrument, symbol and expiry are set, with no
        ' series, strike or option type on some other exchange. The string is then YYYYYNYYNYNN.
        Dim builder As New System.Text.StringBuilder
        Dim i As Integer

        ' A failed ChkSegment rejects the combination before any signature is built.
        If Not ChkSegment() Then
            Return False
        End If
        ' The first character is N only when user id, login id, back office id, profile name and
        ' profile id are all filled; any gap among them gives Y.
        If ((txtTRGUSID.Text.Trim.Length <> 0) And (txtUSLOGINID.Text.Trim.Length <> 0)) Then
            If ((txtUSBackOfficeId.Text.Trim.Length <> 0) And (txtUSProfileId.Text.Trim.Length <> 0 And txtTRGPFID.Text.Trim.Length <> 0)) Then
                builder.Append("N")
            Else
                builder.Append("Y")
            End If
        Else
            builder.Append("Y")
        End If
        ' SelectedIndex 0 counts as no choice for category, exchange and market alike.
        If (cboTRGCategory.SelectedIndex > 0) Then
            builder.Append("Y")
        Else
            builder.Append("N")
        End If
        If (cboTRGExchange.SelectedIndex > 0) Then
            builder.Append("Y")
        Else
            builder.Append("N")
        End If
        If (cboTRGMarket.SelectedIndex > 0) Then
            builder.Append("Y")
        Else
            builder.Append("N")
        End If
        ' Futures, options, commodity futures, commodity options and commodity cash segments give
        ' Y; any other segment text gives N.
        If (cboTRGSegment.Text.Trim.ToUpper = General.SGT_FUTURES.ToUpper) Or (cboTRGSegment.Text.Trim.ToUpper = General.SGT_OPTIONS.ToUpper) Then
            builder.Append("Y")
        ElseIf (cboTRGSegment.Text.Trim.ToUpper = General.SGT_COMM_FUTURES.ToUpper) Or (cboTRGSegment.Text.Trim.ToUpper = General.SGT_COMM_OPTIONS.ToUpper) Then
            builder.Append("Y")
        ElseIf (cboTRGSegment.Text.Trim.ToUpper = General.SGT_COMM_CASH.ToUpper) Then
            builder.Append("Y")
        Else
            builder.Append("N")
        End If
        ' The sixth position is N whatever is on screen, so only arrValidCombination entries with
        ' N there can ever match.
        builder.Append("N")
        If (ctlContractSelector.InstrumentName.Trim.Length > 0) Then
            builder.Append("Y")
        Else
            builder.Append("N")
        End If
        ' A symbol counts whether it comes from the contract selector or was typed into
        ' txtTRGSymbol.
        If (ctlContractSelector.Symbol.Trim.Length > 0) Or (txtTRGSymbol.Text.Trim.Length > 0) Then
            builder.Append("Y")
        Else
            builder.Append("N")
        End If
        If (txtTRGSeries.Text.Trim.Length > 0) Then
            builder.Append("Y")
        Else
            builder.Append("N")
        End If
        If ctlContractSelector.ExpiryDate.Trim.Length > 0 Then
            builder.Append("Y")
        Else
            builder.Append("N")
        End If
        If ctlContractSelector.DisplayStrikePrice.Trim.Length > 0 Then
            builder.Append("Y")
        Else
            builder.Append("N")
        End If
        ' On the NMCE, MCX and GBOT exchanges the last position is Y regardless of option type;
        ' elsewhere it shows whether the contract selector has an option type.
        If (cboTRGExchange.Text.ToUpper = General.EX_NMCE.ToUpper) Or (cboTRGExchange.Text.ToUpper = General.EX_MCX_VALUE.ToUpper) Then
            builder.Append("Y")
        ElseIf (cboTRGExchange.Text.ToUpper = General.EX_GBOT_VALUE.ToUpper) Then
            builder.Append("Y")
        Else
            If ctlContractSelector.OptionType.Trim.Length > 0 Then
                builder.Append("Y")
            Else
                builder.Append("N")
            End If
        End If
        ' The comparison is exact and case-sensitive, and an empty arrValidCombination makes every
        ' combination invalid.
        For i = 0 To arrValidCombination.Length - 1
            If builder.ToString() = arrValidCombination(i).ToString() Then
                Return True
            End If
        Next i
        Return False
    End Function

    ''' <summary>
    ''' Folds the checked check boxes among the given controls into a bit mask, with each box's Tag
    ''' as its bit number. Only direct children whose runtime type name equals
    ''' General.TYPE_CHECK_BOX are examined. For example, checked boxes tagged 0 and 2 give 1 + 4 =
    ''' 5.
    ''' </summary>
    Private Shared Function GetPermissionFromControls(ByRef pobjControls As Control.ControlCollection) As Integer
        Dim objControl As Control
        Dim intPermission As Integer = 0

        For Each objControl In pobjControls
            If objControl.[GetType]().ToString() = General.TYPE_CHECK_BOX Then
                If CType(objControl, CheckBox).Checked Then
                    ' 2 ^ Tag relies on implicit conversion of the Tag, so each tag must be
                    ' numeric; two boxes sharing a tag add the same power twice.
                    intPermission += 2 ^ objControl.Tag
                End If
            End If
        Next
        If intPermission = 0 Then
            Return 0
        End If
        Return intPermission
    End Function

    ''' <summary>
    ''' Inverse of GetPermissionFromControls. It first clears every check box so nothing from an
    ''' earlier mask survives, then checks each box whose Tag bit is set in pintPermission. A mask
    ''' of 5 checks the boxes tagged 0 and 2.
    ''' </summary>
    Private Shared Sub SetPermissionsControls(ByRef pobjControls As Control.ControlCollection, ByVal pintPermission As Integer)
        Dim objControl As Control
        For Each objControl In pobjControls
            If objControl.[GetType]().ToString() = General.TYPE_CHECK_BOX Then
                CType(objControl, CheckBox).Checked = False
            End If
        Next

        ' check all children which have Permission
        For Each objControl In pobjControls
            If objControl.[GetType]().ToString() = General.TYPE_CHECK_BOX Then
                ' The And yields a nonzero value when the bit is set, which VB treats as True.
                If (pintPermission And CLng(Math.Pow(2, CInt(objControl.Tag)))) Then
                    CType(objControl, CheckBox).Checked = True
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Handler for the user search form's SelectionFinished event; it copies back office id, login
    ''' id and user id of the returned user into the text boxes.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As System.Object, ByVal e As UserSearchEventArgs)
        If Not (e Is Nothing) AndAlso Not (e.Users Is Nothing) Then
            Dim sUser As SearchedUser
            If e.Users.Count > 0 Then
                ' The selection is read from index 1 of the Users collection; with MultiSelect
                ' off, only one user is expected.
                sUser = CType(e.Users.Item(1), SearchedUser)

                ' mblnFillingFromSearch is True only for the three assignments below, so code
                ' reading it during those text changes can tell they came from the search.
                mblnFillingFromSearch = True

                txtUSBackOfficeId.Text = sUser.BackOfficeId
                txtUSLOGINID.Text = sUser.LoginId
                txtTRGUSID.Text = sUser.Id

                mblnFillingFromSearch = False

            End If
        End If
        ' The search form is hidden and the parent shown even when the event carries no users, so
        ' the screen always comes back.
        If Not (sender Is Nothing) Then sender.Hide() 'this is to close, the form that should have raised this event
        If Not mobjGetControlParent Is Nothing Then mobjGetControlParent.Visible = True
        ' btnFindUser_Click attaches this handler on every click, so detaching here keeps a later
        ' selection from running this method once per earlier click.
        RemoveHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
    End Sub

#End Region

#Region " Event Handlers "

    '******************************************************************************
    '' Function Name    : btnFindUser_Click
    '' Arguments        : Sender,EventArgs
    '' Return Value     : None
    '' Description      : Makes the Search Screens on
    '*******************************************************************************
    Private Sub btnFindUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUser.Click

        ' The handler is attached before Show so no selection is missed; ReceiveSelectedUser
        ' detaches it again.
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser

        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Clear()
        ' In MDI mode the search form joins the same MDI parent as the form hosting this control.
        If mblnMDIChild Then
            mobjFrmUserSearch.MdiParent = mobjGetControlParent.MdiParent
        End If
        mobjFrmUserSearch.Show()
    End Sub

    '******************************************************************************
    '' Function Name    : btnProfileSearch_Click
    '' Arguments        : Sender,EventArgs
    '' Return Value     : None
    '' Description      : Makes the Search Screens on
    '*******************************************************************************
    Private Sub btnProfileSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProfileSearch.Click

        AddHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile
        mobjFrmProfileSearch.MultiSelect = False
        mobjFrmProfileSearch.Clear()
        If mblnMDIChild Then
            mobjFrmProfileSearch.MdiParent = mobjGetControlParent.MdiParent
        End If
        ' The hosting form stays hidden while the profile search is open; ReceiveSelectedProfile
        ' makes it visible again.
        mobjGetControlParent.Visible = False
        mobjFrmProfileSearch.Show()
    End Sub

    '******************************************************************************
    '' Function Name    : ReceiveSelectedProfile
    '' Arguments        : Sender,ProfileSearchEventArgs
    '' Return Value     : None
    '' Description      : Receives the data from the search screen
    '*******************************************************************************
    Private Sub ReceiveSelectedProfile(ByVal sender As System.Object, ByVal e As ProfileSearchEventArgs)
        ' Profile id goes into txtTRGPFID and profile name into txtUSProfileId, taken from the
        ' item at index 1, with mblnFillingFromSearch wrapping the assignments as in
        ' ReceiveSelectedUser.
        If Not (e Is Nothing) AndAlso Not (e.Profiles Is Nothing) Then

            Dim sProfile As SearchedProfile
            If e.Profiles.Count > 0 Then
                sProfile = CType(e.Profiles.Item(1), SearchedProfile)

                mblnFillingFromSearch = True

                txtTRGPFID.Text = sProfile.ProfileId
                txtUSProfileId.Text = sProfile.ProfileName

                mblnFillingFromSearch = False

            End If
        End If

        If Not (sender Is Nothing) Then sender.Hide() 'this is to close, the form that should have raised this event
        If Not mobjGetControlParent Is Nothing Then mobjGetControlParent.Visible = True
        ' Detached for the same reason as in ReceiveSelectedUser, since btnProfileSearch_Click
        ' attaches it on every click.
        RemoveHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile
    End Sub

#End Region

#Region " CheckMode "
    Public Sub CheckMode()
        ' mblnLoading stays True until the end, so control changes made while filling are marked
        ' as programmatic.
        mblnLoading = True

        ctlContractSelector.BackColor = Me.BackColor
        ResetControls(Me.Controls)

        txtTRGType.Text = "1"
        txtTRGUserLevel.Text = "1"

        ' A zero mlngId means a new record. The record helper is built from the data string of
        ' MakeDataString, and contract selection stays disabled.
        If mlngId = 0 Then
            ' this is fresh data accept
            ' constructing the record helper by passing it a datastring. 
            mobjRecordHelper = New RecordHelper(MakeDataString)
            'unit controls when adding new record.
            ctlContractSelector.Enabled = False
            pnlSymbolSeries.Enabled = False
            btnClearContract.Enabled = False
            btnFindSymbol.Enabled = False
            btnFindContract.Enabled = False

            'Disable controls before adding
            EnableDisableControls(False)

            ' When opened for a profile, its id and name are preset, and the level combo is set to
            ' 2 if profile level is visible. Otherwise, the list screen's login and back office id
            ' preset user level 1.
            If Not mstrProfileId Is Nothing Then
                txtTRGPFID.Text = mstrProfileId

                If mblnProfileVisible Then
                    SetUserProfile(cboUserLevel, "2")
                End If

                If Not mstrProfileName Is Nothing Then
                    txtUSProfileId.Text = mstrProfileName
                End If

            Else
                If Not (mobjListTradingRights Is Nothing) Then
                    If (Not (mobjListTradingRights.LoginId Is Nothing)) And (Not (mobjListTradingRights.BackOfficeId Is Nothing)) Then
                        SetUserProfile(cboUserLevel, "1")
                        txtUSLOGINID.Text = mobjListTradingRights.LoginId
                        txtUSBackOfficeId.Text = mobjListTradingRights.BackOfficeId
                    End If
                End If
            End If

            ' When called from another form with profile level hidden, the level is fixed at 1 and
            ' the combo is locked.
            If Not mobjCallingForm Is Nothing Then
                If mblnProfileVisible Then
                    cboUserLevel.Enabled = True
                Else
                    SetUserProfile(cboUserLevel, "1")
                    cboUserLevel.Enabled = False
                End If
            End If

        Else
            ' record already exists
            GetData(mlngId)

            ' mobjRecordHelper is Nothing if GetData failed, and then no control is filled.
            If Not mobjRecordHelper Is Nothing Then
                ' The segment is read from the first data row before the controls are filled; a
                ' segment of 1 or empty keeps the contract selector and its buttons disabled.
                Dim intSeg As String = mobjRecordHelper.getFieldByName(General.ROW_DATA_START, Constants.TradingRights.f_Segment)
                FillConrolsWithValues()

                FillintoUserControl()

                If intSeg = "1" Or intSeg = "" Then
                    ctlContractSelector.Enabled = False
                    btnClearContract.Enabled = False
                    btnFindContract.Enabled = False

                End If

                ' Level 2 is chosen for a record with a profile name but no login or back office
                ' id. Level 1 is chosen when both login and back office id are present. Mixed
                ' cases leave the combo as reset.
                If txtUSProfileId.Text <> "" And txtUSLOGINID.Text = "" And txtUSBackOfficeId.Text = "" Then
                    If mblnProfileVisible Then
                        SetUserProfile(cboUserLevel, "2")
                    End If
                ElseIf txtUSLOGINID.Text <> "" And txtUSBackOfficeId.Text <> "" Then
                    SetUserProfile(cboUserLevel, "1")
                End If
            End If
            EnableDisableControls(False)

        End If

        mblnLoading = False
    End Sub

#End Region

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Both ids are strings that are compared below against numeric constants through VB's
        ' implicit conversion.
        Dim strMarket As String = mobjUtilityEMS.GetMarketId(cboTRGMarket)
        Dim strSegment As String = mobjUtilityEMS.GetSegmentId(cboTRGSegment)
        Dim strResponse As String
        Dim strRecords() As String
        Dim strcolValues() As String
        Dim strResponseArray() As String

        'Validation checks for the Trading Rights

        If txtUSLOGINID.Text.Trim() = "" Then
            MessageBox.Show("Please enter login id.", "Trading Rights", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        'check whether 'ALL' , 'UNDEFINED' is entered for 'Category' and 'Exchange'.

        If (cboTRGCategory.Text.Trim = "" Or cboTRGCategory.Text.Trim = "ALL") Then
            ' Checks run in order and stop at the first failure. After login id, category and then
            ' exchange must each be neither blank nor the literal ALL, and focus moves to the
            ' offending combo.
            MessageBox.Show("Category value can not be blank or All for Trading Rights", "Trading Rights", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cboTRGCategory.Focus()
            Exit Sub
        End If

        If (cboTRGExchange.Text.Trim = "" Or cboTRGExchange.Text.Trim = "ALL") Then
            MessageBox.Show("Exchange value can not be blank or All for Trading Rights", "Trading Rights", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cboTRGExchange.Focus()
            Exit Sub
        End If

        ' With a market above equity and a symbol chosen, a segment of 0 stops the save.
        If strMarket > Constants.General.MKT_EQUITY_VALUE AndAlso ctlContractSelector.Symbol.Trim.Length > 0 AndAlso strSegment = 0 Then
            MessageBox.Show("Please specify a segment .", "Trading Rights", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else

            'set the rest of the values as NULL depending on segment and market
            If strSegment > Constants.General.SGT_EQUITY_VALUE OrElse strMarket > Constants.General.MKT_EQUITY_VALUE Then

                ' For a segment or market above equity, contract fields are cleared and rebuilt
                ' from the contract selector. With no instrument and expiry picked, options store
                ' expiry 0 and futures store strike -1. Otherwise the expiry is converted through
                ' GetLongExpiryDateForScript using the exchange and market ids.
                txtTRGExpiryDate.Text = ""
                txtTRGInstrumentName.Text = ""
                txtTRGStrikePrice.Text = ""
                txtTRGOptionType.Text = ""

                If ctlContractSelector.InstrumentName = "" AndAlso ctlContractSelector.ExpiryDate = "" Then
                    If strSegment = Constants.General.SGT_OPTIONS_VALUE Then
                        txtTRGExpiryDate.Text = "0"
                    ElseIf strSegment = Constants.General.SGT_FUTURES_VALUE Then
                        txtTRGStrikePrice.Text = "-1"
                    End If

                Else
                    txtTRGExpiryDate.Text = mobjUtilityScript.GetLongExpiryDateForScript(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text), ctlContractSelector.ExpiryDate, mobjUtilityEMS.GetMarketId(cboTRGMarket.Text))
                    txtTRGInstrumentName.Text = ctlContractSelector.InstrumentName

                    ' A selector strike of -1 is saved as an empty strike.
                    If ctlContractSelector.ActualStrikePrice = "-1" Then
                        txtTRGStrikePrice.Text = ""
                    Else
                        txtTRGStrikePrice.Text = ctlContractSelector.ActualStrikePrice
                    End If
                    txtTRGOptionType.Text = ctlContractSelector.OptionType
                End If

                ' On this path series is emptied and symbol is replaced by the selector's symbol.
                txtTRGSymbol.Text = ""
                txtTRGSeries.Text = ""

                txtTRGSymbol.Text = ctlContractSelector.Symbol
            ElseIf strSegment = Constants.General.SGT_EQUITY_VALUE OrElse strMarket = Constants.General.MKT_EQUITY_VALUE Then
                ' For equity, all contract fields are cleared while symbol and series stay as
                ' typed.
                txtTRGInstrumentName.Text = ""
                txtTRGExpiryDate.Text = ""
                txtTRGStrikePrice.Text = ""
                txtTRGOptionType.Text = ""

            End If

            ' A blank or ALL market is replaced by the market that GetMarketIDBasedOnSegmentId
            ' derives from the segment id.
            If cboTRGMarket.Text.Trim.Length = 0 OrElse cboTRGMarket.Text.Trim = "ALL" Then
                cboTRGMarket.Text = mobjUtilityEMS.GetMarketString(mobjUtilityEMS.GetMarketIDBasedOnSegmentId(strSegment))
            End If

            ' this is to resolve a bug
            If strSegment <> -1 Then
                ' Unless the segment id is -1, the segment text is rewritten from its id so it
                ' matches the value being saved.
                cboTRGSegment.Text = mobjUtilityEMS.GetSegmentString(strSegment)
            End If

            ' fill the value objects by calling a sub fillingcomputervalues
            If mobjRecordHelper Is Nothing Then
                ' The helper is Nothing after a declined modify prompt or a failed GetData, so a
                ' fresh one is built before filling.
                mobjRecordHelper = New RecordHelper(MakeDataString)
            End If

            ' Control values must be copied into the helper before its rows are read; otherwise
            ' the servlet would receive stale data.
            FillValuesFromControls()

            'Get the data into the arrays
            strRecords = mobjRecordHelper.getRecord(General.ROW_COLUMN_NAME)
            ' Row ROW_COLUMN_NAME holds field names and ROW_DATA_START the values; the two are
            ' sent as parallel arrays.
            strcolValues = mobjRecordHelper.getRecord(General.ROW_DATA_START)

            ' ReDim Preserve with upper bound Length + 2 grows each array by three trailing
            ' Nothing elements, keeping names and values the same length.
            ReDim Preserve strRecords(strRecords.Length + 2)
            ReDim Preserve strcolValues(strcolValues.Length + 2)

            Try
                'Perform the save operation
                If mlngId = 0 Then
                    ' mlngId selects the add servlet for a new record and the edit servlet
                    ' otherwise. A thrown exception is shown, and the save stops with the controls
                    ' unchanged.
                    strResponse = mobjGetDataFromServer.GetDataFromServer(Constants.TradingRights.SERVLET_NAME_ADD_TRADING_RIGHT, strRecords, strcolValues, False, Nothing)
                Else
                    strResponse = mobjGetDataFromServer.GetDataFromServer(Constants.TradingRights.SERVLET_NAME_EDIT_TRADING_RIGHT, strRecords, strcolValues, False, Nothing)
                End If

            Catch ex As System.Exception
                MessageBox.Show(ex.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            'Process the reponse
            strResponseArray = strResponse.Split(CType("|", Char))

            ' The reply is split on |. Element 0 is the status flag, element 1 the message, and an
            ' optional element 2 the id of an existing record offered for modification.
            If strResponseArray(0) <> General.SUCCESS_FLAG Then
                MessageBox.Show(strResponseArray(1).ToString(), mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                If strResponseArray.Length >= 3 Then
                    If strResponseArray(2).ToUpper() <> "NULL" And strResponseArray(2).ToUpper() <> "" Then
                        ' A positive id replaces mlngId. Yes reloads that record in edit mode, so
                        ' a later save goes to the edit servlet. No resets the screen, drops the
                        ' helper and returns to add mode with mlngId 0.
                        mlngId = CType(strResponseArray(2).ToString(), Long)
                        If mlngId > 0 Then
                            Dim btnClicked As DialogResult = MessageBox.Show("Do You Want to Modify the Existing Record" & vbCrLf & _
                                                                                " 'Yes' will fetch the existing record to be modified ", mobjGetControlParent.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            If btnClicked = Windows.Forms.DialogResult.Yes Then
                                mblnLoading = True
                                ResetControls(Me.Controls)
                                GetData(mlngId)

                                If Not mobjRecordHelper Is Nothing Then

                                    FillConrolsWithValues()

                                    FillintoUserControl()

                                End If

                                If txtUSProfileId.Text <> "" And txtUSLOGINID.Text = "" And txtUSBackOfficeId.Text = "" Then
                                    If mblnProfileVisible Then
                                        SetUserProfile(cboUserLevel, "2")
                                    End If
                                ElseIf txtUSLOGINID.Text <> "" And txtUSBackOfficeId.Text <> "" Then
                                    If mblnProfileVisible Then
                                        SetUserProfile(cboUserLevel, "1")
                                    End If
                                End If
                                mblnLoading = False

                            Else
                                ResetControls(Me.Controls)
                                mobjRecordHelper = Nothing
                                mlngId = 0
                                If Not (mobjListTradingRights Is Nothing) Then
                                    mobjListTradingRights.ShowTradingRights = False
                                End If
                            End If
                        End If
                    End If
                End If
            Else

                ' On success the form is cleared. If it was opened from another form, the host
                ' closes, the caller reappears and the list is flagged to refresh. Otherwise the
                ' list sets ShowTradingRights to False and reloads its data.
                MessageBox.Show(strResponseArray(1).ToString(), mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ResetControls(Me.Controls)

                If Not mobjCallingForm Is Nothing Then
                    mobjGetControlParent.Close()
                    mobjCallingForm.Visible = True
                    If Not (mobjListTradingRights Is Nothing) Then
                        mobjListTradingRights.DoRefresh = True
                    End If
                Else
                    If Not (mobjListTradingRights Is Nothing) Then
                        mobjListTradingRights.ShowTradingRights = False
                        mobjListTradingRights.GetData()
                    End If
                End If
            End If
        End If

    End Sub

#Region " Private/Protected Methods "

    Private Sub GetData(ByVal pintTRGId As Integer)
        ' Requests one record by id from the pre-edit servlet, with only slot 0 of the four-slot
        ' arrays filled. On failure the helper is set to Nothing so callers skip filling controls;
        ' otherwise the raw reply becomes the new helper.
        Dim strRecords(3) As String
        Dim strValues(3) As String
        Dim strResponse As String
        strRecords(0) = Constants.TradingRights.f_Id
        strValues(0) = pintTRGId

        Try
            strResponse = mobjGetDataFromServer.GetDataFromServer(Constants.TradingRights.SERVLET_NAME_PRE_EDIT_TRADING_RIGHT, strRecords, strValues, False, Nothing)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            mobjRecordHelper = Nothing
            Exit Sub
        End Try

        mobjRecordHelper = New RecordHelper(strResponse)
    End Sub

#End Region

End Class
