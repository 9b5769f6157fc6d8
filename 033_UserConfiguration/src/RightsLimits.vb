' Binds one rights-and-limits record, the row at ROW_DATA_START in mobjRecordHelper, to the
' controls of this user control. FillControlsWithValues and FillValuesFromControls pair each
' control with a record field by dropping the control name's first three characters, and they
' mirror each other: amounts are divided by AMOUNT_FACTOR for display and multiplied back on save,
' while check boxes, combos and option buttons are translated to and from the stored codes.
' Setting ProfileId clears every control and, when the owning list shows rights limits, switches
' to add mode. CheckValidCombination encodes which filters are filled as a Y/N string and accepts
' it only if it is among the combinations listed for the chosen hierarchy.
Option Strict Off
Option Explicit On

Imports System.Math
Imports RecordSplitter.DatabaseAccess
Imports MagicLibrary
Imports Constants.General
Imports Constants.RightLimitBean
Imports Constants.RightsLimits
Partial Public Class RightsLimits
    Inherits GUI.cmpUserControl

#Region " Properties "

    ''' <summary>
    ''' Write-only, so the parent form stored in mobjGetControlParent cannot be read back through
    ''' this property.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        Set(ByVal Value As System.Windows.Forms.Form)
            mobjGetControlParent = Value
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

    Public Property CallingForm() As System.Windows.Forms.Form
        Get
            Return mobjCallingForm
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            mobjCallingForm = Value
        End Set
    End Property

    Public Property ListRightLimits() As ListRightLimits
        Get
            Return mobjListRightLimits
        End Get
        Set(ByVal Value As ListRightLimits)
            mobjListRightLimits = Value
        End Set
    End Property

    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value
            ' Every assignment clears the controls first, even when no ListRightLimits is
            ' attached, so the old profile's values never survive a profile change.
            ResetControls(Me.Controls, True)
            ' ListRightLimits may not be assigned yet, so the null check keeps the mode switch
            ' from being attempted without it; add mode is entered only when that list shows
            ' rights limits.
            If mobjListRightLimits IsNot Nothing Then
                If mobjListRightLimits.ShowRightsLimits = True Then
                    mlngId = ADD_MODE
                    CheckMode()
                End If
            End If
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

    Public Property ProfileVisible() As Boolean
        Get
            ' Assigning to the property name returns the value just as Return would.
            ProfileVisible = mblnProfileVisible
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

    Public Property Level() As Integer
        Get
            Return mintLevel
        End Get
        Set(ByVal Value As Integer)
            mintLevel = Value
        End Set
    End Property

#End Region

#Region "Code to be added to InitializeComponent"
    Private Sub InitializeComponent_Custom()
        Me.txtRLSeries.CharacterCasing = CharacterCasing.Upper
        Me.txtRLInstrumentName.CharacterCasing = CharacterCasing.Upper
        'Max character limit
        Me.txtRLSymbol.MaxLength = 10
        Me.txtRLSeries.MaxLength = 2
        Me.txtRLInstrumentName.MaxLength = 8
        Me.txtRLOptionType.MaxLength = 2
        Me.txtRLFIELD3.MaxLength = LENGTH_TEXTFIELD30
        Me.txtRLFIELD4.MaxLength = LENGTH_TEXTFIELD254
        'Dropdown list style for combos
        Me.cboRLCategory.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboRLExchange.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboRLSegment.DropDownStyle = ComboBoxStyle.DropDownList
        'Tag for control validation for value range
        Me.txtRLMaxOrderQuantity.Tag = NUMERIC_TAG
        Me.txtRLStrikePrice.Tag = AMOUNT_TAG
        Me.txtRLTradeTurnoverLimit.Tag = AMOUNT_TAG
        Me.txtRLTurnoverLimit.Tag = AMOUNT_TAG
        Me.txtRLTradeGrossExposure.Tag = AMOUNT_TAG
        Me.txtRLTradeNetExposure.Tag = AMOUNT_TAG
        Me.txtRLGrossExposure.Tag = AMOUNT_TAG
        Me.txtRLNetExposure.Tag = AMOUNT_TAG
        Me.txtRLBuyAmount.Tag = AMOUNT_TAG
        Me.txtRLSellAmount.Tag = AMOUNT_TAG
        Me.txtRLBuyOutstandingAmount.Tag = AMOUNT_TAG
        Me.txtRLSellOutstandingAmount.Tag = AMOUNT_TAG
        Me.txtRLTotalBuyAmount.Tag = AMOUNT_TAG
        Me.txtRLTotalSellAmount.Tag = AMOUNT_TAG
        Me.txtRLMaxOrderValue.Tag = AMOUNT_TAG

        Me.chkRLTradeTurnoverLimit.Tag = 0
        Me.chkRLTurnoverLimit.Tag = 1
        Me.chkRLTradeGrossExposure.Tag = 2
        Me.chkRLTradeNetExposure.Tag = 3
        Me.chkRLGrossExposur.Tag = 4
        Me.chkRLNetExposure.Tag = 5
        Me.chkRLBuyAmount.Tag = 6
        Me.chkRLSellAmount.Tag = 7
        Me.chkRLBuyOutStandingAmount.Tag = 8
        Me.chkRLSellOutstandingAmount.Tag = 9
        Me.chkRLTotalBuyAmount.Tag = 10
        Me.chkRLTotalSellAmount.Tag = 11
        pnlSecurity.Visible = False
        ControlSpacing()
        mblnLoaded = True
        mobjFrmUserSearch = New Search.frmUserSearch
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        'The form of search for the Profile
        mobjFrmProfileSearch = New Search.frmProfileSearch
        AddHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile
        FillUserProfileLevel(cboUserProfileLevel)


    End Sub
#End Region

#Region "Methods"

    ''' <summary>
    ''' Despite its name this is an ordinary read/write property over mstrCallerName.
    ''' </summary>
    Public Property GetCallerName() As String
        Get
            Return mstrCallerName
        End Get
        Set(ByVal Value As String)
            mstrCallerName = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads each field from the record row and pushes it into the matching control, using the
    ''' control name minus its three-letter prefix as the field name, e.g. txtRLSymbol reads field
    ''' "RLSymbol".
    ''' </summary>
    Private Sub FillControlsWithValues()
        Dim strValue As String
        Dim strTradingSymbol As String
        Dim strType As String
        Dim strUserLevel As String
        Dim objControl, objChildControl As System.Windows.Forms.Control
        Dim arrControls As System.Windows.Forms.Control.ControlCollection
        Dim cmbComboBox As System.Windows.Forms.ComboBox
        Dim strExchangeID As String
        Dim strSegID As String
        Dim strMarketId As String
        Dim lstbox As System.Windows.Forms.ListBox
        For Each objControl In Me.Controls
            ' Controls are matched by the full runtime type name, so a control of a derived type
            ' compares unequal and is skipped.
            If objControl.GetType.ToString = TYPE_TEXT_BOX Then
                strValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3))
                ' Amounts are stored scaled, so a stored value v is shown as v / AMOUNT_FACTOR;
                ' the empty check comes first because CDbl cannot convert an empty string.
                If objControl.Tag = AMOUNT_TAG Then
                    If strValue <> "" Then
                        objControl.Text = CStr(CDbl(mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3))) / AMOUNT_FACTOR)
                    Else
                        objControl.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3))
                    End If
                Else
                    objControl.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3))
                End If
            End If
            ' An empty date field leaves the picker at whatever value it already had.
            If objControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then
                If mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3)) <> "" Then
                    CType(objControl, System.Windows.Forms.DateTimePicker).Value = CDate(mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3)))
                End If
            End If
            If objControl.GetType.ToString = TYPE_CHECK_BOX Then
                SetCheckControlValue(objControl, mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3)))
            End If
            ' Combos are not set inside the loop; their stored ids are only collected here and
            ' applied after the loop in a fixed order.
            If objControl.GetType.ToString = TYPE_COMBO_BOX Then

                If objControl.Name.ToString = "cboRLSegment" Then
                    strSegID = mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3))
                End If
                If objControl.Name.ToString = "cboRLExchange" Then
                    strExchangeID = mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3))
                End If
                If objControl.Name.ToString = "cboRLMarket" Then
                    strMarketId = mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3))
                End If
                ' The stored category id is turned into display text through GetCategoryType; an
                ' empty field gives an empty category.
                If objControl.Name.ToString = "cboRLCategory" Then
                    If mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3)) <> "" Then
                        strType = GetCategoryType(mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.Substring(3)))
                    Else
                        strType = ""
                    End If
                End If
            End If
            ' Only text boxes directly inside a panel are filled, one level deep; other controls
            ' in a panel are not touched here.
            If objControl.GetType.ToString = TYPE_PANEL Then
                For Each objChildControl In objControl.Controls
                    If objChildControl.GetType.ToString = TYPE_TEXT_BOX Then
                        strValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, objChildControl.Name.Substring(3))
                        If objChildControl.Tag = AMOUNT_TAG Then
                            If strValue <> "" Then
                                objChildControl.Text = CStr(CDbl(mobjRecordHelper.getFieldByName(ROW_DATA_START, objChildControl.Name.Substring(3))) / AMOUNT_FACTOR)
                            Else
                                objChildControl.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, objChildControl.Name.Substring(3))
                            End If
                        Else
                            objChildControl.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, objChildControl.Name.Substring(3))
                        End If
                    End If
                Next
            End If

            ' Whatever list box matches, the parsed order types are applied to lbxRLOrderType.
            If objControl.GetType.ToString = TYPE_LIST_BOX Then
                Dim strOrderType As String = mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3))
                Call SetOrderType(strOrderType, lbxRLOrderType)
            End If

        Next
        ' Applied after the loop: category text first, then exchange, then market and segment.
        cboRLCategory.Text = strType
        mobjUtilityEMS.SetExchangeId(cboRLExchange, strExchangeID)
        ' The flag is true only while market and segment are being set, and it is cleared again
        ' right after both calls.
        mblnFillingOnEdit = True
        mobjUtilityEMS.SetMarketId(cboRLMarket, strMarketId)
        mobjUtilityEMS.SetSegmentId(cboRLSegment, strSegID)
        mblnFillingOnEdit = False

        ' A type of "0" marks a default limit; any other value leaves chkDefault as the reset left
        ' it, matching the "0"/"1" written by FillValuesFromControls.
        strTradingSymbol = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_Type)
        strUserLevel = mobjRecordHelper.getFieldByName(ROW_DATA_START, f_UserLevel)

        If strTradingSymbol = "0" Then
            chkDefault.Checked = True
        End If

        ' Level "1" selects the user option and "2" the user-group option; any other value changes
        ' neither.
        If strUserLevel = "1" Then
            optUser.Checked = True
        ElseIf strUserLevel = "2" Then
            optUserGroup.Checked = True
        End If

        arrControls = pnlRightsControls.Controls
        ' The permissions field must hold an integer, since CInt fails on an empty or non-numeric
        ' value; SetLimitsPercentage maps it onto the controls of pnlRightsControls.
        SetLimitsPercentage(arrControls, CInt(mobjRecordHelper.getFieldByName(ROW_DATA_START, RL_PERMISSIONS)))


    End Sub

    ''' <summary>
    ''' Reverse of FillControlsWithValues: writes each control's value back into the record row
    ''' under the same prefix-stripped field name.
    ''' </summary>
    Private Sub FillValuesFromControls()
        Dim objControl, objChildControl As System.Windows.Forms.Control
        Dim arrControls As System.Windows.Forms.Control.ControlCollection
        Dim lst As System.Windows.Forms.ListBox
        Dim cmbComboBox As System.Windows.Forms.ComboBox

        For Each objControl In Me.Controls
            If objControl.GetType.ToString = TYPE_TEXT_BOX Then
                If CStr(objControl.Tag) = AMOUNT_TAG Then
                    If objControl.Text.Trim.Length > 0 Then
                        ' A displayed amount is scaled back up, e.g. text "12.5" is stored as
                        ' CStr(12.5 * AMOUNT_FACTOR); blank text is stored blank.
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3), CStr(CDbl(objControl.Text.Trim) * AMOUNT_FACTOR))
                    Else
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3), objControl.Text.Trim)
                    End If
                Else
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3), objControl.Text.Trim)
                End If
            End If
            ' Pickers that are hidden leave their record field unchanged.
            If objControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then
                If objControl.Visible = True Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3), CType(objControl, System.Windows.Forms.DateTimePicker).Value)
                End If
            End If
            ' Check boxes are stored as "Y" or "N".
            If objControl.GetType.ToString = TYPE_CHECK_BOX Then
                If CType(objControl, System.Windows.Forms.CheckBox).Checked = True Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3), "Y")
                Else
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3), "N")
                End If
            End If
            ' The four named combos store ids, not display text: segment, exchange and market ids
            ' through mobjUtilityEMS, and category through GetCategoryTypeId.
            If objControl.GetType.ToString = TYPE_COMBO_BOX Then
                If objControl.Name.ToString = "cboRLSegment" Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3), mobjUtilityEMS.GetSegmentId(cboRLSegment))
                End If
                If objControl.Name.ToString = "cboRLExchange" Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3), mobjUtilityEMS.GetExchangeId(cboRLExchange))
                End If
                If objControl.Name.ToString = "cboRLMarket" Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3), mobjUtilityEMS.GetMarketId(cboRLMarket))
                End If
                If objControl.Name.ToString = "cboRLCategory" Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3), GetCategoryTypeId(cboRLCategory.Text.Trim))
                End If
                ' Any combo field that now parses to zero or less is blanked, so an id of "0" is
                ' stored as ""; a non-numeric value here would make CDbl fail.
                If Not mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3)) Is Nothing Then
                    If mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3)).Trim.Length > 0 Then
                        If CDbl(mobjRecordHelper.getFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3)).Trim) <= 0 Then
                            mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3), "")
                        End If
                    End If
                End If
            End If
            If objControl.GetType.ToString = TYPE_PANEL Then
                For Each objChildControl In objControl.Controls
                    If objChildControl.GetType.ToString = TYPE_TEXT_BOX Then
                        If CStr(objChildControl.Tag) = AMOUNT_TAG Then
                            If objChildControl.Text.Trim.Length > 0 Then
                                ' Panel amounts pass through Decimal before CStr, so the stored
                                ' text is written in plain decimal notation, not Double
                                ' formatting.
                                mobjRecordHelper.setFieldByName(ROW_DATA_START, objChildControl.Name.ToString.Substring(3), CStr(CDec(CDbl(objChildControl.Text) * AMOUNT_FACTOR)))
                            Else
                                mobjRecordHelper.setFieldByName(ROW_DATA_START, objChildControl.Name.ToString.Substring(3), objChildControl.Text.Trim)
                            End If
                        Else
                            mobjRecordHelper.setFieldByName(ROW_DATA_START, objChildControl.Name.ToString.Substring(3), objChildControl.Text.Trim)
                        End If
                    End If
                Next
            End If
            ' Only lbxRLOrderType is saved; GetOrderTypes encodes its selections into one field
            ' value.
            If objControl.GetType.ToString = TYPE_LIST_BOX Then
                If objControl.Name.ToString = "lbxRLOrderType" Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, objControl.Name.ToString.Substring(3), GetOrderTypes(lbxRLOrderType))
                End If
            End If
        Next

        ' Written after the loop so the permissions value always comes from the check boxes in
        ' pnlRightsControls.
        mobjRecordHelper.setFieldByName(ROW_DATA_START, RL_PERMISSIONS, CStr(GetCheckedLimitsPercentage(pnlRightsControls.Controls)))

        ' Type "0" marks the default limit and "1" any other limit, the codes
        ' FillControlsWithValues reads back.
        If chkDefault.Checked = True Then
            mobjRecordHelper.setFieldByName(ROW_DATA_START, f_Type, "0")
        Else
            mobjRecordHelper.setFieldByName(ROW_DATA_START, f_Type, "1")
        End If

        ' With neither option checked, the stored user level is left as it was.
        If optUser.Checked = True Then
            mobjRecordHelper.setFieldByName(ROW_DATA_START, f_UserLevel, "1")
        ElseIf optUserGroup.Checked = True Then
            mobjRecordHelper.setFieldByName(ROW_DATA_START, f_UserLevel, "2")
        End If
    End Sub
    ''' <summary>
    ''' Returns True on every path; its real effect is filling txtRLExpiryDate and the market and
    ''' segment texts from the current selections.
    ''' </summary>
    Private Function CheckSegmentSecurityContractValid() As Boolean
        Dim strMktSgtValue As String
        Dim objMarketId As String
        Dim objSegmentId As String

        objMarketId = mobjUtilityEMS.GetMarketId(cboRLMarket)
        objSegmentId = mobjUtilityEMS.GetSegmentId(cboRLSegment)

        strMktSgtValue = objSegmentId

        ' Above the equity segment or market, a contract is expected: all five selector parts
        ' empty means no contract, so the expiry is cleared; otherwise the long expiry date is
        ' computed from the exchange id, the selector's expiry and the market id.
        If strMktSgtValue > SGT_EQUITY_VALUE OrElse objMarketId > MKT_EQUITY_VALUE Then
            If CStr(ctlContractSelector.InstrumentName) = "" AndAlso CStr(ctlContractSelector.Symbol) = "" AndAlso CStr(ctlContractSelector.ExpiryDate) = "" AndAlso CStr(ctlContractSelector.DisplayStrikePrice) = "" AndAlso CStr(ctlContractSelector.OptionType) = "" Then
                txtRLExpiryDate.Text = ""
                Return True
            Else
                txtRLExpiryDate.Text = mobjUtilityScript.GetLongExpiryDateForScript(CInt(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text)), ctlContractSelector.ExpiryDate, mobjUtilityEMS.GetMarketId(cboRLMarket.Text))
            End If
        ElseIf strMktSgtValue = SGT_EQUITY_VALUE OrElse objMarketId = MKT_EQUITY_VALUE Then
            If txtRLSymbol.Text.Trim = "" And txtRLSeries.Text.Trim = "" Then
                Return True
            End If
        End If

        ' A blank market text is filled from the market that GetMarketId returns for the segment
        ' id, and the segment text is set only when the segment id is above zero.
        If cboRLMarket.Text = "" Then cboRLMarket.Text = mobjUtilityEMS.GetMarketString(mobjUtilityEMS.GetMarketId(strMktSgtValue))
        If strMktSgtValue > 0 Then cboRLSegment.Text = mobjUtilityEMS.GetSegmentString(strMktSgtValue)

        Return True
    End Function
#End Region

#Region "Validations"


    ''' <summary>
    ''' Builds a 12-character Y/N pattern of filled filters in fixed order: user ids, category,
    ''' exchange, market, segment, a constant N, instrument, symbol, series, expiry, strike price,
    ''' option type; e.g. only a login id and an exchange give "YNYNNNNNNNNN".
    ''' </summary>
    Private Function CheckValidCombination() As Boolean

        Dim intHierarchyOrder As Integer
        Dim intLoopCounter As Integer
        Dim strUserLevel As String

        ' Any one of the four id text boxes counts as the user position being filled.
        If txtUSLOGINID.Text.Trim.Length > 0 Or txtUSBackOfficeId.Text.Trim.Length > 0 Or txtUSProfileId.Text.Trim.Length > 0 Or txtRLPFID.Text.Trim.Length > 0 Then
            strUserLevel = "Y"
        Else
            strUserLevel = "N"
        End If

        ' SelectedIndex 0 counts as not chosen, just as -1 does, so the first list entry never
        ' sets a Y.
        If cboRLCategory.SelectedIndex > 0 Then
            strUserLevel = strUserLevel + "Y"
        Else
            strUserLevel = strUserLevel + "N"
        End If

        If cboRLExchange.SelectedIndex > 0 Then
            strUserLevel = strUserLevel + "Y"
        Else
            strUserLevel = strUserLevel + "N"
        End If

        If cboRLMarket.SelectedIndex > 0 Then
            strUserLevel = strUserLevel + "Y"
        Else
            strUserLevel = strUserLevel + "N"
        End If

        If cboRLSegment.SelectedIndex > 0 Then
            strUserLevel = strUserLevel + "Y"
        Else
            strUserLevel = strUserLevel + "N"
        End If


        ' The sixth position is always N, so a valid combination needs N there to match.
        strUserLevel = strUserLevel + "N"

        If ctlContractSelector.InstrumentName.Trim.Length > 0 Then
            strUserLevel = strUserLevel + "Y"
        Else
            strUserLevel = strUserLevel + "N"
        End If

        ' The symbol counts as filled if either the contract selector or the symbol text box has
        ' one.
        If ctlContractSelector.Symbol.Trim.Length > 0 Or txtRLSymbol.Text.Trim.Length > 0 Then
            strUserLevel = strUserLevel + "Y"
        Else
            strUserLevel = strUserLevel + "N"
        End If

        If txtRLSeries.Text.Trim.Length > 0 Then
            strUserLevel = strUserLevel + "Y"
        Else
            strUserLevel = strUserLevel + "N"
        End If

        If ctlContractSelector.ExpiryDate.Trim.Length > 0 Then
            strUserLevel = strUserLevel + "Y"
        Else
            strUserLevel = strUserLevel + "N"
        End If

        If ctlContractSelector.DisplayStrikePrice.Trim.Length > 0 Then
            strUserLevel = strUserLevel + "Y"
        Else
            strUserLevel = strUserLevel + "N"
        End If

        If ctlContractSelector.OptionType.Trim.Length > 0 Then
            strUserLevel = strUserLevel + "Y"
        Else
            strUserLevel = strUserLevel + "N"
        End If

        ' Picks the combination list: user 0, user group 1, default user 2, default user group 3;
        ' with neither option checked the index stays at its Integer default of 0.
        If chkDefault.Checked = True Then
            If optUser.Checked = True Then
                intHierarchyOrder = 2
            ElseIf optUserGroup.Checked = True Then
                intHierarchyOrder = 3
            End If
        Else
            If optUser.Checked = True Then
                intHierarchyOrder = 0
            ElseIf optUserGroup.Checked = True Then
                intHierarchyOrder = 1
            End If
        End If

        ' Only an exact match of the whole pattern with an entry in the chosen list passes;
        ' anything else returns False.
        For intLoopCounter = 0 To marrValidCombination(intHierarchyOrder).Length - 1
            If marrValidCombination(intHierarchyOrder)(intLoopCounter) = strUserLevel Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region

End Class
