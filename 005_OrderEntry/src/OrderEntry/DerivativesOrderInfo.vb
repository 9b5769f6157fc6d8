' Holds the extra details of one derivatives order as plain values on top of OrderInfo, with no
' checks and no behaviour beyond storage. Every String setter turns Nothing into "" and trims the
' value, so String reads never return Nothing or outer spaces; for example, setting Symbol to "  X
' " reads back "X". ContractInfo and ProClientIndicator are stored exactly as given. Expiry date,
' strike price and the good-till values stay text and are never parsed, so any format the caller
' passes is kept.
Imports Utilities
Namespace OrderEntry
''' <summary>
''' Details of one futures, options, currency or commodity order, added on top of OrderInfo.
''' </summary>
Public Class DerivativesOrderInfo
    Inherits OrderInfo

    ''' <summary>
    ''' Starts as Nothing and, unlike the String fields, can read back as Nothing until a contract
    ''' is set.
    ''' </summary>
    Private mobjContract As Contract
    ''' <summary>
    ''' Every String field starts as "", so a property that was never set reads as empty text, not
    ''' Nothing.
    ''' </summary>
    Private mstrInstrumentName As String = ""
    Private mstrSymbol As String = ""
    Private mstrName As String = ""
    Private mstrExpiryDate As String = ""
    Private mstrStrikePrice As String = ""
    Private mstrOptionType As String = ""
    Private mstrGoodTillDate As String = ""
    Private mstrGoodTillCancel As String = ""
    ''' <summary>
    ''' Defaults to False until set.
    ''' </summary>
    Private mblnProClientIndicator As Boolean
    Private mstrClientType As String = ""
    Private mstrParticipantCode As String = ""
    Private mstrSettlor As String = ""
    Private mstrUserRemarks As String = ""
    Private mstrSegment As String = ""

    ''' <summary>
    ''' Stores the reference as given, with no Nothing check.
    ''' </summary>
    Public Property ContractInfo() As Contract
        Get
            Return mobjContract
        End Get
        Set(ByVal Value As Contract)
            mobjContract = Value
        End Set
    End Property
    Public Property InstrumentName() As String
        Get
            Return mstrInstrumentName
        End Get
        Set(ByVal Value As String)
            ' Nothing is replaced before Trim, because calling Trim on Nothing would throw a
            ' NullReferenceException.
            If Value Is Nothing Then Value = ""
            mstrInstrumentName = Value.Trim
        End Set
    End Property
    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrSymbol = Value.Trim
        End Set
    End Property
    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrName = Value.Trim
        End Set
    End Property
    ''' <summary>
    ''' Kept as text; only outer spaces are removed and no date format is checked.
    ''' </summary>
    Public Property ExpiryDate() As String
        Get
            Return mstrExpiryDate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrExpiryDate = Value.Trim
        End Set
    End Property
    ''' <summary>
    ''' Kept as text, so an unset strike price reads as "", which is distinct from "0".
    ''' </summary>
    Public Property StrikePrice() As String
        Get
            Return mstrStrikePrice
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrStrikePrice = Value.Trim
        End Set
    End Property
    Public Property OptionType() As String
        Get
            Return mstrOptionType
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrOptionType = Value.Trim
        End Set
    End Property
    Public Property GoodTillDate() As String
        Get
            Return mstrGoodTillDate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrGoodTillDate = Value.Trim
        End Set
    End Property
    ''' <summary>
    ''' A String rather than a Boolean, so whatever text the caller passes is kept, trimmed.
    ''' </summary>
    Public Property GoodTillCancel() As String
        Get
            Return mstrGoodTillCancel
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrGoodTillCancel = Value.Trim
        End Set
    End Property
    Public Property ProClientIndicator() As Boolean
        Get
            Return mblnProClientIndicator
        End Get
        Set(ByVal Value As Boolean)
            mblnProClientIndicator = Value
        End Set
    End Property
    Public Property ClientType() As String
        Get
            Return mstrClientType
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrClientType = Value.Trim
        End Set
    End Property
    Public Property ParticipantCode() As String
        Get
            Return mstrParticipantCode
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrParticipantCode = Value.Trim
        End Set
    End Property
    Public Property Settlor() As String
        Get
            Return mstrSettlor
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrSettlor = Value.Trim
        End Set
    End Property
    Public Property UserRemarks() As String
        Get
            Return mstrUserRemarks
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            ' Trim removes only leading and trailing spaces; spaces inside the remarks are kept.
            mstrUserRemarks = Value.Trim
        End Set
    End Property
    Public Property Segment() As String
        Get
            Return mstrSegment
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrSegment = Value.Trim
        End Set
    End Property

End Class
End Namespace
