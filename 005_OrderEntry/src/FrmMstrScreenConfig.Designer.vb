Option Strict Off
Option Explicit On
Partial Class frmMstrScreenConfig
#Region "Windows Form Designer generated code "
    Inherits GUI.cmpForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents pnlFooter As GUI.cmpPanel
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents pnlMW As GUI.cmpPanel
    Friend WithEvents pnlMain As GUI.cmpPanel
    Friend WithEvents pnl5 As GUI.cmpPanel
    Friend WithEvents pnl1 As GUI.cmpPanel
    Friend WithEvents pnl2 As GUI.cmpPanel
    Friend WithEvents pnl3 As GUI.cmpPanel
    Friend WithEvents pnl4 As GUI.cmpPanel
    Friend WithEvents cmb1 As GUI.cmpCombobox
    Friend WithEvents cmb2 As GUI.cmpCombobox
    Friend WithEvents cmb3 As GUI.cmpCombobox
    Friend WithEvents cmb4 As GUI.cmpCombobox
    Friend WithEvents cmb5 As GUI.cmpCombobox
    Friend WithEvents lblMW As System.Windows.Forms.Label
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents btnDefaultConfig As GUI.cmpButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlFooter = New GUI.cmpPanel(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnDefaultConfig = New GUI.cmpButton(Me.components)
        Me.pnlMW = New GUI.cmpPanel(Me.components)
        Me.pnl4 = New GUI.cmpPanel(Me.components)
        Me.cmb4 = New GUI.cmpCombobox(Me.components)
        Me.pnl3 = New GUI.cmpPanel(Me.components)
        Me.cmb3 = New GUI.cmpCombobox(Me.components)
        Me.pnl2 = New GUI.cmpPanel(Me.components)
        Me.cmb2 = New GUI.cmpCombobox(Me.components)
        Me.pnl1 = New GUI.cmpPanel(Me.components)
        Me.cmb1 = New GUI.cmpCombobox(Me.components)
        Me.pnlMain = New GUI.cmpPanel(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.lblMW = New System.Windows.Forms.Label
        Me.pnl5 = New GUI.cmpPanel(Me.components)
        Me.cmb5 = New GUI.cmpCombobox(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFooter.SuspendLayout()
        Me.pnlMW.SuspendLayout()
        Me.pnl4.SuspendLayout()
        Me.pnl3.SuspendLayout()
        Me.pnl2.SuspendLayout()
        Me.pnl1.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnl5.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 64)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(309, 21)
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFooter.Controls.Add(Me.btnSave)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Controls.Add(Me.btnDefaultConfig)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFooter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFooter.Location = New System.Drawing.Point(0, 85)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(309, 21)
        Me.pnlFooter.SkipBackColorOverride = False
        Me.pnlFooter.TabIndex = 1
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(197, 0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(55, 19)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(252, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(55, 19)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'btnDefaultConfig
        '
        Me.btnDefaultConfig.ChangeBackGroundImageAtRunTime = False
        Me.btnDefaultConfig.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDefaultConfig.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDefaultConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDefaultConfig.Location = New System.Drawing.Point(0, 0)
        Me.btnDefaultConfig.Name = "btnDefaultConfig"
        Me.btnDefaultConfig.OverrideForeColor = False
        Me.btnDefaultConfig.Size = New System.Drawing.Size(176, 19)
        Me.btnDefaultConfig.TabIndex = 2
        Me.btnDefaultConfig.Text = "Set Default Config"
        '
        'pnlMW
        '
        Me.pnlMW.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMW.Controls.Add(Me.pnl4)
        Me.pnlMW.Controls.Add(Me.pnl3)
        Me.pnlMW.Controls.Add(Me.pnl2)
        Me.pnlMW.Controls.Add(Me.pnl1)
        Me.pnlMW.Controls.Add(Me.pnlMain)
        Me.pnlMW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMW.Location = New System.Drawing.Point(0, 0)
        Me.pnlMW.Name = "pnlMW"
        Me.pnlMW.Size = New System.Drawing.Size(309, 85)
        Me.pnlMW.SkipBackColorOverride = False
        Me.pnlMW.TabIndex = 2
        '
        'pnl4
        '
        Me.pnl4.BackColor = System.Drawing.SystemColors.Control
        Me.pnl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl4.Controls.Add(Me.cmb4)
        Me.pnl4.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnl4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl4.Location = New System.Drawing.Point(176, 64)
        Me.pnl4.Name = "pnl4"
        Me.pnl4.Size = New System.Drawing.Size(133, 21)
        Me.pnl4.SkipBackColorOverride = False
        Me.pnl4.TabIndex = 4
        '
        'cmb4
        '
        Me.cmb4.BackColor = System.Drawing.Color.White
        Me.cmb4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmb4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmb4.Items.AddRange(New Object() {"Net Position", "Trade Book", "Order Book", "User Stocks", "User Margin"})
        Me.cmb4.Location = New System.Drawing.Point(1, 0)
        Me.cmb4.Name = "cmb4"
        Me.cmb4.Size = New System.Drawing.Size(130, 21)
        Me.cmb4.TabIndex = 1
        '
        'pnl3
        '
        Me.pnl3.BackColor = System.Drawing.SystemColors.Control
        Me.pnl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl3.Controls.Add(Me.cmb3)
        Me.pnl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnl3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl3.Location = New System.Drawing.Point(176, 43)
        Me.pnl3.Name = "pnl3"
        Me.pnl3.Size = New System.Drawing.Size(133, 21)
        Me.pnl3.SkipBackColorOverride = False
        Me.pnl3.TabIndex = 3
        '
        'cmb3
        '
        Me.cmb3.BackColor = System.Drawing.Color.White
        Me.cmb3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmb3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmb3.Items.AddRange(New Object() {"Net Position", "Trade Book", "Order Book", "User Stocks", "User Margin"})
        Me.cmb3.Location = New System.Drawing.Point(1, 0)
        Me.cmb3.Name = "cmb3"
        Me.cmb3.Size = New System.Drawing.Size(130, 21)
        Me.cmb3.TabIndex = 1
        '
        'pnl2
        '
        Me.pnl2.BackColor = System.Drawing.SystemColors.Control
        Me.pnl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl2.Controls.Add(Me.cmb2)
        Me.pnl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnl2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl2.Location = New System.Drawing.Point(176, 21)
        Me.pnl2.Name = "pnl2"
        Me.pnl2.Size = New System.Drawing.Size(133, 22)
        Me.pnl2.SkipBackColorOverride = False
        Me.pnl2.TabIndex = 2
        '
        'cmb2
        '
        Me.cmb2.BackColor = System.Drawing.Color.White
        Me.cmb2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmb2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmb2.Items.AddRange(New Object() {"Net Position", "Trade Book", "Order Book", "User Stocks", "User Margin"})
        Me.cmb2.Location = New System.Drawing.Point(1, 0)
        Me.cmb2.Name = "cmb2"
        Me.cmb2.Size = New System.Drawing.Size(130, 21)
        Me.cmb2.TabIndex = 1
        '
        'pnl1
        '
        Me.pnl1.BackColor = System.Drawing.SystemColors.Control
        Me.pnl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl1.Controls.Add(Me.cmb1)
        Me.pnl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnl1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl1.Location = New System.Drawing.Point(176, 0)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(133, 21)
        Me.pnl1.SkipBackColorOverride = False
        Me.pnl1.TabIndex = 1
        '
        'cmb1
        '
        Me.cmb1.BackColor = System.Drawing.Color.White
        Me.cmb1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmb1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmb1.Items.AddRange(New Object() {"Net Position", "Trade Book", "Order Book", "User Stocks", "User Margin"})
        Me.cmb1.Location = New System.Drawing.Point(1, 0)
        Me.cmb1.Name = "cmb1"
        Me.cmb1.Size = New System.Drawing.Size(130, 21)
        Me.cmb1.TabIndex = 0
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Controls.Add(Me.Splitter1)
        Me.pnlMain.Controls.Add(Me.lblMW)
        Me.pnlMain.Controls.Add(Me.pnl5)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(176, 85)
        Me.pnlMain.SkipBackColorOverride = False
        Me.pnlMain.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.Black
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 60)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(174, 2)
        Me.Splitter1.TabIndex = 5
        Me.Splitter1.TabStop = False
        '
        'lblMW
        '
        Me.lblMW.AutoSize = True
        Me.lblMW.BackColor = System.Drawing.Color.Transparent
        Me.lblMW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMW.Location = New System.Drawing.Point(32, 34)
        Me.lblMW.Name = "lblMW"
        Me.lblMW.Size = New System.Drawing.Size(99, 16)
        Me.lblMW.TabIndex = 4
        Me.lblMW.Text = "MARKET WATCH"
        Me.lblMW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnl5
        '
        Me.pnl5.BackColor = System.Drawing.SystemColors.Control
        Me.pnl5.Controls.Add(Me.cmb5)
        Me.pnl5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnl5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl5.Location = New System.Drawing.Point(0, 62)
        Me.pnl5.Name = "pnl5"
        Me.pnl5.Size = New System.Drawing.Size(174, 21)
        Me.pnl5.SkipBackColorOverride = False
        Me.pnl5.TabIndex = 0
        '
        'cmb5
        '
        Me.cmb5.BackColor = System.Drawing.Color.White
        Me.cmb5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmb5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmb5.Items.AddRange(New Object() {"Net Position", "Trade Book", "Order Book", "User Stocks", "User Margin"})
        Me.cmb5.Location = New System.Drawing.Point(1, 1)
        Me.cmb5.Name = "cmb5"
        Me.cmb5.Size = New System.Drawing.Size(173, 21)
        Me.cmb5.TabIndex = 1
        '
        'frmMstrScreenConfig
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(309, 106)
        Me.Controls.Add(Me.pnlMW)
        Me.Controls.Add(Me.pnlFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Configure HomePage"
        Me.Name = "frmMstrScreenConfig"
        Me.Text = "Configure HomePage"
        Me.Controls.SetChildIndex(Me.pnlFooter, 0)
        Me.Controls.SetChildIndex(Me.pnlMW, 0)
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlMW.ResumeLayout(False)
        Me.pnl4.ResumeLayout(False)
        Me.pnl3.ResumeLayout(False)
        Me.pnl2.ResumeLayout(False)
        Me.pnl1.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnl5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
