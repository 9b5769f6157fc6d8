''' <summary>
''' A form that builds and sends an option exercise request for one derivative contract, as either a
''' new entry or an edit of an existing one. Setting Token runs InitializeExercise, which loads the
''' contract into the selector and fills the quantity. Because that setter reads Modify and
''' RecordHelper, both must be set before Token. On submit, the form checks the input and fills
''' mstrParameterValues, indexed by the EXERCISE enum. It then sends those values with the matching
''' names to the add or edit URL and closes when the server reports success.
''' </summary>
Public Class frmExercise

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        InitializeComponentCustom()
        'Add any initialization after the InitializeComponent() call
    End Sub

#Region " <Parameters> "

    ''' <summary>
    ''' Each member's position is the shared index into mstrParameterNames and mstrParameterValues,
    ''' running from 0 to 27. Reordering or inserting a member shifts every later index in both
    ''' arrays.
    ''' </summary>
    Enum EXERCISE
        EXToken
        EXNSEToken
        EXBSEToken
        EXInstrumentName
        EXSymbol
        EXExpiryDate
        EXStrikePrice
        EXOptionType
        EXFlag
        EXQuantity
        EXExerciseType
        USBackOfficeId
        EXDirection
        EXSource
        EXDestination
        EXMarket
        EXAlphaChar
        EXTransactionCode
        EXActualApproverId
        EXExpectedApproverID
        EXApproverRemarks
        EXStatus
        EXRemarks
        EXExplNumber
        EXTimestamp1
        EXTimestamp2
        EXLogTime
        EXEntryDateTime
    End Enum

    ''' <summary>
    ''' The two arrays are parallel. Names are filled once by InitializeComponentCustom, while
    ''' values are rebuilt whenever Token is set.
    ''' </summary>
    Private mstrParameterNames(34) As String
    Private mstrParameterValues(34) As String
    ''' <summary>
    ''' A Visual Basic array size is its upper bound, so New String(PARAMETER_SIZE) gives 35 slots,
    ''' numbered 0 to 34, which is enough for every enum index.
    ''' </summary>
    Private Const PARAMETER_SIZE As Integer = 34

    Private mobjRecords As RecordSplitter.RecordHelper

#End Region

    ''' <summary>
    ''' Zero means no contract. InitializeExercise only loads a contract when this is greater than
    ''' zero.
    ''' </summary>
    Private mlngToken As Long = 0
    Private mblnModify As Boolean = False

    Public Property Token() As Long
        Get
            Return mlngToken
        End Get
        Set(ByVal Value As Long)
            ' Assigning the token reloads the whole form at once, so Modify and RecordHelper must
            ' already hold their final values.
            mlngToken = Value
            InitializeExercise()
        End Set
    End Property

    Public Property Modify() As Boolean
        Get
            Return mblnModify
        End Get
        Set(ByVal Value As Boolean)
            mblnModify = Value
        End Set
    End Property

    ''' <summary>
    ''' This holds the existing exercise record. In modify mode its row at ROW_DATA_START supplies
    ''' quantity, back office id, remarks and timestamps.
    ''' </summary>
    Public Property RecordHelper() As RecordSplitter.RecordHelper
        Get
            Return mobjRecords
        End Get
        Set(ByVal Value As RecordSplitter.RecordHelper)
            mobjRecords = Value
        End Set
    End Property

    Private Sub InitializeComponentCustom()

        mstrParameterNames(frmExercise.EXERCISE.EXToken) = Constants.ExerciseBean.f_Token
        mstrParameterNames(frmExercise.EXERCISE.EXNSEToken) = Constants.ExerciseBean.f_NorvevoToken
        mstrParameterNames(frmExercise.EXERCISE.EXBSEToken) = Constants.ExerciseBean.f_BseToken
        mstrParameterNames(frmExercise.EXERCISE.EXInstrumentName) = Constants.ExerciseBean.f_InstrumentName
        mstrParameterNames(frmExercise.EXERCISE.EXSymbol) = Constants.ExerciseBean.f_Symbol
        mstrParameterNames(frmExercise.EXERCISE.EXExpiryDate) = Constants.ExerciseBean.f_ExpiryDate
        mstrParameterNames(frmExercise.EXERCISE.EXStrikePrice) = Constants.ExerciseBean.f_StrikePrice
        mstrParameterNames(frmExercise.EXERCISE.EXOptionType) = Constants.ExerciseBean.f_OptionType
        mstrParameterNames(frmExercise.EXERCISE.EXFlag) = Constants.ExerciseBean.f_Flag
        mstrParameterNames(frmExercise.EXERCISE.EXQuantity) = Constants.ExerciseBean.f_Quantity
        mstrParameterNames(frmExercise.EXERCISE.EXExerciseType) = Constants.ExerciseBean.f_ExerciseType
        mstrParameterNames(frmExercise.EXERCISE.USBackOfficeId) = Constants.UserBean.f_BackOfficeId
        mstrParameterNames(frmExercise.EXERCISE.EXDirection) = Constants.ExerciseBean.f_Direction
        mstrParameterNames(frmExercise.EXERCISE.EXSource) = Constants.ExerciseBean.f_Source
        mstrParameterNames(frmExercise.EXERCISE.EXDestination) = Constants.ExerciseBean.f_Destination
        mstrParameterNames(frmExercise.EXERCISE.EXMarket) = Constants.ExerciseBean.f_Market
        mstrParameterNames(frmExercise.EXERCISE.EXAlphaChar) = Constants.ExerciseBean.f_AlphaChar
        mstrParameterNames(frmExercise.EXERCISE.EXTransactionCode) = Constants.ExerciseBean.f_TransactionCode
        mstrParameterNames(frmExercise.EXERCISE.EXActualApproverId) = Constants.ExerciseBean.f_ActualApproverId
        mstrParameterNames(frmExercise.EXERCISE.EXExpectedApproverID) = Constants.ExerciseBean.f_ExpectedApproverId
        mstrParameterNames(frmExercise.EXERCISE.EXApproverRemarks) = Constants.ExerciseBean.f_ApproverRemarks
        mstrParameterNames(frmExercise.EXERCISE.EXStatus) = Constants.ExerciseBean.f_Status
        mstrParameterNames(frmExercise.EXERCISE.EXRemarks) = Constants.ExerciseBean.f_Remarks
        mstrParameterNames(frmExercise.EXERCISE.EXExplNumber) = Constants.ExerciseBean.f_ExpInumber
        mstrParameterNames(frmExercise.EXERCISE.EXTimestamp1) = Constants.ExerciseBean.f_Timestamp1
        mstrParameterNames(frmExercise.EXERCISE.EXTimestamp2) = Constants.ExerciseBean.f_Timestamp2
        mstrParameterNames(frmExercise.EXERCISE.EXLogTime) = Constants.ExerciseBean.f_LogTime
        mstrParameterNames(frmExercise.EXERCISE.EXEntryDateTime) = Constants.ExerciseBean.f_EntryDatetime


    End Sub

    Private Sub frmExercise_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Gives the back office control the global login details before the user picks an account.
        ctlBackofficeId.LoginDetails = gobjUtilityLoginDetails
    End Sub

    Private Sub InitializeExercise()

        ' Replaces the value array, so nothing from an earlier contract is carried into the next
        ' submit.
        mstrParameterValues = New String(PARAMETER_SIZE) {}
        Dim objContract As Utilities.Contract
        Dim strStrikePrice As String = ""

        'Setting the backcolor of the contractselector to the form's backcolor solves the header color issue of the contractselector.
        'when we are calling a new form from this form, we must provide the proper color of the header of the contractselect.
        ctlContractSelector.BackColor = Me.BackColor
        FillExercise(cboEXFlag)
        FillExerciseType(cboEXExerciseType)
        ' Each combo holds exactly one item after filling, so index 0 is always valid here.
        cboEXFlag.SelectedIndex = 0
        cboEXExerciseType.SelectedIndex = 0
        If mlngToken > 0 Then
            ' Looks up the contract by the exchange constant, the token and the derivative market.
            objContract = gobjUtilityScript.GetScript(CInt((Constants.General.EX_NORVEVO_VALUE)), mlngToken, CInt((Constants.General.MKT_DERIVATIVE_VALUE)))

            ' Only instruments whose name starts with OPT can be exercised. Any other contract,
            ' like a zero token, shows a stop message and disables Submit.
            If objContract.InstrumentName.StartsWith("OPT") Then
                ctlContractSelector.SetExchangeMarket(objContract.ExchangeId, objContract.MarketId)
                ctlContractSelector.InstrumentName = objContract.InstrumentName
                ctlContractSelector.Symbol = objContract.Symbol
                ctlContractSelector.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(Constants.General.EX_NORVEVO_VALUE)
                ctlContractSelector.ExpiryDate = gobjUtilityScript.GetStringExpiryDate(Constants.General.EX_NORVEVO_VALUE, objContract.ExpiryDate, objContract.MarketId)

                strStrikePrice = CStr(objContract.StrikePrice)
                ' The stored strike is divided by 100 for display, so 250000 shows as 2500. An
                ' empty string and -1 are passed through unchanged.
                If Not strStrikePrice = "" And Not strStrikePrice = "-1" Then strStrikePrice = CStr((CDbl(strStrikePrice) / 100))
                ctlContractSelector.DisplayStrikePrice = strStrikePrice
                ctlContractSelector.OptionType = objContract.OptionType

                ' A new entry defaults to one board lot. In modify mode the quantity and account
                ' come from the loaded record, and the selector is locked so the contract cannot
                ' change.
                If mblnModify = False Then
                    txtEXQuantity.Text = CStr(objContract.BoardLotQuantity)
                Else
                    txtEXQuantity.Text = mobjRecords.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Quantity)
                    ctlBackofficeId.SetTxtBackOfficeId = mobjRecords.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserBean.f_BackOfficeId)
                    ctlContractSelector.Enabled = False
                End If
            Else
                MessageBox.Show("Please select a valid Options Contract to Exercise Option.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                btnSubmit.Enabled = False
            End If
        Else
            MessageBox.Show("Please select a valid Options Contract to Exercise Option.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            btnSubmit.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Checks run in order: contract found, contract is an option, quantity valid, quantity a lot
    ''' multiple, account chosen. The first failure shows a message, focuses the field and returns
    ''' without sending anything.
    ''' </summary>
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click

        Dim objContract As Utilities.Contract
        Dim objRecords As RecordSplitter.RecordHelper
        Dim strResponse As String
        Dim strURL As String

        ' The contract is rebuilt from the selector's current choice, not from mlngToken.
        objContract = GetContractBasedOnExchange(ctlContractSelector, CInt(Constants.General.EX_NORVEVO_VALUE))

        If Not objContract Is Nothing Then
            If objContract.InstrumentName.StartsWith("OPT") Then

                Dim strValidated As String
                ' The validator returns "Success" when it accepts the text. Any other result is
                ' appended to "Quantity" as the message.
                strValidated = Utilities.UtilityValidateChar.ValidateVolume(txtEXQuantity.Text, 999999999, 1, 0)
                If strValidated <> "Success" Then
                    MessageBox.Show("Quantity " & strValidated, Text, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    txtEXQuantity.Focus()
                    Exit Sub
                ElseIf CDbl(txtEXQuantity.Text) Mod objContract.BoardLotQuantity <> 0 Then
                    MessageBox.Show("Please enter a volume which is multiple of " & CStr(objContract.BoardLotQuantity), Text, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    txtEXQuantity.Focus()
                    Exit Sub
                ElseIf ctlBackofficeId.SubUserBackOfficeId.Trim.Length = 0 Then
                    MessageBox.Show("Please select a valid account for the order", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    ctlBackofficeId.Focus()
                    Exit Sub
                Else
                    mstrParameterValues(frmExercise.EXERCISE.EXToken) = CStr(objContract.Id)
                    mstrParameterValues(frmExercise.EXERCISE.EXNSEToken) = CStr(objContract.Token)
                    mstrParameterValues(frmExercise.EXERCISE.EXBSEToken) = "-1" 'BSE Not Defined.
                    mstrParameterValues(frmExercise.EXERCISE.EXInstrumentName) = objContract.InstrumentName
                    mstrParameterValues(frmExercise.EXERCISE.EXSymbol) = objContract.Symbol
                    mstrParameterValues(frmExercise.EXERCISE.EXExpiryDate) = CStr(objContract.ExpiryDate)
                    ' The strike is sent through GetActualStrikePrice, not the divided display
                    ' value.
                    mstrParameterValues(frmExercise.EXERCISE.EXStrikePrice) = gobjUtilityScript.GetActualStrikePrice(CStr(objContract.StrikePrice))
                    mstrParameterValues(frmExercise.EXERCISE.EXOptionType) = objContract.OptionType

                    ' The flag is one-based, so the single "Excercise" item at index 0 sends "1".
                    mstrParameterValues(frmExercise.EXERCISE.EXFlag) = CStr(cboEXFlag.SelectedIndex + 1)
                    mstrParameterValues(frmExercise.EXERCISE.EXQuantity) = txtEXQuantity.Text
                    ' The "Do" type compares case-insensitively through ToUpper and sends "1". Any
                    ' other item sends "0".
                    If cboEXExerciseType.SelectedItem.ToUpper.Equals("DO") Then
                        mstrParameterValues(frmExercise.EXERCISE.EXExerciseType) = "1"
                    Else
                        mstrParameterValues(frmExercise.EXERCISE.EXExerciseType) = "0"
                    End If

                    mstrParameterValues(frmExercise.EXERCISE.USBackOfficeId) = ctlBackofficeId.SubUserBackOfficeId
                    mstrParameterValues(frmExercise.EXERCISE.EXDirection) = "1"
                    mstrParameterValues(frmExercise.EXERCISE.EXSource) = "4"
                    mstrParameterValues(frmExercise.EXERCISE.EXDestination) = "2"

                    mstrParameterValues(frmExercise.EXERCISE.EXMarket) = Constants.General.MKT_DERIVATIVE_VALUE
                    ' Takes the first two characters of the selected symbol.
                    mstrParameterValues(frmExercise.EXERCISE.EXAlphaChar) = ctlContractSelector.Symbol.Substring(0, 2)
                    ' An edit sends code 4005 to the edit URL and carries remarks, number and
                    ' timestamps from the loaded record. A new entry sends 4000 to the add URL and
                    ' leaves those slots empty.
                    If mblnModify Then
                        mstrParameterValues(frmExercise.EXERCISE.EXTransactionCode) = CStr(4005)
                        mstrParameterValues(frmExercise.EXERCISE.EXRemarks) = mobjRecords.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Remarks)
                        mstrParameterValues(frmExercise.EXERCISE.EXExplNumber) = mobjRecords.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_ExpInumber)
                        mstrParameterValues(frmExercise.EXERCISE.EXTimestamp1) = mobjRecords.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Timestamp1)
                        mstrParameterValues(frmExercise.EXERCISE.EXTimestamp2) = mobjRecords.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_Timestamp2)
                        mstrParameterValues(frmExercise.EXERCISE.EXLogTime) = mobjRecords.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_LogTime)
                        mstrParameterValues(frmExercise.EXERCISE.EXEntryDateTime) = mobjRecords.getFieldByName(Constants.General.ROW_DATA_START, Constants.ExerciseBean.f_EntryDatetime)

                        strURL = Constants.OrderConstants.URL_EDIT_EXERCISE

                    Else
                        mstrParameterValues(frmExercise.EXERCISE.EXTransactionCode) = CStr(4000)
                        strURL = Constants.OrderConstants.URL_ADD_EXERCISE

                    End If

                    ' Approver ids, approver remarks and status are fixed values on every submit.
                    mstrParameterValues(frmExercise.EXERCISE.EXActualApproverId) = CStr(1)
                    mstrParameterValues(frmExercise.EXERCISE.EXExpectedApproverID) = CStr(1)
                    mstrParameterValues(frmExercise.EXERCISE.EXApproverRemarks) = "Rem"
                    mstrParameterValues(frmExercise.EXERCISE.EXStatus) = CStr(1)

                    ' Every path below restores the default cursor, and the final reset after the
                    ' Try covers all of them.
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    Try
                        strResponse = GetDataFromServer(strURL, mstrParameterNames, mstrParameterValues)
                        objRecords = New RecordSplitter.RecordHelper(strResponse)
                        ' Field (0,0) of the response is a status code, where zero means success
                        ' and the form closes. Any other code shows field (0,1) as the message and
                        ' keeps the form open for correction.
                        If CInt(objRecords.getField(0, 0)) <> 0 Then
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            MessageBox.Show(objRecords.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        Else
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            Me.Close()
                        End If
                    Catch ex As Exception
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                    Me.Cursor = System.Windows.Forms.Cursors.Default

                End If
            Else
                MessageBox.Show("Please select a valid Contract to Exercise Option.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            MessageBox.Show("Please select a valid Contract to Exercise Option.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End If

    End Sub

    ''' <summary>
    ''' Leaves one flag item, which InitializeExercise then selects at index 0.
    ''' </summary>
    Private Shared Sub FillExercise(ByRef pcboExerciseFlag As ComboBox)

        pcboExerciseFlag.Items.Clear()
        pcboExerciseFlag.Items.Add("Excercise")

    End Sub

    ''' <summary>
    ''' Leaves the single "Do" item, which btnSubmit_Click maps to exercise type 1.
    ''' </summary>
    Private Shared Sub FillExerciseType(ByRef pcboExerciseType As ComboBox)
        pcboExerciseType.Items.Clear()
        pcboExerciseType.Items.Add("Do")

    End Sub

End Class
