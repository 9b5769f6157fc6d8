Partial Class frmDeltaDownload

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlFTP = New GUI.cmpPanel(Me.components)
        Me.lblScreensDownloadStatus = New GUI.cmpLabel(Me.components)
        Me.lblMstrsDownloadStatus = New GUI.cmpLabel(Me.components)
        Me.pnlScreensDownload = New GUI.cmpPanel(Me.components)
        Me.pbarScreensDownload = New System.Windows.Forms.ProgressBar
        Me.lblScreensDownload = New GUI.cmpLabel(Me.components)
        Me.pnlMastersDownload = New GUI.cmpPanel(Me.components)
        Me.pbarMastersDownload = New System.Windows.Forms.ProgressBar
        Me.lblMastersDownload = New GUI.cmpLabel(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.CmpGroupBox1 = New GUI.cmpGroupBox(Me.components)
        Me.optHttp = New GUI.cmpRadioButton(Me.components)
        Me.optPartial = New GUI.cmpRadioButton(Me.components)
        Me.optFtp = New GUI.cmpRadioButton(Me.components)
        Me.grpDownload = New GUI.cmpGroupBox(Me.components)
        Me.chkScreens = New GUI.cmpCheckbox(Me.components)
        Me.chkMasters = New GUI.cmpCheckbox(Me.components)
        Me.btnDownload = New GUI.cmpButton(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFTP.SuspendLayout()
        Me.pnlScreensDownload.SuspendLayout()
        Me.pnlMastersDownload.SuspendLayout()
        Me.CmpGroupBox1.SuspendLayout()
        Me.grpDownload.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 141)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(378, 21)
        '
        'pnlFTP
        '
        Me.pnlFTP.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFTP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlFTP.Controls.Add(Me.lblScreensDownloadStatus)
        Me.pnlFTP.Controls.Add(Me.lblMstrsDownloadStatus)
        Me.pnlFTP.Controls.Add(Me.pnlScreensDownload)
        Me.pnlFTP.Controls.Add(Me.pnlMastersDownload)
        Me.pnlFTP.Controls.Add(Me.btnCancel)
        Me.pnlFTP.Controls.Add(Me.CmpGroupBox1)
        Me.pnlFTP.Controls.Add(Me.grpDownload)
        Me.pnlFTP.Controls.Add(Me.btnDownload)
        Me.pnlFTP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFTP.Location = New System.Drawing.Point(0, 0)
        Me.pnlFTP.Name = "pnlFTP"
        Me.pnlFTP.Size = New System.Drawing.Size(378, 141)
        Me.pnlFTP.SkipBackColorOverride = False
        Me.pnlFTP.TabIndex = 18
        '
        'lblScreensDownloadStatus
        '
        Me.lblScreensDownloadStatus.AutoSize = True
        Me.lblScreensDownloadStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblScreensDownloadStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblScreensDownloadStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblScreensDownloadStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScreensDownloadStatus.Location = New System.Drawing.Point(24, 332)
        Me.lblScreensDownloadStatus.Name = "lblScreensDownloadStatus"
        Me.lblScreensDownloadStatus.Size = New System.Drawing.Size(0, 16)
        Me.lblScreensDownloadStatus.SkipBackColorOverride = False
        Me.lblScreensDownloadStatus.SkipFontOverride = False
        Me.lblScreensDownloadStatus.SkipForeColorOverride = True
        Me.lblScreensDownloadStatus.TabIndex = 7
        '
        'lblMstrsDownloadStatus
        '
        Me.lblMstrsDownloadStatus.AutoSize = True
        Me.lblMstrsDownloadStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblMstrsDownloadStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMstrsDownloadStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMstrsDownloadStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMstrsDownloadStatus.Location = New System.Drawing.Point(48, 316)
        Me.lblMstrsDownloadStatus.Name = "lblMstrsDownloadStatus"
        Me.lblMstrsDownloadStatus.Size = New System.Drawing.Size(0, 16)
        Me.lblMstrsDownloadStatus.SkipBackColorOverride = False
        Me.lblMstrsDownloadStatus.SkipFontOverride = False
        Me.lblMstrsDownloadStatus.SkipForeColorOverride = True
        Me.lblMstrsDownloadStatus.TabIndex = 6
        '
        'pnlScreensDownload
        '
        Me.pnlScreensDownload.BackColor = System.Drawing.SystemColors.Control
        Me.pnlScreensDownload.Controls.Add(Me.pbarScreensDownload)
        Me.pnlScreensDownload.Controls.Add(Me.lblScreensDownload)
        Me.pnlScreensDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlScreensDownload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlScreensDownload.Location = New System.Drawing.Point(6, 185)
        Me.pnlScreensDownload.Name = "pnlScreensDownload"
        Me.pnlScreensDownload.Size = New System.Drawing.Size(358, 33)
        Me.pnlScreensDownload.SkipBackColorOverride = False
        Me.pnlScreensDownload.TabIndex = 5
        Me.pnlScreensDownload.Visible = False
        '
        'pbarScreensDownload
        '
        Me.pbarScreensDownload.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbarScreensDownload.Location = New System.Drawing.Point(0, 22)
        Me.pbarScreensDownload.Name = "pbarScreensDownload"
        Me.pbarScreensDownload.Size = New System.Drawing.Size(358, 11)
        Me.pbarScreensDownload.TabIndex = 1
        '
        'lblScreensDownload
        '
        Me.lblScreensDownload.AutoSize = True
        Me.lblScreensDownload.BackColor = System.Drawing.SystemColors.Control
        Me.lblScreensDownload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblScreensDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblScreensDownload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScreensDownload.Location = New System.Drawing.Point(0, 7)
        Me.lblScreensDownload.Name = "lblScreensDownload"
        Me.lblScreensDownload.Size = New System.Drawing.Size(28, 16)
        Me.lblScreensDownload.SkipBackColorOverride = False
        Me.lblScreensDownload.SkipFontOverride = False
        Me.lblScreensDownload.SkipForeColorOverride = True
        Me.lblScreensDownload.TabIndex = 0
        Me.lblScreensDownload.Text = "label"
        '
        'pnlMastersDownload
        '
        Me.pnlMastersDownload.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMastersDownload.Controls.Add(Me.pbarMastersDownload)
        Me.pnlMastersDownload.Controls.Add(Me.lblMastersDownload)
        Me.pnlMastersDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMastersDownload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMastersDownload.Location = New System.Drawing.Point(6, 171)
        Me.pnlMastersDownload.Name = "pnlMastersDownload"
        Me.pnlMastersDownload.Size = New System.Drawing.Size(358, 33)
        Me.pnlMastersDownload.SkipBackColorOverride = False
        Me.pnlMastersDownload.TabIndex = 4
        Me.pnlMastersDownload.Visible = False
        '
        'pbarMastersDownload
        '
        Me.pbarMastersDownload.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbarMastersDownload.Location = New System.Drawing.Point(0, 22)
        Me.pbarMastersDownload.Name = "pbarMastersDownload"
        Me.pbarMastersDownload.Size = New System.Drawing.Size(358, 11)
        Me.pbarMastersDownload.TabIndex = 1
        '
        'lblMastersDownload
        '
        Me.lblMastersDownload.AutoSize = True
        Me.lblMastersDownload.BackColor = System.Drawing.SystemColors.Control
        Me.lblMastersDownload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMastersDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMastersDownload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMastersDownload.Location = New System.Drawing.Point(0, 7)
        Me.lblMastersDownload.Name = "lblMastersDownload"
        Me.lblMastersDownload.Size = New System.Drawing.Size(28, 16)
        Me.lblMastersDownload.SkipBackColorOverride = False
        Me.lblMastersDownload.SkipFontOverride = False
        Me.lblMastersDownload.SkipForeColorOverride = True
        Me.lblMastersDownload.TabIndex = 0
        Me.lblMastersDownload.Text = "label"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(246, 123)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(80, 16)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        '
        'CmpGroupBox1
        '
        Me.CmpGroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpGroupBox1.Controls.Add(Me.optHttp)
        Me.CmpGroupBox1.Controls.Add(Me.optPartial)
        Me.CmpGroupBox1.Controls.Add(Me.optFtp)
        Me.CmpGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpGroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpGroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpGroupBox1.Location = New System.Drawing.Point(47, 7)
        Me.CmpGroupBox1.Name = "CmpGroupBox1"
        Me.CmpGroupBox1.Size = New System.Drawing.Size(280, 45)
        Me.CmpGroupBox1.SkipBackColorOverride = False
        Me.CmpGroupBox1.SkipFontOverride = False
        Me.CmpGroupBox1.SkipForeColorOverride = False
        Me.CmpGroupBox1.TabIndex = 0
        Me.CmpGroupBox1.TabStop = False
        Me.CmpGroupBox1.Text = "Type"
        '
        'optHttp
        '
        Me.optHttp.BackColor = System.Drawing.SystemColors.Control
        Me.optHttp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optHttp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHttp.Location = New System.Drawing.Point(96, 15)
        Me.optHttp.Name = "optHttp"
        Me.optHttp.Size = New System.Drawing.Size(72, 22)
        Me.optHttp.SkipBackColorOverride = False
        Me.optHttp.SkipFontOverride = False
        Me.optHttp.SkipForeColorOverride = False
        Me.optHttp.TabIndex = 1
        Me.optHttp.Text = "HTTP"
        '
        'optPartial
        '
        Me.optPartial.BackColor = System.Drawing.SystemColors.Control
        Me.optPartial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optPartial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPartial.Location = New System.Drawing.Point(176, 15)
        Me.optPartial.Name = "optPartial"
        Me.optPartial.Size = New System.Drawing.Size(72, 22)
        Me.optPartial.SkipBackColorOverride = False
        Me.optPartial.SkipFontOverride = False
        Me.optPartial.SkipForeColorOverride = False
        Me.optPartial.TabIndex = 2
        Me.optPartial.Text = "Partial"
        '
        'optFtp
        '
        Me.optFtp.BackColor = System.Drawing.SystemColors.Control
        Me.optFtp.Checked = True
        Me.optFtp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optFtp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFtp.Location = New System.Drawing.Point(24, 15)
        Me.optFtp.Name = "optFtp"
        Me.optFtp.Size = New System.Drawing.Size(64, 22)
        Me.optFtp.SkipBackColorOverride = False
        Me.optFtp.SkipFontOverride = False
        Me.optFtp.SkipForeColorOverride = False
        Me.optFtp.TabIndex = 0
        Me.optFtp.TabStop = True
        Me.optFtp.Text = "FTP"
        '
        'grpDownload
        '
        Me.grpDownload.BackColor = System.Drawing.SystemColors.Control
        Me.grpDownload.Controls.Add(Me.chkScreens)
        Me.grpDownload.Controls.Add(Me.chkMasters)
        Me.grpDownload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpDownload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDownload.Location = New System.Drawing.Point(47, 59)
        Me.grpDownload.Name = "grpDownload"
        Me.grpDownload.Size = New System.Drawing.Size(280, 61)
        Me.grpDownload.SkipBackColorOverride = False
        Me.grpDownload.SkipFontOverride = False
        Me.grpDownload.SkipForeColorOverride = False
        Me.grpDownload.TabIndex = 1
        Me.grpDownload.TabStop = False
        Me.grpDownload.Text = "Download"
        '
        'chkScreens
        '
        Me.chkScreens.BackColor = System.Drawing.SystemColors.Control
        Me.chkScreens.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkScreens.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkScreens.Location = New System.Drawing.Point(16, 37)
        Me.chkScreens.Name = "chkScreens"
        Me.chkScreens.Size = New System.Drawing.Size(232, 16)
        Me.chkScreens.SkipBackColorOverride = False
        Me.chkScreens.SkipFontOverride = False
        Me.chkScreens.SkipForeColorOverride = False
        Me.chkScreens.TabIndex = 1
        Me.chkScreens.Text = "Download Screens"
        Me.chkScreens.Visible = False
        '
        'chkMasters
        '
        Me.chkMasters.BackColor = System.Drawing.SystemColors.Control
        Me.chkMasters.Checked = True
        Me.chkMasters.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMasters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMasters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMasters.Location = New System.Drawing.Point(16, 15)
        Me.chkMasters.Name = "chkMasters"
        Me.chkMasters.Size = New System.Drawing.Size(232, 16)
        Me.chkMasters.SkipBackColorOverride = False
        Me.chkMasters.SkipFontOverride = False
        Me.chkMasters.SkipForeColorOverride = False
        Me.chkMasters.TabIndex = 0
        Me.chkMasters.Text = "Download Masters"
        '
        'btnDownload
        '
        Me.btnDownload.ChangeBackGroundImageAtRunTime = False
        Me.btnDownload.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDownload.Location = New System.Drawing.Point(158, 123)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.OverrideForeColor = False
        Me.btnDownload.Size = New System.Drawing.Size(80, 16)
        Me.btnDownload.TabIndex = 2
        Me.btnDownload.Text = "&Download"
        '
        'frmDeltaDownload
        '
        Me.AcceptButton = Me.btnDownload
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(378, 162)
        Me.Controls.Add(Me.pnlFTP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Delta Download"
        Me.Name = "frmDeltaDownload"
        Me.Text = "Delta Download"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlFTP, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFTP.ResumeLayout(False)
        Me.pnlScreensDownload.ResumeLayout(False)
        Me.pnlMastersDownload.ResumeLayout(False)
        Me.CmpGroupBox1.ResumeLayout(False)
        Me.grpDownload.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlFTP As GUI.cmpPanel
    Friend WithEvents btnDownload As GUI.cmpButton
    Friend WithEvents grpDownload As GUI.cmpGroupBox
    Friend WithEvents optFtp As GUI.cmpRadioButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents optHttp As GUI.cmpRadioButton
    Friend WithEvents optPartial As GUI.cmpRadioButton
    Friend WithEvents CmpGroupBox1 As GUI.cmpGroupBox
    Friend WithEvents chkMasters As GUI.cmpCheckbox
    Friend WithEvents chkScreens As GUI.cmpCheckbox
    Friend WithEvents pnlMastersDownload As GUI.cmpPanel
    Friend WithEvents pbarMastersDownload As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlScreensDownload As GUI.cmpPanel
    Friend WithEvents pbarScreensDownload As System.Windows.Forms.ProgressBar
    Friend WithEvents lblScreensDownload As GUI.cmpLabel
    Friend WithEvents lblMastersDownload As GUI.cmpLabel
    Friend WithEvents lblMstrsDownloadStatus As GUI.cmpLabel
    Friend WithEvents lblScreensDownloadStatus As GUI.cmpLabel

#End Region

End Class
