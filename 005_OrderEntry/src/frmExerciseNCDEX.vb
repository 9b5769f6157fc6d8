' Drives a dialog for entering or editing an NCDEX commodities exercise or delivery request and
' sending it to the server. A caller sets Modify, RecordHelper and Status first and then Token.
' The Token setter runs InitializeExercise, which fills the parameter-name array and the contract
' display, and then GetWareHouseDetails, which queries by the symbol that step placed in the
' contract selector. On submit, btnSubmit_Click validates the inputs, fills the parameter-value
' array slot by slot using the EXERCISE enum as the index, and posts both arrays to the add or
' edit URL. The Status text decides whether the exercise-type field or the delivery fields
' (buy/sell, warehouse, dematerialized, counterparty) take part in display, validation and the
' request.
Imports Constants.OrderConstants

Public Class frmExerciseNCDEX

#Region "Variables"

    ''' <summary>
    ''' Parallel to mstrParameterValues: slot i holds the server field name for the value in slot i,
    ''' and slots are indexed by the EXERCISE enum. Slots that InitializeExercise does not assign
    ''' stay Nothing.
    ''' </summary>
    Private mstrParameterNames() As String
    Private mstrParameterValues() As String
    ''' <summary>
    ''' Holds the existing record when Modify is True. Its ROW_DATA_START row supplies control
    ''' values, the flag, the warehouse, and the remarks and timestamps resent on edit.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Contract token set through Token. A value of zero or less makes InitializeExercise warn the
    ''' user and disable submit.
    ''' </summary>
    Private mlngToken As Long
    ''' <summary>
    ''' Order type text, compared trimmed and case-insensitively with ORDER_TYPE_EXERCISE and
    ''' ORDER_TYPE_DELIVERY. In modify mode InitializeExercise overwrites it from the record's flag.
    ''' </summary>
    Private mstrStatus As String
    Private mblnModify As Boolean
    ''' <summary>
    ''' Keeps the back-office id that was entered before the pro checkbox was ticked, so it can be
    ''' restored when the box is unticked. It is empty when nothing is saved.
    ''' </summary>
    Private mstrTempBackOfficeId As String = ""
#End Region

#Region "Enums"

    ''' <summary>
    ''' Positions of each request field in the parameter name and value arrays, so a field name and
    ''' its value always share an index. Values run from 0 to 37, which fits inside the 41-slot
    ''' arrays.
    ''' </summary>
    Public Enum EXERCISE As Integer
        EXToken = 0
        EXNSEToken = 1
        EXBSEToken = 2
        EXInstrumentName = 3
        EXSymbol = 4
        EXExpiryDate = 5
        EXStrikePrice = 6
        EXOptionType = 7
        EXFlag = 8
        EXQuantity = 9
        EXExerciseType = 10
        USBackOfficeId = 11
        USLOGINID = 12
        EXUSID = 13
        EXDirection = 14
        EXSource = 15
        EXDestination = 16
        EXMarket = 17
        EXSegment = 18
        EXAlphaChar = 19
        EXTransactionCode = 20
        EXActualApproverId = 21
        EXExpectedApproverID = 22
        EXApproverRemarks = 23
        EXStatus = 24
        EXRemarks = 25
        EXExplNumber = 26
        EXTimestamp1 = 27
        EXTimestamp2 = 28
        EXLogTime = 29
        EXEntryDateTime = 30
        EXProClient = 31
        EXBuySellIndicator = 32
        EXWarehouse = 33
        EXDematerialized = 34
        EXCounterPartyTMId = 35
        EXCounterPartyClientCode = 36
        EXCounterPartyParticipant = 37
    End Enum
#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitializeComponentCustom()
    End Sub
#End Region

#Region "Properties"

    Public Property Modify() As Boolean
        Get
            Return mblnModify
        End Get
        Set(ByVal Value As Boolean)
            mblnModify = Value

        End Set
    End Property

    Public Property Token() As Long
        Get
            Return mlngToken
        End Get
        Set(ByVal Value As Long)
            mlngToken = Value
            ' InitializeExercise reads Modify, RecordHelper and Status, so those must be set
            ' before Token. GetWareHouseDetails must run afterwards because it queries by the
            ' symbol that InitializeExercise writes into the contract selector.
            InitializeExercise()
            GetWareHouseDetails()
        End Set
    End Property

    Public Property Status() As String
        Get
            Return mstrStatus
        End Get
        Set(ByVal Value As String)
            mstrStatus = Value
            ' A status change takes effect at once: it switches which group of controls is visible
            ' and sets the form caption.
            VisibleInvisibleControl()
        End Set
    End Property

    Public Property RecordHelper() As RecordSplitter.RecordHelper
        Get
            Return mobjRecordHelper
        End Get
        Set(ByVal Value As RecordSplitter.RecordHelper)
            mobjRecordHelper = Value
        End Set
    End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' Shows the exercise-type combo for exercise orders and the delivery group with buy/sell for
    ''' delivery orders, and sets the caption to match. A Nothing or unrecognised status leaves
    ''' every control as it was.
    ''' </summary>
    Private Sub VisibleInvisibleControl()
        If mstrStatus IsNot Nothing Then
            If mstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_EXERCISE.ToUpper Then
                grpDelivery.Visible = False
                lblBuySell.Visible = False
                cboEXBuySellIndicator.Visible = False
                lblExcerciseType.Visible = True
                cboEXExerciseType.Visible = True
                MyBase.MyText = "Excercise"
            ElseIf mstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then
                grpDelivery.Visible = True
                lblBuySell.Visible = True
                cboEXBuySellIndicator.Visible = True
                lblExcerciseType.Visible = False
                cboEXExerciseType.Visible = False
                MyBase.MyText = "Delivery"
            End If
        End If
    End Sub

    Private Sub InitializeComponentCustom()
        FillCombo(Me.cboEXDematerialized)
        FillCombo(Me.cboEXDirect)
        FillBuySell(Me.cboEXBuySellIndicator)
        FillExerciseType()
        If gobjUtilityLoginDetails IsNot Nothing Then
            ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        End If
        chkEXProClient.Enabled = gblnProOrders
        chkEXProClient.Checked = False
        AddHandler txtEXQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtEXCounterPartyTradingMemberId.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

    End Sub

    ''' <summary>
    ''' Loads the two yes/no choices in order, so index 0 is YESNO_Y and index 1 is YESNO_N.
    ''' Clearing first keeps repeated calls from duplicating items.
    ''' </summary>
    Private Shared Sub FillCombo(ByRef pcboStatus As ComboBox)
        pcboStatus.Items.Clear()
        pcboStatus.Items.Add(Constants.General.YESNO_Y)
        pcboStatus.Items.Add(Constants.General.YESNO_N)
    End Sub

    ''' <summary>
    ''' Loads BUY then SELL. These texts are what GetBuySellIndicatorValue and
    ''' cboEXBuySellIndicator_SelectedIndexChanged compare against.
    ''' </summary>
    Private Shared Sub FillBuySell(ByRef pcboEXBuySellIndicator As ComboBox)
        pcboEXBuySellIndicator.Items.Clear()
        pcboEXBuySellIndicator.Items.Add(Constants.General.BUY)
        pcboEXBuySellIndicator.Items.Add(Constants.General.SELL)
    End Sub

    ''' <summary>
    ''' Index 0 is "Do", which InitializeExercise selects by default for new entries. The selected
    ''' text is later turned into an id by GetExerciseTypeId.
    ''' </summary>
    Private Sub FillExerciseType()
        cboEXExerciseType.Items.Clear()
        cboEXExerciseType.Items.Add("Do")
        cboEXExerciseType.Items.Add("Don't")
    End Sub

    ''' <summary>
    ''' Sets up both arrays and the contract display, and runs from the Token setter. In modify mode
    ''' it first copies the stored record into the controls and takes the order type from the
    ''' record's flag, so the status test further down picks the right parameter names.
    ''' </summary>
    Public Sub InitializeExercise()
        ' An upper bound of 40 gives 41 slots, enough for every EXERCISE index (0 to 37).
        ' Recreating the arrays on each call discards names and values from any earlier call.
        mstrParameterNames = New String(40) {}
        mstrParameterValues = New String(40) {}
        ctlContractSelector.BackColor = Me.BackColor
        If mblnModify Then
            'Modify the record
            FillControlsWithValues(Me.Controls)
            FillUserControlsWithValues()
            'Added for buy-sell change    
            If txtEXCounterPartyTradingMemberId.Text.Trim <> "" _
            Or txtEXCounterPartyClientCode.Text.Trim <> "" _
            Or txtEXCounterPartyParticipant.Text.Trim <> "" Then
                ' Any non-blank counterparty field loaded from the record marks the request as
                ' direct, so Y is shown. All three blank gives N.
                cboEXDirect.Text = Constants.General.YESNO_Y
            Else
                cboEXDirect.Text = Constants.General.YESNO_N
            End If

            ' GetFlag maps a stored flag of 1 to exercise and 3 to delivery. A non-numeric flag
            ' raises an exception from CDbl, and this method does not catch it.
            mstrStatus = GetFlag(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Flag))
            ' Re-runs the visibility switch because mstrStatus was assigned directly, bypassing
            ' the Status setter.
            VisibleInvisibleControl()
        End If
        ' Only a positive token loads a contract. Otherwise the user is warned, submit is disabled
        ' and the name array stays empty.
        If mlngToken > 0 Then
            Dim objContract As Utilities.Contract
            ' Looks up the contract for this token on NCDEX in the commodities market. Its details
            ' fill the selector below, and its board lot sets the default quantity.
            objContract = CType(gobjUtilityScript.GetScript(Integer.Parse(Constants.General.EX_NCDEX_VALUE), mlngToken, Integer.Parse(Constants.General.MKT_COMMODITIES_VALUE)), Utilities.Contract)
            If Not mblnModify Then cboEXExerciseType.SelectedIndex = 0
            ' These names are shared by both order types. The exercise-type slot and the delivery
            ' slots are named further down depending on the status.
            mstrParameterNames(EXERCISE.EXToken) = Constants.ExerciseBean.f_Token
            mstrParameterNames(EXERCISE.EXNSEToken) = Constants.ExerciseBean.f_NorvevoToken
            mstrParameterNames(EXERCISE.EXBSEToken) = Constants.ExerciseBean.f_BseToken
            mstrParameterNames(EXERCISE.EXInstrumentName) = Constants.ExerciseBean.f_InstrumentName
            mstrParameterNames(EXERCISE.EXSymbol) = Constants.ExerciseBean.f_Symbol
            mstrParameterNames(EXERCISE.EXExpiryDate) = Constants.ExerciseBean.f_ExpiryDate
            mstrParameterNames(EXERCISE.EXStrikePrice) = Constants.ExerciseBean.f_StrikePrice
            mstrParameterNames(EXERCISE.EXOptionType) = Constants.ExerciseBean.f_OptionType
            mstrParameterNames(EXERCISE.EXFlag) = Constants.ExerciseBean.f_Flag
            mstrParameterNames(EXERCISE.EXQuantity) = Constants.ExerciseBean.f_Quantity
            mstrParameterNames(EXERCISE.USBackOfficeId) = Constants.UserBean.f_BackOfficeId
            mstrParameterNames(EXERCISE.USLOGINID) = Constants.UserBean.f_LoginId
            mstrParameterNames(EXERCISE.EXUSID) = Constants.ExerciseBean.f_UsId
            mstrParameterNames(EXERCISE.EXDirection) = Constants.ExerciseBean.f_Direction
            mstrParameterNames(EXERCISE.EXSource) = Constants.ExerciseBean.f_Source
            mstrParameterNames(EXERCISE.EXDestination) = Constants.ExerciseBean.f_Destination
            mstrParameterNames(EXERCISE.EXMarket) = Constants.ExerciseBean.f_Market
            mstrParameterNames(EXERCISE.EXSegment) = Constants.ExerciseBean.f_Segment
            mstrParameterNames(EXERCISE.EXAlphaChar) = Constants.ExerciseBean.f_AlphaChar
            mstrParameterNames(EXERCISE.EXTransactionCode) = Constants.ExerciseBean.f_TransactionCode
            mstrParameterNames(EXERCISE.EXActualApproverId) = Constants.ExerciseBean.f_ActualApproverId
            mstrParameterNames(EXERCISE.EXExpectedApproverID) = Constants.ExerciseBean.f_ExpectedApproverId
            mstrParameterNames(EXERCISE.EXApproverRemarks) = Constants.ExerciseBean.f_ApproverRemarks
            mstrParameterNames(EXERCISE.EXStatus) = Constants.ExerciseBean.f_Status
            mstrParameterNames(EXERCISE.EXRemarks) = Constants.ExerciseBean.f_Remarks
            mstrParameterNames(EXERCISE.EXExplNumber) = Constants.ExerciseBean.f_ExpInumber
            mstrParameterNames(EXERCISE.EXTimestamp1) = Constants.ExerciseBean.f_Timestamp1
            mstrParameterNames(EXERCISE.EXTimestamp2) = Constants.ExerciseBean.f_Timestamp2
            mstrParameterNames(EXERCISE.EXLogTime) = Constants.ExerciseBean.f_LogTime
            mstrParameterNames(EXERCISE.EXEntryDateTime) = Constants.ExerciseBean.f_EntryDatetime
            mstrParameterNames(EXERCISE.EXProClient) = Constants.ExerciseBean.f_ProClient
            ' Delivery requests name the buy/sell, warehouse, dematerialized and counterparty
            ' fields, while any other status names only the exercise type. This test matches the
            ' one in btnSubmit_Click, so names and values land in the same slots.
            If mstrStatus IsNot Nothing AndAlso mstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then
                mstrParameterNames(EXERCISE.EXBuySellIndicator) = Constants.ExerciseBean.f_BuySell
                mstrParameterNames(EXERCISE.EXWarehouse) = Constants.ExerciseBean.f_WarehouseLocation
                mstrParameterNames(EXERCISE.EXDematerialized) = Constants.ExerciseBean.f_Dematerialized
                mstrParameterNames(EXERCISE.EXCounterPartyTMId) = Constants.ExerciseBean.f_CounterPartyTraderId
                mstrParameterNames(EXERCISE.EXCounterPartyClientCode) = Constants.ExerciseBean.f_CounterPartyClientCode
                mstrParameterNames(EXERCISE.EXCounterPartyParticipant) = Constants.ExerciseBean.f_CounterPartyParticipant
            Else
                mstrParameterNames(EXERCISE.EXExerciseType) = Constants.ExerciseBean.f_ExerciseType
            End If
            ctlContractSelector.SetExchangeMarket(Constants.General.EX_NCDEX_VALUE, Constants.General.MKT_COMMODITIES_VALUE)
            ctlContractSelector.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(Constants.General.EX_NCDEX_VALUE, "")
            ctlContractSelector.ExpiryDate = gobjUtilityScript.GetStringExpiryDate(CInt(Constants.General.EX_NCDEX_VALUE), objContract.ExpiryDate, Constants.General.MKT_COMMODITIES_VALUE)
            ctlContractSelector.InstrumentName = objContract.InstrumentName
            ctlContractSelector.Symbol = objContract.Symbol
            ctlContractSelector.OptionType = objContract.OptionType
            Dim strActualStrikePrice As String
            strActualStrikePrice = CStr(objContract.StrikePrice)

            ' The contract strike is stored scaled by 100 and is divided back for display unless
            ' it is -1. For example, 12550 is shown as 125.5, while -1 is shown unchanged.
            If strActualStrikePrice <> "" And strActualStrikePrice <> "-1" Then
                strActualStrikePrice = CStr(CDbl(strActualStrikePrice) / 100)
            End If
            ctlContractSelector.DisplayStrikePrice = strActualStrikePrice
            ctlContractSelector.OptionType = objContract.OptionType
            ' New entries default the quantity to one board lot and direct delivery to N. In
            ' modify mode the contract selector is locked, so the edited record keeps its
            ' contract.
            If Not mblnModify Then
                txtEXQuantity.Text = CStr(objContract.BoardLotQuantity)
                cboEXDirect.Text = Constants.General.YESNO_N
            Else
                ctlContractSelector.Enabled = False
            End If
        Else
            MessageBox.Show("Please select a valid Options Contract to Exercise Option.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            btnSubmit.Enabled = False
        End If
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Dim objContract As Utilities.Contract = Nothing
        ' The contract comes from whatever the selector currently shows, not from mlngToken
        ' directly.
        objContract = GetContractBasedOnExchange(ctlContractSelector, CInt(Constants.General.EX_NCDEX_VALUE))

        If ValidateDetails() = False Then
            Exit Sub
        End If

        If Not objContract Is Nothing Then
            ' Only instruments whose names start with OPT or FUT are submitted; any other
            ' instrument gets the warning further down.
            If objContract.InstrumentName.StartsWith("OPT") _
             OrElse objContract.InstrumentName.StartsWith("FUT") Then

                Dim strStatus As String
                Dim objErr2 As RecordSplitter.RecordHelper
                Dim strQuantity As String
                ' ValidateVolume returns "Success" or an error phrase, and that phrase is appended
                ' to "Quantity " in the message.
                strQuantity = Utilities.UtilityValidateChar.ValidateVolume(txtEXQuantity.Text, 999999999, 1, 0, False)
                If strQuantity <> "Success" Then
                    MessageBox.Show("Quantity " & strQuantity, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.txtEXQuantity.Focus()
                    Exit Sub
                End If

                'Code done to check the volume for validating the board lot logic, which is checked while exercise the contract
                If (CDbl(txtEXQuantity.Text)) Mod (objContract.BoardLotQuantity) <> 0 Then
                    ' Reached when the quantity is not a whole number of board lots. For example,
                    ' a lot of 10 with quantity 25 leaves 5 and is rejected, while 30 leaves 0 and
                    ' passes.
                    MessageBox.Show("Please enter a volume which is multiple of " & CStr(objContract.BoardLotQuantity), Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.txtEXQuantity.Focus()
                    Exit Sub
                End If
                Dim strUrl As String

                ' The EXToken slot gets the contract Id and the EXNSEToken slot gets its token.
                mstrParameterValues(EXERCISE.EXToken) = CStr(objContract.Id)
                mstrParameterValues(EXERCISE.EXNSEToken) = CStr(objContract.Token)
                ' The BSE token slot is always sent as "-1" for these NCDEX requests.
                mstrParameterValues(EXERCISE.EXBSEToken) = "-1"
                mstrParameterValues(EXERCISE.EXInstrumentName) = objContract.InstrumentName
                mstrParameterValues(EXERCISE.EXSymbol) = objContract.Symbol
                mstrParameterValues(EXERCISE.EXExpiryDate) = CStr(objContract.ExpiryDate)
                ' The request strike goes through GetActualStrikePrice rather than the
                ' divide-by-100 used for display in InitializeExercise.
                mstrParameterValues(EXERCISE.EXStrikePrice) = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(CStr(objContract.StrikePrice))
                mstrParameterValues(EXERCISE.EXOptionType) = objContract.OptionType
                ' Sends 1 for exercise and 3 for delivery, mirroring GetFlag. A status that is
                ' neither sends "".
                mstrParameterValues(EXERCISE.EXFlag) = GetFlagId(mstrStatus)
                mstrParameterValues(EXERCISE.EXQuantity) = txtEXQuantity.Text

                ' For pro orders this is BROKER_ID, which chkEXProClient_CheckedChanged forced
                ' into the back-office control.
                mstrParameterValues(EXERCISE.USBackOfficeId) = CStr(ctlBackOffice.SubUserBackOfficeId)
                mstrParameterValues(EXERCISE.USLOGINID) = ""
                mstrParameterValues(EXERCISE.EXDirection) = "1"
                mstrParameterValues(EXERCISE.EXSource) = Constants.General.EX_NCDEX_VALUE
                mstrParameterValues(EXERCISE.EXDestination) = Constants.General.EX_NCDEX_VALUE
                mstrParameterValues(EXERCISE.EXMarket) = Constants.General.MKT_COMMODITIES_VALUE
                mstrParameterValues(EXERCISE.EXSegment) = CStr(Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(objContract.InstrumentName))

                ' The alpha char is the first two characters of the selector's symbol. Substring
                ' throws if the symbol is shorter than two characters, and this line sits outside
                ' the Try below.
                mstrParameterValues(EXERCISE.EXAlphaChar) = CStr(ctlContractSelector.Symbol.Substring(0, 2))

                ' Edits use transaction code 4005 and resend the remarks, number, timestamps and
                ' entry time read from the original record. New entries use 4000 and leave those
                ' slots unset.
                If mblnModify Then
                    mstrParameterValues(EXERCISE.EXTransactionCode) = CStr(4005)
                    mstrParameterValues(EXERCISE.EXRemarks) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Remarks)
                    mstrParameterValues(EXERCISE.EXExplNumber) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_ExpInumber)
                    mstrParameterValues(EXERCISE.EXTimestamp1) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Timestamp1)
                    mstrParameterValues(EXERCISE.EXTimestamp2) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Timestamp2)
                    mstrParameterValues(EXERCISE.EXLogTime) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_LogTime)
                    mstrParameterValues(EXERCISE.EXEntryDateTime) = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_EntryDatetime)
                    strUrl = URL_EDIT_EXERCISE
                Else
                    mstrParameterValues(EXERCISE.EXTransactionCode) = CStr(4000)
                    strUrl = URL_ADD_EXERCISE
                End If
                ' The approver ids, approver remarks and status are fixed values on every request.
                mstrParameterValues(EXERCISE.EXActualApproverId) = CStr(1)
                mstrParameterValues(EXERCISE.EXExpectedApproverID) = CStr(1)
                mstrParameterValues(EXERCISE.EXApproverRemarks) = "Rem"
                mstrParameterValues(EXERCISE.EXStatus) = CStr(1)
                ' Pro orders send "2" and client orders send "1". FillControlsWithValues reads "2"
                ' back as a ticked checkbox.
                If chkEXProClient.Checked Then
                    mstrParameterValues(EXERCISE.EXProClient) = "2"
                Else
                    mstrParameterValues(EXERCISE.EXProClient) = "1"
                End If
                ' Same status test as in InitializeExercise, so the values fill exactly the slots
                ' whose names were set there.
                If mstrStatus IsNot Nothing AndAlso mstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then
                    mstrParameterValues(EXERCISE.EXBuySellIndicator) = GetBuySellIndicatorValue(cboEXBuySellIndicator.Text.Trim)
                    mstrParameterValues(EXERCISE.EXWarehouse) = cboEXWarehouse.Text.Trim
                    mstrParameterValues(EXERCISE.EXDematerialized) = cboEXDematerialized.Text.Trim
                    mstrParameterValues(EXERCISE.EXCounterPartyTMId) = txtEXCounterPartyTradingMemberId.Text.Trim
                    mstrParameterValues(EXERCISE.EXCounterPartyClientCode) = txtEXCounterPartyClientCode.Text.Trim
                    mstrParameterValues(EXERCISE.EXCounterPartyParticipant) = txtEXCounterPartyParticipant.Text.Trim
                Else
                    mstrParameterValues(EXERCISE.EXExerciseType) = GetExerciseTypeId(cboEXExerciseType.Text)

                End If

                Me.Cursor = Cursors.WaitCursor
                Try
                    ' Field 0 of the response's first row is a result code, where 0 means success,
                    ' and field 1 is the message shown otherwise. The form closes only on success,
                    ' so the user can correct input and resubmit.
                    strStatus = GetDataFromServer(strUrl, mstrParameterNames, mstrParameterValues, False, Nothing, False, "")
                    objErr2 = New RecordSplitter.RecordHelper(strStatus)
                    If CInt(objErr2.getField(0, 0)) <> 0 Then
                        Me.Cursor = Cursors.Default
                        MessageBox.Show(objErr2.getField(0, 1), Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        Me.Cursor = Cursors.Default
                        Me.Close()
                    End If
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    ' Any exception from the call or from parsing the reply is shown as an
                    ' information message, and the form stays open.
                    MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                Me.Cursor = Cursors.Default
            Else
                MessageBox.Show("Please select a valid Contract to Exercise Option.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            MessageBox.Show("Please select a valid Contract to Exercise Option.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Clearing the modify flag on close means a reused instance starts in add mode unless Modify
    ''' is set again.
    ''' </summary>
    Private Sub frmExercise_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mblnModify = False
    End Sub

    ''' <summary>
    ''' Y enables the counterparty group. Any other value clears the group's text boxes and disables
    ''' it, so those fields go out empty on submit.
    ''' </summary>
    Private Sub cboEXDirect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEXDirect.SelectedIndexChanged
        If cboEXDirect.Text.Trim.ToUpper = Constants.General.YESNO_Y.ToUpper Then
            grpCounterPartyDetails.Enabled = True
        Else
            RefreshControls(grpCounterPartyDetails)
            grpCounterPartyDetails.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Ticking pro saves the current back-office id, forces BROKER_ID and locks the control.
    ''' Unticking restores the saved id once, then blanks the field if it still holds BROKER_ID,
    ''' which happens when no id had been saved.
    ''' </summary>
    Private Sub chkEXProClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEXProClient.CheckedChanged
        If chkEXProClient.Checked Then
            mstrTempBackOfficeId = ctlBackOffice.SubUserBackOfficeId.Trim
            ctlBackOffice.SetTxtBackOfficeId = BROKER_ID
            ctlBackOffice.Enabled = False
        Else
            If mstrTempBackOfficeId IsNot Nothing AndAlso mstrTempBackOfficeId.Trim.Length > 0 Then
                ctlBackOffice.SetTxtBackOfficeId = mstrTempBackOfficeId
                mstrTempBackOfficeId = ""
            End If
            If ctlBackOffice.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID Then
                ctlBackOffice.SetTxtBackOfficeId = ""
            End If
            ctlBackOffice.ResetControlDisplay = True
            ctlBackOffice.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only SELL enables dematerialized; BUY or a blank choice clears its selection and disables
    ''' it. ValidateDetails requires a dematerialized value only for sells.
    ''' </summary>
    Private Sub cboEXBuySellIndicator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEXBuySellIndicator.SelectedIndexChanged
        If cboEXBuySellIndicator.Text.Trim.ToUpper = Constants.General.SELL.ToUpper Then
            cboEXDematerialized.Enabled = True
        Else
            cboEXDematerialized.SelectedIndex = -1
            cboEXDematerialized.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Blanks the text only of direct children whose type is exactly GUI.cmpTextbox. Nested
    ''' containers and derived types are left unchanged.
    ''' </summary>
    Private Shared Sub RefreshControls(ByRef pobjControl As Control)
        Dim objChild As Control
        For Each objChild In pobjControl.Controls
            If objChild.GetType() Is GetType(GUI.cmpTextbox) Then
                objChild.Text = ""
            End If
        Next objChild
    End Sub

    ''' <summary>
    ''' Returns False at the first failed check, after showing a message. The back-office id is
    ''' required only when pro is unticked. Delivery orders also need buy/sell, dematerialized on
    ''' sells, at least one warehouse loaded and one selected, and counterparty details when direct
    ''' is Y.
    ''' </summary>
    Private Function ValidateDetails() As Boolean

        If Me.chkEXProClient.Checked = False Then
            If ctlBackOffice.SubUserBackOfficeId Is Nothing OrElse ctlBackOffice.SubUserBackOfficeId.Trim = "" Then
                MessageBox.Show("Please Enter BackOffice Id", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If


        If mstrStatus IsNot Nothing AndAlso mstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then
            If cboEXBuySellIndicator.Text Is Nothing OrElse cboEXBuySellIndicator.Text.Trim = "" Then
                MessageBox.Show("Please select Buy/Sell indicator", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf cboEXBuySellIndicator.Text.Trim = Constants.General.SELL AndAlso cboEXDematerialized.Text.Trim = "" Then
                MessageBox.Show("Please Select Dematerialized", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf cboEXWarehouse.Items.Count = 0 Then
                MessageBox.Show("No WareHouse Locations for " & ctlContractSelector.Symbol, MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf cboEXWarehouse.Text Is Nothing OrElse cboEXWarehouse.Text.Trim = "" Then
                MessageBox.Show("Please Select a WareHouse Location", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf cboEXDirect.Text.Trim.ToUpper = Constants.General.YESNO_Y.ToUpper Then
                ' Of the eight blank/non-blank combinations of member id, client code and
                ' participant, only two pass: member id with client code and no participant, or
                ' participant alone.
                If txtEXCounterPartyTradingMemberId.Text.Trim = "" AndAlso txtEXCounterPartyClientCode.Text.Trim = "" AndAlso txtEXCounterPartyParticipant.Text.Trim = "" Then
                    MessageBox.Show("Enter either Counter Party TMID-ClientCode or Participant Id", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                ElseIf txtEXCounterPartyTradingMemberId.Text.Trim <> "" AndAlso txtEXCounterPartyClientCode.Text.Trim = "" AndAlso txtEXCounterPartyParticipant.Text.Trim = "" Then
                    MessageBox.Show("Enter either Counter Party TMID-ClientCode or Participant Id", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                ElseIf txtEXCounterPartyTradingMemberId.Text.Trim = "" AndAlso txtEXCounterPartyClientCode.Text.Trim <> "" AndAlso txtEXCounterPartyParticipant.Text.Trim = "" Then
                    MessageBox.Show("Enter either Counter Party TMID-ClientCode or Participant Id", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                ElseIf txtEXCounterPartyTradingMemberId.Text.Trim <> "" AndAlso txtEXCounterPartyClientCode.Text.Trim = "" AndAlso txtEXCounterPartyParticipant.Text.Trim <> "" Then
                    MessageBox.Show("Enter either Counter Party TMID-ClientCode or Participant Id", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                ElseIf txtEXCounterPartyTradingMemberId.Text.Trim = "" AndAlso txtEXCounterPartyClientCode.Text.Trim <> "" AndAlso txtEXCounterPartyParticipant.Text.Trim <> "" Then
                    MessageBox.Show("Enter either Counter Party TMID-ClientCode or Participant Id", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                ElseIf txtEXCounterPartyTradingMemberId.Text.Trim <> "" AndAlso txtEXCounterPartyClientCode.Text.Trim <> "" AndAlso txtEXCounterPartyParticipant.Text.Trim <> "" Then
                    MessageBox.Show("Enter either Counter Party TMID-ClientCode or Participant Id", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Maps BUY_VALUE to BUY and SELL_VALUE to SELL for display. Nothing or any other id gives "".
    ''' </summary>
    Private Shared Function GetBuySellIndicator(ByVal pstrBuySellIndicatorId As String) As Object
        Dim strBuySellIndicator As String
        strBuySellIndicator = ""
        If pstrBuySellIndicatorId Is Nothing Then
            Return ""
        End If

        If pstrBuySellIndicatorId = Constants.General.BUY_VALUE Then
            strBuySellIndicator = Constants.General.BUY
        ElseIf pstrBuySellIndicatorId = Constants.General.SELL_VALUE Then
            strBuySellIndicator = Constants.General.SELL
        End If

        Return strBuySellIndicator
    End Function

    ''' <summary>
    ''' Inverse of GetBuySellIndicator, matching the text trimmed and case-insensitively. Nothing or
    ''' unmatched text gives "".
    ''' </summary>
    Private Shared Function GetBuySellIndicatorValue(ByVal pstrBuySellIndicator As String) As String
        Dim strBuySellIndicatorId As String
        strBuySellIndicatorId = ""
        If pstrBuySellIndicator Is Nothing Then
            Return ""
        End If

        If pstrBuySellIndicator.Trim.ToUpper = Constants.General.BUY.ToUpper Then
            strBuySellIndicatorId = Constants.General.BUY_VALUE
        ElseIf pstrBuySellIndicator.Trim.ToUpper = Constants.General.SELL.ToUpper Then
            strBuySellIndicatorId = Constants.General.SELL_VALUE
        End If
        Return strBuySellIndicatorId
    End Function

    ''' <summary>
    ''' Maps a stored exercise-type id to its display text. Nothing or an unknown id gives "".
    ''' </summary>
    Private Shared Function GetExerciseType(ByVal pstrExerciseTypeId As String) As String
        Dim strExerciseType As String
        strExerciseType = ""
        If pstrExerciseTypeId Is Nothing Then
            Return ""
        End If

        If pstrExerciseTypeId = Constants.General.EXERCISE_TYPE_DO_VALUE Then
            strExerciseType = Constants.General.EXERCISE_TYPE_DO
        ElseIf pstrExerciseTypeId = Constants.General.EXERCISE_TYPE_DONT_VALUE Then
            strExerciseType = Constants.General.EXERCISE_TYPE_DONT
        End If
        Return strExerciseType
    End Function

    ''' <summary>
    ''' Maps the chosen text, trimmed and upper-cased, to its id. Text matching neither constant
    ''' gives "".
    ''' </summary>
    Private Shared Function GetExerciseTypeId(ByVal pstrExerciseType As String) As String
        Dim strExerciseTypeId As String
        strExerciseTypeId = ""
        If pstrExerciseType Is Nothing Then
            Return ""
        End If

        If pstrExerciseType.Trim.ToUpper = Constants.General.EXERCISE_TYPE_DO.ToUpper Then
            strExerciseTypeId = Constants.General.EXERCISE_TYPE_DO_VALUE
        ElseIf pstrExerciseType.Trim.ToUpper = Constants.General.EXERCISE_TYPE_DONT.ToUpper Then
            strExerciseTypeId = Constants.General.EXERCISE_TYPE_DONT_VALUE
        End If
        Return strExerciseTypeId
    End Function

    ''' <summary>
    ''' The comparison is numeric, so "1" and "1.0" both mean exercise and "3" means delivery. Other
    ''' numbers give "", and non-numeric text makes CDbl throw.
    ''' </summary>
    Private Shared Function GetFlag(ByVal pstrFlagId As String) As String
        Dim strStatus As String
        strStatus = ""
        If pstrFlagId Is Nothing Then
            Return ""
        End If

        If CDbl(pstrFlagId) = 1 Then
            strStatus = Constants.General.ORDER_TYPE_EXERCISE
        ElseIf (CDbl(pstrFlagId) = 3) Then
            strStatus = Constants.General.ORDER_TYPE_DELIVERY
        Else
            strStatus = ""
        End If
        Return strStatus
    End Function

    ''' <summary>
    ''' Inverse of GetFlag: exercise gives "1", delivery gives "3", and anything else gives "".
    ''' </summary>
    Private Shared Function GetFlagId(ByVal pstrStatus As String) As String
        Dim strFlagId As String
        strFlagId = ""
        If pstrStatus Is Nothing Then
            Return ""
        End If

        If pstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_EXERCISE.ToUpper Then
            strFlagId = CStr(1)
        ElseIf pstrStatus.Trim.ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then
            strFlagId = CStr(3)
        Else
            strFlagId = ""
        End If
        Return strFlagId
    End Function

    ''' <summary>
    ''' Asks the server for warehouses of the selector's current symbol with delete flag "N" and
    ''' lists their names in cboEXWarehouse. In modify mode it then selects the stored location.
    ''' </summary>
    Private Sub GetWareHouseDetails()
        Dim objErr As RecordSplitter.RecordHelper
        ' A bound of 4 gives five slots. Only slots 1 and 2 are filled; slots 0, 3 and 4 stay
        ' Nothing.
        Dim strParameterNames(4) As String
        Dim strParameterValues(4) As String
        Dim strStatus As String
        Dim iCounter As Integer
        Dim intWarehouses As Integer
        Try
            cboEXWarehouse.Items.Clear()
            strParameterNames(1) = Constants.WarehouseBean.f_Symbol
            strParameterValues(1) = ctlContractSelector.Symbol
            strParameterNames(2) = Constants.WarehouseBean.f_DeleteFlag
            strParameterValues(2) = "N"
            strStatus = GetDataFromServer(Constants.WarehouseBean.SERVLET_LIST_WAREHOUSE_DETAILS, strParameterNames, strParameterValues, False, Nothing, False, "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On a failed call the list stays empty because it was cleared first, so
            ' ValidateDetails then rejects delivery orders.
            Return
        End Try
        objErr = New RecordSplitter.RecordHelper(strStatus)
        If CDbl(objErr.getField(0, 0)) <> 0 Then
            MessageBox.Show(objErr.getField(0, 1), MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' Field 2 of the first row is the warehouse count. A blank count leaves the list empty
            ' and also skips selecting the stored location.
            If objErr.getField(0, 2) = "" Then
                Exit Sub
            End If
            Try
                intWarehouses = CInt(objErr.getField(0, 2))
                ' Warehouse rows start at row 5, with the name in column 3. For example, a count
                ' of 3 reads rows 5, 6 and 7.
                For iCounter = 5 To 5 + intWarehouses - 1
                    Me.cboEXWarehouse.Items.Add(objErr.getField(iCounter, 3))

                Next iCounter
                ' Any exception while parsing or reading ends this block silently and keeps
                ' whatever items were already added.
                If mblnModify Then
                    Me.cboEXWarehouse.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_WarehouseLocation)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies record values into each text box, combo and checkbox in the collection. The field
    ''' name is the control name minus its three-character prefix, so txtEXQuantity reads field
    ''' EXQuantity. Group boxes and panels are walked recursively.
    ''' </summary>
    Private Sub FillControlsWithValues(ByVal pobjCollection As System.Windows.Forms.Control.ControlCollection)
        Dim strActualValue As String
        For Each objChild As Control In pobjCollection
            ' Each control is wrapped separately, so a field missing from the record skips only
            ' that control.
            Try
                If objChild.[GetType]() Is GetType(GUI.cmpTextbox) OrElse objChild.[GetType]() Is GetType(TextBox) Then
                    objChild.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objChild.Name.Substring(3))
                ElseIf objChild.[GetType]() Is GetType(GUI.cmpCombobox) Then
                    If objChild.Name = cboEXBuySellIndicator.Name Then
                        ' Buy/sell and exercise type are stored as ids and are turned back into
                        ' display text. The dematerialized value is trimmed.
                        objChild.Text = CStr(GetBuySellIndicator(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objChild.Name.Substring(3))))
                    ElseIf objChild.Name = cboEXExerciseType.Name Then
                        objChild.Text = GetExerciseType(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objChild.Name.Substring(3)))
                    ElseIf objChild.Name = cboEXDematerialized.Name Then
                        objChild.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objChild.Name.Substring(3)).Trim
                    Else
                        objChild.Text = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objChild.Name.Substring(3))
                    End If
                ElseIf objChild.[GetType]() Is GetType(GUI.cmpCheckbox) Then
                    strActualValue = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, objChild.Name.Substring(3))
                    ' "2" is the pro value written by btnSubmit_Click, so only that value ticks
                    ' the box.
                    If strActualValue = "2" Then
                        CType(objChild, CheckBox).Checked = True
                    Else
                        CType(objChild, CheckBox).Checked = False
                    End If
                ElseIf objChild.[GetType]() Is GetType(GUI.cmpGroupBox) _
                    OrElse objChild.[GetType]() Is GetType(GUI.cmpPanel) Then
                    FillControlsWithValues(objChild.Controls)
                End If
            Catch ex As Exception
            End Try
        Next objChild
    End Sub

    ''' <summary>
    ''' Fills the back-office control and the contract selector from the record. The first failure,
    ''' such as a non-numeric expiry for CLng, skips every later assignment.
    ''' </summary>
    Private Sub FillUserControlsWithValues()
        Try
            ctlBackOffice.SetTxtBackOfficeId = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserBean.f_BackOfficeId)
            ctlContractSelector.InstrumentName = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_InstrumentName)
            ctlContractSelector.Symbol = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Symbol)
            ctlContractSelector.ExpiryDate = gobjUtilityScript.GetStringExpiryDate(CInt(Constants.General.EX_NCDEX_VALUE), CLng(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_ExpiryDate)), Constants.General.MKT_COMMODITIES_VALUE)
            ctlContractSelector.DisplayStrikePrice = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_StrikePrice)
            ctlContractSelector.OptionType = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_OptionType)
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Form Load"

    Private Sub frmExerciseNCDEX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form without submitting.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmExerciseNCDEX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The selector starts disabled, so the contract comes from the token rather than from user
        ' choice. The height is fitted to 30 pixels below the button panel.
        ctlContractSelector.Enabled = False
        Me.Height = pnlButton.Location.Y + pnlButton.Height + 30
    End Sub
#End Region

End Class
