Partial Class frmMarketByPrice
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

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

    Friend WithEvents pnlDepth1 As GUI.cmpPanel
    Friend WithEvents lblScrip1 As GUI.cmpLabel
    Friend WithEvents lvwDepth1 As System.Windows.Forms.ListView
    Friend WithEvents colBuyQty1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBuyPrice1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSellPrice1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSellQty1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblDetails1 As GUI.cmpLabel
    Friend WithEvents pnlDepth2 As GUI.cmpPanel
    Friend WithEvents lblScrip2 As GUI.cmpLabel
    Friend WithEvents lvwDepth2 As System.Windows.Forms.ListView
    Friend WithEvents colBuyQty2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBuyPrice2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSellPrice2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSellQty2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblDetails2 As GUI.cmpLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlDepth1 = New GUI.cmpPanel(Me.components)
        Me.lblScrip1 = New GUI.cmpLabel(Me.components)
        Me.lvwDepth1 = New System.Windows.Forms.ListView
        Me.colBuyQty1 = New System.Windows.Forms.ColumnHeader
        Me.colBuyPrice1 = New System.Windows.Forms.ColumnHeader
        Me.colSellPrice1 = New System.Windows.Forms.ColumnHeader
        Me.colSellQty1 = New System.Windows.Forms.ColumnHeader
        Me.lblDetails1 = New GUI.cmpLabel(Me.components)
        Me.pnlDepth2 = New GUI.cmpPanel(Me.components)
        Me.lblScrip2 = New GUI.cmpLabel(Me.components)
        Me.lvwDepth2 = New System.Windows.Forms.ListView
        Me.colBuyQty2 = New System.Windows.Forms.ColumnHeader
        Me.colBuyPrice2 = New System.Windows.Forms.ColumnHeader
        Me.colSellPrice2 = New System.Windows.Forms.ColumnHeader
        Me.colSellQty2 = New System.Windows.Forms.ColumnHeader
        Me.lblDetails2 = New GUI.cmpLabel(Me.components)
        Me.pnlDepth1.SuspendLayout()
        Me.pnlDepth2.SuspendLayout()
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlDepth1
        '
        Me.pnlDepth1.Controls.Add(Me.lvwDepth1)
        Me.pnlDepth1.Controls.Add(Me.lblDetails1)
        Me.pnlDepth1.Controls.Add(Me.lblScrip1)
        Me.pnlDepth1.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlDepth1.Location = New System.Drawing.Point(0, 0)
        Me.pnlDepth1.Name = "pnlDepth1"
        Me.pnlDepth1.Size = New System.Drawing.Size(330, 210)
        Me.pnlDepth1.TabIndex = 0
        '
        'lblScrip1
        '
        Me.lblScrip1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblScrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblScrip1.Location = New System.Drawing.Point(0, 0)
        Me.lblScrip1.Name = "lblScrip1"
        Me.lblScrip1.Size = New System.Drawing.Size(330, 20)
        Me.lblScrip1.TabIndex = 0
        Me.lblScrip1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lvwDepth1
        '
        Me.lvwDepth1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colBuyQty1, Me.colBuyPrice1, Me.colSellPrice1, Me.colSellQty1})
        Me.lvwDepth1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDepth1.FullRowSelect = True
        Me.lvwDepth1.GridLines = True
        Me.lvwDepth1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwDepth1.HideSelection = False
        Me.lvwDepth1.Location = New System.Drawing.Point(0, 20)
        Me.lvwDepth1.MultiSelect = False
        Me.lvwDepth1.Name = "lvwDepth1"
        Me.lvwDepth1.Size = New System.Drawing.Size(330, 142)
        Me.lvwDepth1.TabIndex = 1
        Me.lvwDepth1.View = System.Windows.Forms.View.Details
        '
        'colBuyQty1
        '
        Me.colBuyQty1.Text = "Qty"
        Me.colBuyQty1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colBuyQty1.Width = 75
        '
        'colBuyPrice1
        '
        Me.colBuyPrice1.Text = "Buy Price"
        Me.colBuyPrice1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colBuyPrice1.Width = 80
        '
        'colSellPrice1
        '
        Me.colSellPrice1.Text = "Sell Price"
        Me.colSellPrice1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colSellPrice1.Width = 80
        '
        'colSellQty1
        '
        Me.colSellQty1.Text = "Qty"
        Me.colSellQty1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colSellQty1.Width = 75
        '
        'lblDetails1
        '
        Me.lblDetails1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblDetails1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDetails1.Location = New System.Drawing.Point(0, 162)
        Me.lblDetails1.Name = "lblDetails1"
        Me.lblDetails1.Size = New System.Drawing.Size(330, 48)
        Me.lblDetails1.TabIndex = 2
        '
        'pnlDepth2
        '
        Me.pnlDepth2.Controls.Add(Me.lvwDepth2)
        Me.pnlDepth2.Controls.Add(Me.lblDetails2)
        Me.pnlDepth2.Controls.Add(Me.lblScrip2)
        Me.pnlDepth2.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlDepth2.Location = New System.Drawing.Point(330, 0)
        Me.pnlDepth2.Name = "pnlDepth2"
        Me.pnlDepth2.Size = New System.Drawing.Size(330, 210)
        Me.pnlDepth2.TabIndex = 1
        Me.pnlDepth2.Visible = False
        '
        'lblScrip2
        '
        Me.lblScrip2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblScrip2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblScrip2.Location = New System.Drawing.Point(0, 0)
        Me.lblScrip2.Name = "lblScrip2"
        Me.lblScrip2.Size = New System.Drawing.Size(330, 20)
        Me.lblScrip2.TabIndex = 0
        Me.lblScrip2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lvwDepth2
        '
        Me.lvwDepth2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colBuyQty2, Me.colBuyPrice2, Me.colSellPrice2, Me.colSellQty2})
        Me.lvwDepth2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDepth2.FullRowSelect = True
        Me.lvwDepth2.GridLines = True
        Me.lvwDepth2.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwDepth2.HideSelection = False
        Me.lvwDepth2.Location = New System.Drawing.Point(0, 20)
        Me.lvwDepth2.MultiSelect = False
        Me.lvwDepth2.Name = "lvwDepth2"
        Me.lvwDepth2.Size = New System.Drawing.Size(330, 142)
        Me.lvwDepth2.TabIndex = 1
        Me.lvwDepth2.View = System.Windows.Forms.View.Details
        '
        'colBuyQty2
        '
        Me.colBuyQty2.Text = "Qty"
        Me.colBuyQty2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colBuyQty2.Width = 75
        '
        'colBuyPrice2
        '
        Me.colBuyPrice2.Text = "Buy Price"
        Me.colBuyPrice2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colBuyPrice2.Width = 80
        '
        'colSellPrice2
        '
        Me.colSellPrice2.Text = "Sell Price"
        Me.colSellPrice2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colSellPrice2.Width = 80
        '
        'colSellQty2
        '
        Me.colSellQty2.Text = "Qty"
        Me.colSellQty2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colSellQty2.Width = 75
        '
        'lblDetails2
        '
        Me.lblDetails2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblDetails2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDetails2.Location = New System.Drawing.Point(0, 162)
        Me.lblDetails2.Name = "lblDetails2"
        Me.lblDetails2.Size = New System.Drawing.Size(330, 48)
        Me.lblDetails2.TabIndex = 2
        '
        'frmMarketByPrice
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(330, 210)
        Me.Controls.Add(Me.pnlDepth2)
        Me.Controls.Add(Me.pnlDepth1)
        Me.AllowWinStateSave = True
        Me.IS_MWLinked = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Market Depth"
        Me.Name = "frmMarketByPrice"
        Me.ShowInTaskbar = False
        Me.Text = "Market Depth"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlDepth1, 0)
        Me.Controls.SetChildIndex(Me.pnlDepth2, 0)
        Me.pnlDepth1.ResumeLayout(False)
        Me.pnlDepth2.ResumeLayout(False)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
