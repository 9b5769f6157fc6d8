Partial Class ContractSelector
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents txtStrikePrice As GUI.cmpTextbox
    Private WithEvents cmbOptionType As GUI.cmpCombobox
    Private WithEvents cmbInstrumentName As GUI.cmpCombobox
    Private WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Private WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Private WithEvents lblOptionType As GUI.cmpLabel
    Private WithEvents lblStrikePrice As GUI.cmpLabel
    Private WithEvents lblExpiryDate As GUI.cmpLabel
    Private WithEvents lblInstrumentName As GUI.cmpLabel
    Private WithEvents lblSymbol As GUI.cmpLabel
    Private WithEvents cboStrikePrices As GUI.cmpCombobox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlContractSelector As GUI.cmpPanel
    Friend WithEvents pnlInstrumentName As GUI.cmpPanel
    Friend WithEvents pnlSymbol As GUI.cmpPanel
    Friend WithEvents pnlExpiryDate As GUI.cmpPanel
    Friend WithEvents pnlStrikePrice As GUI.cmpPanel
    Friend WithEvents pnlOptionType As GUI.cmpPanel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.cmbOptionType = New GUI.cmpCombobox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.lblStrikePrice = New GUI.cmpLabel(Me.components)
        Me.cmbInstrumentName = New GUI.cmpCombobox(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblInstrumentName = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.cboStrikePrices = New GUI.cmpCombobox(Me.components)
        Me.pnlContractSelector = New GUI.cmpPanel(Me.components)
        Me.pnlOptionType = New GUI.cmpPanel(Me.components)
        Me.pnlStrikePrice = New GUI.cmpPanel(Me.components)
        Me.pnlExpiryDate = New GUI.cmpPanel(Me.components)
        Me.pnlSymbol = New GUI.cmpPanel(Me.components)
        Me.pnlInstrumentName = New GUI.cmpPanel(Me.components)
        Me.pnlContractSelector.SuspendLayout()
        Me.pnlOptionType.SuspendLayout()
        Me.pnlStrikePrice.SuspendLayout()
        Me.pnlExpiryDate.SuspendLayout()
        Me.pnlSymbol.SuspendLayout()
        Me.pnlInstrumentName.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtStrikePrice
        '
        Me.txtStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtStrikePrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStrikePrice.Location = New System.Drawing.Point(67, 0)
        Me.txtStrikePrice.MaxLength = 10
        Me.txtStrikePrice.Name = "txtStrikePrice"
        Me.txtStrikePrice.Size = New System.Drawing.Size(58, 20)
        Me.txtStrikePrice.TabIndex = 3
        Me.txtStrikePrice.Text = ""
        '
        'cmbOptionType
        '
        Me.cmbOptionType.BackColor = System.Drawing.Color.White
        Me.cmbOptionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbOptionType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbOptionType.Location = New System.Drawing.Point(53, 0)
        Me.cmbOptionType.Name = "cmbOptionType"
        Me.cmbOptionType.Size = New System.Drawing.Size(45, 21)
        Me.cmbOptionType.TabIndex = 1
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.BackColor = System.Drawing.SystemColors.Window
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblOptionType.Location = New System.Drawing.Point(2, 0)
        Me.lblOptionType.Name = "lblOptionType"
        Me.lblOptionType.Size = New System.Drawing.Size(51, 16)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 0
        Me.lblOptionType.Text = "Opt Type"
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStrikePrice
        '
        Me.lblStrikePrice.AutoSize = True
        Me.lblStrikePrice.BackColor = System.Drawing.SystemColors.Window
        Me.lblStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStrikePrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStrikePrice.Location = New System.Drawing.Point(2, 0)
        Me.lblStrikePrice.Name = "lblStrikePrice"
        Me.lblStrikePrice.Size = New System.Drawing.Size(62, 16)
        Me.lblStrikePrice.SkipBackColorOverride = False
        Me.lblStrikePrice.SkipFontOverride = False
        Me.lblStrikePrice.SkipForeColorOverride = False
        Me.lblStrikePrice.TabIndex = 0
        Me.lblStrikePrice.Text = "Strike Price"
        Me.lblStrikePrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbInstrumentName
        '
        Me.cmbInstrumentName.BackColor = System.Drawing.Color.White
        Me.cmbInstrumentName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbInstrumentName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbInstrumentName.Location = New System.Drawing.Point(64, 0)
        Me.cmbInstrumentName.Name = "cmbInstrumentName"
        Me.cmbInstrumentName.Size = New System.Drawing.Size(70, 21)
        Me.cmbInstrumentName.TabIndex = 1
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.BackColor = System.Drawing.SystemColors.Window
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblExpiryDate.Location = New System.Drawing.Point(2, 0)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(38, 16)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 0
        Me.lblExpiryDate.Text = "Exp Dt"
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInstrumentName
        '
        Me.lblInstrumentName.AutoSize = True
        Me.lblInstrumentName.BackColor = System.Drawing.SystemColors.Window
        Me.lblInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstrumentName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInstrumentName.Location = New System.Drawing.Point(2, 0)
        Me.lblInstrumentName.Name = "lblInstrumentName"
        Me.lblInstrumentName.Size = New System.Drawing.Size(56, 16)
        Me.lblInstrumentName.SkipBackColorOverride = False
        Me.lblInstrumentName.SkipFontOverride = False
        Me.lblInstrumentName.SkipForeColorOverride = False
        Me.lblInstrumentName.TabIndex = 0
        Me.lblInstrumentName.Text = "Inst Name"
        Me.lblInstrumentName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSymbol.Location = New System.Drawing.Point(2, 0)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(42, 16)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 0
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSymbol.Location = New System.Drawing.Point(48, 0)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(88, 21)
        Me.txtSymbol.TabIndex = 1
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.Location = New System.Drawing.Point(40, 0)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.Size = New System.Drawing.Size(96, 24)
        Me.ctlExpiryDate.TabIndex = 1
        '
        'cboStrikePrices
        '
        Me.cboStrikePrices.BackColor = System.Drawing.Color.White
        Me.cboStrikePrices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStrikePrices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboStrikePrices.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStrikePrices.Location = New System.Drawing.Point(67, 0)
        Me.cboStrikePrices.Name = "cboStrikePrices"
        Me.cboStrikePrices.Size = New System.Drawing.Size(58, 21)
        Me.cboStrikePrices.TabIndex = 1
        Me.cboStrikePrices.Visible = False
        '
        'pnlContractSelector
        '
        Me.pnlContractSelector.BackColor = System.Drawing.SystemColors.Window
        Me.pnlContractSelector.Controls.Add(Me.pnlOptionType)
        Me.pnlContractSelector.Controls.Add(Me.pnlStrikePrice)
        Me.pnlContractSelector.Controls.Add(Me.pnlExpiryDate)
        Me.pnlContractSelector.Controls.Add(Me.pnlSymbol)
        Me.pnlContractSelector.Controls.Add(Me.pnlInstrumentName)
        Me.pnlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlContractSelector.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlContractSelector.Location = New System.Drawing.Point(0, 0)
        Me.pnlContractSelector.Name = "pnlContractSelector"
        Me.pnlContractSelector.Size = New System.Drawing.Size(696, 22)
        Me.pnlContractSelector.SkipBackColorOverride = False
        Me.pnlContractSelector.TabIndex = 51
        '
        'pnlOptionType
        '
        Me.pnlOptionType.BackColor = System.Drawing.SystemColors.Window
        Me.pnlOptionType.Controls.Add(Me.cmbOptionType)
        Me.pnlOptionType.Controls.Add(Me.lblOptionType)
        Me.pnlOptionType.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOptionType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlOptionType.Location = New System.Drawing.Point(541, 0)
        Me.pnlOptionType.Name = "pnlOptionType"
        Me.pnlOptionType.Size = New System.Drawing.Size(110, 22)
        Me.pnlOptionType.SkipBackColorOverride = False
        Me.pnlOptionType.TabIndex = 4
        '
        'pnlStrikePrice
        '
        Me.pnlStrikePrice.BackColor = System.Drawing.SystemColors.Window
        Me.pnlStrikePrice.Controls.Add(Me.lblStrikePrice)
        Me.pnlStrikePrice.Controls.Add(Me.cboStrikePrices)
        Me.pnlStrikePrice.Controls.Add(Me.txtStrikePrice)
        Me.pnlStrikePrice.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlStrikePrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlStrikePrice.Location = New System.Drawing.Point(413, 0)
        Me.pnlStrikePrice.Name = "pnlStrikePrice"
        Me.pnlStrikePrice.Size = New System.Drawing.Size(128, 22)
        Me.pnlStrikePrice.SkipBackColorOverride = False
        Me.pnlStrikePrice.TabIndex = 3
        '
        'pnlExpiryDate
        '
        Me.pnlExpiryDate.BackColor = System.Drawing.SystemColors.Window
        Me.pnlExpiryDate.Controls.Add(Me.lblExpiryDate)
        Me.pnlExpiryDate.Controls.Add(Me.ctlExpiryDate)
        Me.pnlExpiryDate.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExpiryDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlExpiryDate.Location = New System.Drawing.Point(277, 0)
        Me.pnlExpiryDate.Name = "pnlExpiryDate"
        Me.pnlExpiryDate.Size = New System.Drawing.Size(136, 22)
        Me.pnlExpiryDate.SkipBackColorOverride = False
        Me.pnlExpiryDate.TabIndex = 2
        '
        'pnlSymbol
        '
        Me.pnlSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSymbol.Controls.Add(Me.lblSymbol)
        Me.pnlSymbol.Controls.Add(Me.txtSymbol)
        Me.pnlSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlSymbol.Location = New System.Drawing.Point(136, 0)
        Me.pnlSymbol.Name = "pnlSymbol"
        Me.pnlSymbol.Size = New System.Drawing.Size(141, 22)
        Me.pnlSymbol.SkipBackColorOverride = False
        Me.pnlSymbol.TabIndex = 1
        '
        'pnlInstrumentName
        '
        Me.pnlInstrumentName.BackColor = System.Drawing.SystemColors.Window
        Me.pnlInstrumentName.Controls.Add(Me.lblInstrumentName)
        Me.pnlInstrumentName.Controls.Add(Me.cmbInstrumentName)
        Me.pnlInstrumentName.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlInstrumentName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlInstrumentName.Location = New System.Drawing.Point(0, 0)
        Me.pnlInstrumentName.Name = "pnlInstrumentName"
        Me.pnlInstrumentName.Size = New System.Drawing.Size(136, 22)
        Me.pnlInstrumentName.SkipBackColorOverride = False
        Me.pnlInstrumentName.TabIndex = 0
        '
        'ContractSelector
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.pnlContractSelector)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Name = "ContractSelector"
        Me.Size = New System.Drawing.Size(640, 19)
        Me.pnlContractSelector.ResumeLayout(False)
        Me.pnlOptionType.ResumeLayout(False)
        Me.pnlStrikePrice.ResumeLayout(False)
        Me.pnlExpiryDate.ResumeLayout(False)
        Me.pnlSymbol.ResumeLayout(False)
        Me.pnlInstrumentName.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
