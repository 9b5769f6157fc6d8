Imports GUI
Partial Public Class ScriptSearch
#Region "Control Declarations"
    Friend WithEvents pnlExchange As cmpPanel
    Friend WithEvents lblExch As System.Windows.Forms.Label
    Friend WithEvents cboExchange As cmpCombobox
    Friend WithEvents pnlMkt As cmpPanel
    Friend WithEvents lblMkt As System.Windows.Forms.Label
    Friend WithEvents cboMarket As cmpCombobox
    Friend WithEvents pnlSymbol As cmpPanel
    Friend WithEvents lblSymbol As System.Windows.Forms.Label
    Friend WithEvents txtSymbol As AutoCompleteTextBox
    Friend WithEvents pnlSeries As cmpPanel
    Friend WithEvents lblSeries As System.Windows.Forms.Label
    Friend WithEvents txtSeries As cmpTextbox
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents pnlGo As cmpPanel
    Friend WithEvents btnGo As System.Windows.Forms.Button
#End Region
#Region " Windows Form Designer generated code "
    'UserControl overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlExchange = New cmpPanel(components)
        Me.cboExchange = New cmpCombobox(components)
        Me.lblExch = New System.Windows.Forms.Label
        Me.pnlMkt = New cmpPanel(components)
        Me.cboMarket = New cmpCombobox(components)
        Me.lblMkt = New System.Windows.Forms.Label
        Me.pnlSymbol = New cmpPanel(components)
        Me.txtSymbol = New AutoCompleteTextBox
        Me.lblSymbol = New System.Windows.Forms.Label
        Me.pnlSeries = New cmpPanel(components)
        Me.txtSeries = New cmpTextbox(components)
        Me.lblSeries = New System.Windows.Forms.Label
        Try
            Me.ctlContractSelector = New ContractSelector.ContractSelector
        Catch ex As System.Exception
            Throw

        End Try
        Me.pnlGo = New cmpPanel(components)
        Me.btnGo = New System.Windows.Forms.Button
        Me.pnlExchange.SuspendLayout()
        Me.pnlMkt.SuspendLayout()
        Me.pnlSymbol.SuspendLayout()
        Me.pnlSeries.SuspendLayout()
        Me.pnlGo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlExchange
        '
        Me.pnlExchange.BackColor = System.Drawing.SystemColors.Window
        Me.pnlExchange.Controls.Add(Me.cboExchange)
        Me.pnlExchange.Controls.Add(Me.lblExch)
        Me.pnlExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlExchange.Location = New System.Drawing.Point(0, 0)
        Me.pnlExchange.Name = "pnlExchange"
        Me.pnlExchange.Size = New System.Drawing.Size(96, 32)
        Me.pnlExchange.SkipBackColorOverride = False
        Me.pnlExchange.TabIndex = 0
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.Location = New System.Drawing.Point(32, 6)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(63, 21)
        Me.cboExchange.TabIndex = 3
        '
        'lblExch
        '
        Me.lblExch.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblExch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExch.Location = New System.Drawing.Point(0, 0)
        Me.lblExch.Name = "lblExch"
        Me.lblExch.Size = New System.Drawing.Size(32, 32)
        Me.lblExch.TabIndex = 0
        Me.lblExch.Text = "Exch"
        Me.lblExch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlMkt
        '
        Me.pnlMkt.BackColor = System.Drawing.SystemColors.Window
        Me.pnlMkt.Controls.Add(Me.cboMarket)
        Me.pnlMkt.Controls.Add(Me.lblMkt)
        Me.pnlMkt.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMkt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMkt.Location = New System.Drawing.Point(96, 0)
        Me.pnlMkt.Name = "pnlMkt"
        Me.pnlMkt.Size = New System.Drawing.Size(105, 32)
        Me.pnlMkt.SkipBackColorOverride = False
        Me.pnlMkt.TabIndex = 1
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.Location = New System.Drawing.Point(24, 6)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(80, 21)
        Me.cboMarket.TabIndex = 4
        '
        'lblMkt
        '
        Me.lblMkt.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblMkt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMkt.Location = New System.Drawing.Point(0, 0)
        Me.lblMkt.Name = "lblMkt"
        Me.lblMkt.Size = New System.Drawing.Size(24, 32)
        Me.lblMkt.TabIndex = 0
        Me.lblMkt.Text = "Mkt"
        Me.lblMkt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSymbol
        '
        Me.pnlSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSymbol.Controls.Add(Me.txtSymbol)
        Me.pnlSymbol.Controls.Add(Me.lblSymbol)
        Me.pnlSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSymbol.Location = New System.Drawing.Point(201, 0)
        Me.pnlSymbol.Name = "pnlSymbol"
        Me.pnlSymbol.Size = New System.Drawing.Size(145, 32)
        Me.pnlSymbol.SkipBackColorOverride = False
        Me.pnlSymbol.TabIndex = 2
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.Location = New System.Drawing.Point(47, 6)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(96, 21)
        Me.txtSymbol.TabIndex = 1
        '
        'lblSymbol
        '
        Me.lblSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSymbol.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSymbol.Location = New System.Drawing.Point(0, 0)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(44, 32)
        Me.lblSymbol.TabIndex = 0
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSeries
        '
        Me.pnlSeries.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSeries.Controls.Add(Me.txtSeries)
        Me.pnlSeries.Controls.Add(Me.lblSeries)
        Me.pnlSeries.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSeries.Location = New System.Drawing.Point(346, 0)
        Me.pnlSeries.Name = "pnlSeries"
        Me.pnlSeries.Size = New System.Drawing.Size(70, 32)
        Me.pnlSeries.SkipBackColorOverride = False
        Me.pnlSeries.TabIndex = 3
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSeries.Location = New System.Drawing.Point(40, 6)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(28, 20)
        Me.txtSeries.TabIndex = 5
        Me.txtSeries.Text = ""
        '
        'lblSeries
        '
        Me.lblSeries.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSeries.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeries.Location = New System.Drawing.Point(0, 0)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(34, 32)
        Me.lblSeries.TabIndex = 0
        Me.lblSeries.Text = "Series"
        Me.lblSeries.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.ctlContractSelector.Location = New System.Drawing.Point(416, 0)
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
        Me.ctlContractSelector.TabIndex = 4
        '
        'pnlGo
        '
        Me.pnlGo.Controls.Add(Me.btnGo)
        Me.pnlGo.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlGo.Location = New System.Drawing.Point(1112, 0)
        Me.pnlGo.Name = "pnlGo"
        Me.pnlGo.Size = New System.Drawing.Size(47, 32)
        Me.pnlGo.TabIndex = 5
        '
        'btnGo
        '
        Me.btnGo.Location = New System.Drawing.Point(0, 6)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(34, 20)
        Me.btnGo.TabIndex = 6
        Me.btnGo.Text = "Go"
        '
        'ScriptSearch
        '
        Me.Controls.Add(Me.pnlGo)
        Me.Controls.Add(Me.ctlContractSelector)
        Me.Controls.Add(Me.pnlSeries)
        Me.Controls.Add(Me.pnlSymbol)
        Me.Controls.Add(Me.pnlMkt)
        Me.Controls.Add(Me.pnlExchange)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "ScriptSearch"
        Me.Size = New System.Drawing.Size(1088, 32)
        Me.pnlExchange.ResumeLayout(False)
        Me.pnlMkt.ResumeLayout(False)
        Me.pnlSymbol.ResumeLayout(False)
        Me.pnlSeries.ResumeLayout(False)
        Me.pnlGo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
