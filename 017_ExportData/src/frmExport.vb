' Exports the rows of one or two list controls into a new Excel worksheet or Word document through
' late-bound COM automation. The work runs on a background thread while this form shows progress.
' Callers set the shared list, user and form-name fields before the form loads, and Load orders
' the two lists and picks their titles. The export button starts a worker running ExportToExcel or
' ExportToWord, and each walks the lists through its header, data and column-deletion helpers. The
' worker never touches controls directly: every progress, result and close step goes through
' Me.Invoke with the delegates, so the worker waits for the UI thread each time. Each export ends
' by closing the form, on success and on failure alike.
Option Explicit On 
Imports GUI.Functions
Imports InheritedList.InheritedList
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Drawing

Public Class frmExport
    Inherits GUI.cmpForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Declarations"
    ''' <summary>
    ''' All four UI callbacks share this one-string signature, so the worker can call them through
    ''' Me.Invoke with a single-element argument array. Numeric values travel as text and are parsed
    ''' with CInt.
    ''' </summary>
    Private Delegate Sub ShowExportStatus(ByVal pstrData As String)
    ''' <summary>
    ''' These are Shared, so they are set on the class before a form is shown and apply to every
    ''' instance. Load copies the lists into the instance fields below.
    ''' </summary>
    Public Shared ListViewCtl1 As System.Windows.Forms.Control
    Public Shared ListViewCtl2 As System.Windows.Forms.Control
    Public Shared UserName As String = ""
    Public Shared FormName As String = ""
    ''' <summary>
    ''' These hold the first and second list for this export after Load has ordered them. mlobjLvw2
    ''' may be Nothing, and every export path checks for that before using it.
    ''' </summary>
    Private mlobjLvw1 As System.Windows.Forms.Control
    Private mlobjLvw2 As System.Windows.Forms.Control
    Private mstrLvw1Title As String
    Private mstrLvw2Title As String

    ''' <summary>
    ''' Holds the single background export, kept so that a new export or closing the form can abort
    ''' it.
    ''' </summary>
    Private mExportThread As Thread
    ''' <summary>
    ''' Each delegate is bound to this instance's handler when the form is created, ready for the
    ''' worker's Me.Invoke calls.
    ''' </summary>
    Private mEvtInitPbar As ShowExportStatus = New ShowExportStatus(AddressOf InitializePbar)
    Private mEvtUpdPbar As ShowExportStatus = New ShowExportStatus(AddressOf UpdatePbar)
    Private mEvtSuccessFailure As ShowExportStatus = New ShowExportStatus(AddressOf DisplaySuccessFailure)
    Private mEvtCloseForm As ShowExportStatus = New ShowExportStatus(AddressOf CloseThreadAndForm)
#End Region

    ''' <summary>
    ''' Runs on the UI thread through mEvtInitPbar and swaps the export button for the status label
    ''' and progress bar. The maximum arrives as text; callers pass the item count plus one. It is
    ''' called once per exported list, so a second list restarts the bar from zero.
    ''' </summary>
    Private Sub InitializePbar(ByVal pstrMaxValue As String)
        btnExport.Visible = False
        btnExport.SendToBack()

        lblExportStatus.Visible = True
        lblExportStatus.BringToFront()
        pbar.BringToFront()
        pbar.Visible = True
        pbar.Value = 0
        pbar.Minimum = 0
        pbar.Maximum = CInt(pstrMaxValue)
    End Sub

    ''' <summary>
    ''' Adds the parsed step to the bar. The helpers send 1 per exported row, so for 10 items the
    ''' bar reaches 10 of a maximum of 11.
    ''' </summary>
    Private Sub UpdatePbar(ByVal pstrValue As String)
        pbar.Value += CInt(pstrValue)
    End Sub

    ''' <summary>
    ''' Receives either "S", matched case-insensitively after trimming, which hides the progress
    ''' controls once the document is built, or the target application's name. That name is placed
    ''' in the failure message, and the form then closes.
    ''' </summary>
    Private Sub DisplaySuccessFailure(ByVal pstrMag As String)
        If UCase(pstrMag).Trim = "S" Then
            lblExportStatus.Visible = False
            pbar.Visible = False
        Else
            MsgBox("Unable to export " & FormName & " data to " & pstrMag, MsgBoxStyle.OKOnly + MsgBoxStyle.Information)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The argument is ignored and exists only to fit the shared delegate signature.
    ''' </summary>
    Private Sub CloseThreadAndForm(ByVal pstrMsg As String)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Worker-thread body for the Excel export. Row 1 holds the title, user and time, the first
    ''' list's header goes on row 2, and its data starts on row 3. With a second list,
    ''' lintRowCounter receives the first list's item count and is advanced by 5. For example, 10
    ''' items give data rows 3 to 12, a blank row 13, the second title on row 14 and the second
    ''' header on row 15.
    ''' </summary>
    Private Sub ExportToExcel()
        Dim objExcel As Object
        Dim objWorkbook As Object
        Dim objWorksheet As Object
        Dim lintRowCounter As Short = 0
        Dim lobjEmptyColList As ArrayList
        Dim objSelection As Object
        Try
            lobjEmptyColList = New ArrayList

            objExcel = CreateObject("Excel.Application") ' Create Excel Object
            objWorkbook = objExcel.Workbooks.Add
            objExcel.Windows(1).Caption = FormName

            'create worksheet
            objWorksheet = objWorkbook.Worksheets(1) ' Create Excel Worksheet

            ' **************************Create Excel header row *****************************************
            CreateExcelHeaderRow(objWorksheet, mlobjLvw1, lobjEmptyColList, 2, lintRowCounter)
            ' *******************************************************************************************

            ' *********************************** Create Excel data row *********************************
            CreateExcelDataRows(objWorksheet, mlobjLvw1, 2)
            ' *******************************************************************************************
            ' *************************Repeat All Above For Lvw2 ***************************
            If Not mlobjLvw2 Is Nothing Then
                ' The hidden-column list is reset here, so only the second list's hidden column
                ' positions reach DeleteEmptyColumns. Those positions are deleted as whole
                ' worksheet columns, which removes them from both blocks.
                lobjEmptyColList.Clear()
                ' count + 5 works as follows: the first list's last data row is count + 2, so one
                ' blank row and one title row come before the second header.
                lintRowCounter = lintRowCounter + 5
                Dim lintRowCounter1 As Short = 0

                ' ************************ Create Excel Header row ********************************
                CreateExcelHeaderRow(objWorksheet, mlobjLvw2, lobjEmptyColList, lintRowCounter, lintRowCounter1)
                ' ********************************************************************************

                ' ************************ Create Excel data rows *******************************
                CreateExcelDataRows(objWorksheet, mlobjLvw2, lintRowCounter)
                ' ********************************************************************************
            End If
            ' **********************************************************************************
            DeleteEmptyColumns(objWorksheet, lobjEmptyColList)
            '*****************************Add Title **************************************
            objWorksheet.Cells(1, 1).Value = mstrLvw1Title
            ' The row 1 title cells are written only after the hidden columns are deleted, so the
            ' deletion cannot shift or drop them.
            objWorksheet.Cells(1, 2).Value = "User: " & UserName
            objWorksheet.Cells(1, 3).Value = "Export Time: " & DateTime.Now.ToString
            objWorksheet.Rows(1).Font.Bold = True
            objWorksheet.Rows(1).Font.UnderLine = True
            If Not mlobjLvw2 Is Nothing Then
                ' lintRowCounter - 1 is the row just above the second header, for example row 14
                ' when that header is on row 15.
                objWorksheet.Cells(lintRowCounter - 1, 1).Value = mstrLvw2Title
                objWorksheet.Rows(lintRowCounter - 1).Font.Bold = True
                objWorksheet.Rows(lintRowCounter - 1).Font.UnderLine = True
                mlobjLvw2 = Nothing
            End If
            ' *************************************************************************
            Me.Invoke(mEvtSuccessFailure, New Object() {"S"})
            objWorksheet.Cells(3, 1).Select() ' Put Focus on first Row and Col
            'Show The Spreadsheet 

            objExcel.Visible = True
            objExcel.UserControl = True ' Return Bar :To give control back to user

            ' Autofit runs after all columns are written and deleted, so the widths match the
            ' final content.
            objSelection = objWorksheet.UsedRange
            objSelection.EntireColumn.Autofit() ' 'change the column width

            ' Marking the workbook as saved keeps Excel from prompting to save the generated sheet
            ' when the user closes it.
            objWorkbook.Saved = True

            lobjEmptyColList.Clear()
            lobjEmptyColList = Nothing
            ' *******************************************************************************************

            ' ****************************** Release Excel Object From Memoery ***********************
            If Marshal.IsComObject(objExcel) Then Marshal.ReleaseComObject(objExcel)
            ' Only the three named objects are released explicitly. The intermediate objects from
            ' chained calls such as Rows(...).Font are left to the GC.Collect that follows.
            If Marshal.IsComObject(objWorkbook) Then Marshal.ReleaseComObject(objWorkbook)
            If Marshal.IsComObject(objWorksheet) Then Marshal.ReleaseComObject(objWorksheet)
            '*********************************************************************************

            mlobjLvw1 = Nothing
            objExcel = Nothing
            objWorkbook = Nothing
            objWorksheet = Nothing

            ' ************************** After Release Object *************************
            GC.Collect()
            ' **********************************************************************************
        Catch lobjEx As Exception
            ' Cleanup errors are swallowed so that the failure report and the form close below
            ' still run.
            If Not objExcel Is Nothing Then
                Try
                    ' Once shown, Excel is the user's and stays open.
                    If Not objExcel.Visible Then
                        objExcel.DisplayAlerts = False
                        objExcel.Quit()
                    End If
                    Marshal.ReleaseComObject(objExcel)
                Catch
                End Try
                objExcel = Nothing
            End If
            ' Passing "Excel" instead of "S" makes DisplaySuccessFailure show the failure message
            ' and close the form. The exception text itself goes only to debug output.
            Me.Invoke(mEvtSuccessFailure, New Object() {"Excel"})
            Debug.WriteLine("Error while exporting data for " & FormName & " " & lobjEx.Message.ToString)
        Finally
            ' This runs on success and failure alike. Me.Invoke waits until the UI thread has run
            ' the close.
            Me.Invoke(mEvtCloseForm, New Object() {"CloseForceFully"})
        End Try
    End Sub

    ''' <summary>
    ''' Writes one list's column captions into row pintRowStartIndx and formats that row. Zero-width
    ''' columns count as hidden: their 1-based positions are added to pobjEmptyColList once each, in
    ''' ascending order, which DeleteEmptyColumns depends on. The list's item count is handed back
    ''' through pintRowIndxForNextLvw, and the progress bar is started at that count plus one.
    ''' </summary>
    Private Sub CreateExcelHeaderRow(ByRef pobjExcelSheet As Object, ByVal pobjLvwCtl As System.Windows.Forms.Control, ByRef pobjEmptyColList As ArrayList, ByVal pintRowStartIndx As Short, ByRef pintRowIndxForNextLvw As Short)
        Dim lintColCounter As Short
        Dim lintRowCounterForNextLvw As Short
        Dim lintTotalCol As Short
        Try
            ' *************** Create Excel Sheet From Lvw1 **************************************
            Dim lobjLvwCtl As InheritedList.InheritedList
            ' Assigning a Control to an InheritedList variable is an implicit narrowing cast. Any
            ' other control type raises an error here, and it surfaces as the export failure.
            lobjLvwCtl = pobjLvwCtl
            lintRowCounterForNextLvw = lobjLvwCtl.Items.Count ' used to calculate total number of rows so for next lvw row counter will be start from after This Row.
            pintRowIndxForNextLvw = lintRowCounterForNextLvw ' return back to for next lvw
            lintTotalCol = lobjLvwCtl.Columns.Count
            Me.Invoke(mEvtInitPbar, New Object() {CStr(lintRowCounterForNextLvw + 1)})

            ' *************************** Create Excel header Column name *****************************
            For lintColCounter = 1 To lintTotalCol
                ' Extract only those Columns which Visible propert is True
                If lobjLvwCtl.Columns(lintColCounter - 1).Width > 0 Then
                    ' Columns keep their list position (list column 0 is sheet column 1), so
                    ' hidden ones leave gaps that are removed later.
                    pobjExcelSheet.Cells(pintRowStartIndx, lintColCounter).Value = lobjLvwCtl.Columns(lintColCounter - 1).Text
                Else
                    If Not pobjEmptyColList.Contains(lintColCounter) Then
                        pobjEmptyColList.Add(lintColCounter)
                    End If
                End If
            Next

            ' ******************************** Format Excel Header ****************************

            '****************************** Change Font Size for Excel Worksheet ************************
            pobjExcelSheet.Rows(pintRowStartIndx).Font.Size = 10
            '*********************************************************************************

            ' ****************************** Make Background color for Excel Header ************************
            pobjExcelSheet.rows(pintRowStartIndx).Interior.Color = ColorTranslator.ToOle(Color.SlateGray)
            ' ColorTranslator.ToOle converts a .NET colour into the OLE colour integer that
            ' Excel's Color properties take.
            pobjExcelSheet.Rows(pintRowStartIndx).Font.Color = ColorTranslator.ToOle(Color.White)
            '*********************************************************************************

            ' **************************** Change Font name for Excel Worksheet ************************
            pobjExcelSheet.Rows(pintRowStartIndx).Font.Name = "Tahoma"
            '***********************************************************************************
            ' *******************************************************************************************
            lobjLvwCtl = Nothing
        Catch lobjEx As Exception
            ' Rethrowing a new Exception keeps only the message, so the caller's catch loses the
            ' original stack trace.
            Throw New Exception(lobjEx.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one sheet row per list item, starting at the row after pintRowStartIndx, and advances
    ''' the progress bar by one per item. Only visible columns of items with more than one subitem
    ''' are written. An item with a single subitem still gets a formatted but empty row.
    ''' </summary>
    Private Sub CreateExcelDataRows(ByRef pobjExcelSheet As Object, ByVal pobjLvwCtl As System.Windows.Forms.Control, ByVal pintRowStartIndx As Short)
        Dim lintTotalRow, lintTotalCol, lintRowCounter As Short
        Dim lintColCounter As Short
        Dim lstrData As String
        Dim lintBoldRowIndx As Short
        Try
            ' *************** Create Excel Sheet From Lvw ****************************************************
            Dim lobjLvwCtl As InheritedList.InheritedList
            lobjLvwCtl = pobjLvwCtl
            lintTotalRow = lobjLvwCtl.Items.Count()
            lintTotalCol = lobjLvwCtl.Columns.Count()

            ' *********************** Create excel rows ****************************************
            lintBoldRowIndx = pintRowStartIndx
            For lintRowCounter = 0 To lintTotalRow - 1
                lintBoldRowIndx = lintBoldRowIndx + 1
                '****************************** Change Font Size for Excel Worksheet ************************
                pobjExcelSheet.Rows(lintBoldRowIndx).Font.Size = 8
                '*********************************************************************************

                ' **************************** Change Font name for Excel Worksheet ************************
                pobjExcelSheet.Rows(lintBoldRowIndx).Font.Name = "Tahoma"
                '***********************************************************************************
                Me.Invoke(mEvtUpdPbar, New Object() {CStr(1)})
                ' *********************** Create excel column ****************************************
                For lintColCounter = 0 To lintTotalCol - 1
                    ' Indexing SubItems(lintColCounter) assumes each written item has a subitem
                    ' for every visible column position. When one is missing, the lookup throws
                    ' and the whole export fails.
                    If lobjLvwCtl.Columns(lintColCounter).Width > 0 AndAlso lobjLvwCtl.Items(lintRowCounter).SubItems.Count > 1 Then
                        lstrData = lobjLvwCtl.Items(lintRowCounter).SubItems(lintColCounter).Text
                        pobjExcelSheet.Cells(lintBoldRowIndx, lintColCounter + 1).Value = lstrData
                        ' The item's ForeColor is applied to the whole row, repeated for each
                        ' written cell.
                        pobjExcelSheet.Rows(lintBoldRowIndx).Font.Color = ColorTranslator.ToOle(lobjLvwCtl.Items(lintRowCounter).ForeColor) 'make color of Excel Worksheet
                        ' *********************** set Bold if cell contains "Total" string ****************************
                        If UCase(Trim(lstrData)) = "TOTAL" OrElse CStr(pobjExcelSheet.Cells(lintBoldRowIndx, 1).value) = "" Then
                            ' A row turns bold when any written cell reads TOTAL, ignoring case
                            ' and spaces. It also turns bold when sheet column 1 of that row is
                            ' still empty at the moment a cell is written, for example when list
                            ' column 0 is hidden or blank.
                            pobjExcelSheet.Rows(lintBoldRowIndx).Font.Bold = True
                        End If
                        ' *********************************************************************************
                        If IsNumeric(lstrData.Trim) Then
                            ' Numeric text with a decimal point, such as "12.5", gets four
                            ' decimals and shows as 12.5000. Numeric text without one, such as
                            ' "42", gets the "##" whole-number format.
                            If lstrData.IndexOf(".") > -1 Then
                                pobjExcelSheet.Cells(lintBoldRowIndx, lintColCounter + 1).numberformat = "#.0000"
                            Else
                                pobjExcelSheet.Cells(lintBoldRowIndx, lintColCounter + 1).numberformat = "##"
                            End If
                        End If
                    End If

                Next ' end for column 
            Next
            ' ************************** end for Create Excel rows ***************************
            ' ***********************************************************************************
            lobjLvwCtl = Nothing
        Catch lobjEx As Exception
            Throw New Exception(lobjEx.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes hidden columns from the whole sheet. Positions must be ascending and 1-based,
    ''' because each deletion shifts later columns left by one, so the i-th entry is reduced by i.
    ''' For hidden [2, 5], column 2 goes first and then column 4, which was originally 5. Clear
    ''' empties the caller's list object too; setting the parameter to Nothing affects only the
    ''' local reference.
    ''' </summary>
    Private Sub DeleteEmptyColumns(ByRef pobjExcelSheet As Object, ByVal pobjEmptyColList As ArrayList)
        Dim lintCounter As Short

        '*********************** Delete Empty Columns from Excel Sheet ******************
        For lintCounter = 0 To pobjEmptyColList.Count - 1
            pobjExcelSheet.Columns(CInt(pobjEmptyColList(lintCounter)) - lintCounter).Select()
            pobjExcelSheet.Columns(CInt(pobjEmptyColList(lintCounter)) - lintCounter).Delete()
        Next
        '*********************************************************************************
        pobjEmptyColList.Clear()
        pobjEmptyColList = Nothing
    End Sub

    ''' <summary>
    ''' Worker-thread body for the Word export. It writes a title line and a table for the first
    ''' list, then, if there is a second list, another title and table after it. Progress, success
    ''' and closing use the same delegates as the Excel export, with "Word" as the failure target.
    ''' </summary>
    Private Sub ExportToWord()
        Dim objWordApp As Object
        Dim objWordDoc As Object
        Dim objWordSelection As Object
        Try

            objWordApp = CreateObject("Word.Application")
            objWordApp.Caption = FormName

            objWordDoc = objWordApp.Documents.Add 'create worddoc
            ' Removes any content the new document starts with, so the first title is typed at the
            ' very beginning.
            objWordDoc.Range.Delete()
            objWordSelection = objWordApp.Selection
            CreateWordTblHeader(objWordSelection, mstrLvw1Title)
            CreateWordTable(objWordDoc, objWordSelection, mlobjLvw1)

            ' *************************Repeat All Above For Lvw2 ***************************
            If Not mlobjLvw2 Is Nothing Then
                ' Passing True makes the header first move the selection with EndKey, so the
                ' second title is typed after the first table.
                CreateWordTblHeader(objWordSelection, mstrLvw2Title, True)
                CreateWordTable(objWordDoc, objWordSelection, mlobjLvw2)
                mlobjLvw2 = Nothing
            End If
            ' *****************************************************************************
            Me.Invoke(mEvtSuccessFailure, New Object() {"S"})
            ' Word is shown only after both tables are built and success is reported. The catch
            ' relies on Visible still being False to decide whether to quit Word.
            objWordApp.Visible = True
            objWordApp.Activate()

            ' ******************************************releae object ************************************
            If Marshal.IsComObject(objWordSelection) Then Marshal.ReleaseComObject(objWordSelection)
            If Marshal.IsComObject(objWordApp) Then Marshal.ReleaseComObject(objWordApp)
            If Marshal.IsComObject(objWordDoc) Then Marshal.ReleaseComObject(objWordDoc)
            ' *********************************************************************************************

            mlobjLvw1 = Nothing
            objWordSelection = Nothing
            objWordApp = Nothing
            objWordDoc = Nothing

            GC.Collect()
        Catch lobjEx As Exception
            ' A failure while quitting or releasing Word is ignored, so the user still gets the
            ' failure message and the form still closes.
            If Not objWordApp Is Nothing Then
                Try
                    ' 0 is wdDoNotSaveChanges. Once shown, Word is the user's and stays open.
                    If Not objWordApp.Visible Then objWordApp.Quit(0)
                    Marshal.ReleaseComObject(objWordApp)
                Catch
                End Try
                objWordApp = Nothing
            End If
            Me.Invoke(mEvtSuccessFailure, New Object() {"Word"})
            Debug.WriteLine("Error while exporting data to Word " & FormName & " " & lobjEx.Message.ToString)
        Finally
            Me.Invoke(mEvtCloseForm, New Object() {"CloseForceFully"})
        End Try
    End Sub

    ''' <summary>
    ''' Types a title line in the current font settings: the upper-cased title, the user name and
    ''' the export time, then a line break and a paragraph mark. Bold and underline are switched off
    ''' afterwards so the table added next does not inherit them.
    ''' </summary>
    Private Sub CreateWordTblHeader(ByRef PobjWdSelection As Object, ByVal pstrTitle As String, Optional ByVal pblnEndKey As Boolean = False)
        If pblnEndKey Then
            PobjWdSelection.EndKey(6)
        End If
        PobjWdSelection.Font.Name() = "Tahoma"
        PobjWdSelection.Font.Size() = 8
        PobjWdSelection.Font.Bold() = 1
        PobjWdSelection.Font.Underline() = True
        PobjWdSelection.TypeText(UCase(pstrTitle) & "  User: " & UserName & "  Export Time: " & DateTime.Now.ToString & vbCrLf)
        PobjWdSelection.TypeParagraph()
        PobjWdSelection.Font.Bold() = 0
        PobjWdSelection.Font.Underline() = False
    End Sub

    ''' <summary>
    ''' Builds a Word table at the current selection with one header row plus one row per item and
    ''' one column per list column, then fills it and deletes the hidden columns. Unlike the Excel
    ''' path, the hidden-column list here is local, so each table loses only its own hidden columns.
    ''' </summary>
    Private Sub CreateWordTable(ByRef pobjWordDoc As Object, ByRef pobjWordSelection As Object, ByVal pobjLvwCtl As System.Windows.Forms.Control)
        Dim lintTotalCol As Integer
        Dim lintTotalRow As Integer
        Dim lobjWdRng As Object
        Dim lobjWdTable As Object
        Dim lintColCounter As Short
        Dim lintRowCounter As Short
        Dim lintColDataCounter As Short
        Dim lintRowDataCounter As Short
        Dim lintCounter As Short
        Dim lobjEmptyColList As ArrayList

        Try
            Dim lobjLvwCtl As InheritedList.InheritedList
            lobjLvwCtl = pobjLvwCtl
            lintTotalCol = 0
            lintTotalCol = lobjLvwCtl.Columns.Count
            lintTotalRow = 0
            lintTotalRow = lobjLvwCtl.Items.Count
            lobjEmptyColList = New ArrayList

            ' ************************ Create Table Header ********************************
            lobjWdRng = pobjWordDoc.Range(pobjWordSelection.Range.Start, pobjWordSelection.Range.End)
            ' The table is created with every list column, hidden ones included, so list column c
            ' fills table column c + 1. The hidden columns are removed only after all rows are
            ' filled.
            lobjWdTable = pobjWordDoc.Tables.Add(Range:=lobjWdRng, NumRows:=lintTotalRow + 1, NumColumns:=lintTotalCol, DefaultTableBehavior:=1, AutoFitBehavior:=2)
            ' ********************************************************************************

            Me.Invoke(mEvtInitPbar, New Object() {CStr(lintTotalRow + 1)})
            ' *************************** Create Word header Column name *****************************
            For lintColCounter = 1 To lintTotalCol
                ' Extract only those Columns which Visible propert is True
                If lobjLvwCtl.Columns(lintColCounter - 1).Width > 0 Then
                    lobjWdTable.Cell(1, lintColCounter).Range.Text = lobjLvwCtl.Columns(lintColCounter - 1).Text
                Else
                    lobjEmptyColList.Add(lintColCounter)
                End If
            Next
            ' ************************* End create word header column name **********************************
            lintRowDataCounter = 1
            '*********************************** Create Word Table with data *********************************
            For lintRowCounter = 0 To lintTotalRow - 1
                ' Data starts on table row 2 because row 1 holds the captions.
                lintRowDataCounter = lintRowDataCounter + 1
                Me.Invoke(mEvtUpdPbar, New Object() {CStr(1)})
                lobjWdTable.Rows(lintRowDataCounter).Range.Font.Name = "Tahoma"
                lobjWdTable.Rows(lintRowDataCounter).Range.Font.Size = 8

                For lintColDataCounter = 0 To lintTotalCol - 1
                    If lobjLvwCtl.Columns(lintColDataCounter).Width > 0 AndAlso lobjLvwCtl.Items(lintRowCounter).SubItems.Count > 1 Then
                        lobjWdTable.Cell(lintRowDataCounter, lintColDataCounter + 1).Range.Text = lobjLvwCtl.Items(lintRowCounter).SubItems(lintColDataCounter).Text
                        ' The item's ForeColor is applied to the whole table row, repeated for
                        ' each written cell.
                        lobjWdTable.Rows(lintRowDataCounter).Range.Font.Color = ColorTranslator.ToOle(lobjLvwCtl.Items(lintRowCounter).ForeColor)

                        ' The bold test checks the list's own first subitem rather than the table
                        ' cell, so a hidden first column does not make a row bold. Only an empty
                        ' first subitem or a TOTAL cell does.
                        If lobjLvwCtl.Items(lintRowCounter).SubItems(lintColDataCounter).Text.Trim().ToUpper = "TOTAL" OrElse lobjLvwCtl.Items(lintRowCounter).SubItems(0).Text = "" Then
                            lobjWdTable.Rows(lintRowDataCounter).Range.Font.Bold = True
                        End If
                    End If
                Next
            Next

            For lintCounter = 0 To lobjEmptyColList.Count - 1

                ' This uses the same shift correction as DeleteEmptyColumns. Positions were
                ' collected in ascending order, so each earlier deletion lowers the later
                ' positions by one.
                lobjWdTable.Columns(CInt(lobjEmptyColList(lintCounter)) - lintCounter).Delete()

            Next

            ' ****************************** Change Font size , Font type , Bold For Title Row ************************
            lobjWdTable.Rows(1).Range.Font.Bold = 1
            ' Header-row formatting is applied after the column deletions, so it covers only the
            ' remaining columns.
            lobjWdTable.Rows(1).Range.Font.Name = "Tahoma"
            lobjWdTable.Rows(1).Range.Font.Size = 8
            ' *********************************************************************************
            ' ******************************** Release Object From Momory *************************
            If Marshal.IsComObject(lobjWdRng) Then Marshal.ReleaseComObject(lobjWdRng)
            If Marshal.IsComObject(lobjWdTable) Then Marshal.ReleaseComObject(lobjWdTable)
            ' **********************************************************************************
            lobjEmptyColList.Clear()
            lobjEmptyColList = Nothing
            lobjLvwCtl = Nothing
        Catch lobjEx As Exception
            Throw New Exception(lobjEx.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Only one export runs at a time: any previous worker is aborted before a new one starts. The
    ''' thread body follows the checked radio button. Excel is tested last, so it is the one started
    ''' if both report Checked.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click

        If Not mExportThread Is Nothing Then
            ' ************ Close thread for new export data *******************************************
            mExportThread.Abort()
            mExportThread = Nothing
            ' ****************************************************************************************
        End If

        ' ********************* Check radio button state and start thread for differnt operation ***************************
        If rbWord.Checked = True Then
            'Create a New thread for calling the ExportToWord function
            mExportThread = New Thread(AddressOf ExportToWord)
        End If

        If rbExcel.Checked = True Then
            'Create a New thread for calling the ExportToExcel function
            mExportThread = New Thread(AddressOf ExportToExcel)
            '***************************************** End check radio button state and start thread *************************
        End If

        mExportThread.Start()

    End Sub

    ''' <summary>
    ''' Runs for every close of the form, including those the worker requests through mEvtCloseForm
    ''' and mEvtSuccessFailure. It aborts the worker if the form still holds a reference to it.
    ''' </summary>
    Private Sub frmExport_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not mExportThread Is Nothing Then
            ' ************ Close thread for new export data *******************************************
            mExportThread.Abort()
            mExportThread = Nothing
            GC.Collect()
            ' ****************************************************************************************
        End If
    End Sub

    ''' <summary>
    ''' Chooses which shared list is exported first: ListViewCtl1 when it exists and its
    ''' ControlIndex is 1. Otherwise the two are swapped, which also covers ListViewCtl1 being
    ''' Nothing. Each list's Title becomes its heading, falling back to FormName when blank. Load
    ''' errors go only to debug output, so the form still opens.
    ''' </summary>
    Private Sub frmExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'to make compatible for VSS
            If Not ListViewCtl1 Is Nothing AndAlso CType(ListViewCtl1, InheritedList.InheritedList).ControlIndex = 1 Then
                mlobjLvw1 = ListViewCtl1
                mlobjLvw2 = ListViewCtl2
            Else
                mlobjLvw1 = ListViewCtl2
                mlobjLvw2 = ListViewCtl1
            End If
            'to make compatible for VSS
            If Not mlobjLvw1 Is Nothing Then
                mstrLvw1Title = CType(mlobjLvw1, InheritedList.InheritedList).Title
                If mstrLvw1Title.Trim() = "" Then
                    mstrLvw1Title = FormName
                End If
            End If

            If Not mlobjLvw2 Is Nothing Then
                mstrLvw2Title = CType(mlobjLvw2, InheritedList.InheritedList).Title
                If mstrLvw2Title.Trim() = "" Then
                    mstrLvw2Title = FormName
                End If
            End If
        Catch lobjEx As Exception
            Debug.WriteLine("Error in Export form load " & lobjEx.Message)
        End Try
    End Sub

End Class
