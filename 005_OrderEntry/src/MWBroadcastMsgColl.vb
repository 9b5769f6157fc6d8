''' <summary>
''' Keeps one merged broadcast quote per instrument in a Hashtable keyed by
''' "||market||token||exchange". Each MWBroadcastMsg holds a message as a string array split on the
''' column separator, and builds its key from the Exchange, Market and Token fields. Adding a
''' message whose key is already present does not replace the stored object; instead, that message's
''' non-blank fields from index 1 onward are copied into the stored one. Lookups return either the
''' stored object or its fields rejoined with "|". GetBroadcastMessages rebuilds the key for two
''' exchange values, so one call gathers an instrument's quotes from both exchanges.
''' </summary>
Public Class MWBroadcastMsgColl

#Region "Datamembers"
    ''' <summary>
    ''' Maps MWBroadcastMsg.Key strings to MWBroadcastMsg objects. It is created in the constructor.
    ''' </summary>
    Private mobjMWBroadcastMsgColl As Hashtable
#End Region

#Region "Constructor"
    Public Sub New()
        mobjMWBroadcastMsgColl = New Hashtable
    End Sub

#End Region

#Region "Methods"
    Public Function Add(ByVal pstrKey As String, ByVal pobjMWBroadcastMsg As MWBroadcastMsg) As Boolean
        Try
            If mobjMWBroadcastMsgColl Is Nothing = False Then

                ' The supplied key is discarded whenever, after trimming, it differs from the
                ' message's own Key, so stored keys always match the stored objects. A Nothing key
                ' throws here, and the catch returns False.
                If pstrKey.Trim.ToString <> pobjMWBroadcastMsg.Key Then
                    pstrKey = pobjMWBroadcastMsg.Key
                End If

                ' The first object stored under a key is kept and updated in place. Later message
                ' objects are only read from, never stored.
                If mobjMWBroadcastMsgColl.ContainsKey(pstrKey) = True Then
                    Dim lobjMWMsg As MWBroadcastMsg
                    lobjMWMsg = mobjMWBroadcastMsgColl(pstrKey)
                    lobjMWMsg.UpdateBroadcastMessage(pobjMWBroadcastMsg.BroadcastMessageArray)
                    lobjMWMsg = Nothing
                Else
                    mobjMWBroadcastMsgColl.Add(pstrKey, pobjMWBroadcastMsg)
                End If
                Add = True
            Else
                Add = False
            End If
        Catch ex As Exception
            Add = False
        End Try
    End Function

    Public Function Add(ByVal pstrBroadcastMsg As String()) As Boolean
        Try
            ' Building the message reads fields 2 to 4 for the key. An array with fewer than 5
            ' fields throws IndexOutOfRangeException, and the catch returns False.
            If pstrBroadcastMsg Is Nothing = False AndAlso pstrBroadcastMsg.Length > 0 Then
                Dim lobjMWMsg As New MWBroadcastMsg(pstrBroadcastMsg)
                Add(lobjMWMsg.Key, lobjMWMsg)

                Add = True
            Else
                Add = False
            End If
        Catch ex As Exception
            Add = False
        End Try
    End Function

    Public Function Add(ByVal pstrBroadcastMsg As String) As Boolean
        Try
            ' A Nothing string throws on Split, and the catch returns False.
            Add = Add(pstrBroadcastMsg.Split(CChar(Constants.StockConstants.COLUMNSEPARATOR)))
        Catch ex As Exception
            Add = False
        End Try
    End Function

    Public Function Remove(ByVal pstrKey As String) As Boolean
        Try
            If mobjMWBroadcastMsgColl Is Nothing = False AndAlso mobjMWBroadcastMsgColl.Count > 0 Then
                ' When the key is absent, the result is never assigned, so the function returns
                ' the default False.
                If mobjMWBroadcastMsgColl.ContainsKey(pstrKey) = True Then
                    mobjMWBroadcastMsgColl.Remove(pstrKey)
                    Remove = True
                End If
            Else
                Remove = False
            End If
        Catch ex As Exception
            Remove = False
        End Try
    End Function

    Public Function GetBroadcastMessages(ByVal pstrKey As String, ByRef pstrReturnValues() As String) As Boolean
        Try
            If mobjMWBroadcastMsgColl Is Nothing = False AndAlso mobjMWBroadcastMsgColl.Count > 0 Then
                Dim lobjTokenMsgColl As Hashtable

                Dim lintIndex As Integer = 0
                ' lobjTokenMsgColl starts as Nothing. The Hashtable overload creates it only when
                ' a key matches, so finding no match leads to the False branch below.
                If GetBroadcastMessages(pstrKey, lobjTokenMsgColl) = True Then
                    If lobjTokenMsgColl Is Nothing = False AndAlso lobjTokenMsgColl.Count > 0 Then
                        ' Sizes the array to the count. For example, two matches give two slots.
                        ReDim pstrReturnValues(lobjTokenMsgColl.Count - 1)
                        ' The order of the values follows Hashtable enumeration, not the order in
                        ' which the keys were looked up.
                        For Each lobjMWBroadcastMsg As MWBroadcastMsg In lobjTokenMsgColl.Values
                            pstrReturnValues(lintIndex) = lobjMWBroadcastMsg.BroadcastMessageString
                            lintIndex += 1
                        Next
                        If lintIndex > 0 Then
                            GetBroadcastMessages = True
                        Else
                            GetBroadcastMessages = False
                        End If
                    Else
                        GetBroadcastMessages = False
                    End If
                Else
                    GetBroadcastMessages = False
                End If
            Else
                GetBroadcastMessages = False
            End If
        Catch ex As Exception
            GetBroadcastMessages = False
        End Try
    End Function

    Public Function GetBroadcastMessages(ByVal pstrKey As String, ByRef pstrReturnValues As Hashtable) As Boolean
        Try
            If mobjMWBroadcastMsgColl Is Nothing = False AndAlso mobjMWBroadcastMsgColl.Count > 0 Then
                Dim pobjMWBroadcastMsg As MWBroadcastMsg
                ' pstrKey must be in GetKey format. The exchange part of the key is ignored and
                ' replaced in turn by each of the two exchange values.
                Dim lstrToken As String = MWBroadcastMsg.GetToken(pstrKey)
                Dim lstrMarket As String = MWBroadcastMsg.GetMarket(pstrKey)
                Dim lstrLookupKey As String = MWBroadcastMsg.GetKey(lstrToken, lstrMarket, Constants.General.EX_BSE_VALUE)

                ' The Hashtable indexer returns Nothing for a missing key, so an exchange with no
                ' stored quote is skipped.
                pobjMWBroadcastMsg = mobjMWBroadcastMsgColl(lstrLookupKey)
                If pobjMWBroadcastMsg Is Nothing = False Then
                    If pstrReturnValues Is Nothing = True Then
                        pstrReturnValues = New Hashtable
                    End If
                    ' Hashtable.Add throws if the caller's table already holds this key. The catch
                    ' then returns False, even if an earlier entry was added.
                    pstrReturnValues.Add(lstrLookupKey, pobjMWBroadcastMsg)
                End If
                pobjMWBroadcastMsg = Nothing

                lstrLookupKey = MWBroadcastMsg.GetKey(lstrToken, lstrMarket, Constants.General.EX_NORVEVO_VALUE)

                pobjMWBroadcastMsg = mobjMWBroadcastMsgColl(lstrLookupKey)
                If pobjMWBroadcastMsg Is Nothing = False Then
                    If pstrReturnValues Is Nothing = True Then
                        pstrReturnValues = New Hashtable
                    End If
                    pstrReturnValues.Add(lstrLookupKey, pobjMWBroadcastMsg)
                End If
                pobjMWBroadcastMsg = Nothing

                ' Returns True even when neither key matched, so callers must check whether the
                ' table holds anything.
                GetBroadcastMessages = True
            Else
                GetBroadcastMessages = False
            End If
        Catch ex As Exception
            GetBroadcastMessages = False
        End Try
    End Function

    Public Function GetBroadcastMessage(ByVal pstrKey As String, ByRef pstrReturnValue As String) As Boolean
        Try
            If mobjMWBroadcastMsgColl Is Nothing = False AndAlso mobjMWBroadcastMsgColl.Count > 0 Then
                If mobjMWBroadcastMsgColl.ContainsKey(pstrKey) = True Then
                    Dim pobjMWBroadcastMsg As MWBroadcastMsg
                    pobjMWBroadcastMsg = mobjMWBroadcastMsgColl(pstrKey)
                    If pobjMWBroadcastMsg Is Nothing = False Then
                        pstrReturnValue = pobjMWBroadcastMsg.BroadcastMessageString
                        GetBroadcastMessage = True
                    Else
                        GetBroadcastMessage = False
                    End If
                Else
                    GetBroadcastMessage = False
                End If
            Else
                GetBroadcastMessage = False
            End If
        Catch ex As Exception
            GetBroadcastMessage = False
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored reference itself, so changing that object changes the entry held in the
    ''' collection.
    ''' </summary>
    Public Function GetBroadcastMessage(ByVal pstrKey As String, ByRef pobjReturnValue As MWBroadcastMsg) As Boolean
        Try
            If mobjMWBroadcastMsgColl Is Nothing = False AndAlso mobjMWBroadcastMsgColl.Count > 0 Then
                If mobjMWBroadcastMsgColl.ContainsKey(pstrKey) = True Then
                    pobjReturnValue = mobjMWBroadcastMsgColl(pstrKey)
                    If pobjReturnValue Is Nothing = False Then
                        GetBroadcastMessage = True
                    Else
                        GetBroadcastMessage = False
                    End If
                Else
                    GetBroadcastMessage = False
                End If
            Else
                GetBroadcastMessage = False
            End If
        Catch ex As Exception
            GetBroadcastMessage = False
        End Try
    End Function

#End Region

#Region "Properties"

    Public ReadOnly Property Count() As Integer
        Get
            Return mobjMWBroadcastMsgColl.Count
        End Get
    End Property

    Public ReadOnly Property Keys() As ICollection
        Get
            Return mobjMWBroadcastMsgColl.Keys
        End Get
    End Property

    Public Function ContainsKey(ByVal pstrKey As String) As Boolean
        If mobjMWBroadcastMsgColl Is Nothing = False Then
            If mobjMWBroadcastMsgColl.ContainsKey(pstrKey) = True Then
                ContainsKey = True
            Else
                ContainsKey = False
            End If
        Else
            ContainsKey = False
        End If
    End Function

    ''' <summary>
    ''' Returns "" for a missing key, because the Hashtable indexer yields Nothing in that case.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pstrKey As String) As String
        Get
            Item = ""
            Dim pobjMWBroadcastMsg As MWBroadcastMsg
            pobjMWBroadcastMsg = mobjMWBroadcastMsgColl(pstrKey)
            If pobjMWBroadcastMsg Is Nothing = False Then
                Item = pobjMWBroadcastMsg.BroadcastMessageString
            End If
        End Get
    End Property

#End Region

End Class

Public Class MWBroadcastMsg

#Region "Constants"
    ''' <summary>
    ''' ReDim with this value gives indices 0 to 36, which is 37 slots. The field enum below uses
    ''' indices 0 to 35.
    ''' </summary>
    Public Shared SIZE_OF_BROADCAST_MESSAGE As Integer = 36

    ''' <summary>
    ''' Positions of fields within a split message. Exchange is 2, Market is 3 and Token is 4, and
    ''' these three form the key. Updates skip MessageIdentifier at index 0.
    ''' </summary>
    Public Enum BROADCAST_MSG
        MessageIdentifier = 0
        LogTime
        Exchange
        Market
        Token
        NorvevoToken
        BseToken
        VolumeTradedToday
        LastTradePrice
        NetChangeIndicator
        NetChange
        NetChangePercentage
        LastTradeQuantity
        LastTradeTime
        AverageTradePrice
        BuyQuantity
        BuyPrice
        TotalBuyQuantity
        SellQuantity
        SellPrice
        TotalSellQuantity
        ClosePrice
        OpenPrice
        HighPrice
        LowPrice
        YearlyLow
        YearlyHigh
        ValueTradedToday
        NumberOfTradesToday
        UpperCircuit
        LowerCircuit
        BuyExchange
        SellExchange
        AbsoluteLTPDiff
        PercentageLTPDiff
        SecurityKey
    End Enum

#End Region

#Region "Datamembers"
    Private mstrBroadcastMessage() As String
    ''' <summary>
    ''' Set only through SetBroadcastMessage. Assigning BroadcastMessageArray does not recompute it,
    ''' and a Nothing constructor argument leaves it as Nothing.
    ''' </summary>
    Private mstrKey As String
#End Region

#Region "Properties"
    Public Property BroadcastMessageArray() As String()
        Get
            Return mstrBroadcastMessage
        End Get
        Set(ByVal Value As String())
            mstrBroadcastMessage = Value
        End Set
    End Property

    Public ReadOnly Property BroadcastMessageString() As String
        Get
            Try
                If mstrBroadcastMessage Is Nothing = False AndAlso mstrBroadcastMessage.Length > 0 Then
                    ' Always joins with "|", whatever character the column separator constant
                    ' holds.
                    Return String.Join("|", mstrBroadcastMessage)
                Else
                    Return ""
                End If
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    Public ReadOnly Property Key() As String
        Get
            Return mstrKey
        End Get
    End Property
#End Region

#Region "Constuctor"
    Public Sub New()
        ReDim mstrBroadcastMessage(SIZE_OF_BROADCAST_MESSAGE)
        mstrKey = ""
    End Sub

    Public Sub New(ByVal pstrBroadcastMessage As String)
        SetBroadcastMessage(pstrBroadcastMessage)
    End Sub

    Public Sub New(ByVal pstrBroadcastMessage As String())
        SetBroadcastMessage(pstrBroadcastMessage)
    End Sub

    Private Sub SetBroadcastMessage(ByVal pstrBroadcastMessage As String)
        If pstrBroadcastMessage Is Nothing = False Then
            SetBroadcastMessage(pstrBroadcastMessage.Split(CChar(Constants.StockConstants.COLUMNSEPARATOR)))
        Else
            ReDim mstrBroadcastMessage(SIZE_OF_BROADCAST_MESSAGE)
        End If
    End Sub

    Private Sub SetBroadcastMessage(ByVal pstrBroadcastMessage As String())
        If pstrBroadcastMessage Is Nothing = False Then
            ' The caller's array is stored as given. An array with fewer than 5 fields throws from
            ' the constructor when the key is built.
            mstrBroadcastMessage = pstrBroadcastMessage
            mstrKey = GetKey(mstrBroadcastMessage(BROADCAST_MSG.Token), mstrBroadcastMessage(BROADCAST_MSG.Market), mstrBroadcastMessage(BROADCAST_MSG.Exchange))
        Else
            ReDim mstrBroadcastMessage(SIZE_OF_BROADCAST_MESSAGE)
        End If
    End Sub
#End Region

#Region "Methods"
    Public Sub UpdateBroadcastMessage(ByVal pstrBroadcastMessage As String)
        UpdateBroadcastMessage(pstrBroadcastMessage.Split(CChar(Constants.StockConstants.COLUMNSEPARATOR)))
    End Sub

    Public Sub UpdateBroadcastMessage(ByVal pstrBroadcastMessage As String())
        If pstrBroadcastMessage Is Nothing = False AndAlso pstrBroadcastMessage.Length > 0 Then
            ' Starts at 1 so the stored MessageIdentifier is kept, and trims each value before
            ' storing it.
            For lintLoop As Integer = 1 To pstrBroadcastMessage.Length - 1
                UpdateBroadcastMessageValue(lintLoop, pstrBroadcastMessage(lintLoop).Trim.ToString)
            Next
        End If
    End Sub

    Public Sub UpdateBroadcastMessageValue(ByVal pintPosition As Integer, ByVal pstrValue As String)
        ' Blank values are ignored, so a partial update keeps the old fields. Positions past the
        ' stored array are dropped; for example, with 37 stored slots, incoming indices 37 and
        ' above are discarded.
        If pstrValue Is Nothing = False AndAlso pstrValue.Trim.Length > 0 Then
            If mstrBroadcastMessage Is Nothing = False AndAlso mstrBroadcastMessage.Length > 0 Then
                If pintPosition < mstrBroadcastMessage.Length Then
                    mstrBroadcastMessage(pintPosition) = pstrValue
                End If
            End If
        End If
    End Sub

#End Region

#Region "Shared Functions"
    Public Shared Function GetKey(ByVal pstrBroadcastMsg As String) As String
        Dim lstrBroadcastMsgArray() As String
        Try
            lstrBroadcastMsgArray = pstrBroadcastMsg.Split(CChar(Constants.StockConstants.COLUMNSEPARATOR))
            Return GetKey(lstrBroadcastMsgArray(BROADCAST_MSG.Token), lstrBroadcastMsgArray(BROADCAST_MSG.Market), lstrBroadcastMsgArray(BROADCAST_MSG.Exchange))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function GetKey(ByVal pstrBroadcastMsg As String()) As String
        Try
            Return GetKey(pstrBroadcastMsg(BROADCAST_MSG.Token), pstrBroadcastMsg(BROADCAST_MSG.Market), pstrBroadcastMsg(BROADCAST_MSG.Exchange))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For example, token "T", market "M" and exchange "E" give "||M||T||E".
    ''' </summary>
    Public Shared Function GetKey(ByVal pstrToken As String, ByVal pstrMarket As String, ByVal pstrExchange As String) As String
        Try
            Return "||" & pstrMarket & "||" & pstrToken & "||" & pstrExchange
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splitting "||M||T||E" on "|" gives "", "", "M", "", "T", "", "E", so index 2 holds the
    ''' market. A blank key leaves the result as Nothing.
    ''' </summary>
    Public Shared Function GetMarket(ByVal pstrKey As String) As String
        If pstrKey.Trim.Length > 0 Then
            Dim lstrKey() As String = pstrKey.Split("|"c)
            GetMarket = lstrKey(2).Trim.ToString
        End If
    End Function

    Public Shared Function GetToken(ByVal pstrKey As String) As String
        If pstrKey.Trim.Length > 0 Then
            Dim lstrKey() As String = pstrKey.Split("|"c)
            ' Index 4 of the same split holds the token. A blank key returns Nothing here as well.
            GetToken = lstrKey(4).Trim.ToString
        End If
    End Function
#End Region

End Class
