' Plain stand-in for the trading server: what it keeps in memory (users, sessions, orders, trades,
' market watches). Every change and every read of a list takes SyncLock Store.Lock.
Imports Constants

Public Class User
    Public Id As Long
    Public LoginId As String
    Public Password As String
    Public TransactionPassword As String
    Public BackOfficeId As String
    Public FirstName As String
    Public LastName As String
    Public UserType As Integer
    Public DefaultMarketWatchId As Integer
    Public DeniedActions As New List(Of String)
    Public GrantedActions As New List(Of String)
    Public LastLogin As String = ""

    Public ReadOnly Property IsAdministrator() As Boolean
        Get
            Return UserType = UserBean.USER_TYPE_ADMINISTRATOR
        End Get
    End Property
End Class

''' <summary>
''' One login: its key, and what its stream connections have subscribed to.
''' </summary>
Public Class Session
    Public Key As String
    Public User As User
    ''' <summary>Market watch id to the keys (token^exchange^market) it has open.</summary>
    Public MarketWatchKeys As New Dictionary(Of String, HashSet(Of String))
    ''' <summary>Depth keys to the number of windows that opened them.</summary>
    Public DepthKeys As New Dictionary(Of String, Integer)
    ''' <summary>Quote field positions asked for by SETCOLUMNS; Nothing sends the full quote.</summary>
    Public QuoteColumns As Integer()
    Public Connections As New List(Of StreamConnection)
End Class

Public Class Order
    Public Id As Long
    Public User As User
    Public Scrip As Scrip
    Public BuySell As String
    Public Volume As Long
    Public Traded As Long
    Public Price As Double
    Public TriggerPrice As Double
    Public DisclosedVolume As Long
    Public BookType As String
    Public ProClient As String
    Public Delivery As String
    Public BackOfficeId As String
    Public TransactionCode As Integer
    Public Status As String
    Public Time As Date
    ''' <summary>The fields the client sent, by name, for the pre-edit reply.</summary>
    Public Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public ReadOnly Property Pending() As Long
        Get
            If Status = Store.STATUS_CANCELLED Then Return 0
            Return Volume - Traded
        End Get
    End Property
End Class

Public Class Trade
    Public Number As Long
    Public Order As Order
    Public Quantity As Long
    Public Price As Double
    Public Time As Date
End Class

Public Class MarketWatchColumn
    Public Id As Integer
    Public FieldId As Integer
    Public LegId As Integer
    Public Width As Integer
    Public SortOrder As String = "0"
    Public SortSequence As String = "0"
    ''' <summary>A formula column's formula (its field id is 0); Nothing for a field of a leg.</summary>
    Public Formula As MarketData.FormulaRecord
End Class

Public Class MarketWatchToken
    Public Id As Long
    Public RowNo As Integer
    Public LegId As Integer
    Public Exchange As String
    Public Market As String
    Public Token As String

    Public ReadOnly Property Key() As String
        Get
            Return Token & "^" & Exchange & "^" & Market
        End Get
    End Property
End Class

Public Class MarketWatch
    Public Id As Integer
    Public User As User
    Public Name As String
    Public SegmentId As String = "1"
    Public Format As String = "3"
    Public Legs As Integer = 1
    Public Field4 As String
    Public SortType As String = CStr(CInt(Constant.GridConstants.SortType.NoSort))
    Public SortFrequency As String = "0"
    Public Columns As New List(Of MarketWatchColumn)
    Public Tokens As New List(Of MarketWatchToken)
End Class

Public Module Store
    Public Const STATUS_PENDING As String = "Pending"
    Public Const STATUS_TRADED As String = "Traded"
    Public Const STATUS_CANCELLED As String = "Cancelled"

    Public ReadOnly Lock As New Object
    Public Users As New List(Of User)
    Public Sessions As New Dictionary(Of String, Session)
    Public PlacedOrders As New List(Of Order)
    Public Trades As New List(Of Trade)
    Public MarketWatches As New List(Of MarketWatch)
    ''' <summary>Texts shown at login (ListUserLogInMessages): "Y" for everyone, else the login id.</summary>
    Public LoginMessages As New List(Of KeyValuePair(Of String, String))
    Private mlngLastId As Long = 1000000

    Sub New()
        AddUser(101, "TRADER1", "pass123", "txn123", "TRD101", "Test", "Trader", UserBean.USER_TYPE_NORMAL)
        AddUser(1, "ADMIN", "admin123", "admin123", "ADM001", "Admin", "User", UserBean.USER_TYPE_ADMINISTRATOR)
    End Sub

    Private Sub AddUser(ByVal plngId As Long, ByVal pstrLoginId As String, ByVal pstrPassword As String, ByVal pstrTransactionPassword As String, ByVal pstrBackOfficeId As String, ByVal pstrFirstName As String, ByVal pstrLastName As String, ByVal pintUserType As Integer)
        Dim lobjUser As New User With {.Id = plngId, .LoginId = pstrLoginId, .Password = pstrPassword, .TransactionPassword = pstrTransactionPassword, _
            .BackOfficeId = pstrBackOfficeId, .FirstName = pstrFirstName, .LastName = pstrLastName, .UserType = pintUserType}
        Users.Add(lobjUser)
        ' Exchange and market 0 are "All" (UtilityEMS's first entry), so the Default watch takes scrips and
        ' contracts of every market.
        lobjUser.DefaultMarketWatchId = MarketWatchServlets.CreateMarketWatch(lobjUser, "Default", 1, "^0^0", Nothing).Id
    End Sub

    ''' <summary>
    ''' Ids for orders (which are also their order numbers), trades, market watches and their rows.
    ''' </summary>
    Public Function NextId() As Long
        SyncLock Lock
            mlngLastId += 1
            Return mlngLastId
        End SyncLock
    End Function

    Public Function FindUser(ByVal pstrLoginId As String) As User
        Return Users.FirstOrDefault(Function(u) String.Equals(u.LoginId, pstrLoginId, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Function FindSession(ByVal pstrKey As String) As Session
        SyncLock Lock
            If pstrKey Is Nothing OrElse Not Sessions.ContainsKey(pstrKey) Then Return Nothing
            Return Sessions(pstrKey)
        End SyncLock
    End Function

    ''' <summary>
    ''' An administrator sees every user's orders and trades; other users see their own.
    ''' </summary>
    Public Function Sees(ByVal pobjViewer As User, ByVal pobjOwner As User) As Boolean
        Return pobjViewer.IsAdministrator OrElse pobjViewer Is pobjOwner
    End Function

End Module
