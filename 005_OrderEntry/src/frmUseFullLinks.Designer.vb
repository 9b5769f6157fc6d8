Partial Class frmUseFullLinks
    Inherits GUI.cmpForm

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ctlWebBrowser As AxSHDocVw.AxWebBrowser
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmUseFullLinks))
        Me.ctlWebBrowser = New AxSHDocVw.AxWebBrowser
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctlWebBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 583)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(762, 22)
        '
        'ctlWebBrowser
        '
        Me.ctlWebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlWebBrowser.Enabled = True
        Me.ctlWebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.ctlWebBrowser.OcxState = CType(resources.GetObject("ctlWebBrowser.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ctlWebBrowser.Size = New System.Drawing.Size(762, 583)
        Me.ctlWebBrowser.TabIndex = 4
        '
        'frmUseFullLinks
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(762, 605)
        Me.Controls.Add(Me.ctlWebBrowser)
        Me.IS_OpenInTab = False
        Me.Location = New System.Drawing.Point(240, 0)
        Me.MyText = "Usefull Link"
        Me.Name = "frmUseFullLinks"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Usefull Link"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.ctlWebBrowser, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctlWebBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
