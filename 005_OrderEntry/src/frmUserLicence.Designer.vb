Partial Class frmUserLicence
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ctlListUserLicences As UserConfiguration.ListUserLicences

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ctlListUserLicences = New UserConfiguration.ListUserLicences
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 370)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(664, 22)
        '
        'ctlListUserLicences
        '
        Me.ctlListUserLicences.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListUserLicences.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListUserLicences.Location = New System.Drawing.Point(0, 0)
        Me.ctlListUserLicences.Name = "ctlListUserLicences"
        Me.ctlListUserLicences.Size = New System.Drawing.Size(664, 370)
        Me.ctlListUserLicences.TabIndex = 3
        Me.ctlListUserLicences.UseAcceptButton = True
        Me.ctlListUserLicences.UseCancelButton = True
        '
        'frmUserLicence
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(664, 392)
        Me.Controls.Add(Me.ctlListUserLicences)
        Me.MyText = "User Licence"
        Me.Name = "frmUserLicence"
        Me.Text = "User Licence"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.ctlListUserLicences, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
