' Builds the outgoing user-alert record from the form's controls and keeps the inputs consistent
' as the user changes segment, exchange, index and amount-or-percent choices. FillValues walks the
' control tree and writes each input into the first data row of mobjRecordHelper, naming each
' field after its control, so control names must match record fields. The radio-button handlers
' set the Tag of the matching value text box, and FillValues reads that Tag to scale the entry.
' The Get* functions map between display strings and numeric codes. For price types, the percent
' radio buttons separate codes that share one display name.
Imports Constants.UserAlertDetailBean
Imports Constants.UserAlertBean
Imports Constants.FieldConstants
Imports Constants.ReplyConstants
Imports Constants.General
Imports RecordSplitter
Imports RecordSplitter.RecordDefinitions
Imports GUI.GlobalConstants
Imports GUI.clsModule
Imports bytes.modString
Imports bytes.modConvert
Imports GUI.MessageConstant
Imports ContractSelector
Imports Constants
Imports Utilities
Imports Utilities.UtilityEMS
Imports Constants.UserAlertServerMessages

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

#Region "Member Variables"

    ''' <summary>
    ''' Parameterless delegate signature for telling listeners that an alert was saved.
    ''' </summary>
    Public Delegate Sub AlertSavedEventHandler()

#End Region

#Region "Code Not Related to Combo-items"

    ''' <summary>
    ''' Recursively copies values from pobjControls into mobjRecordHelper's first data row. Each
    ''' field name is the control's name with its first three characters dropped, so cboUAEXID
    ''' writes field UAEXID. A control name shorter than three characters throws. The If blocks
    ''' after the first chain are independent, so one control can pass through several of them.
    ''' </summary>
    Private Sub FillValues(ByVal pobjControls As System.Windows.Forms.Control.ControlCollection)
        Dim lstrValue As String
        Dim lobjItem As IndexItem
        For Each lobjControl As Control In pobjControls
            ' If lobjControl is a Side panel then its similar component is available in the current panel 
            If (lobjControl.GetType.ToString.ToUpper = TYPE_PANEL.ToUpper) Then
                ' Recursing first means controls nested in any panel go through the same rules
                ' before the panel itself is checked again below.
                FillValues(lobjControl.Controls)
            ElseIf (lobjControl.GetType.ToString = TYPE_AUTOCOMPLETE_TEXT_BOX) Then
                lstrValue = lobjControl.Text.Trim
                'RULE: Symbol, series, date is present but no contract is selected
                If ctlContractSelector.Symbol.Length = 0 Then
                    ' Autocomplete text is written only when no contract symbol is selected and
                    ' the entry is not blank. Otherwise the field keeps its earlier value.
                    If lstrValue.Trim.Length > 0 Then
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString().Substring(3), lstrValue)
                    End If
                End If

            ElseIf (lobjControl.GetType.ToString = TYPE_TEXT_BOX) Then
                lstrValue = lobjControl.Text.Trim
                ' Blank text boxes are skipped, which leaves their fields untouched.
                If (lobjControl.Text.Trim.Length <= 0) Then
                Else
                    ' The Tag, set by the amount/percent radio handlers, picks the scale factor.
                    ' CDbl throws on non-numeric text, and CStr formats the product with the
                    ' current culture.
                    If CType(lobjControl, TextBox).Tag = AMOUNT_TAG Then

                        lstrValue = CStr(CDbl(lobjControl.Text.Trim) * AMOUNT_FACTOR)
                    ElseIf CType(lobjControl, TextBox).Tag = PERCENTAGE_TAG Then

                        lstrValue = CStr(CDbl(lobjControl.Text.Trim) * PERCENTAGE_FACTOR)
                    Else
                        lstrValue = lobjControl.Text.Trim
                    End If
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString().Substring(3), lstrValue)
                End If
            End If

            ' Rich text boxes are written even when blank, so their fields are always overwritten.
            If lobjControl.GetType.ToString.ToUpper = "System.Windows.Forms.RichTextBox".ToString().ToUpper Then
                lstrValue = lobjControl.Text.Trim
                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString().Substring(3), lstrValue)
            End If

            ' The segment and exchange combos are translated from visible text to ids through
            ' gobjUtilityEMS before the write below.
            If (lobjControl.GetType.ToString = TYPE_COMBO_BOX) Then
                If lobjControl.Name.ToString() = "cboUASegmentId" Then
                    lstrValue = gobjUtilityEMS.GetMarketId(cboUASegmentId)
                End If
                If lobjControl.Name.ToString = "cboUAEXID" Then
                    lstrValue = gobjUtilityEMS.GetExchangeId(cboUAEXID)
                End If
                If (lobjControl.Name.ToString().ToUpper = "CBOUAINDEXNAME") Then
                    'If the index is visible, then only its value will be entered in Index Name
                    'If User has changed the exchange or comes from search, the earlier value will
                    'be There in the index, so its value should be neglected
                    If (lobjControl.Visible) Then
                        ' When nothing is selected, the field is sent blank even if text was typed
                        ' into the combo.
                        If CType(cboUAIndexName, ComboBox).SelectedIndex <> -1 Then
                            lobjItem = CType(CType(cboUAIndexName, ComboBox).SelectedItem, IndexItem)
                            lstrValue = lobjItem.IndexName
                        Else
                            lstrValue = ""
                        End If
                    Else
                        lstrValue = ""
                    End If
                End If
                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString().Substring(3), lstrValue)
            End If

            ' This runs after the recursive call at the top for the same panel. For panels other
            ' than the index and security alert panels, each direct text-box child therefore ends
            ' with its raw trimmed text, with no amount or percentage scaling.
            If (lobjControl.GetType.ToString = TYPE_PANEL) Then
                If (lobjControl.Name.ToUpper = "PNLINDEXALERT") Then
                Else
                    If lobjControl.Name.ToUpper = "PNLSECURITYALERT" Then
                    Else
                        For Each lobjControl1 As Control In lobjControl.Controls
                            If (lobjControl1.GetType.ToString = TYPE_TEXT_BOX) Then
                                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl1.Name.ToString().Substring(3), lobjControl1.Text.Trim)
                            End If
                        Next
                    End If
                End If
            End If

            If (lobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER) Then
                ' The format is day-month-year with 24-hour time and milliseconds, so a picker at
                ' 9:07:03.250 in the evening gives a time part of 21:07:03.250.
                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString().Substring(3), Format(CType(lobjControl, DateTimePicker).Value, "dd-MM-yyyy HH:mm:ss.fff"))
            End If
            ' Contract fields are read from ctlContractSelector itself rather than from
            ' lobjControl.
            If lobjControl.GetType.ToString() = "ContractSelector.ContractSelector" Then

                ' A blank expiry is written as is. A set expiry is expanded through
                ' GetLongExpiryDateForScript using the selector's exchange and market.
                If ctlContractSelector.ExpiryDate = "" Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, f_ExpiryDate, ctlContractSelector.ExpiryDate)
                Else
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, f_ExpiryDate, gobjUtilityScript.GetLongExpiryDateForScript(ctlContractSelector.ExchangeId, ctlContractSelector.ExpiryDate, CStr(ctlContractSelector.MarketId)))
                End If

                ' Symbol, instrument, display strike price and option type are written even when
                ' blank, replacing any earlier values.
                mobjRecordHelper.setFieldByName(ROW_DATA_START, f_Symbol, ctlContractSelector.Symbol)
                mobjRecordHelper.setFieldByName(ROW_DATA_START, f_InstrumentName, ctlContractSelector.InstrumentName)
                mobjRecordHelper.setFieldByName(ROW_DATA_START, f_StrikePrice, ctlContractSelector.DisplayStrikePrice)

                mobjRecordHelper.setFieldByName(ROW_DATA_START, f_OptionType, ctlContractSelector.OptionType)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Maps a condition display string to its numeric code. An unmatched string returns 0, the
    ''' Integer default.
    ''' </summary>
    Private Shared Function GetTypeId(ByVal pstrType As String) As Integer
        Dim lintTypeNo As Integer
        Select Case pstrType
            Case TYPE_GREATER_EQUAL
                lintTypeNo = TYPE_GREATER_EQUAL_VALUE
            Case TYPE_LESS_EQUAL
                lintTypeNo = TYPE_LESS_EQUAL_VALUE
            Case TYPE_EQUAL
                lintTypeNo = TYPE_EQUAL_VALUE
        End Select
        Return lintTypeNo
    End Function
    ''' <summary>
    ''' Reverse of GetTypeId. An unmatched code returns Nothing.
    ''' </summary>
    Private Shared Function GetTypeValue(ByVal pintType As Integer) As String
        Dim lstrType As String
        Select Case pintType
            Case TYPE_GREATER_EQUAL_VALUE
                lstrType = TYPE_GREATER_EQUAL
            Case TYPE_LESS_EQUAL_VALUE
                lstrType = TYPE_LESS_EQUAL
            Case TYPE_EQUAL_VALUE
                lstrType = TYPE_EQUAL
        End Select
        Return lstrType
    End Function
    ''' <summary>
    ''' Unlike GetTypeId, unknown input falls back to the amount type instead of 0.
    ''' </summary>
    Private Shared Function GetValueTypeId(ByVal pstrValueType As String) As Integer
        Dim lintValueTypeId As Integer = VALUE_TYPE_AMOUNT
        Select Case pstrValueType
            Case AMOUNT_TAG
                lintValueTypeId = VALUE_TYPE_AMOUNT
            Case PERCENTAGE_TAG
                lintValueTypeId = VALUE_TYPE_PERCENTAGE
        End Select
        Return lintValueTypeId
    End Function
    ''' <summary>
    ''' Reverse of GetValueTypeId, which also falls back to AMOUNT_TAG for unknown codes.
    ''' </summary>
    Private Shared Function GetValueType(ByVal pintValueType As Integer) As String
        Dim lstrValueType As String = AMOUNT_TAG
        Select Case pintValueType
            Case VALUE_TYPE_AMOUNT
                lstrValueType = AMOUNT_TAG
            Case VALUE_TYPE_PERCENTAGE
                lstrValueType = PERCENTAGE_TAG
        End Select
        Return lstrValueType
    End Function
    ''' <summary>
    ''' For each check box directly inside pobjControl, finds siblings whose names start with the
    ''' check box name minus its first three characters. For example, chkPrice pairs with controls
    ''' named Price followed by anything. It writes their combo or text box text to the f_Value
    ''' field. The check box's checked state is not read.
    ''' </summary>
    Private Sub GetTags(ByVal pobjControl As System.Windows.Forms.Control)
        Dim lintCount As Integer = 0
        Dim lstrValue As String

        For Each lobjControl As Control In pobjControl.Controls
            If lobjControl.GetType.ToString = TYPE_CHECK_BOX Then
                For Each lobjControl1 As Control In pobjControl.Controls
                    If (lobjControl1.Name.StartsWith(lobjControl.Name.Substring(3))) Then
                        If lobjControl1.GetType.ToString = TYPE_COMBO_BOX Then
                            lstrValue = CType(lobjControl1, ComboBox).Text

                            ' The field name is f_Value followed by lintCount. lintCount is not
                            ' changed in this method, so every match writes the same field and the
                            ' last one found remains.
                            mobjRecordHelper.setFieldByName(ROW_DATA_START, Constants.UserAlertDetailBean.f_Value & CStr(lintCount), lstrValue)
                        ElseIf lobjControl1.GetType.ToString = TYPE_TEXT_BOX Then
                            lstrValue = CType(lobjControl1, TextBox).Text

                            mobjRecordHelper.setFieldByName(ROW_DATA_START, Constants.UserAlertDetailBean.f_Value & CStr(lintCount), lstrValue)
                        ElseIf lobjControl1.GetType.ToString = TYPE_PANEL Then
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Maps a price-type code to its display name. The three percentage codes share the names of
    ''' their amount counterparts, so the amount-or-percent choice is lost here. GetPriceTypeId
    ''' recovers it from the radio buttons. An unmatched code returns Nothing.
    ''' </summary>
    Private Shared Function GetPriceTypeName(ByVal pintPriceTypeId As Integer) As String
        Dim lstrPriceType As String
        Select Case pintPriceTypeId
            Case PRICETYPE_LTP_VALUE
                lstrPriceType = PRICETYPE_LTP
            Case PRICETYPE_LTPCHANGE_VALUE
                lstrPriceType = PRICETYPE_LTPCHANGE
            Case PRICETYPE_MBPBUY_VALUE
                lstrPriceType = PRICETYPE_MBPBUY
            Case PRICETYPE_MBPSELL_VALUE
                lstrPriceType = PRICETYPE_MBPSELL
            Case PRICETYPE_ARBITRAG_VALUE
                lstrPriceType = PRICETYPE_ARBITRAG
            Case PRICETYPE_TRADEVOLUME_VALUE
                lstrPriceType = PRICETYPE_TRADEVOLUME
            Case PRICETYPE_TRADEVOLUMEVALUE_VALUE
                lstrPriceType = PRICETYPE_TRADEVOLUMEVALUE
            Case PRICETYPE_LOWERCIRCUIT_VALUE
                lstrPriceType = PRICETYPE_LOWERCIRCUIT
            Case PRICETYPE_UPPERCIRCUIT_VALUE
                lstrPriceType = PRICETYPE_UPPERCIRCUIT
            Case PRICETYPE_INDEX_VALUE
                lstrPriceType = PRICETYPE_INDEX
            Case PRICETYPE_INDEXCHANGE_VALUE
                lstrPriceType = PRICETYPE_INDEXCHANGE
            Case PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE
                lstrPriceType = PRICETYPE_LTPCHANGE
            Case PRICETYPE_ARBITRAG_PERCENTAGE_VALUE
                lstrPriceType = PRICETYPE_ARBITRAG
            Case PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE
                lstrPriceType = PRICETYPE_INDEXCHANGE
        End Select
        Return lstrPriceType
    End Function
    ''' <summary>
    ''' Not Shared because it reads the percent radio buttons, which decide between amount and
    ''' percentage codes. For example, PRICETYPE_ARBITRAG with rbnArbitragePercent checked gives
    ''' PRICETYPE_ARBITRAG_PERCENTAGE_VALUE. An unmatched name returns 0.
    ''' </summary>
    Private Function GetPriceTypeId(ByVal pstrPriceType As String) As Integer

        Dim lintPriceTypeId As Integer
        Select Case pstrPriceType
            Case PRICETYPE_LTP
                lintPriceTypeId = PRICETYPE_LTP_VALUE
            Case PRICETYPE_LTPCHANGE
                If (rbnUALTPChangePercent.Checked) Then
                    lintPriceTypeId = PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE
                Else
                    lintPriceTypeId = PRICETYPE_LTPCHANGE_VALUE
                End If
            Case PRICETYPE_MBPBUY
                lintPriceTypeId = PRICETYPE_MBPBUY_VALUE
            Case PRICETYPE_MBPSELL
                lintPriceTypeId = PRICETYPE_MBPSELL_VALUE
            Case PRICETYPE_ARBITRAG
                If (rbnArbitragePercent.Checked) Then
                    lintPriceTypeId = PRICETYPE_ARBITRAG_PERCENTAGE_VALUE
                Else
                    lintPriceTypeId = PRICETYPE_ARBITRAG_VALUE
                End If

            Case PRICETYPE_TRADEVOLUME
                lintPriceTypeId = PRICETYPE_TRADEVOLUME_VALUE
            Case PRICETYPE_TRADEVOLUMEVALUE
                lintPriceTypeId = PRICETYPE_TRADEVOLUMEVALUE_VALUE
            Case PRICETYPE_LOWERCIRCUIT
                lintPriceTypeId = PRICETYPE_LOWERCIRCUIT_VALUE
            Case PRICETYPE_UPPERCIRCUIT
                lintPriceTypeId = PRICETYPE_UPPERCIRCUIT_VALUE
            Case PRICETYPE_INDEX
                lintPriceTypeId = PRICETYPE_INDEX_VALUE
            Case PRICETYPE_INDEXCHANGE
                If (rbnUAIndexChangePercent.Checked) Then
                    lintPriceTypeId = PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE
                Else
                    lintPriceTypeId = PRICETYPE_INDEXCHANGE_VALUE
                End If
        End Select
        Return lintPriceTypeId
    End Function
#End Region
    ''' <summary>
    ''' Does nothing while rbnUAIndex is checked. Equity enables symbol/series entry and disables
    ''' the contract selector. Derivative, currency and commodity segments do the reverse and reload
    ''' the selector's exchange, market and expiry dates. Any other market id only clears the
    ''' contract.
    ''' </summary>
    Private Sub cboUASegmentId_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUASegmentId.SelectedIndexChanged
        If rbnUAIndex.Checked Then
            Exit Sub
        End If
        ' Clearing first means no contract from the previous segment survives the switch.
        ClearContract(ctlContractSelector)

        If (gobjUtilityEMS.GetMarketId(cboUASegmentId.Text.ToUpper()) = MKT_EQUITY_VALUE) Then

            pnlSymbolSeries.Enabled = True
            btnSelectSecurity.Enabled = True
            txtUASymbol.Text = ""
            txtUASeries.Text = ""

            btnSelectContract.Enabled = False
            btnClearContract.Enabled = False
            ctlContractSelector.Enabled = False

        ElseIf (gobjUtilityEMS.GetMarketId(cboUASegmentId.Text) = MKT_DERIVATIVE_VALUE Or gobjUtilityEMS.GetMarketId(cboUASegmentId.Text) = MKT_CURRENCY_VALUE) Then
            pnlSymbolSeries.Enabled = False
            btnSelectSecurity.Enabled = False
            txtUASymbol.Text = ""
            txtUASeries.Text = ""
            ctlContractSelector.Enabled = True
            btnSelectContract.Enabled = True
            btnClearContract.Enabled = True
            ctlContractSelector.SetExchangeMarket(gobjUtilityEMS.GetExchangeId(cboUAEXID.Text.Trim), gobjUtilityEMS.GetMarketId(cboUASegmentId.Text))
            ' Expiry dates are fetched per exchange with an empty second argument, not per market.
            ctlContractSelector.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(gobjUtilityEMS.GetExchangeId(CType(cboUAEXID.Text.Trim, String)), "")

        ElseIf gobjUtilityEMS.GetMarketId(cboUASegmentId.Text) = MKT_COMMODITIES_VALUE Then
            ' Commodities take the same steps as the derivative and currency branch.
            pnlSymbolSeries.Enabled = False
            btnSelectSecurity.Enabled = False
            txtUASymbol.Text = ""
            txtUASeries.Text = ""
            ctlContractSelector.Enabled = True
            btnSelectContract.Enabled = True
            btnClearContract.Enabled = True
            ctlContractSelector.SetExchangeMarket(gobjUtilityEMS.GetExchangeId(cboUAEXID.Text.Trim), gobjUtilityEMS.GetMarketId(cboUASegmentId.Text))
            ctlContractSelector.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(gobjUtilityEMS.GetExchangeId(CType(cboUAEXID.Text.Trim, String)), "")
        End If
    End Sub

    Private Sub cboUAEXID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUAEXID.SelectedIndexChanged

        ' Arbitrage stays available only when the exchange is blank or ALL. Picking a specific
        ' exchange unchecks and disables chkArbitrage.
        If cboUAEXID.Text.Trim.ToUpper <> "" AndAlso cboUAEXID.Text.Trim.ToUpper <> "ALL" Then
            chkArbitrage.Checked = False
            chkArbitrage.Enabled = False
        Else
            chkArbitrage.Enabled = True
        End If
        ' The selector is reconfigured with the segment text as it stands before
        ' OnExchangesChanged runs below.
        ctlContractSelector.SetExchangeMarket(gobjUtilityEMS.GetExchangeId(cboUAEXID.Text.Trim), gobjUtilityEMS.GetMarketId(cboUASegmentId.Text))
        ctlContractSelector.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(gobjUtilityEMS.GetExchangeId(CType(cboUAEXID.Text.Trim, String)), "")

        gobjUtilityEMS.OnExchangesChanged(cboUAEXID, cboUASegmentId)
    End Sub
    ''' <summary>
    ''' Wired to both radio buttons of the pair, so it runs for the button being unchecked and the
    ''' one being checked. Because it tests Checked, both calls leave the same Tag. FillValues reads
    ''' that Tag to scale txtUALTPChange.
    ''' </summary>
    Private Sub rbnUALTPChangeAmount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnUALTPChangeAmount.CheckedChanged, rbnUALTPChangePercent.CheckedChanged
        If rbnUALTPChangeAmount.Checked Then
            txtUALTPChange.Tag = AMOUNT_TAG
        ElseIf rbnUALTPChangePercent.Checked Then
            txtUALTPChange.Tag = PERCENTAGE_TAG
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the LTP change pair, applied to txtArbitrage.
    ''' </summary>
    Private Sub rbnArbitrageAmount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnArbitrageAmount.CheckedChanged, rbnArbitragePercent.CheckedChanged
        If rbnArbitrageAmount.Checked Then
            txtArbitrage.Tag = AMOUNT_TAG
        ElseIf rbnArbitragePercent.Checked Then
            txtArbitrage.Tag = PERCENTAGE_TAG
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the LTP change pair, applied to txtUAIndexChange.
    ''' </summary>
    Private Sub rbnUAIndexChangeAmount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnUAIndexChangeAmount.CheckedChanged, rbnUAIndexChangePercent.CheckedChanged
        If rbnUAIndexChangeAmount.Checked Then
            txtUAIndexChange.Tag = AMOUNT_TAG
        ElseIf rbnUAIndexChangePercent.Checked Then
            txtUAIndexChange.Tag = PERCENTAGE_TAG
        End If
    End Sub
    ''' <summary>
    ''' Empty handler, so closing proceeds with no extra work.
    ''' </summary>
    Private Sub frmUserAlerts_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    End Sub

    Private Sub cboUAIndexName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUAIndexName.SelectedIndexChanged
        Dim lobjItem As IndexItem
        'Apr 28,04 copy the correspoding index value to CINID
        If cboUAIndexName.Text = "" Then
            txtCINID.Text = ""
        Else
            ' Typed text that matches no item leaves txtCINID unchanged. The selected item must be
            ' an IndexItem, or the cast throws.
            If cboUAIndexName.SelectedIndex <> -1 Then
                lobjItem = CType(cboUAIndexName.SelectedItem, IndexItem)
                txtCINID.Text = lobjItem.IndexId
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the user search form modelessly for a single selection, clearing any earlier results
    ''' first. It joins this form's MDI parent only when gblnMDIChild is set.
    ''' </summary>
    Private Sub btnSearchUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUser.Click
        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Clear()
        If (gblnMDIChild) Then
            mobjFrmUserSearch.MdiParent = MdiParent
        End If
        mobjFrmUserSearch.Show()
    End Sub

End Class
