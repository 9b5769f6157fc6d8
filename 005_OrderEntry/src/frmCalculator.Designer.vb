<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalculator
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents Label2 As GUI.cmpLabel
    Friend WithEvents Label3 As GUI.cmpLabel
    Friend WithEvents Label4 As GUI.cmpLabel
    Friend WithEvents Label5 As GUI.cmpLabel
    Friend WithEvents Label6 As GUI.cmpLabel
    Friend WithEvents Label7 As GUI.cmpLabel
    Friend WithEvents Label8 As GUI.cmpLabel
    Friend WithEvents groupBoxGreeks As GUI.cmpGroupBox
    Friend WithEvents StatusBarPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarMessages As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Status As System.Windows.Forms.StatusBar
    Friend WithEvents Label13 As GUI.cmpLabel
    Friend WithEvents btnCalculate As GUI.cmpButton
    Friend WithEvents btnClear As GUI.cmpButton
    Friend WithEvents Label14 As GUI.cmpLabel
    Friend WithEvents btnExit As GUI.cmpButton
    Friend WithEvents txtContractFairValue As GUI.cmpTextbox
    Friend WithEvents Label9 As GUI.cmpLabel
    Friend WithEvents Label10 As GUI.cmpLabel
    Friend WithEvents Label11 As GUI.cmpLabel
    Friend WithEvents optAmerican As GUI.cmpRadioButton
    Friend WithEvents txtInterestRate As System.Windows.Forms.NumericUpDown
    Friend WithEvents optEuropean As GUI.cmpRadioButton
    Friend WithEvents optCox As GUI.cmpRadioButton
    Friend WithEvents optBlackScholes As GUI.cmpRadioButton
    Friend WithEvents txtDelta As GUI.cmpTextbox
    Friend WithEvents txtVega As GUI.cmpTextbox
    Friend WithEvents txtRho As GUI.cmpTextbox
    Friend WithEvents txtGamma As GUI.cmpTextbox
    Friend WithEvents txtTheta As GUI.cmpTextbox
    Friend WithEvents cmbContractType As GUI.cmpCombobox
    Friend WithEvents chkImpliedVolatality As System.Windows.Forms.CheckBox
    Friend WithEvents grpOptionType As GUI.cmpGroupBox
    Friend WithEvents txtMaturityDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpCalculationModel As GUI.cmpGroupBox
    Friend WithEvents Button1 As GUI.cmpButton
    Friend WithEvents Label12 As GUI.cmpLabel
    Friend WithEvents txtDividendYield As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtVolatality As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtSteps As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtUnderlyingPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtStrikePrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHeading As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnCalculate = New GUI.cmpButton(Me.components)
        Me.btnClear = New GUI.cmpButton(Me.components)
        Me.btnExit = New GUI.cmpButton(Me.components)
        Me.txtContractFairValue = New GUI.cmpTextbox(Me.components)
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.Label2 = New GUI.cmpLabel(Me.components)
        Me.Label3 = New GUI.cmpLabel(Me.components)
        Me.Label4 = New GUI.cmpLabel(Me.components)
        Me.Label5 = New GUI.cmpLabel(Me.components)
        Me.Label6 = New GUI.cmpLabel(Me.components)
        Me.Label7 = New GUI.cmpLabel(Me.components)
        Me.Label8 = New GUI.cmpLabel(Me.components)
        Me.grpOptionType = New GUI.cmpGroupBox(Me.components)
        Me.optAmerican = New GUI.cmpRadioButton(Me.components)
        Me.optEuropean = New GUI.cmpRadioButton(Me.components)
        Me.grpCalculationModel = New GUI.cmpGroupBox(Me.components)
        Me.optCox = New GUI.cmpRadioButton(Me.components)
        Me.optBlackScholes = New GUI.cmpRadioButton(Me.components)
        Me.groupBoxGreeks = New GUI.cmpGroupBox(Me.components)
        Me.txtRho = New GUI.cmpTextbox(Me.components)
        Me.Label14 = New GUI.cmpLabel(Me.components)
        Me.txtDelta = New GUI.cmpTextbox(Me.components)
        Me.txtVega = New GUI.cmpTextbox(Me.components)
        Me.txtGamma = New GUI.cmpTextbox(Me.components)
        Me.txtTheta = New GUI.cmpTextbox(Me.components)
        Me.Label9 = New GUI.cmpLabel(Me.components)
        Me.Label10 = New GUI.cmpLabel(Me.components)
        Me.Label11 = New GUI.cmpLabel(Me.components)
        Me.Label12 = New GUI.cmpLabel(Me.components)
        Me.cmbContractType = New GUI.cmpCombobox(Me.components)
        Me.Status = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarMessages = New System.Windows.Forms.StatusBarPanel()
        Me.chkImpliedVolatality = New System.Windows.Forms.CheckBox()
        Me.Label13 = New GUI.cmpLabel(Me.components)
        Me.Button1 = New GUI.cmpButton(Me.components)
        Me.txtDividendYield = New System.Windows.Forms.NumericUpDown()
        Me.txtVolatality = New System.Windows.Forms.NumericUpDown()
        Me.txtSteps = New System.Windows.Forms.NumericUpDown()
        Me.txtInterestRate = New System.Windows.Forms.NumericUpDown()
        Me.txtMaturityDays = New System.Windows.Forms.NumericUpDown()
        Me.txtUnderlyingPrice = New System.Windows.Forms.NumericUpDown()
        Me.txtStrikePrice = New System.Windows.Forms.NumericUpDown()
        Me.lblHeading = New System.Windows.Forms.Label()
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOptionType.SuspendLayout()
        Me.grpCalculationModel.SuspendLayout()
        Me.groupBoxGreeks.SuspendLayout()
        CType(Me.StatusBarPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDividendYield, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVolatality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSteps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInterestRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaturityDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUnderlyingPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStrikePrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 335)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(552, 22)
        '
        'btnCalculate
        '
        Me.btnCalculate.ChangeBackGroundImageAtRunTime = False
        Me.btnCalculate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCalculate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCalculate.Location = New System.Drawing.Point(72, 296)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.OverrideForeColor = False
        Me.btnCalculate.Size = New System.Drawing.Size(120, 24)
        Me.btnCalculate.TabIndex = 9
        Me.btnCalculate.Text = "C&alculate"
        '
        'btnClear
        '
        Me.btnClear.ChangeBackGroundImageAtRunTime = False
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClear.Location = New System.Drawing.Point(208, 296)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.OverrideForeColor = False
        Me.btnClear.Size = New System.Drawing.Size(64, 23)
        Me.btnClear.TabIndex = 14
        Me.btnClear.Text = "&Clear"
        '
        'btnExit
        '
        Me.btnExit.ChangeBackGroundImageAtRunTime = False
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExit.Location = New System.Drawing.Point(280, 296)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.OverrideForeColor = False
        Me.btnExit.Size = New System.Drawing.Size(72, 23)
        Me.btnExit.TabIndex = 15
        Me.btnExit.Text = "E&xit"
        '
        'txtContractFairValue
        '
        Me.txtContractFairValue.BackColor = System.Drawing.Color.White
        Me.txtContractFairValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtContractFairValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtContractFairValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtContractFairValue.Location = New System.Drawing.Point(128, 40)
        Me.txtContractFairValue.Name = "txtContractFairValue"
        Me.txtContractFairValue.Size = New System.Drawing.Size(64, 20)
        Me.txtContractFairValue.TabIndex = 0
        Me.txtContractFairValue.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 16)
        Me.Label1.SkipBackColorOverride = False
        Me.Label1.SkipFontOverride = False
        Me.Label1.SkipForeColorOverride = False
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Contract Fair Value:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(40, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 16)
        Me.Label2.SkipBackColorOverride = False
        Me.Label2.SkipFontOverride = False
        Me.Label2.SkipForeColorOverride = False
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Contract Type:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(24, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 16)
        Me.Label3.SkipBackColorOverride = False
        Me.Label3.SkipFontOverride = False
        Me.Label3.SkipForeColorOverride = False
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Underlying Price:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(40, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 16)
        Me.Label4.SkipBackColorOverride = False
        Me.Label4.SkipFontOverride = False
        Me.Label4.SkipForeColorOverride = False
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Strike Price:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(24, 168)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 16)
        Me.Label5.SkipBackColorOverride = False
        Me.Label5.SkipFontOverride = False
        Me.Label5.SkipForeColorOverride = False
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Days to Maturity:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(16, 192)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 16)
        Me.Label6.SkipBackColorOverride = False
        Me.Label6.SkipFontOverride = False
        Me.Label6.SkipForeColorOverride = False
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Risk Free Rate (%):"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(16, 216)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 16)
        Me.Label7.SkipBackColorOverride = False
        Me.Label7.SkipFontOverride = False
        Me.Label7.SkipForeColorOverride = False
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Dividend Yield(%):"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(40, 240)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 16)
        Me.Label8.SkipBackColorOverride = False
        Me.Label8.SkipFontOverride = False
        Me.Label8.SkipForeColorOverride = False
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Volatality(%):"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grpOptionType
        '
        Me.grpOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.grpOptionType.Controls.Add(Me.optAmerican)
        Me.grpOptionType.Controls.Add(Me.optEuropean)
        Me.grpOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpOptionType.Location = New System.Drawing.Point(208, 76)
        Me.grpOptionType.Name = "grpOptionType"
        Me.grpOptionType.Size = New System.Drawing.Size(232, 40)
        Me.grpOptionType.SkipBackColorOverride = False
        Me.grpOptionType.SkipFontOverride = False
        Me.grpOptionType.SkipForeColorOverride = False
        Me.grpOptionType.TabIndex = 11
        Me.grpOptionType.TabStop = False
        Me.grpOptionType.Text = "Option Type"
        '
        'optAmerican
        '
        Me.optAmerican.BackColor = System.Drawing.SystemColors.Control
        Me.optAmerican.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optAmerican.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAmerican.Location = New System.Drawing.Point(109, 16)
        Me.optAmerican.Name = "optAmerican"
        Me.optAmerican.Size = New System.Drawing.Size(104, 15)
        Me.optAmerican.SkipBackColorOverride = False
        Me.optAmerican.SkipFontOverride = False
        Me.optAmerican.SkipForeColorOverride = False
        Me.optAmerican.TabIndex = 4
        Me.optAmerican.Text = "American"
        '
        'optEuropean
        '
        Me.optEuropean.BackColor = System.Drawing.SystemColors.Control
        Me.optEuropean.Checked = True
        Me.optEuropean.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optEuropean.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optEuropean.Location = New System.Drawing.Point(8, 17)
        Me.optEuropean.Name = "optEuropean"
        Me.optEuropean.Size = New System.Drawing.Size(104, 15)
        Me.optEuropean.SkipBackColorOverride = False
        Me.optEuropean.SkipFontOverride = False
        Me.optEuropean.SkipForeColorOverride = False
        Me.optEuropean.TabIndex = 3
        Me.optEuropean.TabStop = True
        Me.optEuropean.Text = "European"
        '
        'grpCalculationModel
        '
        Me.grpCalculationModel.BackColor = System.Drawing.SystemColors.Control
        Me.grpCalculationModel.Controls.Add(Me.optCox)
        Me.grpCalculationModel.Controls.Add(Me.optBlackScholes)
        Me.grpCalculationModel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpCalculationModel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpCalculationModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpCalculationModel.Location = New System.Drawing.Point(208, 29)
        Me.grpCalculationModel.Name = "grpCalculationModel"
        Me.grpCalculationModel.Size = New System.Drawing.Size(248, 40)
        Me.grpCalculationModel.SkipBackColorOverride = False
        Me.grpCalculationModel.SkipFontOverride = False
        Me.grpCalculationModel.SkipForeColorOverride = False
        Me.grpCalculationModel.TabIndex = 10
        Me.grpCalculationModel.TabStop = False
        Me.grpCalculationModel.Text = "Calculation Model"
        '
        'optCox
        '
        Me.optCox.BackColor = System.Drawing.SystemColors.Control
        Me.optCox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optCox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCox.Location = New System.Drawing.Point(109, 20)
        Me.optCox.Name = "optCox"
        Me.optCox.Size = New System.Drawing.Size(130, 15)
        Me.optCox.SkipBackColorOverride = False
        Me.optCox.SkipFontOverride = False
        Me.optCox.SkipForeColorOverride = False
        Me.optCox.TabIndex = 2
        Me.optCox.Text = "Cox-Ross-Rubinstein"
        '
        'optBlackScholes
        '
        Me.optBlackScholes.BackColor = System.Drawing.SystemColors.Control
        Me.optBlackScholes.Checked = True
        Me.optBlackScholes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optBlackScholes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBlackScholes.Location = New System.Drawing.Point(10, 19)
        Me.optBlackScholes.Name = "optBlackScholes"
        Me.optBlackScholes.Size = New System.Drawing.Size(104, 15)
        Me.optBlackScholes.SkipBackColorOverride = False
        Me.optBlackScholes.SkipFontOverride = False
        Me.optBlackScholes.SkipForeColorOverride = False
        Me.optBlackScholes.TabIndex = 1
        Me.optBlackScholes.TabStop = True
        Me.optBlackScholes.Text = "Black-Scholes"
        '
        'groupBoxGreeks
        '
        Me.groupBoxGreeks.BackColor = System.Drawing.SystemColors.Control
        Me.groupBoxGreeks.Controls.Add(Me.txtRho)
        Me.groupBoxGreeks.Controls.Add(Me.Label14)
        Me.groupBoxGreeks.Controls.Add(Me.txtDelta)
        Me.groupBoxGreeks.Controls.Add(Me.txtVega)
        Me.groupBoxGreeks.Controls.Add(Me.txtGamma)
        Me.groupBoxGreeks.Controls.Add(Me.txtTheta)
        Me.groupBoxGreeks.Controls.Add(Me.Label9)
        Me.groupBoxGreeks.Controls.Add(Me.Label10)
        Me.groupBoxGreeks.Controls.Add(Me.Label11)
        Me.groupBoxGreeks.Controls.Add(Me.Label12)
        Me.groupBoxGreeks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.groupBoxGreeks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.groupBoxGreeks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.groupBoxGreeks.Location = New System.Drawing.Point(208, 184)
        Me.groupBoxGreeks.Name = "groupBoxGreeks"
        Me.groupBoxGreeks.Size = New System.Drawing.Size(330, 96)
        Me.groupBoxGreeks.SkipBackColorOverride = False
        Me.groupBoxGreeks.SkipFontOverride = False
        Me.groupBoxGreeks.SkipForeColorOverride = False
        Me.groupBoxGreeks.TabIndex = 13
        Me.groupBoxGreeks.TabStop = False
        Me.groupBoxGreeks.Text = "Sensitivity Factors(Greeks)"
        '
        'txtRho
        '
        Me.txtRho.BackColor = System.Drawing.Color.White
        Me.txtRho.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRho.Location = New System.Drawing.Point(264, 64)
        Me.txtRho.Name = "txtRho"
        Me.txtRho.ReadOnly = True
        Me.txtRho.Size = New System.Drawing.Size(63, 20)
        Me.txtRho.TabIndex = 22
        Me.txtRho.Text = ""
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(264, 32)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(28, 16)
        Me.Label14.SkipBackColorOverride = False
        Me.Label14.SkipFontOverride = False
        Me.Label14.SkipForeColorOverride = False
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Rho:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDelta
        '
        Me.txtDelta.BackColor = System.Drawing.Color.White
        Me.txtDelta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDelta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDelta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDelta.Location = New System.Drawing.Point(8, 64)
        Me.txtDelta.Name = "txtDelta"
        Me.txtDelta.ReadOnly = True
        Me.txtDelta.Size = New System.Drawing.Size(63, 20)
        Me.txtDelta.TabIndex = 18
        Me.txtDelta.Text = ""
        '
        'txtVega
        '
        Me.txtVega.BackColor = System.Drawing.Color.White
        Me.txtVega.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVega.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtVega.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtVega.Location = New System.Drawing.Point(200, 64)
        Me.txtVega.Name = "txtVega"
        Me.txtVega.ReadOnly = True
        Me.txtVega.Size = New System.Drawing.Size(63, 20)
        Me.txtVega.TabIndex = 21
        Me.txtVega.Text = ""
        '
        'txtGamma
        '
        Me.txtGamma.BackColor = System.Drawing.Color.White
        Me.txtGamma.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGamma.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGamma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGamma.Location = New System.Drawing.Point(72, 64)
        Me.txtGamma.Name = "txtGamma"
        Me.txtGamma.ReadOnly = True
        Me.txtGamma.Size = New System.Drawing.Size(63, 20)
        Me.txtGamma.TabIndex = 19
        Me.txtGamma.Text = ""
        '
        'txtTheta
        '
        Me.txtTheta.BackColor = System.Drawing.Color.White
        Me.txtTheta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTheta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTheta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTheta.Location = New System.Drawing.Point(136, 64)
        Me.txtTheta.Name = "txtTheta"
        Me.txtTheta.ReadOnly = True
        Me.txtTheta.Size = New System.Drawing.Size(63, 20)
        Me.txtTheta.TabIndex = 20
        Me.txtTheta.Text = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 16)
        Me.Label9.SkipBackColorOverride = False
        Me.Label9.SkipFontOverride = False
        Me.Label9.SkipForeColorOverride = False
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Delta:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(72, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.SkipBackColorOverride = False
        Me.Label10.SkipFontOverride = False
        Me.Label10.SkipForeColorOverride = False
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Gamma:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(136, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(36, 16)
        Me.Label11.SkipBackColorOverride = False
        Me.Label11.SkipFontOverride = False
        Me.Label11.SkipForeColorOverride = False
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Theta:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(200, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 16)
        Me.Label12.SkipBackColorOverride = False
        Me.Label12.SkipFontOverride = False
        Me.Label12.SkipForeColorOverride = False
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "Vega:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbContractType
        '
        Me.cmbContractType.BackColor = System.Drawing.Color.White
        Me.cmbContractType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbContractType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbContractType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbContractType.Items.AddRange(New Object() {"Futures", "Call", "Put"})
        Me.cmbContractType.Location = New System.Drawing.Point(128, 84)
        Me.cmbContractType.Name = "cmbContractType"
        Me.cmbContractType.Size = New System.Drawing.Size(64, 21)
        Me.cmbContractType.TabIndex = 1
        '
        'Status
        '
        Me.Status.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status.Location = New System.Drawing.Point(0, 318)
        Me.Status.Name = "Status"
        Me.Status.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel, Me.StatusBarMessages})
        Me.Status.ShowPanels = True
        Me.Status.Size = New System.Drawing.Size(552, 17)
        Me.Status.TabIndex = 23
        Me.Status.Text = "StatusBar1"
        '
        'StatusBarPanel
        '
        Me.StatusBarPanel.Text = "Alerts:"
        Me.StatusBarPanel.Width = 50
        '
        'StatusBarMessages
        '
        Me.StatusBarMessages.Width = 550
        '
        'chkImpliedVolatality
        '
        Me.chkImpliedVolatality.Location = New System.Drawing.Point(208, 136)
        Me.chkImpliedVolatality.Name = "chkImpliedVolatality"
        Me.chkImpliedVolatality.TabIndex = 12
        Me.chkImpliedVolatality.Text = "Imply Volatality"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(24, 264)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(89, 16)
        Me.Label13.SkipBackColorOverride = False
        Me.Label13.SkipFontOverride = False
        Me.Label13.SkipForeColorOverride = False
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "Number of Steps"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.ChangeBackGroundImageAtRunTime = False
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button1.Location = New System.Drawing.Point(376, 298)
        Me.Button1.Name = "Button1"
        Me.Button1.OverrideForeColor = False
        Me.Button1.Size = New System.Drawing.Size(16, 16)
        Me.Button1.TabIndex = 28
        Me.Button1.Text = "Button1"
        Me.Button1.Visible = False
        '
        'txtDividendYield
        '
        Me.txtDividendYield.DecimalPlaces = 4
        Me.txtDividendYield.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.txtDividendYield.Location = New System.Drawing.Point(128, 216)
        Me.txtDividendYield.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtDividendYield.Name = "txtDividendYield"
        Me.txtDividendYield.Size = New System.Drawing.Size(64, 20)
        Me.txtDividendYield.TabIndex = 6
        '
        'txtVolatality
        '
        Me.txtVolatality.DecimalPlaces = 4
        Me.txtVolatality.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.txtVolatality.Location = New System.Drawing.Point(128, 240)
        Me.txtVolatality.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtVolatality.Name = "txtVolatality"
        Me.txtVolatality.Size = New System.Drawing.Size(64, 20)
        Me.txtVolatality.TabIndex = 7
        '
        'txtSteps
        '
        Me.txtSteps.Location = New System.Drawing.Point(128, 264)
        Me.txtSteps.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtSteps.Name = "txtSteps"
        Me.txtSteps.Size = New System.Drawing.Size(64, 20)
        Me.txtSteps.TabIndex = 8
        '
        'txtInterestRate
        '
        Me.txtInterestRate.DecimalPlaces = 4
        Me.txtInterestRate.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.txtInterestRate.Location = New System.Drawing.Point(128, 192)
        Me.txtInterestRate.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtInterestRate.Name = "txtInterestRate"
        Me.txtInterestRate.Size = New System.Drawing.Size(64, 20)
        Me.txtInterestRate.TabIndex = 5
        '
        'txtMaturityDays
        '
        Me.txtMaturityDays.Location = New System.Drawing.Point(128, 168)
        Me.txtMaturityDays.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtMaturityDays.Name = "txtMaturityDays"
        Me.txtMaturityDays.Size = New System.Drawing.Size(64, 20)
        Me.txtMaturityDays.TabIndex = 4
        '
        'txtUnderlyingPrice
        '
        Me.txtUnderlyingPrice.DecimalPlaces = 4
        Me.txtUnderlyingPrice.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.txtUnderlyingPrice.Location = New System.Drawing.Point(128, 120)
        Me.txtUnderlyingPrice.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtUnderlyingPrice.Name = "txtUnderlyingPrice"
        Me.txtUnderlyingPrice.Size = New System.Drawing.Size(64, 20)
        Me.txtUnderlyingPrice.TabIndex = 2
        '
        'txtStrikePrice
        '
        Me.txtStrikePrice.DecimalPlaces = 4
        Me.txtStrikePrice.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.txtStrikePrice.Location = New System.Drawing.Point(128, 144)
        Me.txtStrikePrice.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtStrikePrice.Name = "txtStrikePrice"
        Me.txtStrikePrice.Size = New System.Drawing.Size(64, 20)
        Me.txtStrikePrice.TabIndex = 3
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.Location = New System.Drawing.Point(245, 4)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(73, 19)
        Me.lblHeading.TabIndex = 29
        Me.lblHeading.Text = "Calculator"
        '
        'frmCalculator
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(552, 357)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.txtStrikePrice)
        Me.Controls.Add(Me.txtUnderlyingPrice)
        Me.Controls.Add(Me.txtMaturityDays)
        Me.Controls.Add(Me.txtInterestRate)
        Me.Controls.Add(Me.txtSteps)
        Me.Controls.Add(Me.txtVolatality)
        Me.Controls.Add(Me.txtDividendYield)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.chkImpliedVolatality)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.cmbContractType)
        Me.Controls.Add(Me.groupBoxGreeks)
        Me.Controls.Add(Me.grpCalculationModel)
        Me.Controls.Add(Me.grpOptionType)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtContractFairValue)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnCalculate)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Calculator"
        Me.Name = "frmCalculator"
        Me.ShowInTaskbar = False
        Me.Text = "Calculator"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.btnCalculate, 0)
        Me.Controls.SetChildIndex(Me.btnClear, 0)
        Me.Controls.SetChildIndex(Me.btnExit, 0)
        Me.Controls.SetChildIndex(Me.txtContractFairValue, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.Label8, 0)
        Me.Controls.SetChildIndex(Me.grpOptionType, 0)
        Me.Controls.SetChildIndex(Me.grpCalculationModel, 0)
        Me.Controls.SetChildIndex(Me.groupBoxGreeks, 0)
        Me.Controls.SetChildIndex(Me.cmbContractType, 0)
        Me.Controls.SetChildIndex(Me.Status, 0)
        Me.Controls.SetChildIndex(Me.chkImpliedVolatality, 0)
        Me.Controls.SetChildIndex(Me.Label13, 0)
        Me.Controls.SetChildIndex(Me.Button1, 0)
        Me.Controls.SetChildIndex(Me.txtDividendYield, 0)
        Me.Controls.SetChildIndex(Me.txtVolatality, 0)
        Me.Controls.SetChildIndex(Me.txtSteps, 0)
        Me.Controls.SetChildIndex(Me.txtInterestRate, 0)
        Me.Controls.SetChildIndex(Me.txtMaturityDays, 0)
        Me.Controls.SetChildIndex(Me.txtUnderlyingPrice, 0)
        Me.Controls.SetChildIndex(Me.txtStrikePrice, 0)
        Me.Controls.SetChildIndex(Me.lblHeading, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOptionType.ResumeLayout(False)
        Me.grpCalculationModel.ResumeLayout(False)
        Me.groupBoxGreeks.ResumeLayout(False)
        CType(Me.StatusBarPanel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarMessages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDividendYield, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVolatality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSteps, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInterestRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaturityDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUnderlyingPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStrikePrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
