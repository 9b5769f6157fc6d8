Partial Class frmUploadBulkOrders
    Inherits GUI.cmpForm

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

    Friend WithEvents pnlFile As GUI.cmpPanel
    Friend WithEvents lblFileName As GUI.cmpLabel
    Friend WithEvents txtFileName As GUI.cmpTextbox
    Friend WithEvents btnBrowse As GUI.cmpButton
    Friend WithEvents btnUpload As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents lvwOrders As System.Windows.Forms.ListView

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlFile = New GUI.cmpPanel(Me.components)
        Me.lblFileName = New GUI.cmpLabel(Me.components)
        Me.txtFileName = New GUI.cmpTextbox(Me.components)
        Me.btnBrowse = New GUI.cmpButton(Me.components)
        Me.btnUpload = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.lvwOrders = New System.Windows.Forms.ListView
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 317)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(655, 21)
        '
        'pnlFile
        '
        Me.pnlFile.Controls.Add(Me.lblFileName)
        Me.pnlFile.Controls.Add(Me.txtFileName)
        Me.pnlFile.Controls.Add(Me.btnBrowse)
        Me.pnlFile.Controls.Add(Me.btnUpload)
        Me.pnlFile.Controls.Add(Me.btnClose)
        Me.pnlFile.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFile.Location = New System.Drawing.Point(0, 0)
        Me.pnlFile.Name = "pnlFile"
        Me.pnlFile.Size = New System.Drawing.Size(655, 32)
        Me.pnlFile.TabIndex = 0
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.Location = New System.Drawing.Point(8, 9)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(23, 16)
        Me.lblFileName.TabIndex = 0
        Me.lblFileName.Text = "File"
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(40, 6)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.ReadOnly = True
        Me.txtFileName.Size = New System.Drawing.Size(330, 20)
        Me.txtFileName.TabIndex = 1
        '
        'btnBrowse
        '
        Me.btnBrowse.ChangeBackGroundImageAtRunTime = False
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnBrowse.Location = New System.Drawing.Point(378, 7)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.OverrideForeColor = False
        Me.btnBrowse.Size = New System.Drawing.Size(65, 18)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "&Browse"
        '
        'btnUpload
        '
        Me.btnUpload.ChangeBackGroundImageAtRunTime = False
        Me.btnUpload.Enabled = False
        Me.btnUpload.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUpload.Location = New System.Drawing.Point(449, 7)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.OverrideForeColor = False
        Me.btnUpload.Size = New System.Drawing.Size(65, 18)
        Me.btnUpload.TabIndex = 3
        Me.btnUpload.Text = "&Upload"
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(520, 7)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(65, 18)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "&Close"
        '
        'lvwOrders
        '
        Me.lvwOrders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwOrders.FullRowSelect = True
        Me.lvwOrders.GridLines = True
        Me.lvwOrders.Location = New System.Drawing.Point(0, 32)
        Me.lvwOrders.Name = "lvwOrders"
        Me.lvwOrders.Size = New System.Drawing.Size(655, 285)
        Me.lvwOrders.TabIndex = 5
        Me.lvwOrders.View = System.Windows.Forms.View.Details
        '
        'frmUploadBulkOrders
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(655, 338)
        Me.Controls.Add(Me.lvwOrders)
        Me.Controls.Add(Me.pnlFile)
        Me.MyText = "Upload Bulk Orders"
        Me.Name = "frmUploadBulkOrders"
        Me.Text = "Upload Bulk Orders"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlFile, 0)
        Me.Controls.SetChildIndex(Me.lvwOrders, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFile.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
