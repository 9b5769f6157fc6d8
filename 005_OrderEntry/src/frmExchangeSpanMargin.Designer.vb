Partial Class frmExchangeSpanMargin
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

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

    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents cmbMarket As GUI.cmpCombobox
    Friend WithEvents lblReport As GUI.cmpLabel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents lblExhanage As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExhanage = New GUI.cmpLabel(Me.components)
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.cmbMarket = New GUI.cmpCombobox(Me.components)
        Me.lblReport = New GUI.cmpLabel(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedList()
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 338)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(888, 22)
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearch.Controls.Add(Me.cboExchange)
        Me.pnlSearch.Controls.Add(Me.lblExhanage)
        Me.pnlSearch.Controls.Add(Me.btnRefresh)
        Me.pnlSearch.Controls.Add(Me.cmbMarket)
        Me.pnlSearch.Controls.Add(Me.lblReport)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(888, 35)
        Me.pnlSearch.SkipBackColorOverride = False
        Me.pnlSearch.TabIndex = 99
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DisplayMember = "1"
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.Items.AddRange(New Object() {"Future & Options", "Currency"})
        Me.cboExchange.Location = New System.Drawing.Point(72, 8)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(104, 21)
        Me.cboExchange.TabIndex = 5
        '
        'lblExhanage
        '
        Me.lblExhanage.AutoSize = True
        Me.lblExhanage.BackColor = System.Drawing.SystemColors.Control
        Me.lblExhanage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExhanage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExhanage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExhanage.Location = New System.Drawing.Point(16, 8)
        Me.lblExhanage.Name = "lblExhanage"
        Me.lblExhanage.Size = New System.Drawing.Size(55, 16)
        Me.lblExhanage.SkipBackColorOverride = False
        Me.lblExhanage.SkipFontOverride = False
        Me.lblExhanage.SkipForeColorOverride = False
        Me.lblExhanage.TabIndex = 4
        Me.lblExhanage.Text = "Exchange"
        Me.lblExhanage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRefresh
        '
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(704, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(68, 20)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "&Refresh"
        '
        'cmbMarket
        '
        Me.cmbMarket.BackColor = System.Drawing.Color.White
        Me.cmbMarket.DisplayMember = "1"
        Me.cmbMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMarket.Location = New System.Drawing.Point(240, 8)
        Me.cmbMarket.Name = "cmbMarket"
        Me.cmbMarket.Size = New System.Drawing.Size(104, 21)
        Me.cmbMarket.TabIndex = 2
        '
        'lblReport
        '
        Me.lblReport.AutoSize = True
        Me.lblReport.BackColor = System.Drawing.SystemColors.Control
        Me.lblReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblReport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReport.Location = New System.Drawing.Point(184, 8)
        Me.lblReport.Name = "lblReport"
        Me.lblReport.Size = New System.Drawing.Size(45, 16)
        Me.lblReport.SkipBackColorOverride = False
        Me.lblReport.SkipFontOverride = False
        Me.lblReport.SkipForeColorOverride = False
        Me.lblReport.TabIndex = 1
        Me.lblReport.Text = "Market :"
        Me.lblReport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = True
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToLDB = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 35)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = CType(Nothing, String)
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(888, 303)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 100
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'frmExchangeSpanMargin
        '
        Me.AcceptButton = Me.btnRefresh
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(888, 360)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlSearch)
        Me.MyText = "Exchange Span Margin"
        Me.Name = "frmExchangeSpanMargin"
        Me.Text = "Exchange Span Margin"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
