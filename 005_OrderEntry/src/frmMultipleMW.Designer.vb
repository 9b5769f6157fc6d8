<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultipleMW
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnl1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents pnl2 As System.Windows.Forms.Panel
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents pnl1Sel1 As GUI.cmpPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlMW1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnl1sel2 As GUI.cmpPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlMW2 As System.Windows.Forms.Panel
    Friend WithEvents cmbMW1 As GUI.cmpCombobox
    Friend WithEvents cmbMW2 As GUI.cmpCombobox
    Friend WithEvents pnl2Sel1 As GUI.cmpPanel
    Friend WithEvents cmbMW3 As GUI.cmpCombobox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlMW3 As System.Windows.Forms.Panel
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents cmbMW4 As GUI.cmpCombobox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlMW4 As System.Windows.Forms.Panel
    Friend WithEvents btnMW1Close As GUI.cmpButton
    Friend WithEvents btnMW3Close As GUI.cmpButton
    Friend WithEvents btnMW2Close As GUI.cmpButton
    Friend WithEvents btnMW4Close As GUI.cmpButton
    Friend WithEvents pnl2Sel2 As GUI.cmpPanel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnl1 = New System.Windows.Forms.Panel
        Me.pnlMW2 = New System.Windows.Forms.Panel
        Me.pnl1sel2 = New GUI.cmpPanel(Me.components)
        Me.btnMW2Close = New GUI.cmpButton(Me.components)
        Me.cmbMW2 = New GUI.cmpCombobox(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.pnlMW1 = New System.Windows.Forms.Panel
        Me.pnl1Sel1 = New GUI.cmpPanel(Me.components)
        Me.btnMW1Close = New GUI.cmpButton(Me.components)
        Me.cmbMW1 = New GUI.cmpCombobox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.pnl2 = New System.Windows.Forms.Panel
        Me.pnlMW4 = New System.Windows.Forms.Panel
        Me.pnl2Sel2 = New GUI.cmpPanel(Me.components)
        Me.btnMW4Close = New GUI.cmpButton(Me.components)
        Me.cmbMW4 = New GUI.cmpCombobox(Me.components)
        Me.Label4 = New System.Windows.Forms.Label
        Me.Splitter4 = New System.Windows.Forms.Splitter
        Me.pnlMW3 = New System.Windows.Forms.Panel
        Me.pnl2Sel1 = New GUI.cmpPanel(Me.components)
        Me.btnMW3Close = New GUI.cmpButton(Me.components)
        Me.cmbMW3 = New GUI.cmpCombobox(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Splitter3 = New System.Windows.Forms.Splitter
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl1.SuspendLayout()
        Me.pnl1sel2.SuspendLayout()
        Me.pnl1Sel1.SuspendLayout()
        Me.pnl2.SuspendLayout()
        Me.pnl2Sel2.SuspendLayout()
        Me.pnl2Sel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(511, 503)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(457, 22)
        '
        'pnl1
        '
        Me.pnl1.Controls.Add(Me.pnlMW2)
        Me.pnl1.Controls.Add(Me.pnl1sel2)
        Me.pnl1.Controls.Add(Me.Splitter1)
        Me.pnl1.Controls.Add(Me.pnlMW1)
        Me.pnl1.Controls.Add(Me.pnl1Sel1)
        Me.pnl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnl1.Location = New System.Drawing.Point(0, 0)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(508, 525)
        Me.pnl1.TabIndex = 0
        '
        'pnlMW2
        '
        Me.pnlMW2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMW2.Location = New System.Drawing.Point(0, 320)
        Me.pnlMW2.Name = "pnlMW2"
        Me.pnlMW2.Size = New System.Drawing.Size(508, 205)
        Me.pnlMW2.TabIndex = 6
        '
        'pnl1sel2
        '
        Me.pnl1sel2.BackColor = System.Drawing.SystemColors.Control
        Me.pnl1sel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl1sel2.Controls.Add(Me.btnMW2Close)
        Me.pnl1sel2.Controls.Add(Me.cmbMW2)
        Me.pnl1sel2.Controls.Add(Me.Label2)
        Me.pnl1sel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl1sel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnl1sel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl1sel2.Location = New System.Drawing.Point(0, 299)
        Me.pnl1sel2.Name = "pnl1sel2"
        Me.pnl1sel2.Size = New System.Drawing.Size(508, 21)
        Me.pnl1sel2.SkipBackColorOverride = False
        Me.pnl1sel2.TabIndex = 5
        '
        'btnMW2Close
        '
        Me.btnMW2Close.ChangeBackGroundImageAtRunTime = False
        Me.btnMW2Close.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMW2Close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMW2Close.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnMW2Close.Location = New System.Drawing.Point(451, 0)
        Me.btnMW2Close.Name = "btnMW2Close"
        Me.btnMW2Close.OverrideForeColor = False
        Me.btnMW2Close.Size = New System.Drawing.Size(55, 19)
        Me.btnMW2Close.TabIndex = 4
        Me.btnMW2Close.Text = "Close"
        '
        'cmbMW2
        '
        Me.cmbMW2.BackColor = System.Drawing.Color.White
        Me.cmbMW2.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbMW2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMW2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMW2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMW2.ItemHeight = 13
        Me.cmbMW2.Location = New System.Drawing.Point(77, 0)
        Me.cmbMW2.Name = "cmbMW2"
        Me.cmbMW2.Size = New System.Drawing.Size(120, 21)
        Me.cmbMW2.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Marketwatch"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.GrayText
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 296)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(508, 3)
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'pnlMW1
        '
        Me.pnlMW1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMW1.Location = New System.Drawing.Point(0, 21)
        Me.pnlMW1.Name = "pnlMW1"
        Me.pnlMW1.Size = New System.Drawing.Size(508, 275)
        Me.pnlMW1.TabIndex = 3
        '
        'pnl1Sel1
        '
        Me.pnl1Sel1.BackColor = System.Drawing.SystemColors.Control
        Me.pnl1Sel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl1Sel1.Controls.Add(Me.btnMW1Close)
        Me.pnl1Sel1.Controls.Add(Me.cmbMW1)
        Me.pnl1Sel1.Controls.Add(Me.Label1)
        Me.pnl1Sel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl1Sel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnl1Sel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl1Sel1.Location = New System.Drawing.Point(0, 0)
        Me.pnl1Sel1.Name = "pnl1Sel1"
        Me.pnl1Sel1.Size = New System.Drawing.Size(508, 21)
        Me.pnl1Sel1.SkipBackColorOverride = False
        Me.pnl1Sel1.TabIndex = 2
        '
        'btnMW1Close
        '
        Me.btnMW1Close.ChangeBackGroundImageAtRunTime = False
        Me.btnMW1Close.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMW1Close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMW1Close.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnMW1Close.Location = New System.Drawing.Point(451, 0)
        Me.btnMW1Close.Name = "btnMW1Close"
        Me.btnMW1Close.OverrideForeColor = False
        Me.btnMW1Close.Size = New System.Drawing.Size(55, 19)
        Me.btnMW1Close.TabIndex = 3
        Me.btnMW1Close.Text = "Close"
        '
        'cmbMW1
        '
        Me.cmbMW1.BackColor = System.Drawing.Color.White
        Me.cmbMW1.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbMW1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMW1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMW1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMW1.ItemHeight = 13
        Me.cmbMW1.Location = New System.Drawing.Point(77, 0)
        Me.cmbMW1.Name = "cmbMW1"
        Me.cmbMW1.Size = New System.Drawing.Size(120, 21)
        Me.cmbMW1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = " Marketwatch"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Splitter2
        '
        Me.Splitter2.BackColor = System.Drawing.SystemColors.GrayText
        Me.Splitter2.Location = New System.Drawing.Point(508, 0)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(3, 525)
        Me.Splitter2.TabIndex = 1
        Me.Splitter2.TabStop = False
        '
        'pnl2
        '
        Me.pnl2.Controls.Add(Me.pnlMW4)
        Me.pnl2.Controls.Add(Me.pnl2Sel2)
        Me.pnl2.Controls.Add(Me.Splitter4)
        Me.pnl2.Controls.Add(Me.pnlMW3)
        Me.pnl2.Controls.Add(Me.pnl2Sel1)
        Me.pnl2.Controls.Add(Me.Splitter3)
        Me.pnl2.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl2.Location = New System.Drawing.Point(511, 0)
        Me.pnl2.Name = "pnl2"
        Me.pnl2.Size = New System.Drawing.Size(457, 525)
        Me.pnl2.TabIndex = 2
        '
        'pnlMW4
        '
        Me.pnlMW4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMW4.Location = New System.Drawing.Point(0, 321)
        Me.pnlMW4.Name = "pnlMW4"
        Me.pnlMW4.Size = New System.Drawing.Size(457, 204)
        Me.pnlMW4.TabIndex = 7
        '
        'pnl2Sel2
        '
        Me.pnl2Sel2.BackColor = System.Drawing.SystemColors.Control
        Me.pnl2Sel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl2Sel2.Controls.Add(Me.btnMW4Close)
        Me.pnl2Sel2.Controls.Add(Me.cmbMW4)
        Me.pnl2Sel2.Controls.Add(Me.Label4)
        Me.pnl2Sel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl2Sel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnl2Sel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl2Sel2.Location = New System.Drawing.Point(0, 300)
        Me.pnl2Sel2.Name = "pnl2Sel2"
        Me.pnl2Sel2.Size = New System.Drawing.Size(457, 21)
        Me.pnl2Sel2.SkipBackColorOverride = False
        Me.pnl2Sel2.TabIndex = 6
        '
        'btnMW4Close
        '
        Me.btnMW4Close.ChangeBackGroundImageAtRunTime = False
        Me.btnMW4Close.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMW4Close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMW4Close.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnMW4Close.Location = New System.Drawing.Point(400, 0)
        Me.btnMW4Close.Name = "btnMW4Close"
        Me.btnMW4Close.OverrideForeColor = False
        Me.btnMW4Close.Size = New System.Drawing.Size(55, 19)
        Me.btnMW4Close.TabIndex = 4
        Me.btnMW4Close.Text = "Close"
        '
        'cmbMW4
        '
        Me.cmbMW4.BackColor = System.Drawing.Color.White
        Me.cmbMW4.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbMW4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMW4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMW4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMW4.ItemHeight = 13
        Me.cmbMW4.Location = New System.Drawing.Point(77, 0)
        Me.cmbMW4.Name = "cmbMW4"
        Me.cmbMW4.Size = New System.Drawing.Size(120, 21)
        Me.cmbMW4.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 19)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Marketwatch"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Splitter4
        '
        Me.Splitter4.BackColor = System.Drawing.SystemColors.GrayText
        Me.Splitter4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter4.Location = New System.Drawing.Point(0, 297)
        Me.Splitter4.Name = "Splitter4"
        Me.Splitter4.Size = New System.Drawing.Size(457, 3)
        Me.Splitter4.TabIndex = 5
        Me.Splitter4.TabStop = False
        '
        'pnlMW3
        '
        Me.pnlMW3.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMW3.Location = New System.Drawing.Point(0, 24)
        Me.pnlMW3.Name = "pnlMW3"
        Me.pnlMW3.Size = New System.Drawing.Size(457, 273)
        Me.pnlMW3.TabIndex = 4
        '
        'pnl2Sel1
        '
        Me.pnl2Sel1.BackColor = System.Drawing.SystemColors.Control
        Me.pnl2Sel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl2Sel1.Controls.Add(Me.btnMW3Close)
        Me.pnl2Sel1.Controls.Add(Me.cmbMW3)
        Me.pnl2Sel1.Controls.Add(Me.Label3)
        Me.pnl2Sel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl2Sel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnl2Sel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl2Sel1.Location = New System.Drawing.Point(0, 3)
        Me.pnl2Sel1.Name = "pnl2Sel1"
        Me.pnl2Sel1.Size = New System.Drawing.Size(457, 21)
        Me.pnl2Sel1.SkipBackColorOverride = False
        Me.pnl2Sel1.TabIndex = 3
        '
        'btnMW3Close
        '
        Me.btnMW3Close.ChangeBackGroundImageAtRunTime = False
        Me.btnMW3Close.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMW3Close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMW3Close.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnMW3Close.Location = New System.Drawing.Point(400, 0)
        Me.btnMW3Close.Name = "btnMW3Close"
        Me.btnMW3Close.OverrideForeColor = False
        Me.btnMW3Close.Size = New System.Drawing.Size(55, 19)
        Me.btnMW3Close.TabIndex = 4
        Me.btnMW3Close.Text = "Close"
        '
        'cmbMW3
        '
        Me.cmbMW3.BackColor = System.Drawing.Color.White
        Me.cmbMW3.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbMW3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMW3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMW3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMW3.ItemHeight = 13
        Me.cmbMW3.Location = New System.Drawing.Point(77, 0)
        Me.cmbMW3.Name = "cmbMW3"
        Me.cmbMW3.Size = New System.Drawing.Size(120, 21)
        Me.cmbMW3.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Marketwatch"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Splitter3
        '
        Me.Splitter3.BackColor = System.Drawing.SystemColors.GrayText
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter3.Location = New System.Drawing.Point(0, 0)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(457, 3)
        Me.Splitter3.TabIndex = 1
        Me.Splitter3.TabStop = False
        '
        'frmMultipleMW
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(968, 525)
        Me.Controls.Add(Me.pnl2)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.pnl1)
        Me.Is_MultiFormOwner = True
        Me.KeyPreview = True
        Me.MyText = "Multiple Market Watches"
        Me.Name = "frmMultipleMW"
        Me.Text = "Multiple Market Watches"
        Me.Controls.SetChildIndex(Me.pnl1, 0)
        Me.Controls.SetChildIndex(Me.Splitter2, 0)
        Me.Controls.SetChildIndex(Me.pnl2, 0)
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl1.ResumeLayout(False)
        Me.pnl1sel2.ResumeLayout(False)
        Me.pnl1Sel1.ResumeLayout(False)
        Me.pnl2.ResumeLayout(False)
        Me.pnl2Sel2.ResumeLayout(False)
        Me.pnl2Sel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
