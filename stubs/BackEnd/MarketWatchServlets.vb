' Plain stand-in for the trading server: the market watches each user keeps, in the layout that 027
' MultiLegMW.MarketWatchHelper parses (the same one 005 frmMultiLegMW.GetDataFromLocalDB builds
' for local watches), and the servlets that change them.
Imports Constants
Imports Constant

''' <summary>
''' Holds each user's market watches in the shared Store and answers requests to list, create, edit,
''' reorder, fill, empty and delete them, each reply being "~"-separated records of "|"-separated
''' fields headed by a success flag, or a Servlets.Failure message. The module constructor fills the
''' field table once, and that table supplies captions, quote positions, alignment and default
''' columns wherever a column is written or checked. Request handlers find a watch by trimmed id
''' through FindWatch, which matches only watches whose owner the caller Sees, and most of them work
''' under Store.Lock. List and Save both reply through WatchReply, which chains the watch record,
''' the column block, and then the quote and row blocks from RowsReply. CreateMarketWatch gives
''' every leg the default columns when it is given no columns.
''' </summary>
Public Module MarketWatchServlets

    ''' <summary>
    ''' A column the server can show: its field id, caption, place in the quote (61) line, grid data
    ''' type and alignment, and whether a new watch shows it.
    ''' </summary>
    Private Class FieldDefinition
        Public Id As Integer
        Public Name As String
        Public Position As Integer
        Public DataType As GridConstants.DataType
        Public IsDefault As Boolean

        Public ReadOnly Property Alignment() As GridConstants.TextAlignment
            Get
                Return If(DataType = GridConstants.DataType.STRING, GridConstants.TextAlignment.LEFT, GridConstants.TextAlignment.RIGHT)
            End Get
        End Property
    End Class

    Private mobjFields As New List(Of FieldDefinition)
    Private Const ROW_STATE As String = "1"

    Sub New()
        AddField(1, "Symbol", 37, GridConstants.DataType.STRING, True)
        AddField(2, "Series", 38, GridConstants.DataType.STRING, True)
        AddField(3, "Expiry", 53, GridConstants.DataType.STRING, True)
        AddField(4, "Exchange", 48, GridConstants.DataType.STRING, False)
        AddField(5, "Buy Qty", 15, GridConstants.DataType.INTEGER, True)
        AddField(6, "Buy Price", 16, GridConstants.DataType.DOUBLE, True)
        AddField(7, "Sell Price", 19, GridConstants.DataType.DOUBLE, True)
        AddField(8, "Sell Qty", 18, GridConstants.DataType.INTEGER, True)
        AddField(9, "LTP", 8, GridConstants.DataType.DOUBLE, True)
        AddField(10, "Change", 10, GridConstants.DataType.DOUBLE, True)
        AddField(11, "Change %", 11, GridConstants.DataType.DOUBLE, False)
        AddField(12, "Volume", 7, GridConstants.DataType.INTEGER, True)
        AddField(13, "Open", 22, GridConstants.DataType.DOUBLE, False)
        AddField(14, "High", 23, GridConstants.DataType.DOUBLE, False)
        AddField(15, "Low", 24, GridConstants.DataType.DOUBLE, False)
        AddField(16, "Close", 21, GridConstants.DataType.DOUBLE, False)
        AddField(17, "LTQ", 12, GridConstants.DataType.INTEGER, False)
        AddField(18, "LTT", 13, GridConstants.DataType.STRING, False)
        AddField(19, "ATP", 14, GridConstants.DataType.DOUBLE, False)
        AddField(20, "Market", 49, GridConstants.DataType.STRING, False)
    End Sub

    Private Sub AddField(ByVal pintId As Integer, ByVal pstrName As String, ByVal pintPosition As Integer, ByVal pintType As GridConstants.DataType, ByVal pblnDefault As Boolean)
        mobjFields.Add(New FieldDefinition With {.Id = pintId, .Name = pstrName, .Position = pintPosition, .DataType = pintType, .IsDefault = pblnDefault})
    End Sub

    ''' <summary>
    ''' A new watch; with no columns given it shows the default fields on every leg.
    ''' </summary>
    Public Function CreateMarketWatch(ByVal pobjUser As User, ByVal pstrName As String, ByVal pintLegs As Integer, ByVal pstrField4 As String, ByVal pobjColumns As List(Of MarketWatchColumn)) As MarketWatch
        Dim lobjWatch As New MarketWatch With {.Id = CInt(Store.NextId), .User = pobjUser, .Name = pstrName, .Legs = Math.Max(1, pintLegs), .Field4 = pstrField4}
        If pobjColumns Is Nothing Then
            For lintLeg As Integer = 0 To lobjWatch.Legs - 1
                For Each lobjField As FieldDefinition In mobjFields.Where(Function(f) f.IsDefault)
                    lobjWatch.Columns.Add(New MarketWatchColumn With {.Id = CInt(Store.NextId), .FieldId = lobjField.Id, .LegId = lintLeg, .Width = 80})
                Next
            Next
        Else
            lobjWatch.Columns = pobjColumns
        End If
        SyncLock Store.Lock
            Store.MarketWatches.Add(lobjWatch)
        End SyncLock
        Return lobjWatch
    End Function

    Private Function FindWatch(ByVal pobjRequest As ServletRequest, ByVal pstrId As String) As MarketWatch
        Return Store.MarketWatches.FirstOrDefault(Function(w) CStr(w.Id) = pstrId.Trim AndAlso Store.Sees(pobjRequest.User, w.User))
    End Function

    ''' <summary>
    ''' The whole watch: "0||19", the watch record (MarketWatchHelper.FIELDS order), the column
    ''' block, the quote block and the row block.
    ''' </summary>
    Public Function List(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjWatch As MarketWatch = FindWatch(pobjRequest, pobjRequest(MarketwatchConstants.PARAMMARKETWATCHID))
            If lobjWatch Is Nothing Then Return Servlets.Failure("Market watch " & pobjRequest(MarketwatchConstants.PARAMMARKETWATCHID) & " does not exist")
            Return WatchReply(lobjWatch)
        End SyncLock
    End Function

    Private Function WatchReply(ByVal pobjWatch As MarketWatch) As String
        Dim lobjRecords As New List(Of String)
        lobjRecords.Add(General.SUCCESS_FLAG & "||19")
        lobjRecords.Add(WatchRecord(pobjWatch))
        lobjRecords.Add(General.SUCCESS_FLAG & "||" & pobjWatch.Columns.Count & "|14")
        For lintIndex As Integer = 0 To pobjWatch.Columns.Count - 1
            lobjRecords.Add(ColumnRecord(pobjWatch.Columns(lintIndex), lintIndex))
        Next
        lobjRecords.Add(RowsReply(pobjWatch.Tokens, pobjWatch.Legs))
        Return String.Join("~", lobjRecords)
    End Function

    ''' <summary>
    ''' Id|USID|Name|SegmentId|Format|CreatedBy|CreatedAt|LastUpdatedBy|LastUpdatedAt|FIELD1|FIELD2|
    ''' FIELD3|FIELD4|ROWSTATE|Type|Admin|NoOfLegs|SortType|SortFrequency, FIELD4 holding the legs
    ''' as name^exchange^market joined by commas.
    ''' </summary>
    Private Function WatchRecord(ByVal pobjWatch As MarketWatch) As String
        With pobjWatch
            Return String.Join("|", .Id, .User.Id, Servlets.Clean(.Name), .SegmentId, .Format, .User.Id, "", .User.Id, "", "", "", "", Servlets.Clean(.Field4), _
                ROW_STATE, "1", General.YESNO_N, .Legs, .SortType, .SortFrequency)
        End With
    End Function

    ''' <summary>
    ''' Id|FieldId|LegId|Position|DisplayName|Formula|Width|Alignment|0|DataType|PositionInQuote|
    ''' SortOrder|SortSequence|RowState, as frmMultiLegMW.GetColumnInfo writes it. A formula column
    ''' has field id 0, its formula's name and text, and no place in the quote: 027 evaluates it.
    ''' </summary>
    Private Function ColumnRecord(ByVal pobjColumn As MarketWatchColumn, ByVal pintPosition As Integer) As String
        If pobjColumn.Formula IsNot Nothing Then
            Return String.Join("|", pobjColumn.Id, "0", "0", pintPosition, Servlets.Clean(pobjColumn.Formula.Name), Servlets.Clean(pobjColumn.Formula.Text), pobjColumn.Width, _
                "2", "0", CInt(GridConstants.DataType.DOUBLE), "", pobjColumn.SortOrder, pobjColumn.SortSequence, ROW_STATE)
        End If
        Dim lobjField As FieldDefinition = mobjFields.First(Function(f) f.Id = pobjColumn.FieldId)
        Return String.Join("|", pobjColumn.Id, lobjField.Id, pobjColumn.LegId, pintPosition, lobjField.Name, "", pobjColumn.Width, _
            If(lobjField.Alignment = GridConstants.TextAlignment.RIGHT, 2, 0), "0", CInt(lobjField.DataType), lobjField.Position, pobjColumn.SortOrder, pobjColumn.SortSequence, ROW_STATE)
    End Function

    ''' <summary>
    ''' The quote block ("0||quotes|58" and one quote line per key) then the row block
    ''' ("0||rows|5*legs" and per row, per leg, "Id|Exchange|Market|Token|RowState|").
    ''' </summary>
    Private Function RowsReply(ByVal pobjTokens As IEnumerable(Of MarketWatchToken), ByVal pintLegs As Integer) As String
        Dim lobjKeys As List(Of MarketWatchToken) = pobjTokens.GroupBy(Function(t) t.Key).Select(Function(g) g.First).ToList
        Dim lobjRows = pobjTokens.GroupBy(Function(t) t.RowNo).OrderBy(Function(g) g.Key).ToList
        Dim lobjRecords As New List(Of String)
        lobjRecords.Add(General.SUCCESS_FLAG & "||" & lobjKeys.Count & "|58")
        For Each lobjToken As MarketWatchToken In lobjKeys
            lobjRecords.Add(String.Join("|", QuoteOf(lobjToken)))
        Next
        lobjRecords.Add(General.SUCCESS_FLAG & "||" & lobjRows.Count & "|" & 5 * pintLegs)
        For Each lobjRow In lobjRows
            lobjRecords.Add(String.Concat(lobjRow.OrderBy(Function(t) t.LegId).Select(Function(t) String.Join("|", t.Id, t.Exchange, t.Market, t.Token, ROW_STATE) & "|")))
        Next
        Return String.Join("~", lobjRecords)
    End Function

    ''' <summary>
    ''' A blank row (negative token, exchange and market -1) gets a quote with only its key.
    ''' </summary>
    Private Function QuoteOf(ByVal pobjToken As MarketWatchToken) As String()
        Dim lobjScrip As Scrip = Market.FindScrip(pobjToken.Token, pobjToken.Exchange, pobjToken.Market)
        If lobjScrip IsNot Nothing Then Return Market.QuoteFields(lobjScrip)
        Dim lstrFields(58) As String
        For lintIndex As Integer = 0 To lstrFields.Length - 1
            lstrFields(lintIndex) = ""
        Next
        lstrFields(0) = MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT
        lstrFields(2) = pobjToken.Exchange
        lstrFields(3) = pobjToken.Market
        lstrFields(4) = pobjToken.Token
        lstrFields(57) = pobjToken.Key
        Return lstrFields
    End Function

    ''' <summary>
    ''' Rows sent as rowcount and, per entry i, MWTMWIDi, MWTEXIDi, MWTSegmentIdi (the market),
    ''' MWTTokeni, MWTRowNoi and MWTLegIdi. The reply holds only the added rows, with the quote
    ''' block starting in record 0 (MarketWatchHelper.AddRow).
    ''' </summary>
    Public Function AddTokens(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjWatch As MarketWatch = FindWatch(pobjRequest, pobjRequest(MarketWatchTokenBean.f_MwId & "0"))
            If lobjWatch Is Nothing Then Return Servlets.Failure("Market watch " & pobjRequest(MarketWatchTokenBean.f_MwId & "0") & " does not exist")
            Dim lobjAdded As New List(Of MarketWatchToken)
            For lintIndex As Integer = 0 To CInt(Servlets.ToLong(pobjRequest("rowcount"))) - 1
                Dim lobjToken As New MarketWatchToken With {.Id = Store.NextId, _
                    .Exchange = pobjRequest(MarketWatchTokenBean.f_ExId & lintIndex), .Market = pobjRequest(MarketWatchTokenBean.f_SegmentId & lintIndex), _
                    .Token = pobjRequest(MarketWatchTokenBean.f_Token & lintIndex), .RowNo = CInt(Servlets.ToLong(pobjRequest(MarketWatchTokenBean.f_RowNo & lintIndex))), _
                    .LegId = CInt(Servlets.ToLong(pobjRequest(MarketWatchTokenBean.f_LegId & lintIndex)))}
                If lobjToken.Token = "" Then Return Servlets.Failure("Row " & lintIndex & " has no token")
                lobjAdded.Add(lobjToken)
            Next
            lobjWatch.Tokens.AddRange(lobjAdded)
            Return RowsReply(lobjAdded, lobjWatch.Legs)
        End SyncLock
    End Function

    ''' <summary>
    ''' MWTIDi with MWTRowNoi gives every row its new place.
    ''' </summary>
    Public Function MoveTokens(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjWatch As MarketWatch = FindWatch(pobjRequest, pobjRequest(MarketwatchConstants.PARAMMARKETWATCHID))
            If lobjWatch Is Nothing Then Return Servlets.Failure("Market watch " & pobjRequest(MarketwatchConstants.PARAMMARKETWATCHID) & " does not exist")
            For lintIndex As Integer = 0 To CInt(Servlets.ToLong(pobjRequest("rowcount"))) - 1
                Dim lstrId As String = pobjRequest(MarketWatchTokenBean.f_Id & lintIndex)
                For Each lobjToken As MarketWatchToken In lobjWatch.Tokens.Where(Function(t) CStr(t.Id) = lstrId)
                    lobjToken.RowNo = CInt(Servlets.ToLong(pobjRequest(MarketWatchTokenBean.f_RowNo & lintIndex)))
                Next
            Next
            Return Servlets.Success("Symbol settings saved")
        End SyncLock
    End Function

    ''' <summary>
    ''' rowcount and MWTIDi name the legs of the row to take out.
    ''' </summary>
    Public Function DeleteTokens(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjIds As New HashSet(Of String)
            For lintIndex As Integer = 0 To CInt(Servlets.ToLong(pobjRequest("rowcount"))) - 1
                lobjIds.Add(pobjRequest(MarketWatchTokenBean.f_Id & lintIndex))
            Next
            For Each lobjWatch As MarketWatch In Store.MarketWatches.Where(Function(w) Store.Sees(pobjRequest.User, w.User))
                lobjWatch.Tokens.RemoveAll(Function(t) lobjIds.Contains(CStr(t.Id)))
            Next
            Return Servlets.Success("Scrip Successfully Deleted")
        End SyncLock
    End Function

    Public Function Delete(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjWatch As MarketWatch = FindWatch(pobjRequest, pobjRequest(MarketWatchBean.f_Id))
            If lobjWatch Is Nothing Then Return Servlets.Failure("Market watch " & pobjRequest(MarketWatchBean.f_Id) & " does not exist")
            Store.MarketWatches.Remove(lobjWatch)
            If lobjWatch.User.DefaultMarketWatchId = lobjWatch.Id Then lobjWatch.User.DefaultMarketWatchId = 0
            Return Servlets.Success("Market watch " & lobjWatch.Name & " deleted")
        End SyncLock
    End Function

    ''' <summary>
    ''' MWID becomes the user's default watch; 0 clears it.
    ''' </summary>
    Public Function SaveDefault(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lstrId As String = pobjRequest(MarketwatchConstants.MARKETWATCHID)
            If Servlets.ToLong(lstrId) <> 0 AndAlso FindWatch(pobjRequest, lstrId) Is Nothing Then Return Servlets.Failure("Market watch " & lstrId & " does not exist")
            pobjRequest.User.DefaultMarketWatchId = CInt(Servlets.ToLong(lstrId))
            Return Servlets.Success("Default market watch saved")
        End SyncLock
    End Function

    ''' <summary>
    ''' Record 0 is the status and the header of the field block ("0||fields"), then one record
    ''' per field (FieldId|Name|LegId|DisplayName|Default), then the formula block.
    ''' </summary>
    Public Function PreAdd(ByVal pobjRequest As ServletRequest) As String
        Return General.SUCCESS_FLAG & "||" & FieldBlock() & "~" & FormulaBlock(pobjRequest.User)
    End Function

    ''' <summary>
    ''' "0||formulas", then one record per formula the user saved (View > List Formula):
    ''' FMId|Name|Formula|NoOfLegs, as FillFormulaColumns lists them (name shown, legs in field 3).
    ''' </summary>
    Private Function FormulaBlock(ByVal pobjUser As User) As String
        Dim lobjFormulas As List(Of MarketData.FormulaRecord) = MarketData.FormulasOf(pobjUser)
        Return General.SUCCESS_FLAG & "||" & lobjFormulas.Count & String.Concat(lobjFormulas.Select(Function(f) "~" & String.Join("|", f.Id, Servlets.Clean(f.Name), Servlets.Clean(f.Text), f.NoOfLegs)))
    End Function

    Private Function FieldBlock() As String
        Return mobjFields.Count & String.Concat(mobjFields.Select(Function(f) "~" & String.Join("|", f.Id, f.Name, "0", f.Name, If(f.IsDefault, "1", "0"))))
    End Function

    ''' <summary>
    ''' Status, the watch record, "0||columns" with one record per column (ID|ROWSTATE|LegId|
    ''' Position|FieldId|DisplayName|IsRemovable|FMId|Name|FormulaText|NoOfLegs), then the field
    ''' block and the formula block as in PreAdd.
    ''' </summary>
    Public Function PreEdit(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjWatch As MarketWatch = FindWatch(pobjRequest, pobjRequest(MarketWatchBean.f_Id))
            If lobjWatch Is Nothing Then Return Servlets.Failure("Market watch " & pobjRequest(MarketWatchBean.f_Id) & " does not exist")
            Dim lobjRecords As New List(Of String)
            lobjRecords.Add(General.SUCCESS_FLAG & "|")
            lobjRecords.Add(WatchRecord(lobjWatch))
            lobjRecords.Add(General.SUCCESS_FLAG & "||" & lobjWatch.Columns.Count)
            For lintIndex As Integer = 0 To lobjWatch.Columns.Count - 1
                Dim lobjColumn As MarketWatchColumn = lobjWatch.Columns(lintIndex)
                If lobjColumn.Formula IsNot Nothing Then
                    Dim lstrFormula As String = Servlets.Clean(lobjColumn.Formula.Name)
                    lobjRecords.Add(String.Join("|", lobjColumn.Id, ROW_STATE, "0", lintIndex, "0", lstrFormula, "1", lobjColumn.Formula.Id, lstrFormula, Servlets.Clean(lobjColumn.Formula.Text), lobjColumn.Formula.NoOfLegs))
                    Continue For
                End If
                Dim lstrName As String = mobjFields.First(Function(f) f.Id = lobjColumn.FieldId).Name
                lobjRecords.Add(String.Join("|", lobjColumn.Id, ROW_STATE, lobjColumn.LegId, lintIndex, lobjColumn.FieldId, lstrName, "1", "0", lstrName, "", lobjWatch.Legs))
            Next
            lobjRecords.Add(General.SUCCESS_FLAG & "||" & FieldBlock())
            lobjRecords.Add(FormulaBlock(pobjRequest.User))
            Return String.Join("~", lobjRecords)
        End SyncLock
    End Function

    ''' <summary>
    ''' Add and edit from the maintain form (MWName, MWNoOfLegs, MWFIELD4 and per column i
    ''' MWFFieldIdi, MWFLegIdi, MWFPositioni, MWFFIELD3i the width) and the column settings of an
    ''' open watch (MWID and per column MWFIDi with its new MWFPositioni and width). A formula
    ''' column is MWFFMIdi, the id of one of the user's formulas, with field id 0; a column sent
    ''' without it keeps the formula it had. The reply is the whole watch.
    ''' </summary>
    Public Function Save(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjWatch As MarketWatch = Nothing
            If pobjRequest(MarketWatchBean.f_Id) <> "" Then
                lobjWatch = FindWatch(pobjRequest, pobjRequest(MarketWatchBean.f_Id))
                If lobjWatch Is Nothing Then Return Servlets.Failure("Market watch " & pobjRequest(MarketWatchBean.f_Id) & " does not exist")
            ElseIf pobjRequest(MarketWatchBean.f_Name).Trim = "" Then
                Return Servlets.Failure("Please enter a valid Marketwatch Name")
            End If
            Dim lobjColumns As New List(Of KeyValuePair(Of Integer, MarketWatchColumn))
            For lintIndex As Integer = 0 To CInt(Servlets.ToLong(pobjRequest(MarketwatchConstants.PARAMNUMBEROFMARKETWATCHFIELDS))) - 1
                Dim lstrId As String = pobjRequest(MarketWatchFieldBean.f_Id & lintIndex)
                Dim lobjOld As MarketWatchColumn = If(lobjWatch Is Nothing, Nothing, lobjWatch.Columns.FirstOrDefault(Function(c) CStr(c.Id) = lstrId))
                Dim lobjColumn As New MarketWatchColumn With {.Id = If(lobjOld Is Nothing, CInt(Store.NextId), lobjOld.Id), _
                    .FieldId = If(pobjRequest(MarketWatchFieldBean.f_FieldId & lintIndex) <> "", CInt(Servlets.ToLong(pobjRequest(MarketWatchFieldBean.f_FieldId & lintIndex))), If(lobjOld Is Nothing, 0, lobjOld.FieldId)), _
                    .LegId = If(pobjRequest(MarketWatchFieldBean.f_LegId & lintIndex) <> "", CInt(Servlets.ToLong(pobjRequest(MarketWatchFieldBean.f_LegId & lintIndex))), If(lobjOld Is Nothing, 0, lobjOld.LegId)), _
                    .Width = If(Servlets.ToLong(pobjRequest(MarketWatchFieldBean.f_Field3 & lintIndex)) > 0, CInt(Servlets.ToLong(pobjRequest(MarketWatchFieldBean.f_Field3 & lintIndex))), 80)}
                If pobjRequest(MarketWatchFieldBean.f_SortOrder & lintIndex) <> "" Then lobjColumn.SortOrder = pobjRequest(MarketWatchFieldBean.f_SortOrder & lintIndex)
                If pobjRequest(MarketWatchFieldBean.f_SortSequence & lintIndex) <> "" Then lobjColumn.SortSequence = pobjRequest(MarketWatchFieldBean.f_SortSequence & lintIndex)
                Dim lstrFormulaId As String = pobjRequest(MarketWatchFieldBean.f_FMId & lintIndex).Trim
                lobjColumn.Formula = MarketData.FormulasOf(pobjRequest.User).FirstOrDefault(Function(f) CStr(f.Id) = lstrFormulaId)
                If lobjColumn.Formula Is Nothing AndAlso lobjOld IsNot Nothing Then lobjColumn.Formula = lobjOld.Formula
                If lobjColumn.Formula IsNot Nothing OrElse mobjFields.Any(Function(f) f.Id = lobjColumn.FieldId) Then
                    lobjColumns.Add(New KeyValuePair(Of Integer, MarketWatchColumn)(CInt(Servlets.ToLong(pobjRequest(MarketWatchFieldBean.f_Position & lintIndex))), lobjColumn))
                End If
            Next
            Dim lobjOrdered As List(Of MarketWatchColumn) = lobjColumns.OrderBy(Function(p) p.Key).Select(Function(p) p.Value).ToList
            If lobjWatch Is Nothing Then
                lobjWatch = CreateMarketWatch(pobjRequest.User, pobjRequest(MarketWatchBean.f_Name).Trim, CInt(Math.Max(1, Servlets.ToLong(pobjRequest(MarketWatchBean.f_NoOfLegs)))), _
                    pobjRequest(MarketWatchBean.f_Field4), If(lobjOrdered.Count > 0, lobjOrdered, Nothing))
            Else
                If pobjRequest(MarketWatchBean.f_Name).Trim <> "" Then lobjWatch.Name = pobjRequest(MarketWatchBean.f_Name).Trim
                If pobjRequest(MarketWatchBean.f_Field4) <> "" Then lobjWatch.Field4 = pobjRequest(MarketWatchBean.f_Field4)
                If pobjRequest(MarketWatchBean.f_SortType) <> "" Then lobjWatch.SortType = pobjRequest(MarketWatchBean.f_SortType)
                If pobjRequest(MarketWatchBean.f_SortFrequency) <> "" Then lobjWatch.SortFrequency = pobjRequest(MarketWatchBean.f_SortFrequency)
                If lobjOrdered.Count > 0 Then lobjWatch.Columns = lobjOrdered
            End If
            Return WatchReply(lobjWatch)
        End SyncLock
    End Function

End Module
