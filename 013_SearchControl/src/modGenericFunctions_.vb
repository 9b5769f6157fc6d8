' Provides a designer-mode check by process name and type-ahead completion for combo boxes. The
' KeyUp handler appends the rest of the first prefix-matching item and selects that appended part,
' so further typing overwrites it; the Leave handler then sets the selection to the item that
' exactly matches the text.
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Diagnostics
Imports System.Windows.Forms
Imports System.Math

Module modGenericFunctions_
    Public ReadOnly Property IsInDesignerMode() As Boolean
        Get
            ' Any casing of the process name counts, since it is trimmed and upper-cased first.
            If Process.GetCurrentProcess().ProcessName.Trim().ToUpper() = "DEVENV" Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#Region "Autocompletion functions"
    ' Autocomplete record combo boxes
    Public Sub AutoCompleteCombo_KeyUp(ByVal cbo As System.Windows.Forms.ComboBox, ByVal e As System.Windows.Forms.KeyEventArgs)
        'WARNING: If you edit this code to make it more efficient, be sure to test with with a combo that contains a huge list (  several hundred thousand records),
        'not the usual 20,000
        Dim item As Object
        Dim itemText As String
        Dim cursor As Integer
        Dim suggestion As String
        Dim search As String

        ' Navigation and deletion keys are skipped so completion does not re-add text the user
        ' just removed.
        Select Case e.KeyCode
            Case Keys.Back
            Case Keys.Left
            Case Keys.Right
            Case Keys.Up
            Case Keys.Down
            Case Keys.Delete
            Case Else
                search = cbo.Text
                cursor = cbo.FindString(search)

                If cursor >= 0 Then
                    item = cbo.Items(cursor)
                    itemText = cbo.GetItemText(item)
                    ' Typing "Ca" against the item "Canada" appends "nada", and the typed prefix
                    ' keeps the user's own casing.
                    suggestion = itemText.Substring(search.Length)
                    cbo.Text = search & suggestion
                    cbo.SelectionStart = search.Length
                    cbo.SelectionLength = suggestion.Length
                End If
        End Select
    End Sub 'AutoCompleteCombo_KeyUp

    Public Sub AutoCompleteCombo_Leave(ByVal cbo As System.Windows.Forms.ComboBox)
        Dim lngSelectedIndex As Integer

        ' No exact match gives -1, which clears the selection.
        lngSelectedIndex = cbo.FindStringExact(cbo.Text)
        cbo.SelectedIndex = lngSelectedIndex
    End Sub
#End Region
End Module
