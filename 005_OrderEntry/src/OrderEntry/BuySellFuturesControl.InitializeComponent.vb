Option Strict Off
Option Explicit On


Imports Utilities.UtilitiesModule
Imports GUI.ComboBoxHelper
Imports GUI.CodeHelpers
Imports Utilities
Imports System.ComponentModel
Imports Constants


Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.btnSaveModifiedOrder = New System.Windows.Forms.Button
        Me.btnSaveOrder = New System.Windows.Forms.Button
        Me.pnlContractSelector = New GUI.cmpPanel(Me.components)
        Me.ctlContractSelector = New ContractSelector.ContractSelector
        Me.pnlUserRemarks = New GUI.cmpPanel(Me.components)
        Me.txtUserRemarks = New GUI.cmpTextbox(Me.components)
        Me.lblUserRemarks = New GUI.cmpLabel(Me.components)
        Me.pnlParticipantCode = New GUI.cmpPanel(Me.components)
        Me.txtParticipantCode = New GUI.cmpTextbox(Me.components)
        Me.lblParticipantCode = New GUI.cmpLabel(Me.components)
        Me.pnlGoogTill = New GUI.cmpPanel(Me.components)
        Me.dtpGoodTillDate = New System.Windows.Forms.DateTimePicker
        Me.txtGTD = New System.Windows.Forms.TextBox
        Me.pnlOrderRetention = New GUI.cmpPanel(Me.components)
        Me.cboGoodTillCancel = New GUI.cmpCombobox(Me.components)
        Me.lblOrderRetention = New GUI.cmpLabel(Me.components)
        Me.pnlControlToConfirm = New GUI.cmpPanel(Me.components)
        Me.lblConfirm = New System.Windows.Forms.Label
        Me.pnlBackOfficeId = New GUI.cmpPanel(Me.components)
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice
        Me.chkRetainClient = New GUI.cmpCheckbox(Me.components)
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.pnlClientType = New GUI.cmpPanel(Me.components)
        Me.cboClientType = New GUI.cmpCombobox(Me.components)
        Me.lblClientType = New GUI.cmpLabel(Me.components)
        Me.pnlProClient = New GUI.cmpPanel(Me.components)
        Me.chkProClient = New GUI.cmpCheckbox(Me.components)
        Me.pnlDisclosedVolume = New GUI.cmpPanel(Me.components)
        Me.txtDisclosedVolume = New System.Windows.Forms.TextBox
        Me.lblDisclosedVolume = New GUI.cmpLabel(Me.components)
        Me.pnlPrice = New GUI.cmpPanel(Me.components)
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.lblPrice = New GUI.cmpLabel(Me.components)
        Me.pnlQuantity = New GUI.cmpPanel(Me.components)
        Me.txtVolume = New System.Windows.Forms.TextBox
        Me.lblQuantity = New GUI.cmpLabel(Me.components)
        Me.pnlTriggerPrice = New GUI.cmpPanel(Me.components)
        Me.txtTriggerPrice = New System.Windows.Forms.TextBox
        Me.lblTriggerPrice = New GUI.cmpLabel(Me.components)
        Me.pnlBookType = New GUI.cmpPanel(Me.components)
        Me.cboBookType = New GUI.cmpCombobox(Me.components)
        Me.lblBookType = New GUI.cmpLabel(Me.components)
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.pnlExchange = New GUI.cmpPanel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.pnlBottom.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlContractSelector.SuspendLayout()
        Me.pnlUserRemarks.SuspendLayout()
        Me.pnlParticipantCode.SuspendLayout()
        Me.pnlGoogTill.SuspendLayout()
        Me.pnlOrderRetention.SuspendLayout()
        Me.pnlControlToConfirm.SuspendLayout()
        Me.pnlBackOfficeId.SuspendLayout()
        Me.pnlClientType.SuspendLayout()
        Me.pnlProClient.SuspendLayout()
        Me.pnlDisclosedVolume.SuspendLayout()
        Me.pnlPrice.SuspendLayout()
        Me.pnlQuantity.SuspendLayout()
        Me.pnlTriggerPrice.SuspendLayout()
        Me.pnlBookType.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlExchange.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.pnlButtons)
        Me.pnlBottom.Controls.Add(Me.pnlContractSelector)
        Me.pnlBottom.Controls.Add(Me.pnlUserRemarks)
        Me.pnlBottom.Controls.Add(Me.pnlParticipantCode)
        Me.pnlBottom.Controls.Add(Me.pnlGoogTill)
        Me.pnlBottom.Controls.Add(Me.pnlOrderRetention)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBottom.Location = New System.Drawing.Point(0, 40)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1144, 40)
        Me.pnlBottom.TabIndex = 11
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Window
        Me.pnlButtons.Controls.Add(Me.btnSaveModifiedOrder)
        Me.pnlButtons.Controls.Add(Me.btnSaveOrder)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlButtons.Location = New System.Drawing.Point(1027, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(70, 40)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.TabIndex = 5
        '
        'btnSaveModifiedOrder
        '
        Me.btnSaveModifiedOrder.BackColor = System.Drawing.SystemColors.Window
        Me.btnSaveModifiedOrder.CausesValidation = False
        Me.btnSaveModifiedOrder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveModifiedOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveModifiedOrder.ForeColor = System.Drawing.Color.Black
        Me.btnSaveModifiedOrder.Location = New System.Drawing.Point(8, 8)
        Me.btnSaveModifiedOrder.Name = "btnSaveModifiedOrder"
        Me.btnSaveModifiedOrder.Size = New System.Drawing.Size(56, 24)
        Me.btnSaveModifiedOrder.TabIndex = 36
        Me.btnSaveModifiedOrder.Text = "&Modify"
        Me.btnSaveModifiedOrder.Visible = False
        '
        'btnSaveOrder
        '
        Me.btnSaveOrder.BackColor = System.Drawing.SystemColors.Window
        Me.btnSaveOrder.CausesValidation = False
        Me.btnSaveOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveOrder.ForeColor = System.Drawing.Color.Black
        Me.btnSaveOrder.Location = New System.Drawing.Point(8, 8)
        Me.btnSaveOrder.Name = "btnSaveOrder"
        Me.btnSaveOrder.Size = New System.Drawing.Size(56, 24)
        Me.btnSaveOrder.TabIndex = 37
        '
        'pnlContractSelector
        '
        Me.pnlContractSelector.BackColor = System.Drawing.SystemColors.Window
        Me.pnlContractSelector.Controls.Add(Me.ctlContractSelector)
        Me.pnlContractSelector.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlContractSelector.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlContractSelector.Location = New System.Drawing.Point(379, 0)
        Me.pnlContractSelector.Name = "pnlContractSelector"
        Me.pnlContractSelector.Size = New System.Drawing.Size(648, 40)
        Me.pnlContractSelector.SkipBackColorOverride = False
        Me.pnlContractSelector.TabIndex = 4
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Window
        Me.ctlContractSelector.ContractSelectorResize = False
        Me.ctlContractSelector.CurrentToken = 0
        Me.ctlContractSelector.DisplayStrikePrice = "-1"
        Me.ctlContractSelector.Dock = System.Windows.Forms.DockStyle.Left
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.ExpiryDates = Nothing
        Me.ctlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.Location = New System.Drawing.Point(0, 0)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.SelectFirstExpiryDate = False
        Me.ctlContractSelector.ShowExpiryDate = True
        Me.ctlContractSelector.ShowInstrumentName = True
        Me.ctlContractSelector.ShowMultipleStrikePrice = False
        Me.ctlContractSelector.ShowOptionType = True
        Me.ctlContractSelector.ShowStrikePrice = True
        Me.ctlContractSelector.ShowSymbol = True
        Me.ctlContractSelector.Size = New System.Drawing.Size(696, 40)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 0
        '
        'pnlUserRemarks
        '
        Me.pnlUserRemarks.BackColor = System.Drawing.SystemColors.Window
        Me.pnlUserRemarks.Controls.Add(Me.txtUserRemarks)
        Me.pnlUserRemarks.Controls.Add(Me.lblUserRemarks)
        Me.pnlUserRemarks.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlUserRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlUserRemarks.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlUserRemarks.Location = New System.Drawing.Point(296, 0)
        Me.pnlUserRemarks.Name = "pnlUserRemarks"
        Me.pnlUserRemarks.Size = New System.Drawing.Size(83, 40)
        Me.pnlUserRemarks.SkipBackColorOverride = False
        Me.pnlUserRemarks.TabIndex = 3
        Me.pnlUserRemarks.Visible = False
        '
        'txtUserRemarks
        '
        Me.txtUserRemarks.BackColor = System.Drawing.Color.White
        Me.txtUserRemarks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUserRemarks.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUserRemarks.Location = New System.Drawing.Point(32, 8)
        Me.txtUserRemarks.Name = "txtUserRemarks"
        Me.txtUserRemarks.Size = New System.Drawing.Size(50, 20)
        Me.txtUserRemarks.TabIndex = 30
        Me.txtUserRemarks.Text = ""
        '
        'lblUserRemarks
        '
        Me.lblUserRemarks.AutoSize = True
        Me.lblUserRemarks.BackColor = System.Drawing.SystemColors.Window
        Me.lblUserRemarks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUserRemarks.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblUserRemarks.Location = New System.Drawing.Point(0, 11)
        Me.lblUserRemarks.Name = "lblUserRemarks"
        Me.lblUserRemarks.Size = New System.Drawing.Size(28, 16)
        Me.lblUserRemarks.SkipBackColorOverride = False
        Me.lblUserRemarks.SkipFontOverride = False
        Me.lblUserRemarks.SkipForeColorOverride = False
        Me.lblUserRemarks.TabIndex = 0
        Me.lblUserRemarks.Text = "Rem"
        Me.lblUserRemarks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlParticipantCode
        '
        Me.pnlParticipantCode.BackColor = System.Drawing.SystemColors.Window
        Me.pnlParticipantCode.Controls.Add(Me.txtParticipantCode)
        Me.pnlParticipantCode.Controls.Add(Me.lblParticipantCode)
        Me.pnlParticipantCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlParticipantCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlParticipantCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlParticipantCode.Location = New System.Drawing.Point(191, 0)
        Me.pnlParticipantCode.Name = "pnlParticipantCode"
        Me.pnlParticipantCode.Size = New System.Drawing.Size(105, 40)
        Me.pnlParticipantCode.SkipBackColorOverride = False
        Me.pnlParticipantCode.TabIndex = 2
        Me.pnlParticipantCode.Visible = False
        '
        'txtParticipantCode
        '
        Me.txtParticipantCode.BackColor = System.Drawing.Color.White
        Me.txtParticipantCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtParticipantCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtParticipantCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParticipantCode.Location = New System.Drawing.Point(48, 8)
        Me.txtParticipantCode.Name = "txtParticipantCode"
        Me.txtParticipantCode.Size = New System.Drawing.Size(56, 20)
        Me.txtParticipantCode.TabIndex = 28
        Me.txtParticipantCode.Text = ""
        '
        'lblParticipantCode
        '
        Me.lblParticipantCode.AutoSize = True
        Me.lblParticipantCode.BackColor = System.Drawing.SystemColors.Window
        Me.lblParticipantCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblParticipantCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblParticipantCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblParticipantCode.Location = New System.Drawing.Point(0, 11)
        Me.lblParticipantCode.Name = "lblParticipantCode"
        Me.lblParticipantCode.Size = New System.Drawing.Size(58, 16)
        Me.lblParticipantCode.SkipBackColorOverride = False
        Me.lblParticipantCode.SkipFontOverride = False
        Me.lblParticipantCode.SkipForeColorOverride = False
        Me.lblParticipantCode.TabIndex = 0
        Me.lblParticipantCode.Text = "Parti Code"
        Me.lblParticipantCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlGoogTill
        '
        Me.pnlGoogTill.BackColor = System.Drawing.SystemColors.Window
        Me.pnlGoogTill.Controls.Add(Me.dtpGoodTillDate)
        Me.pnlGoogTill.Controls.Add(Me.txtGTD)
        Me.pnlGoogTill.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlGoogTill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlGoogTill.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlGoogTill.Location = New System.Drawing.Point(96, 0)
        Me.pnlGoogTill.Name = "pnlGoogTill"
        Me.pnlGoogTill.Size = New System.Drawing.Size(95, 40)
        Me.pnlGoogTill.SkipBackColorOverride = False
        Me.pnlGoogTill.TabIndex = 1
        Me.pnlGoogTill.Visible = False
        '
        'dtpGoodTillDate
        '
        Me.dtpGoodTillDate.CustomFormat = "yyyy-MMM-dd"
        Me.dtpGoodTillDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpGoodTillDate.Location = New System.Drawing.Point(0, 8)
        Me.dtpGoodTillDate.Name = "dtpGoodTillDate"
        Me.dtpGoodTillDate.Size = New System.Drawing.Size(95, 20)
        Me.dtpGoodTillDate.TabIndex = 24
        Me.dtpGoodTillDate.Visible = False
        '
        'txtGTD
        '
        Me.txtGTD.Location = New System.Drawing.Point(8, 8)
        Me.txtGTD.MaxLength = 2
        Me.txtGTD.Name = "txtGTD"
        Me.txtGTD.Size = New System.Drawing.Size(45, 20)
        Me.txtGTD.TabIndex = 24
        Me.txtGTD.Text = ""
        Me.txtGTD.Visible = False
        '
        'pnlOrderRetention
        '
        Me.pnlOrderRetention.BackColor = System.Drawing.SystemColors.Window
        Me.pnlOrderRetention.Controls.Add(Me.cboGoodTillCancel)
        Me.pnlOrderRetention.Controls.Add(Me.lblOrderRetention)
        Me.pnlOrderRetention.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlOrderRetention.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOrderRetention.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlOrderRetention.Location = New System.Drawing.Point(0, 0)
        Me.pnlOrderRetention.Name = "pnlOrderRetention"
        Me.pnlOrderRetention.Size = New System.Drawing.Size(96, 40)
        Me.pnlOrderRetention.SkipBackColorOverride = False
        Me.pnlOrderRetention.TabIndex = 0
        '
        'cboGoodTillCancel
        '
        Me.cboGoodTillCancel.BackColor = System.Drawing.Color.White
        Me.cboGoodTillCancel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGoodTillCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboGoodTillCancel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGoodTillCancel.Location = New System.Drawing.Point(24, 8)
        Me.cboGoodTillCancel.Name = "cboGoodTillCancel"
        Me.cboGoodTillCancel.Size = New System.Drawing.Size(69, 21)
        Me.cboGoodTillCancel.TabIndex = 22
        '
        'lblOrderRetention
        '
        Me.lblOrderRetention.AutoSize = True
        Me.lblOrderRetention.BackColor = System.Drawing.SystemColors.Window
        Me.lblOrderRetention.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrderRetention.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrderRetention.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblOrderRetention.Location = New System.Drawing.Point(0, 11)
        Me.lblOrderRetention.Name = "lblOrderRetention"
        Me.lblOrderRetention.Size = New System.Drawing.Size(28, 16)
        Me.lblOrderRetention.SkipBackColorOverride = False
        Me.lblOrderRetention.SkipFontOverride = False
        Me.lblOrderRetention.SkipForeColorOverride = False
        Me.lblOrderRetention.TabIndex = 11
        Me.lblOrderRetention.Text = "Retn"
        Me.lblOrderRetention.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlControlToConfirm
        '
        Me.pnlControlToConfirm.BackColor = System.Drawing.SystemColors.Window
        Me.pnlControlToConfirm.Controls.Add(Me.lblConfirm)
        Me.pnlControlToConfirm.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlControlToConfirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlControlToConfirm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlControlToConfirm.Location = New System.Drawing.Point(920, 0)
        Me.pnlControlToConfirm.Name = "pnlControlToConfirm"
        Me.pnlControlToConfirm.Size = New System.Drawing.Size(216, 40)
        Me.pnlControlToConfirm.SkipBackColorOverride = False
        Me.pnlControlToConfirm.TabIndex = 6
        '
        'lblConfirm
        '
        Me.lblConfirm.BackColor = System.Drawing.Color.White
        Me.lblConfirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblConfirm.ForeColor = System.Drawing.Color.Black
        Me.lblConfirm.Location = New System.Drawing.Point(0, 1)
        Me.lblConfirm.Name = "lblConfirm"
        Me.lblConfirm.Size = New System.Drawing.Size(113, 35)
        Me.lblConfirm.TabIndex = 0
        Me.lblConfirm.Text = "Press Ctrl To Confirm"
        Me.lblConfirm.Visible = False
        '
        'pnlBackOfficeId
        '
        Me.pnlBackOfficeId.BackColor = System.Drawing.SystemColors.Window
        Me.pnlBackOfficeId.Controls.Add(Me.ctlBackOfficeId)
        Me.pnlBackOfficeId.Controls.Add(Me.chkRetainClient)
        Me.pnlBackOfficeId.Controls.Add(Me.lblBackOfficeId)
        Me.pnlBackOfficeId.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBackOfficeId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlBackOfficeId.Location = New System.Drawing.Point(694, 0)
        Me.pnlBackOfficeId.Name = "pnlBackOfficeId"
        Me.pnlBackOfficeId.Size = New System.Drawing.Size(226, 40)
        Me.pnlBackOfficeId.SkipBackColorOverride = False
        Me.pnlBackOfficeId.TabIndex = 10
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.BackColor = System.Drawing.SystemColors.Window
        Me.ctlBackOfficeId.CheckInstrumentFlag = False
        Me.ctlBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOfficeId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ctlBackOfficeId.Location = New System.Drawing.Point(41, 8)
        Me.ctlBackOfficeId.LoginDetails = Nothing
        Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
        Me.ctlBackOfficeId.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficeId.ShowAccountPrefix = False
        Me.ctlBackOfficeId.Size = New System.Drawing.Size(180, 21)
        Me.ctlBackOfficeId.SkipOverride = False
        Me.ctlBackOfficeId.TabIndex = 1
        Me.ctlBackOfficeId.UserId = 0
        '
        'chkRetainClient
        '
        Me.chkRetainClient.BackColor = System.Drawing.SystemColors.Window
        Me.chkRetainClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRetainClient.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkRetainClient.Location = New System.Drawing.Point(24, 8)
        Me.chkRetainClient.Name = "chkRetainClient"
        Me.chkRetainClient.SkipBackColorOverride = False
        Me.chkRetainClient.SkipFontOverride = False
        Me.chkRetainClient.SkipForeColorOverride = False
        Me.chkRetainClient.TabIndex = 0
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Window
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBackOfficeId.Location = New System.Drawing.Point(3, 11)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(23, 16)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 1
        Me.lblBackOfficeId.Text = "Acc"
        Me.lblBackOfficeId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlClientType
        '
        Me.pnlClientType.BackColor = System.Drawing.SystemColors.Window
        Me.pnlClientType.Controls.Add(Me.cboClientType)
        Me.pnlClientType.Controls.Add(Me.lblClientType)
        Me.pnlClientType.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlClientType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlClientType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlClientType.Location = New System.Drawing.Point(598, 0)
        Me.pnlClientType.Name = "pnlClientType"
        Me.pnlClientType.Size = New System.Drawing.Size(96, 40)
        Me.pnlClientType.SkipBackColorOverride = False
        Me.pnlClientType.TabIndex = 9
        '
        'cboClientType
        '
        Me.cboClientType.BackColor = System.Drawing.Color.White
        Me.cboClientType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClientType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboClientType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboClientType.Location = New System.Drawing.Point(32, 8)
        Me.cboClientType.Name = "cboClientType"
        Me.cboClientType.Size = New System.Drawing.Size(60, 21)
        Me.cboClientType.TabIndex = 1
        '
        'lblClientType
        '
        Me.lblClientType.AutoSize = True
        Me.lblClientType.BackColor = System.Drawing.SystemColors.Window
        Me.lblClientType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblClientType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblClientType.Location = New System.Drawing.Point(0, 11)
        Me.lblClientType.Name = "lblClientType"
        Me.lblClientType.Size = New System.Drawing.Size(36, 16)
        Me.lblClientType.SkipBackColorOverride = False
        Me.lblClientType.SkipFontOverride = False
        Me.lblClientType.SkipForeColorOverride = False
        Me.lblClientType.TabIndex = 0
        Me.lblClientType.Text = "Client "
        Me.lblClientType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlProClient
        '
        Me.pnlProClient.BackColor = System.Drawing.SystemColors.Window
        Me.pnlProClient.Controls.Add(Me.chkProClient)
        Me.pnlProClient.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlProClient.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlProClient.Location = New System.Drawing.Point(526, 0)
        Me.pnlProClient.Name = "pnlProClient"
        Me.pnlProClient.Size = New System.Drawing.Size(72, 40)
        Me.pnlProClient.SkipBackColorOverride = False
        Me.pnlProClient.TabIndex = 8
        Me.pnlProClient.Visible = False
        '
        'chkProClient
        '
        Me.chkProClient.BackColor = System.Drawing.SystemColors.Window
        Me.chkProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkProClient.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkProClient.Location = New System.Drawing.Point(3, 8)
        Me.chkProClient.Name = "chkProClient"
        Me.chkProClient.Size = New System.Drawing.Size(73, 24)
        Me.chkProClient.SkipBackColorOverride = False
        Me.chkProClient.SkipFontOverride = False
        Me.chkProClient.SkipForeColorOverride = False
        Me.chkProClient.TabIndex = 26
        Me.chkProClient.Text = "Pro Client"
        '
        'pnlDisclosedVolume
        '
        Me.pnlDisclosedVolume.BackColor = System.Drawing.SystemColors.Window
        Me.pnlDisclosedVolume.Controls.Add(Me.txtDisclosedVolume)
        Me.pnlDisclosedVolume.Controls.Add(Me.lblDisclosedVolume)
        Me.pnlDisclosedVolume.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlDisclosedVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlDisclosedVolume.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlDisclosedVolume.Location = New System.Drawing.Point(450, 0)
        Me.pnlDisclosedVolume.Name = "pnlDisclosedVolume"
        Me.pnlDisclosedVolume.Size = New System.Drawing.Size(76, 40)
        Me.pnlDisclosedVolume.SkipBackColorOverride = False
        Me.pnlDisclosedVolume.TabIndex = 7
        Me.pnlDisclosedVolume.Visible = False
        '
        'txtDisclosedVolume
        '
        Me.txtDisclosedVolume.BackColor = System.Drawing.Color.White
        Me.txtDisclosedVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDisclosedVolume.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisclosedVolume.ForeColor = System.Drawing.Color.Black
        Me.txtDisclosedVolume.Location = New System.Drawing.Point(24, 8)
        Me.txtDisclosedVolume.MaxLength = 10
        Me.txtDisclosedVolume.Name = "txtDisclosedVolume"
        Me.txtDisclosedVolume.Size = New System.Drawing.Size(40, 21)
        Me.txtDisclosedVolume.TabIndex = 0
        Me.txtDisclosedVolume.Text = ""
        Me.txtDisclosedVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDisclosedVolume
        '
        Me.lblDisclosedVolume.AutoSize = True
        Me.lblDisclosedVolume.BackColor = System.Drawing.SystemColors.Window
        Me.lblDisclosedVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDisclosedVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDisclosedVolume.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDisclosedVolume.Location = New System.Drawing.Point(3, 11)
        Me.lblDisclosedVolume.Name = "lblDisclosedVolume"
        Me.lblDisclosedVolume.Size = New System.Drawing.Size(21, 16)
        Me.lblDisclosedVolume.SkipBackColorOverride = False
        Me.lblDisclosedVolume.SkipFontOverride = False
        Me.lblDisclosedVolume.SkipForeColorOverride = False
        Me.lblDisclosedVolume.TabIndex = 0
        Me.lblDisclosedVolume.Text = "DQ"
        Me.lblDisclosedVolume.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPrice
        '
        Me.pnlPrice.BackColor = System.Drawing.SystemColors.Window
        Me.pnlPrice.Controls.Add(Me.txtPrice)
        Me.pnlPrice.Controls.Add(Me.lblPrice)
        Me.pnlPrice.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlPrice.Location = New System.Drawing.Point(356, 0)
        Me.pnlPrice.Name = "pnlPrice"
        Me.pnlPrice.Size = New System.Drawing.Size(94, 40)
        Me.pnlPrice.SkipBackColorOverride = False
        Me.pnlPrice.TabIndex = 6
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.White
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrice.ForeColor = System.Drawing.Color.Black
        Me.txtPrice.Location = New System.Drawing.Point(24, 8)
        Me.txtPrice.MaxLength = 10
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(67, 21)
        Me.txtPrice.TabIndex = 8
        Me.txtPrice.Text = ""
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.BackColor = System.Drawing.SystemColors.Window
        Me.lblPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPrice.Location = New System.Drawing.Point(3, 11)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(21, 16)
        Me.lblPrice.SkipBackColorOverride = False
        Me.lblPrice.SkipFontOverride = False
        Me.lblPrice.SkipForeColorOverride = False
        Me.lblPrice.TabIndex = 0
        Me.lblPrice.Text = "Prc"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlQuantity
        '
        Me.pnlQuantity.BackColor = System.Drawing.SystemColors.Window
        Me.pnlQuantity.Controls.Add(Me.txtVolume)
        Me.pnlQuantity.Controls.Add(Me.lblQuantity)
        Me.pnlQuantity.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlQuantity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlQuantity.Location = New System.Drawing.Point(276, 0)
        Me.pnlQuantity.Name = "pnlQuantity"
        Me.pnlQuantity.Size = New System.Drawing.Size(80, 40)
        Me.pnlQuantity.SkipBackColorOverride = False
        Me.pnlQuantity.TabIndex = 5
        '
        'txtVolume
        '
        Me.txtVolume.BackColor = System.Drawing.Color.White
        Me.txtVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVolume.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVolume.ForeColor = System.Drawing.Color.Black
        Me.txtVolume.Location = New System.Drawing.Point(24, 8)
        Me.txtVolume.MaxLength = 5
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.Size = New System.Drawing.Size(47, 21)
        Me.txtVolume.TabIndex = 1
        Me.txtVolume.Text = ""
        Me.txtVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.BackColor = System.Drawing.SystemColors.Window
        Me.lblQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQuantity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblQuantity.Location = New System.Drawing.Point(2, 11)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(22, 16)
        Me.lblQuantity.SkipBackColorOverride = False
        Me.lblQuantity.SkipFontOverride = False
        Me.lblQuantity.SkipForeColorOverride = False
        Me.lblQuantity.TabIndex = 1
        Me.lblQuantity.Text = "Qty"
        Me.lblQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlTriggerPrice
        '
        Me.pnlTriggerPrice.BackColor = System.Drawing.SystemColors.Window
        Me.pnlTriggerPrice.Controls.Add(Me.txtTriggerPrice)
        Me.pnlTriggerPrice.Controls.Add(Me.lblTriggerPrice)
        Me.pnlTriggerPrice.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTriggerPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTriggerPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlTriggerPrice.Location = New System.Drawing.Point(194, 0)
        Me.pnlTriggerPrice.Name = "pnlTriggerPrice"
        Me.pnlTriggerPrice.Size = New System.Drawing.Size(82, 40)
        Me.pnlTriggerPrice.SkipBackColorOverride = False
        Me.pnlTriggerPrice.TabIndex = 3
        '
        'txtTriggerPrice
        '
        Me.txtTriggerPrice.BackColor = System.Drawing.Color.White
        Me.txtTriggerPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTriggerPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtTriggerPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTriggerPrice.Location = New System.Drawing.Point(36, 8)
        Me.txtTriggerPrice.MaxLength = 10
        Me.txtTriggerPrice.Name = "txtTriggerPrice"
        Me.txtTriggerPrice.Size = New System.Drawing.Size(44, 21)
        Me.txtTriggerPrice.TabIndex = 1
        Me.txtTriggerPrice.Text = ""
        Me.txtTriggerPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTriggerPrice
        '
        Me.lblTriggerPrice.AutoSize = True
        Me.lblTriggerPrice.BackColor = System.Drawing.SystemColors.Window
        Me.lblTriggerPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTriggerPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTriggerPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTriggerPrice.Location = New System.Drawing.Point(0, 8)
        Me.lblTriggerPrice.Name = "lblTriggerPrice"
        Me.lblTriggerPrice.Size = New System.Drawing.Size(41, 16)
        Me.lblTriggerPrice.SkipBackColorOverride = False
        Me.lblTriggerPrice.SkipFontOverride = False
        Me.lblTriggerPrice.SkipForeColorOverride = False
        Me.lblTriggerPrice.TabIndex = 0
        Me.lblTriggerPrice.Text = "Trg Prc"
        Me.lblTriggerPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlBookType
        '
        Me.pnlBookType.BackColor = System.Drawing.SystemColors.Window
        Me.pnlBookType.Controls.Add(Me.cboBookType)
        Me.pnlBookType.Controls.Add(Me.lblBookType)
        Me.pnlBookType.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBookType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlBookType.Location = New System.Drawing.Point(90, 0)
        Me.pnlBookType.Name = "pnlBookType"
        Me.pnlBookType.Size = New System.Drawing.Size(104, 40)
        Me.pnlBookType.SkipBackColorOverride = False
        Me.pnlBookType.TabIndex = 2
        '
        'cboBookType
        '
        Me.cboBookType.BackColor = System.Drawing.Color.White
        Me.cboBookType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBookType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBookType.Location = New System.Drawing.Point(32, 8)
        Me.cboBookType.Name = "cboBookType"
        Me.cboBookType.Size = New System.Drawing.Size(70, 21)
        Me.cboBookType.TabIndex = 1
        '
        'lblBookType
        '
        Me.lblBookType.AutoSize = True
        Me.lblBookType.BackColor = System.Drawing.SystemColors.Window
        Me.lblBookType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBookType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBookType.Location = New System.Drawing.Point(1, 8)
        Me.lblBookType.Name = "lblBookType"
        Me.lblBookType.Size = New System.Drawing.Size(30, 16)
        Me.lblBookType.SkipBackColorOverride = False
        Me.lblBookType.SkipFontOverride = False
        Me.lblBookType.SkipForeColorOverride = False
        Me.lblBookType.TabIndex = 0
        Me.lblBookType.Text = "Book"
        Me.lblBookType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.pnlControlToConfirm)
        Me.pnlTop.Controls.Add(Me.pnlBackOfficeId)
        Me.pnlTop.Controls.Add(Me.pnlClientType)
        Me.pnlTop.Controls.Add(Me.pnlProClient)
        Me.pnlTop.Controls.Add(Me.pnlDisclosedVolume)
        Me.pnlTop.Controls.Add(Me.pnlPrice)
        Me.pnlTop.Controls.Add(Me.pnlQuantity)
        Me.pnlTop.Controls.Add(Me.pnlTriggerPrice)
        Me.pnlTop.Controls.Add(Me.pnlBookType)
        Me.pnlTop.Controls.Add(Me.pnlExchange)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1144, 40)
        Me.pnlTop.TabIndex = 0
        '
        'pnlExchange
        '
        Me.pnlExchange.BackColor = System.Drawing.SystemColors.Window
        Me.pnlExchange.Controls.Add(Me.cboExchange)
        Me.pnlExchange.Controls.Add(Me.lblExchange)
        Me.pnlExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExchange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlExchange.Location = New System.Drawing.Point(0, 0)
        Me.pnlExchange.Name = "pnlExchange"
        Me.pnlExchange.Size = New System.Drawing.Size(90, 40)
        Me.pnlExchange.SkipBackColorOverride = False
        Me.pnlExchange.TabIndex = 1
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboExchange.Location = New System.Drawing.Point(21, 8)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(64, 21)
        Me.cboExchange.TabIndex = 2
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Window
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblExchange.Location = New System.Drawing.Point(3, 12)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(17, 16)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Text = "Ex"
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BuySellFuturesControl
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Name = "BuySellFuturesControl"
        Me.Size = New System.Drawing.Size(1144, 88)
        Me.SkipOverride = True
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlContractSelector.ResumeLayout(False)
        Me.pnlUserRemarks.ResumeLayout(False)
        Me.pnlParticipantCode.ResumeLayout(False)
        Me.pnlGoogTill.ResumeLayout(False)
        Me.pnlOrderRetention.ResumeLayout(False)
        Me.pnlControlToConfirm.ResumeLayout(False)
        Me.pnlBackOfficeId.ResumeLayout(False)
        Me.pnlClientType.ResumeLayout(False)
        Me.pnlProClient.ResumeLayout(False)
        Me.pnlDisclosedVolume.ResumeLayout(False)
        Me.pnlPrice.ResumeLayout(False)
        Me.pnlQuantity.ResumeLayout(False)
        Me.pnlTriggerPrice.ResumeLayout(False)
        Me.pnlBookType.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlExchange.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

End Namespace
