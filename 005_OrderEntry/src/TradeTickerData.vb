' Holds one trade ticker entry as text fields: symbol, series, quantity, price, buy or sell side,
' display colour and message text. Each property only stores and returns its string, with no
' parsing, validation or defaulting. Quantities, prices and colours therefore keep whatever format
' the setter received, and unset fields read as Nothing.
Option Strict On

Public Class TradeTickerData
    Private mstrSymbol As String
    Private mstrSeries As String
    Private mstrQuantity As String
    Private mstrPrice As String
    Private mstrMsgColor As String
    Private mstrTradeTickerMsg As String
    Private mstrBuySell As String

    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal Value As String)
            mstrSymbol = Value
        End Set
    End Property

    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal Value As String)
            mstrSeries = Value
        End Set
    End Property

    Public Property Quantity() As String
        Get
            Return mstrQuantity
        End Get
        Set(ByVal Value As String)
            mstrQuantity = Value
        End Set
    End Property

    Public Property Price() As String
        Get
            Return mstrPrice
        End Get
        Set(ByVal Value As String)
            mstrPrice = Value
        End Set
    End Property

    Public Property MsgColor() As String
        Get
            Return mstrMsgColor
        End Get
        Set(ByVal Value As String)
            mstrMsgColor = Value
        End Set
    End Property
    ''' <summary>
    ''' TradeTickerMsg is independent of the other fields: setting Symbol, Quantity or Price does
    ''' not rebuild it.
    ''' </summary>
    Public Property TradeTickerMsg() As String
        Get
            Return mstrTradeTickerMsg
        End Get
        Set(ByVal Value As String)
            mstrTradeTickerMsg = Value
        End Set
    End Property

    Public Property BuySell() As String
        Get
            Return mstrBuySell
        End Get
        Set(ByVal value As String)
            mstrBuySell = value
        End Set
    End Property


End Class
