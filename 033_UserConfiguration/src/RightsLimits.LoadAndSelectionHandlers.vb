' Drives the rights-and-limits entry control's start-up and its selection cascades. On load it
' takes the shared exchange, script and stock-data helpers and, when the profile panel is hidden,
' locks the level combo to "USER". In add mode the level combo switches input between user
' identifiers and a profile identifier. Category, exchange and market changes flow down through
' the shared exchange helper, and the market choice decides whether a symbol and series or a
' contract is entered. The selection handlers call the helpers fetched in Load, so Load must run
' before them.
Partial Public Class RightsLimits
    Inherits GUI.cmpUserControl

    Public Enum Limit
        UserLevel = 0
        UserGroupLevel = 1
        DefaultLevel = 2
    End Enum

    Public Enum ValidCombinationKeys
        User = 0
        Exchange = 1
        Segment = 2
        Group = 3
        ''' <summary>
        ''' Its value, 4, is the count of the four keys declared above it.
        ''' </summary>
        No_Of_Keys_To_Check = 4
    End Enum

    Private Sub cboUserProfileLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserProfileLevel.SelectedIndexChanged
        If Not mobjCallingForm Is Nothing And mlngId = Constants.General.ADD_MODE Then

            ' Reselecting the same level returns early so the identifiers already typed are not
            ' wiped.
            If mintPreviousIndex = cboUserProfileLevel.SelectedIndex Then Return

            EnableDisableControls(True)

            ' Switching level clears all three identifiers, so a login id never survives into a
            ' profile entry or the other way round.
            txtUSLOGINID.Text = ""
            txtUSBackOfficeId.Text = ""
            txtUSProfileId.Text = ""

            If cboUserProfileLevel.Text = "USER" Then
                txtUSLOGINID.Enabled = True
                txtUSBackOfficeId.Enabled = True
                lblUSID.Enabled = True
                lblLoginId.Enabled = True
                btnFindUser.Enabled = True
                txtUSProfileId.Enabled = False
                btnProfileSearch.Enabled = False
                lblPFName.Enabled = False


            ElseIf cboUserProfileLevel.Text = "PROFILE" Then

                txtUSProfileId.Enabled = True
                btnProfileSearch.Enabled = True
                lblPFName.Enabled = True
                txtUSLOGINID.Enabled = False
                txtUSBackOfficeId.Enabled = False
                lblUSID.Enabled = False
                lblLoginId.Enabled = False
                btnFindUser.Enabled = False
            End If
        End If
        ' Recorded on every change, even outside add mode, so the early return above always
        ' compares against the last real selection.
        mintPreviousIndex = cboUserProfileLevel.SelectedIndex

    End Sub

    Private Sub RightsLimits_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Following check is required since we can not instantiate a singleton class in VS Designer
        If Not modGeneralUtility.IsInDesignerMode Then
            mobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
            mobjUtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance
            mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance
            InitializeEMS()
        End If

        Try
            pnlProfile.Visible = mblnProfileVisible
            ' With the profile panel hidden, "USER" is forced; setting SelectedIndex raises the
            ' level handler above, which in add mode resets the identifier fields.
            If Not mblnProfileVisible Then
                For lngCount As Integer = 0 To CInt(cboUserProfileLevel.Items.Count - 1)
                    If cboUserProfileLevel.Items(lngCount) = "USER" Then
                        cboUserProfileLevel.SelectedIndex = lngCount
                        Exit For
                    End If
                Next lngCount
                cboUserProfileLevel.Enabled = False
            Else
                cboUserProfileLevel.Enabled = True
            End If
        Catch ex As Exception

        End Try


    End Sub

    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        ' Runs when the control is placed on or moved between forms, so the parent form's default
        ' buttons follow mblnUseAcceptButton and mblnUseCancelButton.
        If Not Me.ParentForm Is Nothing Then
            'taking care of Accept Button
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then Me.ParentForm.AcceptButton = btnSubmit
            Else
                ' Window handles decide whether the form's current accept button is this control's
                ' submit button; a button from elsewhere is left alone.
                If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = btnSubmit.Handle.ToInt32 Then
                    If Not mblnUseAcceptButton Then Me.ParentForm.AcceptButton = Nothing
                End If
            End If

            'taking care of Cancel Button
            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then Me.ParentForm.CancelButton = cmdCancel
            Else
                If CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = cmdCancel.Handle.ToInt32 Then
                    If Not mblnUseCancelButton Then Me.ParentForm.CancelButton = Nothing
                End If
            End If
        End If
        ' Base call comes last so ParentChanged listeners see the button wiring already done.
        MyBase.OnParentChanged(e)
    End Sub

    Private Sub cboRLCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRLCategory.SelectedIndexChanged
        ' An empty category leaves the exchange, market and segment lists as they are.
        If Not cboRLCategory.Text = "" Then
            mobjUtilityEMS.OnCategoryChanged(cboRLCategory, cboRLExchange, cboRLMarket, cboRLSegment)

        Else

        End If
    End Sub

    Private Sub cboRLExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRLExchange.SelectedIndexChanged
        ' The contract selector is pointed at the new exchange before the cascade below refills
        ' market and segment, which can raise the market handler.
        ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim), mobjUtilityEMS.GetMarketId(cboRLMarket.Text.Trim))
        If Not cboRLExchange.Text = "" Then
            ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim))
        End If
        mobjUtilityEMS.OnExchangesChanged(cboRLExchange, cboRLMarket, cboRLSegment, True)
    End Sub

    Private Sub cboRLMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRLMarket.SelectedIndexChanged
        Dim objContractSelector As Object
        mobjUtilityEMS.OnMarketChanged(cboRLExchange, cboRLMarket, cboRLSegment, True)
        ' Equity markets use free symbol and series entry, so any contract is cleared and the
        ' contract controls are disabled.
        If mobjUtilityEMS.GetMarketId(cboRLMarket.Text) = Constants.General.MKT_EQUITY_VALUE Then
            objContractSelector = ctlContractSelector
            modGeneralUtility.ClearContract(objContractSelector)
            pnlSymbolSeries.Enabled = True
            btnFindSymbol.Enabled = True
            ctlContractSelector.Enabled = False
            btnSelectContract.Enabled = False
            btnClearContract.Enabled = False
        ElseIf mobjUtilityEMS.GetMarketId(cboRLMarket.Text) = Constants.General.MKT_DERIVATIVE_VALUE _
        Or mobjUtilityEMS.GetMarketId(cboRLMarket.Text) = Constants.General.MKT_COMMODITIES_VALUE _
        Or mobjUtilityEMS.GetMarketId(cboRLMarket.Text) = Constants.General.MKT_CURRENCY_VALUE Then
            ' While a saved record is being loaded for editing, the loaded symbol is kept;
            ' otherwise it is cleared.
            If Not mblnFillingOnEdit Then
                txtRLSymbol.Text = ""
            End If
            txtRLSeries.Text = ""
            btnSelectContract.Enabled = True
            btnClearContract.Enabled = True
            ctlContractSelector.Enabled = True
            pnlSymbolSeries.Enabled = False
            btnFindSymbol.Enabled = False
            ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim), mobjUtilityEMS.GetMarketId(cboRLMarket.Text.Trim))
            ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim))
        Else
            ' Special markets allow neither symbol nor contract entry, so every entry control is
            ' disabled.
            If mobjUtilityEMS.GetMarketId(cboRLMarket.Text) = Constants.General.MKT_SPECIAL_VALUE And mobjUtilityEMS.GetExchangeId(cboRLExchange.Text) Then
                objContractSelector = ctlContractSelector
                modGeneralUtility.ClearContract(objContractSelector)
                pnlSymbolSeries.Enabled = False
                btnFindSymbol.Enabled = False
                ctlContractSelector.Enabled = False
                btnSelectContract.Enabled = False
                btnClearContract.Enabled = False
            End If
        End If
    End Sub

End Class
