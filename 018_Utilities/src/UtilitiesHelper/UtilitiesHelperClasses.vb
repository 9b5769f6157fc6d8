' Caches exchange and market reference data in memory: expiry dates held both by their Int64 form
' and by their text form, and symbol lists per exchange and market. Expiry data sits in two outer
' Hashtables keyed by the text "exchangeId|marketId". Each entry is an inner Hashtable that also
' stores the full list under the key "ALL". Those inner tables are created only by
' AddLongExpiryList and AddStringExpiryList, so one of these must run for a key before Add or
' AddExpiryList, which only fill tables that already exist. Symbol lists are kept per exchange id,
' then per market id.
Option Strict On
Option Explicit On 

Imports System
Imports SQLite.NET
Imports Constants.ConstantsEnumsStructures.ConstantsEnumsStructures
Imports Constants.ConstantsDataTypes.EnumsForDataDictionary

Namespace UtilitiesHelper
''' <summary>
''' One expiry date in both forms; the same instance goes into the long-keyed and the string-keyed
''' inner tables, so either lookup reaches it.
''' </summary>
<Serializable()> Friend Class MyExpiryDatesSQL

    Public LongExpiryDate As Int64
    Public StringExpiryDate As String

End Class

<Serializable()> Friend Class MyExpiryDatesSQLHash

    ''' <summary>
    ''' Inner table maps each boxed Int64 date to its MyExpiryDatesSQL, plus the String key "ALL" to
    ''' the String() list; a String key never equals an Int64 key, so the two kinds of entry don't
    ''' collide.
    ''' </summary>
    Private mobjLongExpiryDates As Hashtable = New Hashtable
    ''' <summary>
    ''' Inner keys are the trimmed, upper-cased text dates, so lookups ignore case and surrounding
    ''' spaces; "ALL" holds the whole list here too.
    ''' </summary>
    Private mobjStringExpiryDates As Hashtable = New Hashtable

    ''' <summary>
    ''' Adds one date to an existing pair of inner tables; nothing happens when the long table for
    ''' the key is absent or already holds that Int64 date, so the first entry for a date wins.
    ''' </summary>
    Public Sub Add(ByVal pobjMyExpiryDatesSQL As MyExpiryDatesSQL, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")

        Dim lobjMyLongExpiryDatesSQL As Hashtable
        Dim lobjMyStringExpiryDatesSQL As Hashtable

        ' The ids are joined with "|", e.g. exchange "7" with the default market gives the key
        ' "7|-1".
        lobjMyLongExpiryDatesSQL = CType(Me.mobjLongExpiryDates.Item(pstrExchangeId + "|" + pstrMarketId), Hashtable)
        If Not (lobjMyLongExpiryDatesSQL Is Nothing) Then
            If Not lobjMyLongExpiryDatesSQL.Contains(pobjMyExpiryDatesSQL.LongExpiryDate) Then
                lobjMyLongExpiryDatesSQL.Add(pobjMyExpiryDatesSQL.LongExpiryDate, pobjMyExpiryDatesSQL)

                lobjMyStringExpiryDatesSQL = CType(Me.mobjStringExpiryDates.Item(pstrExchangeId + "|" + pstrMarketId), Hashtable)
                lobjMyStringExpiryDatesSQL.Add(pobjMyExpiryDatesSQL.StringExpiryDate.Trim.ToUpper, pobjMyExpiryDatesSQL)
            End If
        End If


    End Sub

    Public Sub AddLongExpiryList(ByVal pstrExpiryDatesList() As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")

        Dim lobjMyLongExpiryDatesSQL As Hashtable

        lobjMyLongExpiryDatesSQL = CType(Me.mobjLongExpiryDates.Item(pstrExchangeId + "|" + pstrMarketId), Hashtable)
        ' A fresh inner table is made when none exists for the key; otherwise only the "ALL" list
        ' is replaced and the per-date entries already stored are kept.
        If (lobjMyLongExpiryDatesSQL Is Nothing) OrElse (lobjMyLongExpiryDatesSQL.Contains("ALL") = False) Then
            lobjMyLongExpiryDatesSQL = New Hashtable
            mobjLongExpiryDates.Add(pstrExchangeId + "|" + pstrMarketId, lobjMyLongExpiryDatesSQL)
            lobjMyLongExpiryDatesSQL.Add("ALL", pstrExpiryDatesList)
        Else
            lobjMyLongExpiryDatesSQL.Item("ALL") = pstrExpiryDatesList
        End If


    End Sub

    Public Sub AddStringExpiryList(ByVal pstrExpiryDatesList() As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")

        Dim lobjMyStringExpiryDatesSQL As Hashtable

        lobjMyStringExpiryDatesSQL = CType(Me.mobjStringExpiryDates.Item(pstrExchangeId + "|" + pstrMarketId), Hashtable)
        ' Mirrors AddLongExpiryList for the string-keyed table; the two lists are stored
        ' independently, and nothing checks that they match in length or order.
        If (lobjMyStringExpiryDatesSQL Is Nothing) OrElse (lobjMyStringExpiryDatesSQL.Contains("ALL") = False) Then
            lobjMyStringExpiryDatesSQL = New Hashtable
            mobjStringExpiryDates.Add(pstrExchangeId + "|" + pstrMarketId, lobjMyStringExpiryDatesSQL)
            lobjMyStringExpiryDatesSQL.Add("ALL", pstrExpiryDatesList)
        Else
            lobjMyStringExpiryDatesSQL.Item("ALL") = pstrExpiryDatesList
        End If


    End Sub

    ''' <summary>
    ''' Pairs the lists by index, so entry i of each forms one MyExpiryDatesSQL; the string list
    ''' must be at least as long as the long list, and each long entry must be numeric text, since
    ''' CType parses it (for example "123" becomes 123).
    ''' </summary>
    Public Sub AddExpiryList(ByVal pstrLongExpiryDatesList() As String, ByVal pstrStringExpiryDatesList() As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")


        Dim lobjMyLongExpiryDatesSQL As Hashtable
        Dim lobjMyStringExpiryDatesSQL As Hashtable

        Dim lintCount As Int32
        Dim lintIndex As Int32
        Dim lstructNewExpiryDate As MyExpiryDatesSQL

        If (pstrLongExpiryDatesList Is Nothing) OrElse (pstrStringExpiryDatesList Is Nothing) Then Exit Sub

        lobjMyLongExpiryDatesSQL = CType(Me.mobjLongExpiryDates.Item(pstrExchangeId + "|" + pstrMarketId), Hashtable)
        lobjMyStringExpiryDatesSQL = CType(Me.mobjStringExpiryDates.Item(pstrExchangeId + "|" + pstrMarketId), Hashtable)

        lintCount = pstrLongExpiryDatesList.Length

        For lintIndex = 0 To lintCount - 1
            lstructNewExpiryDate = New MyExpiryDatesSQL()
            lstructNewExpiryDate.StringExpiryDate = pstrStringExpiryDatesList(lintIndex)
            lstructNewExpiryDate.LongExpiryDate = CType(pstrLongExpiryDatesList(lintIndex), Int64)
            ' Each table is filled only if it already exists for the key; a missing one is
            ' skipped, not created.
            If lobjMyLongExpiryDatesSQL IsNot Nothing Then
                If (lobjMyLongExpiryDatesSQL.Contains(lstructNewExpiryDate.LongExpiryDate) = False) Then
                    lobjMyLongExpiryDatesSQL.Add(lstructNewExpiryDate.LongExpiryDate, lstructNewExpiryDate)
                End If
            End If
            'to ADD only once
            If lobjMyStringExpiryDatesSQL IsNot Nothing Then
                ' Duplicates after trim and upper-case are skipped, so " ab " and "AB" count as
                ' one date and the first stays; a text date that normalises to "ALL" is seen as
                ' present and left out.
                If (lobjMyStringExpiryDatesSQL.Contains(lstructNewExpiryDate.StringExpiryDate.Trim.ToUpper) = False) Then
                    lobjMyStringExpiryDatesSQL.Add(lstructNewExpiryDate.StringExpiryDate.Trim.ToUpper, lstructNewExpiryDate)
                End If
            End If
        Next


    End Sub
    ''' <summary>
    ''' Returns the text form of an Int64 date, or "" when the key or the date is unknown; the Int64
    ''' argument boxes to the same type as the stored keys, so Hashtable equality finds it.
    ''' </summary>
    Public Function GetStringExpiryDate(ByVal plngLongExpiryDate As Int64, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1") As String

        Dim lobjMyLongExpiryDatesSQL As Hashtable
        Dim lobjMyExpiryDatesSQL As MyExpiryDatesSQL

        lobjMyLongExpiryDatesSQL = CType(Me.mobjLongExpiryDates.Item(pstrExchangeId + "|" + pstrMarketId), Hashtable)
        If Not lobjMyLongExpiryDatesSQL Is Nothing Then
            lobjMyExpiryDatesSQL = CType(lobjMyLongExpiryDatesSQL.Item(plngLongExpiryDate), MyExpiryDatesSQL)
            If Not lobjMyExpiryDatesSQL Is Nothing Then
                Return lobjMyExpiryDatesSQL.StringExpiryDate
            End If
        End If

        Return ""

    End Function
    ''' <summary>
    ''' Returns the Int64 date as text, or "-1" when not found; the argument is trimmed and
    ''' upper-cased like the stored keys, so " ab " finds an entry stored from "AB", and it must not
    ''' be Nothing because Trim is called on it.
    ''' </summary>
    Public Function GetLongExpiryDate(ByVal pstrStringExpiryDate As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1") As String

        Dim lobjMyStringExpiryDatesSQL As Hashtable
        Dim lobjMyExpiryDatesSQL As MyExpiryDatesSQL

        lobjMyStringExpiryDatesSQL = CType(Me.mobjStringExpiryDates.Item(pstrExchangeId + "|" + pstrMarketId), Hashtable)
        If Not lobjMyStringExpiryDatesSQL Is Nothing Then
            lobjMyExpiryDatesSQL = CType(lobjMyStringExpiryDatesSQL.Item(pstrStringExpiryDate.Trim.ToUpper), MyExpiryDatesSQL)
            If Not lobjMyExpiryDatesSQL Is Nothing Then
                Return CType(lobjMyExpiryDatesSQL.LongExpiryDate, String)
            End If
        End If

        Return "-1"

    End Function


    ''' <summary>
    ''' Integer ids become the same key text, e.g. 7 with the default -1 gives "7|-1", so lists
    ''' stored under string ids are found only when those ids were that exact decimal text; returns
    ''' Nothing when no table exists for the key.
    ''' </summary>
    Public Function GetStringExpiryDates(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()

        Dim lobjMyStringExpiryDatesSQL As Hashtable

        Dim lstrExpiryDates() As String = Nothing
        lobjMyStringExpiryDatesSQL = CType(Me.mobjStringExpiryDates(CType(pintExchangeId, String) & "|" & CType(pintMarketId, String)), Hashtable)
        If Not lobjMyStringExpiryDatesSQL Is Nothing Then
            lstrExpiryDates = CType(lobjMyStringExpiryDatesSQL.Item("ALL"), String())
        End If

        Return lstrExpiryDates

    End Function

    ''' <summary>
    ''' Same as GetStringExpiryDates but reads the "ALL" list from the long-keyed table.
    ''' </summary>
    Public Function GetLongExpiryDates(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()

        Dim lobjMyLongExpiryDatesSQL As Hashtable

        Dim lstrExpiryDates() As String = Nothing
        lobjMyLongExpiryDatesSQL = CType(Me.mobjLongExpiryDates(CType(pintExchangeId, String) & "|" & CType(pintMarketId, String)), Hashtable)
        If Not lobjMyLongExpiryDatesSQL Is Nothing Then
            lstrExpiryDates = CType(lobjMyLongExpiryDatesSQL.Item("ALL"), String())
        End If

        Return lstrExpiryDates

    End Function

End Class

''' <summary>
''' Two-level Hashtable: exchange id maps to a table of market id to String() symbols.
''' </summary>
<Serializable()> Friend Class MySymbolsSQL

    Private mobjSymbols As Hashtable = New Hashtable

    ''' <summary>
    ''' Creates the exchange's table on first use, then sets the market's array, replacing any
    ''' earlier one; the array itself is stored, not a copy of its elements.
    ''' </summary>
    Public Sub Add(ByVal pstrSymbols() As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)

        Dim lobjMySymbolsSQL As Hashtable
        Dim lstrSymbols() As String

        lobjMySymbolsSQL = CType(Me.mobjSymbols(pintExchangeId), Hashtable)
        If (lobjMySymbolsSQL Is Nothing) Then
            lobjMySymbolsSQL = New Hashtable
            Me.mobjSymbols.Add(pintExchangeId, lobjMySymbolsSQL)
        End If


        lstrSymbols = CType(lobjMySymbolsSQL(pintMarketId), String())
        If (lstrSymbols Is Nothing) Then
            lobjMySymbolsSQL.Add(pintMarketId, pstrSymbols)
        Else
            lobjMySymbolsSQL.Item(pintMarketId) = pstrSymbols
        End If

    End Sub

    ''' <summary>
    ''' A positive market id reads that market directly; zero or a negative id, the default -1
    ''' included, returns the array only when the exchange has exactly one market, and otherwise
    ''' returns Nothing, as it also does for an unknown exchange.
    ''' </summary>
    Public Function GetSymbols(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()

        Dim lobjMySymbolsSQL As Hashtable
        Dim lstrSymbols() As String = Nothing
        Dim lintMarket As Integer

        lobjMySymbolsSQL = CType(Me.mobjSymbols(pintExchangeId), Hashtable)
        If Not (lobjMySymbolsSQL Is Nothing) Then
            If (pintMarketId > 0) Then
                lstrSymbols = CType(lobjMySymbolsSQL.Item(pintMarketId), String())
            Else
                If lobjMySymbolsSQL.Count = 1 Then
                    ' With a single key this loop runs once, so it just picks out that one
                    ' market's array.
                    For Each lintMarket In lobjMySymbolsSQL.Keys
                        lstrSymbols = CType(lobjMySymbolsSQL.Item(lintMarket), String())
                    Next
                ElseIf lobjMySymbolsSQL.Count > 1 Then
                    Debug.WriteLine(" MySymbolsSQL.GetSymbols() : MarketId is Zero. Multiple Symbols exists for this Exchange : " & pintExchangeId)
                ElseIf lobjMySymbolsSQL.Count = 0 Then
                    Debug.WriteLine(" MySymbolsSQL.GetSymbols() : Zero Symbols for this Exchange : " & pintExchangeId)
                End If
            End If
        End If

        Return lstrSymbols
    End Function

End Class

''' <summary>
''' An exchange id and market id taken together; both stay 0 when either id is blank.
''' </summary>
<Serializable()> Friend Structure MyExMktKeySQL
    ''' <summary>
    ''' Being a structure, assigning it copies both ids, so changing a copy leaves the original as
    ''' it was.
    ''' </summary>
    Public ExchangeId As Int32
    Public MarketId As Int32
End Structure

End Namespace
