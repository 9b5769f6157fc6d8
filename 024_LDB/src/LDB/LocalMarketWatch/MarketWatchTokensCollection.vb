' Holds MarketWatchToken objects and finds, tests, adds and removes them by walking the list in
' order, so the first match always wins. Lookups and Contains overloads differ only in which
' fields must all be equal: Id alone, leg with row, leg with Id, or leg, token and row, or leg,
' token, exchange and segment. Add does no duplicate check, so the first-match rule decides which
' copy a lookup or Remove finds.
Option Strict Off
Option Explicit On

Namespace LDB.LocalMarketWatch
Public Class MarketWatchTokensCollection
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' Friend indexer by Id. It returns the first token with that Id, or Nothing when the list is
    ''' empty or no token matches.
    ''' </summary>
    Default Friend ReadOnly Property MarketWatchToken(ByVal pintId As Integer) As MarketWatchToken
        Get
            If Me.List.Count > 0 Then
                Dim objToken As MarketWatchToken

                For iCtr As Integer = 0 To Me.List.Count - 1
                    ' CType throws InvalidCastException if the list holds an item that is not a
                    ' MarketWatchToken.
                    objToken = CType(Me.List(iCtr), MarketWatchToken)
                    If pintId = objToken.Id Then
                        Return objToken
                    End If
                Next
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Public indexer that needs leg, token and row number all to match. For example, (1, 500, 3)
    ''' skips a token with leg 1, token 500 and row 4.
    ''' </summary>
    Default Public ReadOnly Property MarketWatchToken(ByVal pintLegId As Integer, ByVal pintToken As Integer, ByVal pintRowNo As Integer) As MarketWatchToken
        Get
            If Me.List.Count > 0 Then
                Dim objToken As MarketWatchToken

                For iCtr As Integer = 0 To Me.List.Count - 1
                    objToken = CType(Me.List(iCtr), MarketWatchToken)
                    If pintLegId = objToken.LegId AndAlso pintToken = objToken.Token AndAlso pintRowNo = objToken.RowNumber Then
                        Return objToken
                    End If
                Next
            End If
            Return Nothing
        End Get
    End Property

    Public Function Contains(ByVal pobjToken As MarketWatchToken) As Boolean
        ' Matches through the list's own Contains, which compares with the object's Equals rather
        ' than by any key field.
        Return Me.List.Contains(pobjToken)
    End Function

    Public Function Contains(ByVal pintId As Integer) As Boolean
        If Me.List.Count > 0 Then
            Dim objToken As MarketWatchToken

            For iCtr As Integer = 0 To Me.List.Count - 1
                objToken = CType(Me.List(iCtr), MarketWatchToken)
                If pintId = objToken.Id Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Token is not checked here, so any token with the same leg and row number counts as a match.
    ''' </summary>
    Public Function Contains(ByVal pintLegId As Integer, ByVal pintRowNumber As Integer) As Boolean
        If Me.List.Count > 0 Then
            Dim objToken As MarketWatchToken

            For iCtr As Integer = 0 To Me.List.Count - 1
                objToken = CType(Me.List(iCtr), MarketWatchToken)
                If pintLegId = objToken.LegId AndAlso pintRowNumber = objToken.RowNumber Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    Public Function Contains(ByVal pintLegId As Integer, ByVal plngMarketWatchToken As Long) As Boolean
        If Me.List.Count > 0 Then
            Dim objToken As MarketWatchToken

            For iCtr As Integer = 0 To Me.List.Count - 1
                objToken = CType(Me.List(iCtr), MarketWatchToken)
                ' The Long argument is compared with Id here, whereas the four-argument overload
                ' compares it with Token.
                If pintLegId = objToken.LegId AndAlso plngMarketWatchToken = objToken.Id Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    Public Function Contains(ByVal pintLegId As Integer, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal plngMarketWatchToken As Long) As Boolean
        If Me.List.Count > 0 Then
            Dim objToken As MarketWatchToken
            For iCtr As Integer = 0 To Me.List.Count - 1
                objToken = CType(Me.List(iCtr), MarketWatchToken)
                ' The market id argument is compared with the token's SegmentId.
                If pintLegId = objToken.LegId AndAlso plngMarketWatchToken = objToken.Token AndAlso pintExchangeId = objToken.ExchangeId AndAlso pintMarketId = objToken.SegmentId Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    Public Function Add(ByVal pobjMarketWatchToken As MarketWatchToken) As Boolean
        ' List.Add returns the new item's index, so this gives True whenever the add does not
        ' throw.
        Return Me.List.Add(pobjMarketWatchToken) >= 0
    End Function

    Public Sub Add(ByVal pobjMaketWatchTokenColl As MarketWatchTokensCollection)
        If pobjMaketWatchTokenColl IsNot Nothing AndAlso pobjMaketWatchTokenColl.Count > 0 Then
            For iCtr As Integer = 0 To pobjMaketWatchTokenColl.Count - 1
                ' Appends the other collection's items in their order, sharing the same objects.
                ' Nothing or an empty collection adds nothing.
                Me.List.Add(pobjMaketWatchTokenColl.InnerList(iCtr))
            Next
        End If
    End Sub

    Public Sub Remove(ByVal pobjMarketWatchToken As MarketWatchToken)
        Me.List.Remove(pobjMarketWatchToken)
    End Sub

    Public Sub Remove(ByVal pintId As Integer)
        If Me.List.Count > 0 Then
            Dim objToken As MarketWatchToken
            For iCtr As Integer = 0 To Me.List.Count - 1
                objToken = CType(Me.List(iCtr), MarketWatchToken)
                If pintId = objToken.Id Then
                    ' Exit For matters here. Removing shifts later items down while the loop bound
                    ' stays fixed, so going on would skip an item and then index past the end.
                    Me.List.Remove(objToken)
                    Exit For
                End If
            Next
        End If
    End Sub
End Class
End Namespace
