Partial Class frmListExercise
    Inherits GUI.cmpForm

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnEditExercise As GUI.cmpButton
    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents btnDeleteAll As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents ctlListExercise As InheritedList.InheritedList
    Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
    Friend WithEvents lblFlag As GUI.cmpLabel
    Friend WithEvents cboEXFlag As GUI.cmpCombobox
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.btnDelete = New GUI.cmpButton(Me.components)
        Me.btnDeleteAll = New GUI.cmpButton(Me.components)
        Me.btnEditExercise = New GUI.cmpButton(Me.components)
        Me.lblFlag = New GUI.cmpLabel(Me.components)
        Me.cmdFind = New GUI.cmpButton(Me.components)
        Me.cboEXFlag = New GUI.cmpCombobox(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.ctlSearchControl = New SearchControl.SearchControl
        Me.ctlListExercise = New InheritedList.InheritedList
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 392)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(856, 21)
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.pnlButtons)
        Me.pnlSearch.Controls.Add(Me.ctlSearchControl)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 19)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 373)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.TabIndex = 0
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.btnDelete)
        Me.pnlButtons.Controls.Add(Me.btnDeleteAll)
        Me.pnlButtons.Controls.Add(Me.btnEditExercise)
        Me.pnlButtons.Controls.Add(Me.lblFlag)
        Me.pnlButtons.Controls.Add(Me.cmdFind)
        Me.pnlButtons.Controls.Add(Me.cboEXFlag)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(0, 226)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(245, 128)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.TabIndex = 70
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnDelete.Location = New System.Drawing.Point(152, 32)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(65, 20)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Cancel"
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.ChangeBackGroundImageAtRunTime = False
        Me.btnDeleteAll.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDeleteAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDeleteAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnDeleteAll.Location = New System.Drawing.Point(8, 56)
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.Size = New System.Drawing.Size(65, 20)
        Me.btnDeleteAll.TabIndex = 5
        Me.btnDeleteAll.Text = "Cancel All"
        '
        'btnEditExercise
        '
        Me.btnEditExercise.ChangeBackGroundImageAtRunTime = False
        Me.btnEditExercise.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditExercise.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEditExercise.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnEditExercise.Location = New System.Drawing.Point(80, 32)
        Me.btnEditExercise.Name = "btnEditExercise"
        Me.btnEditExercise.Size = New System.Drawing.Size(65, 20)
        Me.btnEditExercise.TabIndex = 3
        Me.btnEditExercise.Text = "&Modify"
        '
        'lblFlag
        '
        Me.lblFlag.AutoSize = True
        Me.lblFlag.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlag.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlag.Location = New System.Drawing.Point(4, 1)
        Me.lblFlag.Name = "lblFlag"
        Me.lblFlag.Size = New System.Drawing.Size(29, 16)
        Me.lblFlag.SkipBackColorOverride = False
        Me.lblFlag.SkipFontOverride = False
        Me.lblFlag.SkipForeColorOverride = False
        Me.lblFlag.TabIndex = 69
        Me.lblFlag.Text = "Type"
        '
        'cmdFind
        '
        Me.cmdFind.ChangeBackGroundImageAtRunTime = False
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdFind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdFind.Location = New System.Drawing.Point(8, 32)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(65, 20)
        Me.cmdFind.TabIndex = 2
        Me.cmdFind.Text = "&Refresh"
        '
        'cboEXFlag
        '
        Me.cboEXFlag.BackColor = System.Drawing.Color.White
        Me.cboEXFlag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEXFlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboEXFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboEXFlag.Location = New System.Drawing.Point(59, 1)
        Me.cboEXFlag.Name = "cboEXFlag"
        Me.cboEXFlag.Size = New System.Drawing.Size(130, 21)
        Me.cboEXFlag.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnCancel.Location = New System.Drawing.Point(80, 56)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(65, 20)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Close"
        '
        'ctlSearchControl
        '
        Me.ctlSearchControl.Account = ""
        Me.ctlSearchControl.Aggregate = False
        Me.ctlSearchControl.BackColor = System.Drawing.SystemColors.Control
        Me.ctlSearchControl.DisableBuyIntra = True
        Me.ctlSearchControl.DisableFields = True
        Me.ctlSearchControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlSearchControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSearchControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSearchControl.Group = True
        Me.ctlSearchControl.Individual = False
        Me.ctlSearchControl.Location = New System.Drawing.Point(0, 0)
        Me.ctlSearchControl.LoginDetails = Nothing
        Me.ctlSearchControl.Name = "ctlSearchControl"
        Me.ctlSearchControl.SelectedAccount = ""
        Me.ctlSearchControl.SelectedBuySell = "0"
        Me.ctlSearchControl.SelectedExchangeId = "0"
        Me.ctlSearchControl.SelectedId = ""
        Me.ctlSearchControl.SelectedInstrumentName = ""
        Me.ctlSearchControl.SelectedOptionType = ""
        Me.ctlSearchControl.SelectedProfileName = ""
        Me.ctlSearchControl.SelectedSegmentId = ""
        Me.ctlSearchControl.SelectedSeries = ""
        Me.ctlSearchControl.SelectedSymbol = ""
        Me.ctlSearchControl.ShowAccount = False
        Me.ctlSearchControl.ShowAggregate = False
        Me.ctlSearchControl.ShowBackOfficeNProfile = True
        Me.ctlSearchControl.ShowBuySell = True
        Me.ctlSearchControl.ShowExchange = True
        Me.ctlSearchControl.ShowId = False
        Me.ctlSearchControl.ShowInstrumentType = True
        Me.ctlSearchControl.ShowIntraDay = True
        Me.ctlSearchControl.ShowIntraDayBuySell = True
        Me.ctlSearchControl.ShowOptionType = True
        Me.ctlSearchControl.ShowProfile = False
        Me.ctlSearchControl.ShowSegment = True
        Me.ctlSearchControl.ShowSeries = True
        Me.ctlSearchControl.ShowSymbol = True
        Me.ctlSearchControl.ShowUserTypeSelection = False
        Me.ctlSearchControl.Size = New System.Drawing.Size(245, 226)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 0
        '
        'ctlListExercise
        '
        Me.ctlListExercise.AllowColumnReorder = True
        Me.ctlListExercise.AllowTextFileSaveOption = False
        Me.ctlListExercise.AutoAdjustSize = False
        Me.ctlListExercise.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlListExercise.CheckBoxes = True
        Me.ctlListExercise.DisableRightClick = False
        Me.ctlListExercise.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListExercise.FetchNSaveToLDB = False
        Me.ctlListExercise.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlListExercise.ForeColor = System.Drawing.Color.Black
        Me.ctlListExercise.FullRowSelect = True
        Me.ctlListExercise.GridLines = True
        Me.ctlListExercise.HideSelection = False
        Me.ctlListExercise.Location = New System.Drawing.Point(245, 19)
        Me.ctlListExercise.Name = "ctlListExercise"
        Me.ctlListExercise.SaveCheckBoxColumn = False
        Me.ctlListExercise.ScreenId = Nothing
        Me.ctlListExercise.ShowGetColumnsWidth = False
        Me.ctlListExercise.ShowSaveSettings = True
        Me.ctlListExercise.ShowSaveToTextFile = True
        Me.ctlListExercise.ShowSelectColumns = True
        Me.ctlListExercise.Size = New System.Drawing.Size(611, 373)
        Me.ctlListExercise.TabIndex = 1
        Me.ctlListExercise.TotalIncluded = False
        Me.ctlListExercise.View = System.Windows.Forms.View.Details
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Interval = 2000
        '
        'frmListExercise
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(856, 413)
        Me.Controls.Add(Me.ctlListExercise)
        Me.Controls.Add(Me.pnlSearch)
        Me.IS_DockObjReq = True
        Me.MinimumSize = New System.Drawing.Size(752, 330)
        Me.MyText = "List Exercise/Delivery"
        Me.Name = "frmListExercise"
        Me.Text = "List Exercise/Delivery"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlListExercise, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
