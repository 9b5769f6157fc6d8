Imports GetDataForStocks
Public Class ScreensConstants ' For stubbed version.
    Public Class DisplayColumnNamesConstants ' For stubbed version.
        Public Shared ReadOnly loginName As String = "sa"
        Public Shared ReadOnly password As String = ""
        Public Shared ReadOnly recordDelimiter As String = "|"
        Public Shared ReadOnly rowDelimiter As String = "~"
        Public Shared ReadOnly dateFormat As String = "4"
        Public Shared ReadOnly numberFormat As String = "2"
        Public Shared ReadOnly hiddenBit As String = "1"
        Public Shared ReadOnly rightBit As String = "1"
        Public Shared ReadOnly appendDate As String = "D"
        Public Shared ReadOnly appendNumber As String = "N"
        Public Shared ReadOnly appendAlphaNumeric As String = "A"
        Public Shared ReadOnly hiddenField As String = "H"
        Public Shared ReadOnly showField As String = "S"
        Public Shared ReadOnly rightAlignment As String = "R"
        Public Shared ReadOnly leftAlignment As String = "L"
        ''' <summary>
        ''' NORVEVOConstants shares "N" with appendNumber, and ANY_EXCHANGE shares "0" with
        ''' successConstants. A value alone therefore does not say which constant was meant.
        ''' </summary>
        Public Shared ReadOnly NORVEVOConstants As String = "N"
        Public Shared ReadOnly BSEConstants As String = "B"
        ' This constant is used to indicate that a screen has to be flashed
        ' when an update is received from Any exchange. Later the logic should
        ' actually segragate between exchanges and then flash screens.
        Public Shared ReadOnly ANY_EXCHANGE As String = "0"
        Public Shared ReadOnly successConstants As String = "0"
        Public Shared ReadOnly failConstants As String = "1"
        Public Shared ReadOnly DataTypeCode As Integer = 6
    End Class
    Public Class DataType ' For stubbed version.
        Public Shared ReadOnly DATA_TYPE_STRING As Integer = 1
        Public Shared ReadOnly DATA_TYPE_INTEGER As Integer = 2
        Public Shared ReadOnly DATA_TYPE_DOUBLE As Integer = 3
        Public Shared ReadOnly DATA_TYPE_DATE As Integer = 4
        Public Shared ReadOnly DATA_TYPE_DATE_TIME As Integer = 5
        Public Shared ReadOnly DATA_TYPE_TIME As Integer = 6
        Public Shared ReadOnly DATA_TYPE_PURE_DATE As Integer = 7
        Public Shared ReadOnly DATA_TYPE_PURE_DATE_TIME As Integer = 8
        Public Shared ReadOnly DATA_TYPE_PURE_TIME As Integer = 9
        Public Shared ReadOnly DATA_TYPE_EXPIRY_DATE As Integer = 10
        Public Shared ReadOnly DATA_TYPE_BOOLEAN As Integer = 11
    End Class
    Public Class SFName ' For stubbed version.
        Public Shared ReadOnly USER_NAME As String = "$User$"
        Public Shared ReadOnly BROKER_NAME As String = "$Broker$"
        Public Shared ReadOnly SYMBOL_NAME As String = "$Symbol$"
        Public Shared ReadOnly SERIES_NAME As String = "$Series$"
        Public Shared ReadOnly INSTRUMENT_NAME As String = "$Instrument$"
        Public Shared ReadOnly DERIVATIVE_SYMBOL_NAME As String = "$DerivativeSymbol$"
        Public Shared ReadOnly EXPIRY_DATE As String = "$ExpiryDate$"
        Public Shared ReadOnly STRIKE_PRICE As String = "$StrikePrice$"
        Public Shared ReadOnly OPTION_TYPE As String = "$OptionType$"
        Public Shared ReadOnly LOGIN_ID As String = "$LoginId$"
        Public Shared ReadOnly BACKOFFICE_ID As String = "$BackOfficeId$"
        Public Shared ReadOnly EXCHANGE As String = "$Exchange$"
        Public Shared ReadOnly MARKET As String = "$Market$"
        Public Shared ReadOnly SEGMENT As String = "$Segment$"
        Public Shared ReadOnly IDENTIFIER As String = "$Identifier$"
        Public Shared ReadOnly YEARLYHIGH As String = "$YearlyHigh$"
        Public Shared ReadOnly YEARLYLOW As String = "$YearlyLow$"
    End Class
    ''' <summary>
    ''' The Length of the type string is obtained from the String containing
    ''' the Format. The length is equal to the length of the String minus 1.
    ''' 
    ''' Normally in a .net code the lengths as well as the Constants do not
    '''  require a type char appended to the end of the value such as the 'l' of Long o r 
    ''' 'd' of Double. These hence are appended automatically.
    ''' This tyope string is a control type String and the value could go to the
    ''' control which has to be numeric. Appending a char to it would make it an invalid 
    ''' control type at runtime. Hence we have used the type casting function CStr 
    ''' to force it to take a value "14s" rather than 14.
    '''</summary>
    ''' 

    Public Class SFTypePosition
        ''' <summary>
        ''' Only the length of this string matters, because the positions below count down from it.
        ''' With seven characters, TYPE_STRING_LENGTH is "7".
        ''' </summary>
        Public Shared ReadOnly FORMAT_FOR_TYPE_STRING As String = "0000000"





        ''' <summary>
        ''' These values are kept as strings, and CDbl turns them back into numbers for the
        ''' arithmetic below.
        ''' </summary>
        Public Shared ReadOnly TYPE_STRING_LENGTH As String _
                = CStr(FORMAT_FOR_TYPE_STRING.Length)
        ''' <summary>
        ''' Worked values are DEFAULT 6, REMOVABLE 5, HIDDEN 4, ALIGNMENT 3, EXCHANGE 2 and FIXED 1.
        ''' Lengthening the format by one shifts every position up by one.
        ''' </summary>
        Public Shared ReadOnly DEFAULT_POSITION As String _
                = CStr(CDbl(TYPE_STRING_LENGTH) - 1)
        Public Shared ReadOnly REMOVABLE_POSITION As String _
                = CStr(CDbl(TYPE_STRING_LENGTH) - 2)
        Public Shared ReadOnly HIDDEN_POSITION As String _
                = CStr(CDbl(TYPE_STRING_LENGTH) - 3)
        Public Shared ReadOnly ALIGNMENT_POSITION As String _
                = CStr(CDbl(TYPE_STRING_LENGTH) - 4)

        Public Shared ReadOnly EXCHANGE_POSITION As String _
               = CStr(CDbl(TYPE_STRING_LENGTH) - 5)

        Public Shared ReadOnly FIXED_POSITION As String _
              = CStr(CDbl(TYPE_STRING_LENGTH) - 6)

    End Class

End Class
