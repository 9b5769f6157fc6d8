Partial Class frmFormMaster
    Inherits GUI.cmpForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents txtNewShortcutKey As GUI.cmpTextbox
    Friend WithEvents btnRemove As GUI.cmpButton
    Friend WithEvents lblNewShortCut As GUI.cmpLabel
    Friend WithEvents pnlFormKeyMapping As GUI.cmpPanel
    Friend WithEvents lstFormKeyMapping As System.Windows.Forms.ListBox
    Friend WithEvents txtCurrentKey As GUI.cmpTextbox
    Friend WithEvents lblFormKeyMapping As GUI.cmpLabel
    Friend WithEvents lstFormMaster As System.Windows.Forms.ListBox
    Friend WithEvents ttpKeyMapping As System.Windows.Forms.ToolTip
    Friend WithEvents lblCurrentKey As GUI.cmpLabel
    Friend WithEvents lblFormMaster As GUI.cmpLabel
    Friend WithEvents btnAssign As GUI.cmpButton

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFormMaster))
        Me.pnlFormKeyMapping = New GUI.cmpPanel(Me.components)
        Me.btnRemove = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnAssign = New GUI.cmpButton(Me.components)
        Me.txtNewShortcutKey = New GUI.cmpTextbox(Me.components)
        Me.lblNewShortCut = New GUI.cmpLabel(Me.components)
        Me.txtCurrentKey = New GUI.cmpTextbox(Me.components)
        Me.lblCurrentKey = New GUI.cmpLabel(Me.components)
        Me.lstFormKeyMapping = New System.Windows.Forms.ListBox
        Me.lblFormKeyMapping = New GUI.cmpLabel(Me.components)
        Me.lstFormMaster = New System.Windows.Forms.ListBox
        Me.lblFormMaster = New GUI.cmpLabel(Me.components)
        Me.ttpKeyMapping = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFormKeyMapping.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 266)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(408, 22)
        Me.sbarStatusBar.Visible = True
        '
        'pnlFormKeyMapping
        '
        Me.pnlFormKeyMapping.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFormKeyMapping.Controls.Add(Me.btnRemove)
        Me.pnlFormKeyMapping.Controls.Add(Me.btnCancel)
        Me.pnlFormKeyMapping.Controls.Add(Me.btnAssign)
        Me.pnlFormKeyMapping.Controls.Add(Me.txtNewShortcutKey)
        Me.pnlFormKeyMapping.Controls.Add(Me.lblNewShortCut)
        Me.pnlFormKeyMapping.Controls.Add(Me.txtCurrentKey)
        Me.pnlFormKeyMapping.Controls.Add(Me.lblCurrentKey)
        Me.pnlFormKeyMapping.Controls.Add(Me.lstFormKeyMapping)
        Me.pnlFormKeyMapping.Controls.Add(Me.lblFormKeyMapping)
        Me.pnlFormKeyMapping.Controls.Add(Me.lstFormMaster)
        Me.pnlFormKeyMapping.Controls.Add(Me.lblFormMaster)
        Me.pnlFormKeyMapping.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFormKeyMapping.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFormKeyMapping.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFormKeyMapping.Location = New System.Drawing.Point(0, 19)
        Me.pnlFormKeyMapping.Name = "pnlFormKeyMapping"
        Me.pnlFormKeyMapping.Size = New System.Drawing.Size(408, 247)
        Me.pnlFormKeyMapping.SkipBackColorOverride = False
        Me.pnlFormKeyMapping.TabIndex = 12
        '
        'btnRemove
        '
        Me.btnRemove.BackgroundImage = CType(resources.GetObject("btnRemove.BackgroundImage"), System.Drawing.Image)
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemove.Location = New System.Drawing.Point(168, 216)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(72, 24)
        Me.btnRemove.TabIndex = 6
        Me.btnRemove.Text = "Remove"
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(264, 216)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Close"
        '
        'btnAssign
        '
        Me.btnAssign.BackgroundImage = CType(resources.GetObject("btnAssign.BackgroundImage"), System.Drawing.Image)
        Me.btnAssign.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAssign.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAssign.Location = New System.Drawing.Point(72, 216)
        Me.btnAssign.Name = "btnAssign"
        Me.btnAssign.Size = New System.Drawing.Size(72, 24)
        Me.btnAssign.TabIndex = 5
        Me.btnAssign.Text = "Assign"
        '
        'txtNewShortcutKey
        '
        Me.txtNewShortcutKey.BackColor = System.Drawing.Color.White
        Me.txtNewShortcutKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewShortcutKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNewShortcutKey.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNewShortcutKey.Location = New System.Drawing.Point(224, 184)
        Me.txtNewShortcutKey.Name = "txtNewShortcutKey"
        Me.txtNewShortcutKey.Size = New System.Drawing.Size(160, 20)
        Me.txtNewShortcutKey.TabIndex = 4
        Me.txtNewShortcutKey.Text = ""
        '
        'lblNewShortCut
        '
        Me.lblNewShortCut.BackColor = System.Drawing.SystemColors.Control
        Me.lblNewShortCut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNewShortCut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNewShortCut.Location = New System.Drawing.Point(224, 160)
        Me.lblNewShortCut.Name = "lblNewShortCut"
        Me.lblNewShortCut.Size = New System.Drawing.Size(160, 16)
        Me.lblNewShortCut.SkipBackColorOverride = False
        Me.lblNewShortCut.SkipFontOverride = False
        Me.lblNewShortCut.SkipForeColorOverride = False
        Me.lblNewShortCut.TabIndex = 14
        Me.lblNewShortCut.Text = "Press New Shortcut Key"
        '
        'txtCurrentKey
        '
        Me.txtCurrentKey.BackColor = System.Drawing.Color.White
        Me.txtCurrentKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurrentKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCurrentKey.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCurrentKey.Location = New System.Drawing.Point(32, 184)
        Me.txtCurrentKey.Name = "txtCurrentKey"
        Me.txtCurrentKey.ReadOnly = True
        Me.txtCurrentKey.Size = New System.Drawing.Size(160, 20)
        Me.txtCurrentKey.TabIndex = 3
        Me.txtCurrentKey.Text = ""
        '
        'lblCurrentKey
        '
        Me.lblCurrentKey.AutoSize = True
        Me.lblCurrentKey.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurrentKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCurrentKey.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrentKey.Location = New System.Drawing.Point(32, 160)
        Me.lblCurrentKey.Name = "lblCurrentKey"
        Me.lblCurrentKey.Size = New System.Drawing.Size(64, 16)
        Me.lblCurrentKey.SkipBackColorOverride = False
        Me.lblCurrentKey.SkipFontOverride = False
        Me.lblCurrentKey.SkipForeColorOverride = False
        Me.lblCurrentKey.TabIndex = 12
        Me.lblCurrentKey.Text = "Current Key"
        '
        'lstFormKeyMapping
        '
        Me.lstFormKeyMapping.Location = New System.Drawing.Point(224, 40)
        Me.lstFormKeyMapping.Name = "lstFormKeyMapping"
        Me.lstFormKeyMapping.Size = New System.Drawing.Size(160, 108)
        Me.lstFormKeyMapping.TabIndex = 2
        '
        'lblFormKeyMapping
        '
        Me.lblFormKeyMapping.AutoSize = True
        Me.lblFormKeyMapping.BackColor = System.Drawing.SystemColors.Control
        Me.lblFormKeyMapping.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFormKeyMapping.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormKeyMapping.Location = New System.Drawing.Point(224, 16)
        Me.lblFormKeyMapping.Name = "lblFormKeyMapping"
        Me.lblFormKeyMapping.Size = New System.Drawing.Size(75, 16)
        Me.lblFormKeyMapping.SkipBackColorOverride = False
        Me.lblFormKeyMapping.SkipFontOverride = False
        Me.lblFormKeyMapping.SkipForeColorOverride = False
        Me.lblFormKeyMapping.TabIndex = 10
        Me.lblFormKeyMapping.Text = "List of Actions"
        '
        'lstFormMaster
        '
        Me.lstFormMaster.Location = New System.Drawing.Point(32, 40)
        Me.lstFormMaster.Name = "lstFormMaster"
        Me.lstFormMaster.Size = New System.Drawing.Size(160, 108)
        Me.lstFormMaster.TabIndex = 1
        '
        'lblFormMaster
        '
        Me.lblFormMaster.AutoSize = True
        Me.lblFormMaster.BackColor = System.Drawing.SystemColors.Control
        Me.lblFormMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFormMaster.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormMaster.Location = New System.Drawing.Point(32, 16)
        Me.lblFormMaster.Name = "lblFormMaster"
        Me.lblFormMaster.Size = New System.Drawing.Size(69, 16)
        Me.lblFormMaster.SkipBackColorOverride = False
        Me.lblFormMaster.SkipFontOverride = False
        Me.lblFormMaster.SkipForeColorOverride = False
        Me.lblFormMaster.TabIndex = 8
        Me.lblFormMaster.Text = "List of Forms"
        '
        'frmFormMaster
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(408, 288)
        Me.Controls.Add(Me.pnlFormKeyMapping)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Form Key Mapping"
        Me.Name = "frmFormMaster"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlFormKeyMapping, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFormKeyMapping.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
