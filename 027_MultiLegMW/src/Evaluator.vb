''' <summary>
''' One part of a formula in postfix order: a number, a variable ("leg.ColumnName") or an
''' operator. An evaluation result is an Element holding only DoubleValue.
''' </summary>
Public Class Element

    ''' <summary>
    ''' Set only by the two-argument constructor; number elements and results leave it Nothing, and
    ''' EvaluatePostFix relies on that to tell operands from operators.
    ''' </summary>
    Private mstrOperator As String
    Private mstrVariableName As String
    Private mdblDoubleValue As Double

    ''' <summary>
    ''' Used for a number in a postfix list and for each result of Evaluate: operator and variable
    ''' name stay Nothing, so EvaluatePostFix pushes this value.
    ''' </summary>
    Public Sub New(ByVal pdblValue As Double)
        mdblDoubleValue = pdblValue
    End Sub

    ''' <summary>
    ''' ToPostFix calls this as (operator, Nothing) for operators and (Nothing, name) for variables,
    ''' so DoubleValue keeps its default 0 here.
    ''' </summary>
    Public Sub New(ByVal pstrOperator As String, ByVal pstrVariableName As String)
        mstrOperator = pstrOperator
        mstrVariableName = pstrVariableName
    End Sub

    ''' <summary>
    ''' "+", "-", "*", "/" or "~" (unary minus); Nothing for numbers and variables.
    ''' </summary>
    Public ReadOnly Property [Operator]() As String
        Get
            Return mstrOperator
        End Get
    End Property

    Public ReadOnly Property VariableName() As String
        Get
            Return mstrVariableName
        End Get
    End Property

    Public ReadOnly Property DoubleValue() As Double
        Get
            Return mdblDoubleValue
        End Get
    End Property

End Class

''' <summary>
''' The variables one row's formulas read: "leg.ColumnName" mapped to the leg's MWData cell (or a
''' plain value). A missing, blank or non-numeric value counts as 0.
''' </summary>
Public Class EvaluationContext

    Private mhtVariables As Hashtable

    Public Sub New(ByVal phtVariables As Hashtable)
        mhtVariables = phtVariables
    End Sub

    ''' <summary>
    ''' Looks the name up exactly as given (a Hashtable string key, so case and spacing must agree),
    ''' unwraps an MWData to its Value and converts it; for example "12.5" gives 12.5, while a
    ''' missing key, a Nothing table, "" or "abc" all give 0.
    ''' </summary>
    Public Function GetValue(ByVal pstrVariableName As String) As Double
        Dim lobjValue As Object = Nothing
        If Not mhtVariables Is Nothing Then
            lobjValue = mhtVariables(pstrVariableName)
        End If
        If TypeOf lobjValue Is MWData Then
            lobjValue = CType(lobjValue, MWData).Value
        End If
        If lobjValue Is Nothing OrElse Not IsNumeric(lobjValue) Then
            Return 0
        End If
        Return CDbl(lobjValue)
    End Function

End Class

''' <summary>
''' Parses formulas of numbers, "leg.ColumnName" variables, + - * / and brackets into postfix
''' lists once, and evaluates all of them for a row's context.
''' </summary>
Public Class Evaluator

    Private marrPostFixElements() As ArrayList

    ''' <summary>
    ''' Every formula is parsed here, so a malformed one throws from the constructor and no
    ''' Evaluator is built; the postfix lists are then reused by each Evaluate call.
    ''' </summary>
    Public Sub New(ByVal pstrFormulas() As String)
        Dim lintIndex As Integer
        ReDim marrPostFixElements(pstrFormulas.Length - 1)
        For lintIndex = 0 To pstrFormulas.Length - 1
            marrPostFixElements(lintIndex) = ToPostFix(pstrFormulas(lintIndex))
        Next
    End Sub

    ''' <summary>
    ''' One list per formula, in the order the formulas were given.
    ''' </summary>
    Public ReadOnly Property PostFixElements() As ArrayList()
        Get
            Return marrPostFixElements
        End Get
    End Property

    ''' <summary>
    ''' One result per formula, in the order the formulas were given.
    ''' </summary>
    Public Function Evaluate(ByVal pobjContext As EvaluationContext) As Element()
        ' Each formula is evaluated on its own against the same context; a division by zero gives
        ' Infinity or NaN, as Double arithmetic does, not an exception.
        Dim larrResults(marrPostFixElements.Length - 1) As Element
        Dim lintIndex As Integer
        For lintIndex = 0 To marrPostFixElements.Length - 1
            larrResults(lintIndex) = New Element(EvaluatePostFix(marrPostFixElements(lintIndex), pobjContext))
        Next
        Return larrResults
    End Function

    ''' <summary>
    ''' Unary minus binds tightest, then * and /, then + and -; "(" falls through to 0, so the
    ''' popping loop in ToPostFix never pops past an open bracket.
    ''' </summary>
    Private Shared Function Precedence(ByVal pstrOperator As String) As Integer
        Select Case pstrOperator
            Case "~"
                Return 3
            Case "*", "/"
                Return 2
            Case "+", "-"
                Return 1
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Shunting-yard conversion in one left-to-right scan: operands go straight to the output, and
    ''' operators wait on a stack until one of no higher precedence arrives. lblnOperandExpected
    ''' says whether the next token must be an operand. For "0.LastTradePrice-1.LastTradePrice" the
    ''' output is the two variables followed by "-".
    ''' </summary>
    Private Shared Function ToPostFix(ByVal pstrFormula As String) As ArrayList
        Dim larrOutput As New ArrayList
        Dim lobjOperators As New Stack
        Dim lintPosition As Integer = 0
        Dim lblnOperandExpected As Boolean = True
        Dim lchrCurrent As Char
        Dim lstrToken As String

        If pstrFormula Is Nothing OrElse pstrFormula.Trim.Length = 0 Then
            Throw New Exception("Formula is empty")
        End If
        Do While lintPosition < pstrFormula.Length
            lchrCurrent = pstrFormula.Chars(lintPosition)
            If Char.IsWhiteSpace(lchrCurrent) Then
                lintPosition += 1
            ElseIf Char.IsLetterOrDigit(lchrCurrent) OrElse lchrCurrent = "."c OrElse lchrCurrent = "_"c Then
                If Not lblnOperandExpected Then
                    Throw New Exception("Operator expected at " & (lintPosition + 1))
                End If
                Dim lintStart As Integer = lintPosition
                ' Letters, digits, dots and underscores run together into one token, so
                ' "1.LastTradePrice" is a single variable name and "1.5" a single number.
                Do While lintPosition < pstrFormula.Length AndAlso (Char.IsLetterOrDigit(pstrFormula.Chars(lintPosition)) OrElse pstrFormula.Chars(lintPosition) = "."c OrElse pstrFormula.Chars(lintPosition) = "_"c)
                    lintPosition += 1
                Loop
                lstrToken = pstrFormula.Substring(lintStart, lintPosition - lintStart)
                ' Any token IsNumeric accepts becomes a constant; anything else is kept as a
                ' variable name, unchecked until evaluation, where an unknown name reads as 0.
                If IsNumeric(lstrToken) Then
                    larrOutput.Add(New Element(CDbl(lstrToken)))
                Else
                    larrOutput.Add(New Element(Nothing, lstrToken))
                End If
                lblnOperandExpected = False
            ElseIf lchrCurrent = "("c Then
                If Not lblnOperandExpected Then
                    Throw New Exception("Operator expected at " & (lintPosition + 1))
                End If
                lobjOperators.Push("(")
                lintPosition += 1
            ElseIf lchrCurrent = ")"c Then
                If lblnOperandExpected Then
                    Throw New Exception("Operand expected at " & (lintPosition + 1))
                End If
                ' Flushes the operators of the bracketed part; the "(" itself is discarded and
                ' never reaches the output.
                Do While lobjOperators.Count > 0 AndAlso CStr(lobjOperators.Peek) <> "("
                    larrOutput.Add(New Element(CStr(lobjOperators.Pop), Nothing))
                Loop
                If lobjOperators.Count = 0 Then
                    Throw New Exception("Unmatched ) at " & (lintPosition + 1))
                End If
                lobjOperators.Pop()
                lintPosition += 1
            ElseIf "+-*/".IndexOf(lchrCurrent) >= 0 Then
                lstrToken = lchrCurrent
                ' Where an operand is due, "-" becomes unary "~", "+" is skipped as a unary plus,
                ' and "*" or "/" is an error.
                If lblnOperandExpected Then
                    If lstrToken = "-" Then
                        lstrToken = "~"
                    ElseIf lstrToken <> "+" Then
                        Throw New Exception("Operand expected at " & (lintPosition + 1))
                    End If
                End If
                ' "~" is pushed without popping and leaves an operand still expected, so "a*-b"
                ' gives a b ~ * and "-a*b" gives a ~ b *, that is (-a)*b.
                If lstrToken = "~" Then
                    lobjOperators.Push(lstrToken)
                ElseIf Not (lblnOperandExpected AndAlso lstrToken = "+") Then
                    ' Using >= pops operators of equal precedence first, which makes binary
                    ' operators left-associative: "a-b-c" gives a b - c -, that is (a-b)-c.
                    Do While lobjOperators.Count > 0 AndAlso Precedence(CStr(lobjOperators.Peek)) >= Precedence(lstrToken)
                        larrOutput.Add(New Element(CStr(lobjOperators.Pop), Nothing))
                    Loop
                    lobjOperators.Push(lstrToken)
                    lblnOperandExpected = True
                End If
                lintPosition += 1
            Else
                Throw New Exception("Invalid character " & lchrCurrent & " in formula")
            End If
        Loop
        ' Error positions are 1-based character positions in the formula; this check also catches
        ' a formula ending in "-" or "(".
        If lblnOperandExpected Then
            Throw New Exception("Formula ends with an operator")
        End If
        ' Remaining operators go out in stack order; a "(" still here had no matching ")".
        Do While lobjOperators.Count > 0
            If CStr(lobjOperators.Peek) = "(" Then
                Throw New Exception("Unmatched ( in formula")
            End If
            larrOutput.Add(New Element(CStr(lobjOperators.Pop), Nothing))
        Loop
        Return larrOutput
    End Function

    Private Shared Function EvaluatePostFix(ByVal parrElements As ArrayList, ByVal pobjContext As EvaluationContext) As Double
        Dim lobjValues As New Stack
        Dim lobjElement As Element
        Dim ldblRight As Double, ldblLeft As Double

        For Each lobjElement In parrElements
            ' Tested before Operator because a variable Element also has Operator Nothing;
            ' swapping the tests would push its DoubleValue of 0 instead of the context value.
            If Not lobjElement.VariableName Is Nothing Then
                lobjValues.Push(pobjContext.GetValue(lobjElement.VariableName))
            ElseIf lobjElement.Operator Is Nothing Then
                lobjValues.Push(lobjElement.DoubleValue)
            ElseIf lobjElement.Operator = "~" Then
                lobjValues.Push(-CDbl(lobjValues.Pop))
            Else
                ' The right operand is popped first because it was pushed last: for "5-2" the
                ' stack holds 5 then 2, giving 5 - 2 = 3.
                ldblRight = CDbl(lobjValues.Pop)
                ldblLeft = CDbl(lobjValues.Pop)
                Select Case lobjElement.Operator
                    Case "+"
                        lobjValues.Push(ldblLeft + ldblRight)
                    Case "-"
                        lobjValues.Push(ldblLeft - ldblRight)
                    Case "*"
                        lobjValues.Push(ldblLeft * ldblRight)
                    Case "/"
                        lobjValues.Push(ldblLeft / ldblRight)
                End Select
            End If
        Next
        Return CDbl(lobjValues.Pop)
    End Function

End Class
