Partial Class frmMarketAlerts
    Inherits GUI.cmpForm

    Friend WithEvents ctlRichTextBox As GUI.MyRichTextBox

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ctlRichTextBox = New GUI.MyRichTextBox()
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 231)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(904, 22)
        '
        'ctlRichTextBox
        '
        Me.ctlRichTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlRichTextBox.Location = New System.Drawing.Point(0, 0)
        Me.ctlRichTextBox.Name = "ctlRichTextBox"
        Me.ctlRichTextBox.Size = New System.Drawing.Size(904, 253)
        Me.ctlRichTextBox.TabIndex = 0
        Me.ctlRichTextBox.Text = ""
        '
        'frmMarketAlerts
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(904, 253)
        Me.Controls.Add(Me.ctlRichTextBox)
        Me.IS_OpenInTab = False
        Me.MyText = "Market Alerts"
        Me.Name = "frmMarketAlerts"
        Me.Text = "Market Alerts"
        Me.Controls.SetChildIndex(Me.ctlRichTextBox, 0)
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
