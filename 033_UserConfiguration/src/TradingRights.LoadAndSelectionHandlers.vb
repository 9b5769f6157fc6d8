' Drives the trading-rights control's input flow: the exchange, category, market and segment
' combos stay consistent with each other, and the chosen market or segment switches entry between
' a symbol/series panel (equity) and a contract selector (derivative-type markets). On load the
' utility singletons are fetched first, then InitializeEMS fills the combos, then
' InitializeTradingRights runs. Both find buttons go through ScriptSearch, which opens the shared
' search form and names ReceiveSelectedScript as its callback; that method writes the pick back
' into the symbol or contract fields and then detaches itself. mblnFillingOnEdit keeps an existing
' symbol while an edit is being filled, and mintPreviousIndex suppresses repeated user-level
' changes.
Imports System.Data.SqlClient

Imports Utilities
Imports UtilityUI
Imports Utilities.UtilitiesHelper

Imports GUI
Imports Constants
Imports ContractSelector

Imports DataForStocks
Imports MagicLibrary

Partial Public Class TradingRights
    Inherits cmpUserControl

    ''' <summary>
    ''' Index 0 is ignored, so selecting the first entry changes nothing. A segment text matching
    ''' none of the six listed constants also leaves every control as it was.
    ''' </summary>
    Private Sub cboTRGSegment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTRGSegment.SelectedIndexChanged
        If cboTRGSegment.SelectedIndex > 0 Then
            ' Both sides are upper-cased, so the match ignores case.
            If cboTRGSegment.Text.ToUpper() = SGT_EQUITY.ToUpper Then
                ClearContract(ctlContractSelector)
                ctlContractSelector.Enabled = False
                btnFindContract.Enabled = False
                btnClearContract.Enabled = False
                pnlSymbolSeries.Enabled = True
                btnFindSymbol.Enabled = True
            ElseIf cboTRGSegment.Text.ToUpper() = SGT_FUTURES.ToUpper() OrElse _
                    cboTRGSegment.Text.ToUpper() = SGT_OPTIONS.ToUpper() OrElse _
                     cboTRGSegment.Text.ToUpper() = SGT_COMM_CASH.ToUpper() OrElse _
                      cboTRGSegment.Text.ToUpper() = SGT_COMM_FUTURES.ToUpper() OrElse _
                       cboTRGSegment.Text.ToUpper() = SGT_COMM_OPTIONS.ToUpper() Then

                ' The symbol is kept while an edit is being filled, but the series is always
                ' cleared because contracts do not use it.
                If Not mblnFillingOnEdit Then txtTRGSymbol.Text = ""
                txtTRGSeries.Text = ""
                pnlSymbolSeries.Enabled = False
                btnFindSymbol.Enabled = False
                ctlContractSelector.Enabled = True
                ' Exchange and market ids are looked up again from the trimmed combo text, so the
                ' selector's expiry and instrument lists follow the current exchange, market and
                ' segment.
                ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim), mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim))
                ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim), "")
                ctlContractSelector.InstrumentNames = mobjUtilityScript.FetchInstrumentNames(CInt(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim)), _
                                                                                             CInt(mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim)), _
                                                                                             CInt(mobjUtilityEMS.GetSegmentId(cboTRGSegment.Text.Trim)))
                btnFindContract.Enabled = True
                btnClearContract.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A contract search needs a market id that is neither 0 nor the equity market; equity symbols
    ''' are searched through btnFindSymbol instead.
    ''' </summary>
    Private Sub btnFindContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindContract.Click
        Try
            Dim intExchangeId As Integer = mobjUtilityEMS.GetExchangeId(Me.cboTRGExchange.Text)
            Dim intMarketId As Integer = mobjUtilityEMS.GetMarketId(Me.cboTRGMarket.Text)
            If ((intMarketId <> 0) AndAlso (intMarketId <> MKT_EQUITY_VALUE)) Then
                ScriptSearch(intExchangeId, intMarketId)
            Else
                MessageBox.Show(" Please select proper exchange market combination .")
            End If
        Catch objException As Exception
            ' The cursor is reset here before the message box appears, and again in Finally for
            ' the success path.
            mobjGetControlParent.Cursor = Cursors.Default
            MessageBox.Show(objException.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            mobjGetControlParent.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnFindSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindSymbol.Click
        ' The equity market id is always passed, whatever the market combo shows, so ScriptSearch
        ' takes its symbol/series branch.
        ScriptSearch(Me.mobjUtilityEMS.GetExchangeId(Me.cboTRGExchange.Text), MKT_EQUITY_VALUE)
    End Sub

    ''' <summary>
    ''' For the equity market the search is seeded from the symbol and series text boxes, with empty
    ''' contract fields. For any other market it is seeded from the selector's symbol, instrument,
    ''' option type and expiry, with an empty series.
    ''' </summary>
    Private Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Try
            If pintMarketId = MKT_EQUITY_VALUE Then
                ShowScripSearchForm(Me.mobjUtilityScript, pintExchangeId, pintMarketId, Me.mobjSearchedScriptSearchForm, Me, Me.mobjGetControlParent.MdiParent, "ReceiveSelectedScript", Me.txtTRGSymbol.Text, "", "", "", Me.txtTRGSeries.Text, True)
            Else
                ShowScripSearchForm(Me.mobjUtilityScript, pintExchangeId, pintMarketId, Me.mobjSearchedScriptSearchForm, Me, Me.mobjGetControlParent.MdiParent, "ReceiveSelectedScript", Me.ctlContractSelector.Symbol, Me.ctlContractSelector.InstrumentName, Me.ctlContractSelector.OptionType, Me.ctlContractSelector.ExpiryDate, "", True)
            End If
        Catch objException As Exception
            ' The cursor is reset on the parent's parent only when one exists; the catch and
            ' finally paths both guard against a missing parent.
            If Me.mobjGetControlParent.Parent IsNot Nothing Then Me.mobjGetControlParent.Parent.Cursor = Cursors.Default
            MessageBox.Show(objException.Message, Me.mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Me.mobjGetControlParent.Parent IsNot Nothing Then Me.mobjGetControlParent.Parent.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Only the first script in the result is used. A market id at or above the derivative value is
    ''' read as a Contract and fills the selector; a lower id is read as a Security and fills symbol
    ''' and series. Empty or missing results change nothing.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As System.Object, ByVal e As Search.ISearchEventArgs)
        Try
            If Not e Is Nothing Then
                If Not e.Script Is Nothing Then
                    With e.Script
                        If .Count > 0 Then
                            Dim objScript As IScript = .Item(0)

                            ' Both ids are compared as Double, so a market id equal to
                            ' MKT_DERIVATIVE_VALUE takes the contract branch.
                            If CType(objScript.MarketId, Double) >= CType(MKT_DERIVATIVE_VALUE, Double) Then
                                Dim objContract As Contract = CType(objScript, Contract)
                                ' The selector is given the contract's exchange and market before
                                ' its instrument, symbol, expiry, strike and option type are set.
                                ctlContractSelector.SetExchangeMarket(CStr(objContract.ExchangeId), CStr(objContract.MarketId))
                                ctlContractSelector.InstrumentName = objContract.InstrumentName
                                ctlContractSelector.Symbol = objContract.Symbol
                                ctlContractSelector.ExpiryDate = objContract.DisplayExpiryDate
                                ctlContractSelector.DisplayStrikePrice = objContract.DisplayStrikePrice
                                ctlContractSelector.OptionType = objContract.OptionType
                            Else
                                txtTRGSymbol.Text = objScript.Symbol
                                txtTRGSeries.Text = CType(objScript, Security).Series
                            End If

                        End If

                    End With
                End If
            End If
        Catch objException As Exception
            Me.mobjGetControlParent.Cursor = Cursors.Default
            MessageBox.Show(objException.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs whether or not the selection succeeded: the search form is hidden, the host is
            ' shown again, and this handler is detached from SelectionDone.
            If Not (sender Is Nothing) Then sender.Hide()
            If Not (Me.mobjGetControlParent Is Nothing) Then Me.mobjGetControlParent.Visible = True
            Me.mobjGetControlParent.Cursor = Cursors.Default
            RemoveHandler mobjSearchedScriptSearchForm.SelectionDone, AddressOf ReceiveSelectedScript
        End Try

    End Sub

    Private Sub btnClearContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearContract.Click
        ' CreateControl is called first so the selector's control exists before ClearContract
        ' resets it; the four read-only contract text boxes are then emptied as well.
        Me.ctlContractSelector.CreateControl()
        ClearContract(ctlContractSelector)
        Me.txtTRGInstrumentName.Text = ""
        Me.txtTRGExpiryDate.Text = ""
        Me.txtTRGStrikePrice.Text = ""
        Me.txtTRGOptionType.Text = ""
    End Sub

    Private Sub TradingRights_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'THIS FORM LOADS WHEN IT IS IN DESIGN MODE AND SO CAUSES UNEXPECTED CRASH
        If IsInDesignerMode() Then Exit Sub

        ' The singletons must be assigned before InitializeEMS, which does nothing when
        ' mobjUtilityEMS is Nothing.
        mobjUtilityEMS = UtilityEMS.GetInstance
        mobjUtilityConnParameters = UtilityConnParameters.GetInstance
        mobjUtilityScript = UtilityScript.GetInstance
        mobjGetDataFromServer = GetDataForStocks.GetInstance

        InitializeEMS()

        Try
            Dim intIndex As Integer
            InitializeTradingRights()
            ' When the profile panel is hidden, the level is forced to USER and locked. If no USER
            ' item exists, the selection is left unchanged but the combo is still disabled.
            pnlProfile.Visible = mblnProfileVisible
            If Not mblnProfileVisible Then
                For intIndex = 0 To cboUserLevel.Items.Count - 1
                    If cboUserLevel.Items(intIndex) = "USER" Then
                        cboUserLevel.SelectedIndex = intIndex
                        Exit For
                    End If
                Next
                cboUserLevel.Enabled = False
            Else
                cboUserLevel.Enabled = True
            End If
        Catch objException As Exception
            MessageBox.Show(objException.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Controls are reset first. When a calling form exists, the host is closed, and the caller
        ' is shown again only if its base type's full name equals TYPE_FORM. Otherwise the list
        ' object is told to hide trading rights.
        ResetControls(Me.Controls)
        If Not mobjCallingForm Is Nothing Then
            mobjGetControlParent.Close()
            If mobjCallingForm.GetType().BaseType.FullName = TYPE_FORM Then
                mobjCallingForm.Visible = True
            End If
        Else
            If Not mobjListTradingRights Is Nothing Then
                mobjListTradingRights.ShowTradingRights = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches every login, back-office and profile control together;
    ''' cboUserLevel_SelectedIndexChanged then turns off the half that does not apply.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
        txtUSLOGINID.Enabled = pblnEnable
        txtUSBackOfficeId.Enabled = pblnEnable
        btnFindUser.Enabled = pblnEnable

        txtUSProfileId.Enabled = pblnEnable
        btnProfileSearch.Enabled = pblnEnable
        cboUserLevel.Enabled = pblnEnable

        lblLoginId.Enabled = pblnEnable
        lblPFName.Enabled = pblnEnable
        lblBackOfficeId.Enabled = pblnEnable
    End Sub

    ''' <summary>
    ''' Maps level code 1 to USER and 2 to PROFILE; any other number leaves the text unchanged, and
    ''' non-numeric text makes CDbl throw.
    ''' </summary>
    Private Shared Sub SetUserProfile(ByRef pcboLevel As ComboBox, ByVal pLevel As String)
        If CDbl(pLevel) = 1 Then
            pcboLevel.Text = "USER"
        ElseIf CDbl(pLevel) = 2 Then
            pcboLevel.Text = "PROFILE"
        End If
    End Sub
    ''' <summary>
    ''' Inverse of SetUserProfile: USER gives "1", PROFILE gives "2", and any other text gives an
    ''' empty string.
    ''' </summary>
    Private Shared Function getUserProfile(ByRef pcboLevel As ComboBox) As String
        Dim pintUserProfile As String = ""
        If pcboLevel.Text = "USER" Then
            pintUserProfile = CStr(1)
        ElseIf pcboLevel.Text = "PROFILE" Then
            pintUserProfile = CStr(2)
        End If
        Return pintUserProfile
    End Function
    ''' <summary>
    ''' Items are added in this order, so USER sits at index 0 and PROFILE at index 1.
    ''' </summary>
    Private Shared Sub FillUserProfileLevel(ByRef pcboLevel As ComboBox)
        pcboLevel.Items.Clear()
        pcboLevel.Items.Add("USER")
        pcboLevel.Items.Add("PROFILE")
    End Sub

    Private Sub InitializeEMS()
        If Not Me.mobjUtilityEMS Is Nothing Then
            mobjUtilityEMS.FillExchangeCombo(cboTRGExchange, True)
            mobjUtilityEMS.FillSegmentCombo(cboTRGSegment, True)
            mobjUtilityEMS.FillMarketCombo(cboTRGMarket, True)
            ' The category list starts with a blank entry, which is selected. Setting Sorted to
            ' False keeps the insertion order, so the blank stays first.
            cboTRGCategory.Items.Clear()
            cboTRGCategory.Items.Add("")
            cboTRGCategory.Items.Add(CTGRY_SECURITIES)
            cboTRGCategory.Items.Add(CTGRY_COMMODITIES)
            cboTRGCategory.SelectedIndex = 0
            cboTRGCategory.Sorted = False
            ' Securities is dropped only when none of its three exchanges is valid, and
            ' commodities likewise for its three.
            If Not mobjUtilityEMS.IsValidExchange(EX_BSE_VALUE) AndAlso _
                    Not mobjUtilityEMS.IsValidExchange(EX_NORVEVO_VALUE) AndAlso _
                     Not mobjUtilityEMS.IsValidExchange(mobjUtilityEMS.GetExchangeId(EX_USE)) Then cboTRGCategory.Items.Remove(CTGRY_SECURITIES)
            If Not mobjUtilityEMS.IsValidExchange(EX_MCX_VALUE) AndAlso _
                    Not mobjUtilityEMS.IsValidExchange(EX_NMCE_VALUE) AndAlso _
                     Not mobjUtilityEMS.IsValidExchange(EX_NCDEX_VALUE) Then cboTRGCategory.Items.Remove(CTGRY_COMMODITIES)
            ' Order types are filled once the exchange, market and segment combos have been
            ' populated.
            FillOrderType(cboTRGExchange, cboTRGMarket, cboTRGSegment, lbxTRGOrderType)

            UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)                'Added to map the landing keys 
            FillUserProfileLevel(cboUserLevel)
        End If
    End Sub

    Private Sub cboUserLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserLevel.SelectedIndexChanged
        ' Acts only when a calling form is set and mlngId is zero. Choosing the same index again
        ' exits early, so the text boxes are not wiped.
        If mobjCallingForm Is Nothing = False And mlngId = 0 Then
            If mintPreviousIndex = cboUserLevel.SelectedIndex Then
                Exit Sub
            End If
            ' Everything is enabled and the three id boxes are cleared, then the branch below
            ' disables the controls for the other level: USER keeps login and back-office, PROFILE
            ' keeps the profile id.
            EnableDisableControls(True)
            txtUSLOGINID.Text = ""
            txtUSBackOfficeId.Text = ""
            txtUSProfileId.Text = ""
            If cboUserLevel.Text = "USER" Then
                txtUSLOGINID.Enabled = True
                txtUSBackOfficeId.Enabled = True
                lblBackOfficeId.Enabled = True
                lblLoginId.Enabled = True
                btnFindUser.Enabled = True

                txtUSProfileId.Enabled = False
                btnProfileSearch.Enabled = False
                lblPFName.Enabled = False
            ElseIf cboUserLevel.Text = "PROFILE" Then
                txtUSProfileId.Enabled = True
                btnProfileSearch.Enabled = True
                lblPFName.Enabled = True

                txtUSLOGINID.Enabled = False
                txtUSBackOfficeId.Enabled = False
                lblBackOfficeId.Enabled = False
                lblLoginId.Enabled = False
                btnFindUser.Enabled = False
            End If
        End If
        ' The index is recorded even when the block above was skipped, so the next comparison uses
        ' the latest selection.
        mintPreviousIndex = cboUserLevel.SelectedIndex
    End Sub

    ''' <summary>
    ''' Whenever the control is re-parented, the form's Accept and Cancel buttons are synced.
    ''' btnSave and btnCancel are assigned only when the slot is empty and the matching flag is set.
    ''' They are removed only when the slot holds this control's own button and the flag is off. A
    ''' slot holding another button is left alone.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        If Not Me.ParentForm Is Nothing Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton = True Then Me.ParentForm.AcceptButton = Me.btnSave
            Else
                ' Buttons are matched by window handle rather than by reference.
                If (CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = Me.btnSave.Handle.ToInt32) Then
                    If mblnUseAcceptButton = False Then
                        Me.ParentForm.AcceptButton = Nothing
                    End If
                End If
            End If

            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton = True Then Me.ParentForm.CancelButton = Me.btnCancel
            Else
                If (CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = Me.btnCancel.Handle.ToInt32) Then
                    If mblnUseCancelButton = False Then
                        Me.ParentForm.CancelButton = Nothing
                    End If
                End If
            End If
        End If
        ' The base call comes last, so ParentChanged listeners see the updated Accept and Cancel
        ' buttons.
        MyBase.OnParentChanged(e)
    End Sub

    Private Sub chkSelectALL_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelectALL.CheckStateChanged
        Dim objControl As Control

        ' Only direct children of grpTRGPermissions whose type name equals TYPE_CHECK_BOX are set;
        ' check boxes nested deeper keep their state.
        For Each objControl In grpTRGPermissions.Controls
            If objControl.GetType.ToString = TYPE_CHECK_BOX Then
                CType(objControl, CheckBox).Checked = chkSelectALL.Checked
            End If
        Next
    End Sub

    Private Sub cboTRGExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTRGExchange.SelectedIndexChanged
        ' The market id is read before OnExchangesChanged repopulates the dependent combos, so it
        ' reflects the market text shown before the exchange change. The expiry dates are fetched
        ' afterwards for the new exchange.
        ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim), mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim))

        mobjUtilityEMS.OnExchangesChanged(Me.cboTRGExchange, Me.cboTRGMarket, Me.cboTRGSegment, True, Me.cboTRGCategory)
        ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim), "")
    End Sub

    Private Sub cboTRGCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTRGCategory.SelectedIndexChanged
        ' A blank category refills exchange, market and segment with their full lists instead of
        ' filtering them.
        If Me.cboTRGCategory.Text <> "" Then
            mobjUtilityEMS.OnCategoryChanged(Me.cboTRGCategory, Me.cboTRGExchange, Me.cboTRGMarket, Me.cboTRGSegment)
        Else
            mobjUtilityEMS.FillExchangeCombo(Me.cboTRGExchange, True)
            mobjUtilityEMS.FillMarketCombo(Me.cboTRGMarket, True)
            mobjUtilityEMS.FillSegmentCombo(Me.cboTRGSegment, True)
        End If
    End Sub

    Private Sub cboTRGMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTRGMarket.SelectedIndexChanged
        ' The dependent combos are refreshed before the market id is read, so the mode chosen
        ' below uses the post-refresh market text.
        mobjUtilityEMS.OnMarketChanged(Me.cboTRGExchange, Me.cboTRGMarket, Me.cboTRGSegment, True, Me.cboTRGCategory)

        ' Equity switches to symbol/series entry. Derivative, commodities and currency switch to
        ' the contract selector. A market id of 0 with a non-zero exchange id disables both. Any
        ' other id leaves the controls as they are.
        If mobjUtilityEMS.GetMarketId(cboTRGMarket.Text) = MKT_EQUITY_VALUE Then
            ClearContract(ctlContractSelector)
            ctlContractSelector.Enabled = False
            btnFindContract.Enabled = False
            btnClearContract.Enabled = False
            pnlSymbolSeries.Enabled = True
            btnFindSymbol.Enabled = True
        ElseIf mobjUtilityEMS.GetMarketId(cboTRGMarket.Text) = MKT_DERIVATIVE_VALUE OrElse _
            mobjUtilityEMS.GetMarketId(cboTRGMarket.Text) = General.MKT_COMMODITIES_VALUE OrElse _
             mobjUtilityEMS.GetMarketId(cboTRGMarket.Text) = MKT_CURRENCY_VALUE Then

            ' As in the segment handler, an existing symbol is kept during an edit fill.
            ' Instrument names are not reloaded here; only exchange, market and expiry dates are.
            If Not mblnFillingOnEdit Then txtTRGSymbol.Text = ""
            txtTRGSeries.Text = ""
            btnFindContract.Enabled = True
            btnClearContract.Enabled = True
            ctlContractSelector.Enabled = True
            pnlSymbolSeries.Enabled = False
            btnFindSymbol.Enabled = False
            ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim), mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim))
            ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim), "")
        ElseIf CType(mobjUtilityEMS.GetMarketId(cboTRGMarket.Text), Double) = 0 AndAlso _
                    CType(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text), Boolean) Then
            ClearContract(ctlContractSelector)
            ctlContractSelector.Enabled = False
            btnFindContract.Enabled = False
            btnClearContract.Enabled = False
            pnlSymbolSeries.Enabled = False
            btnFindSymbol.Enabled = False
        End If
    End Sub

End Class
