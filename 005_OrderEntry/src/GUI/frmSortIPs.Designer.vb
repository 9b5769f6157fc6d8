Partial Class frmSortIPs
#Region "Windows Form Designer generated code "

    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnDown As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents lbxIPs As System.Windows.Forms.ListBox
    Friend WithEvents btnUp As GUI.cmpButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lbxIPs = New System.Windows.Forms.ListBox()
        Me.btnUp = New GUI.cmpButton(Me.components)
        Me.btnDown = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 162)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(242, 22)
        '
        'lbxIPs
        '
        Me.lbxIPs.Location = New System.Drawing.Point(8, 32)
        Me.lbxIPs.Name = "lbxIPs"
        Me.lbxIPs.Size = New System.Drawing.Size(184, 95)
        Me.lbxIPs.TabIndex = 0
        '
        'btnUp
        '
        Me.btnUp.ChangeBackGroundImageAtRunTime = False
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUp.Location = New System.Drawing.Point(195, 48)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.OverrideForeColor = False
        Me.btnUp.Size = New System.Drawing.Size(32, 24)
        Me.btnUp.TabIndex = 1
        Me.btnUp.Text = "Up"
        Me.btnUp.Visible = False
        '
        'btnDown
        '
        Me.btnDown.ChangeBackGroundImageAtRunTime = False
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDown.Location = New System.Drawing.Point(195, 88)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.OverrideForeColor = False
        Me.btnDown.Size = New System.Drawing.Size(32, 24)
        Me.btnDown.TabIndex = 2
        Me.btnDown.Text = "Dn"
        Me.btnDown.Visible = False
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(64, 136)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(77, 23)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "&Save"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(152, 136)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(77, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        '
        'frmSortIPs
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(242, 184)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.lbxIPs)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Sort IPs"
        Me.Name = "frmSortIPs"
        Me.Text = "Sort IPs"
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lbxIPs, 0)
        Me.Controls.SetChildIndex(Me.btnUp, 0)
        Me.Controls.SetChildIndex(Me.btnDown, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
