Partial Class ListUserLicences
    Inherits GUI.cmpUserControl

    Friend WithEvents pnlLeft As GUI.cmpPanel
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents pnlMain As GUI.cmpPanel
    Friend WithEvents pnlUserControl As GUI.cmpPanel
    Friend WithEvents lstListView As InheritedList.InheritedList
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents radSearchByUser As GUI.cmpRadioButton
    Friend WithEvents radSearchByExMkt As GUI.cmpRadioButton
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents ctlLoginControl As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents grpSearch As GUI.cmpGroupBox
    Friend WithEvents pnlLogin As GUI.cmpPanel
    Friend WithEvents pnlSearchUserControl As GUI.cmpPanel
    Friend WithEvents ctlUserLicenceSearchControl As UserLicence
    Friend WithEvents ctlUserLicence As UserLicence
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton

    'ListUserLicences overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlLeft = New GUI.cmpPanel(Me.components)
        Me.grpSearch = New GUI.cmpGroupBox(Me.components)
        Me.pnlSearchUserControl = New GUI.cmpPanel(Me.components)
        Me.ctlUserLicenceSearchControl = New UserLicence
        Me.pnlLogin = New GUI.cmpPanel(Me.components)
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.ctlLoginControl = New LoginBackOfficeIdControl.BackOffice
        Me.radSearchByExMkt = New GUI.cmpRadioButton(Me.components)
        Me.radSearchByUser = New GUI.cmpRadioButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.btnEdit = New GUI.cmpButton(Me.components)
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.pnlMain = New GUI.cmpPanel(Me.components)
        Me.lstListView = New InheritedList.InheritedList
        Me.pnlUserControl = New GUI.cmpPanel(Me.components)
        Me.ctlUserLicence = New UserLicence
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.pnlLeft.SuspendLayout()
        Me.grpSearch.SuspendLayout()
        Me.pnlSearchUserControl.SuspendLayout()
        Me.pnlLogin.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlUserControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLeft
        '
        Me.pnlLeft.BackColor = System.Drawing.SystemColors.Window
        Me.pnlLeft.Controls.Add(Me.btnClose)
        Me.pnlLeft.Controls.Add(Me.grpSearch)
        Me.pnlLeft.Controls.Add(Me.btnCancel)
        Me.pnlLeft.Controls.Add(Me.btnAdd)
        Me.pnlLeft.Controls.Add(Me.btnEdit)
        Me.pnlLeft.Controls.Add(Me.btnRefresh)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(296, 432)
        Me.pnlLeft.SkipBackColorOverride = False
        Me.pnlLeft.TabIndex = 0
        '
        'grpSearch
        '
        Me.grpSearch.BackColor = System.Drawing.SystemColors.Window
        Me.grpSearch.Controls.Add(Me.pnlSearchUserControl)
        Me.grpSearch.Controls.Add(Me.pnlLogin)
        Me.grpSearch.Controls.Add(Me.radSearchByExMkt)
        Me.grpSearch.Controls.Add(Me.radSearchByUser)
        Me.grpSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpSearch.Location = New System.Drawing.Point(4, 0)
        Me.grpSearch.Name = "grpSearch"
        Me.grpSearch.Size = New System.Drawing.Size(290, 360)
        Me.grpSearch.SkipBackColorOverride = False
        Me.grpSearch.SkipFontOverride = False
        Me.grpSearch.SkipForeColorOverride = False
        Me.grpSearch.TabIndex = 12
        Me.grpSearch.TabStop = False
        '
        'pnlSearchUserControl
        '
        Me.pnlSearchUserControl.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSearchUserControl.Controls.Add(Me.ctlUserLicenceSearchControl)
        Me.pnlSearchUserControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearchUserControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearchUserControl.Location = New System.Drawing.Point(3, 111)
        Me.pnlSearchUserControl.Name = "pnlSearchUserControl"
        Me.pnlSearchUserControl.Size = New System.Drawing.Size(285, 241)
        Me.pnlSearchUserControl.SkipBackColorOverride = False
        Me.pnlSearchUserControl.TabIndex = 13
        '
        'ctlUserLicenceSearchControl
        '
        Me.ctlUserLicenceSearchControl.BackColor = System.Drawing.SystemColors.Window
        Me.ctlUserLicenceSearchControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlUserLicenceSearchControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlUserLicenceSearchControl.Location = New System.Drawing.Point(-5, 8)
        Me.ctlUserLicenceSearchControl.Name = "ctlUserLicenceSearchControl"
        Me.ctlUserLicenceSearchControl.Size = New System.Drawing.Size(295, 232)
        Me.ctlUserLicenceSearchControl.SkipOverride = False
        Me.ctlUserLicenceSearchControl.TabIndex = 0
        '
        'pnlLogin
        '
        Me.pnlLogin.BackColor = System.Drawing.SystemColors.Window
        Me.pnlLogin.Controls.Add(Me.lblLoginId)
        Me.pnlLogin.Controls.Add(Me.ctlLoginControl)
        Me.pnlLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlLogin.Location = New System.Drawing.Point(6, 40)
        Me.pnlLogin.Name = "pnlLogin"
        Me.pnlLogin.Size = New System.Drawing.Size(250, 40)
        Me.pnlLogin.SkipBackColorOverride = False
        Me.pnlLogin.TabIndex = 12
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.BackColor = System.Drawing.SystemColors.Window
        Me.lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoginId.Location = New System.Drawing.Point(6, 11)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(41, 16)
        Me.lblLoginId.SkipBackColorOverride = False
        Me.lblLoginId.SkipFontOverride = False
        Me.lblLoginId.SkipForeColorOverride = False
        Me.lblLoginId.TabIndex = 15
        Me.lblLoginId.Text = "LoginId"
        '
        'ctlLoginControl
        '
        Me.ctlLoginControl.BackColor = System.Drawing.SystemColors.Window
        Me.ctlLoginControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlLoginControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlLoginControl.Location = New System.Drawing.Point(70, 10)
        Me.ctlLoginControl.LoginDetails = Nothing
        Me.ctlLoginControl.Name = "ctlLoginControl"
        Me.ctlLoginControl.ShowAccountPrefix = False
        Me.ctlLoginControl.Size = New System.Drawing.Size(173, 20)
        Me.ctlLoginControl.SkipOverride = False
        Me.ctlLoginControl.TabIndex = 14
        Me.ctlLoginControl.UserId = 0
        '
        'radSearchByExMkt
        '
        Me.radSearchByExMkt.BackColor = System.Drawing.SystemColors.Window
        Me.radSearchByExMkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radSearchByExMkt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radSearchByExMkt.Location = New System.Drawing.Point(8, 88)
        Me.radSearchByExMkt.Name = "radSearchByExMkt"
        Me.radSearchByExMkt.Size = New System.Drawing.Size(168, 24)
        Me.radSearchByExMkt.SkipBackColorOverride = False
        Me.radSearchByExMkt.SkipFontOverride = False
        Me.radSearchByExMkt.SkipForeColorOverride = False
        Me.radSearchByExMkt.TabIndex = 11
        Me.radSearchByExMkt.Text = "Search By Exchage Market"
        '
        'radSearchByUser
        '
        Me.radSearchByUser.BackColor = System.Drawing.SystemColors.Window
        Me.radSearchByUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radSearchByUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radSearchByUser.Location = New System.Drawing.Point(8, 16)
        Me.radSearchByUser.Name = "radSearchByUser"
        Me.radSearchByUser.SkipBackColorOverride = False
        Me.radSearchByUser.SkipFontOverride = False
        Me.radSearchByUser.SkipForeColorOverride = False
        Me.radSearchByUser.TabIndex = 10
        Me.radSearchByUser.Text = "Search By User"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Window
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(200, 400)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(77, 23)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Window
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(104, 368)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(77, 23)
        Me.btnAdd.TabIndex = 9
        Me.btnAdd.Text = "Add"
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.SystemColors.Window
        Me.btnEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.Location = New System.Drawing.Point(104, 400)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.OverrideForeColor = False
        Me.btnEdit.Size = New System.Drawing.Size(77, 23)
        Me.btnEdit.TabIndex = 7
        Me.btnEdit.Text = "Edit"
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.SystemColors.Window
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(8, 368)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(77, 23)
        Me.btnRefresh.TabIndex = 6
        Me.btnRefresh.Text = "Refresh"
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.SystemColors.Window
        Me.pnlMain.Controls.Add(Me.lstListView)
        Me.pnlMain.Controls.Add(Me.pnlUserControl)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMain.Location = New System.Drawing.Point(296, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(544, 432)
        Me.pnlMain.SkipBackColorOverride = False
        Me.pnlMain.TabIndex = 1
        '
        'lstListView
        '
        Me.lstListView.AllowColumnReorder = True
        Me.lstListView.AllowTextFileSaveOption = False
        Me.lstListView.AutoAdjustSize = False
        Me.lstListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstListView.ControlIndex = CType(1, Short)
        Me.lstListView.DisableRightClick = False
        Me.lstListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstListView.FetchNSaveToLDB = False
        Me.lstListView.ForeColor = System.Drawing.Color.Black
        Me.lstListView.FullRowSelect = True
        Me.lstListView.GridLines = True
        Me.lstListView.HideSelection = False
        Me.lstListView.Location = New System.Drawing.Point(0, 232)
        Me.lstListView.Name = "lstListView"
        Me.lstListView.SaveCheckBoxColumn = False
        Me.lstListView.ScreenId = Nothing
        Me.lstListView.ShowGetColumnsWidth = False
        Me.lstListView.ShowSaveSettings = False
        Me.lstListView.ShowSaveToTextFile = True
        Me.lstListView.ShowSelectColumns = False
        Me.lstListView.Size = New System.Drawing.Size(544, 200)
        Me.lstListView.TabIndex = 1
        Me.lstListView.Title = ""
        Me.lstListView.TotalIncluded = False
        Me.lstListView.View = System.Windows.Forms.View.Details
        '
        'pnlUserControl
        '
        Me.pnlUserControl.BackColor = System.Drawing.SystemColors.Window
        Me.pnlUserControl.Controls.Add(Me.ctlUserLicence)
        Me.pnlUserControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUserControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlUserControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlUserControl.Location = New System.Drawing.Point(0, 0)
        Me.pnlUserControl.Name = "pnlUserControl"
        Me.pnlUserControl.Size = New System.Drawing.Size(544, 232)
        Me.pnlUserControl.SkipBackColorOverride = False
        Me.pnlUserControl.TabIndex = 0
        '
        'ctlUserLicence
        '
        Me.ctlUserLicence.BackColor = System.Drawing.SystemColors.Window
        Me.ctlUserLicence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlUserLicence.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlUserLicence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlUserLicence.Location = New System.Drawing.Point(0, 0)
        Me.ctlUserLicence.Name = "ctlUserLicence"
        Me.ctlUserLicence.Size = New System.Drawing.Size(544, 232)
        Me.ctlUserLicence.SkipOverride = False
        Me.ctlUserLicence.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(200, 368)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(77, 23)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Close"
        '
        'ListUserLicences
        '
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlLeft)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "ListUserLicences"
        Me.Size = New System.Drawing.Size(840, 432)
        Me.pnlLeft.ResumeLayout(False)
        Me.grpSearch.ResumeLayout(False)
        Me.pnlSearchUserControl.ResumeLayout(False)
        Me.pnlLogin.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlUserControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
