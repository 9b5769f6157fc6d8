''' <summary>
''' Security holds one scrip's identifiers, per-exchange tokens, lot sizes and tick sizes, plus
''' default order values, and exposes them through IScript. ScriptCollection keeps IScript items in
''' insertion order and looks them up by position. Some properties share a field: Id and Token both
''' read and write mlngCommonId, and Symbol and Name both use mstrSymbol, so a change through either
''' name shows through both. Contains treats two scrips as the same when ExchangeId, MarketId and Id
''' all match, and that common id is the value Token also sets.
''' </summary>
<Serializable()> Public Class Security
    Implements IScript

    ''' <summary>
    ''' Shared by Id and Token. Setting Token to 500 makes Id return 500, so the two can never hold
    ''' different values.
    ''' </summary>
    Private mlngCommonId As Long
    ''' <summary>
    ''' Shared by Symbol and Name.
    ''' </summary>
    Private mstrSymbol As String
    Private mstrSeries As String
    Private mstrCompanyName As String
    Private mlngBSEToken As Long
    Private mlngNORVEVOToken As Long
    Private mlngBSEBoardLotQuantity As Long
    Private mlngNORVEVOBoardLotQuantity As Long
    Private mlngBSETickSize As Long
    Private mlngNORVEVOTickSize As Long
    Private mstrBSEScriptId As String
    Private mstrBSEScriptName As String
    Private mstrBSEGroupName As String
    Private mstrBSEScripCode As String
    ''' <summary>
    ''' Arrays are reference types, so ContractIds returns and stores this very array. A caller that
    ''' changes its elements changes this object's contents.
    ''' </summary>
    Private mlngContractIds() As Long
    Private mintPosition As Int32
    Private mstrISINNo As String
    ''' <summary>
    ''' Stored as Int32 although IScript.SequenceId is exposed as Long.
    ''' </summary>
    Private mintSequenceid As Integer
    Private mintExchangeId As Int32
    Private mintMarketId As Int32

    ''' <summary>
    ''' The default order values are kept as text. Nothing here parses or checks them.
    ''' </summary>
    Private msrDefaultDQ As String
    Private mstrDefaultQty As String
    Private mstrDefaultPrice As String
    Private mstrDefaultProtPer As String
    ''' <summary>
    ''' Set on its own. No member here ties this flag to the default fields above.
    ''' </summary>
    Private mblnIsDefaultordSettings As Boolean

#Region "Properties"

    Public Property Id() As Long Implements IScript.Id
        Get
            Return mlngCommonId
        End Get
        Set(ByVal Value As Long)
            mlngCommonId = Value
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
    ''' Same field as Symbol. Setting Name to "ABC" makes Symbol return "ABC".
    ''' </summary>
    Public Property Name() As String Implements IScript.Name
        Get
            Return mstrSymbol
        End Get
        Set(ByVal Value As String)
            mstrSymbol = Value
        End Set
    End Property

    Public Property SequenceId() As Long Implements IScript.SequenceId
        Get
            Return mintSequenceid
        End Get
        Set(ByVal Value As Long)
            ' CType narrows to Int32 with an overflow check. A value of 3000000000 is above
            ' 2147483647, so it throws OverflowException and leaves the field as it was.
            mintSequenceid = CType(Value, Int32)
        End Set
    End Property

    ''' <summary>
    ''' Alias of Id over mlngCommonId. Contains, which matches on Id, therefore also matches on
    ''' whatever Token last set.
    ''' </summary>
    Public Property Token() As Long Implements IScript.Token
        Get
            Return mlngCommonId
        End Get
        Set(ByVal Value As Long)
            mlngCommonId = Value
        End Set
    End Property

    Public Property ExchangeId() As Int32 Implements IScript.ExchangeId
        Get
            Return mintExchangeId
        End Get
        Set(ByVal Value As Int32)
            mintExchangeId = Value

        End Set
    End Property

    Public Property MarketId() As Int32 Implements IScript.MarketId
        Get
            Return mintMarketId
        End Get
        Set(ByVal Value As Int32)
            mintMarketId = Value

        End Set
    End Property

    Public Property NORVEVOToken() As Long
        Get
            Return mlngNORVEVOToken
        End Get
        Set(ByVal Value As Long)
            mlngNORVEVOToken = Value
        End Set
    End Property

    Public Property BSEToken() As Long
        Get
            Return mlngBSEToken
        End Get
        Set(ByVal Value As Long)
            mlngBSEToken = Value
        End Set
    End Property
    Public Property ISIN() As String
        Get
            Return mstrISINNo
        End Get
        Set(ByVal Value As String)
            mstrISINNo = Value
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

    Public Property NORVEVOBoardLotQuantity() As Long
        Get
            Return mlngNORVEVOBoardLotQuantity
        End Get
        Set(ByVal Value As Long)
            mlngNORVEVOBoardLotQuantity = Value
        End Set
    End Property

    Public Property BSEBoardLotQuantity() As Long
        Get
            Return mlngBSEBoardLotQuantity
        End Get
        Set(ByVal Value As Long)
            mlngBSEBoardLotQuantity = Value
        End Set
    End Property

    Public Property NORVEVOTickSize() As Long
        Get
            Return mlngNORVEVOTickSize
        End Get
        Set(ByVal Value As Long)
            mlngNORVEVOTickSize = Value
        End Set
    End Property

    Public Property BSETickSize() As Long
        Get
            Return mlngBSETickSize
        End Get
        Set(ByVal Value As Long)
            mlngBSETickSize = Value
        End Set
    End Property

    Public Property CompanyName() As String
        Get
            Return mstrCompanyName
        End Get
        Set(ByVal Value As String)
            mstrCompanyName = Value
        End Set
    End Property

    Public Property BSEScriptId() As String
        Get
            Return mstrBSEScriptId
        End Get
        Set(ByVal Value As String)
            mstrBSEScriptId = Value
        End Set
    End Property

    Public Property BSEScriptName() As String
        Get
            Return mstrBSEScriptName
        End Get
        Set(ByVal Value As String)
            mstrBSEScriptName = Value
        End Set
    End Property

    Public Property BSEGroupName() As String
        Get
            Return mstrBSEGroupName
        End Get
        Set(ByVal Value As String)
            mstrBSEGroupName = Value
        End Set
    End Property

    Public Property BSEScripCode() As String
        Get
            Return mstrBSEScripCode
        End Get
        Set(ByVal Value As String)
            mstrBSEScripCode = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter takes the array as given and may be Nothing. The getter then returns Nothing.
    ''' </summary>
    Public Property ContractIds() As Long ()
        Get
            Return mlngContractIds
        End Get
        Set(ByVal Value As Long())
            mlngContractIds = Value
        End Set
    End Property

    Public Property Position() As Int32 Implements IScript.Position
        Get
            Return mintPosition
        End Get
        Set(ByVal Value As Int32)
            mintPosition = Value
        End Set
    End Property

#End Region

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

''' <summary>
''' CollectionBase supplies the inner List, Count and enumeration. The members below add typed
''' access to IScript items.
''' </summary>
<Serializable()> Public Class ScriptCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Duplicates are not rejected. Call Contains first if the same exchange, market and id must
    ''' appear only once.
    ''' </summary>
    Public Sub Add(ByVal pobjScript As IScript)
        List.Add(pobjScript)
    End Sub

    ''' <summary>
    ''' pintId is a zero-based position in the list, not a scrip Id. A position outside 0 to Count -
    ''' 1 throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Function Item(ByVal pintId As Int32) As IScript
        Return CType(List.Item(pintId), IScript)
    End Function

    ''' <summary>
    ''' Removes by position. Later items shift down one place, so positions held from earlier become
    ''' stale.
    ''' </summary>
    Public Sub Remove(ByVal pintId As Int32)
        List.RemoveAt(pintId)
    End Sub

    ''' <summary>
    ''' Matching is by value rather than by reference. A new object with ExchangeId 1, MarketId 2
    ''' and Id 5 is found if any stored scrip has those three values. A Nothing argument reaches the
    ''' end of the function, so the default False is returned.
    ''' </summary>
    Public Function Contains(ByVal pobjScrip As IScript) As Boolean
        If Not pobjScrip Is Nothing Then
            ' Linear scan that stops at the first scrip matching all three values. Cost grows with
            ' Count.
            For Each objScrip As IScript In Me
                If pobjScrip.ExchangeId = objScrip.ExchangeId AndAlso _
                    pobjScrip.MarketId = objScrip.MarketId AndAlso _
                    pobjScrip.Id = objScrip.Id Then
                    Return True
                End If
            Next
            ' No stored scrip matched all three values, including when the collection is empty.
            Return False
        Else

        End If
    End Function
End Class
