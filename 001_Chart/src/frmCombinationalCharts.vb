''' <summary>
''' Dialog that reports the chosen price and volume chart indexes through a shared event on OK;
''' Cancel and Escape just close it.
''' </summary>
Public Class frmCombinationalCharts
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' Returns only when both boxes are empty; if one is filled, the other's SelectedIndex is
        ' passed as is, -1 when nothing is selected.
        If Me.cboPriceChartType.Text = "" AndAlso Me.cboVolChartType.Text = "" Then
            Exit Sub
        Else
            RaiseEvent onChartTypeSelection(Me.cboPriceChartType.SelectedIndex, Me.cboVolChartType.SelectedIndex)
            Me.Close()
        End If

    End Sub

    Private Sub frmCombinationalCharts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Shared, so listeners subscribe on the class itself and receive selections from every
    ''' instance.
    ''' </summary>
    Public Shared Event onChartTypeSelection(ByVal pintPriceChart As Integer, ByVal pintVolChart As Integer)

End Class
