' Part of the Excel stand-in: the plain grid window that shows the active sheet of a visible Excel
' (values, fill and font colours, bold), filled again whenever the sheet changes.

Namespace Global.Excel

    ''' <summary>
    ''' Every 500 ms, under a lock on the active sheet, rebuilds a read-only grid when the sheet or
    ''' its version number differs from the last one shown. The grid spans up to the highest row and
    ''' column holding a cell; each cell shows its value, fill, font colour and bold, falling back
    ''' to its row's format, and black text otherwise.
    ''' </summary>
    Friend Class SheetWindow
        Inherits Form

        Private ReadOnly mobjApplication As Application
        Private ReadOnly mgrdCells As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersWidth = 50}
        Private WithEvents mtmrRefresh As New Timer With {.Interval = 500}
        Private mobjShownSheet As Worksheet
        Private mintShownVersion As Integer = -1

        Public Sub New(ByVal pobjApplication As Application)
            mobjApplication = pobjApplication
            Text = "Microsoft Excel"
            Size = New Size(800, 500)
            Controls.Add(mgrdCells)
            mtmrRefresh.Start()
        End Sub

        Private Sub mtmrRefresh_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mtmrRefresh.Tick
            Dim objWorkbook As Workbook = mobjApplication.ActiveWorkbook
            If objWorkbook Is Nothing Then Return
            Text = "Microsoft Excel - " & objWorkbook.Windows(1).Caption
            Dim objSheet As Worksheet = objWorkbook.ActiveSheet
            SyncLock objSheet
                If objSheet Is mobjShownSheet AndAlso objSheet.Version = mintShownVersion Then Return
                mobjShownSheet = objSheet
                mintShownVersion = objSheet.Version
                Dim intRows, intColumns As Integer
                For Each lngKey As Long In objSheet.CellStore.Keys
                    intRows = Math.Max(intRows, Worksheet.RowOf(lngKey))
                    intColumns = Math.Max(intColumns, Worksheet.ColumnOf(lngKey))
                Next
                mgrdCells.Rows.Clear()
                mgrdCells.ColumnCount = intColumns
                For intColumn As Integer = 1 To intColumns
                    mgrdCells.Columns(intColumn - 1).HeaderText = Range.ColumnName(intColumn)
                    If objSheet.ColumnWidths.ContainsKey(intColumn) Then mgrdCells.Columns(intColumn - 1).Width = objSheet.ColumnWidths(intColumn) * 8
                Next
                If intRows > 0 Then mgrdCells.Rows.Add(intRows)
                For intRow As Integer = 1 To intRows
                    mgrdCells.Rows(intRow - 1).HeaderCell.Value = CStr(intRow)
                    Dim objRowFormat As CellData = Nothing
                    objSheet.RowStore.TryGetValue(intRow, objRowFormat)
                    For intColumn As Integer = 1 To intColumns
                        Dim objCell As CellData = Nothing
                        objSheet.CellStore.TryGetValue(Worksheet.KeyOf(intRow, intColumn), objCell)
                        ShowCell(mgrdCells.Rows(intRow - 1).Cells(intColumn - 1), objCell, objRowFormat)
                    Next
                Next
            End SyncLock
        End Sub

        ''' <summary>
        ''' What the cell's own format leaves unset comes from its row's.
        ''' </summary>
        Private Sub ShowCell(ByVal pobjGridCell As DataGridViewCell, ByVal pobjCell As CellData, ByVal pobjRow As CellData)
            If pobjCell Is Nothing AndAlso pobjRow Is Nothing Then Return
            If pobjCell Is Nothing Then pobjCell = New CellData
            If pobjRow Is Nothing Then pobjRow = New CellData
            pobjGridCell.Value = pobjCell.Value
            Dim intFill As Integer? = If(pobjCell.Interior.mintColor, pobjRow.Interior.mintColor)
            If intFill.HasValue Then pobjGridCell.Style.BackColor = ColorTranslator.FromOle(intFill.Value)
            pobjGridCell.Style.ForeColor = ColorTranslator.FromOle(If(pobjCell.Font.mintColor, If(pobjRow.Font.mintColor, 0)))
            If If(pobjCell.Font.mblnBold, If(pobjRow.Font.mblnBold, False)) Then pobjGridCell.Style.Font = New System.Drawing.Font(mgrdCells.Font, FontStyle.Bold)
        End Sub
    End Class

End Namespace
