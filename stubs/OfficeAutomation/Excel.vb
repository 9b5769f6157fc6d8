' Stand-in for Excel's automation objects (Excel is not to be had; the code reaches them late bound
' through CreateObject("Excel.Application")): workbooks and worksheets that keep every value and
' format the code writes into their cells and rows, so that a run can show them. Visible = True
' shows the active sheet in a plain grid window.
Imports System.Runtime.InteropServices

Namespace Global.Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Private Shared ReadOnly mobjInstances As New List(Of Application)
        Private mblnVisible As Boolean
        Private mfrmWindow As SheetWindow
        Public ReadOnly Property Workbooks() As Workbooks
        Public Property UserControl() As Boolean

        Public Sub New()
            Workbooks = New Workbooks(Me)
            SyncLock mobjInstances
                mobjInstances.Add(Me)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Every Excel the program created, oldest first.
        ''' </summary>
        Public Shared ReadOnly Property Instances() As Application()
            Get
                SyncLock mobjInstances
                    Return mobjInstances.ToArray()
                End SyncLock
            End Get
        End Property

        ''' <summary>
        ''' The workbook windows, the active (newest) workbook's first.
        ''' </summary>
        Public ReadOnly Property Windows() As Windows
            Get
                Dim objWindows As New List(Of Window)
                For intIndex As Integer = Workbooks.Count To 1 Step -1
                    objWindows.Add(Workbooks(intIndex).Windows(1))
                Next
                Return New Windows(objWindows)
            End Get
        End Property

        Public ReadOnly Property ActiveWorkbook() As Workbook
            Get
                Return If(Workbooks.Count = 0, Nothing, Workbooks(Workbooks.Count))
            End Get
        End Property

        Public Property Visible() As Boolean
            Get
                Return mblnVisible
            End Get
            Set(ByVal Value As Boolean)
                mblnVisible = Value
                RunOnWindowThread(Sub()
                                      CreateWindow()
                                      mfrmWindow.Visible = Value
                                  End Sub)
            End Set
        End Property

        ''' <summary>
        ''' The handle of Excel's main window (the grid window, made hidden if not shown yet).
        ''' </summary>
        Public ReadOnly Property Hwnd() As Integer
            Get
                Dim intHandle As Integer
                RunOnWindowThread(Sub()
                                      CreateWindow()
                                      intHandle = mfrmWindow.Handle.ToInt32()
                                  End Sub)
                Return intHandle
            End Get
        End Property

        Private Sub CreateWindow()
            If mfrmWindow Is Nothing OrElse mfrmWindow.IsDisposed Then
                mfrmWindow = New SheetWindow(Me)
                mfrmWindow.CreateControl()
            End If
        End Sub

        ''' <summary>
        ''' The window belongs to the program's user-interface thread (that of its first open form),
        ''' also when the code drives Excel from a worker thread.
        ''' </summary>
        Private Shared Sub RunOnWindowThread(ByVal pobjAction As System.Windows.Forms.MethodInvoker)
            Dim objForms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
            If objForms.Count > 0 AndAlso objForms(0).InvokeRequired Then
                objForms(0).Invoke(pobjAction)
            Else
                pobjAction()
            End If
        End Sub
    End Class

    Public Class Workbooks
        Implements IEnumerable

        Private ReadOnly mobjApplication As Application
        Private ReadOnly mobjWorkbooks As New List(Of Workbook)

        Friend Sub New(ByVal pobjApplication As Application)
            mobjApplication = pobjApplication
        End Sub

        Public Function Add() As Workbook
            Dim objWorkbook As New Workbook(mobjApplication, "Book" & (mobjWorkbooks.Count + 1))
            mobjWorkbooks.Add(objWorkbook)
            Return objWorkbook
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Workbook
            Get
                Return mobjWorkbooks(Index - 1)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return mobjWorkbooks.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mobjWorkbooks.GetEnumerator()
        End Function
    End Class

    Public Class Window
        Public Property Caption() As String = ""
    End Class

    Public Class Windows
        Private ReadOnly mobjWindows As List(Of Window)

        Friend Sub New(ByVal pobjWindows As List(Of Window))
            mobjWindows = pobjWindows
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Window
            Get
                Return mobjWindows(Index - 1)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return mobjWindows.Count
            End Get
        End Property
    End Class

    Public Class Workbook
        Private ReadOnly mobjWindow As Window
        Public ReadOnly Property Application() As Application
        Public ReadOnly Property Name() As String
        Public ReadOnly Property Worksheets() As Sheets
        ''' <summary>
        ''' Keeps only what the code set. Excel turns Saved to False on its own once a cell of the
        ''' workbook changes.
        ''' </summary>
        Public Property Saved() As Boolean

        Friend Sub New(ByVal pobjApplication As Application, ByVal pstrName As String)
            Application = pobjApplication
            Name = pstrName
            mobjWindow = New Window With {.Caption = pstrName}
            Worksheets = New Sheets(New Worksheet(pobjApplication, "Sheet1"))
        End Sub

        Public ReadOnly Property ActiveSheet() As Worksheet
            Get
                Return Worksheets(1)
            End Get
        End Property

        Public ReadOnly Property Windows() As Windows
            Get
                Return New Windows(New List(Of Window) From {mobjWindow})
            End Get
        End Property
    End Class

    Public Class Sheets
        Private ReadOnly mobjSheets As New List(Of Worksheet)

        Friend Sub New(ByVal pobjSheet As Worksheet)
            mobjSheets.Add(pobjSheet)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Worksheet
            Get
                Return mobjSheets(Index - 1)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return mobjSheets.Count
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Keeps only what the code set: what a cell leaves unset comes from its row's format, then
    ''' from Excel's defaults.
    ''' </summary>
    Public Class Font
        Friend mstrName As String
        Friend mdblSize As Double?
        Friend mblnBold As Boolean?
        Friend mblnUnderline As Boolean?
        Friend mintColor As Integer?

        Public Property Name() As String
            Get
                Return If(mstrName, "Calibri")
            End Get
            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property

        Public Property Size() As Double
            Get
                Return If(mdblSize, 11)
            End Get
            Set(ByVal Value As Double)
                mdblSize = Value
            End Set
        End Property

        Public Property Bold() As Boolean
            Get
                Return If(mblnBold, False)
            End Get
            Set(ByVal Value As Boolean)
                mblnBold = Value
            End Set
        End Property

        Public Property Underline() As Boolean
            Get
                Return If(mblnUnderline, False)
            End Get
            Set(ByVal Value As Boolean)
                mblnUnderline = Value
            End Set
        End Property

        ''' <summary>An OLE colour (&amp;HBBGGRR).</summary>
        Public Property Color() As Integer
            Get
                Return If(mintColor, 0)
            End Get
            Set(ByVal Value As Integer)
                mintColor = Value
            End Set
        End Property
    End Class

    Public Class Interior
        Private Shared ReadOnly mintPalette() As Integer = {&H0, &HFFFFFF, &HFF, &HFF00, &HFF0000, &HFFFF, &HFF00FF, &HFFFF00}
        Private mintColorIndex As Integer = -4142
        Friend mintColor As Integer?

        ''' <summary>An OLE colour (&amp;HBBGGRR); white while nothing set a fill.</summary>
        Public Property Color() As Integer
            Get
                Return If(mintColor, &HFFFFFF)
            End Get
            Set(ByVal Value As Integer)
                ' Leaves ColorIndex untouched. In Excel, setting Color also moves ColorIndex to
                ' the nearest palette entry.
                mintColor = Value
            End Set
        End Property

        ''' <summary>
        ''' An index into Excel's standard palette (1 black, 2 white, 3 red, 4 green, 5 blue,
        ''' 6 yellow, 7 magenta, 8 cyan); setting it sets Color.
        ''' </summary>
        Public Property ColorIndex() As Integer
            Get
                Return mintColorIndex
            End Get
            Set(ByVal Value As Integer)
                mintColorIndex = Value
                ' Indexes outside 1 to 8 store the index but leave Color as it was. Excel's
                ' standard palette runs to 56 entries.
                If Value >= 1 AndAlso Value <= mintPalette.Length Then Color = mintPalette(Value - 1)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' What one cell or one whole row holds.
    ''' </summary>
    Friend Class CellData
        Public Value As Object
        Public NumberFormat As Object = "General"
        Public ReadOnly Font As New Font
        Public ReadOnly Interior As New Interior
    End Class

    Public Class Worksheet
        Friend Const LAST As Integer = Integer.MaxValue
        Friend ReadOnly CellStore As New Dictionary(Of Long, CellData)
        Friend ReadOnly RowStore As New Dictionary(Of Integer, CellData)
        Friend ReadOnly ColumnWidths As New Dictionary(Of Integer, Integer)
        ' Goes up with each change, so the grid window knows when to fill itself again.
        Friend Version As Integer
        Public ReadOnly Property Application() As Application
        Public ReadOnly Property Name() As String
        Public Property Selection() As String = "A1"

        Friend Sub New(ByVal pobjApplication As Application, ByVal pstrName As String)
            Application = pobjApplication
            Name = pstrName
        End Sub

        ''' <summary>
        ''' Cells(row, column) is one cell; Cells alone is every cell of the sheet.
        ''' </summary>
        Public ReadOnly Property Cells(Optional ByVal RowIndex As Object = Nothing, Optional ByVal ColumnIndex As Object = Nothing) As Range
            Get
                If RowIndex Is Nothing Then Return New Range(Me, 1, 1, LAST, LAST)
                ' With a row and no column, CInt(Nothing) makes the column 0. Excel reads a lone
                ' index as a count of cells across the rows, so Cells(2) is B1.
                Return New Range(Me, CInt(RowIndex), CInt(ColumnIndex), CInt(RowIndex), CInt(ColumnIndex))
            End Get
        End Property

        Public ReadOnly Property Rows(Optional ByVal RowIndex As Object = Nothing) As Range
            Get
                If RowIndex Is Nothing Then Return New Range(Me, 1, 1, LAST, LAST)
                Return New Range(Me, CInt(RowIndex), 1, CInt(RowIndex), LAST)
            End Get
        End Property

        Public ReadOnly Property Columns(Optional ByVal ColumnIndex As Object = Nothing) As Range
            Get
                If ColumnIndex Is Nothing Then Return New Range(Me, 1, 1, LAST, LAST)
                Return New Range(Me, 1, CInt(ColumnIndex), LAST, CInt(ColumnIndex))
            End Get
        End Property

        ''' <summary>
        ''' The smallest block holding every cell that has something in it (A1 on an empty sheet).
        ''' </summary>
        Public ReadOnly Property UsedRange() As Range
            Get
                SyncLock Me
                    If CellStore.Count = 0 Then Return New Range(Me, 1, 1, 1, 1)
                    Dim intFirstRow As Integer = LAST, intFirstColumn As Integer = LAST, intLastRow, intLastColumn As Integer
                    For Each lngKey As Long In CellStore.Keys
                        intFirstRow = Math.Min(intFirstRow, RowOf(lngKey))
                        intLastRow = Math.Max(intLastRow, RowOf(lngKey))
                        intFirstColumn = Math.Min(intFirstColumn, ColumnOf(lngKey))
                        intLastColumn = Math.Max(intLastColumn, ColumnOf(lngKey))
                    Next
                    Return New Range(Me, intFirstRow, intFirstColumn, intLastRow, intLastColumn)
                End SyncLock
            End Get
        End Property

        Friend Shared Function KeyOf(ByVal pintRow As Integer, ByVal pintColumn As Integer) As Long
            Return CLng(pintRow) << 32 Or pintColumn
        End Function

        Friend Shared Function RowOf(ByVal plngKey As Long) As Integer
            Return CInt(plngKey >> 32)
        End Function

        Friend Shared Function ColumnOf(ByVal plngKey As Long) As Integer
            Return CInt(plngKey And &HFFFFFFFFL)
        End Function

        Friend Function FindCell(ByVal pintRow As Integer, ByVal pintColumn As Integer) As CellData
            SyncLock Me
                Dim objCell As CellData = Nothing
                CellStore.TryGetValue(KeyOf(pintRow, pintColumn), objCell)
                Return objCell
            End SyncLock
        End Function

        Friend Function CellAt(ByVal pintRow As Integer, ByVal pintColumn As Integer) As CellData
            SyncLock Me
                Version += 1
                Dim objCell As CellData = Nothing
                If Not CellStore.TryGetValue(KeyOf(pintRow, pintColumn), objCell) Then
                    objCell = New CellData
                    CellStore(KeyOf(pintRow, pintColumn)) = objCell
                End If
                Return objCell
            End SyncLock
        End Function

        Friend Function RowAt(ByVal pintRow As Integer) As CellData
            SyncLock Me
                Version += 1
                If Not RowStore.ContainsKey(pintRow) Then RowStore(pintRow) = New CellData
                Return RowStore(pintRow)
            End SyncLock
        End Function
    End Class

    ''' <summary>
    ''' A block of cells. Value and NumberFormat are those of its first cell; a single cell and a
    ''' whole row each keep their own Font and Interior (a cell's own format goes before its row's).
    ''' </summary>
    Public Class Range
        Private ReadOnly mobjSheet As Worksheet
        Private ReadOnly mintFirstRow, mintFirstColumn, mintLastRow, mintLastColumn As Integer

        Friend Sub New(ByVal pobjSheet As Worksheet, ByVal pintFirstRow As Integer, ByVal pintFirstColumn As Integer, ByVal pintLastRow As Integer, ByVal pintLastColumn As Integer)
            mobjSheet = pobjSheet
            mintFirstRow = pintFirstRow
            mintFirstColumn = pintFirstColumn
            mintLastRow = pintLastRow
            mintLastColumn = pintLastColumn
        End Sub

        Private ReadOnly Property IsWholeRow() As Boolean
            Get
                Return mintFirstRow = mintLastRow AndAlso mintFirstColumn = 1 AndAlso mintLastColumn = Worksheet.LAST
            End Get
        End Property

        ''' <summary>
        ''' For any block other than one whole row, Font and Interior reach only its first cell.
        ''' This includes a column, Cells alone or A1:D9, whereas Excel formats every cell of the
        ''' range. Even reading Font or Interior goes through CellAt, which creates the cell and
        ''' bumps Version. A cell that was only looked at then counts in UsedRange, while in Excel
        ''' reading a format changes nothing.
        ''' </summary>
        Private ReadOnly Property Holder() As CellData
            Get
                Return If(IsWholeRow, mobjSheet.RowAt(mintFirstRow), mobjSheet.CellAt(mintFirstRow, mintFirstColumn))
            End Get
        End Property

        Public Property Value() As Object
            Get
                ' Gives only the first cell's value, also for a block of several cells. Excel
                ' gives a two-dimensional array for a multi-cell range.
                Dim objCell As CellData = mobjSheet.FindCell(mintFirstRow, mintFirstColumn)
                Return If(objCell Is Nothing, Nothing, objCell.Value)
            End Get
            Set(ByVal Value As Object)
                ' Writes only the first cell of the block. Excel writes the value into every cell
                ' of the range.
                mobjSheet.CellAt(mintFirstRow, mintFirstColumn).Value = Value
            End Set
        End Property

        Public Property NumberFormat() As Object
            Get
                Dim objCell As CellData = mobjSheet.FindCell(mintFirstRow, mintFirstColumn)
                Return If(objCell Is Nothing, "General", objCell.NumberFormat)
            End Get
            Set(ByVal Value As Object)
                ' Only the first cell takes the format. Excel applies it to every cell of the
                ' range.
                mobjSheet.CellAt(mintFirstRow, mintFirstColumn).NumberFormat = Value
            End Set
        End Property

        Public ReadOnly Property Font() As Font
            Get
                Return Holder.Font
            End Get
        End Property

        Public ReadOnly Property Interior() As Interior
            Get
                Return Holder.Interior
            End Get
        End Property

        ''' <summary>
        ''' In A1 form, e.g. "C3", "2:2", "B:B" or "A1:D9".
        ''' </summary>
        Public ReadOnly Property Address() As String
            Get
                ' Gives relative addresses such as C3 or 2:2. Excel's Address with no arguments
                ' gives absolute ones such as $C$3 or $2:$2.
                If IsWholeRow Then Return mintFirstRow & ":" & mintFirstRow
                If mintFirstRow = 1 AndAlso mintLastRow = Worksheet.LAST Then Return ColumnName(mintFirstColumn) & ":" & ColumnName(mintLastColumn)
                Dim strAddress As String = ColumnName(mintFirstColumn) & mintFirstRow
                If mintLastRow = mintFirstRow AndAlso mintLastColumn = mintFirstColumn Then Return strAddress
                Return strAddress & ":" & ColumnName(mintLastColumn) & mintLastRow
            End Get
        End Property

        Public ReadOnly Property EntireColumn() As Range
            Get
                Return New Range(mobjSheet, 1, mintFirstColumn, Worksheet.LAST, mintLastColumn)
            End Get
        End Property

        Public Sub [Select]()
            SyncLock mobjSheet
                mobjSheet.Selection = Address
                mobjSheet.Version += 1
            End SyncLock
        End Sub

        ''' <summary>
        ''' Removes the cells of the block (and, for whole rows, the rows' formats).
        ''' </summary>
        Public Sub Clear()
            SyncLock mobjSheet
                For Each lngKey As Long In New List(Of Long)(mobjSheet.CellStore.Keys)
                    If Contains(Worksheet.RowOf(lngKey), Worksheet.ColumnOf(lngKey)) Then mobjSheet.CellStore.Remove(lngKey)
                Next
                If mintFirstColumn = 1 AndAlso mintLastColumn = Worksheet.LAST Then
                    For Each intRow As Integer In New List(Of Integer)(mobjSheet.RowStore.Keys)
                        If intRow >= mintFirstRow AndAlso intRow <= mintLastRow Then mobjSheet.RowStore.Remove(intRow)
                    Next
                End If
                mobjSheet.Version += 1
            End SyncLock
        End Sub

        ''' <summary>
        ''' Deletes whole columns: the cells right of them move left.
        ''' </summary>
        Public Sub Delete()
            ' There is no Shift argument, and whole columns always go over every row, even for a
            ' block of a few rows. Excel would shift only the cells of those rows. For example,
            ' deleting B:C gives a count of 2, so a cell at E3 is re-keyed to C3. ColumnWidths is
            ' not moved, whereas in Excel a width travels with its column.
            Dim intCount As Integer = mintLastColumn - mintFirstColumn + 1
            SyncLock mobjSheet
                Dim objCells As New Dictionary(Of Long, CellData)(mobjSheet.CellStore)
                mobjSheet.CellStore.Clear()
                For Each objEntry As KeyValuePair(Of Long, CellData) In objCells
                    Dim intColumn As Integer = Worksheet.ColumnOf(objEntry.Key)
                    If intColumn < mintFirstColumn Then
                        mobjSheet.CellStore(objEntry.Key) = objEntry.Value
                    ElseIf intColumn > mintLastColumn Then
                        mobjSheet.CellStore(Worksheet.KeyOf(Worksheet.RowOf(objEntry.Key), intColumn - intCount)) = objEntry.Value
                    End If
                Next
                mobjSheet.Version += 1
            End SyncLock
        End Sub

        ''' <summary>
        ''' Sets each column's width (in characters) to its longest text.
        ''' </summary>
        Public Sub AutoFit()
            SyncLock mobjSheet
                For Each objEntry As KeyValuePair(Of Long, CellData) In mobjSheet.CellStore
                    Dim intColumn As Integer = Worksheet.ColumnOf(objEntry.Key)
                    If Contains(Worksheet.RowOf(objEntry.Key), intColumn) Then
                        ' The width is the text's character count plus one, with no regard to font
                        ' or number format. For example, "Total" gives 6. A stored width only ever
                        ' grows here, whereas Excel's AutoFit can also narrow a column.
                        Dim intWidth As Integer = CStr(If(objEntry.Value.Value, "")).Length + 1
                        If Not mobjSheet.ColumnWidths.ContainsKey(intColumn) OrElse mobjSheet.ColumnWidths(intColumn) < intWidth Then mobjSheet.ColumnWidths(intColumn) = intWidth
                    End If
                Next
                mobjSheet.Version += 1
            End SyncLock
        End Sub

        Private Function Contains(ByVal pintRow As Integer, ByVal pintColumn As Integer) As Boolean
            Return pintRow >= mintFirstRow AndAlso pintRow <= mintLastRow AndAlso pintColumn >= mintFirstColumn AndAlso pintColumn <= mintLastColumn
        End Function

        Friend Shared Function ColumnName(ByVal pintColumn As Integer) As String
            Dim strName As String = ""
            While pintColumn > 0
                strName = ChrW(AscW("A"c) + (pintColumn - 1) Mod 26) & strName
                pintColumn = (pintColumn - 1) \ 26
            End While
            Return strName
        End Function
    End Class

End Namespace
