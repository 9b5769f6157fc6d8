Partial Class frmContactUs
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

    Friend WithEvents lblClientName As GUI.cmpLabel
    Friend WithEvents lblSebiRegNo As GUI.cmpLabel
    Friend WithEvents lblWebSite As GUI.cmpLabel
    Friend WithEvents lnkWebSite As System.Windows.Forms.LinkLabel
    Friend WithEvents btnClose As GUI.cmpButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblClientName = New GUI.cmpLabel(Me.components)
        Me.lblSebiRegNo = New GUI.cmpLabel(Me.components)
        Me.lblWebSite = New GUI.cmpLabel(Me.components)
        Me.lnkWebSite = New System.Windows.Forms.LinkLabel
        Me.btnClose = New GUI.cmpButton(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 147)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(300, 21)
        '
        'lblClientName
        '
        Me.lblClientName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblClientName.Location = New System.Drawing.Point(12, 12)
        Me.lblClientName.Name = "lblClientName"
        Me.lblClientName.Size = New System.Drawing.Size(276, 18)
        Me.lblClientName.TabIndex = 0
        '
        'lblSebiRegNo
        '
        Me.lblSebiRegNo.Location = New System.Drawing.Point(12, 36)
        Me.lblSebiRegNo.Name = "lblSebiRegNo"
        Me.lblSebiRegNo.Size = New System.Drawing.Size(276, 18)
        Me.lblSebiRegNo.TabIndex = 1
        '
        'lblWebSite
        '
        Me.lblWebSite.Location = New System.Drawing.Point(12, 60)
        Me.lblWebSite.Name = "lblWebSite"
        Me.lblWebSite.Size = New System.Drawing.Size(276, 18)
        Me.lblWebSite.TabIndex = 2
        '
        'lnkWebSite
        '
        Me.lnkWebSite.Location = New System.Drawing.Point(12, 84)
        Me.lnkWebSite.Name = "lnkWebSite"
        Me.lnkWebSite.Size = New System.Drawing.Size(276, 18)
        Me.lnkWebSite.TabIndex = 3
        Me.lnkWebSite.TabStop = True
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(118, 117)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(65, 18)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "&Close"
        '
        'frmContactUs
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(300, 168)
        Me.Controls.Add(Me.lblClientName)
        Me.Controls.Add(Me.lblSebiRegNo)
        Me.Controls.Add(Me.lblWebSite)
        Me.Controls.Add(Me.lnkWebSite)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MyText = "Contact Us"
        Me.Name = "frmContactUs"
        Me.Text = "Contact Us"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
