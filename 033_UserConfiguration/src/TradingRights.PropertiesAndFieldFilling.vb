' Edits one trading-rights record. The properties hold profile and context state, and some of them
' mirror their value into hidden text boxes. The fill routines move data between the form's
' controls and row ROW_DATA_START of mobjRecordHelper in both directions. Both directions use the
' same convention: a field name is a control's name with its first three characters removed, so
' "txtTRGSymbol" maps to field "TRGSymbol". MakeDataString builds the empty record layout from
' that same scan of controls. FillintoUserControl pushes the contract fields into
' ctlContractSelector, ResetControls clears everything, and ChkSegment checks that the contract
' inputs are consistent before saving.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Windows
Imports System
Imports Constants
Imports GUI
Imports Search
Imports RecordSplitter
Imports Utilities.UtilitiesHelper


Partial Public Class TradingRights
	Inherits GUI.cmpUserControl

#Region "Properties"
	''' <summary>
	''' Write-only: the parent form is only stored in mobjGetControlParent and cannot be read back
	''' through this property.
	''' </summary>
	Public WriteOnly Property GetParentForm() As Form
		Set(ByVal value As Form)
			mobjGetControlParent = value
		End Set
	End Property
	Public Property ListTradingRights() As ListTradingRights
		Get
            Return mobjListTradingRights
		End Get
		Set(ByVal Value As ListTradingRights)
            mobjListTradingRights = Value
		End Set
	End Property
	''' <summary>
	''' Setting a profile always clears every control first, even when the new value is Nothing.
	''' </summary>
	Public Property ProfileId() As String
		Get
			Return mstrProfileId
		End Get
		Set(ByVal Value As String)
            mstrProfileId = Value
            Me.ResetControls(Me.Controls)
            ' Id is reset to 0 and CheckMode runs only when a profile is set, a ListTradingRights
            ' is attached and its ShowTradingRights is True. Because this runs after
            ' ResetControls, CheckMode always starts from blank fields.
            If Not mstrProfileId Is Nothing Then
                If Not mobjListTradingRights Is Nothing Then
                    If mobjListTradingRights.ShowTradingRights = True Then
                        mlngId = 0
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
	Public Property Id() As Long
		Get
			Return mlngId
		End Get
		Set(ByVal Value As Long)
			mlngId = Value
		End Set
	End Property
    ''' <summary>
    ''' Setting Type also writes the number into txtTRGType (for example 2 gives "2"), so the
    ''' text-box copy in FillValuesFromControls sees the same value as the field.
    ''' </summary>
    Public Property Type() As Long
        Get
            Return mlngTRGType
        End Get
        Set(ByVal Value As Long)
            mlngTRGType = Value
            txtTRGType.Text = CType(Value, String)
        End Set
    End Property
    ''' <summary>
    ''' BrokerId is mirrored into txtTRGBRID in the same way, so the record built from the controls
    ''' carries it.
    ''' </summary>
    Public Property BrokerId() As Long
        Get
            Return mlngTRGBrokerId
        End Get
        Set(ByVal Value As Long)
            mlngTRGBrokerId = Value
            txtTRGBRID.Text = CType(Value, String)
        End Set
    End Property
    ''' <summary>
    ''' UserLevel is mirrored into txtTRGUserLevel in the same way as Type.
    ''' </summary>
    Public Property UserLevel() As Long
        Get
            Return mlngUserLevel
        End Get
        Set(ByVal Value As Long)
            mlngUserLevel = Value
            txtTRGUserLevel.Text = CType(Value, String)
        End Set
    End Property
    ''' <summary>
    ''' SecurityGroup is mirrored into txtTRGSecurityGroup in the same way as Type.
    ''' </summary>
    Public Property SecurityGroup() As Long
        Get
            Return mlngSecurityGroup
        End Get
        Set(ByVal Value As Long)
            mlngSecurityGroup = value
            txtTRGSecurityGroup.Text = CType(Value, String)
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
            Return mobjCallingForm
        End Get
        Set(ByVal Value As Object)
            mobjCallingForm = Value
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
#End Region

#Region "FormMode"
    ''' <summary>
    ''' Each permission check box gets a distinct tag string from "0" to "11", making the twelve
    ''' boxes distinguishable by tag alone.
    ''' </summary>
    Private Sub InitializeTradingRights()
        chkBuyAllowed.Tag = "0"
        chkSellAllowed.Tag = "1"
        chkModificationAllowed.Tag = "2"
        chkCancellationAllowed.Tag = "3"
        chkSquareOffAllowed.Tag = "4"

        chkBuyForOtherAllowed.Tag = "5"
        chkSellForOtherAllowed.Tag = "6"
        chkModificationForOtherAllowed.Tag = "7"
        chkCancelForOtherAllowed.Tag = "8"
        chkSquareOffForOtherAllowed.Tag = "9"

        chkProOrdersAllowed.Tag = "10"
        chkBroadcastAllowed.Tag = "11"

        'INITIALIZE THE TRADING RIGHT TYPE TO TRADING RIGHTS ON GROUP
        'IT WILL BE CHANGED IF TRADING RIGHTS IS ON TRANSACTION LEVEL
        txtTRGType.Text = "1"
        ' New search form instances are created on every call, replacing any earlier ones.
        mobjFrmUserSearch = New frmUserSearch
        mobjFrmProfileSearch = New frmProfileSearch
    End Sub

#End Region

#Region "FillintoUserControl"
    ''' <summary>
    ''' Copies contract fields from the current record row, and from text boxes already filled from
    ''' it, into ctlContractSelector. It should therefore run after FillConrolsWithValues.
    ''' </summary>
    Private Sub FillintoUserControl()
        ' Starts as "0" but is always overwritten by the exchange field below.
        Dim lstrExchangeCode As String = CType(0, String)

        Dim lstrMarketCode As String = mobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.TradingRights.f_Market)
        Dim lstrSegmentCode As String = mobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.TradingRights.f_Segment)

        lstrExchangeCode = mobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.TradingRights.f_Exchange)

        ' The selector's exchange and market are set only when at least one of the two codes is
        ' non-blank; otherwise the selector keeps whatever it held.
        If lstrExchangeCode.Trim.Length <> 0 OrElse lstrMarketCode.Trim.Length <> 0 Then   ' 30/09/2008

            ctlContractSelector.SetExchangeMarket(lstrExchangeCode, lstrMarketCode)  ' 30/09/2008

            ctlContractSelector.InstrumentName = txtTRGInstrumentName.Text
        End If

        ' For any segment code other than "1", the symbol moves into the selector and the text box
        ' is blanked, so the symbol lives in one place. With code "1" it stays in txtTRGSymbol,
        ' where ChkSegment's equity branch reads it.
        If Not lstrSegmentCode Is Nothing Then
            If lstrSegmentCode.ToUpper.Trim <> "1" Then

                ctlContractSelector.Symbol = txtTRGSymbol.Text
                txtTRGSymbol.Text = ""
            End If
        End If

        ' A non-empty expiry requires both the exchange code and the expiry text to be numeric,
        ' because CInt and CLng are applied to them.
        If txtTRGExpiryDate.Text.Length > 0 Then
            ctlContractSelector.ExpiryDate = mobjUtilityScript.GetStringExpiryDate(CInt(lstrExchangeCode), CLng(txtTRGExpiryDate.Text), lstrMarketCode)
        Else
            ctlContractSelector.ExpiryDate = ""
        End If

        ' The strike is stored in hundredths: "12550" is shown as "125.5".
        If txtTRGStrikePrice.Text.Trim.Length > 0 Then
            ctlContractSelector.DisplayStrikePrice = CStr(CDbl(txtTRGStrikePrice.Text) / 100)
        End If

        ctlContractSelector.OptionType = txtTRGOptionType.Text
    End Sub
#End Region

#Region "Filling Dataset and Vice versa"

    ''' <summary>
    ''' A string to be used in the dataset filling is made up of the control names to be filled
    ''' and the values to be filled into these named controls
    ''' </summary>
    ''' <returns>String : Fully made up string</returns>
    ''' <remarks></remarks>
    Private Function MakeDataString() As String
        ' Both strings start as Nothing, and VB concatenation treats Nothing as empty. With no
        ' matching controls the result is "0||~1|~~".
        Dim lstrControlNames As String
        Dim lstrControlValues As String

        Dim lobjControl As Control
        Dim lobjGroupBoxControl As Control

        With Me
            For Each lobjControl In .Controls

                ' Types are matched by full type-name strings, so only exact types qualify, not
                ' subclasses. A group box contributes its own name but not its children, and check
                ' boxes never appear.
                If lobjControl.GetType.ToString = TYPE_TEXT_BOX Or lobjControl.GetType.ToString = TYPE_GROUP_BOX Or lobjControl.GetType.ToString = TYPE_COMBO_BOX Or lobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER Or lobjControl.GetType.ToString = TYPE_LIST_BOX Then
                    ' Each name gets a "|" and each value slot gets a bare "|", so names and empty
                    ' values stay in step. For example, txtTRGSymbol and cboTRGSegment give
                    ' "TRGSymbol|TRGSegment|" and "||".
                    lstrControlNames = lstrControlNames & lobjControl.Name.ToString.Substring(3) & "|"
                    lstrControlValues = lstrControlValues & "|"
                ElseIf lobjControl.GetType.ToString = TYPE_PANEL Then
                    ' Inside a panel, only text boxes one level down are added; deeper nesting is
                    ' not scanned.
                    For Each lobjGroupBoxControl In lobjControl.Controls
                        If lobjGroupBoxControl.GetType.ToString = TYPE_TEXT_BOX Then
                            lstrControlNames = lstrControlNames & lobjGroupBoxControl.Name.ToString.Substring(3) & "|"
                            lstrControlValues = lstrControlValues & "|"
                        End If
                    Next
                End If
            Next
        End With
        ''ControlNames + ~ + ControlValues
        Return "0||~1|~" & lstrControlNames & "~" & lstrControlValues

    End Function


    ''' <summary>
    ''' The datasetstring is populated from the UIControl values
    ''' </summary>
    ''' <remarks>
    ''' The connecvity among fields:
    ''' Trading Rights Group Type    Brokers ID    User level     Security Group    Trading Rights
    ''' ---------------------------------------------------------------------------------------------
    ''' Broker                           X
    ''' User Level                       X            X
    ''' Security Group                                              x                   x
    ''' Trading Rights                                                                  x
    ''' ---------------------------------------------------------------------------------------------
    '''
    ''' </remarks>
    Private Sub FillValuesFromControls()
        ' Writes each direct child control, and text boxes inside panels, into the record row,
        ' using the three-character-stripped name as the field name.
        Dim lobjControl As Control
        Dim lobjGroupBoxControl As Control
        Dim lobjControlCollection As Control.ControlCollection
        Dim lobjListBoxControl As ListBox
        Dim lobjComboControl As ComboBox

        With Me
            For Each lobjControl In .Controls
                If lobjControl.GetType.ToString = TYPE_TEXT_BOX Then
                    ' Amount-tagged text is multiplied by AMOUNT_FACTOR before storing; were the
                    ' factor 100, "12.5" would be stored as "1250". Blank amounts are stored
                    ' blank, which avoids CDbl on an empty string.
                    If CType(lobjControl.Tag, String) = AMOUNT_TAG Then
                        If lobjControl.Text.Trim().Length > 0 Then
                            mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), CStr(CDbl(lobjControl.Text.Trim()) * AMOUNT_FACTOR))
                        Else
                            mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), lobjControl.Text.Trim())
                        End If
                    Else
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), lobjControl.Text.Trim())
                    End If
                ElseIf lobjControl.GetType.ToString = TYPE_PANEL Then
                    For Each lobjGroupBoxControl In lobjControl.Controls
                        If lobjGroupBoxControl.GetType.ToString = TYPE_TEXT_BOX Then
                            mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjGroupBoxControl.Name.ToString.Substring(3), lobjGroupBoxControl.Text.Trim())
                        End If
                    Next
                ElseIf lobjControl.GetType.ToString = TYPE_COMBO_BOX Then
                    ' The four named combos store an id looked up from the selection rather than
                    ' the displayed text.
                    If lobjControl.Name.ToString = "cboTRGSegment" Then mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), mobjUtilityEMS.GetSegmentId(cboTRGSegment))
                    If lobjControl.Name.ToString = "cboTRGCategory" Then mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), GetCategoryTypeId(cboTRGCategory.Text.Trim()))
                    If lobjControl.Name.ToString = "cboTRGExchange" Then mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), mobjUtilityEMS.GetExchangeId(cboTRGExchange))
                    If lobjControl.Name.ToString = "cboTRGMarket" Then mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), mobjUtilityEMS.GetMarketId(cboTRGMarket))
                    ' After the lookup, any combo field other than cboUserLevel that holds a
                    ' number of 0 or below is blanked, so "0" or "-1" becomes "". The stored value
                    ' must be numeric here, or CDbl fails.
                    If lobjControl.Name.ToString <> "cboUserLevel" Then
                        If (mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3)).Trim().Length > 0) AndAlso (CDbl(mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3)).Trim()) <= 0) Then
                            mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), "")
                        End If
                    End If
                ElseIf lobjControl.GetType.ToString = TYPE_LIST_BOX Then
                    ' Of the list boxes, only lbxTRGOrderType is written, using the order types
                    ' collected from its selection.
                    If lobjControl.Name.ToString = "lbxTRGOrderType" Then mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), GetOrderTypes(lbxTRGOrderType))
                ElseIf lobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then
                    ' A hidden date picker stores an empty field instead of its current value.
                    If lobjControl.Visible = True Then
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), CType(CType(lobjControl, DateTimePicker).Value, String))
                    Else
                        mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), "")
                    End If
                End If
            Next
        End With
        ' Permissions are written after the loop, so this value wins over anything the loop placed
        ' in that field.
        mobjRecordHelper.setFieldByName(ROW_DATA_START, Constants.TradingRights.f_Permissions, CType(GetPermissionFromControls(grpTRGPermissions.Controls), String))
    End Sub

#End Region

#Region "Showing values from Dataset into UI components"

    ''' <summary>
    ''' Reverse of FillValuesFromControls. Text boxes, panel text boxes, date pickers and the
    ''' order-type list are filled during the scan, while combo codes are only collected and applied
    ''' after the loop.
    ''' </summary>
    Private Sub FillConrolsWithValues()

        Dim lstrSegmentCode As String
        Dim lstrExchangeCode As String
        Dim lstrMarketCode As String
        Dim lstrCategoryCode As String
        Dim lobjControl As Control
        Dim lobjGroupBoxControl As Control
        Dim lobjControlCollection As Control.ControlCollection
        Dim lobjComboControl As ComboBox
        Dim lobjListBoxControl As ListBox
        Dim lstrValue As String

        With Me
            For Each lobjControl In .Controls
                If lobjControl.GetType.ToString = TYPE_TEXT_BOX Then
                    lstrValue = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                    ' Under Option Strict Off, the Object tag is compared to AMOUNT_TAG as text.
                    ' Amounts are divided by AMOUNT_FACTOR, undoing the multiplication made when
                    ' saving.
                    If lobjControl.Tag = AMOUNT_TAG Then
                        If lstrValue <> "" Then
                            lobjControl.Text = CStr(CDbl(mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))) / AMOUNT_FACTOR)
                        Else
                            lobjControl.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                        End If
                    Else
                        lobjControl.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                    End If
                ElseIf lobjControl.GetType.ToString = TYPE_COMBO_BOX Then
                    If lobjControl.Name.ToString = "cboTRGSegment" Then
                        lstrSegmentCode = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                    End If

                    If lobjControl.Name.ToString = "cboTRGExchange" Then
                        lstrExchangeCode = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                    End If
                    If lobjControl.Name.ToString = "cboTRGMarket" Then
                        lstrMarketCode = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3))
                    End If
                    If lobjControl.Name.ToString = "cboTRGCategory" Then
                        ' A blank category stays blank; otherwise the stored id is turned back
                        ' into the category text via GetCategoryType.
                        If mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3)) <> "" Then
                            lstrCategoryCode = GetCategoryType(mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.Substring(3)))
                        Else
                            lstrCategoryCode = ""
                        End If
                    End If

                ElseIf lobjControl.GetType.ToString = Constants.General.TYPE_PANEL Then
                    For Each lobjGroupBoxControl In lobjControl.Controls
                        If lobjGroupBoxControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                            lobjGroupBoxControl.Text = mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjGroupBoxControl.Name.Substring(3))
                        End If
                    Next
                ElseIf lobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then
                    ' A blank date field leaves the picker's current value untouched.
                    If mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3)) <> "" Then
                        CType(lobjControl, DateTimePicker).Value = CDate(mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3)))
                    End If
                ElseIf lobjControl.GetType.ToString = TYPE_LIST_BOX Then
                    ' Any list box found triggers SetOrderType on lbxTRGOrderType, using the field
                    ' named after that list box.
                    SetOrderType(mobjRecordHelper.getFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3)), lbxTRGOrderType)
                End If
            Next lobjControl
        End With


        ' Exchange is set before market and segment. mblnFillingOnEdit is True only while market
        ' and segment are set from the record, and is cleared right after.
        cboTRGCategory.Text = lstrCategoryCode
        mobjUtilityEMS.SetExchangeId(cboTRGExchange, lstrExchangeCode)
        mblnFillingOnEdit = True
        mobjUtilityEMS.SetMarketId(cboTRGMarket, lstrMarketCode)
        mobjUtilityEMS.SetSegmentId(cboTRGSegment, lstrSegmentCode)
        mblnFillingOnEdit = False
        ' The permissions field is converted to Integer, so it must hold a number here.
        SetPermissionsControls(grpTRGPermissions.Controls, CType(mobjRecordHelper.getFieldByName(ROW_DATA_START, Constants.TradingRights.f_Permissions), Integer))

    End Sub
#End Region

#Region "Reset, CheckSegment, OC,Checkboxchange"

    ''' <summary>
    ''' Clears the UI values in the usercontrol 
    ''' </summary>
    ''' <param name="pobjControls">Input the Control.ControlCollection present in the UserControl</param>
    ''' <remarks>This Recursively checks the Controls collection of the  UserControl and its Sub Components</remarks>
    Private Sub ResetControls(ByRef pobjControls As Control.ControlCollection)
        ' Clears text boxes, unchecks check boxes, deselects combos and list boxes, and recurses
        ' into group boxes and panels.
        Dim lobjControl As Control
        For Each lobjControl In pobjControls
            If lobjControl.GetType.ToString = TYPE_TEXT_BOX Then
                lobjControl.Text = ""
            End If
            If lobjControl.GetType.ToString = TYPE_CHECK_BOX Then
                CType(lobjControl, CheckBox).Checked = False
            End If
            If lobjControl.GetType.ToString = TYPE_COMBO_BOX Then
                CType(lobjControl, ComboBox).SelectedIndex = -1
            End If
            If lobjControl.GetType.ToString = TYPE_GROUP_BOX Then
                ResetControls(lobjControl.Controls)
            End If
            If lobjControl.GetType.ToString = TYPE_LIST_BOX Then
                CType(lobjControl, ListBox).ClearSelected()
            End If
            If lobjControl.GetType.ToString = TYPE_PANEL Then
                ResetControls(lobjControl.Controls)
            End If


        Next
        ' The contract selector is cleared at the end of every call, including each recursive one,
        ' and only once mobjUtilityScript exists.
        If Not mobjUtilityScript Is Nothing Then
            ClearContract(ctlContractSelector)
        End If
    End Sub

    ''' <summary>
    ''' Checks the OC value for correctness
    ''' </summary>
    ''' <returns>Boolean : Whether the UserControl OC Values are correct</returns>
    ''' <remarks>Similar function exists in singlreader and all users or group user control</remarks>
    Private Function ChkSegment() As Boolean
        ' Returns True when no segment is chosen or the segment matches none of the listed names;
        ' names are compared without regard to case.
        Dim lstrInvalidContract As String

        If cboTRGSegment.Text <> "" Then
            If cboTRGSegment.Text.ToString.ToUpper = SGT_FUTURES.ToUpper OrElse cboTRGSegment.Text.ToString.ToUpper = SGT_OPTIONS.ToUpper OrElse cboTRGSegment.Text.ToString.ToUpper = SGT_COMM_FUTURES.ToUpper OrElse cboTRGSegment.Text.ToString.ToUpper = SGT_COMM_OPTIONS.ToUpper OrElse cboTRGSegment.Text.ToString.ToUpper = SGT_COMM_CASH.ToUpper Then

                ' For the futures, options and commodity segments, validity is delegated to the
                ' selector: any non-blank message means the contract is invalid.
                lstrInvalidContract = ctlContractSelector.IsValidContract()
                If lstrInvalidContract.Trim <> "" Then
                    Return False
                End If
            ElseIf cboTRGSegment.Text.ToString.ToUpper = SGT_EQUITY.ToUpper Then
                ' For equity, symbol and series must be both filled or both blank. Symbol "ABC"
                ' with a blank series returns False.
                If txtTRGSymbol.Text.Trim <> "" AndAlso txtTRGSeries.Text.Trim <> "" Then
                ElseIf txtTRGSymbol.Text.Trim <> "" OrElse txtTRGSeries.Text.Trim <> "" Then
                    Return False
                End If
            End If
        End If
        Return True
    End Function

#End Region


End Class
