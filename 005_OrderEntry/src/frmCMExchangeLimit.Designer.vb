Partial Class frmCMExchangeLimit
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

    Friend WithEvents txcClientCdForSearch As GUI.cmpTextbox
    Friend WithEvents lblSearchClientcd As GUI.cmpLabel
    Friend WithEvents btnSet As GUI.cmpButton
    Friend WithEvents txtLimit As GUI.cmpTextbox
    Friend WithEvents btnQuery2 As GUI.cmpButton
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnQuery3 As GUI.cmpButton
    Friend WithEvents chkValuesInLakhs As GUI.cmpCheckbox
    Friend WithEvents chkShowELMValuesInLakhs As GUI.cmpCheckbox
    Friend WithEvents chkUploadValuesInLakhs As GUI.cmpCheckbox
    Friend WithEvents chkShowCollateralValueInLakh As GUI.cmpCheckbox
    Friend WithEvents btnViewCollateral As GUI.cmpButton
    Friend WithEvents btnViewCmLimit As GUI.cmpButton
    Friend WithEvents btnViewTMLimit As GUI.cmpButton
    Friend WithEvents btnViewUPload As GUI.cmpButton
    Friend WithEvents lblQuer4msg As System.Windows.Forms.Label
    Friend WithEvents btnQuery1 As GUI.cmpButton
    Friend WithEvents lblQuery1msg As System.Windows.Forms.Label
    Friend WithEvents lblQuery3msg As System.Windows.Forms.Label
    Friend WithEvents txtTotalAllocated As GUI.cmpTextbox
    Friend WithEvents chkgrplimitinlacs As GUI.cmpCheckbox
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblQuery2msg As System.Windows.Forms.Label
    Friend WithEvents lblTotalLmits As GUI.cmpLabel
    Friend WithEvents txtTotalLimit As GUI.cmpTextbox
    Friend WithEvents lblUsedLimit As GUI.cmpLabel
    Friend WithEvents txtUsedLimit As GUI.cmpTextbox
    Friend WithEvents CtlTrdMemLimits As InheritedList.InheritedList
    Friend WithEvents tabMain As GUI.cmpTabControl
    Friend WithEvents btnQuery4 As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents tpCMtrdMemLimits As GUI.cmpTabPage
    Friend WithEvents tpTrdMemGrpLimit As GUI.cmpTabPage
    Friend WithEvents tpColaterLimit As GUI.cmpTabPage
    Friend WithEvents tpTrdMemLimitUpd As GUI.cmpTabPage
    Friend WithEvents ctlColletral As InheritedList.InheritedList
    Friend WithEvents txtRemLimit As GUI.cmpTextbox
    Friend WithEvents grpTop As System.Windows.Forms.GroupBox
    Friend WithEvents lblFile As GUI.cmpLabel
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents btnUpload As GUI.cmpButton
    Friend WithEvents txtTrdClCd As GUI.cmpTextbox
    Friend WithEvents ofdUpdFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents btnSelectFile As GUI.cmpButton
    Friend WithEvents btnPreview As GUI.cmpButton
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents grpPreview As System.Windows.Forms.GroupBox
    Friend WithEvents ctlPreview As InheritedList.InheritedList
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents btnRelease As GUI.cmpButton
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents btnReleaseAll As GUI.cmpButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnReleaseDisTm As GUI.cmpButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.CtlTrdMemLimits = New InheritedList.InheritedList
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.txtTotalAllocated = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.lblQuery1msg = New System.Windows.Forms.Label
        Me.btnViewCmLimit = New GUI.cmpButton(Me.components)
        Me.chkValuesInLakhs = New GUI.cmpCheckbox(Me.components)
        Me.txcClientCdForSearch = New GUI.cmpTextbox(Me.components)
        Me.lblSearchClientcd = New GUI.cmpLabel(Me.components)
        Me.btnQuery1 = New GUI.cmpButton(Me.components)
        Me.txtRemLimit = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.txtUsedLimit = New GUI.cmpTextbox(Me.components)
        Me.txtTotalLimit = New GUI.cmpTextbox(Me.components)
        Me.lblTotalLmits = New GUI.cmpLabel(Me.components)
        Me.lblUsedLimit = New GUI.cmpLabel(Me.components)
        Me.tabMain = New GUI.cmpTabControl(Me.components)
        Me.tpCMtrdMemLimits = New GUI.cmpTabPage(Me.components)
        Me.tpTrdMemGrpLimit = New GUI.cmpTabPage(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkgrplimitinlacs = New GUI.cmpCheckbox(Me.components)
        Me.btnViewTMLimit = New GUI.cmpButton(Me.components)
        Me.chkShowELMValuesInLakhs = New GUI.cmpCheckbox(Me.components)
        Me.txtTrdClCd = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.btnQuery2 = New GUI.cmpButton(Me.components)
        Me.txtLimit = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.btnSet = New GUI.cmpButton(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedList
        Me.tpColaterLimit = New GUI.cmpTabPage(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblQuery3msg = New System.Windows.Forms.Label
        Me.btnViewCollateral = New GUI.cmpButton(Me.components)
        Me.chkShowCollateralValueInLakh = New GUI.cmpCheckbox(Me.components)
        Me.btnQuery3 = New GUI.cmpButton(Me.components)
        Me.ctlColletral = New InheritedList.InheritedList
        Me.tpTrdMemLimitUpd = New GUI.cmpTabPage(Me.components)
        Me.lblQuer4msg = New System.Windows.Forms.Label
        Me.chkUploadValuesInLakhs = New GUI.cmpCheckbox(Me.components)
        Me.grpPreview = New System.Windows.Forms.GroupBox
        Me.btnViewUPload = New GUI.cmpButton(Me.components)
        Me.btnQuery4 = New GUI.cmpButton(Me.components)
        Me.btnReleaseDisTm = New GUI.cmpButton(Me.components)
        Me.btnReleaseAll = New GUI.cmpButton(Me.components)
        Me.btnRelease = New GUI.cmpButton(Me.components)
        Me.ctlPreview = New InheritedList.InheritedList
        Me.lblHeader = New System.Windows.Forms.Label
        Me.grpTop = New System.Windows.Forms.GroupBox
        Me.btnUpload = New GUI.cmpButton(Me.components)
        Me.btnSelectFile = New GUI.cmpButton(Me.components)
        Me.lblFile = New GUI.cmpLabel(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.btnPreview = New GUI.cmpButton(Me.components)
        Me.ofdUpdFile = New System.Windows.Forms.OpenFileDialog
        Me.lblQuery2msg = New System.Windows.Forms.Label
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tpCMtrdMemLimits.SuspendLayout()
        Me.tpTrdMemGrpLimit.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tpColaterLimit.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tpTrdMemLimitUpd.SuspendLayout()
        Me.grpPreview.SuspendLayout()
        Me.grpTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 375)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(992, 22)
        '
        'CtlTrdMemLimits
        '
        Me.CtlTrdMemLimits.AllowColumnReorder = True
        Me.CtlTrdMemLimits.AllowTextFileSaveOption = False
        Me.CtlTrdMemLimits.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.CtlTrdMemLimits.AutoAdjustSize = False
        Me.CtlTrdMemLimits.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.CtlTrdMemLimits.ControlIndex = CType(1, Short)
        Me.CtlTrdMemLimits.DisableRightClick = False
        Me.CtlTrdMemLimits.FetchNSaveToLDB = False
        Me.CtlTrdMemLimits.ForeColor = System.Drawing.Color.Black
        Me.CtlTrdMemLimits.FullRowSelect = True
        Me.CtlTrdMemLimits.GridLines = True
        Me.CtlTrdMemLimits.HideSelection = False
        Me.CtlTrdMemLimits.LabelEdit = True
        Me.CtlTrdMemLimits.Location = New System.Drawing.Point(0, 56)
        Me.CtlTrdMemLimits.MultiSelect = False
        Me.CtlTrdMemLimits.Name = "CtlTrdMemLimits"
        Me.CtlTrdMemLimits.SaveCheckBoxColumn = False
        Me.CtlTrdMemLimits.ScreenId = "4"
        Me.CtlTrdMemLimits.ShowGetColumnsWidth = False
        Me.CtlTrdMemLimits.ShowSaveSettings = False
        Me.CtlTrdMemLimits.ShowSaveToTextFile = True
        Me.CtlTrdMemLimits.ShowSelectColumns = False
        Me.CtlTrdMemLimits.Size = New System.Drawing.Size(960, 272)
        Me.CtlTrdMemLimits.stopFlicker = False
        Me.CtlTrdMemLimits.TabIndex = 19
        Me.CtlTrdMemLimits.Title = ""
        Me.CtlTrdMemLimits.TotalIncluded = False
        Me.CtlTrdMemLimits.View = System.Windows.Forms.View.Details
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.txtTotalAllocated)
        Me.pnlTop.Controls.Add(Me.CmpLabel5)
        Me.pnlTop.Controls.Add(Me.lblQuery1msg)
        Me.pnlTop.Controls.Add(Me.btnViewCmLimit)
        Me.pnlTop.Controls.Add(Me.chkValuesInLakhs)
        Me.pnlTop.Controls.Add(Me.txcClientCdForSearch)
        Me.pnlTop.Controls.Add(Me.lblSearchClientcd)
        Me.pnlTop.Controls.Add(Me.btnQuery1)
        Me.pnlTop.Controls.Add(Me.txtRemLimit)
        Me.pnlTop.Controls.Add(Me.CmpLabel2)
        Me.pnlTop.Controls.Add(Me.txtUsedLimit)
        Me.pnlTop.Controls.Add(Me.txtTotalLimit)
        Me.pnlTop.Controls.Add(Me.lblTotalLmits)
        Me.pnlTop.Controls.Add(Me.lblUsedLimit)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(984, 56)
        Me.pnlTop.TabIndex = 20
        '
        'txtTotalAllocated
        '
        Me.txtTotalAllocated.BackColor = System.Drawing.Color.White
        Me.txtTotalAllocated.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotalAllocated.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTotalAllocated.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTotalAllocated.Location = New System.Drawing.Point(259, 6)
        Me.txtTotalAllocated.Name = "txtTotalAllocated"
        Me.txtTotalAllocated.ReadOnly = True
        Me.txtTotalAllocated.Size = New System.Drawing.Size(112, 20)
        Me.txtTotalAllocated.TabIndex = 35
        Me.txtTotalAllocated.Text = ""
        Me.txtTotalAllocated.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmpLabel5
        '
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel5.Location = New System.Drawing.Point(181, 8)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(79, 16)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = False
        Me.CmpLabel5.SkipForeColorOverride = False
        Me.CmpLabel5.TabIndex = 34
        Me.CmpLabel5.Text = "Total Allocated"
        '
        'lblQuery1msg
        '
        Me.lblQuery1msg.AutoSize = True
        Me.lblQuery1msg.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuery1msg.ForeColor = System.Drawing.Color.Red
        Me.lblQuery1msg.Location = New System.Drawing.Point(664, 32)
        Me.lblQuery1msg.Name = "lblQuery1msg"
        Me.lblQuery1msg.Size = New System.Drawing.Size(293, 18)
        Me.lblQuery1msg.TabIndex = 33
        Me.lblQuery1msg.Text = "Your Request is being Processed.Please wait..."
        Me.lblQuery1msg.Visible = False
        '
        'btnViewCmLimit
        '
        Me.btnViewCmLimit.ChangeBackGroundImageAtRunTime = False
        Me.btnViewCmLimit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnViewCmLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnViewCmLimit.Location = New System.Drawing.Point(696, 5)
        Me.btnViewCmLimit.Name = "btnViewCmLimit"
        Me.btnViewCmLimit.OverrideForeColor = False
        Me.btnViewCmLimit.Size = New System.Drawing.Size(104, 23)
        Me.btnViewCmLimit.TabIndex = 26
        Me.btnViewCmLimit.Text = "Refresh"
        '
        'chkValuesInLakhs
        '
        Me.chkValuesInLakhs.BackColor = System.Drawing.SystemColors.Control
        Me.chkValuesInLakhs.Checked = True
        Me.chkValuesInLakhs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkValuesInLakhs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkValuesInLakhs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkValuesInLakhs.Location = New System.Drawing.Point(552, 6)
        Me.chkValuesInLakhs.Name = "chkValuesInLakhs"
        Me.chkValuesInLakhs.Size = New System.Drawing.Size(136, 24)
        Me.chkValuesInLakhs.SkipBackColorOverride = False
        Me.chkValuesInLakhs.SkipFontOverride = False
        Me.chkValuesInLakhs.SkipForeColorOverride = False
        Me.chkValuesInLakhs.TabIndex = 25
        Me.chkValuesInLakhs.Text = "Show Values in Lakhs"
        '
        'txcClientCdForSearch
        '
        Me.txcClientCdForSearch.BackColor = System.Drawing.Color.White
        Me.txcClientCdForSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txcClientCdForSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txcClientCdForSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txcClientCdForSearch.Location = New System.Drawing.Point(296, 32)
        Me.txcClientCdForSearch.Name = "txcClientCdForSearch"
        Me.txcClientCdForSearch.Size = New System.Drawing.Size(112, 20)
        Me.txcClientCdForSearch.TabIndex = 24
        Me.txcClientCdForSearch.Text = ""
        '
        'lblSearchClientcd
        '
        Me.lblSearchClientcd.AutoSize = True
        Me.lblSearchClientcd.BackColor = System.Drawing.SystemColors.Control
        Me.lblSearchClientcd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSearchClientcd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSearchClientcd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSearchClientcd.Location = New System.Drawing.Point(184, 34)
        Me.lblSearchClientcd.Name = "lblSearchClientcd"
        Me.lblSearchClientcd.Size = New System.Drawing.Size(118, 16)
        Me.lblSearchClientcd.SkipBackColorOverride = False
        Me.lblSearchClientcd.SkipFontOverride = False
        Me.lblSearchClientcd.SkipForeColorOverride = False
        Me.lblSearchClientcd.TabIndex = 23
        Me.lblSearchClientcd.Text = "Search Client By Code"
        '
        'btnQuery1
        '
        Me.btnQuery1.ChangeBackGroundImageAtRunTime = False
        Me.btnQuery1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQuery1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnQuery1.Location = New System.Drawing.Point(808, 5)
        Me.btnQuery1.Name = "btnQuery1"
        Me.btnQuery1.OverrideForeColor = False
        Me.btnQuery1.Size = New System.Drawing.Size(152, 23)
        Me.btnQuery1.TabIndex = 22
        Me.btnQuery1.Text = "Query To Exchange"
        '
        'txtRemLimit
        '
        Me.txtRemLimit.BackColor = System.Drawing.Color.White
        Me.txtRemLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRemLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRemLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRemLimit.Location = New System.Drawing.Point(429, 6)
        Me.txtRemLimit.Name = "txtRemLimit"
        Me.txtRemLimit.ReadOnly = True
        Me.txtRemLimit.Size = New System.Drawing.Size(112, 20)
        Me.txtRemLimit.TabIndex = 15
        Me.txtRemLimit.Text = ""
        Me.txtRemLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(372, 8)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(58, 16)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 14
        Me.CmpLabel2.Text = "Rem. Limit"
        '
        'txtUsedLimit
        '
        Me.txtUsedLimit.BackColor = System.Drawing.Color.White
        Me.txtUsedLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUsedLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUsedLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUsedLimit.Location = New System.Drawing.Point(64, 32)
        Me.txtUsedLimit.Name = "txtUsedLimit"
        Me.txtUsedLimit.ReadOnly = True
        Me.txtUsedLimit.Size = New System.Drawing.Size(112, 20)
        Me.txtUsedLimit.TabIndex = 13
        Me.txtUsedLimit.Text = ""
        Me.txtUsedLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalLimit
        '
        Me.txtTotalLimit.BackColor = System.Drawing.Color.White
        Me.txtTotalLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotalLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTotalLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTotalLimit.Location = New System.Drawing.Point(64, 6)
        Me.txtTotalLimit.Name = "txtTotalLimit"
        Me.txtTotalLimit.ReadOnly = True
        Me.txtTotalLimit.Size = New System.Drawing.Size(112, 20)
        Me.txtTotalLimit.TabIndex = 10
        Me.txtTotalLimit.Text = ""
        Me.txtTotalLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalLmits
        '
        Me.lblTotalLmits.AutoSize = True
        Me.lblTotalLmits.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalLmits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTotalLmits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTotalLmits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalLmits.Location = New System.Drawing.Point(4, 8)
        Me.lblTotalLmits.Name = "lblTotalLmits"
        Me.lblTotalLmits.Size = New System.Drawing.Size(56, 16)
        Me.lblTotalLmits.SkipBackColorOverride = False
        Me.lblTotalLmits.SkipFontOverride = False
        Me.lblTotalLmits.SkipForeColorOverride = False
        Me.lblTotalLmits.TabIndex = 9
        Me.lblTotalLmits.Text = "Total Limit"
        '
        'lblUsedLimit
        '
        Me.lblUsedLimit.AutoSize = True
        Me.lblUsedLimit.BackColor = System.Drawing.SystemColors.Control
        Me.lblUsedLimit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUsedLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUsedLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsedLimit.Location = New System.Drawing.Point(1, 32)
        Me.lblUsedLimit.Name = "lblUsedLimit"
        Me.lblUsedLimit.Size = New System.Drawing.Size(58, 16)
        Me.lblUsedLimit.SkipBackColorOverride = False
        Me.lblUsedLimit.SkipFontOverride = False
        Me.lblUsedLimit.SkipForeColorOverride = False
        Me.lblUsedLimit.TabIndex = 12
        Me.lblUsedLimit.Text = "Used Limit"
        '
        'tabMain
        '
        Me.tabMain.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tabMain.Controls.Add(Me.tpCMtrdMemLimits)
        Me.tabMain.Controls.Add(Me.tpTrdMemGrpLimit)
        Me.tabMain.Controls.Add(Me.tpColaterLimit)
        Me.tabMain.Controls.Add(Me.tpTrdMemLimitUpd)
        Me.tabMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(992, 375)
        Me.tabMain.TabIndex = 21
        '
        'tpCMtrdMemLimits
        '
        Me.tpCMtrdMemLimits.BackColor = System.Drawing.SystemColors.Control
        Me.tpCMtrdMemLimits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpCMtrdMemLimits.Controls.Add(Me.CtlTrdMemLimits)
        Me.tpCMtrdMemLimits.Controls.Add(Me.pnlTop)
        Me.tpCMtrdMemLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tpCMtrdMemLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tpCMtrdMemLimits.Location = New System.Drawing.Point(4, 25)
        Me.tpCMtrdMemLimits.MyText = "Trading Member Limit"
        Me.tpCMtrdMemLimits.Name = "tpCMtrdMemLimits"
        Me.tpCMtrdMemLimits.ShowCloseButton = False
        Me.tpCMtrdMemLimits.Size = New System.Drawing.Size(984, 346)
        Me.tpCMtrdMemLimits.TabIndex = 0
        Me.tpCMtrdMemLimits.Text = "Trading Member Limit"
        '
        'tpTrdMemGrpLimit
        '
        Me.tpTrdMemGrpLimit.BackColor = System.Drawing.SystemColors.Control
        Me.tpTrdMemGrpLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpTrdMemGrpLimit.Controls.Add(Me.Panel2)
        Me.tpTrdMemGrpLimit.Controls.Add(Me.ctlInheritedList)
        Me.tpTrdMemGrpLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tpTrdMemGrpLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tpTrdMemGrpLimit.Location = New System.Drawing.Point(4, 25)
        Me.tpTrdMemGrpLimit.MyText = " ELM / Group Limit"
        Me.tpTrdMemGrpLimit.Name = "tpTrdMemGrpLimit"
        Me.tpTrdMemGrpLimit.ShowCloseButton = False
        Me.tpTrdMemGrpLimit.Size = New System.Drawing.Size(984, 346)
        Me.tpTrdMemGrpLimit.TabIndex = 1
        Me.tpTrdMemGrpLimit.Text = " ELM / Group Limit"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblQuery2msg)
        Me.Panel2.Controls.Add(Me.chkgrplimitinlacs)
        Me.Panel2.Controls.Add(Me.btnViewTMLimit)
        Me.Panel2.Controls.Add(Me.chkShowELMValuesInLakhs)
        Me.Panel2.Controls.Add(Me.txtTrdClCd)
        Me.Panel2.Controls.Add(Me.CmpLabel4)
        Me.Panel2.Controls.Add(Me.btnQuery2)
        Me.Panel2.Controls.Add(Me.txtLimit)
        Me.Panel2.Controls.Add(Me.CmpLabel1)
        Me.Panel2.Controls.Add(Me.btnSet)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(984, 50)
        Me.Panel2.TabIndex = 22
        '
        'chkgrplimitinlacs
        '
        Me.chkgrplimitinlacs.BackColor = System.Drawing.SystemColors.Control
        Me.chkgrplimitinlacs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkgrplimitinlacs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkgrplimitinlacs.Location = New System.Drawing.Point(191, 4)
        Me.chkgrplimitinlacs.Name = "chkgrplimitinlacs"
        Me.chkgrplimitinlacs.Size = New System.Drawing.Size(113, 24)
        Me.chkgrplimitinlacs.SkipBackColorOverride = False
        Me.chkgrplimitinlacs.SkipFontOverride = False
        Me.chkgrplimitinlacs.SkipForeColorOverride = False
        Me.chkgrplimitinlacs.TabIndex = 1
        Me.chkgrplimitinlacs.Text = "Set Limit in Lakhs"
        '
        'btnViewTMLimit
        '
        Me.btnViewTMLimit.ChangeBackGroundImageAtRunTime = False
        Me.btnViewTMLimit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnViewTMLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnViewTMLimit.Location = New System.Drawing.Point(733, 5)
        Me.btnViewTMLimit.Name = "btnViewTMLimit"
        Me.btnViewTMLimit.OverrideForeColor = False
        Me.btnViewTMLimit.Size = New System.Drawing.Size(72, 23)
        Me.btnViewTMLimit.TabIndex = 5
        Me.btnViewTMLimit.Text = "Refresh"
        '
        'chkShowELMValuesInLakhs
        '
        Me.chkShowELMValuesInLakhs.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowELMValuesInLakhs.Checked = True
        Me.chkShowELMValuesInLakhs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowELMValuesInLakhs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowELMValuesInLakhs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowELMValuesInLakhs.Location = New System.Drawing.Point(600, 4)
        Me.chkShowELMValuesInLakhs.Name = "chkShowELMValuesInLakhs"
        Me.chkShowELMValuesInLakhs.Size = New System.Drawing.Size(136, 24)
        Me.chkShowELMValuesInLakhs.SkipBackColorOverride = False
        Me.chkShowELMValuesInLakhs.SkipFontOverride = False
        Me.chkShowELMValuesInLakhs.SkipForeColorOverride = False
        Me.chkShowELMValuesInLakhs.TabIndex = 4
        Me.chkShowELMValuesInLakhs.Text = "Show Values in Lakhs"
        '
        'txtTrdClCd
        '
        Me.txtTrdClCd.BackColor = System.Drawing.Color.White
        Me.txtTrdClCd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTrdClCd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTrdClCd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTrdClCd.Location = New System.Drawing.Point(508, 6)
        Me.txtTrdClCd.Name = "txtTrdClCd"
        Me.txtTrdClCd.Size = New System.Drawing.Size(81, 20)
        Me.txtTrdClCd.TabIndex = 3
        Me.txtTrdClCd.Text = ""
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel4.Location = New System.Drawing.Point(381, 8)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(131, 16)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = False
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 27
        Me.CmpLabel4.Text = "Search Member By Code"
        '
        'btnQuery2
        '
        Me.btnQuery2.ChangeBackGroundImageAtRunTime = False
        Me.btnQuery2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQuery2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnQuery2.Location = New System.Drawing.Point(808, 5)
        Me.btnQuery2.Name = "btnQuery2"
        Me.btnQuery2.OverrideForeColor = False
        Me.btnQuery2.Size = New System.Drawing.Size(152, 23)
        Me.btnQuery2.TabIndex = 6
        Me.btnQuery2.Text = "Query To Exchange"
        '
        'txtLimit
        '
        Me.txtLimit.BackColor = System.Drawing.Color.White
        Me.txtLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLimit.Location = New System.Drawing.Point(59, 5)
        Me.txtLimit.Name = "txtLimit"
        Me.txtLimit.Size = New System.Drawing.Size(124, 20)
        Me.txtLimit.TabIndex = 0
        Me.txtLimit.Text = ""
        Me.txtLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(3, 5)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(54, 16)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 24
        Me.CmpLabel1.Text = "New Limit"
        Me.CmpLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSet
        '
        Me.btnSet.ChangeBackGroundImageAtRunTime = False
        Me.btnSet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSet.Location = New System.Drawing.Point(309, 5)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.OverrideForeColor = False
        Me.btnSet.Size = New System.Drawing.Size(65, 23)
        Me.btnSet.TabIndex = 2
        Me.btnSet.Text = "Set Limit"
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.FetchNSaveToLDB = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.LabelEdit = True
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 54)
        Me.ctlInheritedList.MultiSelect = False
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "4"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = False
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = False
        Me.ctlInheritedList.Size = New System.Drawing.Size(984, 240)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 14
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'tpColaterLimit
        '
        Me.tpColaterLimit.BackColor = System.Drawing.SystemColors.Control
        Me.tpColaterLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpColaterLimit.Controls.Add(Me.Panel1)
        Me.tpColaterLimit.Controls.Add(Me.ctlColletral)
        Me.tpColaterLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tpColaterLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tpColaterLimit.Location = New System.Drawing.Point(4, 25)
        Me.tpColaterLimit.MyText = "Collateral"
        Me.tpColaterLimit.Name = "tpColaterLimit"
        Me.tpColaterLimit.ShowCloseButton = False
        Me.tpColaterLimit.Size = New System.Drawing.Size(984, 346)
        Me.tpColaterLimit.TabIndex = 2
        Me.tpColaterLimit.Text = "Collateral"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblQuery3msg)
        Me.Panel1.Controls.Add(Me.btnViewCollateral)
        Me.Panel1.Controls.Add(Me.chkShowCollateralValueInLakh)
        Me.Panel1.Controls.Add(Me.btnQuery3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(984, 32)
        Me.Panel1.TabIndex = 23
        '
        'lblQuery3msg
        '
        Me.lblQuery3msg.AutoSize = True
        Me.lblQuery3msg.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuery3msg.ForeColor = System.Drawing.Color.Red
        Me.lblQuery3msg.Location = New System.Drawing.Point(512, 7)
        Me.lblQuery3msg.Name = "lblQuery3msg"
        Me.lblQuery3msg.Size = New System.Drawing.Size(293, 18)
        Me.lblQuery3msg.TabIndex = 34
        Me.lblQuery3msg.Text = "Your Request is being Processed.Please wait..."
        Me.lblQuery3msg.Visible = False
        '
        'btnViewCollateral
        '
        Me.btnViewCollateral.ChangeBackGroundImageAtRunTime = False
        Me.btnViewCollateral.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnViewCollateral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnViewCollateral.Location = New System.Drawing.Point(11, 5)
        Me.btnViewCollateral.Name = "btnViewCollateral"
        Me.btnViewCollateral.OverrideForeColor = False
        Me.btnViewCollateral.Size = New System.Drawing.Size(72, 23)
        Me.btnViewCollateral.TabIndex = 25
        Me.btnViewCollateral.Text = "Refresh"
        '
        'chkShowCollateralValueInLakh
        '
        Me.chkShowCollateralValueInLakh.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowCollateralValueInLakh.Checked = True
        Me.chkShowCollateralValueInLakh.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowCollateralValueInLakh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowCollateralValueInLakh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowCollateralValueInLakh.Location = New System.Drawing.Point(288, 8)
        Me.chkShowCollateralValueInLakh.Name = "chkShowCollateralValueInLakh"
        Me.chkShowCollateralValueInLakh.Size = New System.Drawing.Size(192, 16)
        Me.chkShowCollateralValueInLakh.SkipBackColorOverride = False
        Me.chkShowCollateralValueInLakh.SkipFontOverride = False
        Me.chkShowCollateralValueInLakh.SkipForeColorOverride = False
        Me.chkShowCollateralValueInLakh.TabIndex = 24
        Me.chkShowCollateralValueInLakh.Text = "Show Values In Lakhs"
        '
        'btnQuery3
        '
        Me.btnQuery3.ChangeBackGroundImageAtRunTime = False
        Me.btnQuery3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQuery3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnQuery3.Location = New System.Drawing.Point(88, 5)
        Me.btnQuery3.Name = "btnQuery3"
        Me.btnQuery3.OverrideForeColor = False
        Me.btnQuery3.Size = New System.Drawing.Size(152, 23)
        Me.btnQuery3.TabIndex = 23
        Me.btnQuery3.Text = "Query To Exchange"
        '
        'ctlColletral
        '
        Me.ctlColletral.AllowColumnReorder = True
        Me.ctlColletral.AllowTextFileSaveOption = False
        Me.ctlColletral.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ctlColletral.AutoAdjustSize = False
        Me.ctlColletral.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlColletral.ControlIndex = CType(1, Short)
        Me.ctlColletral.DisableRightClick = False
        Me.ctlColletral.FetchNSaveToLDB = False
        Me.ctlColletral.ForeColor = System.Drawing.Color.Black
        Me.ctlColletral.FullRowSelect = True
        Me.ctlColletral.GridLines = True
        Me.ctlColletral.HideSelection = False
        Me.ctlColletral.LabelEdit = True
        Me.ctlColletral.Location = New System.Drawing.Point(0, 39)
        Me.ctlColletral.Name = "ctlColletral"
        Me.ctlColletral.SaveCheckBoxColumn = False
        Me.ctlColletral.ScreenId = "4"
        Me.ctlColletral.ShowGetColumnsWidth = False
        Me.ctlColletral.ShowSaveSettings = False
        Me.ctlColletral.ShowSaveToTextFile = True
        Me.ctlColletral.ShowSelectColumns = False
        Me.ctlColletral.Size = New System.Drawing.Size(984, 240)
        Me.ctlColletral.stopFlicker = False
        Me.ctlColletral.TabIndex = 20
        Me.ctlColletral.Title = ""
        Me.ctlColletral.TotalIncluded = False
        Me.ctlColletral.View = System.Windows.Forms.View.Details
        '
        'tpTrdMemLimitUpd
        '
        Me.tpTrdMemLimitUpd.BackColor = System.Drawing.SystemColors.Control
        Me.tpTrdMemLimitUpd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpTrdMemLimitUpd.Controls.Add(Me.lblQuer4msg)
        Me.tpTrdMemLimitUpd.Controls.Add(Me.chkUploadValuesInLakhs)
        Me.tpTrdMemLimitUpd.Controls.Add(Me.grpPreview)
        Me.tpTrdMemLimitUpd.Controls.Add(Me.lblHeader)
        Me.tpTrdMemLimitUpd.Controls.Add(Me.grpTop)
        Me.tpTrdMemLimitUpd.Controls.Add(Me.btnPreview)
        Me.tpTrdMemLimitUpd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tpTrdMemLimitUpd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tpTrdMemLimitUpd.Location = New System.Drawing.Point(4, 25)
        Me.tpTrdMemLimitUpd.MyText = "Trading Member Limit Upload"
        Me.tpTrdMemLimitUpd.Name = "tpTrdMemLimitUpd"
        Me.tpTrdMemLimitUpd.ShowCloseButton = False
        Me.tpTrdMemLimitUpd.Size = New System.Drawing.Size(984, 346)
        Me.tpTrdMemLimitUpd.TabIndex = 3
        Me.tpTrdMemLimitUpd.Text = "Trading Member Limit Upload"
        '
        'lblQuer4msg
        '
        Me.lblQuer4msg.AutoSize = True
        Me.lblQuer4msg.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuer4msg.ForeColor = System.Drawing.Color.Red
        Me.lblQuer4msg.Location = New System.Drawing.Point(296, 111)
        Me.lblQuer4msg.Name = "lblQuer4msg"
        Me.lblQuer4msg.Size = New System.Drawing.Size(293, 18)
        Me.lblQuer4msg.TabIndex = 32
        Me.lblQuer4msg.Text = "Your Request is being Processed.Please wait..."
        Me.lblQuer4msg.Visible = False
        '
        'chkUploadValuesInLakhs
        '
        Me.chkUploadValuesInLakhs.BackColor = System.Drawing.SystemColors.Control
        Me.chkUploadValuesInLakhs.Checked = True
        Me.chkUploadValuesInLakhs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUploadValuesInLakhs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUploadValuesInLakhs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUploadValuesInLakhs.Location = New System.Drawing.Point(608, 8)
        Me.chkUploadValuesInLakhs.Name = "chkUploadValuesInLakhs"
        Me.chkUploadValuesInLakhs.Size = New System.Drawing.Size(208, 16)
        Me.chkUploadValuesInLakhs.SkipBackColorOverride = False
        Me.chkUploadValuesInLakhs.SkipFontOverride = False
        Me.chkUploadValuesInLakhs.SkipForeColorOverride = False
        Me.chkUploadValuesInLakhs.TabIndex = 31
        Me.chkUploadValuesInLakhs.Text = "Upload File Limit Values in Lakhs"
        '
        'grpPreview
        '
        Me.grpPreview.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles))
        Me.grpPreview.Controls.Add(Me.btnViewUPload)
        Me.grpPreview.Controls.Add(Me.btnQuery4)
        Me.grpPreview.Controls.Add(Me.btnReleaseDisTm)
        Me.grpPreview.Controls.Add(Me.btnReleaseAll)
        Me.grpPreview.Controls.Add(Me.btnRelease)
        Me.grpPreview.Controls.Add(Me.ctlPreview)
        Me.grpPreview.Location = New System.Drawing.Point(24, 128)
        Me.grpPreview.Name = "grpPreview"
        Me.grpPreview.Size = New System.Drawing.Size(840, 222)
        Me.grpPreview.TabIndex = 28
        Me.grpPreview.TabStop = False
        Me.grpPreview.Visible = False
        '
        'btnViewUPload
        '
        Me.btnViewUPload.ChangeBackGroundImageAtRunTime = False
        Me.btnViewUPload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnViewUPload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnViewUPload.Location = New System.Drawing.Point(418, 13)
        Me.btnViewUPload.Name = "btnViewUPload"
        Me.btnViewUPload.OverrideForeColor = False
        Me.btnViewUPload.Size = New System.Drawing.Size(69, 23)
        Me.btnViewUPload.TabIndex = 31
        Me.btnViewUPload.Text = "Refresh"
        '
        'btnQuery4
        '
        Me.btnQuery4.ChangeBackGroundImageAtRunTime = False
        Me.btnQuery4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQuery4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnQuery4.Location = New System.Drawing.Point(496, 13)
        Me.btnQuery4.Name = "btnQuery4"
        Me.btnQuery4.OverrideForeColor = False
        Me.btnQuery4.Size = New System.Drawing.Size(152, 23)
        Me.btnQuery4.TabIndex = 30
        Me.btnQuery4.Text = "Query To Exchange"
        '
        'btnReleaseDisTm
        '
        Me.btnReleaseDisTm.ChangeBackGroundImageAtRunTime = False
        Me.btnReleaseDisTm.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnReleaseDisTm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnReleaseDisTm.Location = New System.Drawing.Point(232, 13)
        Me.btnReleaseDisTm.Name = "btnReleaseDisTm"
        Me.btnReleaseDisTm.OverrideForeColor = False
        Me.btnReleaseDisTm.Size = New System.Drawing.Size(176, 23)
        Me.btnReleaseDisTm.TabIndex = 29
        Me.btnReleaseDisTm.Text = "Release ALL(Don't Disable TM)"
        '
        'btnReleaseAll
        '
        Me.btnReleaseAll.ChangeBackGroundImageAtRunTime = False
        Me.btnReleaseAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnReleaseAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnReleaseAll.Location = New System.Drawing.Point(120, 13)
        Me.btnReleaseAll.Name = "btnReleaseAll"
        Me.btnReleaseAll.OverrideForeColor = False
        Me.btnReleaseAll.Size = New System.Drawing.Size(100, 23)
        Me.btnReleaseAll.TabIndex = 28
        Me.btnReleaseAll.Text = "Release ALL"
        '
        'btnRelease
        '
        Me.btnRelease.ChangeBackGroundImageAtRunTime = False
        Me.btnRelease.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRelease.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRelease.Location = New System.Drawing.Point(8, 13)
        Me.btnRelease.Name = "btnRelease"
        Me.btnRelease.OverrideForeColor = False
        Me.btnRelease.Size = New System.Drawing.Size(100, 23)
        Me.btnRelease.TabIndex = 27
        Me.btnRelease.Text = "Release"
        '
        'ctlPreview
        '
        Me.ctlPreview.AllowColumnReorder = True
        Me.ctlPreview.AllowTextFileSaveOption = False
        Me.ctlPreview.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ctlPreview.AutoAdjustSize = False
        Me.ctlPreview.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlPreview.CheckBoxes = True
        Me.ctlPreview.ControlIndex = CType(1, Short)
        Me.ctlPreview.DisableRightClick = False
        Me.ctlPreview.FetchNSaveToLDB = False
        Me.ctlPreview.ForeColor = System.Drawing.Color.Black
        Me.ctlPreview.FullRowSelect = True
        Me.ctlPreview.GridLines = True
        Me.ctlPreview.HideSelection = False
        Me.ctlPreview.LabelEdit = True
        Me.ctlPreview.Location = New System.Drawing.Point(0, 40)
        Me.ctlPreview.Name = "ctlPreview"
        Me.ctlPreview.SaveCheckBoxColumn = False
        Me.ctlPreview.ScreenId = "4"
        Me.ctlPreview.ShowGetColumnsWidth = False
        Me.ctlPreview.ShowSaveSettings = False
        Me.ctlPreview.ShowSaveToTextFile = True
        Me.ctlPreview.ShowSelectColumns = False
        Me.ctlPreview.Size = New System.Drawing.Size(840, 182)
        Me.ctlPreview.stopFlicker = False
        Me.ctlPreview.TabIndex = 24
        Me.ctlPreview.Title = ""
        Me.ctlPreview.TotalIncluded = False
        Me.ctlPreview.View = System.Windows.Forms.View.Details
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(345, 4)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(198, 19)
        Me.lblHeader.TabIndex = 27
        Me.lblHeader.Text = "Trading Member Limit Upload"
        '
        'grpTop
        '
        Me.grpTop.Controls.Add(Me.btnUpload)
        Me.grpTop.Controls.Add(Me.btnSelectFile)
        Me.grpTop.Controls.Add(Me.lblFile)
        Me.grpTop.Controls.Add(Me.CmpLabel3)
        Me.grpTop.Location = New System.Drawing.Point(124, 21)
        Me.grpTop.Name = "grpTop"
        Me.grpTop.Size = New System.Drawing.Size(676, 51)
        Me.grpTop.TabIndex = 24
        Me.grpTop.TabStop = False
        '
        'btnUpload
        '
        Me.btnUpload.ChangeBackGroundImageAtRunTime = False
        Me.btnUpload.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUpload.Location = New System.Drawing.Point(512, 18)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.OverrideForeColor = False
        Me.btnUpload.Size = New System.Drawing.Size(152, 23)
        Me.btnUpload.TabIndex = 25
        Me.btnUpload.Text = "Upload"
        '
        'btnSelectFile
        '
        Me.btnSelectFile.ChangeBackGroundImageAtRunTime = False
        Me.btnSelectFile.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelectFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSelectFile.Location = New System.Drawing.Point(483, 18)
        Me.btnSelectFile.Name = "btnSelectFile"
        Me.btnSelectFile.OverrideForeColor = False
        Me.btnSelectFile.Size = New System.Drawing.Size(23, 23)
        Me.btnSelectFile.TabIndex = 24
        Me.btnSelectFile.Text = "..."
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFile.Location = New System.Drawing.Point(40, 24)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(0, 19)
        Me.lblFile.SkipBackColorOverride = False
        Me.lblFile.SkipFontOverride = False
        Me.lblFile.SkipForeColorOverride = False
        Me.lblFile.TabIndex = 23
        Me.lblFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(8, 21)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(23, 16)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 22
        Me.CmpLabel3.Text = "File"
        Me.CmpLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPreview
        '
        Me.btnPreview.ChangeBackGroundImageAtRunTime = False
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPreview.Location = New System.Drawing.Point(394, 77)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.OverrideForeColor = False
        Me.btnPreview.Size = New System.Drawing.Size(100, 23)
        Me.btnPreview.TabIndex = 26
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.Visible = False
        '
        'lblQuery2msg
        '
        Me.lblQuery2msg.AutoSize = True
        Me.lblQuery2msg.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuery2msg.ForeColor = System.Drawing.Color.Red
        Me.lblQuery2msg.Location = New System.Drawing.Point(664, 29)
        Me.lblQuery2msg.Name = "lblQuery2msg"
        Me.lblQuery2msg.Size = New System.Drawing.Size(293, 18)
        Me.lblQuery2msg.TabIndex = 34
        Me.lblQuery2msg.Text = "Your Request is being Processed.Please wait..."
        Me.lblQuery2msg.Visible = False
        '
        'frmCMExchangeLimit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(992, 397)
        Me.Controls.Add(Me.tabMain)
        Me.MyText = "Exchange Limit"
        Me.Name = "frmCMExchangeLimit"
        Me.Text = "Exchange Limit"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.tabMain, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tpCMtrdMemLimits.ResumeLayout(False)
        Me.tpTrdMemGrpLimit.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.tpColaterLimit.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.tpTrdMemLimitUpd.ResumeLayout(False)
        Me.grpPreview.ResumeLayout(False)
        Me.grpTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
