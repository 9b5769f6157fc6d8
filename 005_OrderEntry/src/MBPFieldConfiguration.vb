' Holds per-field display settings for MBP views and nests them in three hashtables: exchange id
' to MBPMarketList, market id to MBPFieldDataCollection, and broadcast position to MBPFieldData.
' Each field collection also indexes its fields by ActualPosition in a second hashtable and tracks
' the lowest and highest ActualPosition. The Add, Item setter, Remove and Clear members keep both
' indexes and that range in step. Each field raises ValueChanged when its display value is set to
' a non-blank string or reset to its default.
Imports System.Data.SqlClient

Public Class MBPFieldData

    Public BroadcastPosition As Integer
    Public DisplayText As String
    Private mstrDisplayValue As String = ""
    Public DefaultDisplayValue As String = ""
    Public ExchangeId As Integer
    Public MarketId As Integer
    Public ActualPosition As Integer
    Public LabelSize As Size
    Public ControlSize As Size
    Public Visible As Boolean


    Public Event ValueChanged()

    ''' <summary>
    ''' The setter ignores Nothing, empty and whitespace-only input, leaving the old value and
    ''' raising no event; accepted values are stored untrimmed.
    ''' </summary>
    Property DisplayValue() As String
        Get
            Return mstrDisplayValue
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing AndAlso Value.Trim.Length > 0 Then
                mstrDisplayValue = Value
                RaiseEvent ValueChanged()
            End If
        End Set
    End Property
    Public Sub New(ByVal pintBroadcastPosition As Integer, ByVal pstrDisplayText As String, ByVal pstrDisplayValue As String, ByVal pstrDefaultDisplayValue As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pintActualPosition As Integer, ByVal pobjLabelSize As Size, ByVal pobjControlSize As Size, ByVal pblnVisible As Boolean)
        BroadcastPosition = pintBroadcastPosition
        DisplayText = pstrDisplayText
        ' The backing field is written directly here, so building a field never raises
        ' ValueChanged, and a Nothing argument keeps the empty-string initialiser.
        If Not pstrDisplayValue Is Nothing Then mstrDisplayValue = pstrDisplayValue
        If Not pstrDefaultDisplayValue Is Nothing Then DefaultDisplayValue = pstrDefaultDisplayValue
        ExchangeId = pintExchangeId
        MarketId = pintMarketId
        ActualPosition = pintActualPosition
        LabelSize = pobjLabelSize
        ControlSize = pobjControlSize
        Visible = pblnVisible
    End Sub
    ''' <summary>
    ''' Unlike the DisplayValue setter, this skips the blank check, so it raises ValueChanged even
    ''' when DefaultDisplayValue is empty.
    ''' </summary>
    Public Sub ResetValueToDefault()
        mstrDisplayValue = DefaultDisplayValue
        RaiseEvent ValueChanged()
    End Sub

End Class
''' <summary>
''' Field collection for one exchange and market, keyed by broadcast position, with a second lookup
''' keyed by where each field is actually placed.
''' </summary>
Public Class MBPFieldDataCollection
    Inherits Hashtable

    ''' <summary>
    ''' ActualPosition to MBPFieldData; because Add uses Hashtable.Add here, two fields with the
    ''' same ActualPosition throw ArgumentException.
    ''' </summary>
    Private mobjDataInActualPosition As New Hashtable

    ''' <summary>
    ''' 100 and 0 are starting bounds, so an empty collection reports Min 100 and Max 0; adding
    ''' fields at positions 3 and 7 gives Min 3, Max 7.
    ''' </summary>
    Private mintMinActualPosition As Integer = 100
    Private mintMaxActualPosition As Integer = 0

    Private mintExchangeId As Integer
    Private mintMarketId As Integer

    Public Sub New(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        mintExchangeId = pintExchangeId
        mintMarketId = pintMarketId
    End Sub

    ReadOnly Property MinActualPosition() As Integer
        Get
            Return mintMinActualPosition
        End Get
    End Property
    ReadOnly Property MaxActualPosition() As Integer
        Get
            Return mintMaxActualPosition
        End Get
    End Property
    ''' <summary>
    ''' Widens the range incrementally instead of rescanning, since adding can only extend it.
    ''' </summary>
    Public Shadows Sub Add(ByVal pintKeyAsBroadcastPosition As Integer, ByVal value As MBPFieldData)
        If value.ActualPosition < Me.mintMinActualPosition Then mintMinActualPosition = value.ActualPosition
        If value.ActualPosition > Me.mintMaxActualPosition Then mintMaxActualPosition = value.ActualPosition
        mobjDataInActualPosition.Add(value.ActualPosition, value)
        MyBase.Add(pintKeyAsBroadcastPosition, value)
    End Sub
    Default Shadows Property Item(ByVal pintKeyAsBroadcastPosition As Integer) As MBPFieldData
        Get
            Return CType(MyBase.Item(pintKeyAsBroadcastPosition), MBPFieldData)
        End Get
        Set(ByVal Value As MBPFieldData)
            ' Replacing a field drops the old field's ActualPosition entry first, so the secondary
            ' index never keeps a field that is no longer stored.
            Dim objOld As MBPFieldData = CType(MyBase.Item(pintKeyAsBroadcastPosition), MBPFieldData)
            If Not objOld Is Nothing Then mobjDataInActualPosition.Remove(objOld.ActualPosition)
            ' Assigning through Item overwrites instead of throwing, so a new field may take over
            ' an ActualPosition already held by another key.
            If Not Value Is Nothing Then mobjDataInActualPosition.Item(Value.ActualPosition) = Value
            MyBase.Item(pintKeyAsBroadcastPosition) = Value
            ' A full rescan is needed because the replaced field may have held the old minimum or
            ' maximum.
            RecalculateActualPositionRange()
        End Set
    End Property
    Private Sub RecalculateActualPositionRange()
        mintMinActualPosition = 100
        mintMaxActualPosition = 0
        ' Fields set to Nothing through Item keep their key but are skipped here.
        For Each objField As MBPFieldData In MyBase.Values
            If Not objField Is Nothing Then
                If objField.ActualPosition < mintMinActualPosition Then mintMinActualPosition = objField.ActualPosition
                If objField.ActualPosition > mintMaxActualPosition Then mintMaxActualPosition = objField.ActualPosition
            End If
        Next
    End Sub
    Public Shadows Function Contains(ByVal pintKeyAsBroadcastPosition As Integer) As Boolean
        Return MyBase.Contains(pintKeyAsBroadcastPosition)
    End Function
    ''' <summary>
    ''' Builds a new collection through the Item setter, so the copy gets its own position index and
    ''' range while sharing the same MBPFieldData objects; each assignment reruns the range scan.
    ''' </summary>
    Public Shadows ReadOnly Property Values() As MBPFieldDataCollection
        Get
            Dim objCopy As New MBPFieldDataCollection(mintExchangeId, mintMarketId)
            For Each objEntry As DictionaryEntry In Me
                objCopy(CInt(objEntry.Key)) = CType(objEntry.Value, MBPFieldData)
            Next
            Return objCopy
        End Get
    End Property
    Public Shadows Sub Remove(ByVal pintKeyAsBroadcastPosition As Integer)
        ' The field is read before removal to find its ActualPosition; a key that is not present
        ' yields Nothing here and throws NullReferenceException.
        mobjDataInActualPosition.Remove(CType(MyBase.Item(pintKeyAsBroadcastPosition), MBPFieldData).ActualPosition)
        MyBase.Remove(pintKeyAsBroadcastPosition)
        RecalculateActualPositionRange()
    End Sub
    Public Shadows Sub Clear()
        mobjDataInActualPosition.Clear()
        MyBase.Clear()
        ' Restores the starting bounds so Min and Max match a newly constructed collection.
        mintMinActualPosition = 100
        mintMaxActualPosition = 0
    End Sub
    Public Function GetItemByActualPosition(ByVal pintActualPosition As Integer) As MBPFieldData
        ' Returns Nothing when no field sits at that position, as the Hashtable indexer does for a
        ' missing key.
        Return CType(mobjDataInActualPosition.Item(pintActualPosition), MBPFieldData)
    End Function
End Class
''' <summary>
''' Typed wrapper mapping exchange id to its MBPMarketList; the members use Shadows, so code holding
''' it as a plain Hashtable bypasses these casts.
''' </summary>
Public Class MBPExchangeList
    Inherits Hashtable

    Public Shadows Sub Add(ByVal pintExchangeId As Integer, ByVal pobjMBPMarketList As MBPMarketList)
        MyBase.Add(pintExchangeId, pobjMBPMarketList)
    End Sub
    Default Shadows Property Item(ByVal pintExchangeId As Integer) As MBPMarketList
        Get
            Return CType(MyBase.Item(pintExchangeId), MBPMarketList)
        End Get
        Set(ByVal Value As MBPMarketList)
            MyBase.Item(pintExchangeId) = Value
        End Set
    End Property
    Public Shadows Function Contains(ByVal pintExchangeId As Integer) As Boolean
        Return MyBase.Contains(pintExchangeId)
    End Function
    Public Shadows ReadOnly Property Values() As ICollection
        Get
            Return MyBase.Values
        End Get
    End Property
    Public Shadows Sub Remove(ByVal pintExchangeId As Integer)
        MyBase.Remove(pintExchangeId)
    End Sub
End Class
''' <summary>
''' Maps market id to the field collection of one exchange.
''' </summary>
Public Class MBPMarketList
    Inherits Hashtable

    Private mintExchangeId As Integer

    Public Sub New(ByVal pintExchangeId As Integer)
        mintExchangeId = pintExchangeId
    End Sub
    ''' <summary>
    ''' Changing ExchangeId here does not update the exchange id stored in the contained field
    ''' collections.
    ''' </summary>
    Public Property ExchangeId() As Integer
        Get
            Return mintExchangeId
        End Get
        Set(ByVal Value As Integer)
            mintExchangeId = Value
        End Set
    End Property
    Public Shadows Sub Add(ByVal pintMarketId As Integer, ByVal pobjMBPFieldDataColl As MBPFieldDataCollection)
        MyBase.Add(pintMarketId, pobjMBPFieldDataColl)
    End Sub
    Default Shadows Property Item(ByVal pintMarkeId As Integer) As MBPFieldDataCollection
        Get
            Return CType(MyBase.Item(pintMarkeId), MBPFieldDataCollection)
        End Get
        Set(ByVal Value As MBPFieldDataCollection)
            MyBase.Item(pintMarkeId) = Value
        End Set
    End Property
    Public Shadows Function Contains(ByVal pintMarketId As Integer) As Boolean
        Return MyBase.Contains(pintMarketId)
    End Function
    Public Shadows ReadOnly Property Values() As ICollection
        Get
            Return MyBase.Values
        End Get
    End Property
    Public Shadows Sub Remove(ByVal pintMarketId As Integer)
        MyBase.Remove(pintMarketId)
    End Sub
End Class
