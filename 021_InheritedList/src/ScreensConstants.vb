''' <summary>
''' Shared settings grouped into nested classes: display-column flag characters, numeric data-type
''' codes, dollar-wrapped field names, and character positions inside a five-character type string.
''' Every member is a Shared field that is not ReadOnly, so values can be reassigned at run time.
''' </summary>
Public Class ScreensConstants
 Class DisplayColumnNamesConstants
  Public Shared loginName As String = "sa"
  Public Shared password As String = ""
  Public Shared recordDelimiter As String = Chr(124)
  Public Shared rowDelimiter As String = Chr(126)
  Public Shared dateFormat As String = Chr(52)
  Public Shared numberFormat As String = Chr(50)
  ''' <summary>
  ''' hiddenBit, rightBit and failConstants share one code, as do appendNumber and NORVEVOConstants,
  ''' and ANY_EXCHANGE and successConstants. Equal values alone cannot tell these flags apart.
  ''' </summary>
  Public Shared hiddenBit As String = Chr(49)
  Public Shared rightBit As String = Chr(49)
  Public Shared appendDate As String = Chr(68)
  Public Shared appendNumber As String = Chr(78)
  Public Shared appendAlphaNumeric As String = Chr(65)
  Public Shared hiddenField As String = Chr(72)
  Public Shared showField As String = Chr(83)
  Public Shared rightAlignment As String = Chr(82)
  Public Shared leftAlignment As String = Chr(76)
  Public Shared NORVEVOConstants As String = Chr(78)
  Public Shared BSEConstants As String = Chr(66)
  Public Shared ANY_EXCHANGE As String = Chr(48)
  Public Shared successConstants As String = Chr(48)
  Public Shared failConstants As String = Chr(49)
  Public Shared DataTypeCode As Integer = 6
 End Class

 Class DataType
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

 Class SFName
  ''' <summary>
  ''' Each name is a word wrapped in dollar signs, for example "$User$", so any match must include
  ''' the signs.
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

 Class SFTypePosition
  Public Shared FORMAT_FOR_TYPE_STRING As String = "00000"
  ''' <summary>
  ''' Declared as String, so the length 5 is stored as "5". Each line below turns it back into a
  ''' number, subtracts, and stores the result as text again.
  ''' </summary>
  Public Shared TYPE_STRING_LENGTH As String = FORMAT_FOR_TYPE_STRING.Length()
  ''' <summary>
  ''' Positions count down from the last index of the five-character string: DEFAULT "4", REMOVABLE
  ''' "3", HIDDEN "2", ALIGNMENT "1", EXCHANGE "0". Callers get strings and must convert them to use
  ''' them as indexes.
  ''' </summary>
  Public Shared DEFAULT_POSITION As String = CStr(CDbl(TYPE_STRING_LENGTH - 1))
  Public Shared REMOVABLE_POSITION As String = CStr(CDbl(TYPE_STRING_LENGTH - 2))
  Public Shared HIDDEN_POSITION As String = CStr(CDbl(TYPE_STRING_LENGTH - 3))
  Public Shared ALIGNMENT_POSITION As String = CStr(CDbl(TYPE_STRING_LENGTH - 4))
  Public Shared EXCHANGE_POSITION As String = CStr(CDbl(TYPE_STRING_LENGTH - 5))
 End Class
End Class
