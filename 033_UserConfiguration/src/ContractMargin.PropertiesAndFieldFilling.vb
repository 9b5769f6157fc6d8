' Moves contract margin data between this editor's controls and one row of a record helper, and
' exposes properties a host form sets. Field names come from control names minus their first three
' characters. FillValuesFromControls writes control values into row ROW_DATA_START, and
' FillControlsWithValues reads them back. Amount-tagged text is multiplied by AMOUNT_FACTOR on the
' way out and divided by it on the way in. MakeDataString builds a header string from the same
' naming rule, and FillintoUserControl copies contract fields into ctlContractSelector. ChkSegment
' and ChkMarginContraints return False when required input is missing or inconsistent.
Imports Constants
Imports RecordSplitter
Imports GUI
Imports System.Configuration
Imports Search
Imports MagicLibrary
Imports Utilities


Partial Public Class ContractMargin
    Inherits cmpUserControl

#Region "Property Definitions"

    ''' <summary>
    ''' Write-only: the form is only stored in mobjGetControlParent, and no getter is offered here.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal Value As Form)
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

    Public Property CallingForm() As Object
        Get
            CallingForm = mobjCallingForm
        End Get
        Set(ByVal Value As Object)
            mobjCallingForm = Value
        End Set
    End Property

    Public Property ListContractMargin() As ListContractMargin
        Get
            Return mobjListContractMargin
        End Get
        Set(ByVal Value As ListContractMargin)
            mobjListContractMargin = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter always stores the value, but it switches to add mode only in one case. The value
    ''' must be non-Nothing, ListContractMargin must already be set, and its ShowContractMargin must
    ''' be True. So ListContractMargin has to be assigned before ProfileId for the mode change to
    ''' happen.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value
            If Not mstrProfileId Is Nothing Then
                If Not mobjListContractMargin Is Nothing Then
                    If mobjListContractMargin.ShowContractMargin Then
                        ' Sets the id to ADD_MODE before CheckMode runs, so CheckMode sees the new
                        ' mode.
                        mlngId = ADD_MODE
                        CheckMode()
                    End If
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
            Return mblnProfileVisible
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

#End Region

#Region "Private Functions"

    Private Sub InitializeComponent_Custom()
        cboCMEXID.DropDownStyle = ComboBoxStyle.DropDownList
        cboCMSegmentId.DropDownStyle = ComboBoxStyle.DropDownList
        cboCMMarginType.DropDownStyle = ComboBoxStyle.DropDownList
        cboCMSpecialMarginType.DropDownStyle = ComboBoxStyle.DropDownList
        cboCMLienMarginType.DropDownStyle = ComboBoxStyle.DropDownList
        cboCMFIELD3.DropDownStyle = ComboBoxStyle.DropDownList

        txtCMSeries.CharacterCasing = CharacterCasing.Upper

        txtCMValue.Tag = AMOUNT_TAG
        txtCMSpecialValue.Tag = AMOUNT_TAG
        txtCMLienValue.Tag = AMOUNT_TAG
        txtCMStrikePrice.Tag = AMOUNT_OPTIONAL_TAG
        txtCMFIELD1.Tag = AMOUNT_TAG

        txtCMGroup.Text = "0"

        mobjFrmUserSearch = New Search.frmUserSearch
        mobjFrmProfileSearch = New Search.frmProfileSearch

        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        AddHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile

        FillUserProfileLevel(cboUserProfilelevel)


    End Sub


    ''' <summary>
    ''' Clears the two id boxes and puts the group back to "0", the same starting value the custom
    ''' initialisation gives txtCMGroup.
    ''' </summary>
    Private Sub FillDefaultValuesInControls()

        txtCMSGId.Text = ""
        txtCMCNID.Text = ""
        txtCMGroup.Text = "0"


    End Sub

    ''' <summary>
    ''' The getter converts mlngId with CType, and the setter stores the Integer unchanged.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return CType(mlngId, Integer)
        End Get
        Set(ByVal Value As Integer)
            mlngId = Value
        End Set
    End Property


    ''' <summary>
    ''' Walks a control collection and clears each control by kind. Group boxes and panels are
    ''' handled by recursion, so nested controls are reached at any depth.
    ''' </summary>
    Private Sub ResetControls(ByRef pobjControl As Control.ControlCollection)
        Dim lobjControl As Control

        For Each lobjControl In pobjControl
            ' Matching is on the exact runtime type name, so a control derived from TextBox,
            ' ListBox and so on has a different name and is skipped.
            If lobjControl.GetType().ToString() = TYPE_TEXT_BOX Then
                lobjControl.Text = ""
            End If
            If lobjControl.GetType().ToString() = TYPE_LIST_BOX Then
                CType(lobjControl, ListBox).ClearSelected()
            End If
            If lobjControl.GetType().ToString() = TYPE_CHECK_BOX Then
                CType(lobjControl, CheckBox).Checked = False
            End If
            If lobjControl.GetType().ToString() = TYPE_COMBO_BOX Then
                ' An index of -1 leaves the combo box with no selection.
                CType(lobjControl, ComboBox).SelectedIndex = -1
            End If
            If lobjControl.GetType().ToString() = TYPE_GROUP_BOX Then
                ResetControls(lobjControl.Controls)
            End If
            If lobjControl.GetType().ToString() = TYPE_PANEL Then
                ResetControls(lobjControl.Controls)
            End If
        Next 'lobjControl

        ' These selector fields are cleared after the loop, so they are cleared again on every
        ' recursive call as well.
        ctlContractSelector.InstrumentName = ""
        ctlContractSelector.Symbol = ""
        ctlContractSelector.ExpiryDate = ""
        ctlContractSelector.DisplayStrikePrice = ""
        ctlContractSelector.OptionType = ""

    End Sub

    ''' <summary>
    ''' Copies the top-level controls into row ROW_DATA_START of mobjRecordHelper, using each
    ''' control name minus its first three characters as the field name. For example, txtCMValue
    ''' becomes field CMValue. CDbl throws on non-numeric text, so amount fields must hold numbers
    ''' or be blank.
    ''' </summary>
    Private Sub FillValuesFromControls()

        Dim strValue As String

        Dim lobjControl As Control
        Dim lobjSubControl As Control
        Dim objListBox As ListBox
        Dim objCombobox As ComboBox

        For Each lobjControl In Me.Controls
            If lobjControl.GetType().ToString() = TYPE_TEXT_BOX Then
                If CType(lobjControl, TextBox).Tag = AMOUNT_TAG Or CType(lobjControl, TextBox).Tag = AMOUNT_OPTIONAL_TAG Then
                    If lobjControl.Text.Trim.Length > 0 Then
                        ' Worked case: the text " 12.5 " is trimmed and stored as the string form
                        ' of 12.5 * AMOUNT_FACTOR. Blank text is stored as an empty field.
                        strValue = CStr(CDbl(lobjControl.Text.Trim) * AMOUNT_FACTOR)
                    Else
                        strValue = ""
                    End If
                ElseIf CType(lobjControl, TextBox).Tag = PERCENTAGE_TAG Then
                    If lobjControl.Text.Trim.Length > 0 Then
                        strValue = CStr(CDbl(lobjControl.Text.Trim) * AMOUNT_FACTOR)
                    Else
                        strValue = ""
                    End If
                ElseIf CType(lobjControl, TextBox).Tag = "" Then
                    strValue = lobjControl.Text.Trim
                End If

                ' Substring(3) needs a name of at least three characters and assumes a
                ' three-letter prefix such as txt, cbo or lbx.
                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), strValue)

            End If

            ' Combo boxes store an id rather than their display text. Segment, exchange and market
            ' ids come from mobjUtilityEMS, and the four margin-type combos go through
            ' GetMarginTypeId.
            If lobjControl.GetType().ToString() = TYPE_COMBO_BOX Then
                If lobjControl.Name.ToString = "cboCMSegmentId" Then
                    strValue = mobjUtilityEMS.GetSegmentId(cboCMSegmentId)
                End If
                If lobjControl.Name.ToString = "cboCMEXID" Then
                    strValue = mobjUtilityEMS.GetExchangeId(cboCMEXID)
                End If

                If lobjControl.Name.ToString = "cboCMMarketId" Then
                    strValue = mobjUtilityEMS.GetMarketId(cboCMMarketId)
                End If

                If lobjControl.Name.ToString = "cboCMMarginType" Or _
                lobjControl.Name.ToString = "cboCMSpecialMarginType" Or _
                lobjControl.Name.ToString = "cboCMLienMarginType" Or _
                lobjControl.Name.ToString = "cboCMFIELD3" Then
                    strValue = GetMarginTypeId(CType(lobjControl, ComboBox))
                End If

                ' An id that parses to zero or less is stored as an empty field. For example, "0"
                ' or "-1" becomes "".
                If strValue.Trim.Length > 0 Then
                    If CDbl(strValue.Trim) <= 0 Then
                        strValue = ""
                    End If
                End If
                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), strValue)
            End If

            ' Only direct text-box children of a top-level panel are stored, so deeper nesting is
            ' not reached here. Only amount tags are scaled; any other tag, including a percentage
            ' tag, is stored as trimmed text.
            If lobjControl.GetType().ToString() = TYPE_PANEL Then
                For Each lobjSubControl In lobjControl.Controls
                    If lobjSubControl.GetType().ToString() = TYPE_TEXT_BOX Then
                        If CStr(lobjSubControl.Tag) = AMOUNT_TAG Or CStr(lobjSubControl.Tag) = AMOUNT_OPTIONAL_TAG Then
                            If lobjSubControl.Text.Trim.Length > 0 Then
                                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjSubControl.Name.ToString.Substring(3), CStr(CDbl(lobjSubControl.Text.Trim) * AMOUNT_FACTOR))
                            Else
                                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjSubControl.Name.ToString.Substring(3), lobjSubControl.Text.Trim)
                            End If
                        Else
                            mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjSubControl.Name.ToString.Substring(3), lobjSubControl.Text.Trim)
                        End If
                    End If
                Next
            End If

            ' Only lbxCMOrderType is stored among list boxes, with its value built by
            ' GetOrderTypes.
            If lobjControl.GetType().ToString() = TYPE_LIST_BOX Then
                If lobjControl.Name.ToString = "lbxCMOrderType" Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), GetOrderTypes(lbxCMOrderType))
                End If
            End If

            ' A hidden date picker is stored as an empty field, and a visible one as its Value.
            If lobjControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                If lobjControl.Visible = True Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), CDate(CType(lobjControl, DateTimePicker).Value))
                Else
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), "")
                End If

            End If
        Next 'lobjControl
    End Sub

    ''' <summary>
    ''' Loads ctlContractSelector from the record row and from the text boxes that
    ''' FillControlsWithValues filled. Segment and exchange ids are read from the record, while the
    ''' exchange and market passed to SetExchangeMarket come from the combo text, so they reflect
    ''' what the combos show.
    ''' </summary>
    Private Sub FillintoUserControl()
        Dim strSegmentId As String
        Dim strExchangeId As String

        strSegmentId = mobjRecordHelper.getFieldByName(ROW_DATA_START, ContractMarginBean.f_SegmentId)

        strExchangeId = mobjRecordHelper.getFieldByName(ROW_DATA_START, ContractMarginBean.f_ExId)

        ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboCMEXID.Text), mobjUtilityEMS.GetMarketId(cboCMMarketId.Text))



        ctlContractSelector.InstrumentName = txtCMInstrumentName.Text

        ' Unless the segment id is "1", the symbol moves into the selector and txtCMSymbol is
        ' cleared, so the symbol is then held only by the selector.
        If strSegmentId.ToUpper.Trim <> "1" Then
            ctlContractSelector.Symbol = txtCMSymbol.Text
            txtCMSymbol.Text = ""

        End If


        ' The expiry list for the exchange is loaded before one date is picked from it.
        ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(strExchangeId)
        If txtCMExpiryDate.Text.Trim.Length > 0 Then
            ' The expiry text is read as a Long and the exchange id as an Integer, so both must be
            ' numeric whenever an expiry date is present.
            ctlContractSelector.ExpiryDate = mobjUtilityScript.GetStringExpiryDate(CInt(strExchangeId), CLng(txtCMExpiryDate.Text), mobjUtilityEMS.GetMarketId(cboCMMarketId.Text))
        Else
            ctlContractSelector.ExpiryDate = ""

        End If

        ctlContractSelector.DisplayStrikePrice = txtCMStrikePrice.Text
        ctlContractSelector.OptionType = txtCMOptionType.Text


    End Sub

    ''' <summary>
    ''' Fills the controls from row ROW_DATA_START in two passes. The first pass only reads combo
    ''' ids: it sets the four margin-type combos at once and holds the segment, exchange and market
    ''' ids. Those three are then applied in the order exchange, market, segment. The second pass
    ''' fills text boxes, panel text boxes, date pickers and the order-type list.
    ''' </summary>
    Private Sub FillControlsWithValues()
        Dim lobjControl As Control
        Dim strValue As String
        Dim lobjSubControl As Control
        Dim strExchangeId As String
        Dim strMarketId As String
        Dim strSegmentId As String
        Dim lobjListBox As ListBox
        Dim lobjCombobox As ComboBox

        For Each lobjControl In Me.Controls
            If lobjControl.GetType().ToString() = TYPE_COMBO_BOX Then
                strValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                If lobjControl.Name.ToString = "cboCMSegmentId" Then
                    strSegmentId = strValue
                End If
                If lobjControl.Name.ToString = "cboCMEXID" Then
                    strExchangeId = strValue
                End If
                If lobjControl.Name.ToString = "cboCMMarketId" Then
                    strMarketId = strValue
                End If
                If lobjControl.Name.ToString = "cboCMMarginType" Or _
                lobjControl.Name.ToString = "cboCMSpecialMarginType" Or _
                lobjControl.Name.ToString = "cboCMLienMarginType" Or _
                lobjControl.Name.ToString = "cboCMFIELD3" Then
                    SetMarginTypeId(CType(lobjControl, ComboBox), strValue)
                End If
            End If
        Next 'lobjControl
        ' The exchange is set outside the flagged block, and only the market and segment calls run
        ' with mblnFillingOnEdit set.
        mobjUtilityEMS.SetExchangeId(cboCMEXID, strExchangeId)

        mblnFillingOnEdit = True 'Flag used to avoid setting the value of strike price to special price when  filling control values while editing
        mobjUtilityEMS.SetMarketId(cboCMMarketId, strMarketId)
        mobjUtilityEMS.SetSegmentId(cboCMSegmentId, strSegmentId)
        mblnFillingOnEdit = False

        For Each lobjControl In Me.Controls
            If lobjControl.GetType().ToString() = TYPE_TEXT_BOX Then
                strValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                ' This is the inverse of FillValuesFromControls. A stored "1250" shows as the
                ' string form of 1250 / AMOUNT_FACTOR, and a blank value shows as empty text.
                If lobjControl.Tag = AMOUNT_TAG Or lobjControl.Tag = AMOUNT_OPTIONAL_TAG Then
                    If strValue.Trim <> "" Then
                        lobjControl.Text = CStr(CDbl(strValue) / AMOUNT_FACTOR)
                    Else
                        lobjControl.Text = ""
                    End If

                ElseIf lobjControl.Tag = PERCENTAGE_TAG Then
                    If strValue.Trim <> "" Then
                        lobjControl.Text = CStr(CDbl(strValue) / AMOUNT_FACTOR)
                    Else
                        lobjControl.Text = ""
                    End If
                Else
                    ' Text boxes without an amount or percentage tag show the raw stored string.
                    lobjControl.Text = strValue
                End If
            End If

            ' Only direct text-box children of a panel are filled. Amount-tagged ones are scaled
            ' back and all others get the raw value, matching how FillValuesFromControls stores
            ' them.
            If lobjControl.GetType().ToString() = TYPE_PANEL Then
                For Each lobjSubControl In lobjControl.Controls
                    If lobjSubControl.GetType().ToString() = TYPE_TEXT_BOX Then
                        strValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjSubControl.Name.Substring(3))
                        If lobjSubControl.Tag = AMOUNT_TAG Or lobjSubControl.Tag = AMOUNT_OPTIONAL_TAG Then
                            If strValue.Trim <> "" Then
                                lobjSubControl.Text = CStr(CDbl(mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjSubControl.Name.Substring(3))) / AMOUNT_FACTOR)
                            Else
                                lobjSubControl.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjSubControl.Name.Substring(3))
                            End If
                        Else
                            lobjSubControl.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjSubControl.Name.Substring(3))
                        End If
                    End If
                Next
            End If

            If lobjControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                ' An empty stored date leaves the picker's current value in place, because a
                ' picker cannot be set to blank.
                If mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3)) <> "" Then
                    CType(lobjControl, DateTimePicker).Value = CDate(mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3)))
                End If
            End If

            If lobjControl.GetType().ToString() = TYPE_LIST_BOX Then

                ' As when saving, only lbxCMOrderType is restored, through SetOrderType.
                If lobjControl.Name.ToString = "lbxCMOrderType" Then
                    SetOrderType(mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3)), lbxCMOrderType)
                End If
            End If
        Next 'lobjControl
    End Sub

    ''' <summary>
    ''' Builds "0||~1|~" followed by the field names, each ending in "|", then "~", then one "|" per
    ''' field. For example, the controls txtCMValue and cboCMEXID give "0||~1|~CMValue|CMEXID|~||".
    ''' It lists top-level text boxes, date pickers, group boxes, combo boxes and list boxes, plus
    ''' text boxes directly inside panels. Both strings start as Nothing, which VB concatenates as
    ''' empty, so with no matching controls the result is "0||~1|~~".
    ''' </summary>
    Private Function MakeDataString() As String
        Dim strControls As String
        Dim strControlTypes As String
        Dim lobjControl As Control
        Dim lobjSubControl As Control

        For Each lobjControl In Me.Controls
            If lobjControl.GetType().ToString() = TYPE_TEXT_BOX Or _
            lobjControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Or _
            lobjControl.GetType().ToString() = TYPE_GROUP_BOX Or _
            lobjControl.GetType().ToString() = TYPE_COMBO_BOX Or _
                lobjControl.GetType().ToString() = TYPE_LIST_BOX Then

                strControls = strControls & lobjControl.Name.ToString.Substring(3) & "|"
                strControlTypes = strControlTypes & "|"

            End If
            If lobjControl.GetType().ToString() = TYPE_PANEL Then
                For Each lobjSubControl In lobjControl.Controls
                    If lobjSubControl.GetType().ToString() = TYPE_TEXT_BOX Then
                        strControls = strControls & lobjSubControl.Name.ToString.Substring(3) & "|"
                        strControlTypes = strControlTypes & "|"
                    End If
                Next
            End If
        Next 'lobjControl

        MakeDataString = "0||~1|~" & strControls & "~" & strControlTypes
    End Function

    ''' <summary>
    ''' Returns True when no segment is chosen or the segment is not one of those checked. For
    ''' futures, options and commodity segments, the selector must return a blank IsValidContract
    ''' message. For equity, symbol and series must be both filled or both empty.
    ''' </summary>
    Private Function ChkSegment() As Boolean
        If cboCMSegmentId.Text <> "" Then
            If cboCMSegmentId.Text.ToString.ToUpper = SGT_FUTURES.ToUpper Or _
            cboCMSegmentId.Text.ToString.ToUpper = SGT_OPTIONS Or _
            cboCMSegmentId.Text.ToString.ToUpper = SGT_COMM_CASH Or _
             cboCMSegmentId.Text.ToString.ToUpper = SGT_COMM_FUTURES Or _
            cboCMSegmentId.Text.ToString.ToUpper = SGT_COMM_OPTIONS Then

                Dim strMessage As String
                strMessage = ctlContractSelector.IsValidContract
                If strMessage.Trim <> "" Then
                    Return False
                End If
            ElseIf cboCMSegmentId.Text.ToString.ToUpper = SGT_EQUITY.ToUpper Then
                ' And binds tighter than Or, so this reads as (both filled) or (both empty).
                ' Symbol "ABC" with a blank series reaches the Else branch and returns False.
                If txtCMSymbol.Text.Trim <> "" And txtCMSeries.Text.Trim <> "" Or _
                txtCMSymbol.Text.Trim = "" And txtCMSeries.Text.Trim = "" Then
                Else
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Each of the four value boxes with a non-empty Tag must contain non-blank text. The method
    ''' returns False at the first blank one and True if none is blank. The custom initialisation
    ''' tags all four, so they are required unless their tags are cleared.
    ''' </summary>
    Private Function ChkMarginContraints() As Boolean

        If txtCMValue.Tag <> "" Then
            If txtCMValue.Text.Trim = "" Then
                Return False
            End If

        End If
        If txtCMLienValue.Tag <> "" Then
            If txtCMLienValue.Text.Trim = "" Then
                Return False
            End If
        End If
        If txtCMSpecialValue.Tag <> "" Then
            If txtCMSpecialValue.Text.Trim = "" Then
                Return False
            End If
        End If

        If txtCMFIELD1.Tag <> "" Then
            If txtCMFIELD1.Text.Trim = "" Then
                Return False
            End If
        End If
        Return True
    End Function


#End Region

End Class
