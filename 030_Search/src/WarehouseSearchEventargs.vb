''' <summary>
''' Event data carrying a Collection of warehouse entries; the constructor stores the given
''' reference, and WareHouse reads or replaces it.
''' </summary>
Public Class WarehouseSearchEventargs
    Inherits System.EventArgs
    Private mobjWareHouse As Collection
    Public Sub New(ByVal pobjWarehouse As Collection)
        mobjWareHouse = pobjWarehouse
    End Sub
    Public Property WareHouse() As Collection
        Get
            Return mobjWareHouse
        End Get
        Set(ByVal Value As Collection)
            mobjWareHouse = Value
        End Set
    End Property
End Class
