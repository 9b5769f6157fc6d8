''' <summary>
''' Holds one warehouse entry as four strings: an id, a location name, a symbol and a series. The
''' constructor sets nothing, so each value stays Nothing until its property is assigned. The
''' properties store and return values unchanged, with no checks or conversion.
''' </summary>
Public Class SearchedWarehouse
    Private mstrWarehouseID As String
    Private mstrWareHouseLocationName As String
    Private mstrSymbol As String
    Private mstrSeries As String
    Public Sub New()
    End Sub

    Public Property WareHouseId() As String
        Get
            Return mstrWarehouseID
        End Get
        Set(ByVal Value As String)
            mstrWarehouseID = Value
        End Set
    End Property

    Public Property WareHouseLocationName() As String
        Get
            Return mstrWareHouseLocationName
        End Get
        Set(ByVal Value As String)
            mstrWareHouseLocationName = Value
        End Set
    End Property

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
End Class
