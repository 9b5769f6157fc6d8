Partial Class frmMTMPL
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents lblMTM As System.Windows.Forms.Label
    Friend WithEvents lblPL As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents txtMTM As System.Windows.Forms.Label
    Friend WithEvents txtPL As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.Label

    'This call is required by the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblMTM = New System.Windows.Forms.Label
        Me.lblPL = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.txtMTM = New System.Windows.Forms.Label
        Me.txtPL = New System.Windows.Forms.Label
        Me.txtTotal = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblMTM
        '
        Me.lblMTM.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMTM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMTM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTM.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblMTM.Location = New System.Drawing.Point(0, 0)
        Me.lblMTM.Name = "lblMTM"
        Me.lblMTM.Size = New System.Drawing.Size(100, 16)
        Me.lblMTM.TabIndex = 0
        Me.lblMTM.Text = "Net MTM"
        Me.lblMTM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPL
        '
        Me.lblPL.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPL.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblPL.Location = New System.Drawing.Point(100, 0)
        Me.lblPL.Name = "lblPL"
        Me.lblPL.Size = New System.Drawing.Size(100, 16)
        Me.lblPL.TabIndex = 1
        Me.lblPL.Text = "Net PL"
        Me.lblPL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblTotal.Location = New System.Drawing.Point(199, 0)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(100, 16)
        Me.lblTotal.TabIndex = 2
        Me.lblTotal.Text = "Total"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMTM
        '
        Me.txtMTM.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtMTM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMTM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMTM.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtMTM.Location = New System.Drawing.Point(0, 16)
        Me.txtMTM.Name = "txtMTM"
        Me.txtMTM.Size = New System.Drawing.Size(100, 16)
        Me.txtMTM.TabIndex = 3
        Me.txtMTM.Text = "0"
        Me.txtMTM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPL
        '
        Me.txtPL.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtPL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPL.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtPL.Location = New System.Drawing.Point(100, 16)
        Me.txtPL.Name = "txtPL"
        Me.txtPL.Size = New System.Drawing.Size(100, 16)
        Me.txtPL.TabIndex = 4
        Me.txtPL.Text = "0"
        Me.txtPL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTotal
        '
        Me.txtTotal.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtTotal.Location = New System.Drawing.Point(199, 16)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(100, 16)
        Me.txtTotal.TabIndex = 5
        Me.txtTotal.Text = "0"
        Me.txtTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMTMPL
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(299, 32)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.txtPL)
        Me.Controls.Add(Me.txtMTM)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.lblPL)
        Me.Controls.Add(Me.lblMTM)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmMTMPL"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
