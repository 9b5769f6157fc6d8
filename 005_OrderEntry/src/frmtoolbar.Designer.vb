Partial Class frmtoolbar
    Inherits System.Windows.Forms.Form

    Friend WithEvents LblMove As System.Windows.Forms.Label
    Friend WithEvents btnbuy As System.Windows.Forms.Button
    Friend WithEvents btnsell As System.Windows.Forms.Button
    Friend WithEvents btnord As System.Windows.Forms.Button
    Friend WithEvents btntrade As System.Windows.Forms.Button
    Friend WithEvents btnmbp As System.Windows.Forms.Button
    Friend WithEvents btnnet As System.Windows.Forms.Button
    Friend WithEvents btnmrg As System.Windows.Forms.Button
    Friend WithEvents btnbo As System.Windows.Forms.Button
    Friend WithEvents btnpf As System.Windows.Forms.Button
    Friend WithEvents btndp As System.Windows.Forms.Button
    Friend WithEvents btndptrf As System.Windows.Forms.Button
    Friend WithEvents btnbank As System.Windows.Forms.Button
    Friend WithEvents btnhelp As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnKeysColl As System.Windows.Forms.Button

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmtoolbar))
        Me.btnbuy = New System.Windows.Forms.Button
        Me.btnsell = New System.Windows.Forms.Button
        Me.btnord = New System.Windows.Forms.Button
        Me.btntrade = New System.Windows.Forms.Button
        Me.LblMove = New System.Windows.Forms.Label
        Me.btnmbp = New System.Windows.Forms.Button
        Me.btnnet = New System.Windows.Forms.Button
        Me.btnmrg = New System.Windows.Forms.Button
        Me.btnbo = New System.Windows.Forms.Button
        Me.btnpf = New System.Windows.Forms.Button
        Me.btndp = New System.Windows.Forms.Button
        Me.btndptrf = New System.Windows.Forms.Button
        Me.btnbank = New System.Windows.Forms.Button
        Me.btnhelp = New System.Windows.Forms.Button
        Me.btnExport = New System.Windows.Forms.Button
        Me.btnKeysColl = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnbuy
        '
        Me.btnbuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnbuy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnbuy.Image = CType(resources.GetObject("btnbuy.Image"), System.Drawing.Image)
        Me.btnbuy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnbuy.Location = New System.Drawing.Point(56, 0)
        Me.btnbuy.Name = "btnbuy"
        Me.btnbuy.Size = New System.Drawing.Size(65, 20)
        Me.btnbuy.TabIndex = 1
        Me.btnbuy.Tag = "0"
        Me.btnbuy.Text = "Buy"
        Me.btnbuy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnsell
        '
        Me.btnsell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnsell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnsell.Image = CType(resources.GetObject("btnsell.Image"), System.Drawing.Image)
        Me.btnsell.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnsell.Location = New System.Drawing.Point(120, 0)
        Me.btnsell.Name = "btnsell"
        Me.btnsell.Size = New System.Drawing.Size(65, 20)
        Me.btnsell.TabIndex = 2
        Me.btnsell.Tag = "1"
        Me.btnsell.Text = "Sell"
        Me.btnsell.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnord
        '
        Me.btnord.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnord.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnord.Image = CType(resources.GetObject("btnord.Image"), System.Drawing.Image)
        Me.btnord.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnord.Location = New System.Drawing.Point(184, 0)
        Me.btnord.Name = "btnord"
        Me.btnord.Size = New System.Drawing.Size(65, 20)
        Me.btnord.TabIndex = 3
        Me.btnord.Tag = "2"
        Me.btnord.Text = "Order"
        Me.btnord.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btntrade
        '
        Me.btntrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btntrade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btntrade.Image = CType(resources.GetObject("btntrade.Image"), System.Drawing.Image)
        Me.btntrade.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btntrade.Location = New System.Drawing.Point(376, 0)
        Me.btntrade.Name = "btntrade"
        Me.btntrade.Size = New System.Drawing.Size(65, 20)
        Me.btntrade.TabIndex = 6
        Me.btntrade.Tag = "5"
        Me.btntrade.Text = "Trade"
        Me.btntrade.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblMove
        '
        Me.LblMove.BackColor = System.Drawing.SystemColors.Highlight
        Me.LblMove.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMove.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblMove.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMove.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LblMove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblMove.Location = New System.Drawing.Point(0, 0)
        Me.LblMove.Name = "LblMove"
        Me.LblMove.Size = New System.Drawing.Size(65, 20)
        Me.LblMove.TabIndex = 0
        Me.LblMove.Text = "Toolbox"
        Me.LblMove.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnmbp
        '
        Me.btnmbp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnmbp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnmbp.Image = CType(resources.GetObject("btnmbp.Image"), System.Drawing.Image)
        Me.btnmbp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnmbp.Location = New System.Drawing.Point(248, 0)
        Me.btnmbp.Name = "btnmbp"
        Me.btnmbp.Size = New System.Drawing.Size(65, 20)
        Me.btnmbp.TabIndex = 4
        Me.btnmbp.Tag = "3"
        Me.btnmbp.Text = "MBP"
        Me.btnmbp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnnet
        '
        Me.btnnet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnnet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnnet.Image = CType(resources.GetObject("btnnet.Image"), System.Drawing.Image)
        Me.btnnet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnnet.Location = New System.Drawing.Point(312, 0)
        Me.btnnet.Name = "btnnet"
        Me.btnnet.Size = New System.Drawing.Size(65, 20)
        Me.btnnet.TabIndex = 5
        Me.btnnet.Tag = "4"
        Me.btnnet.Text = "   Net Pos"
        Me.btnnet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnmrg
        '
        Me.btnmrg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnmrg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnmrg.Image = CType(resources.GetObject("btnmrg.Image"), System.Drawing.Image)
        Me.btnmrg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnmrg.Location = New System.Drawing.Point(440, 0)
        Me.btnmrg.Name = "btnmrg"
        Me.btnmrg.Size = New System.Drawing.Size(65, 20)
        Me.btnmrg.TabIndex = 7
        Me.btnmrg.Tag = "6"
        Me.btnmrg.Text = "Margin"
        Me.btnmrg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnbo
        '
        Me.btnbo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnbo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnbo.Image = CType(resources.GetObject("btnbo.Image"), System.Drawing.Image)
        Me.btnbo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnbo.Location = New System.Drawing.Point(504, 0)
        Me.btnbo.Name = "btnbo"
        Me.btnbo.Size = New System.Drawing.Size(65, 20)
        Me.btnbo.TabIndex = 8
        Me.btnbo.Tag = "7"
        Me.btnbo.Text = "BackOff"
        Me.btnbo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnpf
        '
        Me.btnpf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnpf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnpf.Image = CType(resources.GetObject("btnpf.Image"), System.Drawing.Image)
        Me.btnpf.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnpf.Location = New System.Drawing.Point(568, 0)
        Me.btnpf.Name = "btnpf"
        Me.btnpf.Size = New System.Drawing.Size(65, 20)
        Me.btnpf.TabIndex = 9
        Me.btnpf.Tag = "8"
        Me.btnpf.Text = "Portfolio"
        Me.btnpf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btndp
        '
        Me.btndp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btndp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btndp.Image = CType(resources.GetObject("btndp.Image"), System.Drawing.Image)
        Me.btndp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btndp.Location = New System.Drawing.Point(632, 0)
        Me.btndp.Name = "btndp"
        Me.btndp.Size = New System.Drawing.Size(65, 20)
        Me.btndp.TabIndex = 10
        Me.btndp.Tag = "9"
        Me.btndp.Text = "     DP"
        '
        'btndptrf
        '
        Me.btndptrf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btndptrf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btndptrf.Image = CType(resources.GetObject("btndptrf.Image"), System.Drawing.Image)
        Me.btndptrf.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btndptrf.Location = New System.Drawing.Point(696, 0)
        Me.btndptrf.Name = "btndptrf"
        Me.btndptrf.Size = New System.Drawing.Size(65, 20)
        Me.btndptrf.TabIndex = 11
        Me.btndptrf.Tag = "10"
        Me.btndptrf.Text = "Payout"
        Me.btndptrf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnbank
        '
        Me.btnbank.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnbank.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnbank.Image = CType(resources.GetObject("btnbank.Image"), System.Drawing.Image)
        Me.btnbank.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnbank.Location = New System.Drawing.Point(760, 0)
        Me.btnbank.Name = "btnbank"
        Me.btnbank.Size = New System.Drawing.Size(65, 20)
        Me.btnbank.TabIndex = 12
        Me.btnbank.Tag = "11"
        Me.btnbank.Text = "Bank"
        Me.btnbank.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnhelp
        '
        Me.btnhelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnhelp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnhelp.Image = CType(resources.GetObject("btnhelp.Image"), System.Drawing.Image)
        Me.btnhelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnhelp.Location = New System.Drawing.Point(824, 0)
        Me.btnhelp.Name = "btnhelp"
        Me.btnhelp.Size = New System.Drawing.Size(65, 19)
        Me.btnhelp.TabIndex = 13
        Me.btnhelp.Tag = "12"
        Me.btnhelp.Text = "Help"
        Me.btnhelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnExport
        '
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.Location = New System.Drawing.Point(888, 0)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(65, 19)
        Me.btnExport.TabIndex = 14
        Me.btnExport.Tag = "12"
        Me.btnExport.Text = "Export"
        Me.btnExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnKeysColl
        '
        Me.btnKeysColl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKeysColl.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKeysColl.Image = CType(resources.GetObject("btnKeysColl.Image"), System.Drawing.Image)
        Me.btnKeysColl.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnKeysColl.Location = New System.Drawing.Point(953, 0)
        Me.btnKeysColl.Name = "btnKeysColl"
        Me.btnKeysColl.Size = New System.Drawing.Size(65, 19)
        Me.btnKeysColl.TabIndex = 15
        Me.btnKeysColl.Tag = "12"
        Me.btnKeysColl.Text = "   KeyMap"
        Me.btnKeysColl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmtoolbar
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1020, 20)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnKeysColl)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnhelp)
        Me.Controls.Add(Me.btnbank)
        Me.Controls.Add(Me.btndptrf)
        Me.Controls.Add(Me.btndp)
        Me.Controls.Add(Me.btnpf)
        Me.Controls.Add(Me.btnbo)
        Me.Controls.Add(Me.btnmrg)
        Me.Controls.Add(Me.btnnet)
        Me.Controls.Add(Me.btnmbp)
        Me.Controls.Add(Me.btntrade)
        Me.Controls.Add(Me.btnord)
        Me.Controls.Add(Me.btnsell)
        Me.Controls.Add(Me.btnbuy)
        Me.Controls.Add(Me.LblMove)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmtoolbar"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmtoolbar"
        Me.ResumeLayout(False)

    End Sub

End Class
