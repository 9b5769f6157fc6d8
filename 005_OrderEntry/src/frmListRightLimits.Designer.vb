Partial Class frmListRightLimits
    Inherits GUI.cmpForm

    Friend WithEvents ctlListRightLimits As UserConfiguration.ListRightLimits

    Private components As System.ComponentModel.IContainer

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
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()


        Me.ctlListRightLimits = New UserConfiguration.ListRightLimits()
        Me.SuspendLayout()
        '
        'ctlListRightLimits
        '
        Me.ctlListRightLimits.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.ctlListRightLimits.BackofficeId = Nothing
        Me.ctlListRightLimits.CalledForm = Nothing
        Me.ctlListRightLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListRightLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.ctlListRightLimits.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ctlListRightLimits.IsMdiChild = False
        Me.ctlListRightLimits.Location = New System.Drawing.Point(0, 19)
        Me.ctlListRightLimits.LoginId = Nothing
        Me.ctlListRightLimits.Name = "ctlListRightLimits"
        Me.ctlListRightLimits.ProfileId = Nothing
        Me.ctlListRightLimits.ProfileName = Nothing
        Me.ctlListRightLimits.ProfileVisible = False
        Me.ctlListRightLimits.RightsLimits = Nothing
        Me.ctlListRightLimits.ShowRightsLimits = False
        Me.ctlListRightLimits.Size = New System.Drawing.Size(632, 373)
        Me.ctlListRightLimits.TabIndex = 3
        Me.ctlListRightLimits.UseAcceptButton = True
        Me.ctlListRightLimits.UseCancelButton = True
        Me.ctlListRightLimits.MakeDockableSearchPnl = False
        '
        'frmListRightLimits
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(632, 392)
        Me.Controls.Add(Me.ctlListRightLimits)
        Me.MinimumSize = New System.Drawing.Size(640, 400)
        Me.MyText = "RightLimits"
        Me.Name = "frmListRightLimits"
        Me.Controls.SetChildIndex(Me.ctlListRightLimits, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
