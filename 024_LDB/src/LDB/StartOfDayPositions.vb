Namespace LDB
''' <summary>
''' Start-of-day (carried forward) buy and sell quantities and amounts, kept in memory per user,
''' exchange, market and token as the net position replies and the VVNetPosition rows bring them
''' (their last four columns: SDBuyQuantity, SDBuyAmount, SDSellAmount, SDSellQuantity).
''' </summary>
Public Class StartOfDayPositions

    Public Structure SDvalues
        Public SDBuyQuantity As Long
        Public SDBuyAmount As Long
        Public SDSellQuantity As Long
        Public SDSellAmount As Long
    End Structure

    Private Shared mhstSDValues As New Hashtable

    Private Shared Function GetKey(ByVal pstrUserId As String, ByVal pstrExchange As String, ByVal pstrMarket As String, ByVal pstrToken As String) As String
        Return pstrUserId & "^" & pstrExchange & "^" & pstrMarket & "^" & pstrToken
    End Function

    ''' <summary>
    ''' A later call for the same key replaces the values stored before.
    ''' </summary>
    Public Shared Sub storeSDBSQtyNAmnt(ByVal pstrUserId As String, ByVal pstrExchange As String, ByVal pstrMarket As String, ByVal pstrToken As String, _
                                        ByVal plngBuyQuantity As Long, ByVal plngBuyAmount As Long, ByVal plngSellAmount As Long, ByVal plngSellQuantity As Long)
        Dim lobjValues As SDvalues
        lobjValues.SDBuyQuantity = plngBuyQuantity
        lobjValues.SDBuyAmount = plngBuyAmount
        lobjValues.SDSellAmount = plngSellAmount
        lobjValues.SDSellQuantity = plngSellQuantity
        SyncLock mhstSDValues
            mhstSDValues(GetKey(pstrUserId, pstrExchange, pstrMarket, pstrToken)) = lobjValues
        End SyncLock
    End Sub

    ''' <summary>
    ''' A token with nothing stored gives all four values 0.
    ''' </summary>
    Public Shared Function getSDBSQtyNAmnt(ByVal pstrUserId As String, ByVal pstrExchange As String, ByVal pstrMarket As String, ByVal pstrToken As String) As SDvalues
        Dim lstrKey As String = GetKey(pstrUserId, pstrExchange, pstrMarket, pstrToken)
        SyncLock mhstSDValues
            If mhstSDValues.ContainsKey(lstrKey) Then Return CType(mhstSDValues(lstrKey), SDvalues)
        End SyncLock
        Return New SDvalues
    End Function

End Class
End Namespace
