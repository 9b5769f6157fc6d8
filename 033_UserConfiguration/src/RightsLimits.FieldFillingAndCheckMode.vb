' Moves rights-and-limits data between a record string, the form's controls and an embedded
' contract selector, and prepares the form for adding or editing a record. CheckMode is the entry
' point. In edit mode it fetches the record from the server, wraps it in a RecordHelper, fills the
' controls and then pushes contract fields into the selector through FillintoUserControl. In add
' mode it builds an empty record with MakeDataString, so later field lookups by name still
' resolve. FillFromUserControl copies the selector back into the hidden text boxes, and
' FillNumericFields and ValidateAmountField prepare and check the amount fields.
Imports System.Text.RegularExpressions
Imports Constants
Imports Constants.General
Imports Utilities.UtilitiesHelper
Imports Utilities.UtilityValidateChar


Partial Public Class RightsLimits
    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' Jagged table built by CheckMode. Rows 0 and 1 each hold the same seven 12-character Y/N
    ''' patterns, and rows 2 and 3 each hold one slot that is left unset.
    ''' </summary>
    Private marrValidCombination()() As String

    ''' <summary>
    ''' Treats each check box's Tag as a bit index into pintPermission. All boxes are cleared first,
    ''' so a bit that is zero leaves its box unchecked rather than keeping an earlier state.
    ''' </summary>
    Private Shared Sub SetLimitsPercentage(ByRef pobjControls As Control.ControlCollection, ByVal pintPermission As Integer)
        Dim pobjControl As Control
        For Each pobjControl In pobjControls
            If (pobjControl.GetType.ToString() = TYPE_CHECK_BOX) Then
                CType(pobjControl, CheckBox).Checked = False
            End If
        Next
        For Each pobjControl In pobjControls
            If (pobjControl.GetType.ToString() = TYPE_CHECK_BOX) Then
                ' For example, a permission of 5 (binary 101) checks the boxes tagged 0 and 2, and
                ' the box tagged 1 stays cleared.
                If (pintPermission And CLng(2 ^ CInt(pobjControl.Tag))) <> 0 Then
                    CType(pobjControl, CheckBox).Checked = True
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Inverse of SetLimitsPercentage: adds 2^Tag for every checked box, so boxes tagged 0 and 3
    ''' being checked give 1 + 8 = 9, and no checked boxes give 0.
    ''' </summary>
    Private Shared Function GetCheckedLimitsPercentage(ByRef pobjControls As Control.ControlCollection) As Integer
        Dim pobjControl As Control
        Dim plngCode As Integer = 0
        For Each pobjControl In pobjControls
            If (pobjControl.GetType.ToString() = TYPE_CHECK_BOX) Then
                If CType(pobjControl, CheckBox).Checked Then
                    ' The power is a Double and is converted implicitly when it is added to the
                    ' Integer total.
                    plngCode += 2 ^ pobjControl.Tag
                End If
            End If
        Next
        If plngCode = 0 Then
            Return 0
        End If
        Return plngCode
    End Function

    ''' <summary>
    ''' CheckMode compares this value with ADD_MODE to choose between loading an existing record and
    ''' starting a new one. CheckMode also overwrites it with ADD_MODE whenever a caller name is
    ''' set.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngId
        End Get
        Set(ByVal Value As Long)
            mlngId = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds an empty record for RecordHelper with the header "0||~1|~", then one field name per
    ''' control, then "~" and one empty value per field. Each field name is the control name with
    ''' its first three characters removed. For example, controls txtRLA and cboRLB give
    ''' "0||~1|~RLA|RLB|~||".
    ''' </summary>
    Private Function MakeDataString() As String
        Dim pstrDataValue As String = ""
        Dim pstrContolNames As String = ""
        Dim pobjControl, pobjConirol As Control
        For Each pobjControl In Me.Controls
            If pobjControl.GetType.ToString() = TYPE_TEXT_BOX Or pobjControl.GetType.ToString() = TYPE_DATE_TIME_PICKER _
                    Or pobjControl.GetType.ToString() = TYPE_GROUP_BOX Or pobjControl.GetType.ToString() = TYPE_COMBO_BOX Or pobjControl.GetType.ToString() = TYPE_LIST_BOX Then
                ' Substring(3) needs every matching control name to be at least three characters
                ' long, or it throws.
                pstrDataValue = pstrDataValue & pobjControl.Name.ToString.Substring(3) & "|"
                pstrContolNames = pstrContolNames & "|"
            End If
            If pobjControl.GetType.ToString() = TYPE_PANEL Then
                ' Only text boxes inside panels are added here, and only one panel level deep.
                For Each pobjConirol In pobjControl.Controls
                    If pobjConirol.GetType.ToString() = TYPE_TEXT_BOX Then
                        pstrDataValue = pstrDataValue & pobjConirol.Name.ToString.Substring(3) & "|"
                        pstrContolNames = pstrContolNames & "|"
                    End If
                Next
            End If
        Next
        Return "0||~1|~" & pstrDataValue & "~" & pstrContolNames
    End Function
    ''' <summary>
    ''' When the security panel is hidden, each control below it moves up by one slot. The order of
    ''' assignments matters because each line reads the Top of the next control before that control
    ''' is moved.
    ''' </summary>
    Private Sub ControlSpacing()
        If pnlSecurity.Visible = False Then
            pnlRightsControls.Top = ctlContractSelector.Top
            ctlContractSelector.Top = pnlSymbolSeries.Top
            pnlSymbolSeries.Top = pnlSecurity.Top
            btnFindSymbol.Top = pnlSymbolSeries.Top
            btnSelectContract.Top = pnlSymbolSeries.Top
            btnClearContract.Top = pnlSymbolSeries.Top
        End If
    End Sub

    ''' <summary>
    ''' Copies the contract chosen in the selector into the RL text boxes. With the user-group
    ''' option checked, the contract fields are cleared. Otherwise the market and segment ids decide
    ''' how much is copied. The market ids are compared as text.
    ''' </summary>
    Private Sub FillFromUserControl()
        If optUserGroup.Checked = True Then
            txtRLInstrumentName.Text = ""
            txtRLExpiryDate.Text = ""
            txtRLStrikePrice.Text = ""
            txtRLOptionType.Text = ""
            txtRLSymbol.Text = ""
            txtRLSeries.Text = ""
        Else
            If CStr(mobjUtilityEMS.GetMarketId(cboRLMarket.Text)) > CStr(MKT_EQUITY_VALUE) AndAlso CDbl(mobjUtilityEMS.GetSegmentId(cboRLSegment.Text)) > 0 Then
                txtRLInstrumentName.Text = ctlContractSelector.InstrumentName
                ' The selector reports "-1" when there is no strike price, and this is stored as
                ' blank.
                If (Me.ctlContractSelector.DisplayStrikePrice = "-1") Then
                    txtRLStrikePrice.Text = ""
                Else
                    txtRLStrikePrice.Text = Me.ctlContractSelector.DisplayStrikePrice
                End If
                txtRLOptionType.Text = ctlContractSelector.OptionType
                txtRLSymbol.Text = ctlContractSelector.Symbol
                txtRLSeries.Text = ""
                If (Me.ctlContractSelector.ExpiryDate.Trim.Length > 0) Then
                    ' Converts the selector's expiry into the long form for the chosen exchange
                    ' and market. An empty expiry skips the conversion and stores blank.
                    txtRLExpiryDate.Text = mobjUtilityScript.GetLongExpiryDateForScript(CInt(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text)), Me.ctlContractSelector.ExpiryDate, mobjUtilityEMS.GetMarketId(cboRLMarket.Text))
                Else
                    txtRLExpiryDate.Text = ""
                End If
            ElseIf CStr(mobjUtilityEMS.GetMarketId(cboRLMarket.Text)) > CStr(MKT_EQUITY_VALUE) AndAlso CDbl(mobjUtilityEMS.GetSegmentId(cboRLSegment.Text)) = 0 Then
                txtRLInstrumentName.Text = ""
                txtRLExpiryDate.Text = ""
                txtRLStrikePrice.Text = ""
                txtRLOptionType.Text = ""
                txtRLSymbol.Text = ctlContractSelector.Symbol
            Else
                txtRLInstrumentName.Text = ""
                txtRLExpiryDate.Text = ""
                txtRLStrikePrice.Text = ""
                txtRLOptionType.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reverse of FillFromUserControl. It reads exchange, market and segment from the first data
    ''' row of mobjRecordHelper, so the helper and the RL text boxes must already be loaded. The
    ''' exchange and market are set first, before the instrument and contract values.
    ''' </summary>
    Private Sub FillintoUserControl()
        Dim pstrMarket, pstrSegment As String
        Dim pstrExchangeId As String
        pstrMarket = mobjRecordHelper.getFieldByName(ROW_DATA_START, RightLimitBean.f_Market)
        pstrSegment = mobjRecordHelper.getFieldByName(ROW_DATA_START, RightLimitBean.f_Segment)
        pstrExchangeId = Me.mobjRecordHelper.getFieldByName(ROW_DATA_START, RightLimitBean.f_Exchange)
        ctlContractSelector.SetExchangeMarket(pstrExchangeId, pstrMarket)
        ctlContractSelector.InstrumentName = txtRLInstrumentName.Text
        ' Outside the equity segment the symbol belongs to the selector, so the text box is
        ' emptied once its value has been moved across.
        If (pstrSegment.ToUpper.Trim <> SGT_EQUITY_VALUE) Then
            ctlContractSelector.Symbol = txtRLSymbol.Text
            txtRLSymbol.Text = ""
        End If
        If (Me.txtRLExpiryDate.Text.Trim.Length > 0) Then
            ' CLng requires the stored expiry text to be numeric, or this line throws.
            ctlContractSelector.ExpiryDate = mobjUtilityScript.GetStringExpiryDate(CInt(pstrExchangeId), CLng(txtRLExpiryDate.Text), pstrMarket)
        Else
            ctlContractSelector.ExpiryDate = ""
        End If
        ctlContractSelector.DisplayStrikePrice = txtRLStrikePrice.Text
        ctlContractSelector.OptionType = txtRLOptionType.Text
    End Sub

    ''' <summary>
    ''' Replaces blank or whitespace-only limit fields with "0". Fields that already contain text
    ''' are left unchanged.
    ''' </summary>
    Private Sub FillNumericFields()

        Dim pstrDefaultValue As String = "0"

        If Me.txtRLMaxOrderQuantity.Text.Trim = "" Then
            Me.txtRLMaxOrderQuantity.Text = pstrDefaultValue
        End If
        If Me.txtRLTradeTurnoverLimit.Text.Trim = "" Then
            Me.txtRLTradeTurnoverLimit.Text = pstrDefaultValue
        End If
        If Me.txtRLTurnoverLimit.Text.Trim = "" Then
            Me.txtRLTurnoverLimit.Text = pstrDefaultValue
        End If
        If Me.txtRLTradeGrossExposure.Text.Trim = "" Then
            Me.txtRLTradeGrossExposure.Text = pstrDefaultValue
        End If
        If Me.txtRLTradeNetExposure.Text.Trim = "" Then
            Me.txtRLTradeNetExposure.Text = pstrDefaultValue
        End If
        If Me.txtRLGrossExposure.Text.Trim = "" Then
            Me.txtRLGrossExposure.Text = pstrDefaultValue
        End If
        If Me.txtRLNetExposure.Text.Trim = "" Then
            Me.txtRLNetExposure.Text = pstrDefaultValue
        End If
        If Me.txtRLBuyAmount.Text.Trim = "" Then
            Me.txtRLBuyAmount.Text = pstrDefaultValue
        End If
        If Me.txtRLSellAmount.Text.Trim = "" Then
            Me.txtRLSellAmount.Text = pstrDefaultValue
        End If
        If Me.txtRLBuyOutstandingAmount.Text.Trim = "" Then
            Me.txtRLBuyOutstandingAmount.Text = pstrDefaultValue
        End If
        If Me.txtRLSellOutstandingAmount.Text.Trim = "" Then
            Me.txtRLSellOutstandingAmount.Text = pstrDefaultValue
        End If
        If Me.txtRLTotalBuyAmount.Text.Trim = "" Then
            Me.txtRLTotalBuyAmount.Text = pstrDefaultValue
        End If
        If Me.txtRLTotalSellAmount.Text.Trim = "" Then
            Me.txtRLTotalSellAmount.Text = pstrDefaultValue
        End If
        If Me.txtRLMaxOrderValue.Text.Trim = "" Then
            Me.txtRLMaxOrderValue.Text = pstrDefaultValue
        End If
    End Sub

    ''' <summary>
    ''' Checks only text boxes that sit inside panels and are tagged AMOUNT_TAG. It stops at the
    ''' first failure, showing the message and focusing that box.
    ''' </summary>
    Private Function ValidateAmountField() As Boolean

        Dim strCheck As String
        Dim pobjControl, pobjConirol As Control

        For Each pobjControl In Me.Controls
            If pobjControl.GetType.ToString() = TYPE_PANEL Then
                For Each pobjConirol In pobjControl.Controls
                    If pobjConirol.GetType.ToString() = TYPE_TEXT_BOX Then
                        If (pobjConirol.Tag = AMOUNT_TAG) Then
                            strCheck = ValidatePrice(pobjConirol.Text, 999999999999999.0, -1, 2, False)
                            ' Any "-1" in the returned message is shown as "0".
                            strCheck = strCheck.Replace("-1", "0")
                            If strCheck <> "Success" Then
                                MessageBox.Show(strCheck, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                pobjConirol.Select()
                                Return False
                            End If
                        End If
                    End If
                Next
            End If
        Next
        Return True

    End Function

    ''' <summary>
    ''' Resets the form and then sets it up for add or edit. Any non-null caller name forces add
    ''' mode, even when it matches none of the cases.
    ''' </summary>
    Public Sub CheckMode()
        Dim pstrKey(3), pstrValue(3) As String
        Dim pstrSegment As String
        Dim strResult As String
        Me.ResetControls(Controls, True)
        ctlContractSelector.BackColor = Me.BackColor
        ReDim marrValidCombination(3)
        ReDim marrValidCombination(0)(6)
        ReDim marrValidCombination(1)(6)
        ReDim marrValidCombination(2)(0)
        ReDim marrValidCombination(3)(0)
        marrValidCombination(0)(0) = "YYYYYNNNNNNN"
        marrValidCombination(0)(1) = "YYYYNNNNNNNN"
        marrValidCombination(0)(2) = "YYNYYNNNNNNN"
        marrValidCombination(0)(3) = "YYNYNNNNNNNN"
        marrValidCombination(0)(4) = "YYYNNNNNNNNN"
        marrValidCombination(0)(5) = "YYNNNNNNNNNN"
        marrValidCombination(0)(6) = "YNNNNNNNNNNN"
        marrValidCombination(1)(0) = "YYYYYNNNNNNN"
        marrValidCombination(1)(1) = "YYYYNNNNNNNN"
        marrValidCombination(1)(2) = "YYNYYNNNNNNN"
        marrValidCombination(1)(3) = "YYNYNNNNNNNN"
        marrValidCombination(1)(4) = "YYYNNNNNNNNN"
        marrValidCombination(1)(5) = "YYNNNNNNNNNN"
        marrValidCombination(1)(6) = "YNNNNNNNNNNN"
        mblnLoaded = False

        If Not mstrCallerName Is Nothing Then

            Select Case mstrCallerName.ToUpper()
                Case "USER LEVEL"
                    Me.Text = "User Level"
                    optUser.Checked = True
                    txtRLUserLevel.Text = "1"
                    txtRLType.Text = "1"

                Case "USER GROUP LEVEL"
                    Me.Text = "UserGroup Level"
                    optUserGroup.Checked = True
                    txtRLUserLevel.Text = "2"
                    txtRLType.Text = "1"

                ' SECURITY LEVEL and DEFAULT set the same values and differ only in the window
                ' title.
                Case "SECURITY LEVEL"
                    Me.Text = "Security Level"
                    txtRLUserLevel.Text = "1"
                    txtRLType.Text = "0"
                    chkDefault.Checked = True
                    optUser.Checked = True

                Case "DEFAULT"
                    Me.Text = "Default"
                    txtRLUserLevel.Text = "1"
                    txtRLType.Text = "0"
                    chkDefault.Checked = True
                    optUser.Checked = True

            End Select
            mlngId = ADD_MODE
        End If

        If mlngId <> ADD_MODE Then
            pstrKey(0) = Constants.RightsLimits.RLID
            pstrValue(0) = CStr(mlngId)
            ' If the fetch fails, the form is left reset and empty, and the rest of edit setup is
            ' skipped.
            Try
                strResult = mobjGetDataFromServer.GetDataFromServer(Constants.RightsLimits.SERVLET_NAME_PREEDIT_RIGHTSLIMITS, pstrKey, pstrValue, False, Nothing)
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            ' The helper must be set before FillintoUserControl, which reads market, segment and
            ' exchange from it.
            mobjRecordHelper = New RecordSplitter.RecordHelper(strResult)
            FillControlsWithValues()
            FillintoUserControl()
            pstrSegment = mobjRecordHelper.getFieldByName(ROW_DATA_START, RightLimitBean.f_Segment)
            ' A segment of "1" or no segment disables contract selection in edit mode.
            If (pstrSegment = "1") Or (pstrSegment = "") Then
                Me.ctlContractSelector.Enabled = False
                Me.btnClearContract.Enabled = False
                Me.btnSelectContract.Enabled = False
            End If
            ' A profile id with no login and no back-office id selects profile level 2. A login
            ' and a back-office id together select level 1. Any other combination leaves the level
            ' unchanged.
            If Me.txtUSProfileId.Text <> "" And Me.txtUSLOGINID.Text = "" And Me.txtUSBackOfficeId.Text = "" Then
                Me.SetUserProfile(Me.cboUserProfileLevel, 2)
            Else
                If Me.txtUSLOGINID.Text <> "" And Me.txtUSBackOfficeId.Text <> "" Then
                    Me.SetUserProfile(Me.cboUserProfileLevel, 1)
                End If
            End If
            Me.EnableDisableControls(False)
        Else
            Me.EnableDisableControls(False)
            ' Gives the helper every field name with an empty value, so getFieldByName calls in
            ' add mode find each field.
            mobjRecordHelper = New RecordSplitter.RecordHelper(MakeDataString())
            If Not (mstrProfileId Is Nothing) Then
                ' The profile name, not the id, is placed in txtUSProfileId, while the id goes
                ' into txtRLPFID.
                Me.txtRLPFID.Text = mstrProfileId
                Me.SetUserProfile(Me.cboUserProfileLevel, 2)
                If Not (mstrProfileName Is Nothing) Then
                    Me.txtUSProfileId.Text = mstrProfileName
                End If
                Me.chkDefault.Enabled = False
            Else
                If Not mobjListRightLimits Is Nothing Then
                    ' Login and back-office are copied only when both are present. Default is
                    ' still disabled whenever the list object exists.
                    If Not mobjListRightLimits.LoginId Is Nothing And Not mobjListRightLimits.BackofficeId Is Nothing Then
                        Me.SetUserProfile(Me.cboUserProfileLevel, 1)
                        Me.txtUSLOGINID.Text = mobjListRightLimits.LoginId
                        Me.txtUSBackOfficeId.Text = mobjListRightLimits.BackofficeId
                    End If
                    Me.chkDefault.Enabled = False
                End If
            End If

            ' Runs after the profile branches above, so a hidden profile can override an earlier
            ' level 2 choice with level 1.
            If Not Me.mobjCallingForm Is Nothing Then
                If Me.mblnProfileVisible = True Then
                    Me.cboUserProfileLevel.Enabled = True
                Else
                    Me.SetUserProfile(Me.cboUserProfileLevel, 1)
                End If
            End If
            txtRLBRID.Text = "1"
            ' In add mode the contract and symbol controls start disabled.
            Me.ctlContractSelector.Enabled = False
            Me.btnClearContract.Enabled = False
            Me.btnSelectContract.Enabled = False
            Me.pnlSymbolSeries.Enabled = False
            Me.btnFindSymbol.Enabled = False
        End If
    End Sub
End Class
