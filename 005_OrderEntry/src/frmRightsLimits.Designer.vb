Option Strict On
Option Explicit On 

Partial Class frmRightsLimits
    Inherits GUI.cmpForm

    Friend WithEvents ctlRightsLimits As UserConfiguration.RightsLimits
    'Required by the Windows Form Designer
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
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ctlRightsLimits = New UserConfiguration.RightsLimits()
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 424)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(750, 22)
        '
        'ctlRightsLimits
        '
        Me.ctlRightsLimits.AutoScroll = True
        Me.ctlRightsLimits.BackColor = System.Drawing.SystemColors.Control
        Me.ctlRightsLimits.CallingForm = Nothing
        Me.ctlRightsLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlRightsLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlRightsLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlRightsLimits.GetCallerName = Nothing
        Me.ctlRightsLimits.Id = CType(-1, Long)
        Me.ctlRightsLimits.IsMdiChild = False
        Me.ctlRightsLimits.Level = 0
        Me.ctlRightsLimits.ListRightLimits = Nothing
        Me.ctlRightsLimits.Location = New System.Drawing.Point(0, 19)
        Me.ctlRightsLimits.Name = "ctlRightsLimits"
        Me.ctlRightsLimits.ProfileId = Nothing
        Me.ctlRightsLimits.ProfileName = Nothing
        Me.ctlRightsLimits.ProfileVisible = False
        Me.ctlRightsLimits.Size = New System.Drawing.Size(750, 405)
        Me.ctlRightsLimits.SkipOverride = False
        Me.ctlRightsLimits.TabIndex = 3
        Me.ctlRightsLimits.UseAcceptButton = True
        Me.ctlRightsLimits.UseCancelButton = True
        '
        'frmRightsLimits
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(750, 446)
        Me.Controls.Add(Me.ctlRightsLimits)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(752, 448)
        Me.IS_OpenInTab = False
        Me.MyText = "RightsLimits"
        Me.Name = "frmRightsLimits"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.ctlRightsLimits, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
