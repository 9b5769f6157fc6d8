''' <summary>
''' Validates user-entered text as numbers, prices, volumes or strings, and moves the decimal point
''' in numeric text. Each validator checks its rules in a fixed order and returns the message of the
''' first rule broken. ValidateNumber and ValidateString return "True" on success, while
''' ValidatePrice and ValidateVolume return "Success", so a caller must test for the literal its
''' method uses. ValidateString hands its special-character rule to ValidateSpecialCharacters, which
''' searches a fixed list of 21 symbols. All members are Shared and keep no state between calls.
''' </summary>
<Serializable()> Public Class UtilityValidateChar

    ''' <summary>
    ''' Checks run in order: mandatory, numeric, minimum, maximum, decimal places, length, then
    ''' sign. The first failure's message is returned; "True" means every requested check passed.
    ''' </summary>
    Public Shared Function ValidateNumber(ByVal pblnMandatory As Boolean, ByVal pstrStringToCheck As String, _
                        ByVal pdblMinimumValue As Double, ByVal pdblMaximumValue As Double, _
                      Optional ByVal pintCheckSign As Integer = 0, Optional ByVal pintInputStringLength As Integer = 0, _
                      Optional ByVal pstrInputLengthType As String = "", Optional ByVal pintLengthAfterDecimal As Integer = 0) As String


        If pblnMandatory = True Then
            If CStr(Trim(pstrStringToCheck)).Length = 0 Then
                Return "Please Enter A Value"
            End If

        End If

        ' Blank input skips the numeric, range and decimal checks, so an optional empty value is
        ' not run through IsNumeric or CDec.
        If pstrStringToCheck.Trim().Length > 0 Then
            If Not IsNumeric(pstrStringToCheck) Then
                Return "" & pstrStringToCheck & " is not a numeric value"
            End If

            ' The text is converted to Decimal and compared with the Double bounds; both bounds
            ' are inclusive.
            If CDec(pstrStringToCheck) < pdblMinimumValue Then
                Return "InputValue Should Be Grater Than Or Equal TO " & pdblMinimumValue
            End If

            If CDec(pstrStringToCheck) > pdblMaximumValue Then
                Return "Input Value  should be Less Than Or Equal TO " & pdblMaximumValue
            End If


            If pintLengthAfterDecimal <> 0 Then
                ' InStr gives the 1-based position of the point, which as a 0-based Substring
                ' start skips the point itself. For "12.345" with 2 allowed decimals, InStr is 3,
                ' Substring(3) is "345", and 3 > 2 fails. Trailing zeros count as digits here.
                If InStr(pstrStringToCheck, ".", CompareMethod.Binary) > 0 AndAlso pstrStringToCheck.Substring(InStr(pstrStringToCheck, ".", CompareMethod.Binary)).Length > pintLengthAfterDecimal Then
                    Return pstrStringToCheck & " Number after decimal does not match"
                End If
            End If

        End If

        ' Length rules use the untrimmed text, so surrounding spaces count, and they run even when
        ' the value is blank.
        If pintInputStringLength <> 0 Then
            If pstrInputLengthType.Trim() <> "" Then

                ' The operator says how the text length must compare with pintInputStringLength.
                ' With "<=" and 5, "123456" fails and "12345" passes.
                Select Case pstrInputLengthType.Trim()
                Case "<"
                    If pstrStringToCheck.Length >= pintInputStringLength Then
                        Return pstrStringToCheck & " Input Data length is greater than given length"
                    End If

                Case "<="
                    If pstrStringToCheck.Length > pintInputStringLength Then
                        Return pstrStringToCheck & " Input Data length is greater than given length"
                    End If

                Case ">"
                    If pstrStringToCheck.Length <= pintInputStringLength Then
                        Return pstrStringToCheck & " Input Data length is less than given length"
                    End If

                Case ">="
                    If pstrStringToCheck.Length < pintInputStringLength Then
                        Return pstrStringToCheck & " Input Data length is less than given length"
                    End If

                Case "="
                    If pstrStringToCheck.Length <> pintInputStringLength Then
                        Return pstrStringToCheck & " Input Data length does not match with given length"
                    End If

                ' An operator outside the five listed returns an error instead of being ignored.
                Case Else
                    Return pstrStringToCheck & " Please pass exact information for Validation"

                End Select
            End If
        End If


        ' A blank value with sign code 1 to 4 is mapped to 0, so CDec is never applied to empty
        ' text. An unknown code still returns an error even for blank input.
        Select Case If(pstrStringToCheck.Trim().Length = 0 AndAlso pintCheckSign >= 1 AndAlso pintCheckSign <= 4, 0, pintCheckSign)

            Case 1 'Negative
                If CDec(pstrStringToCheck) > 0 Then
                    Return " Must be less than or equal to Zero"
                End If

            Case 2 ' Strictly Negative
                If CDec(pstrStringToCheck) >= 0 Then
                    Return "  Must be less than Zero"
                End If

            Case 3 '   Positive
                If CDec(pstrStringToCheck) < 0 Then
                    Return " Must be greater than or equal to Zero"
                End If

            Case 4 'Strictly Positive
                If CDec(pstrStringToCheck) <= 0 Then
                    Return " Must be greater than Zero"
                End If

            Case 0 'Chack Nothing

            ' Any code other than 0 to 4 is reported as a caller error.
            Case Else
                Return pstrStringToCheck & " please pass exact information with pintCheckSign parameter"

        End Select

        Return "True"

    End Function
    ''' <summary>
    ''' Same order and return convention as ValidateNumber: mandatory, minimum and maximum length,
    ''' length operator, then special characters. Success is "True".
    ''' </summary>
    Public Shared Function ValidateString(ByVal pblnMandatory As Boolean, ByVal pstrStringToCheck As String, _
                        ByVal pintMinimumLengthToAllow As Integer, ByVal pintMaximumLengthToAllow As Integer, _
                        Optional ByVal pintInputStringLength As Integer = 0, Optional ByVal pstrInputLengthType As String = "", _
                        Optional ByVal pintAllowSpecialCharacter As Integer = 0) As String


        If pblnMandatory = True Then
            If CStr(Trim(pstrStringToCheck)).Length = 0 Then
                Return "Please Enter A Value"
            End If

        End If

        ' Minimum and maximum are measured on the trimmed length, but the operator checks below
        ' measure the untrimmed length.
        Dim inputLength As Integer = pstrStringToCheck.Trim().Length
        If pstrStringToCheck.Trim().Length > 0 Then

            If inputLength < pintMinimumLengthToAllow Then
                Return "Minimium Length Of Input Allowed Is " & pintMinimumLengthToAllow
            End If

            If inputLength > pintMaximumLengthToAllow Then
                Return "Maximum Length Of InputString Allowed Is " & pintMaximumLengthToAllow
            End If
        End If

        ' Unlike ValidateNumber, the length-operator checks are skipped for blank input.
        If inputLength <> 0 Then
        If pstrInputLengthType.Trim() <> "" Then

                Select Case pstrInputLengthType.Trim()
                    Case "="
                        If pstrStringToCheck.Length <> pintInputStringLength Then
                            Return "Input String Length Doesn't Matches With The Given length"
                        End If

                    Case "<"
                        If pstrStringToCheck.Length >= pintInputStringLength Then
                            Return "Input Data length is greater than given length"
                        End If

                    Case "<="
                        If pstrStringToCheck.Length > pintInputStringLength Then
                            Return "Input String Exceeds Maximum Length Allowed"
                        End If

                    Case ">"
                        If pstrStringToCheck.Length <= pintInputStringLength Then
                            Return "Input Data length is less than given length"
                        End If

                    Case ">="
                        If pstrStringToCheck.Length < pintInputStringLength Then
                            Return "Length Of Input String Is Lesser Than Minimum Length"
                        End If

                    Case Else

                        Return "Please Pass Exact Information For Validation"

                End Select

        End If
        End If

        ' Code 1 requires at least one special character and code 2 forbids them. Code 0 skips the
        ' check; other codes are errors. This check runs even on blank input, so code 1 fails for
        ' an empty string.
        Select Case pintAllowSpecialCharacter

            Case 1

                ' ValidateSpecialCharacters with type 1 is True only when a listed symbol is
                ' present.
                If Not (ValidateSpecialCharacters(pstrStringToCheck, 1)) Then
                    Return " No Special  Characters Exists In  " & pstrStringToCheck
                End If

            Case 2

                ' With type 2 it is True only when none of the listed symbols is present.
                If Not (ValidateSpecialCharacters(pstrStringToCheck, 2)) Then
                    Return " Special  Characters Exists In  " & pstrStringToCheck
                End If

            Case 0 'Chack Nothing

            Case Else
                Return pstrStringToCheck & " please pass exact information for Validation"

        End Select

        Return "True"

    End Function

    ''' <summary>
    ''' Returns whether the text passes the rule for the given type. Type 1 passes if any listed
    ''' symbol occurs and type 2 passes if none occurs; any other type returns False.
    ''' </summary>
    Public Shared Function ValidateSpecialCharacters(ByVal pstrStringToCheck As String, ByVal lintSpecialCharacterType As Integer) As Boolean
        ' Upper bound 20 gives 21 slots, indices 0 to 20, all filled below. Spaces, points, commas
        ' and colons are not in the list.
        Dim lstrValue(20) As String

        lstrValue(0) = "!"
        lstrValue(1) = "@"
        lstrValue(2) = "#"
        lstrValue(3) = "$"
        lstrValue(4) = "%"
        lstrValue(5) = "^"
        lstrValue(6) = "&"
        lstrValue(7) = "*"
        lstrValue(8) = "~"
        lstrValue(9) = "'"
        lstrValue(10) = "/"
        lstrValue(11) = "("
        lstrValue(12) = ")"
        lstrValue(13) = "|"
        lstrValue(14) = "="
        lstrValue(15) = "-"
        lstrValue(16) = "+"
        lstrValue(17) = "<"
        lstrValue(18) = ">"
        lstrValue(19) = "?"
        lstrValue(20) = "_"

        Dim lintIndex As Integer = 0
        Dim lintFindSpecialCharacter As Integer = 0
        Dim lblnValidate As Boolean = False

        Select Case lintSpecialCharacterType

            Case 1
                ' The two counters advance together, so each symbol is tested once, in list order.
                ' The method returns on the first hit.
                While lintIndex < lstrValue.Length
                    If (InStr(pstrStringToCheck, lstrValue(lintFindSpecialCharacter)) > 0) Then

                        Return True

                    End If

                    lintFindSpecialCharacter += 1
                    lintIndex += 1
                End While

                ' No listed symbol was found, so type 1 fails.
                lblnValidate = False

            Case 2

                While lintIndex < lstrValue.Length
                    If InStr(pstrStringToCheck, lstrValue(lintFindSpecialCharacter)) <> 0 Then

                        Return False

                    End If

                    lintFindSpecialCharacter += 1
                    lintIndex += 1
                End While

                ' No listed symbol was found, so type 2 passes.
                lblnValidate = True

        End Select
        Return lblnValidate
    End Function

    ''' <summary>
    ''' Returns "Success" or the first error. Note that the maximum comes before the minimum in the
    ''' parameter list. Blank input passes only when pblnNullable is True.
    ''' </summary>
    Public Shared Function ValidatePrice(ByVal pstrValue As String, ByVal pdblMaxValue As Double, ByVal pdblMinValue As Double, ByVal pintNumberOfDecimals As Integer, Optional ByVal pblnNullable As Boolean = False) As String

        Dim pstrMessage As String
        pstrMessage = "Success"

        ' Trimming here means later length and numeric checks ignore surrounding spaces.
        pstrValue = pstrValue.Trim

        If pstrValue.Length = 0 Then
            If Not pblnNullable Then
                pstrMessage = "Price cannot be blank."
            End If

        End If

        Dim pdblPrice As String
        Dim ldecNoOfDecimals As Integer

        Dim pstrDecimals As String
        ' The status is compared case-insensitively against "Success", so later stages run only
        ' while no error has been set.
        If pstrMessage.Trim.ToUpper = "Success".Trim.ToUpper Then
            If pstrValue.Trim.Length > 0 Then

                If Not IsNumeric(pstrValue) Then
                    pstrMessage = "Please enter a valid numeric value."

                Else

                    ' Only the digits after the first point are examined for the decimal limit.
                    If pstrValue.IndexOf(".") >= 0 Then

                        pstrDecimals = pstrValue.Substring(pstrValue.IndexOf(".") + 1)

                        Dim pstrTempValue As String = pstrDecimals

                        ' Trailing zeros are stripped from the right before counting. For
                        ' "12.3400" the fraction "3400" becomes "34", which passes a limit of 2.
                        ' The loop stops at the first nonzero digit.
                        For ldecNoOfDecimals = pstrDecimals.Trim.Length - 1 To 0 Step -1
                            If pstrDecimals.Substring(ldecNoOfDecimals, 1) = "0" Then
                                pstrTempValue = pstrTempValue.Substring(0, ldecNoOfDecimals)
                            Else
                                Exit For
                            End If
                        Next

                        If pstrTempValue.Length > pintNumberOfDecimals Then
                            pstrMessage = "Number of maximum decimal digits cannot exceed " & pintNumberOfDecimals

                        End If
                    End If
                End If

            End If
        End If

        If pstrMessage.Trim.ToUpper = "Success".Trim.ToUpper Then
            If pstrValue.Trim.Length > 0 Then
                ' The value goes through Double and back to text, then is compared as Double.
                pdblPrice = CStr(Convert.ToDouble(pstrValue))

                ' Both bounds are inclusive; a value equal to the minimum or maximum passes.
                If CDbl(pdblPrice) < pdblMinValue OrElse CDbl(pdblPrice) > pdblMaxValue Then
                    pstrMessage = "Must be less than " & pdblMaxValue & " and greater than " & pdblMinValue
                End If
            End If
        End If

        Return pstrMessage

    End Function

    ''' <summary>
    ''' Works like ValidatePrice but for whole numbers in Long range. pintNumberOfDecimals is not
    ''' read, since any decimal point is refused.
    ''' </summary>
    Public Shared Function ValidateVolume(ByVal pstrValue As String, ByVal plngMaxValue As Long, ByVal plngMinValue As Long, ByVal pintNumberOfDecimals As Integer, Optional ByVal pblnNullable As Boolean = False) As String

        Dim pstrMessage As String
        pstrMessage = "Success"

        pstrValue = pstrValue.Trim

        If pstrValue.Length = 0 Then
            If Not pblnNullable Then
                pstrMessage = "Cannot be blank."
            End If

        End If

        If pstrMessage.Trim.ToUpper = "Success".Trim.ToUpper Then

            If pstrValue.Trim.Length > 0 Then
                If Not IsNumeric(pstrValue) Then
                    pstrMessage = "Please enter a valid numeric value."
                Else

                    ' Any point is refused, so "5.0" fails even though its value is whole.
                    If pstrValue.IndexOf(".") >= 0 Then
                        pstrMessage = "Cannot have Decimal Digits."
                    End If
                End If

            End If

        End If

        ' The combined condition lets blank nullable input return "Success" without parsing.
        If pstrMessage.Trim.ToUpper = "Success".Trim.ToUpper And pstrValue.Trim.Length > 0 Then

            Dim llngValue As Long

            ' Bounds are inclusive, as in ValidatePrice. Text that IsNumeric takes but that is no
            ' whole number in Long range, such as "1,000" or "1e3", is refused with a message.
            If Not Long.TryParse(pstrValue, llngValue) Then
                pstrMessage = "Please enter a valid numeric value."
            ElseIf llngValue < plngMinValue OrElse llngValue > plngMaxValue Then
                pstrMessage = "Must be less than " & plngMaxValue & " and greater than " & plngMinValue
            End If

        End If

        Return pstrMessage

    End Function

    ''' <summary>
    ''' Moves the decimal point in the text right for a positive shift and left for a negative one,
    ''' padding with zeros where digits run out. Nothing input or a shift of 0 returns an empty
    ''' string.
    ''' </summary>
    Public Shared Function ShiftDecimalInText(ByVal pstrNumberInText As String, ByVal plngShiftBy As Long) As String
        Dim lintCounter As Integer
        Dim lintLengthAdded As Integer
        Dim llngMasterTillValueCounter As Integer
        Dim blnIsShiftedAfterDecimal As Boolean = False
        Dim lintDecimalPlace As Integer

        Dim lstrShiftedValue As String = ""

        If pstrNumberInText IsNot Nothing Then
            pstrNumberInText = pstrNumberInText.Trim()
            lintDecimalPlace = pstrNumberInText.IndexOf(".")

            ' Rebuilds the text left to right without its point. lintLengthAdded counts the digits
            ' copied after the original point, and the new point is inserted once that count
            ' equals the shift.
            If (plngShiftBy > 0) Then 'Positive Value of decimal places
                For lintCounter = 0 To pstrNumberInText.Length - 1

                    ' For "1.2345" shifted by 2, the point is inserted before "4", giving
                    ' "123.45". When the count reaches the shift only at the last digit, no point
                    ' is added, so "1.23" gives "123".
                    If lintLengthAdded = plngShiftBy Then
                        lstrShiftedValue = lstrShiftedValue & "."
                    End If

                    If (pstrNumberInText(lintCounter) = ".") Then
                        blnIsShiftedAfterDecimal = True
                    Else
                        lstrShiftedValue = lstrShiftedValue & pstrNumberInText(lintCounter)
                        If blnIsShiftedAfterDecimal Then
                            lintLengthAdded += 1
                        End If
                    End If
                Next

                ' Pads with zeros when the fraction was shorter than the shift. "12.5" by 2 gives
                ' "1250", and "12" by 2 gives "1200". Leading zeros stay, so "0.5" by 1 gives
                ' "05".
                For llngMasterTillValueCounter = lintLengthAdded To CInt(plngShiftBy - 1)
                    lstrShiftedValue = lstrShiftedValue & "0"
                Next

            ElseIf (plngShiftBy < 0) Then 'Negative Value of decimal places
                plngShiftBy = plngShiftBy * -1
                ' Without a point every digit counts from the right end; with a point only the
                ' digits left of it count, so the fraction stays right of the new point.
                blnIsShiftedAfterDecimal = If((pstrNumberInText.IndexOf(".") < 0), True, False)

                For lintCounter = pstrNumberInText.Length - 1 To 0 Step -1
                    ' For "1234.5" shifted by -2, the point goes before "2", giving "12.345". For
                    ' "1234" it gives "12.34".
                    If lintLengthAdded = plngShiftBy Then
                        lstrShiftedValue = "." & lstrShiftedValue
                    End If

                    If (pstrNumberInText(lintCounter) = ".") Then
                        blnIsShiftedAfterDecimal = True
                    Else
                        lstrShiftedValue = pstrNumberInText(lintCounter) & lstrShiftedValue
                        If blnIsShiftedAfterDecimal Then
                            lintLengthAdded += 1
                        End If
                    End If
                Next

                'For zero length string
                If lintLengthAdded <= plngShiftBy Then
                    ' When there are no more integer digits than the shift, leading zeros and "0."
                    ' are added. "5" shifted by -3 becomes "0.005".
                    For llngMasterTillValueCounter = lintLengthAdded To CInt(plngShiftBy - 1)
                        lstrShiftedValue = "0" & lstrShiftedValue
                    Next

                    ' The test is less-or-equal, so when the digits equal the shift no zeros are
                    ' padded but "0." is still added. For example, "12" by -2 gives "0.12".
                    lstrShiftedValue = "0." & lstrShiftedValue
                End If
            End If
        End If
        Return lstrShiftedValue
    End Function
End Class
