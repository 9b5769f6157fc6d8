Option Strict On
Option Explicit On 
Imports System.ComponentModel

Public Class InputBox
    Public IsNumeric As Boolean
    ''' <summary>
    ''' Shared, so every dialog shares one result. ShowMissingDates clears it and the two
    ''' buttons set it, and only ShowMissingDates reads it.
    ''' </summary>
    Private Shared retVal As Boolean = False

    ''' <summary>
    ''' Private, so instances come only from the shared Show functions.
    ''' </summary>
    Private Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub textBox1_KeyDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs _
    ) Handles textBox1.KeyDown
        ' Enter closes the dialog, and the caller then reads the text as it stands.
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Mono takes the caption that a title adds out of the designed client height, which cuts the
    ''' buttons off; the height is set again to reach 2 pixels below them, as designed.
    ''' </summary>
    Private Sub InputBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ClientSize = New Size(Me.ClientSize.Width, cmdOK.Bottom + 2)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        retVal = False
        Me.Close()
    End Sub


    Private Sub textBox1_KeyPress( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs _
        ) Handles textBox1.KeyPress
        If IsNumeric Then
            ' The character representing the pressed key is stored
            ' in KeyChar. Check to see if it is a non-numeric character.
            If e.KeyChar <> ControlChars.Back AndAlso _
                Not Char.IsDigit(e.KeyChar) Then
                ' An invalid character was pressed. Set Handled to True
                ' so the invalid character is not processed by the control.
                e.Handled = True
                Exit Sub
            End If
        End If
    End Sub
    Public Shared Function ShowInputBox( _
            ByVal isNumeric As Boolean, _
            ByVal Title As String, _
            ByVal Description As String _
        ) As String
        Dim box As New InputBox
        box.IsNumeric = isNumeric
        If Not isNumeric Then
            ' The designer sets MaxLength to 8, so numeric mode allows 8 digits and text mode
            ' allows 100.
            box.textBox1.MaxLength = 100
        End If
        box.Text = Title
        box.lblDescription.Text = Description
        box.ShowDialog()
        ShowInputBox = box.textBox1.Text
        box.Dispose()
    End Function

    Public Shared Function ShowInputBox( _
            ByVal isNumeric As Boolean, _
            ByVal Description As String _
        ) As String
        Dim box As New InputBox
        box.IsNumeric = isNumeric
        If Not isNumeric Then
            box.textBox1.MaxLength = 100
        End If
        box.lblDescription.Text = Description
        box.ShowDialog()
        ShowInputBox = box.textBox1.Text
        box.Dispose()
    End Function

    Public Shared Function ShowInputBox( _
            ByVal isNumeric As Boolean, _
            ByVal Title As String, _
            ByVal Description As String, _
            ByVal [Default] As String _
        ) As String
        Dim box As New InputBox
        box.IsNumeric = isNumeric
        If Not isNumeric Then
            box.textBox1.MaxLength = 100
        End If
        box.Text = Title
        box.textBox1.Text = [Default]
        box.lblDescription.Text = Description
        box.ShowDialog()
        ShowInputBox = box.textBox1.Text
        box.Dispose()
    End Function

    Public Shared Function ShowMissingDates(ByVal pstrDates As String) As Boolean
        Dim box As New InputBox
        box.cmdDownload.Visible = True
        box.listDates.Visible = True
        ' This button still sets retVal to False, so it acts as Cancel here.
        box.cmdOK.Text = "&Cancel"
        box.textBox1.Visible = False
        box.Text = "Data Missing For Dates"
        box.lblDescription.Visible = False

        pstrDates = pstrDates.Replace("~", "").Trim
        Dim f() As String = pstrDates.Split(New Char() {"|"c})
        Dim i As Short
        ' Starts at 1, so any text before the first "|" is dropped. For example, "~|a|b" becomes
        ' "|a|b", splits to {"", "a", "b"}, and lists a and b. An empty string yields no items.
        For i = 1 To CShort(f.Length - 1)
            box.listDates.Items.Add("  -  " + f(i))
        Next
        retVal = False
        box.ShowDialog()
        ShowMissingDates = retVal
        box.Dispose()
    End Function

    Private Sub cmdDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownload.Click
        retVal = True
        Me.Close()
    End Sub
End Class
