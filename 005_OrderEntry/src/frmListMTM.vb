Partial Public Class frmListMTM

    Public Event FormClosing1()
    Public Event FormClosing2()

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        InitializeCustomComponent()
    End Sub

    ''' <summary>
    ''' Both events are raised in order, FormClosing1 first, before the form closes.
    ''' </summary>
    Private Sub frmListMTM_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()
    End Sub

End Class
