' Stand-in for Word's automation objects (Word is not to be had; the code reaches them late bound
' through CreateObject("Word.Application")): documents that keep the text typed into them and the
' tables added to them, cell by cell, with the fonts set, so that a run can show them.
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Global.Word

    <ProgId("Word.Application")>
    Public Class Application
        Private Shared ReadOnly mobjInstances As New List(Of Application)
        Public ReadOnly Property Documents() As New Documents
        Public Property Caption() As String = "Microsoft Word"
        Public Property Visible() As Boolean

        Public Sub New()
            SyncLock mobjInstances
                mobjInstances.Add(Me)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Every Word the program created, oldest first.
        ''' </summary>
        Public Shared ReadOnly Property Instances() As Application()
            Get
                SyncLock mobjInstances
                    Return mobjInstances.ToArray()
                End SyncLock
            End Get
        End Property

        ''' <summary>
        ''' The selection of the active (newest) document.
        ''' </summary>
        Public ReadOnly Property Selection() As Selection
            Get
                Return Documents(Documents.Count).Selection
            End Get
        End Property

        ''' <summary>
        ''' Brings Word's window to the front; the stand-in has no window, so there is nothing to do.
        ''' </summary>
        Public Sub Activate()
        End Sub
    End Class

    Public Class Documents
        Private ReadOnly mobjDocuments As New List(Of Document)

        Public Function Add() As Document
            Dim objDocument As New Document
            mobjDocuments.Add(objDocument)
            Return objDocument
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Document
            Get
                Return mobjDocuments(Index - 1)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return mobjDocuments.Count
            End Get
        End Property
    End Class

    Public Class Font
        Public Property Name() As String = "Times New Roman"
        Public Property Size() As Single = 12
        Public Property Bold() As Integer
        Public Property Underline() As Integer
        ''' <summary>An OLE colour (&amp;HBBGGRR).</summary>
        Public Property Color() As Integer
    End Class

    ''' <summary>
    ''' The document's text; each table stands in it as one mark character, at the place it was
    ''' added, and the n-th mark is the n-th table.
    ''' </summary>
    Public Class Document
        Friend Const TABLE_MARK As Char = ChrW(7)
        Friend ReadOnly Text As New StringBuilder
        Friend ReadOnly TableList As New List(Of Table)
        Friend ReadOnly DefaultFont As New Font
        Public ReadOnly Property Selection() As Selection
        Public ReadOnly Property Tables() As Tables

        Public Sub New()
            Selection = New Selection(Me)
            Tables = New Tables(Me)
        End Sub

        ''' <summary>
        ''' The characters from Start up to End; the whole document when they are left out.
        ''' </summary>
        Public Function Range(Optional ByVal Start As Object = Nothing, Optional ByVal [End] As Object = Nothing) As Range
            Return New Range(Me, If(Start Is Nothing, 0, CInt(Start)), If([End] Is Nothing, Text.Length, CInt([End])))
        End Function

        Friend Function TablesBefore(ByVal pintPosition As Integer) As Integer
            Dim intCount As Integer
            For intIndex As Integer = 0 To pintPosition - 1
                If Text(intIndex) = TABLE_MARK Then intCount += 1
            Next
            Return intCount
        End Function

        Friend Sub Insert(ByVal pintPosition As Integer, ByVal pstrText As String)
            Text.Insert(pintPosition, pstrText)
            Selection.Moved(pintPosition, pstrText.Length)
        End Sub

        Friend Sub Remove(ByVal pintStart As Integer, ByVal pintEnd As Integer)
            TableList.RemoveRange(TablesBefore(pintStart), TablesBefore(pintEnd) - TablesBefore(pintStart))
            Text.Remove(pintStart, pintEnd - pintStart)
            Selection.Moved(pintStart, pintStart - pintEnd)
        End Sub

        ''' <summary>
        ''' The text with each table written out, a line per row and its cells apart by tabs.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim objResult As New StringBuilder
            Dim intTable As Integer
            For intIndex As Integer = 0 To Text.Length - 1
                If Text(intIndex) = TABLE_MARK Then
                    objResult.Append(TableList(intTable).ToString())
                    intTable += 1
                Else
                    objResult.Append(Text(intIndex))
                End If
            Next
            Return objResult.ToString()
        End Function
    End Class

    Public Class Selection
        Private ReadOnly mobjDocument As Document
        Public ReadOnly Property Font() As New Font
        Public ReadOnly Property Start() As Integer
        Public ReadOnly Property [End]() As Integer

        Friend Sub New(ByVal pobjDocument As Document)
            mobjDocument = pobjDocument
        End Sub

        Public ReadOnly Property Range() As Range
            Get
                Return New Range(mobjDocument, Start, [End])
            End Get
        End Property

        ''' <summary>
        ''' Types over the selection and leaves the insertion point after the text.
        ''' </summary>
        Public Sub TypeText(ByVal Text As String)
            If [End] > Start Then mobjDocument.Remove(Start, [End])
            Dim intAt As Integer = Start
            mobjDocument.Insert(intAt, Text)
            _Start = intAt + Text.Length
            _End = _Start
        End Sub

        Public Sub TypeParagraph()
            TypeText(vbCr)
        End Sub

        ''' <summary>
        ''' Moves the insertion point to the end of the document (the only unit the code uses is
        ''' 6, wdStory); gives the number of characters moved.
        ''' </summary>
        Public Function EndKey(Optional ByVal Unit As Object = Nothing, Optional ByVal Extend As Object = Nothing) As Integer
            Dim intMoved As Integer = mobjDocument.Text.Length - [End]
            _Start = mobjDocument.Text.Length
            _End = _Start
            Return intMoved
        End Function

        ''' <summary>
        ''' Keeps the selection on its text when characters are put in (count above 0) or taken out
        ''' (count below 0) at a position.
        ''' </summary>
        Friend Sub Moved(ByVal pintPosition As Integer, ByVal pintCount As Integer)
            If _Start > pintPosition Then _Start = Math.Max(pintPosition, _Start + pintCount)
            If _End > pintPosition Then _End = Math.Max(pintPosition, _End + pintCount)
        End Sub
    End Class

    ''' <summary>
    ''' A span of the document's text, or the contents of one table cell or one whole table row.
    ''' </summary>
    Public Class Range
        Private ReadOnly mobjDocument As Document
        Private ReadOnly mobjTable As Table
        Private ReadOnly mintRow, mintColumn As Integer
        Public ReadOnly Property Start() As Integer
        Public ReadOnly Property [End]() As Integer

        Friend Sub New(ByVal pobjDocument As Document, ByVal pintStart As Integer, ByVal pintEnd As Integer)
            mobjDocument = pobjDocument
            Start = pintStart
            [End] = pintEnd
        End Sub

        Friend Sub New(ByVal pobjTable As Table, ByVal pintRow As Integer, ByVal pintColumn As Integer)
            mobjTable = pobjTable
            mintRow = pintRow
            mintColumn = pintColumn
        End Sub

        Public Property Text() As String
            Get
                If mobjTable Is Nothing Then Return mobjDocument.Text.ToString(Start, [End] - Start)
                If mintColumn > 0 Then Return mobjTable.CellText(mintRow - 1)(mintColumn - 1)
                Return String.Join(vbTab, mobjTable.CellText(mintRow - 1))
            End Get
            Set(ByVal Value As String)
                If mobjTable IsNot Nothing Then
                    mobjTable.CellText(mintRow - 1)(mintColumn - 1) = Value
                Else
                    mobjDocument.Remove(Start, [End])
                    mobjDocument.Insert(Start, Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A table row's (or cell's row's) font; a span of text gives the document's font.
        ''' </summary>
        Public ReadOnly Property Font() As Font
            Get
                Return If(mobjTable Is Nothing, mobjDocument.DefaultFont, mobjTable.RowFonts(mintRow - 1))
            End Get
        End Property

        Public Sub Delete()
            If mobjTable Is Nothing Then
                mobjDocument.Remove(Start, [End])
            Else
                Text = ""
            End If
        End Sub
    End Class

    Public Class Tables
        Private ReadOnly mobjDocument As Document

        Friend Sub New(ByVal pobjDocument As Document)
            mobjDocument = pobjDocument
        End Sub

        ''' <summary>
        ''' Puts a new, empty table in place of the range's text.
        ''' </summary>
        Public Function Add(ByVal Range As Range, ByVal NumRows As Integer, ByVal NumColumns As Integer, Optional ByVal DefaultTableBehavior As Object = Nothing, Optional ByVal AutoFitBehavior As Object = Nothing) As Table
            Dim objTable As New Table(NumRows, NumColumns)
            Range.Delete()
            mobjDocument.TableList.Insert(mobjDocument.TablesBefore(Range.Start), objTable)
            mobjDocument.Insert(Range.Start, Document.TABLE_MARK)
            Return objTable
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Table
            Get
                Return mobjDocument.TableList(Index - 1)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return mobjDocument.TableList.Count
            End Get
        End Property
    End Class

    Public Class Table
        Friend ReadOnly CellText As New List(Of List(Of String))
        Friend ReadOnly RowFonts As New List(Of Font)

        Friend Sub New(ByVal pintRows As Integer, ByVal pintColumns As Integer)
            For intRow As Integer = 1 To pintRows
                Dim objRow As New List(Of String)
                For intColumn As Integer = 1 To pintColumns
                    objRow.Add("")
                Next
                CellText.Add(objRow)
                RowFonts.Add(New Font)
            Next
        End Sub

        Public Function Cell(ByVal Row As Integer, ByVal Column As Integer) As Cell
            Return New Cell(New Range(Me, Row, Column))
        End Function

        Public ReadOnly Property Rows() As Rows
            Get
                Return New Rows(Me)
            End Get
        End Property

        Public ReadOnly Property Columns() As Columns
            Get
                Return New Columns(Me)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Dim objResult As New StringBuilder
            For Each objRow As List(Of String) In CellText
                objResult.Append(String.Join(vbTab, objRow)).Append(vbCr)
            Next
            Return objResult.ToString()
        End Function
    End Class

    Public Class Cell
        Public ReadOnly Property Range() As Range

        Friend Sub New(ByVal pobjRange As Range)
            Range = pobjRange
        End Sub
    End Class

    Public Class Row
        Public ReadOnly Property Range() As Range

        Friend Sub New(ByVal pobjRange As Range)
            Range = pobjRange
        End Sub
    End Class

    Public Class Rows
        Private ReadOnly mobjTable As Table

        Friend Sub New(ByVal pobjTable As Table)
            mobjTable = pobjTable
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Row
            Get
                Return New Row(New Range(mobjTable, Index, 0))
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return mobjTable.CellText.Count
            End Get
        End Property
    End Class

    Public Class Column
        Private ReadOnly mobjTable As Table
        Private ReadOnly mintIndex As Integer

        Friend Sub New(ByVal pobjTable As Table, ByVal pintIndex As Integer)
            mobjTable = pobjTable
            mintIndex = pintIndex
        End Sub

        Public Sub Delete()
            For Each objRow As List(Of String) In mobjTable.CellText
                objRow.RemoveAt(mintIndex - 1)
            Next
        End Sub
    End Class

    Public Class Columns
        Private ReadOnly mobjTable As Table

        Friend Sub New(ByVal pobjTable As Table)
            mobjTable = pobjTable
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Column
            Get
                Return New Column(mobjTable, Index)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return If(mobjTable.CellText.Count = 0, 0, mobjTable.CellText(0).Count)
            End Get
        End Property
    End Class

End Namespace
