''' <summary>
''' Prices a futures contract or a call or put option from values in the form's numeric controls,
''' then shows the fair value, the volatility and the greeks. Control always runs through
''' btnCalculate_Click: ValidateParameters gates the inputs, futures go to shared Futures methods,
''' and options go to the BlackScholes or CoxRubinstien instance chosen by radio button, with greeks
''' read back from the BlackScholes instance. Each input and output control is wrapped by a
''' property, so other code can read or set it. Every value control's ValueChanged handler calls
''' verifyAndCalculate, so valid edits recalculate at once. The shared mblnCalculating flag stops
''' the calculation's own writes, or a Clear, from starting nested recalculations.
''' </summary>
Public Class frmCalculator
    Inherits GUI.cmpForm

#Region "Variable Declaration "
    ''' <summary>
    ''' Pricing engines are built once in Load and reused by every calculation, so nothing may
    ''' calculate before Load has run.
    ''' </summary>
    Private mobjBlackScholes As BlackScholes
    Private mobjCoxRubinstein As CoxRubinstien
    Private mobjFutures As Futures
    Private mobjFormula As Formula
    ''' <summary>
    ''' Re-entrancy guard read by verifyAndCalculate; btnCalculate_Click and btnClear_Click set it
    ''' while they write to value controls, whose ValueChanged handlers would otherwise start
    ''' another calculation.
    ''' </summary>
    Private mblnCalculating As Boolean
#End Region
#Region "On Form Load"
    ''' <summary>
    ''' Engines are created before any event can calculate, and the form opens in the futures layout
    ''' because no contract type is selected yet.
    ''' </summary>
    Private Sub frmCalculator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjBlackScholes = New BlackScholes
        mobjCoxRubinstein = New CoxRubinstien
        mobjFutures = New Futures
        mobjFormula = New Formula
        ' Set the controls 
        EnableForFutures()
    End Sub
#End Region

#Region "Calculate Button Click"
    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        Dim dblContratFairValue As Double
        Dim dblDelta As Double
        Dim dblDividendYield As Double
        Dim dblVolatality As Double = 0
        Dim dblUnderlyingPricePrice As Double
        Dim dblStrikePrice As Double
        Dim dblInterestRate As Double
        Dim lngDaysToExpiry As Long
        Dim dblGamma As Double = 0
        Dim dblVega As Double = 0
        Dim dblRho As Double = 0
        Dim strContractType As String
        Dim dblTheta As Double
        Dim intNumberOfSteps As Integer
        ' Raised before any work, because writing the results back (Volatility is a value control)
        ' fires ValueChanged, and without the flag that would re-enter this handler through
        ' verifyAndCalculate.
        mblnCalculating = True
        Dim strValidation As String = ValidateParameters()
        ' A failed validation resets the flag and leaves before the wait cursor is set, so no
        ' cursor restore is needed on this path.
        If Not strValidation.Equals("Success") Then mblnCalculating = False : MessageBox.Show(strValidation, "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
        Me.Cursor = Cursors.WaitCursor
        strContractType = ContractType
        ' Compared against the combo item text, so "Futures" must match the item exactly; anything
        ' else, such as "Call" or "Put", takes the option branch.
        If strContractType = "Futures" Then
            ' compute the Futures price 
            dblUnderlyingPricePrice = UnderlyingPrice
            dblInterestRate = RiskFreeInterest
            dblDividendYield = DividendYield
            lngDaysToExpiry = DaysToExpiry
            ' Futures need no strike or volatility; theta takes the fair value just computed, so
            ' this call must come first.
            dblContratFairValue = Futures.CalculateFuturesPrice(dblUnderlyingPricePrice, dblInterestRate, dblDividendYield, lngDaysToExpiry)
            dblDelta = Futures.CalculateDelta()
            dblTheta = Futures.CalculateTheta(dblContratFairValue, dblUnderlyingPricePrice, lngDaysToExpiry)
        Else
            dblUnderlyingPricePrice = UnderlyingPrice
            dblStrikePrice = StrikePrice
            dblInterestRate = RiskFreeInterest
            dblVolatality = Volatility
            dblDividendYield = DividendYield
            lngDaysToExpiry = DaysToExpiry
            If optBlackScholes.Checked Then
                'use the black-scholes
                If Not ImplyVolatility() Then
                    dblContratFairValue = mobjBlackScholes.CalculateOptionPrice(strContractType, getSelectedOptionType(), dblUnderlyingPricePrice, dblStrikePrice, lngDaysToExpiry, dblInterestRate, dblDividendYield, dblVolatality)
                Else
                    ' ContractFairValue is text and is converted to Double here;
                    ' ValidateParameters has already checked it is numeric.
                    dblContratFairValue = ContractFairValue
                    ' Attempt to compute the Imply Volatality 
                    dblVolatality = mobjBlackScholes.CalculateImpliedVolatalityDown(strContractType, getSelectedOptionType(), dblUnderlyingPricePrice, dblStrikePrice, lngDaysToExpiry, dblInterestRate, dblDividendYield, dblContratFairValue, COX_ROSS_IMPL_VOLATALITY_DELTA, COX_ROSS_IMPL_VOLATALITY_ITERATIONS)
                    If dblVolatality = 0 Then
                        ' Attempt to compute the Imply Volatality 
                        dblVolatality = mobjBlackScholes.CalculateImpliedVolatalityUp(strContractType, getSelectedOptionType(), dblUnderlyingPricePrice, dblStrikePrice, lngDaysToExpiry, dblInterestRate, dblDividendYield, dblContratFairValue, COX_ROSS_IMPL_VOLATALITY_DELTA, COX_ROSS_IMPL_VOLATALITY_ITERATIONS)
                    End If
                    ' Both searches returned zero: the cursor and flag are restored and no output
                    ' field is touched, so earlier results stay on screen.
                    If dblVolatality = 0 Then
                        MessageBox.Show("Cannot calculate Volatility")
                        Me.Cursor = Cursors.Default
                        mblnCalculating = False
                        Exit Sub
                    End If
                End If
            Else
                ' Steps are read only for the binomial model; ValidateParameters limits them to
                ' whole numbers from 1 to 999 on this path.
                intNumberOfSteps = NumberOfSteps
                If Not ImplyVolatility() Then
                    'Use the Cox-Ross approach
                    dblContratFairValue = mobjCoxRubinstein.CalculateOptionsPrice(strContractType, getSelectedOptionType, dblUnderlyingPricePrice, dblStrikePrice, lngDaysToExpiry / 365, (dblInterestRate / 100), dblDividendYield / 100, dblVolatality / 100, intNumberOfSteps)
                Else
                    'Get the fair value
                    dblContratFairValue = ContractFairValue
                    ' Attempt to compute the Imply Volatality, Try descending
                    dblVolatality = mobjCoxRubinstein.CalculateImpliedVolatalityDown(strContractType, getSelectedOptionType(), dblUnderlyingPricePrice, dblStrikePrice, CDbl(lngDaysToExpiry / 365), (dblInterestRate / 100), dblDividendYield / 100, dblContratFairValue, COX_ROSS_IMPL_VOLATALITY_DELTA, COX_ROSS_IMPL_VOLATALITY_ITERATIONS, intNumberOfSteps)
                    ' Attempt to compute the Imply Volatality, Try ascending
                    If dblVolatality = 0 Then
                        ' Runs only when the descending search gave zero, with the same unit
                        ' conversions as the descending call; a non-zero result is a fraction,
                        ' which is later scaled back by 100 for display.
                        dblVolatality = mobjCoxRubinstein.CalculateImpliedVolatalityUp(strContractType, getSelectedOptionType(), dblUnderlyingPricePrice, dblStrikePrice, lngDaysToExpiry / 365, (dblInterestRate / 100), dblDividendYield / 100, dblContratFairValue, COX_ROSS_IMPL_VOLATALITY_DELTA, COX_ROSS_IMPL_VOLATALITY_ITERATIONS, intNumberOfSteps)
                    End If
                    ' we were not succesful
                    If dblVolatality = 0 Then
                        MessageBox.Show("Cannot calculate Volatility")
                        Me.Cursor = Cursors.Default
                        mblnCalculating = False
                        Exit Sub
                    End If
                    'Convert the volatility back to a percentage
                    dblVolatality = dblVolatality * 100
                End If
                ' Compute the greeks 
                mobjBlackScholes.CalculateGreeks(strContractType, getSelectedOptionType(), dblUnderlyingPricePrice, dblStrikePrice, lngDaysToExpiry, dblInterestRate, dblDividendYield, dblVolatality, -1, -1)
            End If

            ' Greeks for both models are read from mobjBlackScholes. On the Cox-Ross path that
            ' object was filled just above by CalculateGreeks, with raw days and percent values
            ' rather than binomial results.
            dblDelta = mobjBlackScholes.GetDelta
            dblTheta = mobjBlackScholes.GetTheta
            dblVega = mobjBlackScholes.GetVega
            dblGamma = mobjBlackScholes.GetGamma
            dblRho = mobjBlackScholes.GetRho
        End If

        ' Fair value and greeks are rounded to 4 places and volatility to 2. The ContractFairValue
        ' setter drops any value failing its own check (above 99999.99 or negative), leaving the
        ' old text.
        ContractFairValue = Formula.RoundOff(dblContratFairValue, 4)
        Volatility = Formula.RoundOff(dblVolatality, 2)
        Delta = Formula.RoundOff(dblDelta, 4)
        Theta = Formula.RoundOff(dblTheta, 4)
        Gamma = Formula.RoundOff(dblGamma, 4)
        Vega = Formula.RoundOff(dblVega, 4)
        Rho = Formula.RoundOff(dblRho, 4)
        ' Cleared only after every output is written, so the ValueChanged events raised by those
        ' writes are ignored.
        mblnCalculating = False
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Exit and Clear Button Click"
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The flag suppresses a recalculation for each control reset to zero below.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        mblnCalculating = True
        txtContractFairValue.Clear()
        txtUnderlyingPrice.Value = 0
        txtStrikePrice.Value = 0
        txtMaturityDays.Value = 0
        txtInterestRate.Value = 0
        txtDividendYield.Value = 0
        txtVolatality.Value = 0
        txtSteps.Value = 0
        txtDelta.Clear()
        txtGamma.Clear()
        txtTheta.Clear()
        txtVega.Clear()
        txtRho.Clear()
        optBlackScholes.Checked = False
        optCox.Checked = False
        optEuropean.Checked = False
        optAmerican.Checked = False
        ' With no item selected, ContractType returns Nothing, and the SelectedValueChanged
        ' handler maps that to the futures layout.
        cmbContractType.SelectedIndex = -1
        chkImpliedVolatality.Checked = False
        mblnCalculating = False
    End Sub
#End Region

#Region "cmbContractType Selection Changed"
    ''' <summary>
    ''' Futures disables every option-only input. For Call or Put the steps box and
    ''' implied-volatility check are left as they are; the SelectedValueChanged handler sets those
    ''' through EnableForOptions.
    ''' </summary>
    Private Sub cmbContractType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbContractType.SelectedIndexChanged
        Dim lstrContractType As String = CStr(cmbContractType.SelectedItem)
        If lstrContractType = "Futures" Then
            grpOptionType.Enabled = False
            grpCalculationModel.Enabled = False
            txtSteps.Enabled = False
            chkImpliedVolatality.Enabled = False
            txtStrikePrice.Enabled = False
            txtVolatality.Enabled = False
        ElseIf lstrContractType = "Call" Or lstrContractType = "Put" Then
            grpOptionType.Enabled = True
            grpCalculationModel.Enabled = True
            txtStrikePrice.Enabled = True
            txtVolatality.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so these two handlers also run when the
    ''' other radio button takes over.
    ''' </summary>
    Private Sub optScholes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBlackScholes.CheckedChanged
        optAmerican.Enabled = False
        txtSteps.Enabled = False
    End Sub

    ''' <summary>
    ''' The binomial model is the only one offered American exercise and a step count.
    ''' </summary>
    Private Sub optCox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCox.CheckedChanged
        optAmerican.Enabled = True
        txtSteps.Enabled = True
    End Sub


#End Region

#Region "Textbox Changes"

    ''' <summary>
    ''' Non-numeric text is wiped and a message goes to the status bar; numeric text clears status
    ''' panel 1. The handlers below follow the same pattern for their own fields.
    ''' </summary>
    Private Sub textBoxInterestRate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not IsNumeric(txtInterestRate.Text) Then
            Me.SetStatus("Interest rate has to be numeric !!")
            txtInterestRate.Text = ""
        Else
            Status.Panels(1).Text = ""
        End If
    End Sub

    Private Sub textBoxMaturityDays_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not IsNumeric(txtMaturityDays.Text) Then
            Me.SetStatus("Maturity days has to be numeric !!")
            txtMaturityDays.Text = ""
        Else
            Status.Panels(1).Text = ""
        End If

    End Sub

    Private Sub textBoxDividendYield_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not IsNumeric(txtDividendYield.Text) Then
            Me.SetStatus("Dividend has to be numeric !!")
            txtDividendYield.Text = ""
        Else
            Status.Panels(1).Text = ""
        End If
    End Sub

    Private Sub textBoxVolatality_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not IsNumeric(txtVolatality.Text) Then
            Me.SetStatus("Volatility has to be numeric !!")
            txtVolatality.Text = ""
        Else
            Status.Panels(1).Text = ""
        End If

    End Sub

    Private Sub textBoxStrikePrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not IsNumeric(txtStrikePrice.Text) Then
            Me.SetStatus("Strike Price has to be numeric !!")
            txtStrikePrice.Text = ""
        Else
            Status.Panels(1).Text = ""
        End If

    End Sub

    ''' <summary>
    ''' The leading space in the message is kept as written.
    ''' </summary>
    Private Sub textBoxUnderPrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not IsNumeric(txtUnderlyingPrice.Text) Then
            Me.SetStatus(" Undelying value has to be numeric !!")
            ' Lets clear that value
            txtUnderlyingPrice.Text = ""
        Else
            Status.Panels(1).Text = ""
        End If
    End Sub


#End Region

#Region "CheckNumeric Function"
    ''' <summary>
    ''' Returns "Success" or a message fragment that callers prefix with the field label. Blank
    ''' input passes only when pblnNullable is set. Trailing zeros after the point do not count
    ''' toward the decimal limit: "12.3400" with a limit of 2 strips to "34" and passes, while
    ''' "1.23456" with a limit of 4 fails on 5 digits.
    ''' </summary>
    Public Shared Function CheckNumeric(ByVal pstrValue As String, ByVal pdblMaxValue As Double,
  ByVal pdblMinValue As Double, ByVal pintNumberOfDecimals As Integer, Optional ByVal pblnNullable As Boolean = False) As String

        Dim lstrTemp As String
        Dim lintPosition As Integer
        Dim lstrAfterPoint As String
        Dim strResult As String = "Success"

        pstrValue = pstrValue.Trim()

        ' When blank and nullable, strResult stays "Success" and the length tests below skip every
        ' other check.
        If pstrValue.Length = 0 Then
            If Not pblnNullable Then
                strResult = " cannot be blank."
            End If
        End If

        ' Check for numeric value 
        If strResult = "Success" And pstrValue.Length > 0 Then
            If Not IsNumeric(pstrValue) Then
                strResult = ": Please enter a valid numeric value."
            Else
                'Check for the number of decimals
                If pstrValue.IndexOf(".") >= 0 Then
                    lstrAfterPoint = pstrValue.Substring(pstrValue.IndexOf(".") + 1)
                    lstrTemp = lstrAfterPoint
                    ' The loop walks back from the last digit and stops at the first non-zero one,
                    ' so "5.000" leaves an empty fraction and always passes.
                    For lintPosition = lstrAfterPoint.Length - 1 To 0 Step -1
                        If lstrAfterPoint.Substring(lintPosition, 1) = "0" Then
                            lstrTemp = lstrTemp.Substring(0, lintPosition)
                        Else
                            Exit For
                        End If
                    Next
                    If lstrTemp.Length > pintNumberOfDecimals Then strResult = " number of maximum decimal digits cannot exceed " & pintNumberOfDecimals
                End If
            End If
        End If

        ' The range check runs only after the numeric and decimal checks pass. It is inclusive at
        ' both ends, so with 0 and 99999.99 both limits are accepted.
        If strResult = "Success" And pstrValue.Length > 0 Then
            lstrTemp = CStr(Convert.ToDouble(pstrValue))
            ' Check for Maximun Value
            If Not (lstrTemp >= pdblMinValue And lstrTemp <= pdblMaxValue) Then
                strResult = " must be less than " & pdblMaxValue & " and greater than " & pdblMinValue
            End If
        End If


        Return strResult

    End Function

#End Region

#Region "Properties"
#Region "ContractFairValue"
    ''' <summary>
    ''' The setter is silent: a value that is not numeric, out of the 0 to 99999.99 range, or with
    ''' more than 4 significant decimals is ignored. A blank value is accepted because the call is
    ''' nullable.
    ''' </summary>
    Public Property ContractFairValue() As String
        Get
            Return txtContractFairValue.Text
        End Get
        Set(ByVal Value As String)
            ' Only accept numeric values within the allowed range
            If (CheckNumeric(Value, 99999.99, 0, 4, True).Equals("Success")) Then
                txtContractFairValue.Text = Value
            End If
        End Set
    End Property

#End Region


#Region "ContractType"
    ''' <summary>
    ''' The getter returns the selected item text, or Nothing when none is selected. The setter
    ''' trims and upper-cases its input and takes FUTURES, CALL/CE/CA or PUT/PE/PA, where an E or A
    ''' suffix also picks European or American; for example " ca " checks American and selects index
    ''' 1. Indexes 0, 1 and 2 assume the items are in Futures, Call, Put order; unknown text changes
    ''' nothing.
    ''' </summary>
    Public Property ContractType() As String
        Get
            Return CStr(cmbContractType.SelectedItem)
        End Get
        Set(ByVal Value As String)
            If Value IsNot Nothing Then
                Value = Value.Trim.ToUpper
                If Value.Equals("FUTURES") Then
                    cmbContractType.SelectedIndex = 0
                ElseIf Value.Equals("CALL") Or Value.Equals("CE") Or Value.Equals("CA") Then
                    If Value.Equals("CE") Then
                        optEuropean.Checked = True
                    ElseIf Value.Equals("CA") Then
                        optAmerican.Checked = True
                    End If
                    cmbContractType.SelectedIndex = 1
                ElseIf Value.Equals("PUT") Or Value.Equals("PE") Or Value.Equals("PA") Then
                    If Value.Equals("PE") Then
                        optEuropean.Checked = True
                    ElseIf Value.Equals("PA") Then
                        optAmerican.Checked = True
                    End If
                    cmbContractType.SelectedIndex = 2
                End If
            End If
        End Set
    End Property

#End Region
#Region "UnderlyingPricePrice"
    ''' <summary>
    ''' This and the Decimal properties below map onto the Value of numeric controls whose
    ''' ValueChanged handlers call verifyAndCalculate, so a set from outside can recalculate unless
    ''' mblnCalculating is raised.
    ''' </summary>
    Public Property UnderlyingPrice() As Decimal
        Get
            Return (txtUnderlyingPrice.Value)
        End Get
        Set(ByVal Value As Decimal)
            txtUnderlyingPrice.Value = Value

        End Set
    End Property

#End Region
#Region "StrikePrice"
    Public Property StrikePrice() As Decimal
        Get
            Return (txtStrikePrice.Value)
        End Get
        Set(ByVal Value As Decimal)
            txtStrikePrice.Value = Value

        End Set
    End Property

#End Region
#Region "DaysToExpiry"
    Public Property DaysToExpiry() As Decimal
        Get
            Return txtMaturityDays.Value
        End Get
        Set(ByVal Value As Decimal)
            txtMaturityDays.Value = Value

        End Set
    End Property

#End Region
#Region "RiskFreeInterest"
    Public Property RiskFreeInterest() As Decimal
        Get
            Return txtInterestRate.Value
        End Get
        Set(ByVal Value As Decimal)
            txtInterestRate.Value = Value
        End Set
    End Property
#End Region
#Region "DividendYield"
    Public Property DividendYield() As Decimal
        Get
            Return txtDividendYield.Value
        End Get
        Set(ByVal Value As Decimal)
            txtDividendYield.Value = Value
        End Set
    End Property

#End Region
#Region "Volatality"
    Public Property Volatility() As Decimal
        Get
            Return txtVolatality.Value
        End Get
        Set(ByVal Value As Decimal)
            txtVolatality.Value = Value

        End Set
    End Property

#End Region
#Region "NumberOfSteps"
    Public Property NumberOfSteps() As Decimal
        Get
            Return txtSteps.Value
        End Get
        Set(ByVal Value As Decimal)
            txtSteps.Value = Value
        End Set
    End Property

#End Region
#Region "OptionPricing Method"
    ''' <summary>
    ''' Returns -1 when neither model is checked, which ValidateParameters uses to demand a choice.
    ''' The setter checks the matching radio and unchecks the other, so an unknown value unchecks
    ''' both.
    ''' </summary>
    Public Property Method() As Integer
        Get
            If optBlackScholes.Checked Then
                Return BLACK_SCHOLES

            ElseIf optCox.Checked Then
                Return COX_ROSS
            Else
                Return -1
            End If
        End Get
        Set(ByVal Value As Integer)
            optBlackScholes.Checked = (Value = BLACK_SCHOLES)
            optCox.Checked = (Value = COX_ROSS)
        End Set
    End Property

#End Region
#Region "OptionType"
    ''' <summary>
    ''' Same -1 rule as Method. ValidateParameters requires a real option type only for Cox-Ross and
    ''' forces European otherwise.
    ''' </summary>
    Public Property OptionType() As Integer
        Get
            If optEuropean.Checked Then
                Return EURPOEAN
            ElseIf optAmerican.Checked Then
                Return AMERICAN
            Else
                Return -1
            End If
        End Get
        Set(ByVal Value As Integer)
            optEuropean.Checked = (Value = EURPOEAN)
            optAmerican.Checked = (Value = AMERICAN)
        End Set
    End Property
#End Region

#Region "Imply Volatlality"
    Public Property ImplyVolatility() As Boolean
        Get
            Return chkImpliedVolatality.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkImpliedVolatality.Checked = Value

        End Set
    End Property
#End Region

#Region "Delta"
    ''' <summary>
    ''' Result fields are plain text; btnCalculate_Click writes rounded numbers into them, and
    ''' nothing here checks what an outside caller sets.
    ''' </summary>
    Public Property Delta() As String
        Get

            Return (txtDelta.Text)
        End Get
        Set(ByVal Value As String)
            txtDelta.Text = Value

        End Set
    End Property

#End Region
#Region "Gamma"
    Public Property Gamma() As String
        Get
            Return (txtGamma.Text)
        End Get
        Set(ByVal Value As String)
            txtGamma.Text = Value

        End Set
    End Property

#End Region
#Region "Theta"
    Public Property Theta() As String
        Get

            Return (txtTheta.Text)
        End Get
        Set(ByVal Value As String)
            txtTheta.Text = Value

        End Set
    End Property

#End Region
#Region "Vega "
    Public Property Vega() As String
        Get
            Return (txtVega.Text)
        End Get
        Set(ByVal Value As String)
            txtVega.Text = Value

        End Set
    End Property

#End Region
#Region "Rho"

    Public Property Rho() As String
        Get
            Return txtRho.Text
        End Get
        Set(ByVal Value As String)
            txtRho.Text = Value


        End Set
    End Property

#End Region
#End Region
    ''' <summary>
    ''' Unlike Method, this never returns -1: anything not Black-Scholes, including no selection,
    ''' counts as COX_ROSS.
    ''' </summary>
    Public Function getSelectedCalculationModel() As Integer
        If optBlackScholes.Checked Then
            Return BLACK_SCHOLES
        Else
            Return COX_ROSS
        End If
    End Function
    ''' <summary>
    ''' Defaults to European when American is not checked, so the pricing calls in
    ''' btnCalculate_Click treat an unselected option type as European.
    ''' </summary>
    Public Function getSelectedOptionType() As Integer
        If optAmerican.Checked Then
            Return AMERICAN
        Else
            Return EURPOEAN
        End If
    End Function

#Region "Enable/Disable Options ON CALCULATOR"
    ''' <summary>
    ''' Disables every input used only by options, so a futures calculation ignores any strike,
    ''' volatility or steps left in them.
    ''' </summary>
    Private Sub EnableForFutures()
        grpOptionType.Enabled = False
        grpCalculationModel.Enabled = False
        txtSteps.Enabled = False
        chkImpliedVolatality.Enabled = False
        txtStrikePrice.Enabled = False
        txtVolatality.Enabled = False
    End Sub

    Private Sub EnableForOptions()
        grpOptionType.Enabled = True
        grpCalculationModel.Enabled = True
        txtSteps.Enabled = True
        chkImpliedVolatality.Enabled = True
        txtStrikePrice.Enabled = True
        txtVolatality.Enabled = True

        ' Steps are re-disabled under Black-Scholes because only the binomial model reads them.
        If optBlackScholes.Checked Then
            txtSteps.Enabled = False
        Else
            txtSteps.Enabled = True
        End If
    End Sub


#End Region

#Region "VALIDATE PARAMETERS"
    ''' <summary>
    ''' Returns "Success" or a labelled message, and moves focus to the first control that fails.
    ''' Checks run in a fixed order, so only the first failure is reported. Decimal property values
    ''' are converted to strings before CheckNumeric sees them.
    ''' </summary>
    Private Function ValidateParameters() As String
        Dim dblInterestRate As String
        Dim dblStrikePrice As String
        Dim strDividendYield As String
        Dim strDaysToExpiry As String
        Dim strSteps As String
        Dim strVolatility As String
        Dim intMethod As String
        Dim intOptionType As Integer
        Dim strContractFairValue As String
        ' Validate Contract Type
        Dim strContractType As String = ContractType()
        ' Nothing means no selection; this test must precede the Trim below, which would fail on
        ' Nothing.
        If strContractType Is Nothing Then
            cmbContractType.Focus()
            Return "Select a Contract Type"
        End If
        Dim lstrResult As String = "Success"
        If strContractType.Trim.Length = 0 Then
            cmbContractType.Focus()
            Return "Select a Contract Type"
        Else
            strContractType = strContractType.Trim
        End If
        Dim strUnderlyingPrice As String = UnderlyingPrice
        lstrResult = CheckNumeric(strUnderlyingPrice, 99999.99, 0, 4)
        If Not lstrResult.Equals("Success") Then
            txtUnderlyingPrice.Focus()
            Return "Underlying Price " & lstrResult
        End If

        dblInterestRate = RiskFreeInterest
        lstrResult = CheckNumeric(dblInterestRate, 999.99, 0, 4)
        If Not lstrResult.Equals("Success") Then
            txtInterestRate.Focus()
            Return "Risk Free Interest Rate " & lstrResult
        End If

        strDividendYield = DividendYield
        lstrResult = CheckNumeric(strDividendYield, 999.99, 0, 4)
        If Not lstrResult.Equals("Success") Then
            txtDividendYield.Focus()
            Return "Dividend Yield " & lstrResult
        End If

        strDaysToExpiry = DaysToExpiry
        ' Zero decimals limits days to whole numbers from 0 to 999.
        lstrResult = CheckNumeric(strDaysToExpiry, 999, 0, 0)
        If Not lstrResult.Equals("Success") Then
            txtMaturityDays.Focus()
            Return "Days to Expiry " & lstrResult
        End If

        ' Check for option type,strike price and volatility
        If strContractType.Equals("Call") Or strContractType.Equals("Put") Then

            dblStrikePrice = StrikePrice
            lstrResult = CheckNumeric(dblStrikePrice, 99999.99, 0, 4)
            If Not lstrResult.Equals("Success") Then
                txtStrikePrice.Focus()
                Return "Strike Price " & lstrResult
            End If

            intMethod = Method
            If CDbl(intMethod) < 0 Then
                optBlackScholes.Focus()
                Return ("Please select the method to use to compute the Options Price")
            End If
            ' Implied volatility swaps the required input: the fair value (0 to 999999) is checked
            ' instead of the volatility, which must otherwise be at least 1.
            If chkImpliedVolatality.Checked Then
                strContractFairValue = ContractFairValue
                lstrResult = CheckNumeric(strContractFairValue, 999999, 0, 4)
                If Not lstrResult.Equals("Success") Then
                    txtContractFairValue.Focus()
                    Return "Contract Fair Price " & lstrResult
                End If
            Else
                strVolatility = Volatility
                lstrResult = CheckNumeric(strVolatility, 999.99, 1, 4)
                If Not lstrResult.Equals("Success") Then
                    txtVolatality.Focus()
                    Return "Volatility " & lstrResult
                End If
            End If
            ' Only the binomial model needs an explicit option type and a step count of 1 to 999.
            If CDbl(intMethod) = COX_ROSS Then
                intOptionType = OptionType
                If intOptionType < 0 Then
                    Return "Please select an Option Type to Process"
                End If
                strSteps = NumberOfSteps
                lstrResult = CheckNumeric(strSteps, 999, 1, 0)
                If Not lstrResult.Equals("Success") Then
                    txtSteps.Focus()
                    Return "Number of steps " & lstrResult
                End If
            Else
                ' Validation has a side effect here: Black-Scholes forces the European radio on.
                OptionType = EURPOEAN
            End If

        End If
        ' lstrResult still holds "Success" from the last passing check, or its initial value when
        ' the option checks were skipped.
        Return lstrResult
    End Function

#End Region

#Region "Set Methods"
    Public Sub SetStatus(ByVal pstrStatus As String)
        ' Set This status in the status bar
        Me.StatusBarMessages.Text = pstrStatus
    End Sub

#End Region

    ''' <summary>
    ''' Loads a fixed sample put into the inputs: underlying 29, strike 30, 45 days, 5% rate, 2.5%
    ''' yield, 30 volatility and 60 steps.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        cmbContractType.SelectedIndex = 2
        txtDividendYield.Text = "2.5"
        txtInterestRate.Text = "5"
        txtMaturityDays.Text = "45"
        txtSteps.Text = "60"
        txtStrikePrice.Text = "30"
        txtUnderlyingPrice.Text = "29"
        txtVolatality.Text = "30"

    End Sub

    ''' <summary>
    ''' No selection is treated as futures, so a cleared form returns to the futures layout.
    ''' </summary>
    Private Sub cmbContractType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbContractType.SelectedValueChanged
        Dim strContractType As String = ContractType
        If strContractType Is Nothing OrElse strContractType.Equals("Futures") Then
            EnableForFutures()
        Else
            EnableForOptions()
        End If
    End Sub

    ''' <summary>
    ''' Each value control below funnels into verifyAndCalculate, so every valid edit recalculates
    ''' at once.
    ''' </summary>
    Private Sub txtSteps_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSteps.ValueChanged
        verifyAndCalculate()
    End Sub

    Private Sub txtVolatality_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVolatality.ValueChanged
        verifyAndCalculate()
    End Sub

    Private Sub txtDividendYield_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDividendYield.ValueChanged
        verifyAndCalculate()
    End Sub

    Private Sub txtInterestRate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInterestRate.ValueChanged
        verifyAndCalculate()
    End Sub

    Private Sub txtMaturityDays_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaturityDays.ValueChanged
        verifyAndCalculate()
    End Sub

    Private Sub txtUnderlyingPrice_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUnderlyingPrice.ValueChanged
        verifyAndCalculate()
    End Sub

    Private Sub txtStrikePrice_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStrikePrice.ValueChanged
        verifyAndCalculate()
    End Sub

    ''' <summary>
    ''' Skipped while a calculation or clear is writing controls. ValidateParameters moves focus to
    ''' the first invalid field, so when validation fails focus is put back on the control being
    ''' edited. When it succeeds, the calculation runs through the same click handler as the button.
    ''' </summary>
    Private Sub verifyAndCalculate()
        If mblnCalculating Then Exit Sub
        Dim ctlActive As Control = Me.ActiveControl
        'Check first that the parameters are correct before calculating again
        Dim strValidation As String = ValidateParameters()
        If strValidation.Equals("Success") Then
            btnCalculate.PerformClick()
        ElseIf ctlActive IsNot Nothing Then
            ' Keep the user in the field being edited
            ctlActive.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Escape closes the form, the same as the Exit button.
    ''' </summary>
    Private Sub frmCalculator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
