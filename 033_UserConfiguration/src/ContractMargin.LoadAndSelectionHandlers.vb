' Drives a settings user control for contract margins. Exchange and market combos decide how an
' instrument is picked: equity uses the symbol/series panel, while derivative, commodity and
' currency markets use the contract selector. Both routes open the shared scrip search form.
' Identity fields are tied together: login id and back-office id clear each other unless the
' mblnFillingFromSearch or mblnLoading flags mark a programmatic fill. The USER/PROFILE level
' combo decides which identity controls are usable. Load obtains the utility instances before
' InitializeEMS runs, because that method fills nothing while mobjUtilityEMS is Nothing.
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Utilities.UtilityKeyEvents
Imports Constants
Partial Public Class ContractMargin

    Inherits GUI.cmpUserControl

#Region " Variable Declaration "

#End Region

#Region " Windows Form Designer generated code "

#End Region


    ''' <summary>
    ''' Ids are resolved from the combo text, and zero counts as no selection. Equity is refused
    ''' here because equity goes through btnSelectSecurity instead. For example, a resolved exchange
    ''' id of 0 shows the message and no search opens. The cursor is reset in both Catch and
    ''' Finally.
    ''' </summary>
    Private Sub btnSelectContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectContract.Click
        Try
            Dim mintExchangeId As Integer = CInt(mobjUtilityEMS.GetExchangeId(cboCMEXID.Text))
            Dim mintMarketId As Integer = CInt(mobjUtilityEMS.GetMarketId(cboCMMarketId.Text))
            If mintExchangeId = 0 Or mintMarketId = 0 Or mintMarketId = General.MKT_EQUITY_VALUE Then
                MessageBox.Show(" Please select proper exchange market combination .")
            Else
                Me.ScriptSearch(mintExchangeId, mintMarketId)
            End If
        Catch ex As Exception
            mobjGetControlParent.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            mobjGetControlParent.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Equity passes the symbol and series textboxes with empty instrument, option type and expiry.
    ''' Every other market passes the contract selector's symbol, instrument, option type and expiry
    ''' with an empty series. Both calls hand over Me and the member name ReceiveSelectedScript.
    ''' </summary>
    Private Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Try
            If pintMarketId = General.MKT_EQUITY_VALUE Then
                ShowScripSearchForm(mobjUtilityScript, pintExchangeId, pintMarketId, mobjSearchedScriptSearchForm, Me, mobjGetControlParent.MdiParent, "ReceiveSelectedScript", txtCMSymbol.Text, "", "", "", txtCMSeries.Text, True)
            Else
                ShowScripSearchForm(mobjUtilityScript, pintExchangeId, pintMarketId, mobjSearchedScriptSearchForm, Me, mobjGetControlParent.MdiParent, "ReceiveSelectedScript", Me.ctlContractSelector.Symbol, Me.ctlContractSelector.InstrumentName, Me.ctlContractSelector.OptionType, Me.ctlContractSelector.ExpiryDate, "", True)
            End If
        Catch ex As Exception
            ' Here the cursor is reset on the parent's parent, and only when it exists.
            ' btnSelectContract_Click resets the parent control itself.
            If mobjGetControlParent.Parent IsNot Nothing Then mobjGetControlParent.Parent.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If mobjGetControlParent.Parent IsNot Nothing Then mobjGetControlParent.Parent.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Ignores the exchange and market combos and always searches the EX_BSE_VALUE exchange in the
    ''' equity market.
    ''' </summary>
    Private Sub btnFindSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectSecurity.Click
        Me.ScriptSearch(CInt(General.EX_BSE_VALUE), CInt(General.MKT_EQUITY_VALUE))
    End Sub

    ''' <summary>
    ''' Besides the selector, the four display textboxes for instrument, expiry, strike and option
    ''' type are emptied so no stale contract details remain.
    ''' </summary>
    Private Sub btnClearContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearContract.Click
        ClearContract(Me.ctlContractSelector)
        Me.txtCMInstrumentName.Text = ""
        Me.txtCMExpiryDate.Text = ""
        Me.txtCMStrikePrice.Text = ""
        Me.txtCMOptionType.Text = ""
    End Sub

    ''' <summary>
    ''' A hand edit of the back-office id clears the login id and txtCMUSID, so an old pairing of
    ''' identifiers is not kept. The flags skip this during programmatic fills, where setting one
    ''' field would otherwise wipe the other.
    ''' </summary>
    Private Sub txtUSBackOfficeId_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUSBackOfficeId.TextChanged
        If Me.mblnFillingFromSearch = False And Me.mblnLoading = False Then
            Me.txtUSLOGINID.Text = ""
            Me.txtCMUSID.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the back-office handler: a hand edit of the login id clears the back-office id and
    ''' txtCMUSID.
    ''' </summary>
    Private Sub txtUSLOGINID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUSLOGINID.TextChanged
        If Me.mblnFillingFromSearch = False And Me.mblnLoading = False Then
            Me.txtUSBackOfficeId.Text = ""
            Me.txtCMUSID.Text = ""
        End If
    End Sub

#Region "ProfileSetup"

    ''' <summary>
    ''' Switches every user and profile identity control together. The level combo handler then
    ''' turns off the half that does not apply.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
        Me.txtUSLOGINID.Enabled = pblnEnable
        Me.txtUSBackOfficeId.Enabled = pblnEnable
        Me.btnFindUserId.Enabled = pblnEnable
        Me.txtUSProfileId.Enabled = pblnEnable
        Me.btnProfileSearch.Enabled = pblnEnable
        Me.cboUserProfilelevel.Enabled = pblnEnable
        Me.lblCMUSID.Enabled = pblnEnable
        Me.lblPFName.Enabled = pblnEnable
        Me.lblCMLoginId.Enabled = pblnEnable
    End Sub

    ''' <summary>
    ''' A level of 1 shows USER and 2 shows PROFILE. Any other number leaves the text unchanged, and
    ''' a non-numeric string makes CDbl throw.
    ''' </summary>
    Private Shared Sub SetUserProfile(ByRef pcboLevel As ComboBox, ByVal pLevel As String)

        If CDbl(pLevel) = 1 Then
            pcboLevel.Text = "USER"
        ElseIf CDbl(pLevel) = 2 Then
            pcboLevel.Text = "PROFILE"
        End If

    End Sub

    ''' <summary>
    ''' Inverse of SetUserProfile: the integers 1 and 2 are converted to the strings "1" and "2".
    ''' Any other combo text returns an empty string.
    ''' </summary>
    Private Shared Function getUserProfile(ByRef pcboLevel As ComboBox) As String
        Dim lstrUserProfileLevel As String = ""

        If pcboLevel.Text = "USER" Then
            lstrUserProfileLevel = 1
        ElseIf pcboLevel.Text = "PROFILE" Then
            lstrUserProfileLevel = 2
        End If

        Return lstrUserProfileLevel

    End Function


    ''' <summary>
    ''' USER is added first, so it sits at index 0 and PROFILE at index 1.
    ''' </summary>
    Private Shared Sub FillUserProfileLevel(ByRef pcboLevel As ComboBox)

        pcboLevel.Items.Clear()
        pcboLevel.Items.Add("USER")
        pcboLevel.Items.Add("PROFILE")

    End Sub

#End Region

    ''' <summary>
    ''' FillOrderType receives the exchange, market and segment combos only after all three are
    ''' filled. The four margin-type combos share one list. Special key mapping runs last, over the
    ''' populated controls.
    ''' </summary>
    Private Sub InitializeEMS()
        ' Check mobjUtilityEMS Ref isNot to Nothing. 
        ' If it is NOT then only Populate Controls
        If Not mobjUtilityEMS Is Nothing Then
            mobjUtilityEMS.FillExchangeCombo(Me.cboCMEXID, True)
            mobjUtilityEMS.FillMarketCombo(Me.cboCMMarketId, True)

            mobjUtilityEMS.FillSegmentCombo(Me.cboCMSegmentId, True)

            FillOrderType(Me.cboCMEXID, Me.cboCMMarketId, Me.cboCMSegmentId, Me.lbxCMOrderType)

            FillMarginType(Me.cboCMMarginType)
            FillMarginType(Me.cboCMSpecialMarginType)
            FillMarginType(Me.cboCMLienMarginType)
            FillMarginType(Me.cboCMFIELD3)

            MapSpecialKeyPressEvent(Me.Controls)
        End If

    End Sub


    ''' <summary>
    ''' Acts only in add mode with a calling form. Picking the index that is already selected exits
    ''' early, so typed ids are not wiped. Otherwise all three id boxes are cleared; those
    ''' TextChanged handlers also clear fields, which is harmless here. For example, switching USER
    ''' to PROFILE enables the profile id and its search, and disables the login, back-office and
    ''' user search controls.
    ''' </summary>
    Private Sub cboUserProfilelevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserProfilelevel.SelectedIndexChanged


        If mobjCallingForm IsNot Nothing And Me.mlngId = General.ADD_MODE Then
            If mintPreviousIndex = cboUserProfilelevel.SelectedIndex Then Exit Sub
            EnableDisableControls(True)


            Me.txtUSLOGINID.Text = ""
            Me.txtUSBackOfficeId.Text = ""
            Me.txtUSProfileId.Text = ""

            If Me.cboUserProfilelevel.Text = "USER" Then

                Me.txtUSLOGINID.Enabled = True
                Me.txtUSBackOfficeId.Enabled = True
                Me.lblCMUSID.Enabled = True
                Me.lblCMLoginId.Enabled = True
                Me.btnFindUserId.Enabled = True

                Me.txtUSProfileId.Enabled = False
                Me.btnProfileSearch.Enabled = False
                Me.lblPFName.Enabled = False
            ElseIf Me.cboUserProfilelevel.Text = "PROFILE" Then

                Me.txtUSProfileId.Enabled = True
                Me.btnProfileSearch.Enabled = True
                Me.lblPFName.Enabled = True

                Me.txtUSLOGINID.Enabled = False
                Me.txtUSBackOfficeId.Enabled = False
                Me.lblCMUSID.Enabled = False
                Me.lblCMLoginId.Enabled = False
                Me.btnFindUserId.Enabled = False


            End If
        End If
        ' Updated outside add mode too, so the early-exit check compares against whatever was last
        ' selected, including selections made during load.
        mintPreviousIndex = cboUserProfilelevel.SelectedIndex
    End Sub

    ''' <summary>
    ''' The utility instances must be assigned before InitializeEMS, which populates nothing while
    ''' mobjUtilityEMS is Nothing. When the profile panel is hidden, the USER entry is looked up and
    ''' the combo is locked.
    ''' </summary>
    Private Sub ContractMargin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lintCount As Integer
        Try
            mobjUtilityScript = UtilitiesHelper.UtilityScript.GetInstance
            mobjUtilityEMS = UtilitiesHelper.UtilityEMS.GetInstance
            mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance

            InitializeEMS()
            Me.pnlProfile.Visible = mblnProfileVisible

            If Me.mblnProfileVisible = False Then
                For lintCount = 0 To Me.cboUserProfilelevel.Items.Count - 1
                    If Me.cboUserProfilelevel.Items(lintCount) = "USER" Then
                        Me.cboUserProfilelevel.SelectedIndex = lintCount
                        Exit For
                    End If
                Next
                Me.cboUserProfilelevel.Enabled = False
            Else
                Me.cboUserProfilelevel.Enabled = True
            End If
            Me.cboUserProfilelevel.SelectedIndex = 0
        Catch ex As Exception
            ' Errors go to debug output and are shown to the operator.
            Debug.WriteLine("Error in ContractMargin_load " & ex.Message)
            MessageBox.Show(ex.Message, Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the control is placed on a form. It claims the form's empty
    ''' AcceptButton/CancelButton for btnSave/btnCancel when the matching flag is set. It releases
    ''' them when they already point at these buttons and the flag is off. Window handles are
    ''' compared to tell whether the form's button is this control's. The base call comes last,
    ''' after the wiring.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)

        If Me.ParentForm IsNot Nothing Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If Me.mblnUseAcceptButton = True Then Me.ParentForm.AcceptButton = Me.btnSave
            Else
                If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = Me.btnSave.Handle.ToInt32 Then
                    If Me.mblnUseAcceptButton = False Then Me.ParentForm.AcceptButton = Nothing
                End If
            End If
            If Me.ParentForm.CancelButton Is Nothing Then
                If Me.mblnUseCancelButton = True Then Me.ParentForm.CancelButton = Me.btnCancel
            Else
                If CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = Me.btnCancel.Handle.ToInt32 Then
                    If Me.mblnUseCancelButton = False Then Me.ParentForm.CancelButton = Nothing
                End If
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub


    ''' <summary>
    ''' Pushes the new exchange, and the market still shown in the combo, to the selector. It
    ''' reloads expiry dates for the exchange with an empty second argument. Only then does
    ''' OnExchangesChanged refresh the dependent market and segment combos.
    ''' </summary>
    Private Sub cboCMEXID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCMEXID.SelectedIndexChanged
        Me.ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim), mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text.Trim))

        If Me.cboCMEXID.Text <> "" Then
            Me.ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates( _
                                             mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim), "")
        End If

        mobjUtilityEMS.OnExchangesChanged(Me.cboCMEXID, Me.cboCMMarketId, Me.cboCMSegmentId, True)
    End Sub

    ''' <summary>
    ''' OnMarketChanged runs first so the segment combo matches the new market before the entry mode
    ''' is chosen from the market id.
    ''' </summary>
    Private Sub cboCMMarketId_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCMMarketId.SelectedIndexChanged
        mobjUtilityEMS.OnMarketChanged(Me.cboCMEXID, Me.cboCMMarketId, Me.cboCMSegmentId, True)

        If mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = General.MKT_EQUITY_VALUE Then
            ClearContract(Me.ctlContractSelector)
            Me.ctlContractSelector.Enabled = False
            Me.btnSelectContract.Enabled = False
            Me.btnClearContract.Enabled = False
            Me.pnlSymbolSeries.Enabled = True
            Me.btnSelectSecurity.Enabled = True
        ElseIf mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = General.MKT_DERIVATIVE_VALUE _
            OrElse mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = General.MKT_COMMODITIES_VALUE _
            OrElse mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = General.MKT_CURRENCY_VALUE Then
            Me.txtCMSeries.Text = ""
            ' During an edit load, mblnFillingOnEdit keeps the saved symbol from being cleared
            ' when a non-equity market is set.
            If Not mblnFillingOnEdit Then Me.txtCMSymbol.Text = ""
            Me.btnSelectContract.Enabled = True
            Me.btnClearContract.Enabled = True
            Me.ctlContractSelector.Enabled = True
            Me.pnlSymbolSeries.Enabled = False
            Me.btnSelectSecurity.Enabled = False
            Me.ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim), mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text.Trim))
            Me.ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim), "")
        ElseIf CDbl(mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text)) = 0 AndAlso CBool(mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text)) Then
            ClearContract(Me.ctlContractSelector)
            Me.ctlContractSelector.Enabled = False
            Me.btnSelectContract.Enabled = False
            Me.btnClearContract.Enabled = False
            Me.pnlSymbolSeries.Enabled = False
            Me.btnSelectSecurity.Enabled = False
        End If
    End Sub
End Class
