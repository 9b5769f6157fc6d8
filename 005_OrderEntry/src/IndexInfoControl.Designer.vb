Partial Class IndexInfoControl

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblIndexName As GUI.cmpLabel
    Friend WithEvents lblIndexValue As System.Windows.Forms.Label
    Friend WithEvents cmRemoveCntrl As System.Windows.Forms.ContextMenu
    Friend WithEvents mntRemoveIndex As GUI.cmpMenuItem
    Friend WithEvents pnlIndices As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblIndexName = New GUI.cmpLabel(Me.components)
        Me.lblIndexValue = New System.Windows.Forms.Label
        Me.cmRemoveCntrl = New System.Windows.Forms.ContextMenu
        Me.mntRemoveIndex = New GUI.cmpMenuItem(Me.components)
        Me.pnlIndices = New System.Windows.Forms.Panel
        Me.pnlIndices.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblIndexName
        '
        Me.lblIndexName.AutoSize = True
        Me.lblIndexName.BackColor = System.Drawing.SystemColors.Window
        Me.lblIndexName.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblIndexName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIndexName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIndexName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndexName.Location = New System.Drawing.Point(2, 2)
        Me.lblIndexName.Name = "lblIndexName"
        Me.lblIndexName.Size = New System.Drawing.Size(0, 16)
        Me.lblIndexName.SkipBackColorOverride = False
        Me.lblIndexName.SkipFontOverride = False
        Me.lblIndexName.SkipForeColorOverride = False
        Me.lblIndexName.TabIndex = 0
        Me.lblIndexName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIndexValue
        '
        Me.lblIndexValue.ContextMenu = Me.cmRemoveCntrl
        Me.lblIndexValue.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblIndexValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIndexValue.Font = New System.Drawing.Font("Tahoma", 9.25!)
        Me.lblIndexValue.ForeColor = System.Drawing.Color.White
        Me.lblIndexValue.Location = New System.Drawing.Point(2, 2)
        Me.lblIndexValue.Name = "lblIndexValue"
        Me.lblIndexValue.Size = New System.Drawing.Size(200, 14)
        Me.lblIndexValue.TabIndex = 0
        Me.lblIndexValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmRemoveCntrl
        '
        Me.cmRemoveCntrl.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntRemoveIndex})
        '
        'mntRemoveIndex
        '
        Me.mntRemoveIndex.Index = 0
        Me.mntRemoveIndex.OwnerDraw = True
        Me.mntRemoveIndex.Text = "Remove Index"
        '
        'pnlIndices
        '
        Me.pnlIndices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlIndices.ContextMenu = Me.cmRemoveCntrl
        Me.pnlIndices.Controls.Add(Me.lblIndexValue)
        Me.pnlIndices.Controls.Add(Me.lblIndexName)
        Me.pnlIndices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlIndices.DockPadding.All = 2
        Me.pnlIndices.Location = New System.Drawing.Point(0, 0)
        Me.pnlIndices.Name = "pnlIndices"
        Me.pnlIndices.Size = New System.Drawing.Size(192, 20)
        Me.pnlIndices.TabIndex = 1
        '
        'IndexInfoControl
        '
        Me.Controls.Add(Me.pnlIndices)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "IndexInfoControl"
        Me.Size = New System.Drawing.Size(192, 22)
        Me.pnlIndices.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
