#Region "Option Statements"

Option Explicit On
Option Strict On

Imports System.Data.OleDb
Imports System.Constants
Imports Search
Imports SearchControl
Imports SearchControl.cmpSearch
Imports MagicLibrary
Imports DravoVik
Imports GetDataForStocks
Imports GUI
Imports Utilities

#End Region

Partial Public Class TradingRights
    Inherits GUI.cmpUserControl

#Region "Local Variable Declarations"

#Region "Search Variables"

#End Region

#End Region

#Region "ValidCombinationKeys"
    Enum ValidCombinationKeys
        User = 0
        Exchange = 1
        Segment = 2
        Group = 3
        ''' <summary>
        ''' Must stay last and equal the number of keys above it, so any new key goes before it and
        ''' this value rises by one.
        ''' </summary>
        No_Of_Keys_To_Check = 4
    End Enum
#End Region

#Region "Release Resources Code"

    ''' <summary>
    ''' Removes the search handlers so the search forms no longer keep a reference back to this
    ''' control or call into it after closing.
    ''' </summary>
    Public Sub Close()
        ' Either search form may never have been opened, so each is checked before unhooking.
        If Not mobjFrmUserSearch Is Nothing Then
            RemoveHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If
        If Not mobjFrmProfileSearch Is Nothing Then
            RemoveHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile
        End If
    End Sub

#End Region

End Class

Public Class ScreensConstants

#Region "Constants Class"

#Region "SFType Position"

    ''' <summary>
    ''' Positions are zero-based indexes into a type string shaped like FORMAT_FOR_TYPE_STRING,
    ''' counted back from its end: length 5 gives DEFAULT 4, REMOVABLE 3, HIDDEN 2, ALIGNMENT 1,
    ''' EXCHANGE 0. All are strings, so callers must convert them, and changing the format length
    ''' moves every position.
    ''' </summary>
    Class SFTypePosition
        Public Shared FORMAT_FOR_TYPE_STRING As String = "00000"
        Public Shared TYPE_STRING_LENGTH As String = CStr(FORMAT_FOR_TYPE_STRING.Length)
        Public Shared DEFAULT_POSITION As String = CStr(CDbl(TYPE_STRING_LENGTH) - 1)
        Public Shared REMOVABLE_POSITION As String = CStr(CDbl(TYPE_STRING_LENGTH) - 2)
        Public Shared HIDDEN_POSITION As String = CStr(CDbl(TYPE_STRING_LENGTH) - 3)
        Public Shared ALIGNMENT_POSITION As String = CStr(CDbl(TYPE_STRING_LENGTH) - 4)
        Public Shared EXCHANGE_POSITION As String = CStr(CDbl(TYPE_STRING_LENGTH) - 5)
    End Class

#End Region

    Class DisplayColumnNamesConstants

#Region "Database Related Constants"

        Public Shared loginName As String = "sa"
        Public Shared password As String = ""

#End Region

        ''' <summary>
        ''' A field or row value containing either delimiter would be split in the wrong place.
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
        Public Shared NORVEVOConstants As String = "N"
        Public Shared BSEConstants As String = "B"
        ''' <summary>
        ''' Holds the same value as successConstants, so the two cannot be told apart by value
        ''' alone.
        ''' </summary>
        Public Shared ANY_EXCHANGE As String = "0"
        Public Shared successConstants As String = "0"
        Public Shared failConstants As String = "1"
        Public Shared DataTypeCode As Integer = 6
    End Class

    Public Class DataType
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

    ''' <summary>
    ''' Placeholder names are wrapped in dollar signs on both sides.
    ''' </summary>
    Public Class SFName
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


#End Region
End Class

    
