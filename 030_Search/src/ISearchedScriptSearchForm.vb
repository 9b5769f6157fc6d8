#Region " Imports "

Imports System

#End Region

''' <summary>
''' Lets callers drive any scrip search form through one contract and receive its choice through
''' SelectionDone.
''' </summary>
Public Interface ISearchedScriptSearchForm
#Region "Events"
    ''' <summary>
    ''' Raised once a scrip is chosen; e carries the scrip, the caller and the callback name.
    ''' </summary>
    Event SelectionDone(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
#End Region
#Region "Property Procedures"
    Property Caller() As Object
    Property MultiSelect() As Boolean
    Property MdiParent() As System.Windows.Forms.Form
    Property ExchangeId() As Integer
    Property MarketId() As Integer
    Property ReceiveFunctionName() As String
    ''' <summary>
    ''' Write-only, so callers can supply expiry lists but cannot read them back through this
    ''' interface.
    ''' </summary>
    WriteOnly Property ExpiryDates() As String()
    WriteOnly Property LongExpiryDates() As String()
    WriteOnly Property ISLDB() As Boolean

#End Region
#Region " Methods "

    ' Summary : Search a scrip
    ' Remark  : NA
    '      pstrSymbol         The symbol (String)
    '      pstrInstrumentName The instrument name (String)
    '      pstrOptionType     The option type (String)
    '      pstrExpiryDate     The expiry date (String, "DDMMMYYYY" format)
    '      pstrSeries         The series (String)
    ' Return  : NA
    ' Steps   : NA
    Sub FindScrip(Optional ByVal pstrSymbol As String = "", _
                  Optional ByVal pstrInstrumentName As String = "", _
                  Optional ByVal pstrOptionType As String = "", _
                  Optional ByVal pstrExpiryDate As String = "", _
                  Optional ByVal pstrSeries As String = "", _
                  Optional ByVal pblnAutoRefresh As Boolean = True)

    ' Summary : Shows the form
    ' Remark  : NA
    ' Return  : NA
    ' Param   : None
    ' Steps   : NA
    Shadows Sub Show()

    ' Summary : Clears the contents
    ' Remark  : NA
    ' Return  : NA
    ' Param   : None
    ' Steps   : NA
    Sub Clear()

    ' Summary : Closes the search form
    ' Remark  : NA
    ' Return  : NA
    ' Param   : None
    ' Steps   : NA
    Shadows Sub Close()

    ' Summary : Refresh the data
    ' Remark  : NA
    ' Return  : NA
    ' Param   : None
    ' Steps   : NA
    Sub RefreshForm()

    Shadows Function Focus() As Boolean

    ''' <summary>
    ''' Each returns Boolean so the caller can tell whether the local database link changed.
    ''' </summary>
    Function DisConnectSQLLite() As Boolean
    Function ConnectToSQLLite() As Boolean

    Sub FixExchange()
    Sub FixMarket()
#End Region
End Interface
