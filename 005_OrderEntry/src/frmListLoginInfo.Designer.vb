Partial Class frmListLoginInfo

    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents tabUsers As GUI.cmpTabControl
    Friend WithEvents tapLoggedUsers As GUI.cmpTabPage
    Friend WithEvents ctlLoggedUsers As InheritedList.InheritedList
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents lblLoggedUsers As GUI.cmpLabel
    Friend WithEvents tapLoggedInLicence As GUI.cmpTabPage
    Friend WithEvents ctlLoggedInLicences As InheritedList.InheritedList

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabUsers = New GUI.cmpTabControl(Me.components)
        Me.tapLoggedUsers = New GUI.cmpTabPage(Me.components)
        Me.ctlLoggedUsers = New InheritedList.InheritedList
        Me.tapLoggedInLicence = New GUI.cmpTabPage(Me.components)
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.lblLoggedUsers = New GUI.cmpLabel(Me.components)
        Me.ctlLoggedInLicences = New InheritedList.InheritedList
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabUsers.SuspendLayout()
        Me.tapLoggedUsers.SuspendLayout()
        Me.tapLoggedInLicence.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 359)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(440, 22)
        '
        'tabUsers
        '
        Me.tabUsers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabUsers.Controls.Add(Me.tapLoggedUsers)
        Me.tabUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabUsers.Location = New System.Drawing.Point(0, 24)
        Me.tabUsers.Name = "tabUsers"
        Me.tabUsers.SelectedIndex = 0
        Me.tabUsers.Size = New System.Drawing.Size(441, 352)
        Me.tabUsers.TabIndex = 3
        '
        'tapLoggedUsers
        '
        Me.tapLoggedUsers.BackColor = System.Drawing.SystemColors.Control
        Me.tapLoggedUsers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapLoggedUsers.Controls.Add(Me.ctlLoggedUsers)
        Me.tapLoggedUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapLoggedUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapLoggedUsers.Location = New System.Drawing.Point(4, 25)
        Me.tapLoggedUsers.MyText = "Logged Users "
        Me.tapLoggedUsers.Name = "tapLoggedUsers"
        Me.tapLoggedUsers.ShowCloseButton = False
        Me.tapLoggedUsers.Size = New System.Drawing.Size(433, 323)
        Me.tapLoggedUsers.TabIndex = 1
        Me.tapLoggedUsers.Text = "Logged Users "
        '
        'ctlLoggedUsers
        '
        Me.ctlLoggedUsers.AllowColumnReorder = True
        Me.ctlLoggedUsers.AllowTextFileSaveOption = False
        Me.ctlLoggedUsers.AutoAdjustSize = False
        Me.ctlLoggedUsers.AutoArrange = False
        Me.ctlLoggedUsers.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlLoggedUsers.CheckBoxes = True
        Me.ctlLoggedUsers.ControlIndex = CType(1, Short)
        Me.ctlLoggedUsers.DisableRightClick = False
        Me.ctlLoggedUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlLoggedUsers.FetchNSaveToLDB = False
        Me.ctlLoggedUsers.ForeColor = System.Drawing.Color.Black
        Me.ctlLoggedUsers.FullRowSelect = True
        Me.ctlLoggedUsers.GridLines = True
        Me.ctlLoggedUsers.HideSelection = False
        Me.ctlLoggedUsers.Location = New System.Drawing.Point(0, 0)
        Me.ctlLoggedUsers.Name = "ctlLoggedUsers"
        Me.ctlLoggedUsers.SaveCheckBoxColumn = False
        Me.ctlLoggedUsers.ScreenId = "92"
        Me.ctlLoggedUsers.MultiSelect = False
        Me.ctlLoggedUsers.ShowGetColumnsWidth = False
        Me.ctlLoggedUsers.ShowSaveSettings = True
        Me.ctlLoggedUsers.ShowSaveToTextFile = True
        Me.ctlLoggedUsers.ShowSelectColumns = True
        Me.ctlLoggedUsers.Size = New System.Drawing.Size(433, 323)
        Me.ctlLoggedUsers.TabIndex = 4
        Me.ctlLoggedUsers.Title = ""
        Me.ctlLoggedUsers.TotalIncluded = False
        Me.ctlLoggedUsers.View = System.Windows.Forms.View.Details
        '
        'tapLoggedInLicence
        '
        Me.tapLoggedInLicence.BackColor = System.Drawing.SystemColors.Control
        Me.tapLoggedInLicence.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapLoggedInLicence.Controls.Add(Me.ctlLoggedInLicences)
        Me.tapLoggedInLicence.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapLoggedInLicence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapLoggedInLicence.Location = New System.Drawing.Point(4, 25)
        Me.tapLoggedInLicence.MyText = "Logged In Licences"
        Me.tapLoggedInLicence.Name = "tapLoggedInLicence"
        Me.tapLoggedInLicence.ShowCloseButton = False
        Me.tapLoggedInLicence.Size = New System.Drawing.Size(433, 323)
        Me.tapLoggedInLicence.TabIndex = 2
        Me.tapLoggedInLicence.Text = "Logged In Licences"
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(296, 13)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(64, 19)
        Me.btnRefresh.TabIndex = 4
        Me.btnRefresh.Text = "Refresh"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(369, 13)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(64, 19)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        '
        'lblLoggedUsers
        '
        Me.lblLoggedUsers.AutoSize = True
        Me.lblLoggedUsers.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoggedUsers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoggedUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoggedUsers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoggedUsers.Location = New System.Drawing.Point(8, 5)
        Me.lblLoggedUsers.Name = "lblLoggedUsers"
        Me.lblLoggedUsers.Size = New System.Drawing.Size(0, 16)
        Me.lblLoggedUsers.SkipBackColorOverride = False
        Me.lblLoggedUsers.SkipFontOverride = False
        Me.lblLoggedUsers.SkipForeColorOverride = False
        Me.lblLoggedUsers.TabIndex = 6
        '
        'ctlLoggedInLicences
        '
        Me.ctlLoggedInLicences.AllowColumnReorder = True
        Me.ctlLoggedInLicences.AllowTextFileSaveOption = False
        Me.ctlLoggedInLicences.AutoAdjustSize = False
        Me.ctlLoggedInLicences.AutoArrange = False
        Me.ctlLoggedInLicences.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlLoggedInLicences.CheckBoxes = True
        Me.ctlLoggedInLicences.ControlIndex = CType(1, Short)
        Me.ctlLoggedInLicences.DisableRightClick = False
        Me.ctlLoggedInLicences.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlLoggedInLicences.FetchNSaveToLDB = False
        Me.ctlLoggedInLicences.ForeColor = System.Drawing.Color.Black
        Me.ctlLoggedInLicences.FullRowSelect = True
        Me.ctlLoggedInLicences.GridLines = True
        Me.ctlLoggedInLicences.HideSelection = False
        Me.ctlLoggedInLicences.Location = New System.Drawing.Point(0, 0)
        Me.ctlLoggedInLicences.Name = "ctlLoggedInLicences"
        Me.ctlLoggedInLicences.SaveCheckBoxColumn = False
        Me.ctlLoggedInLicences.ScreenId = "92"
        Me.ctlLoggedInLicences.ShowGetColumnsWidth = False
        Me.ctlLoggedInLicences.ShowSaveSettings = True
        Me.ctlLoggedInLicences.ShowSaveToTextFile = True
        Me.ctlLoggedInLicences.ShowSelectColumns = True
        Me.ctlLoggedInLicences.Size = New System.Drawing.Size(433, 323)
        Me.ctlLoggedInLicences.TabIndex = 5
        Me.ctlLoggedInLicences.Title = ""
        Me.ctlLoggedInLicences.TotalIncluded = True
        Me.ctlLoggedInLicences.View = System.Windows.Forms.View.Details
        '
        'frmListLoginInfo
        '
        Me.AcceptButton = Me.btnRefresh
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(440, 381)
        Me.Controls.Add(Me.lblLoggedUsers)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.tabUsers)
        Me.MinimumSize = New System.Drawing.Size(448, 408)
        Me.MyText = "Login Information"
        Me.Name = "frmListLoginInfo"
        Me.Text = "Login Information"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.tabUsers, 0)
        Me.Controls.SetChildIndex(Me.btnRefresh, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.lblLoggedUsers, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabUsers.ResumeLayout(False)
        Me.tapLoggedUsers.ResumeLayout(False)
        Me.tapLoggedInLicence.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
