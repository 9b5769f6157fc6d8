''' <summary>
''' A security (Id, Symbol, Series) or a contract (Id, Instrument, Symbol, ExpiryDate, StrikePrice,
''' OptionType) of a market, as frmSecurityGroupDetails lists and assigns them. The sub items follow
''' the list view's headers; Text, which the assigned list box shows, describes the scrip.
''' </summary>
Public Class SecurityContractItem
    Inherits System.Windows.Forms.ListViewItem
    Private mstrId As String
    Private mstrSymbol As String
    Private mstrSeries As String
    ''' <summary>
    ''' Instrument, ExpiryDate, StrikePrice and OptionType stay Nothing for an item built by the
    ''' security constructor, and Series stays Nothing for a contract.
    ''' </summary>
    Private mstrInstrument As String
    Private mstrExpiryDate As String
    Private mstrStrikePrice As String
    Private mstrOptionType As String
    Private mstrMarketId As String

    ''' <summary>
    ''' Text is the item's first cell, so a security has three cells: for symbol ABC and series EQ,
    ''' they are "ABC EQ", then ABC, then EQ.
    ''' </summary>
    Public Sub New(ByVal pstrId As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrMarketId As String)
        MyBase.New()
        mstrId = pstrId
        mstrSymbol = pstrSymbol
        mstrSeries = pstrSeries
        mstrMarketId = pstrMarketId
        Me.Text = pstrSymbol & " " & pstrSeries
        Me.SubItems.Add(pstrSymbol)
        Me.SubItems.Add(pstrSeries)
    End Sub

    ''' <summary>
    ''' The cells run Text, symbol, instrument, expiry, strike, option type, while Text itself puts
    ''' the instrument before the symbol, so the two orders differ.
    ''' </summary>
    Public Sub New(ByVal pstrId As String, ByVal pstrInstrument As String, ByVal pstrSymbol As String, _
    ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrMarketId As String)
        MyBase.New()
        mstrId = pstrId
        mstrInstrument = pstrInstrument
        mstrSymbol = pstrSymbol
        mstrExpiryDate = pstrExpiryDate
        mstrStrikePrice = pstrStrikePrice
        mstrOptionType = pstrOptionType
        mstrMarketId = pstrMarketId
        ' Parts are joined with single spaces and none are trimmed or skipped, so an empty strike
        ' price leaves two spaces in a row.
        Me.Text = pstrInstrument & " " & pstrSymbol & " " & pstrExpiryDate & " " & pstrStrikePrice & " " & pstrOptionType
        Me.SubItems.Add(pstrSymbol)
        Me.SubItems.Add(pstrInstrument)
        Me.SubItems.Add(pstrExpiryDate)
        Me.SubItems.Add(pstrStrikePrice)
        Me.SubItems.Add(pstrOptionType)
    End Sub

    ''' <summary>
    ''' Every property here is read-only and returns what a constructor stored, so these values
    ''' cannot change after the item is built.
    ''' </summary>
    Public ReadOnly Property Id() As String
        Get
            Return mstrId
        End Get
    End Property
    Public ReadOnly Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
    End Property
    Public ReadOnly Property Series() As String
        Get
            Return mstrSeries
        End Get
    End Property
    Public ReadOnly Property Instrument() As String
        Get
            Return mstrInstrument
        End Get
    End Property
    Public ReadOnly Property ExpiryDate() As String
        Get
            Return mstrExpiryDate
        End Get
    End Property
    Public ReadOnly Property StrikePrice() As String
        Get
            Return mstrStrikePrice
        End Get
    End Property
    Public ReadOnly Property OptionType() As String
        Get
            Return mstrOptionType
        End Get
    End Property
    Public ReadOnly Property MarketId() As String
        Get
            Return mstrMarketId
        End Get
    End Property
End Class
