Partial Class frmAbout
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTitle As GUI.cmpLabel
    Friend WithEvents lblVersion As GUI.cmpLabel
    Friend WithEvents lblClientName As GUI.cmpLabel
    Friend WithEvents lblSebiRegNo As GUI.cmpLabel
    Friend WithEvents lnkWebSite As System.Windows.Forms.LinkLabel
    Friend WithEvents btnOk As GUI.cmpButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblTitle = New GUI.cmpLabel(Me.components)
        Me.lblVersion = New GUI.cmpLabel(Me.components)
        Me.lblClientName = New GUI.cmpLabel(Me.components)
        Me.lblSebiRegNo = New GUI.cmpLabel(Me.components)
        Me.lnkWebSite = New System.Windows.Forms.LinkLabel
        Me.btnOk = New GUI.cmpButton(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 171)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(300, 21)
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(12, 12)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(276, 24)
        Me.lblTitle.TabIndex = 0
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(12, 44)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(276, 18)
        Me.lblVersion.TabIndex = 1
        '
        'lblClientName
        '
        Me.lblClientName.Location = New System.Drawing.Point(12, 68)
        Me.lblClientName.Name = "lblClientName"
        Me.lblClientName.Size = New System.Drawing.Size(276, 18)
        Me.lblClientName.TabIndex = 2
        '
        'lblSebiRegNo
        '
        Me.lblSebiRegNo.Location = New System.Drawing.Point(12, 92)
        Me.lblSebiRegNo.Name = "lblSebiRegNo"
        Me.lblSebiRegNo.Size = New System.Drawing.Size(276, 18)
        Me.lblSebiRegNo.TabIndex = 3
        '
        'lnkWebSite
        '
        Me.lnkWebSite.Location = New System.Drawing.Point(12, 116)
        Me.lnkWebSite.Name = "lnkWebSite"
        Me.lnkWebSite.Size = New System.Drawing.Size(276, 18)
        Me.lnkWebSite.TabIndex = 4
        Me.lnkWebSite.TabStop = True
        '
        'btnOk
        '
        Me.btnOk.ChangeBackGroundImageAtRunTime = False
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnOk.Location = New System.Drawing.Point(118, 143)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.OverrideForeColor = False
        Me.btnOk.Size = New System.Drawing.Size(65, 18)
        Me.btnOk.TabIndex = 5
        Me.btnOk.Text = "&OK"
        '
        'frmAbout
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnOk
        Me.ClientSize = New System.Drawing.Size(300, 192)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblClientName)
        Me.Controls.Add(Me.lblSebiRegNo)
        Me.Controls.Add(Me.lnkWebSite)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "About"
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
