Partial Class MarketWatchControl

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        '
        'MarketWatchControl
        '
        Me.AllowDrop = True
        Me.Name = "MarketWatchControl"
        Me.Size = New System.Drawing.Size(352, 176)

    End Sub

End Class
