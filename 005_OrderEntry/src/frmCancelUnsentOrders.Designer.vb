Option Strict Off
Option Explicit On 
Partial Class frmCancelUnsentOrders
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents CmpCombobox1 As GUI.cmpCombobox
    Friend WithEvents CmpCombobox2 As GUI.cmpCombobox
    Friend WithEvents CmpButton1 As GUI.cmpButton
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpTextbox1 As GUI.cmpTextbox
    Friend WithEvents CmpCombobox3 As GUI.cmpCombobox
    Friend WithEvents CmpButton2 As GUI.cmpButton
    Friend WithEvents CmpButton3 As GUI.cmpButton
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpButton4 As GUI.cmpButton
    Friend WithEvents CmpButton5 As GUI.cmpButton
    Friend WithEvents CmpButton6 As GUI.cmpButton
    Friend WithEvents CmpButton7 As GUI.cmpButton
    Friend WithEvents CmpTextbox2 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox3 As GUI.cmpTextbox
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpCombobox4 As GUI.cmpCombobox
    Friend WithEvents CmpTextbox4 As GUI.cmpTextbox
    Friend WithEvents CmpPanel1 As GUI.cmpPanel
    Friend WithEvents CmpCombobox5 As GUI.cmpCombobox
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents CmpLabel9 As GUI.cmpLabel
    Friend WithEvents CmpLabel10 As GUI.cmpLabel
    Friend WithEvents CmpLabel11 As GUI.cmpLabel
    Friend WithEvents CmpLabel12 As GUI.cmpLabel
    Friend WithEvents CmpCombobox6 As GUI.cmpCombobox
    Friend WithEvents CmpCombobox7 As GUI.cmpCombobox
    Friend WithEvents CmpLabel13 As GUI.cmpLabel
    Friend WithEvents CmpTextbox5 As GUI.cmpTextbox
    Friend WithEvents CmpLabel14 As GUI.cmpLabel
    Friend WithEvents CmpLabel15 As GUI.cmpLabel
    Friend WithEvents btnDeleteAll As GUI.cmpButton
    Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
    Friend WithEvents pnlButtons As GUI.cmpPanel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ctlInheritedList = New InheritedList.InheritedList
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.cmdFind = New GUI.cmpButton(Me.components)
        Me.btnDeleteAll = New GUI.cmpButton(Me.components)
        Me.btnDelete = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.ctlSearchControl = New SearchControl.SearchControl
        Me.CmpCombobox1 = New GUI.cmpCombobox(Me.components)
        Me.CmpCombobox2 = New GUI.cmpCombobox(Me.components)
        Me.CmpButton1 = New GUI.cmpButton(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.CmpTextbox1 = New GUI.cmpTextbox(Me.components)
        Me.CmpCombobox3 = New GUI.cmpCombobox(Me.components)
        Me.CmpButton2 = New GUI.cmpButton(Me.components)
        Me.CmpButton3 = New GUI.cmpButton(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.CmpButton4 = New GUI.cmpButton(Me.components)
        Me.CmpButton5 = New GUI.cmpButton(Me.components)
        Me.CmpButton6 = New GUI.cmpButton(Me.components)
        Me.CmpButton7 = New GUI.cmpButton(Me.components)
        Me.CmpTextbox2 = New GUI.cmpTextbox(Me.components)
        Me.CmpTextbox3 = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel7 = New GUI.cmpLabel(Me.components)
        Me.CmpCombobox4 = New GUI.cmpCombobox(Me.components)
        Me.CmpTextbox4 = New GUI.cmpTextbox(Me.components)
        Me.CmpPanel1 = New GUI.cmpPanel(Me.components)
        Me.CmpCombobox5 = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel8 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel9 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel10 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel11 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel12 = New GUI.cmpLabel(Me.components)
        Me.CmpCombobox6 = New GUI.cmpCombobox(Me.components)
        Me.CmpCombobox7 = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel13 = New GUI.cmpLabel(Me.components)
        Me.CmpTextbox5 = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel14 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel15 = New GUI.cmpLabel(Me.components)
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 318)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(743, 22)
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedList.CheckBoxes = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToLDB = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.LabelEdit = True
        Me.ctlInheritedList.Location = New System.Drawing.Point(200, 18)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "4"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(543, 300)
        Me.ctlInheritedList.TabIndex = 10
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearch.Controls.Add(Me.pnlButtons)
        Me.pnlSearch.Controls.Add(Me.ctlSearchControl)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 18)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(200, 300)
        Me.pnlSearch.SkipBackColorOverride = False
        Me.pnlSearch.TabIndex = 11
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.cmdFind)
        Me.pnlButtons.Controls.Add(Me.btnDeleteAll)
        Me.pnlButtons.Controls.Add(Me.btnDelete)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(0, 208)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(200, 59)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.TabIndex = 11
        '
        'cmdFind
        '
        Me.cmdFind.ChangeBackGroundImageAtRunTime = False
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdFind.Location = New System.Drawing.Point(24, 9)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.OverrideForeColor = False
        Me.cmdFind.Size = New System.Drawing.Size(72, 19)
        Me.cmdFind.TabIndex = 6
        Me.cmdFind.Text = "&Refresh"
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.ChangeBackGroundImageAtRunTime = False
        Me.btnDeleteAll.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDeleteAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDeleteAll.Location = New System.Drawing.Point(24, 32)
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.OverrideForeColor = False
        Me.btnDeleteAll.Size = New System.Drawing.Size(73, 18)
        Me.btnDeleteAll.TabIndex = 8
        Me.btnDeleteAll.Text = "Cancel &All"
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.Location = New System.Drawing.Point(104, 9)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.OverrideForeColor = False
        Me.btnDelete.Size = New System.Drawing.Size(72, 19)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.Text = "&Cancel"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(104, 32)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(72, 18)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "C&lose"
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
        Me.ctlSearchControl.ShowAccount = True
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
        Me.ctlSearchControl.ShowSeries = False
        Me.ctlSearchControl.ShowSymbol = True
        Me.ctlSearchControl.ShowUserTypeSelection = False
        Me.ctlSearchControl.Size = New System.Drawing.Size(200, 208)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 5
        '
        'CmpCombobox1
        '
        Me.CmpCombobox1.BackColor = System.Drawing.Color.White
        Me.CmpCombobox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpCombobox1.Location = New System.Drawing.Point(55, 5)
        Me.CmpCombobox1.Name = "CmpCombobox1"
        Me.CmpCombobox1.Size = New System.Drawing.Size(85, 21)
        Me.CmpCombobox1.TabIndex = 51
        '
        'CmpCombobox2
        '
        Me.CmpCombobox2.BackColor = System.Drawing.Color.White
        Me.CmpCombobox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpCombobox2.Items.AddRange(New Object() {"All", "Intraday", "Delivery"})
        Me.CmpCombobox2.Location = New System.Drawing.Point(435, 30)
        Me.CmpCombobox2.Name = "CmpCombobox2"
        Me.CmpCombobox2.Size = New System.Drawing.Size(60, 21)
        Me.CmpCombobox2.TabIndex = 49
        '
        'CmpButton1
        '
        Me.CmpButton1.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton1.Location = New System.Drawing.Point(300, 60)
        Me.CmpButton1.Name = "CmpButton1"
        Me.CmpButton1.OverrideForeColor = False
        Me.CmpButton1.Size = New System.Drawing.Size(85, 20)
        Me.CmpButton1.TabIndex = 48
        Me.CmpButton1.Text = "&Clear"
        Me.CmpButton1.Visible = False
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel1.Location = New System.Drawing.Point(200, 60)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(28, 16)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 47
        Me.CmpLabel1.Text = "User"
        Me.CmpLabel1.Visible = False
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel2.Location = New System.Drawing.Point(10, 65)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(45, 16)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 42
        Me.CmpLabel2.Text = "Account"
        Me.CmpLabel2.Visible = False
        '
        'CmpTextbox1
        '
        Me.CmpTextbox1.BackColor = System.Drawing.Color.White
        Me.CmpTextbox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox1.Enabled = False
        Me.CmpTextbox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpTextbox1.Location = New System.Drawing.Point(400, 60)
        Me.CmpTextbox1.MaxLength = 15
        Me.CmpTextbox1.Name = "CmpTextbox1"
        Me.CmpTextbox1.Size = New System.Drawing.Size(105, 20)
        Me.CmpTextbox1.TabIndex = 15
        Me.CmpTextbox1.Text = ""
        Me.CmpTextbox1.Visible = False
        '
        'CmpCombobox3
        '
        Me.CmpCombobox3.BackColor = System.Drawing.Color.White
        Me.CmpCombobox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox3.Enabled = False
        Me.CmpCombobox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpCombobox3.Location = New System.Drawing.Point(70, 60)
        Me.CmpCombobox3.MaxLength = 20
        Me.CmpCombobox3.Name = "CmpCombobox3"
        Me.CmpCombobox3.Size = New System.Drawing.Size(105, 21)
        Me.CmpCombobox3.TabIndex = 15
        Me.CmpCombobox3.Visible = False
        '
        'CmpButton2
        '
        Me.CmpButton2.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton2.Location = New System.Drawing.Point(160, 260)
        Me.CmpButton2.Name = "CmpButton2"
        Me.CmpButton2.OverrideForeColor = False
        Me.CmpButton2.Size = New System.Drawing.Size(20, 20)
        Me.CmpButton2.TabIndex = 21
        Me.CmpButton2.Text = "-"
        Me.CmpButton2.Visible = False
        '
        'CmpButton3
        '
        Me.CmpButton3.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton3.Location = New System.Drawing.Point(160, 225)
        Me.CmpButton3.Name = "CmpButton3"
        Me.CmpButton3.OverrideForeColor = False
        Me.CmpButton3.Size = New System.Drawing.Size(20, 20)
        Me.CmpButton3.TabIndex = 17
        Me.CmpButton3.Text = "+"
        Me.CmpButton3.Visible = False
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel3.Location = New System.Drawing.Point(425, 185)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 40
        Me.CmpLabel3.Text = "Selected Contracts"
        Me.CmpLabel3.Visible = False
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel4.Location = New System.Drawing.Point(205, 190)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(101, 16)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = False
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 39
        Me.CmpLabel4.Text = "Selected Securities"
        Me.CmpLabel4.Visible = False
        '
        'CmpButton4
        '
        Me.CmpButton4.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton4.Location = New System.Drawing.Point(575, 250)
        Me.CmpButton4.Name = "CmpButton4"
        Me.CmpButton4.OverrideForeColor = False
        Me.CmpButton4.Size = New System.Drawing.Size(20, 20)
        Me.CmpButton4.TabIndex = 25
        Me.CmpButton4.Text = "-"
        Me.CmpButton4.Visible = False
        '
        'CmpButton5
        '
        Me.CmpButton5.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton5.Location = New System.Drawing.Point(570, 225)
        Me.CmpButton5.Name = "CmpButton5"
        Me.CmpButton5.OverrideForeColor = False
        Me.CmpButton5.Size = New System.Drawing.Size(20, 20)
        Me.CmpButton5.TabIndex = 19
        Me.CmpButton5.Text = "+"
        Me.CmpButton5.Visible = False
        '
        'CmpButton6
        '
        Me.CmpButton6.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton6.Location = New System.Drawing.Point(330, 235)
        Me.CmpButton6.Name = "CmpButton6"
        Me.CmpButton6.OverrideForeColor = False
        Me.CmpButton6.Size = New System.Drawing.Size(20, 20)
        Me.CmpButton6.TabIndex = 23
        Me.CmpButton6.Text = "-"
        Me.CmpButton6.Visible = False
        '
        'CmpButton7
        '
        Me.CmpButton7.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton7.Location = New System.Drawing.Point(330, 205)
        Me.CmpButton7.Name = "CmpButton7"
        Me.CmpButton7.OverrideForeColor = False
        Me.CmpButton7.Size = New System.Drawing.Size(20, 20)
        Me.CmpButton7.TabIndex = 18
        Me.CmpButton7.Text = "+"
        Me.CmpButton7.Visible = False
        '
        'CmpTextbox2
        '
        Me.CmpTextbox2.BackColor = System.Drawing.Color.White
        Me.CmpTextbox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpTextbox2.Location = New System.Drawing.Point(295, 5)
        Me.CmpTextbox2.MaxLength = 10
        Me.CmpTextbox2.Name = "CmpTextbox2"
        Me.CmpTextbox2.Size = New System.Drawing.Size(80, 20)
        Me.CmpTextbox2.TabIndex = 3
        Me.CmpTextbox2.Text = ""
        '
        'CmpTextbox3
        '
        Me.CmpTextbox3.BackColor = System.Drawing.Color.White
        Me.CmpTextbox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox3.Enabled = False
        Me.CmpTextbox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpTextbox3.Location = New System.Drawing.Point(380, 5)
        Me.CmpTextbox3.MaxLength = 2
        Me.CmpTextbox3.Name = "CmpTextbox3"
        Me.CmpTextbox3.Size = New System.Drawing.Size(40, 20)
        Me.CmpTextbox3.TabIndex = 4
        Me.CmpTextbox3.Text = ""
        '
        'CmpLabel5
        '
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel5.Location = New System.Drawing.Point(195, 80)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(54, 16)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = False
        Me.CmpLabel5.SkipForeColorOverride = False
        Me.CmpLabel5.TabIndex = 27
        Me.CmpLabel5.Text = "Opt. Type"
        Me.CmpLabel5.Visible = False
        '
        'CmpLabel6
        '
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel6.Location = New System.Drawing.Point(140, 295)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(0, 19)
        Me.CmpLabel6.SkipBackColorOverride = False
        Me.CmpLabel6.SkipFontOverride = False
        Me.CmpLabel6.SkipForeColorOverride = False
        Me.CmpLabel6.TabIndex = 29
        Me.CmpLabel6.Visible = False
        '
        'CmpLabel7
        '
        Me.CmpLabel7.AutoSize = True
        Me.CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel7.Location = New System.Drawing.Point(510, 85)
        Me.CmpLabel7.Name = "CmpLabel7"
        Me.CmpLabel7.Size = New System.Drawing.Size(44, 16)
        Me.CmpLabel7.SkipBackColorOverride = False
        Me.CmpLabel7.SkipFontOverride = False
        Me.CmpLabel7.SkipForeColorOverride = False
        Me.CmpLabel7.TabIndex = 26
        Me.CmpLabel7.Text = "Strk Prc"
        Me.CmpLabel7.Visible = False
        '
        'CmpCombobox4
        '
        Me.CmpCombobox4.BackColor = System.Drawing.Color.White
        Me.CmpCombobox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpCombobox4.Location = New System.Drawing.Point(380, 30)
        Me.CmpCombobox4.Name = "CmpCombobox4"
        Me.CmpCombobox4.Size = New System.Drawing.Size(45, 21)
        Me.CmpCombobox4.TabIndex = 9
        '
        'CmpTextbox4
        '
        Me.CmpTextbox4.BackColor = System.Drawing.Color.White
        Me.CmpTextbox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpTextbox4.Location = New System.Drawing.Point(565, 85)
        Me.CmpTextbox4.MaxLength = 15
        Me.CmpTextbox4.Name = "CmpTextbox4"
        Me.CmpTextbox4.Size = New System.Drawing.Size(75, 20)
        Me.CmpTextbox4.TabIndex = 8
        Me.CmpTextbox4.Text = ""
        Me.CmpTextbox4.Visible = False
        '
        'CmpPanel1
        '
        Me.CmpPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.CmpPanel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpPanel1.Location = New System.Drawing.Point(145, 33)
        Me.CmpPanel1.Name = "CmpPanel1"
        Me.CmpPanel1.Size = New System.Drawing.Size(90, 15)
        Me.CmpPanel1.SkipBackColorOverride = False
        Me.CmpPanel1.TabIndex = 12
        Me.CmpPanel1.TabStop = True
        '
        'CmpCombobox5
        '
        Me.CmpCombobox5.BackColor = System.Drawing.Color.White
        Me.CmpCombobox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpCombobox5.Location = New System.Drawing.Point(140, 5)
        Me.CmpCombobox5.Name = "CmpCombobox5"
        Me.CmpCombobox5.Size = New System.Drawing.Size(85, 21)
        Me.CmpCombobox5.TabIndex = 2
        '
        'CmpLabel8
        '
        Me.CmpLabel8.AutoSize = True
        Me.CmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel8.Location = New System.Drawing.Point(365, 85)
        Me.CmpLabel8.Name = "CmpLabel8"
        Me.CmpLabel8.Size = New System.Drawing.Size(50, 16)
        Me.CmpLabel8.SkipBackColorOverride = False
        Me.CmpLabel8.SkipFontOverride = False
        Me.CmpLabel8.SkipForeColorOverride = False
        Me.CmpLabel8.TabIndex = 6
        Me.CmpLabel8.Text = "Expiry Dt"
        Me.CmpLabel8.Visible = False
        '
        'CmpLabel9
        '
        Me.CmpLabel9.AutoSize = True
        Me.CmpLabel9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel9.Location = New System.Drawing.Point(250, 10)
        Me.CmpLabel9.Name = "CmpLabel9"
        Me.CmpLabel9.Size = New System.Drawing.Size(42, 16)
        Me.CmpLabel9.SkipBackColorOverride = False
        Me.CmpLabel9.SkipFontOverride = False
        Me.CmpLabel9.SkipForeColorOverride = False
        Me.CmpLabel9.TabIndex = 5
        Me.CmpLabel9.Text = "Symbol"
        '
        'CmpLabel10
        '
        Me.CmpLabel10.AutoSize = True
        Me.CmpLabel10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel10.Location = New System.Drawing.Point(50, 185)
        Me.CmpLabel10.Name = "CmpLabel10"
        Me.CmpLabel10.Size = New System.Drawing.Size(34, 16)
        Me.CmpLabel10.SkipBackColorOverride = False
        Me.CmpLabel10.SkipFontOverride = False
        Me.CmpLabel10.SkipForeColorOverride = False
        Me.CmpLabel10.TabIndex = 0
        Me.CmpLabel10.Text = "Users"
        Me.CmpLabel10.Visible = False
        '
        'CmpLabel11
        '
        Me.CmpLabel11.AutoSize = True
        Me.CmpLabel11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel11.Location = New System.Drawing.Point(0, 140)
        Me.CmpLabel11.Name = "CmpLabel11"
        Me.CmpLabel11.Size = New System.Drawing.Size(55, 16)
        Me.CmpLabel11.SkipBackColorOverride = False
        Me.CmpLabel11.SkipFontOverride = False
        Me.CmpLabel11.SkipForeColorOverride = False
        Me.CmpLabel11.TabIndex = 6
        Me.CmpLabel11.Text = "Start Date"
        Me.CmpLabel11.Visible = False
        '
        'CmpLabel12
        '
        Me.CmpLabel12.AutoSize = True
        Me.CmpLabel12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel12.Location = New System.Drawing.Point(425, 10)
        Me.CmpLabel12.Name = "CmpLabel12"
        Me.CmpLabel12.Size = New System.Drawing.Size(22, 16)
        Me.CmpLabel12.SkipBackColorOverride = False
        Me.CmpLabel12.SkipFontOverride = False
        Me.CmpLabel12.SkipForeColorOverride = False
        Me.CmpLabel12.TabIndex = 6
        Me.CmpLabel12.Text = "B/S"
        '
        'CmpCombobox6
        '
        Me.CmpCombobox6.BackColor = System.Drawing.Color.White
        Me.CmpCombobox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpCombobox6.Location = New System.Drawing.Point(0, 5)
        Me.CmpCombobox6.Name = "CmpCombobox6"
        Me.CmpCombobox6.Size = New System.Drawing.Size(55, 21)
        Me.CmpCombobox6.TabIndex = 1
        '
        'CmpCombobox7
        '
        Me.CmpCombobox7.BackColor = System.Drawing.Color.White
        Me.CmpCombobox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpCombobox7.Items.AddRange(New Object() {"All", "Buy", "Sell"})
        Me.CmpCombobox7.Location = New System.Drawing.Point(450, 5)
        Me.CmpCombobox7.Name = "CmpCombobox7"
        Me.CmpCombobox7.Size = New System.Drawing.Size(45, 21)
        Me.CmpCombobox7.TabIndex = 5
        '
        'CmpLabel13
        '
        Me.CmpLabel13.AutoSize = True
        Me.CmpLabel13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel13.Location = New System.Drawing.Point(170, 140)
        Me.CmpLabel13.Name = "CmpLabel13"
        Me.CmpLabel13.Size = New System.Drawing.Size(51, 16)
        Me.CmpLabel13.SkipBackColorOverride = False
        Me.CmpLabel13.SkipFontOverride = False
        Me.CmpLabel13.SkipForeColorOverride = False
        Me.CmpLabel13.TabIndex = 6
        Me.CmpLabel13.Text = "End Date"
        Me.CmpLabel13.Visible = False
        '
        'CmpTextbox5
        '
        Me.CmpTextbox5.BackColor = System.Drawing.Color.White
        Me.CmpTextbox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpTextbox5.Location = New System.Drawing.Point(295, 31)
        Me.CmpTextbox5.MaxLength = 6
        Me.CmpTextbox5.Name = "CmpTextbox5"
        Me.CmpTextbox5.Size = New System.Drawing.Size(80, 20)
        Me.CmpTextbox5.TabIndex = 6
        Me.CmpTextbox5.Text = ""
        '
        'CmpLabel14
        '
        Me.CmpLabel14.AutoSize = True
        Me.CmpLabel14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel14.Location = New System.Drawing.Point(235, 35)
        Me.CmpLabel14.Name = "CmpLabel14"
        Me.CmpLabel14.Size = New System.Drawing.Size(59, 16)
        Me.CmpLabel14.SkipBackColorOverride = False
        Me.CmpLabel14.SkipFontOverride = False
        Me.CmpLabel14.SkipForeColorOverride = False
        Me.CmpLabel14.TabIndex = 24
        Me.CmpLabel14.Text = "Inst. Name"
        '
        'CmpLabel15
        '
        Me.CmpLabel15.AutoSize = True
        Me.CmpLabel15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel15.Location = New System.Drawing.Point(0, 35)
        Me.CmpLabel15.Name = "CmpLabel15"
        Me.CmpLabel15.Size = New System.Drawing.Size(68, 16)
        Me.CmpLabel15.SkipBackColorOverride = False
        Me.CmpLabel15.SkipFontOverride = False
        Me.CmpLabel15.SkipForeColorOverride = False
        Me.CmpLabel15.TabIndex = 46
        Me.CmpLabel15.Text = "BackofficeID"
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Interval = 2000
        '
        'frmCancelUnsentOrders
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(743, 340)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlSearch)
        Me.IS_DockObjReq = True
        Me.MyText = "Cancel Unsent Orders"
        Me.Name = "frmCancelUnsentOrders"
        Me.Text = "Cancel Unsent Orders"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
