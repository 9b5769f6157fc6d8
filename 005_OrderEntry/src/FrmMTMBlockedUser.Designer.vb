Partial Public Class FrmMTMBlockedUser
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents GroupBox1 As GUI.cmpGroupBox
    Friend WithEvents Panel1 As GUI.cmpPanel
    Friend WithEvents btnBlockedUsers As GUI.cmpButton
    Friend WithEvents btnUnblock As GUI.cmpButton
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctlInheritedList = New InheritedList.InheritedList()
        Me.GroupBox1 = New GUI.cmpGroupBox(Me.components)
        Me.Panel1 = New GUI.cmpPanel(Me.components)
        Me.btnBlockedUsers = New GUI.cmpButton(Me.components)
        Me.btnUnblock = New GUI.cmpButton(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 537)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(426, 22)
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.CheckBoxes = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlInheritedList.FetchNSaveToLDB = False
        Me.ctlInheritedList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(3, 48)
        Me.ctlInheritedList.MultiSelect = False
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = CType(Nothing, String)
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(420, 485)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 6
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.ctlInheritedList)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(426, 544)
        Me.GroupBox1.SkipBackColorOverride = False
        Me.GroupBox1.SkipFontOverride = False
        Me.GroupBox1.SkipForeColorOverride = False
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.btnBlockedUsers)
        Me.Panel1.Controls.Add(Me.btnUnblock)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(3, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(420, 32)
        Me.Panel1.SkipBackColorOverride = False
        Me.Panel1.TabIndex = 7
        '
        'btnBlockedUsers
        '
        Me.btnBlockedUsers.ChangeBackGroundImageAtRunTime = False
        Me.btnBlockedUsers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBlockedUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnBlockedUsers.Location = New System.Drawing.Point(0, 0)
        Me.btnBlockedUsers.Name = "btnBlockedUsers"
        Me.btnBlockedUsers.OverrideForeColor = False
        Me.btnBlockedUsers.Size = New System.Drawing.Size(120, 23)
        Me.btnBlockedUsers.TabIndex = 3
        Me.btnBlockedUsers.Text = "View Blocked Users"
        '
        'btnUnblock
        '
        Me.btnUnblock.ChangeBackGroundImageAtRunTime = False
        Me.btnUnblock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUnblock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUnblock.Location = New System.Drawing.Point(136, 0)
        Me.btnUnblock.Name = "btnUnblock"
        Me.btnUnblock.OverrideForeColor = False
        Me.btnUnblock.Size = New System.Drawing.Size(120, 23)
        Me.btnUnblock.TabIndex = 4
        Me.btnUnblock.Text = "UnBlock Users"
        '
        'FrmMTMBlockedUser
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(426, 559)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "MTM Blocked User"
        Me.Name = "FrmMTMBlockedUser"
        Me.Text = "MTM Blocked User"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
