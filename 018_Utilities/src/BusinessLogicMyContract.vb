' Stores string records describing contract fields in a Hashtable subclass keyed by the integer
' pair exchange id and market id. Both the collection's Add and its indexer build the same
' composite string key, so lookups only match entries stored under the same pair. Most setters on
' the record turn Nothing into an empty string and trim whitespace. StrikePrice, Numerator and
' Denominator are the exceptions. Both classes are marked serializable, and the collection
' supplies the deserialization constructor that a Hashtable subclass needs.
Imports System.Collections
<Serializable()> Public Class MyContractFieldNameColl
    Inherits Hashtable

    ''' <summary>
    ''' Unlike Hashtable.Add, which throws on a duplicate key, this overload silently ignores a
    ''' repeat, so the first record wins. For example, Add(1, 2, a) followed by Add(1, 2, b) keeps a
    ''' under "1|2".
    ''' </summary>
    Public Sub Add(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pobjMyContractFieldName As MyContractFieldName)
        ' The "|" delimiter keeps pairs that would otherwise concatenate alike apart. For example,
        ' (1, 23) gives "1|23" and (12, 3) gives "12|3".
        If Not MyBase.Contains(pintExchangeId & "|" & pintMarketId) Then
            MyBase.Add(pintExchangeId & "|" & pintMarketId, pobjMyContractFieldName)
        End If
    End Sub

    ''' <summary>
    ''' This two-key default indexer sits beside Hashtable's single-key Item. Reading a pair that
    ''' was never stored yields Nothing, because the missing Hashtable entry is Nothing and CType
    ''' passes it through. Writing adds the entry or replaces it, unlike Add, which never replaces.
    ''' </summary>
    Default Overloads Property Item(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
        Get
            Return CType(MyBase.Item(pintExchangeId & "|" & pintMarketId), MyContractFieldName)
        End Get
        Set(ByVal Value As MyContractFieldName)
            MyBase.Item(pintExchangeId & "|" & pintMarketId) = Value
        End Set
    End Property

    ''' <summary>
    ''' The explicit parameterless constructor is required because declaring the serialization
    ''' constructor below removes the implicit default one.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Hashtable implements ISerializable, so deserializing this subclass needs a constructor with
    ''' this signature. Without it, deserialization fails.
    ''' </summary>
    Protected Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class

''' <summary>
''' Record of string values for one contract, with every property typed as String. It holds no
''' reference back to the collection that stores it.
''' </summary>
<Serializable()> Public Class MyContractFieldName

    ''' <summary>
    ''' All fields start as Nothing. A getter returns Nothing for a property that was never set, and
    ''' returns an empty string only after Nothing has been assigned through a normalizing setter.
    ''' </summary>
    Private mstrTableName As String
    Private mstrSequenceId As String
    Private mstrId As String
    Private mstrToken As String
    Private mstrInstrumentName As String
    Private mstrSymbol As String
    Private mstrExpiryDate As String
    Private mstrDisplayExpiryDate As String
    Private mstrStrikePrice As String
    Private mstrOptionType As String
    Private mstrBoardLotQuantity As String
    Private mstrTickSize As String
    Private mstrName As String
    Private mstrExerciseStartDate As String
    Private mstrExerciseEndDate As String
    Private mstrSecurityId As String
    Private mstrPosition As String
    Private mstrPQFactor As String
    Private mstrTradingUnit As String
    Private mstrSeries As String
    Private mstrNumerator As String
    Private mstrDenominator As String
    Private mstrExchangeId As String
    Private mstrMarketId As String


    Public Property TableName() As String
        Get
            Return Me.mstrTableName
        End Get
        Set(ByVal Value As String)
            ' Replacing Nothing with "" lets Trim run without a null reference error and
            ' guarantees the stored value is never Nothing after a set. The same pattern repeats
            ' in the setters that follow.
            If Value Is Nothing Then Value = ""
            Me.mstrTableName = Value.Trim
        End Set
    End Property

    Public Property SequenceId() As String
        Get
            Return Me.mstrSequenceId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrSequenceId = Value.Trim
        End Set
    End Property

    Public Property Id() As String
        Get
            Return Me.mstrId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrId = Value.Trim
        End Set
    End Property

    Public Property Token() As String
        Get
            Return Me.mstrToken
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrToken = Value.Trim
        End Set
    End Property

    Public Property Symbol() As String
        Get
            Return Me.mstrSymbol
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrSymbol = Value.Trim
        End Set
    End Property

    Public Property SecurityId() As String
        Get
            Return Me.mstrSecurityId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrSecurityId = Value.Trim
        End Set
    End Property

    ''' <summary>
    ''' These string ExchangeId and MarketId values are independent of the integer key in
    ''' MyContractFieldNameColl. The collection never reads them, so a record can hold values that
    ''' differ from the key it is stored under.
    ''' </summary>
    Public Property ExchangeId() As String
        Get
            Return Me.mstrExchangeId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrExchangeId = Value.Trim
        End Set
    End Property

    Public Property MarketId() As String
        Get
            Return Me.mstrMarketId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrMarketId = Value.Trim
        End Set
    End Property

    Public Property InstrumentName() As String
        Get
            Return Me.mstrInstrumentName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrInstrumentName = Value.Trim
        End Set
    End Property

    Public Property ExpiryDate() As String
        Get
            Return Me.mstrExpiryDate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrExpiryDate = Value.Trim
        End Set
    End Property

    Public Property DisplayExpiryDate() As String
        Get
            Return Me.mstrDisplayExpiryDate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrDisplayExpiryDate = Value.Trim
        End Set
    End Property

    Public Property Name() As String
        Get
            Return Me.mstrName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrName = Value.Trim
        End Set
    End Property

    Public Property ExerciseStartDate() As String
        Get
            Return Me.mstrExerciseStartDate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrExerciseStartDate = Value.Trim
        End Set
    End Property

    Public Property ExerciseEndDate() As String
        Get
            Return Me.mstrExerciseEndDate
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrExerciseEndDate = Value.Trim
        End Set
    End Property

    Public Property StrikePrice() As String
        Get
            Return Me.mstrStrikePrice
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            ' StrikePrice is normalized for Nothing but not trimmed, so surrounding spaces are
            ' kept. For example, " 100 " is stored as " 100 ".
            Me.mstrStrikePrice = Value
        End Set
    End Property

    Public Property OptionType() As String
        Get
            Return Me.mstrOptionType
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrOptionType = Value.Trim
        End Set
    End Property

    Public Property BoardLotQuantity() As String
        Get
            Return Me.mstrBoardLotQuantity
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrBoardLotQuantity = Value.Trim
        End Set
    End Property

    Public Property TickSize() As String
        Get
            Return Me.mstrTickSize
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrTickSize = Value.Trim
        End Set
    End Property

    Public Property Position() As String
        Get
            Return mstrPosition
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrPosition = Value.Trim
        End Set
    End Property

    Public Property PQFactor() As String
        Get
            Return Me.mstrPQFactor
        End Get

        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrPQFactor = Value.Trim
        End Set
    End Property

    Public Property TradingUnit() As String
        Get
            Return mstrTradingUnit
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrTradingUnit = Value.Trim
        End Set
    End Property

    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            Me.mstrSeries = Value.Trim
        End Set
    End Property

    Public Property Numerator() As String
        Get
            Return mstrNumerator
        End Get
        Set(ByVal Value As String)
            ' Numerator stores the value exactly as given, so Nothing and surrounding spaces are
            ' both kept. Callers reading it must handle Nothing even after a set.
            mstrNumerator = Value
        End Set
    End Property

    Public Property Denominator() As String
        Get
            Return mstrDenominator
        End Get
        Set(ByVal Value As String)
            ' Denominator behaves like Numerator: the value is stored unchanged, so it may be
            ' Nothing or untrimmed.
            mstrDenominator = Value
        End Set
    End Property

    ''' <summary>
    ''' No field is initialized here, so each property stays Nothing until it is assigned.
    ''' </summary>
    Public Sub New()

    End Sub

End Class
