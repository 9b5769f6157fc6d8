Imports ContractSelector
Imports GUI
Namespace OrderEntry
Partial Class BuySellCashControl
    Inherits BuySellControlBase

#Region " Component Designer generated code "

    'UserControl1 overrides dispose to clean up the component list.
    Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents pnlProClient As GUI.cmpPanel
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents pnlOrderRetentionStatus As GUI.cmpPanel
    Friend WithEvents cboOrderRetentionStatus As GUI.cmpCombobox
    Friend WithEvents pnlInstitutionalClient As GUI.cmpPanel
    Friend WithEvents cboInstitutionalClient As GUI.cmpCombobox
    Friend WithEvents pnlDisclosedQty As GUI.cmpPanel
    Friend WithEvents lblDisclosedQty As GUI.cmpLabel
    Friend WithEvents pnlTriggerPrice As GUI.cmpPanel
    Friend WithEvents lblTriggerPrice As GUI.cmpLabel
    Friend WithEvents pnlBackOfficeId As GUI.cmpPanel
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents chkRetainClient As GUI.cmpCheckbox
    Friend WithEvents pnlParticipantCode As GUI.cmpPanel
    Friend WithEvents lblParticipantCode As GUI.cmpLabel
    Friend WithEvents txtParticipantCode As GUI.cmpTextbox
    Friend WithEvents pnlDelivery As GUI.cmpPanel
    Friend WithEvents chkDelivery As GUI.cmpCheckbox
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents pnlPrice As GUI.cmpPanel
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents pnlQuantity As GUI.cmpPanel
    Friend WithEvents pnlExchange As GUI.cmpPanel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents pnlSymbolSeries As GUI.cmpPanel
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents lblConfirm As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As GUI.cmpPanel
    Friend WithEvents pnlTop As GUI.cmpPanel
    Friend WithEvents pnlImmediateOrCancel As GUI.cmpPanel
    Friend WithEvents chkImmediateOrCancel As GUI.cmpCheckbox
    Friend WithEvents pnlBookType As GUI.cmpPanel
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents pnlSegment As System.Windows.Forms.Panel
    Friend WithEvents CmbSegment As GUI.cmpCombobox
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents txtDisclosedVolume As System.Windows.Forms.TextBox
    Friend WithEvents txtTriggerPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtVolume As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveModifiedOrder As System.Windows.Forms.Button
    Friend WithEvents btnSaveOrder As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlBottom = New GUI.cmpPanel(Me.components)
        Me.pnlDelivery = New GUI.cmpPanel(Me.components)
        Me.chkDelivery = New GUI.cmpCheckbox(Me.components)
        Me.pnlSegment = New System.Windows.Forms.Panel
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.CmbSegment = New GUI.cmpCombobox(Me.components)
        Me.pnlParticipantCode = New GUI.cmpPanel(Me.components)
        Me.txtParticipantCode = New GUI.cmpTextbox(Me.components)
        Me.lblParticipantCode = New GUI.cmpLabel(Me.components)
        Me.pnlInstitutionalClient = New GUI.cmpPanel(Me.components)
        Me.cboInstitutionalClient = New GUI.cmpCombobox(Me.components)
        Me.pnlOrderRetentionStatus = New GUI.cmpPanel(Me.components)
        Me.cboOrderRetentionStatus = New GUI.cmpCombobox(Me.components)
        Me.pnlProClient = New GUI.cmpPanel(Me.components)
        Me.chkProClient = New GUI.cmpCheckbox(Me.components)
        Me.pnlTriggerPrice = New GUI.cmpPanel(Me.components)
        Me.txtTriggerPrice = New System.Windows.Forms.TextBox
        Me.lblTriggerPrice = New GUI.cmpLabel(Me.components)
        Me.pnlBookType = New GUI.cmpPanel(Me.components)
        Me.cboBookType = New GUI.cmpCombobox(Me.components)
        Me.pnlDisclosedQty = New GUI.cmpPanel(Me.components)
        Me.txtDisclosedVolume = New System.Windows.Forms.TextBox
        Me.lblDisclosedQty = New GUI.cmpLabel(Me.components)
        Me.btnSaveModifiedOrder = New System.Windows.Forms.Button
        Me.btnSaveOrder = New System.Windows.Forms.Button
        Me.pnlBackOfficeId = New GUI.cmpPanel(Me.components)
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice
        Me.chkRetainClient = New GUI.cmpCheckbox(Me.components)
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.pnlTop = New GUI.cmpPanel(Me.components)
        Me.pnlImmediateOrCancel = New GUI.cmpPanel(Me.components)
        Me.chkImmediateOrCancel = New GUI.cmpCheckbox(Me.components)
        Me.pnlPrice = New GUI.cmpPanel(Me.components)
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.lblPrice = New GUI.cmpLabel(Me.components)
        Me.pnlQuantity = New GUI.cmpPanel(Me.components)
        Me.txtVolume = New System.Windows.Forms.TextBox
        Me.lblQuantity = New GUI.cmpLabel(Me.components)
        Me.pnlSymbolSeries = New GUI.cmpPanel(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.pnlExchange = New GUI.cmpPanel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.lblConfirm = New System.Windows.Forms.Label
        Me.pnlBottom.SuspendLayout()
        Me.pnlDelivery.SuspendLayout()
        Me.pnlSegment.SuspendLayout()
        Me.pnlParticipantCode.SuspendLayout()
        Me.pnlInstitutionalClient.SuspendLayout()
        Me.pnlOrderRetentionStatus.SuspendLayout()
        Me.pnlProClient.SuspendLayout()
        Me.pnlTriggerPrice.SuspendLayout()
        Me.pnlBookType.SuspendLayout()
        Me.pnlDisclosedQty.SuspendLayout()
        Me.pnlBackOfficeId.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlImmediateOrCancel.SuspendLayout()
        Me.pnlPrice.SuspendLayout()
        Me.pnlQuantity.SuspendLayout()
        Me.pnlSymbolSeries.SuspendLayout()
        Me.pnlExchange.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Window
        Me.pnlBottom.Controls.Add(Me.pnlDelivery)
        Me.pnlBottom.Controls.Add(Me.pnlSegment)
        Me.pnlBottom.Controls.Add(Me.pnlParticipantCode)
        Me.pnlBottom.Controls.Add(Me.pnlInstitutionalClient)
        Me.pnlBottom.Controls.Add(Me.pnlOrderRetentionStatus)
        Me.pnlBottom.Controls.Add(Me.pnlProClient)
        Me.pnlBottom.Controls.Add(Me.pnlTriggerPrice)
        Me.pnlBottom.Controls.Add(Me.pnlBookType)
        Me.pnlBottom.Controls.Add(Me.pnlDisclosedQty)
        Me.pnlBottom.Controls.Add(Me.btnSaveModifiedOrder)
        Me.pnlBottom.Controls.Add(Me.btnSaveOrder)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBottom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlBottom.Location = New System.Drawing.Point(0, 40)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(900, 40)
        Me.pnlBottom.SkipBackColorOverride = False
        Me.pnlBottom.TabIndex = 1
        '
        'pnlDelivery
        '
        Me.pnlDelivery.BackColor = System.Drawing.SystemColors.Window
        Me.pnlDelivery.Controls.Add(Me.chkDelivery)
        Me.pnlDelivery.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlDelivery.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlDelivery.Location = New System.Drawing.Point(744, 0)
        Me.pnlDelivery.Name = "pnlDelivery"
        Me.pnlDelivery.Size = New System.Drawing.Size(103, 40)
        Me.pnlDelivery.SkipBackColorOverride = False
        Me.pnlDelivery.TabIndex = 8
        '
        'chkDelivery
        '
        Me.chkDelivery.BackColor = System.Drawing.SystemColors.Window
        Me.chkDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDelivery.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkDelivery.Location = New System.Drawing.Point(8, 8)
        Me.chkDelivery.Name = "chkDelivery"
        Me.chkDelivery.Size = New System.Drawing.Size(88, 24)
        Me.chkDelivery.SkipBackColorOverride = False
        Me.chkDelivery.SkipFontOverride = False
        Me.chkDelivery.SkipForeColorOverride = False
        Me.chkDelivery.TabIndex = 15
        Me.chkDelivery.Text = "For Delivery"
        '
        'pnlSegment
        '
        Me.pnlSegment.Controls.Add(Me.lblSegment)
        Me.pnlSegment.Controls.Add(Me.CmbSegment)
        Me.pnlSegment.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSegment.Location = New System.Drawing.Point(625, 0)
        Me.pnlSegment.Name = "pnlSegment"
        Me.pnlSegment.Size = New System.Drawing.Size(119, 40)
        Me.pnlSegment.TabIndex = 7
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Window
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSegment.Location = New System.Drawing.Point(-1, 8)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(50, 16)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 9
        Me.lblSegment.Text = "Segment"
        Me.lblSegment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbSegment
        '
        Me.CmbSegment.BackColor = System.Drawing.Color.White
        Me.CmbSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmbSegment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmbSegment.Location = New System.Drawing.Point(54, 8)
        Me.CmbSegment.Name = "CmbSegment"
        Me.CmbSegment.Size = New System.Drawing.Size(64, 21)
        Me.CmbSegment.TabIndex = 8
        '
        'pnlParticipantCode
        '
        Me.pnlParticipantCode.BackColor = System.Drawing.SystemColors.Window
        Me.pnlParticipantCode.Controls.Add(Me.txtParticipantCode)
        Me.pnlParticipantCode.Controls.Add(Me.lblParticipantCode)
        Me.pnlParticipantCode.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlParticipantCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlParticipantCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlParticipantCode.Location = New System.Drawing.Point(520, 0)
        Me.pnlParticipantCode.Name = "pnlParticipantCode"
        Me.pnlParticipantCode.Size = New System.Drawing.Size(105, 40)
        Me.pnlParticipantCode.SkipBackColorOverride = False
        Me.pnlParticipantCode.TabIndex = 6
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
        Me.txtParticipantCode.TabIndex = 14
        Me.txtParticipantCode.Text = ""
        '
        'lblParticipantCode
        '
        Me.lblParticipantCode.AutoSize = True
        Me.lblParticipantCode.BackColor = System.Drawing.SystemColors.Window
        Me.lblParticipantCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblParticipantCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblParticipantCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblParticipantCode.Location = New System.Drawing.Point(8, 8)
        Me.lblParticipantCode.Name = "lblParticipantCode"
        Me.lblParticipantCode.Size = New System.Drawing.Size(58, 16)
        Me.lblParticipantCode.SkipBackColorOverride = False
        Me.lblParticipantCode.SkipFontOverride = False
        Me.lblParticipantCode.SkipForeColorOverride = False
        Me.lblParticipantCode.TabIndex = 0
        Me.lblParticipantCode.Text = "Parti Code"
        Me.lblParticipantCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlInstitutionalClient
        '
        Me.pnlInstitutionalClient.BackColor = System.Drawing.SystemColors.Window
        Me.pnlInstitutionalClient.Controls.Add(Me.cboInstitutionalClient)
        Me.pnlInstitutionalClient.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlInstitutionalClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlInstitutionalClient.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlInstitutionalClient.Location = New System.Drawing.Point(440, 0)
        Me.pnlInstitutionalClient.Name = "pnlInstitutionalClient"
        Me.pnlInstitutionalClient.Size = New System.Drawing.Size(80, 40)
        Me.pnlInstitutionalClient.SkipBackColorOverride = False
        Me.pnlInstitutionalClient.TabIndex = 5
        '
        'cboInstitutionalClient
        '
        Me.cboInstitutionalClient.BackColor = System.Drawing.Color.White
        Me.cboInstitutionalClient.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInstitutionalClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboInstitutionalClient.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboInstitutionalClient.Location = New System.Drawing.Point(8, 8)
        Me.cboInstitutionalClient.Name = "cboInstitutionalClient"
        Me.cboInstitutionalClient.Size = New System.Drawing.Size(64, 21)
        Me.cboInstitutionalClient.TabIndex = 7
        '
        'pnlOrderRetentionStatus
        '
        Me.pnlOrderRetentionStatus.BackColor = System.Drawing.SystemColors.Window
        Me.pnlOrderRetentionStatus.Controls.Add(Me.cboOrderRetentionStatus)
        Me.pnlOrderRetentionStatus.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlOrderRetentionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOrderRetentionStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlOrderRetentionStatus.Location = New System.Drawing.Point(348, 0)
        Me.pnlOrderRetentionStatus.Name = "pnlOrderRetentionStatus"
        Me.pnlOrderRetentionStatus.Size = New System.Drawing.Size(92, 40)
        Me.pnlOrderRetentionStatus.SkipBackColorOverride = False
        Me.pnlOrderRetentionStatus.TabIndex = 4
        '
        'cboOrderRetentionStatus
        '
        Me.cboOrderRetentionStatus.BackColor = System.Drawing.Color.White
        Me.cboOrderRetentionStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrderRetentionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOrderRetentionStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboOrderRetentionStatus.Location = New System.Drawing.Point(8, 8)
        Me.cboOrderRetentionStatus.Name = "cboOrderRetentionStatus"
        Me.cboOrderRetentionStatus.Size = New System.Drawing.Size(80, 21)
        Me.cboOrderRetentionStatus.TabIndex = 6
        '
        'pnlProClient
        '
        Me.pnlProClient.BackColor = System.Drawing.SystemColors.Window
        Me.pnlProClient.Controls.Add(Me.chkProClient)
        Me.pnlProClient.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlProClient.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlProClient.Location = New System.Drawing.Point(260, 0)
        Me.pnlProClient.Name = "pnlProClient"
        Me.pnlProClient.Size = New System.Drawing.Size(88, 40)
        Me.pnlProClient.SkipBackColorOverride = False
        Me.pnlProClient.TabIndex = 3
        '
        'chkProClient
        '
        Me.chkProClient.BackColor = System.Drawing.SystemColors.Window
        Me.chkProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkProClient.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkProClient.Location = New System.Drawing.Point(8, 8)
        Me.chkProClient.Name = "chkProClient"
        Me.chkProClient.Size = New System.Drawing.Size(80, 24)
        Me.chkProClient.SkipBackColorOverride = False
        Me.chkProClient.SkipFontOverride = False
        Me.chkProClient.SkipForeColorOverride = False
        Me.chkProClient.TabIndex = 5
        Me.chkProClient.Text = "Pro Client"
        '
        'pnlTriggerPrice
        '
        Me.pnlTriggerPrice.BackColor = System.Drawing.SystemColors.Window
        Me.pnlTriggerPrice.Controls.Add(Me.txtTriggerPrice)
        Me.pnlTriggerPrice.Controls.Add(Me.lblTriggerPrice)
        Me.pnlTriggerPrice.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTriggerPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTriggerPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlTriggerPrice.Location = New System.Drawing.Point(160, 0)
        Me.pnlTriggerPrice.Name = "pnlTriggerPrice"
        Me.pnlTriggerPrice.Size = New System.Drawing.Size(100, 40)
        Me.pnlTriggerPrice.SkipBackColorOverride = False
        Me.pnlTriggerPrice.TabIndex = 2
        '
        'txtTriggerPrice
        '
        Me.txtTriggerPrice.BackColor = System.Drawing.Color.White
        Me.txtTriggerPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTriggerPrice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTriggerPrice.ForeColor = System.Drawing.Color.Black
        Me.txtTriggerPrice.Location = New System.Drawing.Point(42, 8)
        Me.txtTriggerPrice.MaxLength = 10
        Me.txtTriggerPrice.Name = "txtTriggerPrice"
        Me.txtTriggerPrice.Size = New System.Drawing.Size(54, 21)
        Me.txtTriggerPrice.TabIndex = 11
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
        Me.lblTriggerPrice.Location = New System.Drawing.Point(1, 8)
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
        Me.pnlBookType.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBookType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlBookType.Location = New System.Drawing.Point(80, 0)
        Me.pnlBookType.Name = "pnlBookType"
        Me.pnlBookType.Size = New System.Drawing.Size(80, 40)
        Me.pnlBookType.SkipBackColorOverride = False
        Me.pnlBookType.TabIndex = 1
        '
        'cboBookType
        '
        Me.cboBookType.BackColor = System.Drawing.Color.White
        Me.cboBookType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBookType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBookType.Location = New System.Drawing.Point(8, 8)
        Me.cboBookType.Name = "cboBookType"
        Me.cboBookType.Size = New System.Drawing.Size(64, 21)
        Me.cboBookType.TabIndex = 10
        '
        'pnlDisclosedQty
        '
        Me.pnlDisclosedQty.BackColor = System.Drawing.SystemColors.Window
        Me.pnlDisclosedQty.Controls.Add(Me.txtDisclosedVolume)
        Me.pnlDisclosedQty.Controls.Add(Me.lblDisclosedQty)
        Me.pnlDisclosedQty.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlDisclosedQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlDisclosedQty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlDisclosedQty.Location = New System.Drawing.Point(0, 0)
        Me.pnlDisclosedQty.Name = "pnlDisclosedQty"
        Me.pnlDisclosedQty.Size = New System.Drawing.Size(80, 40)
        Me.pnlDisclosedQty.SkipBackColorOverride = False
        Me.pnlDisclosedQty.TabIndex = 0
        '
        'txtDisclosedVolume
        '
        Me.txtDisclosedVolume.BackColor = System.Drawing.Color.White
        Me.txtDisclosedVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDisclosedVolume.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisclosedVolume.ForeColor = System.Drawing.Color.Black
        Me.txtDisclosedVolume.Location = New System.Drawing.Point(32, 8)
        Me.txtDisclosedVolume.MaxLength = 10
        Me.txtDisclosedVolume.Name = "txtDisclosedVolume"
        Me.txtDisclosedVolume.Size = New System.Drawing.Size(40, 21)
        Me.txtDisclosedVolume.TabIndex = 9
        Me.txtDisclosedVolume.Text = ""
        Me.txtDisclosedVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDisclosedQty
        '
        Me.lblDisclosedQty.AutoSize = True
        Me.lblDisclosedQty.BackColor = System.Drawing.SystemColors.Window
        Me.lblDisclosedQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDisclosedQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDisclosedQty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDisclosedQty.Location = New System.Drawing.Point(8, 8)
        Me.lblDisclosedQty.Name = "lblDisclosedQty"
        Me.lblDisclosedQty.Size = New System.Drawing.Size(21, 16)
        Me.lblDisclosedQty.SkipBackColorOverride = False
        Me.lblDisclosedQty.SkipFontOverride = False
        Me.lblDisclosedQty.SkipForeColorOverride = False
        Me.lblDisclosedQty.TabIndex = 0
        Me.lblDisclosedQty.Text = "DQ"
        Me.lblDisclosedQty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSaveModifiedOrder
        '
        Me.btnSaveModifiedOrder.BackColor = System.Drawing.SystemColors.Window
        Me.btnSaveModifiedOrder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveModifiedOrder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveModifiedOrder.ForeColor = System.Drawing.Color.Black
        Me.btnSaveModifiedOrder.Location = New System.Drawing.Point(842, 8)
        Me.btnSaveModifiedOrder.Name = "btnSaveModifiedOrder"
        Me.btnSaveModifiedOrder.Size = New System.Drawing.Size(56, 24)
        Me.btnSaveModifiedOrder.TabIndex = 9
        Me.btnSaveModifiedOrder.Text = "&Modify"
        Me.btnSaveModifiedOrder.Visible = False
        '
        'btnSaveOrder
        '
        Me.btnSaveOrder.BackColor = System.Drawing.SystemColors.Window
        Me.btnSaveOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveOrder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveOrder.ForeColor = System.Drawing.Color.Black
        Me.btnSaveOrder.Location = New System.Drawing.Point(842, 8)
        Me.btnSaveOrder.Name = "btnSaveOrder"
        Me.btnSaveOrder.Size = New System.Drawing.Size(56, 24)
        Me.btnSaveOrder.TabIndex = 17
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
        Me.pnlBackOfficeId.Location = New System.Drawing.Point(480, 0)
        Me.pnlBackOfficeId.Name = "pnlBackOfficeId"
        Me.pnlBackOfficeId.Size = New System.Drawing.Size(264, 40)
        Me.pnlBackOfficeId.SkipBackColorOverride = False
        Me.pnlBackOfficeId.TabIndex = 4
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.BackColor = System.Drawing.SystemColors.Window
        Me.ctlBackOfficeId.CheckInstrumentFlag = False
        Me.ctlBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOfficeId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ctlBackOfficeId.Location = New System.Drawing.Point(47, 8)
        Me.ctlBackOfficeId.LoginDetails = Nothing
        Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
        Me.ctlBackOfficeId.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficeId.ShowAccountPrefix = False
        Me.ctlBackOfficeId.Size = New System.Drawing.Size(213, 21)
        Me.ctlBackOfficeId.SkipOverride = False
        Me.ctlBackOfficeId.TabIndex = 0
        Me.ctlBackOfficeId.UserId = 0
        '
        'chkRetainClient
        '
        Me.chkRetainClient.BackColor = System.Drawing.SystemColors.Window
        Me.chkRetainClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRetainClient.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkRetainClient.Location = New System.Drawing.Point(31, 8)
        Me.chkRetainClient.Name = "chkRetainClient"
        Me.chkRetainClient.SkipBackColorOverride = False
        Me.chkRetainClient.SkipFontOverride = False
        Me.chkRetainClient.SkipForeColorOverride = False
        Me.chkRetainClient.TabIndex = 12
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Window
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBackOfficeId.Location = New System.Drawing.Point(5, 8)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(23, 16)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 0
        Me.lblBackOfficeId.Text = "Acc"
        Me.lblBackOfficeId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Window
        Me.pnlTop.Controls.Add(Me.pnlImmediateOrCancel)
        Me.pnlTop.Controls.Add(Me.pnlBackOfficeId)
        Me.pnlTop.Controls.Add(Me.pnlPrice)
        Me.pnlTop.Controls.Add(Me.pnlQuantity)
        Me.pnlTop.Controls.Add(Me.pnlSymbolSeries)
        Me.pnlTop.Controls.Add(Me.pnlExchange)
        Me.pnlTop.Controls.Add(Me.lblConfirm)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(900, 40)
        Me.pnlTop.SkipBackColorOverride = False
        Me.pnlTop.TabIndex = 0
        '
        'pnlImmediateOrCancel
        '
        Me.pnlImmediateOrCancel.BackColor = System.Drawing.SystemColors.Window
        Me.pnlImmediateOrCancel.Controls.Add(Me.chkImmediateOrCancel)
        Me.pnlImmediateOrCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlImmediateOrCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlImmediateOrCancel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlImmediateOrCancel.Location = New System.Drawing.Point(744, 0)
        Me.pnlImmediateOrCancel.Name = "pnlImmediateOrCancel"
        Me.pnlImmediateOrCancel.Size = New System.Drawing.Size(49, 40)
        Me.pnlImmediateOrCancel.SkipBackColorOverride = False
        Me.pnlImmediateOrCancel.TabIndex = 5
        '
        'chkImmediateOrCancel
        '
        Me.chkImmediateOrCancel.BackColor = System.Drawing.SystemColors.Window
        Me.chkImmediateOrCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkImmediateOrCancel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkImmediateOrCancel.Location = New System.Drawing.Point(1, 8)
        Me.chkImmediateOrCancel.Name = "chkImmediateOrCancel"
        Me.chkImmediateOrCancel.Size = New System.Drawing.Size(48, 24)
        Me.chkImmediateOrCancel.SkipBackColorOverride = False
        Me.chkImmediateOrCancel.SkipFontOverride = False
        Me.chkImmediateOrCancel.SkipForeColorOverride = False
        Me.chkImmediateOrCancel.TabIndex = 8
        Me.chkImmediateOrCancel.Text = "IOC"
        '
        'pnlPrice
        '
        Me.pnlPrice.BackColor = System.Drawing.SystemColors.Window
        Me.pnlPrice.Controls.Add(Me.txtPrice)
        Me.pnlPrice.Controls.Add(Me.lblPrice)
        Me.pnlPrice.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlPrice.Location = New System.Drawing.Point(400, 0)
        Me.pnlPrice.Name = "pnlPrice"
        Me.pnlPrice.Size = New System.Drawing.Size(80, 40)
        Me.pnlPrice.SkipBackColorOverride = False
        Me.pnlPrice.TabIndex = 3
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
        Me.txtPrice.Size = New System.Drawing.Size(54, 21)
        Me.txtPrice.TabIndex = 4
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
        Me.lblPrice.Location = New System.Drawing.Point(4, 8)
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
        Me.pnlQuantity.Location = New System.Drawing.Point(320, 0)
        Me.pnlQuantity.Name = "pnlQuantity"
        Me.pnlQuantity.Size = New System.Drawing.Size(80, 40)
        Me.pnlQuantity.SkipBackColorOverride = False
        Me.pnlQuantity.TabIndex = 2
        '
        'txtVolume
        '
        Me.txtVolume.BackColor = System.Drawing.Color.White
        Me.txtVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVolume.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVolume.ForeColor = System.Drawing.Color.Black
        Me.txtVolume.Location = New System.Drawing.Point(32, 8)
        Me.txtVolume.MaxLength = 10
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.Size = New System.Drawing.Size(40, 21)
        Me.txtVolume.TabIndex = 3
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
        Me.lblQuantity.Location = New System.Drawing.Point(8, 8)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(22, 16)
        Me.lblQuantity.SkipBackColorOverride = False
        Me.lblQuantity.SkipFontOverride = False
        Me.lblQuantity.SkipForeColorOverride = False
        Me.lblQuantity.TabIndex = 0
        Me.lblQuantity.Text = "Qty"
        Me.lblQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSymbolSeries
        '
        Me.pnlSymbolSeries.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSymbolSeries.Controls.Add(Me.txtSymbol)
        Me.pnlSymbolSeries.Controls.Add(Me.lblSymbol)
        Me.pnlSymbolSeries.Controls.Add(Me.txtSeries)
        Me.pnlSymbolSeries.Controls.Add(Me.lblSeries)
        Me.pnlSymbolSeries.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSymbolSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbolSeries.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlSymbolSeries.Location = New System.Drawing.Point(96, 0)
        Me.pnlSymbolSeries.Name = "pnlSymbolSeries"
        Me.pnlSymbolSeries.Size = New System.Drawing.Size(224, 40)
        Me.pnlSymbolSeries.SkipBackColorOverride = False
        Me.pnlSymbolSeries.TabIndex = 1
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSymbol.Location = New System.Drawing.Point(56, 8)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(72, 21)
        Me.txtSymbol.TabIndex = 1
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSymbol.Location = New System.Drawing.Point(8, 8)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(42, 16)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 0
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSeries.Location = New System.Drawing.Point(176, 8)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(40, 20)
        Me.txtSeries.TabIndex = 2
        Me.txtSeries.Text = ""
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Window
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSeries.Location = New System.Drawing.Point(136, 8)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 16)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 0
        Me.lblSeries.Text = "Series"
        Me.lblSeries.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.pnlExchange.Size = New System.Drawing.Size(96, 40)
        Me.pnlExchange.SkipBackColorOverride = False
        Me.pnlExchange.TabIndex = 0
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboExchange.Location = New System.Drawing.Point(24, 8)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(64, 21)
        Me.cboExchange.TabIndex = 0
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Window
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblExchange.Location = New System.Drawing.Point(6, 12)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(17, 16)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Text = "Ex"
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblConfirm
        '
        Me.lblConfirm.BackColor = System.Drawing.Color.White
        Me.lblConfirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblConfirm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblConfirm.Location = New System.Drawing.Point(798, 7)
        Me.lblConfirm.Name = "lblConfirm"
        Me.lblConfirm.Size = New System.Drawing.Size(64, 27)
        Me.lblConfirm.TabIndex = 3
        Me.lblConfirm.Text = "Press Ctrl To Confirm"
        Me.lblConfirm.Visible = False
        '
        'BuySellCashControl
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Name = "BuySellCashControl"
        Me.Size = New System.Drawing.Size(900, 80)
        Me.SkipOverride = True
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlDelivery.ResumeLayout(False)
        Me.pnlSegment.ResumeLayout(False)
        Me.pnlParticipantCode.ResumeLayout(False)
        Me.pnlInstitutionalClient.ResumeLayout(False)
        Me.pnlOrderRetentionStatus.ResumeLayout(False)
        Me.pnlProClient.ResumeLayout(False)
        Me.pnlTriggerPrice.ResumeLayout(False)
        Me.pnlBookType.ResumeLayout(False)
        Me.pnlDisclosedQty.ResumeLayout(False)
        Me.pnlBackOfficeId.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlImmediateOrCancel.ResumeLayout(False)
        Me.pnlPrice.ResumeLayout(False)
        Me.pnlQuantity.ResumeLayout(False)
        Me.pnlSymbolSeries.ResumeLayout(False)
        Me.pnlExchange.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
End Namespace
