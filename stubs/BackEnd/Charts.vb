' Plain stand-in for the trading server: chart data (001 Chart.exe's DataForFinChart) and the
' foreign indices the 029 ReadIndices SOAP proxy asks for.
Imports System.Globalization
Imports System.Security
Imports Constants

Public Module Charts

    ''' <summary>One minute of a scrip's prices, as the ticker made them.</summary>
    Private Class Bar
        Public Id As Integer
        Public Time As Date
        Public Open As Double
        Public High As Double
        Public Low As Double
        Public Close As Double
        Public Volume As Long
    End Class

    Private mobjBars As New Dictionary(Of String, List(Of Bar))

    ''' <summary>
    ''' Called by the ticker (under Store.Lock) after each price move.
    ''' </summary>
    Public Sub Record(ByVal pobjScrip As Scrip)
        If Not mobjBars.ContainsKey(pobjScrip.Key) Then mobjBars(pobjScrip.Key) = New List(Of Bar)
        Dim lobjBars As List(Of Bar) = mobjBars(pobjScrip.Key)
        Dim ldteMinute As Date = pobjScrip.LastTime.Date.AddHours(pobjScrip.LastTime.Hour).AddMinutes(pobjScrip.LastTime.Minute)
        If lobjBars.Count = 0 OrElse lobjBars(lobjBars.Count - 1).Time <> ldteMinute Then
            lobjBars.Add(New Bar With {.Id = lobjBars.Count + 1, .Time = ldteMinute, .Open = pobjScrip.Ltp, .High = pobjScrip.Ltp, .Low = pobjScrip.Ltp})
        End If
        With lobjBars(lobjBars.Count - 1)
            .High = Math.Max(.High, pobjScrip.Ltp)
            .Low = Math.Min(.Low, pobjScrip.Ltp)
            .Close = pobjScrip.Ltp
            .Volume += pobjScrip.LastQuantity
        End With
    End Sub

    ''' <summary>
    ''' Fields Token, ChartType and MaxID (001 modStartUp.Parameters names). ChartType "I": Token is
    ''' one key (token^exchange^market) and the reply holds the minute bars with an id above MaxID.
    ''' ChartType "H": Token is "key|dd/MM/yyyy|dd/MM/yyyy...~key|..." (the days missing locally)
    ''' and the reply holds a day bar for each; the stand-in keeps no history, so a day's bar is
    ''' made from the scrip's close, the same for every call. Reply: "0~count~row~...~" with rows
    ''' id|key|time|open|high|low|close|volume|last price; the client skips the last record.
    ''' </summary>
    Public Function DataForFinChart(ByVal pobjRequest As ServletRequest) As String
        Dim lobjRows As New List(Of String)
        SyncLock Store.Lock
            If pobjRequest("ChartType").Trim.ToUpper = "I" Then
                Dim lstrKey As String = pobjRequest("Token").Trim
                Dim lobjScrip As Scrip = Market.FindScrip(lstrKey)
                If lobjScrip Is Nothing Then Return Servlets.Failure("Scrip " & lstrKey & " is not traded here")
                If mobjBars.ContainsKey(lobjScrip.Key) Then
                    For Each lobjBar As Bar In mobjBars(lobjScrip.Key).Where(Function(b) b.Id > Servlets.ToLong(pobjRequest("MaxID")))
                        lobjRows.Add(BarRow(lobjBar.Id, lstrKey, lobjBar.Time, lobjBar.Open, lobjBar.High, lobjBar.Low, lobjBar.Close, lobjBar.Volume, lobjBar.Close))
                    Next
                End If
            Else
                For Each lstrEntry As String In pobjRequest("Token").Split("~"c).Where(Function(e) e.Trim <> "")
                    Dim lstrParts() As String = lstrEntry.Split("|"c)
                    Dim lobjScrip As Scrip = Market.FindScrip(lstrParts(0).Trim)
                    If lobjScrip Is Nothing Then Continue For
                    For Each lstrDay As String In lstrParts.Skip(1)
                        Dim ldteDay As Date
                        If Not Date.TryParseExact(lstrDay.Trim, "dd/MM/yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, ldteDay) Then Continue For
                        Dim lobjRandom As New Random(lobjScrip.Key.GetHashCode Xor ldteDay.GetHashCode)
                        Dim ldblOpen As Double = lobjScrip.RoundToTick(lobjScrip.Close * (1 + (lobjRandom.NextDouble - 0.5) / 10))
                        Dim ldblClose As Double = lobjScrip.RoundToTick(ldblOpen * (1 + (lobjRandom.NextDouble - 0.5) / 20))
                        Dim ldblHigh As Double = Math.Max(ldblOpen, ldblClose) + lobjScrip.Tick * lobjRandom.Next(0, 20)
                        Dim ldblLow As Double = Math.Max(lobjScrip.Tick, Math.Min(ldblOpen, ldblClose) - lobjScrip.Tick * lobjRandom.Next(0, 20))
                        lobjRows.Add(BarRow(0, lstrParts(0).Trim, ldteDay, ldblOpen, ldblHigh, ldblLow, ldblClose, lobjScrip.Lot * lobjRandom.Next(100, 10000), ldblClose))
                    Next
                Next
            End If
        End SyncLock
        Return General.SUCCESS_FLAG & "~" & lobjRows.Count & String.Concat(lobjRows.Select(Function(r) "~" & r)) & "~"
    End Function

    Private Function BarRow(ByVal pintId As Integer, ByVal pstrKey As String, ByVal pdteTime As Date, ByVal pdblOpen As Double, ByVal pdblHigh As Double, ByVal pdblLow As Double, ByVal pdblClose As Double, ByVal plngVolume As Long, ByVal pdblLast As Double) As String
        Return String.Join("|", pintId, pstrKey, pdteTime.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture), Servlets.Number(pdblOpen, 4), Servlets.Number(pdblHigh, 4), _
            Servlets.Number(pdblLow, 4), Servlets.Number(pdblClose, 4), plngVolume, Servlets.Number(pdblLast, 4))
    End Function

    ''' <summary>
    ''' The ReadIndices SOAP call (notes/readindices.md): SOAPAction or body element ReadAsianIndices
    ''' or ReadUSIndices; the result is "name|value|change~..." typed xsd:string.
    ''' </summary>
    Public Function ForeignIndices(ByVal pobjRequest As ServletRequest) As String
        Const NAMESPACE_URI As String = "http://www.indexfeed.example/"
        Dim lblnAsian As Boolean = (pobjRequest.SoapAction & pobjRequest.Body).Contains("ReadAsianIndices")
        Dim lstrOperation As String = If(lblnAsian, "ReadAsianIndices", "ReadUSIndices")
        Dim lstrText As String
        SyncLock Store.Lock
            lstrText = String.Concat(If(lblnAsian, Market.AsianIndices, Market.USIndices).Select(Function(n) n & "|" & Servlets.Number(Market.Indices(n)(0)) & "|" & Servlets.Number(Market.Indices(n)(0) - Market.Indices(n)(1)) & "~"))
        End SyncLock
        pobjRequest.ContentType = "text/xml; charset=utf-8"
        Return "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""><soap:Body>" & _
            "<" & lstrOperation & "Response xmlns=""" & NAMESPACE_URI & """><" & lstrOperation & "Result xsi:type=""xsd:string"">" & SecurityElement.Escape(lstrText) & "</" & lstrOperation & "Result></" & lstrOperation & "Response></soap:Body></soap:Envelope>"
    End Function

End Module
