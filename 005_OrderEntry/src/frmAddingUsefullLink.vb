' Collects a link name and URL, rejects blank entries, then raises LinkAdded, writes the pair
' joined by a pipe to UsefullLinks.txt, and closes the form; Cancel closes without raising or
' writing.
Option Explicit On 
Option Strict On

Imports System 
Imports System.Windows.Forms 
Imports System.ComponentModel 

Imports GUI

Partial Public Class frmAddingUsefullLink
    ''' <summary>
    ''' Raised before the file write, with the text exactly as typed, not trimmed.
    ''' </summary>
    Public Event LinkAdded(ByVal pstrLinkName As String, ByVal pstrLinkURL As String)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' A field holding only spaces counts as empty.
        If txtUrl.Text.Trim.Length = 0 OrElse txtLinkName.Text.Trim.Length = 0 Then
            MessageBox.Show("Please enter both the details.", "ADDING USEFULLLINK", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        RaiseEvent LinkAdded(txtLinkName.Text, txtUrl.Text)
        WriteLinkToFile("UsefullLinks.txt", txtLinkName.Text & "|" & txtUrl.Text, True)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
