''' <summary>
''' Carries a screen's numeric id and name as a list view row, showing the name as the row's text so
''' the id stays attached to the displayed entry.
''' </summary>
Public Class ScreenIdsSQL
    Inherits ListViewItem

#Region "Properties"
    Private mlngScreenId As Long
    Private mstrScreenName As String

    Public Property ScreenId() As Long
        Get
            Return mlngScreenId
        End Get
        Set(ByVal Value As Long)
            mlngScreenId = Value
        End Set
    End Property

    Public Property ScreenName() As String
        Get
            Return mstrScreenName
        End Get
        Set(ByVal Value As String)
            mstrScreenName = Value
        End Set
    End Property
#End Region

    Public Sub New(ByVal pScreenId As Long, ByVal pScreenName As String)
        mlngScreenId = pScreenId
        mstrScreenName = pScreenName
        ' The caption is copied only here, so setting ScreenName later does not change the text
        ' the list view shows.
        Me.Text = mstrScreenName
    End Sub
End Class
