<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScripAdd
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

    Friend WithEvents ctlScriptAdd As ScripAddMultiLeggedDummy

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ctlScriptAdd = New ScripAddMultiLeggedDummy
        Me.SuspendLayout()
        '
        'ctlScriptAdd
        '
        Me.ctlScriptAdd.BackColor = System.Drawing.Color.AliceBlue
        Me.ctlScriptAdd.BussinessLogic = Nothing
        Me.ctlScriptAdd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlScriptAdd.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ctlScriptAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlScriptAdd.Location = New System.Drawing.Point(0, 0)
        Me.ctlScriptAdd.MarketWatchId = 0
        Me.ctlScriptAdd.Name = "ctlScriptAdd"
        Me.ctlScriptAdd.NumberOfLegs = 1
        Me.ctlScriptAdd.RowNo = 0
        Me.ctlScriptAdd.Size = New System.Drawing.Size(1016, 43)
        Me.ctlScriptAdd.SkipOverride = False
        Me.ctlScriptAdd.TabIndex = 2
        '
        'frmScripAdd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(1016, 43)
        Me.Controls.Add(Me.ctlScriptAdd)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScripAdd"
        Me.ShowInTaskbar = False
        Me.Text = "Add Scrip/Contract"
        Me.ResumeLayout(False)

    End Sub

End Class
