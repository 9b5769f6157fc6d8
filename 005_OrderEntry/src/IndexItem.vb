''' <summary>
''' List view item that pairs an index identifier with a display name. The constructor copies the
''' name into the item's Text. Setting IndexName later does not change Text, so the shown caption
''' keeps the constructor's value.
''' </summary>
Public Class IndexItem
    Inherits ListViewItem

    Private mstrIndexId As String
    Private mstrIndexName As String

    Public Sub New(ByVal pstrIndexId As String, ByVal pstrIndexName As String)
        mstrIndexId = pstrIndexId
        mstrIndexName = pstrIndexName

        Me.Text = mstrIndexName

    End Sub

    Public Property IndexId() As String
        Get
            Return mstrIndexId
        End Get
        Set(ByVal Value As String)
            mstrIndexId = Value
        End Set
    End Property

    Public Property IndexName() As String
        Get
            Return mstrIndexName
        End Get
        Set(ByVal Value As String)
            mstrIndexName = Value
        End Set
    End Property


End Class
