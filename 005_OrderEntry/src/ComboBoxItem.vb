''' <summary>
''' Pairs a display name, stored in the item's Text, with a market watch id that is kept as a string
''' but read and written as a Long.
''' </summary>
Public Class ComboBoxItem
    Inherits System.Windows.Forms.ListViewItem
    Private mstrMarketWatchId As String = "-1"

    Public Property MarketWatchName() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property

    Public Property MarketWatchId() As Long
        Get
            ' Parses on each read, so a non-numeric id passed to the constructor throws here.
            Return Long.Parse(mstrMarketWatchId)
        End Get
        Set(ByVal Value As Long)
            mstrMarketWatchId = Value
        End Set
    End Property

    Public Sub New(ByVal pstrMarketWatchId As String, ByVal pstrMarketWatchName As String)
        Me.mstrMarketWatchId = pstrMarketWatchId
        Me.Text = pstrMarketWatchName
    End Sub

    ''' <summary>
    ''' Controls that format items through ToString show the name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Text
    End Function
End Class
