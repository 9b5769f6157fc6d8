''' <summary>
''' Holds one tradable contract's master data and its per-contract default order settings as plain
''' fields behind get/set properties, with no validation and no link between fields. Eight of its
''' properties implement IScript, so an instance can be handled wherever an IScript is expected; the
''' rest are specific to this class. The only computed member is DisplayStrikePrice, which rescales
''' the stored strike. Because the class is marked Serializable, every private field, including the
''' default order settings, is part of its serialized form.
''' </summary>
<Serializable()> _
Public Class Contract
    Implements IScript

    Private mlngId As Long
    Private mlngToken As Long
    Private mstrInstrumentName As String
    Private mstrSymbol As String
    ''' <summary>
    ''' ExpiryDate (Long) and DisplayExpiryDate (String) are stored separately, and setting one
    ''' never updates the other, so whoever fills the object has to keep the two consistent.
    ''' </summary>
    Private mlngExpiryDate As Long
    Private mstrDisplayExpiryDate As String
    Private mdblStrikePrice As Double
    Private mstrOptionType As String
    Private mlngBoardLotQuantity As Long
    Private mlngTickSize As Long
    Private mstrName As String
    Private mstrExerciseStartDate As String
    Private mstrExerciseEndDate As String
    ''' <summary>
    ''' Backs the SequenceId property; no property in this class is named SecurityId.
    ''' </summary>
    Private mlngSecurityId As Long
    Private mintPosition As Integer
    ''' <summary>
    ''' PQFactor and TradingUnit are the only String fields given a starting value; every other
    ''' String field reads Nothing until its setter is called.
    ''' </summary>
    Private mstrPQFactor As String = ""
    Private mstrTradingUnit As String = ""

    ''' <summary>
    ''' Stored exactly as given; nothing in this class divides one by the other, so a zero
    ''' Denominator raises no error here.
    ''' </summary>
    Private mlngNumerator As Long
    Private mlngDenominator As Long

    ''' <summary>
    ''' The default order values are kept as text and never parsed in this class.
    ''' IsDefaultOrdSettings is an independent flag and is not derived from whether these strings
    ''' are set.
    ''' </summary>
    Private msrDefaultDQ As String
    Private mstrDefaultQty As String
    Private mstrDefaultPrice As String
    Private mstrDefaultProtPer As String
    Private mblnIsDefaultordSettings As Boolean

    Private mintExchangeId As Integer
    Private mintMarketId As Integer

    Public Property Id() As Long Implements IScript.Id
        Get
            Return mlngId
        End Get
        Set(ByVal Value As Long)
            mlngId = Value
        End Set
    End Property
    Public Property Token() As Long Implements IScript.Token
        Get
            Return mlngToken
        End Get
        Set(ByVal Value As Long)
            mlngToken = Value
        End Set
    End Property
    Public Property Symbol() As String Implements IScript.Symbol
        Get
            Return mstrSymbol
        End Get
        Set(ByVal Value As String)
            mstrSymbol = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes mlngSecurityId. The IScript member name and the field name differ, but both
    ''' refer to the same stored value.
    ''' </summary>
    Public Property SequenceId() As Long Implements IScript.SequenceId
        Get
            Return mlngSecurityId
        End Get
        Set(ByVal Value As Long)
            mlngSecurityId = Value
        End Set
    End Property
    Public Property ExchangeId() As Integer Implements IScript.ExchangeId
        Get
            Return mintExchangeId
        End Get
        Set(ByVal Value As Integer)
            mintExchangeId = Value
        End Set
    End Property
    Public Property MarketId() As Integer Implements IScript.MarketId
        Get
            Return mintMarketId
        End Get
        Set(ByVal Value As Integer)
            mintMarketId = Value
        End Set
    End Property

    Public Property InstrumentName() As String
        Get
            Return mstrInstrumentName
        End Get
        Set(ByVal Value As String)
            mstrInstrumentName = Value
        End Set
    End Property

    Public Property ExpiryDate() As Long
        Get
            Return mlngExpiryDate
        End Get
        Set(ByVal Value As Long)
            mlngExpiryDate = Value
        End Set
    End Property

    Public Property DisplayExpiryDate() As String
        Get
            Return mstrDisplayExpiryDate
        End Get
        Set(ByVal Value As String)
            mstrDisplayExpiryDate = Value
        End Set
    End Property

    Public Property Name() As String Implements IScript.Name
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            mstrName = Value
        End Set
    End Property

    Public Property ExerciseStartDate() As String
        Get
            Return mstrExerciseStartDate
        End Get
        Set(ByVal Value As String)
            mstrExerciseStartDate = Value
        End Set
    End Property
    Public Property ExerciseEndDate() As String
        Get
            Return mstrExerciseEndDate
        End Get
        Set(ByVal Value As String)
            mstrExerciseEndDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Raw strike as stored; DisplayStrikePrice derives the shown value from it without changing
    ''' this field.
    ''' </summary>
    Public Property StrikePrice() As Double
        Get
            Return mdblStrikePrice
        End Get
        Set(ByVal Value As Double)
            mdblStrikePrice = Value
        End Set
    End Property

    ''' <summary>
    ''' A positive strike is divided by 100, so a stored 250050 reads as 2500.5. Zero and negative
    ''' strikes come back unchanged: 0 stays 0, and -1 stays -1 rather than becoming -0.01.
    ''' </summary>
    Public ReadOnly Property DisplayStrikePrice() As Double
        Get
            If mdblStrikePrice > 0 Then
                Return mdblStrikePrice / 100
            Else
                Return mdblStrikePrice
            End If
        End Get
    End Property

    Public Property OptionType() As String
        Get
            Return mstrOptionType
        End Get
        Set(ByVal Value As String)
            mstrOptionType = Value
        End Set
    End Property

    Public Property BoardLotQuantity() As Long
        Get
            Return mlngBoardLotQuantity
        End Get
        Set(ByVal Value As Long)
            mlngBoardLotQuantity = Value
        End Set
    End Property
    ''' <summary>
    ''' TickSize is a whole-number Long, while StrikePrice is a Double, so fractional ticks cannot
    ''' be held here.
    ''' </summary>
    Public Property TickSize() As Long
        Get
            Return mlngTickSize
        End Get
        Set(ByVal Value As Long)
            mlngTickSize = Value
        End Set
    End Property
    Public Property Position() As Integer Implements IScript.Position
        Get
            Return mintPosition
        End Get
        Set(ByVal Value As Integer)
            mintPosition = Value
        End Set
    End Property
    ''' <summary>
    ''' PQFactor and TradingUnit are strings here, although the contract views built elsewhere in
    ''' this program fill the matching columns with 0 when a source table has no such field.
    ''' </summary>
    Public Property PQFactor() As String
        Get
            Return mstrPQFactor
        End Get
        Set(ByVal Value As String)
            mstrPQFactor = Value
        End Set
    End Property
    Public Property TradingUnit() As String
        Get
            Return mstrTradingUnit
        End Get
        Set(ByVal Value As String)
            mstrTradingUnit = Value
        End Set
    End Property
    Public Property Numerator() As Long
        Get
            Return mlngNumerator
        End Get
        Set(ByVal Value As Long)
            mlngNumerator = Value
        End Set
    End Property
    Public Property Denominator() As Long
        Get
            Return mlngDenominator
        End Get
        Set(ByVal Value As Long)
            mlngDenominator = Value
        End Set
    End Property

    Public Property defaultDQ() As String
        Get
            Return msrDefaultDQ
        End Get
        Set(ByVal Value As String)
            msrDefaultDQ = Value
        End Set
    End Property

    Public Property defaultQTY() As String
        Get
            Return mstrDefaultQty
        End Get
        Set(ByVal Value As String)
            mstrDefaultQty = Value
        End Set
    End Property

    Public Property defaultPrice() As String
        Get
            Return mstrDefaultPrice
        End Get
        Set(ByVal Value As String)
            mstrDefaultPrice = Value
        End Set
    End Property

    Public Property defaultProtPer() As String
        Get
            Return mstrDefaultProtPer
        End Get
        Set(ByVal Value As String)
            mstrDefaultProtPer = Value
        End Set
    End Property

    Public Property IsDefaultOrdSettings() As Boolean
        Get
            Return mblnIsDefaultordSettings
        End Get
        Set(ByVal Value As Boolean)
            mblnIsDefaultordSettings = Value
        End Set
    End Property


End Class
