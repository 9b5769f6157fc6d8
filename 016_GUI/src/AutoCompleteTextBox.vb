' A combo box that narrows its drop-down to the choices starting with the typed text. The Choices
' setter copies the array into _values and Items. On each key release, KeyUp upper-cases the
' trimmed text and, if it differs from mstrSearchString, calls Search, which takes matches from
' SearchSymbol, refills Items and opens the list. Remembering the last search text stops key
' releases that leave the text unchanged from filtering again. KeyPress swallows '+' and '-'.
Option Strict On

'************************************************************************************************
'File name		    : AutoCompleteTextBox.vb
'System name		: GUI
'
'Abstract			: Code for AutoComplete Control
'************************************************************************************************

Imports System.ComponentModel
Public Class AutoCompleteTextBox
    Inherits cmpCombobox

#Region " Variable Decleration"

    Private _values As New ArrayList
    Private _update As Boolean
    Private _choiceFile As String = ""
    Private current As Integer
    Private mstrSearchString As String = ""

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
        _values.Sort()
    End Sub

#End Region

#Region " Properties "

    'List of choices for the control
    <Description("Sets the list of choices")> _
    Public Property Choices() As String()
        Get
            Return CType(_values.ToArray(GetType(String)), String())
        End Get
        Set(ByVal Value As String())
            ' A Nothing array resets _values but leaves Items untouched. An empty array, or one
            ' whose first element is Nothing, clears Items but keeps the old _values.
            If (Not (Value) Is Nothing) Then
                Me.Items.Clear()
                If (Value.Length > 0) Then
                    If (Not (Value(0)) Is Nothing) Then
                        _values = New ArrayList(Value)
                        Me.Items.AddRange(_values.ToArray)
                    End If
                End If
            Else
                _values = New ArrayList
            End If
        End Set
    End Property

#End Region

#Region " Functions "

    ' Do not Search on Arrow Keys
    Private Sub AutoCompleteTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

        ' AndAlso binds tighter than OrElse, so this reads (32 to 127) or Backspace (8). Up (38)
        ' and Down (40) lie inside that range, so they reach the Else branch and open the list
        ' instead of searching.
        If e.KeyValue >= 32 AndAlso e.KeyValue <= 127 OrElse e.KeyValue = 8 Then

            If e.KeyValue <> 38 AndAlso e.KeyValue <> 40 Then
                If Not mstrSearchString.Equals(Me.Text.Trim.ToUpper) Then
                    Search(Me.Text.Trim.ToUpper)
                    Me.Text = Me.Text.Trim.ToUpper
                    mstrSearchString = Me.Text.Trim.ToUpper
                End If
            Else
                MaxDropDownItems = 10
                DropDownWidth = 150
                DroppedDown = True
            End If
        End If

    End Sub

    Private Sub Search(ByVal pstrCharactersPressed As String)
        Dim objArrayList As New ArrayList

        objArrayList = SearchSymbol(pstrCharactersPressed)
        If objArrayList.Count > 0 Then
            Items.Clear()
            Items.AddRange(objArrayList.ToArray)
            MaxDropDownItems = 10
            DropDownWidth = 150
            DroppedDown = True
            ' Selecting index 0 puts the first match into Text, so Text is set back to the typed
            ' string afterwards and the caret goes to its end; typed "AB" stays "AB" with the
            ' caret at 2.
            SelectedIndex = 0
        Else
            DroppedDown = False
            SelectedItem = Nothing
        End If
        Text = pstrCharactersPressed
        SelectionStart = pstrCharactersPressed.Length
        objArrayList.Clear()
        Me.Cursor = Cursors.Arrow

    End Sub

    Private Function SearchSymbol(ByVal pstrCharactersPressed As String) As ArrayList

        Dim objArrayList As New ArrayList
        _values.Sort()
        Dim intCount As Integer
        For intCount = 0 To _values.Count - 1
            ' The match is a case-sensitive prefix test against upper-cased input, so a choice
            ' starting in lower case never matches. With {"APPLE","APRICOT","BANANA"} and "AP",
            ' the first two are returned.
            If _values.Item(intCount).ToString.Trim.StartsWith(pstrCharactersPressed) Then
                objArrayList.Add(_values.Item(intCount))
            End If
        Next
        Return objArrayList
    End Function

    Private Sub AutoCompleteTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If Not e.Handled Then
            ' Rejects '+' (43) and '-' (45). The base OnKeyPress has already marked '|' and '~'
            ' handled before this event is raised, so those four characters never reach the text.
            If e.KeyChar = Convert.ToChar(43) OrElse e.KeyChar = Convert.ToChar(45) Then
                e.Handled = True
            End If
        End If
    End Sub

#End Region
End Class
