Option Strict Off
Option Explicit On

Partial Class ScriptAddControl
    Inherits GUI.cmpUserControl

    'Component overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents pnlSymbol As GUI.cmpPanel
    Friend WithEvents pnlCompanyName As GUI.cmpPanel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents pnlExchange As GUI.cmpPanel
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents txtCompanyName As GUI.AutoCompleteTextBox
    Friend WithEvents lblCompanyName As GUI.cmpLabel
    Friend WithEvents pnlSeries As GUI.cmpPanel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents pnlSecuritySearch As GUI.cmpPanel
    Friend WithEvents btnSecuritySearch As GUI.cmpButton
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents pnlContract As GUI.cmpPanel
    Friend WithEvents pnlContractSearch As GUI.cmpPanel
    Friend WithEvents btnContractSearch As GUI.cmpButton
    Friend WithEvents pnlMarket As GUI.cmpPanel

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlExchange = New GUI.cmpPanel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.pnlMarket = New GUI.cmpPanel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.pnlSymbol = New GUI.cmpPanel(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.pnlCompanyName = New GUI.cmpPanel(Me.components)
        Me.txtCompanyName = New GUI.AutoCompleteTextBox
        Me.lblCompanyName = New GUI.cmpLabel(Me.components)
        Me.pnlSeries = New GUI.cmpPanel(Me.components)
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.pnlSecuritySearch = New GUI.cmpPanel(Me.components)
        Me.btnSecuritySearch = New GUI.cmpButton(Me.components)
        Me.pnlContract = New GUI.cmpPanel(Me.components)
        Me.ctlContractSelector = New ContractSelector.ContractSelector
        Me.pnlContractSearch = New GUI.cmpPanel(Me.components)
        Me.btnContractSearch = New GUI.cmpButton(Me.components)
        Me.pnlExchange.SuspendLayout()
        Me.pnlMarket.SuspendLayout()
        Me.pnlSymbol.SuspendLayout()
        Me.pnlCompanyName.SuspendLayout()
        Me.pnlSeries.SuspendLayout()
        Me.pnlSecuritySearch.SuspendLayout()
        Me.pnlContract.SuspendLayout()
        Me.pnlContractSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlExchange
        '
        Me.pnlExchange.BackColor = System.Drawing.SystemColors.Window
        Me.pnlExchange.Controls.Add(Me.cboExchange)
        Me.pnlExchange.Controls.Add(Me.lblExchange)
        Me.pnlExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlExchange.Location = New System.Drawing.Point(0, 0)
        Me.pnlExchange.Name = "pnlExchange"
        Me.pnlExchange.Size = New System.Drawing.Size(128, 35)
        Me.pnlExchange.SkipBackColorOverride = False
        Me.pnlExchange.TabIndex = 0
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.Location = New System.Drawing.Point(60, 7)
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
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(5, 7)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 16)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Text = "Exchange"
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlMarket
        '
        Me.pnlMarket.BackColor = System.Drawing.SystemColors.Window
        Me.pnlMarket.Controls.Add(Me.cboMarket)
        Me.pnlMarket.Controls.Add(Me.lblMarket)
        Me.pnlMarket.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMarket.Location = New System.Drawing.Point(128, 0)
        Me.pnlMarket.Name = "pnlMarket"
        Me.pnlMarket.Size = New System.Drawing.Size(136, 35)
        Me.pnlMarket.SkipBackColorOverride = False
        Me.pnlMarket.TabIndex = 2
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.Location = New System.Drawing.Point(48, 7)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(80, 21)
        Me.cboMarket.TabIndex = 3
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Window
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(5, 8)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(39, 16)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 0
        Me.lblMarket.Text = "Market"
        Me.lblMarket.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSymbol
        '
        Me.pnlSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSymbol.Controls.Add(Me.txtSymbol)
        Me.pnlSymbol.Controls.Add(Me.lblSymbol)
        Me.pnlSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSymbol.Location = New System.Drawing.Point(264, 0)
        Me.pnlSymbol.Name = "pnlSymbol"
        Me.pnlSymbol.Size = New System.Drawing.Size(160, 35)
        Me.pnlSymbol.SkipBackColorOverride = False
        Me.pnlSymbol.TabIndex = 4
        Me.pnlSymbol.Visible = False
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.Location = New System.Drawing.Point(56, 8)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(96, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(8, 9)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(42, 16)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 0
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlCompanyName
        '
        Me.pnlCompanyName.BackColor = System.Drawing.SystemColors.Window
        Me.pnlCompanyName.Controls.Add(Me.txtCompanyName)
        Me.pnlCompanyName.Controls.Add(Me.lblCompanyName)
        Me.pnlCompanyName.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlCompanyName.Location = New System.Drawing.Point(424, 0)
        Me.pnlCompanyName.Name = "pnlCompanyName"
        Me.pnlCompanyName.Size = New System.Drawing.Size(160, 35)
        Me.pnlCompanyName.SkipBackColorOverride = False
        Me.pnlCompanyName.TabIndex = 3
        Me.pnlCompanyName.Visible = False
        '
        'txtCompanyName
        '
        Me.txtCompanyName.BackColor = System.Drawing.Color.White
        Me.txtCompanyName.Choices = New String(-1) {}
        Me.txtCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCompanyName.Location = New System.Drawing.Point(46, 7)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(114, 21)
        Me.txtCompanyName.TabIndex = 0
        '
        'lblCompanyName
        '
        Me.lblCompanyName.AutoSize = True
        Me.lblCompanyName.BackColor = System.Drawing.SystemColors.Window
        Me.lblCompanyName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCompanyName.Location = New System.Drawing.Point(-1, 8)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(53, 16)
        Me.lblCompanyName.SkipBackColorOverride = False
        Me.lblCompanyName.SkipFontOverride = False
        Me.lblCompanyName.SkipForeColorOverride = False
        Me.lblCompanyName.TabIndex = 0
        Me.lblCompanyName.Text = "Company"
        Me.lblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSeries
        '
        Me.pnlSeries.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSeries.Controls.Add(Me.lblSeries)
        Me.pnlSeries.Controls.Add(Me.txtSeries)
        Me.pnlSeries.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSeries.Location = New System.Drawing.Point(584, 0)
        Me.pnlSeries.Name = "pnlSeries"
        Me.pnlSeries.Size = New System.Drawing.Size(96, 35)
        Me.pnlSeries.SkipBackColorOverride = False
        Me.pnlSeries.TabIndex = 5
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Window
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeries.Location = New System.Drawing.Point(6, 10)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 16)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 0
        Me.lblSeries.Text = "Series"
        Me.lblSeries.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSeries.Location = New System.Drawing.Point(48, 9)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(40, 20)
        Me.txtSeries.TabIndex = 4
        Me.txtSeries.Text = ""
        '
        'pnlSecuritySearch
        '
        Me.pnlSecuritySearch.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSecuritySearch.Controls.Add(Me.btnSecuritySearch)
        Me.pnlSecuritySearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSecuritySearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSecuritySearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSecuritySearch.Location = New System.Drawing.Point(680, 0)
        Me.pnlSecuritySearch.Name = "pnlSecuritySearch"
        Me.pnlSecuritySearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlSecuritySearch.Size = New System.Drawing.Size(32, 35)
        Me.pnlSecuritySearch.SkipBackColorOverride = False
        Me.pnlSecuritySearch.TabIndex = 9
        Me.pnlSecuritySearch.Visible = False
        '
        'btnSecuritySearch
        '
        Me.btnSecuritySearch.BackColor = System.Drawing.SystemColors.Window
        Me.btnSecuritySearch.ChangeBackGroundImageAtRunTime = False
        Me.btnSecuritySearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSecuritySearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSecuritySearch.Location = New System.Drawing.Point(5, 6)
        Me.btnSecuritySearch.Name = "btnSecuritySearch"
        Me.btnSecuritySearch.OverrideForeColor = False
        Me.btnSecuritySearch.Size = New System.Drawing.Size(20, 23)
        Me.btnSecuritySearch.TabIndex = 1
        Me.btnSecuritySearch.Text = "+"
        '
        'pnlContract
        '
        Me.pnlContract.BackColor = System.Drawing.SystemColors.Window
        Me.pnlContract.Controls.Add(Me.ctlContractSelector)
        Me.pnlContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlContract.Location = New System.Drawing.Point(712, 0)
        Me.pnlContract.Name = "pnlContract"
        Me.pnlContract.Size = New System.Drawing.Size(648, 35)
        Me.pnlContract.SkipBackColorOverride = False
        Me.pnlContract.TabIndex = 10
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Window
        Me.ctlContractSelector.ContractSelectorResize = False
        Me.ctlContractSelector.DisplayStrikePrice = "-1"
        Me.ctlContractSelector.Dock = System.Windows.Forms.DockStyle.Left
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.ExpiryDates = Nothing
        Me.ctlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.Location = New System.Drawing.Point(0, 0)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.ShowExpiryDate = True
        Me.ctlContractSelector.ShowInstrumentName = True
        Me.ctlContractSelector.ShowMultipleStrikePrice = False
        Me.ctlContractSelector.ShowOptionType = True
        Me.ctlContractSelector.ShowStrikePrice = True
        Me.ctlContractSelector.ShowSymbol = True
        Me.ctlContractSelector.Size = New System.Drawing.Size(696, 35)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 2
        '
        'pnlContractSearch
        '
        Me.pnlContractSearch.BackColor = System.Drawing.SystemColors.Window
        Me.pnlContractSearch.Controls.Add(Me.btnContractSearch)
        Me.pnlContractSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlContractSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlContractSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlContractSearch.Location = New System.Drawing.Point(1360, 0)
        Me.pnlContractSearch.Name = "pnlContractSearch"
        Me.pnlContractSearch.Size = New System.Drawing.Size(32, 35)
        Me.pnlContractSearch.SkipBackColorOverride = False
        Me.pnlContractSearch.TabIndex = 11
        '
        'btnContractSearch
        '
        Me.btnContractSearch.BackColor = System.Drawing.SystemColors.Window
        Me.btnContractSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnContractSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnContractSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnContractSearch.Location = New System.Drawing.Point(5, 6)
        Me.btnContractSearch.Name = "btnContractSearch"
        Me.btnContractSearch.OverrideForeColor = False
        Me.btnContractSearch.Size = New System.Drawing.Size(20, 23)
        Me.btnContractSearch.TabIndex = 0
        Me.btnContractSearch.Text = "+"
        '
        'ScriptAddControl
        '
        Me.Controls.Add(Me.pnlContractSearch)
        Me.Controls.Add(Me.pnlContract)
        Me.Controls.Add(Me.pnlSecuritySearch)
        Me.Controls.Add(Me.pnlSeries)
        Me.Controls.Add(Me.pnlCompanyName)
        Me.Controls.Add(Me.pnlSymbol)
        Me.Controls.Add(Me.pnlMarket)
        Me.Controls.Add(Me.pnlExchange)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "ScriptAddControl"
        Me.Size = New System.Drawing.Size(1240, 35)
        Me.pnlExchange.ResumeLayout(False)
        Me.pnlMarket.ResumeLayout(False)
        Me.pnlSymbol.ResumeLayout(False)
        Me.pnlCompanyName.ResumeLayout(False)
        Me.pnlSeries.ResumeLayout(False)
        Me.pnlSecuritySearch.ResumeLayout(False)
        Me.pnlContract.ResumeLayout(False)
        Me.pnlContractSearch.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
