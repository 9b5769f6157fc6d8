Partial Class frmDownloadUpdates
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

    Friend WithEvents btnCheckForUpdate As System.Windows.Forms.Button
    Friend WithEvents lvwDetails As System.Windows.Forms.ListView
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDownloadUpdates))
        Me.btnCheckForUpdate = New System.Windows.Forms.Button
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.lvwDetails = New System.Windows.Forms.ListView
        Me.SuspendLayout()
        '
        'btnCheckForUpdate
        '
        Me.btnCheckForUpdate.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnCheckForUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCheckForUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnCheckForUpdate.Location = New System.Drawing.Point(300, 240)
        Me.btnCheckForUpdate.Name = "btnCheckForUpdate"
        Me.btnCheckForUpdate.Size = New System.Drawing.Size(120, 23)
        Me.btnCheckForUpdate.TabIndex = 3
        Me.btnCheckForUpdate.Text = "&Check for Update"
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnUpdate.Location = New System.Drawing.Point(210, 240)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(77, 23)
        Me.btnUpdate.TabIndex = 5
        Me.btnUpdate.Text = "&Update"
        '
        'lvwDetails
        '
        Me.lvwDetails.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
        Me.lvwDetails.CheckBoxes = True
        Me.lvwDetails.Location = New System.Drawing.Point(16, 16)
        Me.lvwDetails.Name = "lvwDetails"
        Me.lvwDetails.Size = New System.Drawing.Size(408, 208)
        Me.lvwDetails.TabIndex = 6
        Me.lvwDetails.View = System.Windows.Forms.View.Details
        '
        'frmDownloadUpdates
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(440, 280)
        Me.Controls.Add(Me.lvwDetails)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnCheckForUpdate)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDownloadUpdates"
        Me.Text = "Download Updates"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

End Class
