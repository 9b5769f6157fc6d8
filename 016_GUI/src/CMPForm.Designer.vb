Partial Class cmpForm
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

    Protected Friend WithEvents sbarStatusBar As System.Windows.Forms.StatusBar
    Protected Friend WithEvents sbpTotal As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpForRightAlignment As System.Windows.Forms.StatusBarPanel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cmpForm))
        Me.sbarStatusBar = New System.Windows.Forms.StatusBar
        Me.sbpForRightAlignment = New System.Windows.Forms.StatusBarPanel
        Me.sbpTotal = New System.Windows.Forms.StatusBarPanel
        CType(Me.sbpForRightAlignment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 232)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpForRightAlignment, Me.sbpTotal})
        Me.sbarStatusBar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.sbarStatusBar.ShowPanels = True
        Me.sbarStatusBar.Size = New System.Drawing.Size(872, 22)
        Me.sbarStatusBar.TabIndex = 1
        Me.sbarStatusBar.Visible = False
        '
        'sbpForRightAlignment
        '
        Me.sbpForRightAlignment.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpForRightAlignment.Width = 846
        '
        'sbpTotal
        '
        Me.sbpTotal.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.sbpTotal.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpTotal.Width = 10
        '
        'cmpForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(147, Byte), CType(222, Byte))
        Me.ClientSize = New System.Drawing.Size(872, 254)
        Me.Controls.Add(Me.sbarStatusBar)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "cmpForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.sbpForRightAlignment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
