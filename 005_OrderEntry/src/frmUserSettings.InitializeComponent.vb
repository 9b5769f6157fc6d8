Option Strict Off
Option Explicit On 
Imports GUI
Partial Public Class frmUserSettings
    Inherits GUI.cmpForm
#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.chkMBPConsise = New GUI.cmpCheckbox(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.fdlgFontDialog = New System.Windows.Forms.FontDialog()
        Me.lblBuyTradeMsgColor = New System.Windows.Forms.Label()
        Me.lblSELLTradeMsgColorLabel = New GUI.cmpLabel(Me.components)
        Me.lblSellConfirmMsgColor = New System.Windows.Forms.Label()
        Me.lblSellConfirmMsgColorLabel = New GUI.cmpLabel(Me.components)
        Me.lblBuyConfirmMsgColor = New System.Windows.Forms.Label()
        Me.lblSETInteractiveFont = New System.Windows.Forms.Label()
        Me.lblBuyConfirmMsgColorLabel = New GUI.cmpLabel(Me.components)
        Me.lblInteractiveFont = New GUI.cmpLabel(Me.components)
        Me.lblArbitrageOrderFixedOrder = New System.Windows.Forms.Label()
        Me.cboArbitrageOrderPrice = New GUI.cmpCombobox(Me.components)
        Me.cboArbitrageOrderVolume = New GUI.cmpCombobox(Me.components)
        Me.lblArbitrageOrderPrice = New GUI.cmpLabel(Me.components)
        Me.lblArbitrageOrderValue = New System.Windows.Forms.Label()
        Me.txtArbitrageOrderFixedVolumeValue = New GUI.cmpTextbox(Me.components)
        Me.cboDefaultExchnage = New GUI.cmpCombobox(Me.components)
        Me.chkShowAdminPopUp = New GUI.cmpCheckbox(Me.components)
        Me.txtMaxOrderValue = New GUI.cmpTextbox(Me.components)
        Me.lblDefaultExchange = New System.Windows.Forms.Label()
        Me.lblMaxOrderQty = New GUI.cmpLabel(Me.components)
        Me.lblMaxOrderValue = New GUI.cmpLabel(Me.components)
        Me.chkDoNotCloseMWonLock = New GUI.cmpCheckbox(Me.components)
        Me.chkSaveWindowsLocationAndState = New GUI.cmpCheckbox(Me.components)
        Me.txtMaxOrderQuantity = New GUI.cmpTextbox(Me.components)
        Me.chkShowDownloadScriptsWarningOnLogin = New GUI.cmpCheckbox(Me.components)
        Me.lblBUYTradeMsgColorLabel = New GUI.cmpLabel(Me.components)
        Me.lblSellTradeMsgColor = New System.Windows.Forms.Label()
        Me.tabUserSettings = New GUI.cmpTabControl(Me.components)
        Me.tapOrderSettings = New GUI.cmpTabPage(Me.components)
        Me.btnScripWise = New GUI.cmpButton(Me.components)
        Me.txtOrdAccPrefix = New GUI.cmpTextbox(Me.components)
        Me.chkOrdAccPrefix = New GUI.cmpCheckbox(Me.components)
        Me.grpOrderConfirmation = New GUI.cmpGroupBox(Me.components)
        Me.chkCustomOrdKeys = New GUI.cmpCheckbox(Me.components)
        Me.chkShowOrderDetails = New GUI.cmpCheckbox(Me.components)
        Me.chkControlOnOrderEntry = New GUI.cmpCheckbox(Me.components)
        Me.lblOrdKey2 = New GUI.cmpLabel(Me.components)
        Me.txtOrdKey2 = New GUI.cmpTextbox(Me.components)
        Me.lblOrdKey1 = New GUI.cmpLabel(Me.components)
        Me.txtOrdKey1 = New GUI.cmpTextbox(Me.components)
        Me.grpOrderBounds = New GUI.cmpGroupBox(Me.components)
        Me.lblMinOrderQuantity = New GUI.cmpLabel(Me.components)
        Me.txtMinOrderQuantity = New GUI.cmpTextbox(Me.components)
        Me.grpDefaultValues = New GUI.cmpGroupBox(Me.components)
        Me.txtDQPercentage = New GUI.cmpTextbox(Me.components)
        Me.chkDQInpercentage = New GUI.cmpCheckbox(Me.components)
        Me.chkUserDefaultProtectionPercentage = New GUI.cmpCheckbox(Me.components)
        Me.txtDefaultProtectionPrice = New GUI.cmpTextbox(Me.components)
        Me.chkUseOrderDefaultPrice = New GUI.cmpCheckbox(Me.components)
        Me.chkUseOrderDefaultQuantity = New GUI.cmpCheckbox(Me.components)
        Me.chkDefaultSelectProClient = New GUI.cmpCheckbox(Me.components)
        Me.txtDefaultPrice = New GUI.cmpTextbox(Me.components)
        Me.chkAlwaysUseDefaultEx = New GUI.cmpCheckbox(Me.components)
        Me.txtDefaultQty = New GUI.cmpTextbox(Me.components)
        Me.txtDefaultDQ = New GUI.cmpTextbox(Me.components)
        Me.chkUseOrderDefaultDQ = New GUI.cmpCheckbox(Me.components)
        Me.lblFocusSetOnControl = New GUI.cmpLabel(Me.components)
        Me.cboOrderEntryControls = New GUI.cmpCombobox(Me.components)
        Me.txtTickerNoOfPanels = New GUI.cmpTextbox(Me.components)
        Me.lblTickerNoofPanelsLab = New GUI.cmpLabel(Me.components)
        Me.chkShowTradeTicker = New GUI.cmpCheckbox(Me.components)
        Me.chkBeepOnTrade = New GUI.cmpCheckbox(Me.components)
        Me.chkBlankBackOfficeId = New GUI.cmpCheckbox(Me.components)
        Me.chkRetainClient = New GUI.cmpCheckbox(Me.components)
        Me.lblOrdRetentionStatus = New GUI.cmpLabel(Me.components)
        Me.cboOrdRetentionStatus = New GUI.cmpCombobox(Me.components)
        Me.chkShowSymbolColor = New GUI.cmpCheckbox(Me.components)
        Me.tapConnectionSettings = New GUI.cmpTabPage(Me.components)
        Me.ctlConnectionSettings = New ConnectionSettings()
        Me.tapGeneral = New GUI.cmpTabPage(Me.components)
        Me.chkLockBooks = New GUI.cmpCheckbox(Me.components)
        Me.chkImprovePerformace = New GUI.cmpCheckbox(Me.components)
        Me.lblCurrDecimal = New GUI.cmpLabel(Me.components)
        Me.txtHighlightedDecimal = New GUI.cmpTextbox(Me.components)
        Me.chkOnlineMTM = New GUI.cmpCheckbox(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblTimeForeColorLabel = New GUI.cmpLabel(Me.components)
        Me.lblTimeBackColorLabel = New GUI.cmpLabel(Me.components)
        Me.lblTimeBackColor = New System.Windows.Forms.Label()
        Me.lblTimeForeColor = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblSlow = New GUI.cmpLabel(Me.components)
        Me.lblFast = New GUI.cmpLabel(Me.components)
        Me.trkScripSearchSpeed = New System.Windows.Forms.TrackBar()
        Me.chkSinglelinebroadcast = New GUI.cmpCheckbox(Me.components)
        Me.chkFloatingIndices = New GUI.cmpCheckbox(Me.components)
        Me.chkRefreshMTM = New GUI.cmpCheckbox(Me.components)
        Me.chkConfirmationPopups = New GUI.cmpCheckbox(Me.components)
        Me.chkShowFormBackColor = New GUI.cmpCheckbox(Me.components)
        Me.chkShowTabBackColor = New GUI.cmpCheckbox(Me.components)
        Me.chkShowButtonBackColor = New GUI.cmpCheckbox(Me.components)
        Me.chkShowMWHeader = New GUI.cmpCheckbox(Me.components)
        Me.txtAccountPrefix = New GUI.cmpTextbox(Me.components)
        Me.chkAccountPrefix = New GUI.cmpCheckbox(Me.components)
        Me.chkDownloadClientMaster = New GUI.cmpCheckbox(Me.components)
        Me.chkRefreshBooksOnBroadcast = New GUI.cmpCheckbox(Me.components)
        Me.chkDisplaySelectedContractInAdd = New GUI.cmpCheckbox(Me.components)
        Me.chkDefaultColorForTime = New GUI.cmpCheckbox(Me.components)
        Me.chkShowMWTitleBar = New GUI.cmpCheckbox(Me.components)
        Me.tapMBPColor = New GUI.cmpTabPage(Me.components)
        Me.chkHideGridLines = New GUI.cmpCheckbox(Me.components)
        Me.grpMBPForeColor = New GUI.cmpGroupBox(Me.components)
        Me.lblMBPBuy = New System.Windows.Forms.Label()
        Me.lblBuyForeColor = New GUI.cmpLabel(Me.components)
        Me.lblSellForeColor = New GUI.cmpLabel(Me.components)
        Me.lblMBPSell = New System.Windows.Forms.Label()
        Me.grpMBPBakColor = New GUI.cmpGroupBox(Me.components)
        Me.lblMBPSellBack = New System.Windows.Forms.Label()
        Me.lblBuyBackColor = New GUI.cmpLabel(Me.components)
        Me.lblMBPBuyBack = New System.Windows.Forms.Label()
        Me.lblSellColor = New GUI.cmpLabel(Me.components)
        Me.tapMWColorSettings = New GUI.cmpTabPage(Me.components)
        Me.btnApplyDefaults = New GUI.cmpButton(Me.components)
        Me.grpMarketWatchTicks = New GUI.cmpGroupBox(Me.components)
        Me.radMWFontColorOnly = New GUI.cmpRadioButton(Me.components)
        Me.radMWBackGroundColor = New GUI.cmpRadioButton(Me.components)
        Me.grpDownColor = New GUI.cmpGroupBox(Me.components)
        Me.lblDownFill = New System.Windows.Forms.Label()
        Me.lblDown_Font_FontColor = New System.Windows.Forms.Label()
        Me.lblTitleDownOnlyFont = New GUI.cmpLabel(Me.components)
        Me.lblTitleDownFill = New GUI.cmpLabel(Me.components)
        Me.lblDown_Fill_ForeColor = New System.Windows.Forms.Label()
        Me.lblDown_Fill_BackColor = New System.Windows.Forms.Label()
        Me.Label5 = New GUI.cmpLabel(Me.components)
        Me.Label6 = New GUI.cmpLabel(Me.components)
        Me.lblDownOnlyFont = New System.Windows.Forms.Label()
        Me.grpNoChange = New GUI.cmpGroupBox(Me.components)
        Me.lblNoChangeFill = New System.Windows.Forms.Label()
        Me.lblNoChange_Font_FontColor = New System.Windows.Forms.Label()
        Me.lblTitleNoChangeOnlyFont = New GUI.cmpLabel(Me.components)
        Me.lblTitleNoChangeFill = New GUI.cmpLabel(Me.components)
        Me.lblNoChange_Fill_ForeColor = New System.Windows.Forms.Label()
        Me.lblNoChange_Fill_BackColor = New System.Windows.Forms.Label()
        Me.Label7 = New GUI.cmpLabel(Me.components)
        Me.Label8 = New GUI.cmpLabel(Me.components)
        Me.lblNoChangeOnlyFont = New System.Windows.Forms.Label()
        Me.grpUpColors = New GUI.cmpGroupBox(Me.components)
        Me.lblUpOnlyFont = New System.Windows.Forms.Label()
        Me.lblUpFill = New System.Windows.Forms.Label()
        Me.lblUp_Font_FontColor = New System.Windows.Forms.Label()
        Me.lblTitleUpOnlyFont = New GUI.cmpLabel(Me.components)
        Me.lblTitleUpFill = New GUI.cmpLabel(Me.components)
        Me.lblUp_Fill_ForeColor = New System.Windows.Forms.Label()
        Me.lblUp_Fill_BackColor = New System.Windows.Forms.Label()
        Me.Label3 = New GUI.cmpLabel(Me.components)
        Me.Label4 = New GUI.cmpLabel(Me.components)
        Me.grpGridBackground = New GUI.cmpGroupBox(Me.components)
        Me.lblCellSelect = New System.Windows.Forms.Label()
        Me.lblRowSelect = New System.Windows.Forms.Label()
        Me.lblGridLines = New System.Windows.Forms.Label()
        Me.Label11 = New GUI.cmpLabel(Me.components)
        Me.lblFont = New System.Windows.Forms.Label()
        Me.Label10 = New GUI.cmpLabel(Me.components)
        Me.Label9 = New GUI.cmpLabel(Me.components)
        Me.Label2 = New GUI.cmpLabel(Me.components)
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.lblGridFill = New System.Windows.Forms.Label()
        Me.lblGridBG_Fill_ForeColor = New System.Windows.Forms.Label()
        Me.lblGridBG_Fill_BackColor = New System.Windows.Forms.Label()
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.tapListColourSettings = New GUI.cmpTabPage(Me.components)
        Me.ctlSplitter = New System.Windows.Forms.Splitter()
        Me.tabColorCustomization = New GUI.cmpTabControl(Me.components)
        Me.lstFormName = New System.Windows.Forms.ListBox()
        Me.tapMessageColor = New GUI.cmpTabPage(Me.components)
        Me.grpConfirmationMessage = New GUI.cmpGroupBox(Me.components)
        Me.grpTradeMessage = New GUI.cmpGroupBox(Me.components)
        Me.grpTradeTicker = New GUI.cmpGroupBox(Me.components)
        Me.lblTickerBuyColor = New System.Windows.Forms.Label()
        Me.lblTickerSellColorLab = New GUI.cmpLabel(Me.components)
        Me.lblTickerSellColor = New System.Windows.Forms.Label()
        Me.lblTickerBuyColorLab = New GUI.cmpLabel(Me.components)
        Me.tapArbitrage = New GUI.cmpTabPage(Me.components)
        Me.cdlgColorDialog = New System.Windows.Forms.ColorDialog()
        Me.chkShowSquareOffButtons = New GUI.cmpCheckbox(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabUserSettings.SuspendLayout()
        Me.tapOrderSettings.SuspendLayout()
        Me.grpOrderConfirmation.SuspendLayout()
        Me.grpOrderBounds.SuspendLayout()
        Me.grpDefaultValues.SuspendLayout()
        Me.tapConnectionSettings.SuspendLayout()
        Me.tapGeneral.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.trkScripSearchSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tapMBPColor.SuspendLayout()
        Me.grpMBPForeColor.SuspendLayout()
        Me.grpMBPBakColor.SuspendLayout()
        Me.tapMWColorSettings.SuspendLayout()
        Me.grpMarketWatchTicks.SuspendLayout()
        Me.grpDownColor.SuspendLayout()
        Me.grpNoChange.SuspendLayout()
        Me.grpUpColors.SuspendLayout()
        Me.grpGridBackground.SuspendLayout()
        Me.tapListColourSettings.SuspendLayout()
        Me.tapMessageColor.SuspendLayout()
        Me.grpConfirmationMessage.SuspendLayout()
        Me.grpTradeMessage.SuspendLayout()
        Me.grpTradeTicker.SuspendLayout()
        Me.tapArbitrage.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 453)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(634, 10)
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(477, 432)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(67, 24)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save"
        '
        'chkMBPConsise
        '
        Me.chkMBPConsise.BackColor = System.Drawing.SystemColors.Control
        Me.chkMBPConsise.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMBPConsise.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMBPConsise.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMBPConsise.Location = New System.Drawing.Point(80, 160)
        Me.chkMBPConsise.Name = "chkMBPConsise"
        Me.chkMBPConsise.Size = New System.Drawing.Size(216, 16)
        Me.chkMBPConsise.SkipBackColorOverride = False
        Me.chkMBPConsise.SkipFontOverride = False
        Me.chkMBPConsise.SkipForeColorOverride = False
        Me.chkMBPConsise.TabIndex = 32
        Me.chkMBPConsise.Text = "Show Concise MBP"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(552, 432)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'lblBuyTradeMsgColor
        '
        Me.lblBuyTradeMsgColor.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.lblBuyTradeMsgColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblBuyTradeMsgColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBuyTradeMsgColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuyTradeMsgColor.Location = New System.Drawing.Point(344, 16)
        Me.lblBuyTradeMsgColor.Name = "lblBuyTradeMsgColor"
        Me.lblBuyTradeMsgColor.Size = New System.Drawing.Size(40, 24)
        Me.lblBuyTradeMsgColor.TabIndex = 23
        Me.lblBuyTradeMsgColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSELLTradeMsgColorLabel
        '
        Me.lblSELLTradeMsgColorLabel.AutoSize = True
        Me.lblSELLTradeMsgColorLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblSELLTradeMsgColorLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSELLTradeMsgColorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSELLTradeMsgColorLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSELLTradeMsgColorLabel.Location = New System.Drawing.Point(40, 48)
        Me.lblSELLTradeMsgColorLabel.Name = "lblSELLTradeMsgColorLabel"
        Me.lblSELLTradeMsgColorLabel.Size = New System.Drawing.Size(141, 16)
        Me.lblSELLTradeMsgColorLabel.SkipBackColorOverride = False
        Me.lblSELLTradeMsgColorLabel.SkipFontOverride = False
        Me.lblSELLTradeMsgColorLabel.SkipForeColorOverride = False
        Me.lblSELLTradeMsgColorLabel.TabIndex = 22
        Me.lblSELLTradeMsgColorLabel.Text = "Sell Trade Message Colour"
        Me.lblSELLTradeMsgColorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSellConfirmMsgColor
        '
        Me.lblSellConfirmMsgColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblSellConfirmMsgColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSellConfirmMsgColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSellConfirmMsgColor.Location = New System.Drawing.Point(344, 48)
        Me.lblSellConfirmMsgColor.Name = "lblSellConfirmMsgColor"
        Me.lblSellConfirmMsgColor.Size = New System.Drawing.Size(40, 24)
        Me.lblSellConfirmMsgColor.TabIndex = 21
        Me.lblSellConfirmMsgColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSellConfirmMsgColorLabel
        '
        Me.lblSellConfirmMsgColorLabel.AutoSize = True
        Me.lblSellConfirmMsgColorLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblSellConfirmMsgColorLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSellConfirmMsgColorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSellConfirmMsgColorLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSellConfirmMsgColorLabel.Location = New System.Drawing.Point(40, 48)
        Me.lblSellConfirmMsgColorLabel.Name = "lblSellConfirmMsgColorLabel"
        Me.lblSellConfirmMsgColorLabel.Size = New System.Drawing.Size(176, 16)
        Me.lblSellConfirmMsgColorLabel.SkipBackColorOverride = False
        Me.lblSellConfirmMsgColorLabel.SkipFontOverride = False
        Me.lblSellConfirmMsgColorLabel.SkipForeColorOverride = False
        Me.lblSellConfirmMsgColorLabel.TabIndex = 20
        Me.lblSellConfirmMsgColorLabel.Text = "Sell Confirmation Message Colour"
        Me.lblSellConfirmMsgColorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBuyConfirmMsgColor
        '
        Me.lblBuyConfirmMsgColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblBuyConfirmMsgColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBuyConfirmMsgColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuyConfirmMsgColor.Location = New System.Drawing.Point(344, 16)
        Me.lblBuyConfirmMsgColor.Name = "lblBuyConfirmMsgColor"
        Me.lblBuyConfirmMsgColor.Size = New System.Drawing.Size(40, 24)
        Me.lblBuyConfirmMsgColor.TabIndex = 19
        Me.lblBuyConfirmMsgColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSETInteractiveFont
        '
        Me.lblSETInteractiveFont.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblSETInteractiveFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSETInteractiveFont.Location = New System.Drawing.Point(344, 288)
        Me.lblSETInteractiveFont.Name = "lblSETInteractiveFont"
        Me.lblSETInteractiveFont.Size = New System.Drawing.Size(104, 24)
        Me.lblSETInteractiveFont.TabIndex = 18
        Me.lblSETInteractiveFont.Text = "Display Test"
        Me.lblSETInteractiveFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBuyConfirmMsgColorLabel
        '
        Me.lblBuyConfirmMsgColorLabel.AutoSize = True
        Me.lblBuyConfirmMsgColorLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblBuyConfirmMsgColorLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyConfirmMsgColorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuyConfirmMsgColorLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuyConfirmMsgColorLabel.Location = New System.Drawing.Point(40, 16)
        Me.lblBuyConfirmMsgColorLabel.Name = "lblBuyConfirmMsgColorLabel"
        Me.lblBuyConfirmMsgColorLabel.Size = New System.Drawing.Size(179, 16)
        Me.lblBuyConfirmMsgColorLabel.SkipBackColorOverride = False
        Me.lblBuyConfirmMsgColorLabel.SkipFontOverride = False
        Me.lblBuyConfirmMsgColorLabel.SkipForeColorOverride = False
        Me.lblBuyConfirmMsgColorLabel.TabIndex = 17
        Me.lblBuyConfirmMsgColorLabel.Text = "Buy Confirmation  Message Colour"
        Me.lblBuyConfirmMsgColorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInteractiveFont
        '
        Me.lblInteractiveFont.AutoSize = True
        Me.lblInteractiveFont.BackColor = System.Drawing.SystemColors.Control
        Me.lblInteractiveFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInteractiveFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInteractiveFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInteractiveFont.Location = New System.Drawing.Point(49, 288)
        Me.lblInteractiveFont.Name = "lblInteractiveFont"
        Me.lblInteractiveFont.Size = New System.Drawing.Size(131, 16)
        Me.lblInteractiveFont.SkipBackColorOverride = False
        Me.lblInteractiveFont.SkipFontOverride = False
        Me.lblInteractiveFont.SkipForeColorOverride = False
        Me.lblInteractiveFont.TabIndex = 16
        Me.lblInteractiveFont.Text = "Interactive Message Font"
        Me.lblInteractiveFont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblArbitrageOrderFixedOrder
        '
        Me.lblArbitrageOrderFixedOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArbitrageOrderFixedOrder.Location = New System.Drawing.Point(24, 72)
        Me.lblArbitrageOrderFixedOrder.Name = "lblArbitrageOrderFixedOrder"
        Me.lblArbitrageOrderFixedOrder.Size = New System.Drawing.Size(129, 16)
        Me.lblArbitrageOrderFixedOrder.TabIndex = 14
        Me.lblArbitrageOrderFixedOrder.Text = "OrderFixedVolumeValue"
        '
        'cboArbitrageOrderPrice
        '
        Me.cboArbitrageOrderPrice.BackColor = System.Drawing.Color.White
        Me.cboArbitrageOrderPrice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboArbitrageOrderPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboArbitrageOrderPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboArbitrageOrderPrice.Location = New System.Drawing.Point(160, 10)
        Me.cboArbitrageOrderPrice.Name = "cboArbitrageOrderPrice"
        Me.cboArbitrageOrderPrice.Size = New System.Drawing.Size(100, 21)
        Me.cboArbitrageOrderPrice.TabIndex = 12
        '
        'cboArbitrageOrderVolume
        '
        Me.cboArbitrageOrderVolume.BackColor = System.Drawing.Color.White
        Me.cboArbitrageOrderVolume.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboArbitrageOrderVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboArbitrageOrderVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboArbitrageOrderVolume.Location = New System.Drawing.Point(160, 40)
        Me.cboArbitrageOrderVolume.Name = "cboArbitrageOrderVolume"
        Me.cboArbitrageOrderVolume.Size = New System.Drawing.Size(100, 21)
        Me.cboArbitrageOrderVolume.TabIndex = 12
        '
        'lblArbitrageOrderPrice
        '
        Me.lblArbitrageOrderPrice.AutoSize = True
        Me.lblArbitrageOrderPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblArbitrageOrderPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblArbitrageOrderPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblArbitrageOrderPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArbitrageOrderPrice.Location = New System.Drawing.Point(24, 14)
        Me.lblArbitrageOrderPrice.Name = "lblArbitrageOrderPrice"
        Me.lblArbitrageOrderPrice.Size = New System.Drawing.Size(62, 16)
        Me.lblArbitrageOrderPrice.SkipBackColorOverride = False
        Me.lblArbitrageOrderPrice.SkipFontOverride = False
        Me.lblArbitrageOrderPrice.SkipForeColorOverride = False
        Me.lblArbitrageOrderPrice.TabIndex = 13
        Me.lblArbitrageOrderPrice.Text = "Order Price"
        '
        'lblArbitrageOrderValue
        '
        Me.lblArbitrageOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArbitrageOrderValue.Location = New System.Drawing.Point(24, 40)
        Me.lblArbitrageOrderValue.Name = "lblArbitrageOrderValue"
        Me.lblArbitrageOrderValue.Size = New System.Drawing.Size(104, 16)
        Me.lblArbitrageOrderValue.TabIndex = 13
        Me.lblArbitrageOrderValue.Text = "Order Volume"
        '
        'txtArbitrageOrderFixedVolumeValue
        '
        Me.txtArbitrageOrderFixedVolumeValue.AutoSize = False
        Me.txtArbitrageOrderFixedVolumeValue.BackColor = System.Drawing.Color.White
        Me.txtArbitrageOrderFixedVolumeValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtArbitrageOrderFixedVolumeValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtArbitrageOrderFixedVolumeValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtArbitrageOrderFixedVolumeValue.Location = New System.Drawing.Point(160, 72)
        Me.txtArbitrageOrderFixedVolumeValue.MaxLength = 8
        Me.txtArbitrageOrderFixedVolumeValue.Name = "txtArbitrageOrderFixedVolumeValue"
        Me.txtArbitrageOrderFixedVolumeValue.Size = New System.Drawing.Size(100, 21)
        Me.txtArbitrageOrderFixedVolumeValue.TabIndex = 6
        Me.txtArbitrageOrderFixedVolumeValue.Text = ""
        '
        'cboDefaultExchnage
        '
        Me.cboDefaultExchnage.BackColor = System.Drawing.Color.White
        Me.cboDefaultExchnage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultExchnage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboDefaultExchnage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDefaultExchnage.Location = New System.Drawing.Point(168, 32)
        Me.cboDefaultExchnage.Name = "cboDefaultExchnage"
        Me.cboDefaultExchnage.Size = New System.Drawing.Size(100, 21)
        Me.cboDefaultExchnage.TabIndex = 1
        '
        'chkShowAdminPopUp
        '
        Me.chkShowAdminPopUp.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowAdminPopUp.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowAdminPopUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowAdminPopUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowAdminPopUp.Location = New System.Drawing.Point(16, 248)
        Me.chkShowAdminPopUp.Name = "chkShowAdminPopUp"
        Me.chkShowAdminPopUp.Size = New System.Drawing.Size(264, 24)
        Me.chkShowAdminPopUp.SkipBackColorOverride = False
        Me.chkShowAdminPopUp.SkipFontOverride = False
        Me.chkShowAdminPopUp.SkipForeColorOverride = False
        Me.chkShowAdminPopUp.TabIndex = 14
        Me.chkShowAdminPopUp.Text = "Show Admin PopUps"
        '
        'txtMaxOrderValue
        '
        Me.txtMaxOrderValue.AutoSize = False
        Me.txtMaxOrderValue.BackColor = System.Drawing.Color.White
        Me.txtMaxOrderValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaxOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMaxOrderValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMaxOrderValue.Location = New System.Drawing.Point(144, 33)
        Me.txtMaxOrderValue.MaxLength = 12
        Me.txtMaxOrderValue.Name = "txtMaxOrderValue"
        Me.txtMaxOrderValue.TabIndex = 1
        Me.txtMaxOrderValue.Text = ""
        '
        'lblDefaultExchange
        '
        Me.lblDefaultExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefaultExchange.Location = New System.Drawing.Point(8, 32)
        Me.lblDefaultExchange.Name = "lblDefaultExchange"
        Me.lblDefaultExchange.Size = New System.Drawing.Size(104, 14)
        Me.lblDefaultExchange.TabIndex = 13
        Me.lblDefaultExchange.Text = "Default Exchange"
        '
        'lblMaxOrderQty
        '
        Me.lblMaxOrderQty.AutoSize = True
        Me.lblMaxOrderQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxOrderQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMaxOrderQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMaxOrderQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxOrderQty.Location = New System.Drawing.Point(8, 11)
        Me.lblMaxOrderQty.Name = "lblMaxOrderQty"
        Me.lblMaxOrderQty.Size = New System.Drawing.Size(131, 16)
        Me.lblMaxOrderQty.SkipBackColorOverride = False
        Me.lblMaxOrderQty.SkipFontOverride = False
        Me.lblMaxOrderQty.SkipForeColorOverride = False
        Me.lblMaxOrderQty.TabIndex = 5
        Me.lblMaxOrderQty.Text = "Maximum Order Quantity"
        '
        'lblMaxOrderValue
        '
        Me.lblMaxOrderValue.AutoSize = True
        Me.lblMaxOrderValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxOrderValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMaxOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMaxOrderValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxOrderValue.Location = New System.Drawing.Point(8, 33)
        Me.lblMaxOrderValue.Name = "lblMaxOrderValue"
        Me.lblMaxOrderValue.Size = New System.Drawing.Size(117, 16)
        Me.lblMaxOrderValue.SkipBackColorOverride = False
        Me.lblMaxOrderValue.SkipFontOverride = False
        Me.lblMaxOrderValue.SkipForeColorOverride = False
        Me.lblMaxOrderValue.TabIndex = 7
        Me.lblMaxOrderValue.Text = "Maximum Order Value"
        '
        'chkDoNotCloseMWonLock
        '
        Me.chkDoNotCloseMWonLock.BackColor = System.Drawing.SystemColors.Control
        Me.chkDoNotCloseMWonLock.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDoNotCloseMWonLock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDoNotCloseMWonLock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDoNotCloseMWonLock.Location = New System.Drawing.Point(16, 94)
        Me.chkDoNotCloseMWonLock.Name = "chkDoNotCloseMWonLock"
        Me.chkDoNotCloseMWonLock.Size = New System.Drawing.Size(264, 19)
        Me.chkDoNotCloseMWonLock.SkipBackColorOverride = False
        Me.chkDoNotCloseMWonLock.SkipFontOverride = False
        Me.chkDoNotCloseMWonLock.SkipForeColorOverride = False
        Me.chkDoNotCloseMWonLock.TabIndex = 5
        Me.chkDoNotCloseMWonLock.Text = "Do Not Close MW on Terminal Lock"
        '
        'chkSaveWindowsLocationAndState
        '
        Me.chkSaveWindowsLocationAndState.BackColor = System.Drawing.SystemColors.Control
        Me.chkSaveWindowsLocationAndState.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSaveWindowsLocationAndState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSaveWindowsLocationAndState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSaveWindowsLocationAndState.Location = New System.Drawing.Point(16, 296)
        Me.chkSaveWindowsLocationAndState.Name = "chkSaveWindowsLocationAndState"
        Me.chkSaveWindowsLocationAndState.Size = New System.Drawing.Size(264, 20)
        Me.chkSaveWindowsLocationAndState.SkipBackColorOverride = False
        Me.chkSaveWindowsLocationAndState.SkipFontOverride = False
        Me.chkSaveWindowsLocationAndState.SkipForeColorOverride = False
        Me.chkSaveWindowsLocationAndState.TabIndex = 8
        Me.chkSaveWindowsLocationAndState.Text = "Save Windows Location and State"
        '
        'txtMaxOrderQuantity
        '
        Me.txtMaxOrderQuantity.AutoSize = False
        Me.txtMaxOrderQuantity.BackColor = System.Drawing.Color.White
        Me.txtMaxOrderQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaxOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMaxOrderQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMaxOrderQuantity.Location = New System.Drawing.Point(144, 11)
        Me.txtMaxOrderQuantity.MaxLength = 8
        Me.txtMaxOrderQuantity.Name = "txtMaxOrderQuantity"
        Me.txtMaxOrderQuantity.TabIndex = 0
        Me.txtMaxOrderQuantity.Text = ""
        '
        'chkShowDownloadScriptsWarningOnLogin
        '
        Me.chkShowDownloadScriptsWarningOnLogin.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowDownloadScriptsWarningOnLogin.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowDownloadScriptsWarningOnLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowDownloadScriptsWarningOnLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowDownloadScriptsWarningOnLogin.Location = New System.Drawing.Point(16, 8)
        Me.chkShowDownloadScriptsWarningOnLogin.Name = "chkShowDownloadScriptsWarningOnLogin"
        Me.chkShowDownloadScriptsWarningOnLogin.Size = New System.Drawing.Size(264, 22)
        Me.chkShowDownloadScriptsWarningOnLogin.SkipBackColorOverride = False
        Me.chkShowDownloadScriptsWarningOnLogin.SkipFontOverride = False
        Me.chkShowDownloadScriptsWarningOnLogin.SkipForeColorOverride = False
        Me.chkShowDownloadScriptsWarningOnLogin.TabIndex = 0
        Me.chkShowDownloadScriptsWarningOnLogin.Text = "Show Download Script Warning on Login"
        '
        'lblBUYTradeMsgColorLabel
        '
        Me.lblBUYTradeMsgColorLabel.AutoSize = True
        Me.lblBUYTradeMsgColorLabel.BackColor = System.Drawing.SystemColors.Control
        Me.lblBUYTradeMsgColorLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBUYTradeMsgColorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBUYTradeMsgColorLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBUYTradeMsgColorLabel.Location = New System.Drawing.Point(40, 17)
        Me.lblBUYTradeMsgColorLabel.Name = "lblBUYTradeMsgColorLabel"
        Me.lblBUYTradeMsgColorLabel.Size = New System.Drawing.Size(142, 16)
        Me.lblBUYTradeMsgColorLabel.SkipBackColorOverride = False
        Me.lblBUYTradeMsgColorLabel.SkipFontOverride = False
        Me.lblBUYTradeMsgColorLabel.SkipForeColorOverride = False
        Me.lblBUYTradeMsgColorLabel.TabIndex = 18
        Me.lblBUYTradeMsgColorLabel.Text = "Buy Trade Message Colour"
        Me.lblBUYTradeMsgColorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSellTradeMsgColor
        '
        Me.lblSellTradeMsgColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblSellTradeMsgColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSellTradeMsgColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSellTradeMsgColor.Location = New System.Drawing.Point(344, 48)
        Me.lblSellTradeMsgColor.Name = "lblSellTradeMsgColor"
        Me.lblSellTradeMsgColor.Size = New System.Drawing.Size(40, 24)
        Me.lblSellTradeMsgColor.TabIndex = 22
        Me.lblSellTradeMsgColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabUserSettings
        '
        Me.tabUserSettings.Controls.Add(Me.tapOrderSettings)
        Me.tabUserSettings.Controls.Add(Me.tapConnectionSettings)
        Me.tabUserSettings.Controls.Add(Me.tapGeneral)
        Me.tabUserSettings.Controls.Add(Me.tapMBPColor)
        Me.tabUserSettings.Controls.Add(Me.tapMWColorSettings)
        Me.tabUserSettings.Controls.Add(Me.tapListColourSettings)
        Me.tabUserSettings.Controls.Add(Me.tapMessageColor)
        Me.tabUserSettings.Controls.Add(Me.tapArbitrage)
        Me.tabUserSettings.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabUserSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabUserSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabUserSettings.Location = New System.Drawing.Point(0, 0)
        Me.tabUserSettings.Multiline = True
        Me.tabUserSettings.Name = "tabUserSettings"
        Me.tabUserSettings.SelectedIndex = 0
        Me.tabUserSettings.Size = New System.Drawing.Size(634, 432)
        Me.tabUserSettings.TabIndex = 17
        '
        'tapOrderSettings
        '
        Me.tapOrderSettings.BackColor = System.Drawing.SystemColors.Control
        Me.tapOrderSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapOrderSettings.Controls.Add(Me.btnScripWise)
        Me.tapOrderSettings.Controls.Add(Me.txtOrdAccPrefix)
        Me.tapOrderSettings.Controls.Add(Me.chkOrdAccPrefix)
        Me.tapOrderSettings.Controls.Add(Me.grpOrderConfirmation)
        Me.tapOrderSettings.Controls.Add(Me.grpOrderBounds)
        Me.tapOrderSettings.Controls.Add(Me.grpDefaultValues)
        Me.tapOrderSettings.Controls.Add(Me.lblFocusSetOnControl)
        Me.tapOrderSettings.Controls.Add(Me.cboOrderEntryControls)
        Me.tapOrderSettings.Controls.Add(Me.txtTickerNoOfPanels)
        Me.tapOrderSettings.Controls.Add(Me.lblTickerNoofPanelsLab)
        Me.tapOrderSettings.Controls.Add(Me.chkShowTradeTicker)
        Me.tapOrderSettings.Controls.Add(Me.chkBeepOnTrade)
        Me.tapOrderSettings.Controls.Add(Me.chkBlankBackOfficeId)
        Me.tapOrderSettings.Controls.Add(Me.chkRetainClient)
        Me.tapOrderSettings.Controls.Add(Me.lblOrdRetentionStatus)
        Me.tapOrderSettings.Controls.Add(Me.cboOrdRetentionStatus)
        Me.tapOrderSettings.Controls.Add(Me.chkShowSymbolColor)
        Me.tapOrderSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapOrderSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapOrderSettings.Location = New System.Drawing.Point(4, 46)
        Me.tapOrderSettings.MyText = "Order Settings   "
        Me.tapOrderSettings.Name = "tapOrderSettings"
        Me.tapOrderSettings.ShowCloseButton = False
        Me.tapOrderSettings.Size = New System.Drawing.Size(626, 382)
        Me.tapOrderSettings.TabIndex = 0
        Me.tapOrderSettings.Text = "Order Settings   "
        '
        'btnScripWise
        '
        Me.btnScripWise.CausesValidation = False
        Me.btnScripWise.ChangeBackGroundImageAtRunTime = False
        Me.btnScripWise.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnScripWise.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnScripWise.Location = New System.Drawing.Point(280, 227)
        Me.btnScripWise.Name = "btnScripWise"
        Me.btnScripWise.OverrideForeColor = False
        Me.btnScripWise.Size = New System.Drawing.Size(272, 24)
        Me.btnScripWise.TabIndex = 46
        Me.btnScripWise.Text = "Set ScripWise Default Order Values"
        '
        'txtOrdAccPrefix
        '
        Me.txtOrdAccPrefix.BackColor = System.Drawing.Color.White
        Me.txtOrdAccPrefix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrdAccPrefix.Enabled = False
        Me.txtOrdAccPrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOrdAccPrefix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOrdAccPrefix.Location = New System.Drawing.Point(168, 248)
        Me.txtOrdAccPrefix.Name = "txtOrdAccPrefix"
        Me.txtOrdAccPrefix.Size = New System.Drawing.Size(78, 20)
        Me.txtOrdAccPrefix.TabIndex = 5
        Me.txtOrdAccPrefix.Text = ""
        Me.txtOrdAccPrefix.Visible = False
        '
        'chkOrdAccPrefix
        '
        Me.chkOrdAccPrefix.BackColor = System.Drawing.SystemColors.Control
        Me.chkOrdAccPrefix.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOrdAccPrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOrdAccPrefix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOrdAccPrefix.Location = New System.Drawing.Point(16, 248)
        Me.chkOrdAccPrefix.Name = "chkOrdAccPrefix"
        Me.chkOrdAccPrefix.Size = New System.Drawing.Size(144, 16)
        Me.chkOrdAccPrefix.SkipBackColorOverride = False
        Me.chkOrdAccPrefix.SkipFontOverride = False
        Me.chkOrdAccPrefix.SkipForeColorOverride = False
        Me.chkOrdAccPrefix.TabIndex = 4
        Me.chkOrdAccPrefix.Text = "Use Account Prefix"
        '
        'grpOrderConfirmation
        '
        Me.grpOrderConfirmation.BackColor = System.Drawing.SystemColors.Control
        Me.grpOrderConfirmation.Controls.Add(Me.chkCustomOrdKeys)
        Me.grpOrderConfirmation.Controls.Add(Me.chkShowOrderDetails)
        Me.grpOrderConfirmation.Controls.Add(Me.chkControlOnOrderEntry)
        Me.grpOrderConfirmation.Controls.Add(Me.lblOrdKey2)
        Me.grpOrderConfirmation.Controls.Add(Me.txtOrdKey2)
        Me.grpOrderConfirmation.Controls.Add(Me.lblOrdKey1)
        Me.grpOrderConfirmation.Controls.Add(Me.txtOrdKey1)
        Me.grpOrderConfirmation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpOrderConfirmation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpOrderConfirmation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpOrderConfirmation.Location = New System.Drawing.Point(8, 96)
        Me.grpOrderConfirmation.Name = "grpOrderConfirmation"
        Me.grpOrderConfirmation.Size = New System.Drawing.Size(256, 100)
        Me.grpOrderConfirmation.SkipBackColorOverride = False
        Me.grpOrderConfirmation.SkipFontOverride = False
        Me.grpOrderConfirmation.SkipForeColorOverride = False
        Me.grpOrderConfirmation.TabIndex = 1
        Me.grpOrderConfirmation.TabStop = False
        Me.grpOrderConfirmation.Text = "Order Confirmation"
        '
        'chkCustomOrdKeys
        '
        Me.chkCustomOrdKeys.BackColor = System.Drawing.SystemColors.Control
        Me.chkCustomOrdKeys.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustomOrdKeys.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCustomOrdKeys.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCustomOrdKeys.Location = New System.Drawing.Point(8, 48)
        Me.chkCustomOrdKeys.Name = "chkCustomOrdKeys"
        Me.chkCustomOrdKeys.Size = New System.Drawing.Size(232, 24)
        Me.chkCustomOrdKeys.SkipBackColorOverride = False
        Me.chkCustomOrdKeys.SkipFontOverride = False
        Me.chkCustomOrdKeys.SkipForeColorOverride = False
        Me.chkCustomOrdKeys.TabIndex = 4
        Me.chkCustomOrdKeys.Text = "Customized Order Entry Keys"
        '
        'chkShowOrderDetails
        '
        Me.chkShowOrderDetails.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowOrderDetails.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowOrderDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowOrderDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowOrderDetails.Location = New System.Drawing.Point(8, 11)
        Me.chkShowOrderDetails.Name = "chkShowOrderDetails"
        Me.chkShowOrderDetails.Size = New System.Drawing.Size(232, 21)
        Me.chkShowOrderDetails.SkipBackColorOverride = False
        Me.chkShowOrderDetails.SkipFontOverride = False
        Me.chkShowOrderDetails.SkipForeColorOverride = False
        Me.chkShowOrderDetails.TabIndex = 3
        Me.chkShowOrderDetails.Text = "Show Order Details"
        '
        'chkControlOnOrderEntry
        '
        Me.chkControlOnOrderEntry.BackColor = System.Drawing.SystemColors.Control
        Me.chkControlOnOrderEntry.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkControlOnOrderEntry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkControlOnOrderEntry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkControlOnOrderEntry.Location = New System.Drawing.Point(8, 27)
        Me.chkControlOnOrderEntry.Name = "chkControlOnOrderEntry"
        Me.chkControlOnOrderEntry.Size = New System.Drawing.Size(232, 24)
        Me.chkControlOnOrderEntry.SkipBackColorOverride = False
        Me.chkControlOnOrderEntry.SkipFontOverride = False
        Me.chkControlOnOrderEntry.SkipForeColorOverride = False
        Me.chkControlOnOrderEntry.TabIndex = 5
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

#End Region
End Class
