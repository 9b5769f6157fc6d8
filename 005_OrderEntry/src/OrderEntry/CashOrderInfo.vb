' Holds the order details for a cash order on top of the fields inherited from OrderInfo, as a
' property bag with no logic of its own. Most string setters normalize input: Nothing becomes an
' empty string and surrounding whitespace is trimmed, so readers of those properties never get
' Nothing or padded text back. SegmentValue is the exception: it starts as "1", falls back to "1"
' on Nothing, and is stored untrimmed. Boolean flags and the Security reference are kept exactly
' as assigned.
Imports System.Text
Imports Utilities
Namespace OrderEntry
Public Class CashOrderInfo
    Inherits OrderInfo

    ''' <summary>
    ''' Starts as Nothing and the setter accepts Nothing, so code reading SecurityInfo must check
    ''' for it.
    ''' </summary>
    Private mobjSecurities As Security
    Private mstrSymbol As String = ""
    Private mstrSeries As String = ""
    Private mstrDisclosedVolumeRemaining As String = ""
    Private mblnDelivery As Boolean
    Private mstrAlphaChar As String = ""
    Private mstrActualApproverId As String = ""
    Private mblnBatchOrder As Boolean
    Private mblnProClientIndicator As Boolean
    Private mstrInstitutionalClient As String = ""
    Private mstrParticipantCode As String = ""
    ''' <summary>
    ''' Defaults to "1" so the segment has a value even if never assigned.
    ''' </summary>
    Private mstrSegmentValue As String = "1"
    Private mstrAdminUsId As String = ""

    Public Property SecurityInfo() As Security
        Get
            Return mobjSecurities
        End Get
        Set(ByVal Value As Security)
            mobjSecurities = Value
        End Set
    End Property
    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal Value As String)
            ' Setting " ABC " stores "ABC", and setting Nothing stores "". The other trimmed
            ' string setters below follow the same pattern.
            If Value Is Nothing Then Value = ""
            mstrSymbol = Value.Trim
        End Set
    End Property
    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrSeries = Value.Trim
        End Set
    End Property
    ''' <summary>
    ''' The value is kept as text and only trimmed, with no numeric check, so "" or non-digit text
    ''' is stored as given.
    ''' </summary>
    Public Property DisclosedVolumeRemaining() As String
        Get
            Return mstrDisclosedVolumeRemaining
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrDisclosedVolumeRemaining = Value.Trim
        End Set
    End Property
    Public Property Delivery() As Boolean
        Get
            Return mblnDelivery
        End Get
        Set(ByVal Value As Boolean)
            mblnDelivery = Value
        End Set
    End Property
    Public Property AlphaChar() As String
        Get
            Return mstrAlphaChar
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrAlphaChar = Value.Trim
        End Set
    End Property
    Public Property ActualApproverId() As String
        Get
            Return mstrActualApproverId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrActualApproverId = Value.Trim
        End Set
    End Property
    Public Property BatchOrder() As Boolean
        Get
            Return mblnBatchOrder
        End Get
        Set(ByVal Value As Boolean)
            mblnBatchOrder = Value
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
    Public Property InstitutionalClient() As String
        Get
            Return mstrInstitutionalClient
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrInstitutionalClient = Value.Trim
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
    Public Property AdminUsId() As String
        Get
            Return mstrAdminUsId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrAdminUsId = Value.Trim
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other string properties, the setter does not trim, so " 2 " is stored with its
    ''' spaces.
    ''' </summary>
    Public Property SegmentValue() As String
        Get
            Return mstrSegmentValue
        End Get
        Set(ByVal Value As String)
            ' Nothing restores the "1" default rather than becoming "", so SegmentValue never
            ' returns Nothing.
            If Value Is Nothing Then Value = "1"
            mstrSegmentValue = Value
        End Set
    End Property


End Class
End Namespace
