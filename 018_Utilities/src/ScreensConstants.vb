''' <summary>
''' Serializable has no effect on any value in this file, because every member is Shared and shared
''' fields are not part of a serialized instance.
''' </summary>
<Serializable()> Public Class ScreensConstants
    <Serializable()> Public Class DisplayColumnNamesConstants
        ''' <summary>
        ''' Constant for represention string
        ''' </summary>
        Public Shared loginName As String = "sa"
        Public Shared password As String = ""
        ''' <summary>
        ''' These are Shared fields, not Const, so an assignment at run time changes the value for
        ''' every caller in the application.
        ''' </summary>
        Public Shared recordDelimiter As String = "|"
        Public Shared rowDelimiter As String = "~"
        Public Shared dateFormat As String = "4"
        Public Shared numberFormat As String = "2"
        Public Shared hiddenBit As String = "1"
        Public Shared rightBit As String = "1"
        Public Shared appendDate As String = "D"
        Public Shared appendNumber As String = "N"
        Public Shared appendAlphaNumeric As String = "A"
        Public Shared hiddenField As String = "H"
        Public Shared showField As String = "S"
        Public Shared rightAlignment As String = "R"
        Public Shared leftAlignment As String = "L"
        ''' <summary>
        ''' Codes repeat across groups. "N" is also appendNumber and "0" is also successConstants,
        ''' so a value only has meaning next to the field it was read from.
        ''' </summary>
        Public Shared NORVEVOConstants As String = "N"
        Public Shared BSEConstants As String = "B"
        Public Shared ANY_EXCHANGE As String = "0"
        Public Shared successConstants As String = "0"
        Public Shared failConstants As String = "1"

        ''' <summary>
        ''' Constant for data type code in message 
        ''' </summary>
        Public Shared DataTypeCode As Integer = 6
    End Class

    ''' <summary>
    ''' Each type has a fixed integer code from 1 to 11, and codes must stay distinct for a code to
    ''' identify one type.
    ''' </summary>
    <Serializable()> Public Class DataType
        ''' <summary>
        ''' Every member in DataType enumeration represents one of the datatype in Smart trader
        ''' </summary>
        Public Shared DATA_TYPE_STRING As Integer = 1
        Public Shared DATA_TYPE_INTEGER As Integer = 2
        Public Shared DATA_TYPE_DOUBLE As Integer = 3
        Public Shared DATA_TYPE_DATE As Integer = 4
        Public Shared DATA_TYPE_DATE_TIME As Integer = 5
        Public Shared DATA_TYPE_TIME As Integer = 6
        Public Shared DATA_TYPE_PURE_DATE As Integer = 7
        Public Shared DATA_TYPE_PURE_DATE_TIME As Integer = 8
        Public Shared DATA_TYPE_PURE_TIME As Integer = 9
        Public Shared DATA_TYPE_EXPIRY_DATE As Integer = 10
        Public Shared DATA_TYPE_BOOLEAN As Integer = 11
    End Class

    <Serializable()> Public Class SFName
        ''' <summary>
        ''' Every member of SFName enumeration represents different field in smart trader collection
        ''' </summary>
        Public Shared USER_NAME As String = "$User$"
        Public Shared BROKER_NAME As String = "$Broker$"
        Public Shared SYMBOL_NAME As String = "$Symbol$"
        Public Shared SERIES_NAME As String = "$Series$"
        Public Shared INSTRUMENT_NAME As String = "$Instrument$"
        Public Shared DERIVATIVE_SYMBOL_NAME As String = "$DerivativeSymbol$"
        Public Shared EXPIRY_DATE As String = "$ExpiryDate$"
        Public Shared STRIKE_PRICE As String = "$StrikePrice$"
        Public Shared OPTION_TYPE As String = "$OptionType$"
        Public Shared LOGIN_ID As String = "$LoginId$"
        Public Shared BACKOFFICE_ID As String = "$BackOfficeId$"
        Public Shared EXCHANGE As String = "$Exchange$"
        Public Shared MARKET As String = "$Market$"
        Public Shared SEGMENT As String = "$Segment$"
        Public Shared IDENTIFIER As String = "$Identifier$"
        Public Shared YEARLYHIGH As String = "$YearlyHigh$"
        Public Shared YEARLYLOW As String = "$YearlyLow$"
    End Class

    <Serializable()> Public Class SFTypePosition
        ''' <summary>
        ''' Shared initializers run in the order they are written, so this string must be declared
        ''' before the members derived from it. Changing its length shifts every position below.
        ''' </summary>
        Public Shared FORMAT_FOR_TYPE_STRING As String = "0000000"
        ''' <summary>
        ''' Length is an Integer and is stored as text, so this holds "7".
        ''' </summary>
        Public Shared TYPE_STRING_LENGTH As String = FORMAT_FOR_TYPE_STRING.Length
        ''' <summary>
        ''' Each position converts the length back to a Double and subtracts an offset. With seven
        ''' characters, 7 - 1 gives "6" here, then "5", "4", "3" and "2" for EXCHANGE_POSITION, down
        ''' to 7 - 6 giving "1" for FIXED_POSITION. A type of five digits or fewer, padded on the
        ''' left, reads the same as with a five-character format.
        ''' </summary>
        Public Shared DEFAULT_POSITION As String = CType(CType(TYPE_STRING_LENGTH, Double) - 1, String)
        Public Shared REMOVABLE_POSITION As String = CType(CType(TYPE_STRING_LENGTH, Double) - 2, String)
        Public Shared HIDDEN_POSITION As String = CType(CType(TYPE_STRING_LENGTH, Double) - 3, String)
        Public Shared ALIGNMENT_POSITION As String = CType(CType(TYPE_STRING_LENGTH, Double) - 4, String)
        Public Shared EXCHANGE_POSITION As String = CType(CType(TYPE_STRING_LENGTH, Double) - 5, String)
        Public Shared FIXED_POSITION As String = CType(CType(TYPE_STRING_LENGTH, Double) - 6, String)
    End Class
End Class
