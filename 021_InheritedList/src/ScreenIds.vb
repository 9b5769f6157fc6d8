''' <summary>
''' Entry of the screen-name combo (ScreenId.txt lines "id,name"): the screen's id behind its
''' shown name. 005 holds the same class as ScreenIdsSQL.
''' </summary>
Public Class ScreenIds
    Inherits ListViewItem

    Private mlngScreenId As Long
    Private mstrScreenName As String

    Public ReadOnly Property ScreenId() As Long
        Get
            Return mlngScreenId
        End Get
    End Property

    Public ReadOnly Property ScreenName() As String
        Get
            Return mstrScreenName
        End Get
    End Property

    Public Sub New(ByVal plngScreenId As Long, ByVal pstrScreenName As String)
        mlngScreenId = plngScreenId
        mstrScreenName = pstrScreenName
        Me.Text = mstrScreenName
    End Sub
End Class
