Partial Class frmListMarketByMovement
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
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents pnlSymbolSeries As GUI.cmpPanel
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents btnFindContract As GUI.cmpButton
    Friend WithEvents btnFindSecurity As GUI.cmpButton
    Friend WithEvents btnClearContract As GUI.cmpButton
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents cboSegment As GUI.cmpCombobox
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents lblToken As GUI.cmpLabel
    Friend WithEvents txtSymbol As GUI.cmpTextbox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents btnGo As GUI.cmpButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ctlInheritedList = New InheritedList.InheritedList
        Me.ctlContractSelector = New ContractSelector.ContractSelector
        Me.pnlSymbolSeries = New GUI.cmpPanel(components)
        Me.txtSeries = New GUI.cmpTextbox(components)
        Me.lblSeries = New GUI.cmpLabel(components)
        Me.btnFindSecurity = New GUI.cmpButton(components)
        Me.btnFindContract = New GUI.cmpButton(components)
        Me.btnClearContract = New GUI.cmpButton(components)
        Me.pnlSearch = New GUI.cmpPanel(components)
        Me.cboExchange = New GUI.cmpCombobox(components)
        Me.btnGo = New GUI.cmpButton(components)
        Me.lblSymbol = New GUI.cmpLabel(components)
        Me.txtSymbol = New GUI.cmpTextbox(components)
        Me.lblToken = New GUI.cmpLabel(components)
        Me.txtToken = New GUI.cmpTextbox(components)
        Me.lblSegment = New GUI.cmpLabel(components)
        Me.lblMarket = New GUI.cmpLabel(components)
        Me.cboMarket = New GUI.cmpCombobox(components)
        Me.cboSegment = New GUI.cmpCombobox(components)
        Me.lblExchange = New GUI.cmpLabel(components)
        Me.btnClose = New GUI.cmpButton(components)
        Me.btnFind = New GUI.cmpButton(components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSymbolSeries.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 319)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(784, 22)
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(247, Byte), CType(247, Byte), CType(247, Byte))
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToLDB = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 60)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(784, 259)
        Me.ctlInheritedList.TabIndex = 0
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Control
        Me.ctlContractSelector.ContractSelectorResize = False
        Me.ctlContractSelector.DisplayStrikePrice = "-1"
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.ExpiryDates = Nothing
        Me.ctlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.Location = New System.Drawing.Point(168, 61)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.OptionType = ""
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
        Me.ctlContractSelector.TabIndex = 7
        Me.ctlContractSelector.Visible = False
        '
        'pnlSymbolSeries
        '
        Me.pnlSymbolSeries.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSymbolSeries.Controls.Add(Me.txtSeries)
        Me.pnlSymbolSeries.Controls.Add(Me.lblSeries)
        Me.pnlSymbolSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbolSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSymbolSeries.Location = New System.Drawing.Point(168, 93)
        Me.pnlSymbolSeries.Name = "pnlSymbolSeries"
        Me.pnlSymbolSeries.Size = New System.Drawing.Size(248, 32)
        Me.pnlSymbolSeries.SkipBackColorOverride = False
        Me.pnlSymbolSeries.TabIndex = 8
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSeries.Location = New System.Drawing.Point(200, 8)
        Me.txtSeries.MaxLength = 2
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(40, 20)
        Me.txtSeries.TabIndex = 3
        Me.txtSeries.Text = ""
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeries.Location = New System.Drawing.Point(160, 8)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 16)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 1
        Me.lblSeries.Text = "Series"
        '
        'btnFindSecurity
        '
        Me.btnFindSecurity.ChangeBackGroundImageAtRunTime = False
        Me.btnFindSecurity.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindSecurity.Location = New System.Drawing.Point(424, 101)
        Me.btnFindSecurity.Name = "btnFindSecurity"
        Me.btnFindSecurity.OverrideForeColor = False
        Me.btnFindSecurity.Size = New System.Drawing.Size(96, 23)
        Me.btnFindSecurity.TabIndex = 9
        Me.btnFindSecurity.Text = "&Security Search"
        Me.btnFindSecurity.Visible = False
        '
        'btnFindContract
        '
        Me.btnFindContract.ChangeBackGroundImageAtRunTime = False
        Me.btnFindContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindContract.Location = New System.Drawing.Point(528, 101)
        Me.btnFindContract.Name = "btnFindContract"
        Me.btnFindContract.OverrideForeColor = False
        Me.btnFindContract.Size = New System.Drawing.Size(96, 23)
        Me.btnFindContract.TabIndex = 10
        Me.btnFindContract.Text = "&Contract Search"
        Me.btnFindContract.Visible = False
        '
        'btnClearContract
        '
        Me.btnClearContract.ChangeBackGroundImageAtRunTime = False
        Me.btnClearContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearContract.Location = New System.Drawing.Point(632, 101)
        Me.btnClearContract.Name = "btnClearContract"
        Me.btnClearContract.OverrideForeColor = False
        Me.btnClearContract.Size = New System.Drawing.Size(88, 24)
        Me.btnClearContract.TabIndex = 11
        Me.btnClearContract.Text = "Clear Contract"
        Me.btnClearContract.Visible = False
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearch.Controls.Add(Me.cboExchange)
        Me.pnlSearch.Controls.Add(Me.btnGo)
        Me.pnlSearch.Controls.Add(Me.lblSymbol)
        Me.pnlSearch.Controls.Add(Me.txtSymbol)
        Me.pnlSearch.Controls.Add(Me.lblToken)
        Me.pnlSearch.Controls.Add(Me.txtToken)
        Me.pnlSearch.Controls.Add(Me.lblSegment)
        Me.pnlSearch.Controls.Add(Me.lblMarket)
        Me.pnlSearch.Controls.Add(Me.cboMarket)
        Me.pnlSearch.Controls.Add(Me.cboSegment)
        Me.pnlSearch.Controls.Add(Me.lblExchange)
        Me.pnlSearch.Controls.Add(Me.btnClose)
        Me.pnlSearch.Controls.Add(Me.btnFind)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(784, 60)
        Me.pnlSearch.SkipBackColorOverride = False
        Me.pnlSearch.TabIndex = 12
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.Location = New System.Drawing.Point(64, 7)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(125, 21)
        Me.cboExchange.TabIndex = 1
        '
        'btnGo
        '
        Me.btnGo.ChangeBackGroundImageAtRunTime = False
        Me.btnGo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGo.Location = New System.Drawing.Point(560, 7)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.OverrideForeColor = False
        Me.btnGo.Size = New System.Drawing.Size(18, 19)
        Me.btnGo.TabIndex = 4
        Me.btnGo.Text = "+"
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(8, 37)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(51, 16)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 23
        Me.lblSymbol.Text = "   Symbol"
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSymbol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSymbol.Enabled = False
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.Location = New System.Drawing.Point(64, 38)
        Me.txtSymbol.MaxLength = 10
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(125, 20)
        Me.txtSymbol.TabIndex = 7
        Me.txtSymbol.Text = ""
        '
        'lblToken
        '
        Me.lblToken.AutoSize = True
        Me.lblToken.BackColor = System.Drawing.SystemColors.Control
        Me.lblToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblToken.Location = New System.Drawing.Point(200, 37)
        Me.lblToken.Name = "lblToken"
        Me.lblToken.Size = New System.Drawing.Size(39, 16)
        Me.lblToken.SkipBackColorOverride = False
        Me.lblToken.SkipFontOverride = False
        Me.lblToken.SkipForeColorOverride = False
        Me.lblToken.TabIndex = 20
        Me.lblToken.Text = " Token"
        Me.lblToken.Visible = False
        '
        'txtToken
        '
        Me.txtToken.BackColor = System.Drawing.Color.White
        Me.txtToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtToken.Location = New System.Drawing.Point(240, 37)
        Me.txtToken.Name = "txtToken"
        Me.txtToken.Size = New System.Drawing.Size(125, 20)
        Me.txtToken.TabIndex = 8
        Me.txtToken.Text = ""
        Me.txtToken.Visible = False
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Control
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.Location = New System.Drawing.Point(368, 7)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(50, 16)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 18
        Me.lblSegment.Text = "Segment"
        Me.lblSegment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(200, 7)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(39, 16)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 17
        Me.lblMarket.Text = "Market"
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.Location = New System.Drawing.Point(240, 7)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(121, 21)
        Me.cboMarket.TabIndex = 2
        '
        'cboSegment
        '
        Me.cboSegment.BackColor = System.Drawing.Color.White
        Me.cboSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSegment.Location = New System.Drawing.Point(424, 7)
        Me.cboSegment.Name = "cboSegment"
        Me.cboSegment.Size = New System.Drawing.Size(121, 21)
        Me.cboSegment.TabIndex = 3
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(8, 7)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 16)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 8
        Me.lblExchange.Text = "Exchange"
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(672, 7)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(68, 19)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "&Close"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(592, 7)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(68, 19)
        Me.btnFind.TabIndex = 5
        Me.btnFind.Text = "&Refresh"
        '
        'frmListMarketByMovement
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(784, 341)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.btnClearContract)
        Me.Controls.Add(Me.btnFindContract)
        Me.Controls.Add(Me.btnFindSecurity)
        Me.Controls.Add(Me.pnlSymbolSeries)
        Me.Controls.Add(Me.ctlContractSelector)
        Me.IS_MWLinked = True
        Me.MyText = "Market By Movement"
        Me.Name = "frmListMarketByMovement"
        Me.Text = "Market By Movement"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.ctlContractSelector, 0)
        Me.Controls.SetChildIndex(Me.pnlSymbolSeries, 0)
        Me.Controls.SetChildIndex(Me.btnFindSecurity, 0)
        Me.Controls.SetChildIndex(Me.btnFindContract, 0)
        Me.Controls.SetChildIndex(Me.btnClearContract, 0)
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSymbolSeries.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
