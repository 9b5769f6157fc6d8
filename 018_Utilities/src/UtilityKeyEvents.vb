''' <summary>
''' KeyPress handlers that keep a text box to the characters its value allows.
''' </summary>
Public Class UtilityKeyEvents

    ''' <summary>
    ''' Numbers (quantities, ids, and the prices and amounts of the order entry, deposit and limit
    ''' screens): digits, control keys such as Backspace and one decimal point get through.
    ''' </summary>
    Public Shared Sub TextBox_Numeric_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        TextBox_Amount_KeyPress(sender, e)
    End Sub

    ''' <summary>
    ''' Names (market watch, profile): the special characters of
    ''' UtilityValidateChar.ValidateSpecialCharacters are refused.
    ''' </summary>
    Public Shared Sub TextBox_SpecialCustom_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If UtilityValidateChar.ValidateSpecialCharacters(e.KeyChar.ToString, 1) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Amounts and percentages: digits, control keys and one decimal point.
    ''' </summary>
    Private Shared Sub TextBox_Amount_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If e.KeyChar = "."c Then
            If CType(sender, TextBox).Text.IndexOf("."c) >= 0 Then e.Handled = True
        ElseIf Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Gives every text box among the controls (and their children) the handler its Tag asks
    ''' for: Constants.General.NUMERIC_TAG whole numbers, AMOUNT_TAG, AMOUNT_OPTIONAL_TAG and
    ''' PERCENTAGE_TAG decimals. Other text boxes are left as they are.
    ''' </summary>
    Public Shared Sub MapSpecialKeyPressEvent(ByVal pobjControls As Control.ControlCollection)
        For Each lobjControl As Control In pobjControls
            If TypeOf lobjControl Is TextBox AndAlso TypeOf lobjControl.Tag Is String Then
                Select Case CStr(lobjControl.Tag)
                    Case Constants.General.NUMERIC_TAG
                        AddHandler lobjControl.KeyPress, AddressOf TextBox_Numeric_KeyPress
                    Case Constants.General.AMOUNT_TAG, Constants.General.AMOUNT_OPTIONAL_TAG, Constants.General.PERCENTAGE_TAG
                        AddHandler lobjControl.KeyPress, AddressOf TextBox_Amount_KeyPress
                End Select
            End If
            If lobjControl.HasChildren Then MapSpecialKeyPressEvent(lobjControl.Controls)
        Next
    End Sub

End Class
