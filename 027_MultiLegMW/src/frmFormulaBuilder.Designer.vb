Partial Class frmFormulaBuilder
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

    Friend WithEvents cboLegs As GUI.cmpCombobox
    Friend WithEvents cboColoumns As GUI.cmpCombobox
    Friend WithEvents txtFormula As GUI.cmpTextbox
    Friend WithEvents btnAddCol As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents cboOperator As GUI.cmpCombobox
    Friend WithEvents btnAddOperator As GUI.cmpButton
    Friend WithEvents txtFormulaName As GUI.cmpTextbox
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents lblOperator As GUI.cmpLabel
    Friend WithEvents lblVariable As GUI.cmpLabel
    Friend WithEvents lblLeg As GUI.cmpLabel
    Friend WithEvents lblName As GUI.cmpLabel
    Friend WithEvents lblBackOffice As GUI.cmpLabel
    Friend WithEvents BackOffice1 As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents lblFormulaName As GUI.cmpLabel
    Friend WithEvents btnUserSearch As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cboLegs = New GUI.cmpCombobox(Me.components)
        Me.cboColoumns = New GUI.cmpCombobox(Me.components)
        Me.txtFormula = New GUI.cmpTextbox(Me.components)
        Me.btnAddCol = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.cboOperator = New GUI.cmpCombobox(Me.components)
        Me.btnAddOperator = New GUI.cmpButton(Me.components)
        Me.txtFormulaName = New GUI.cmpTextbox(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.lblOperator = New GUI.cmpLabel(Me.components)
        Me.lblVariable = New GUI.cmpLabel(Me.components)
        Me.lblLeg = New GUI.cmpLabel(Me.components)
        Me.lblName = New GUI.cmpLabel(Me.components)
        Me.lblBackOffice = New GUI.cmpLabel(Me.components)
        Me.BackOffice1 = New LoginBackOfficeIdControl.BackOffice
        Me.lblFormulaName = New GUI.cmpLabel(Me.components)
        Me.btnUserSearch = New System.Windows.Forms.Button
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 284)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(306, 22)
        '
        'cboLegs
        '
        Me.cboLegs.BackColor = System.Drawing.Color.White
        Me.cboLegs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLegs.DropDownWidth = 141
        Me.cboLegs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboLegs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboLegs.Location = New System.Drawing.Point(48, 88)
        Me.cboLegs.Name = "cboLegs"
        Me.cboLegs.Size = New System.Drawing.Size(64, 21)
        Me.cboLegs.TabIndex = 0
        '
        'cboColoumns
        '
        Me.cboColoumns.BackColor = System.Drawing.Color.White
        Me.cboColoumns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColoumns.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboColoumns.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboColoumns.Location = New System.Drawing.Point(48, 112)
        Me.cboColoumns.Name = "cboColoumns"
        Me.cboColoumns.Size = New System.Drawing.Size(121, 21)
        Me.cboColoumns.TabIndex = 1
        '
        'txtFormula
        '
        Me.txtFormula.BackColor = System.Drawing.Color.White
        Me.txtFormula.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFormula.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtFormula.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFormula.Location = New System.Drawing.Point(8, 160)
        Me.txtFormula.Multiline = True
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(288, 112)
        Me.txtFormula.TabIndex = 2
        Me.txtFormula.Text = ""
        '
        'btnAddCol
        '
        Me.btnAddCol.ChangeBackGroundImageAtRunTime = False
        Me.btnAddCol.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddCol.Location = New System.Drawing.Point(48, 136)
        Me.btnAddCol.Name = "btnAddCol"
        Me.btnAddCol.OverrideForeColor = False
        Me.btnAddCol.Size = New System.Drawing.Size(43, 20)
        Me.btnAddCol.TabIndex = 3
        Me.btnAddCol.Text = "&ADD"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(208, 280)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(80, 19)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "&Save"
        '
        'cboOperator
        '
        Me.cboOperator.BackColor = System.Drawing.Color.White
        Me.cboOperator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOperator.DropDownWidth = 141
        Me.cboOperator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOperator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboOperator.Location = New System.Drawing.Point(192, 112)
        Me.cboOperator.Name = "cboOperator"
        Me.cboOperator.Size = New System.Drawing.Size(71, 21)
        Me.cboOperator.TabIndex = 6
        '
        'btnAddOperator
        '
        Me.btnAddOperator.ChangeBackGroundImageAtRunTime = False
        Me.btnAddOperator.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddOperator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddOperator.Location = New System.Drawing.Point(194, 136)
        Me.btnAddOperator.Name = "btnAddOperator"
        Me.btnAddOperator.OverrideForeColor = False
        Me.btnAddOperator.Size = New System.Drawing.Size(43, 20)
        Me.btnAddOperator.TabIndex = 7
        Me.btnAddOperator.Text = "Ad&d"
        '
        'txtFormulaName
        '
        Me.txtFormulaName.BackColor = System.Drawing.Color.White
        Me.txtFormulaName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFormulaName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtFormulaName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFormulaName.Location = New System.Drawing.Point(88, 48)
        Me.txtFormulaName.Name = "txtFormulaName"
        Me.txtFormulaName.Size = New System.Drawing.Size(120, 20)
        Me.txtFormulaName.TabIndex = 8
        Me.txtFormulaName.Text = ""
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(128, 280)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(80, 19)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "&Close"
        '
        'lblOperator
        '
        Me.lblOperator.AutoSize = True
        Me.lblOperator.BackColor = System.Drawing.SystemColors.Control
        Me.lblOperator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOperator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOperator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOperator.Location = New System.Drawing.Point(195, 96)
        Me.lblOperator.Name = "lblOperator"
        Me.lblOperator.Size = New System.Drawing.Size(49, 16)
        Me.lblOperator.SkipBackColorOverride = False
        Me.lblOperator.SkipFontOverride = False
        Me.lblOperator.SkipForeColorOverride = False
        Me.lblOperator.TabIndex = 10
        Me.lblOperator.Text = "Operator"
        '
        'lblVariable
        '
        Me.lblVariable.AutoSize = True
        Me.lblVariable.BackColor = System.Drawing.SystemColors.Control
        Me.lblVariable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVariable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVariable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVariable.Location = New System.Drawing.Point(48, 72)
        Me.lblVariable.Name = "lblVariable"
        Me.lblVariable.Size = New System.Drawing.Size(46, 16)
        Me.lblVariable.SkipBackColorOverride = False
        Me.lblVariable.SkipFontOverride = False
        Me.lblVariable.SkipForeColorOverride = False
        Me.lblVariable.TabIndex = 11
        Me.lblVariable.Text = "Variable"
        '
        'lblLeg
        '
        Me.lblLeg.AutoSize = True
        Me.lblLeg.BackColor = System.Drawing.SystemColors.Control
        Me.lblLeg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLeg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLeg.Location = New System.Drawing.Point(8, 88)
        Me.lblLeg.Name = "lblLeg"
        Me.lblLeg.Size = New System.Drawing.Size(23, 16)
        Me.lblLeg.SkipBackColorOverride = False
        Me.lblLeg.SkipFontOverride = False
        Me.lblLeg.SkipForeColorOverride = False
        Me.lblLeg.TabIndex = 12
        Me.lblLeg.Text = "Leg"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.BackColor = System.Drawing.SystemColors.Control
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(8, 112)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(34, 16)
        Me.lblName.SkipBackColorOverride = False
        Me.lblName.SkipFontOverride = False
        Me.lblName.SkipForeColorOverride = False
        Me.lblName.TabIndex = 13
        Me.lblName.Text = "Name"
        '
        'lblBackOffice
        '
        Me.lblBackOffice.AutoSize = True
        Me.lblBackOffice.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOffice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOffice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOffice.Location = New System.Drawing.Point(8, 24)
        Me.lblBackOffice.Name = "lblBackOffice"
        Me.lblBackOffice.Size = New System.Drawing.Size(59, 16)
        Me.lblBackOffice.SkipBackColorOverride = False
        Me.lblBackOffice.SkipFontOverride = False
        Me.lblBackOffice.SkipForeColorOverride = False
        Me.lblBackOffice.TabIndex = 14
        Me.lblBackOffice.Text = "BackOffice"
        '
        'BackOffice1
        '
        Me.BackOffice1.BackColor = System.Drawing.SystemColors.Control
        Me.BackOffice1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BackOffice1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BackOffice1.Location = New System.Drawing.Point(88, 24)
        Me.BackOffice1.LoginDetails = Nothing
        Me.BackOffice1.Name = "BackOffice1"
        Me.BackOffice1.ShowAccountPrefix = False
        Me.BackOffice1.Size = New System.Drawing.Size(120, 20)
        Me.BackOffice1.SkipOverride = False
        Me.BackOffice1.TabIndex = 15
        Me.BackOffice1.UserId = 0
        '
        'lblFormulaName
        '
        Me.lblFormulaName.AutoSize = True
        Me.lblFormulaName.BackColor = System.Drawing.SystemColors.Control
        Me.lblFormulaName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFormulaName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFormulaName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormulaName.Location = New System.Drawing.Point(8, 48)
        Me.lblFormulaName.Name = "lblFormulaName"
        Me.lblFormulaName.Size = New System.Drawing.Size(79, 16)
        Me.lblFormulaName.SkipBackColorOverride = False
        Me.lblFormulaName.SkipFontOverride = False
        Me.lblFormulaName.SkipForeColorOverride = False
        Me.lblFormulaName.TabIndex = 16
        Me.lblFormulaName.Text = "Formula Name"
        '
        'btnUserSearch
        '
        Me.btnUserSearch.Enabled = False
        Me.btnUserSearch.Location = New System.Drawing.Point(235, 26)
        Me.btnUserSearch.Name = "btnUserSearch"
        Me.btnUserSearch.Size = New System.Drawing.Size(17, 20)
        Me.btnUserSearch.TabIndex = 17
        Me.btnUserSearch.Text = "+"
        Me.btnUserSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmFormulaBuilder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(306, 306)
        Me.Controls.Add(Me.btnUserSearch)
        Me.Controls.Add(Me.lblFormulaName)
        Me.Controls.Add(Me.BackOffice1)
        Me.Controls.Add(Me.lblBackOffice)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblLeg)
        Me.Controls.Add(Me.lblVariable)
        Me.Controls.Add(Me.lblOperator)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtFormulaName)
        Me.Controls.Add(Me.btnAddOperator)
        Me.Controls.Add(Me.cboOperator)
        Me.Controls.Add(Me.txtFormula)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnAddCol)
        Me.Controls.Add(Me.cboColoumns)
        Me.Controls.Add(Me.cboLegs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_MWLinked = True
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Formula Builder"
        Me.Name = "frmFormulaBuilder"
        Me.Text = "Formula Builder"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.cboLegs, 0)
        Me.Controls.SetChildIndex(Me.cboColoumns, 0)
        Me.Controls.SetChildIndex(Me.btnAddCol, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.txtFormula, 0)
        Me.Controls.SetChildIndex(Me.cboOperator, 0)
        Me.Controls.SetChildIndex(Me.btnAddOperator, 0)
        Me.Controls.SetChildIndex(Me.txtFormulaName, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.lblOperator, 0)
        Me.Controls.SetChildIndex(Me.lblVariable, 0)
        Me.Controls.SetChildIndex(Me.lblLeg, 0)
        Me.Controls.SetChildIndex(Me.lblName, 0)
        Me.Controls.SetChildIndex(Me.lblBackOffice, 0)
        Me.Controls.SetChildIndex(Me.BackOffice1, 0)
        Me.Controls.SetChildIndex(Me.lblFormulaName, 0)
        Me.Controls.SetChildIndex(Me.btnUserSearch, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
