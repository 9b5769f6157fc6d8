' Stand-in for AxMSComDlg.AxCommonDialog, the Windows Forms wrapper of the common dialog ActiveX
' control (comdlg32.ocx is not to be had): ShowColor and ShowSave hand on to the Windows Forms
' ColorDialog and SaveFileDialog; Color (an OLE colour) and FileName keep what the user chose.
Imports System.ComponentModel

Public Class AxCommonDialog
    Inherits Control
    Implements ISupportInitialize

    Public Property Filter() As String = ""
    Public Property FileName() As String = ""
    Public Property Color() As Integer
    Public Property OcxState() As AxHost.State

    Public Sub New()
        Visible = False
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

    ''' <summary>
    ''' A cancelled dialog leaves Color as it was.
    ''' </summary>
    Public Sub ShowColor()
        Using objDialog As New ColorDialog
            objDialog.Color = ColorTranslator.FromOle(Color)
            If objDialog.ShowDialog() = DialogResult.OK Then Color = ColorTranslator.ToOle(objDialog.Color)
        End Using
    End Sub

    ''' <summary>
    ''' A cancelled dialog leaves FileName as it was.
    ''' </summary>
    Public Sub ShowSave()
        Using objDialog As New SaveFileDialog
            objDialog.Filter = Filter
            objDialog.FileName = FileName
            If objDialog.ShowDialog() = DialogResult.OK Then FileName = objDialog.FileName
        End Using
    End Sub
End Class
