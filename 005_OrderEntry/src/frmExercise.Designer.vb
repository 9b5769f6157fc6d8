Partial Class frmExercise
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

    Friend WithEvents label1 As GUI.cmpLabel
    Friend WithEvents lblQuantity1 As GUI.cmpLabel
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents cboEXFlag As GUI.cmpCombobox
    Friend WithEvents cboEXExerciseType As GUI.cmpCombobox
    Friend WithEvents txtEXQuantity As System.Windows.Forms.TextBox
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents ctlBackofficeId As LoginBackOfficeIdControl.BackOffice
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.label1 = New GUI.cmpLabel(Me.components)
        Me.lblQuantity1 = New GUI.cmpLabel(Me.components)
        Me.txtEXQuantity = New System.Windows.Forms.TextBox()
        Me.btnSubmit = New GUI.cmpButton(Me.components)
        Me.cboEXFlag = New GUI.cmpCombobox(Me.components)
        Me.cboEXExerciseType = New GUI.cmpCombobox(Me.components)
        Me.ctlContractSelector = New ContractSelector.ContractSelector()
        Me.ctlBackofficeId = New LoginBackOfficeIdControl.BackOffice()
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 48)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(657, 22)
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.BackColor = System.Drawing.SystemColors.Control
        Me.label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label1.Location = New System.Drawing.Point(311, 47)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(71, 16)
        Me.label1.SkipBackColorOverride = False
        Me.label1.SkipFontOverride = False
        Me.label1.SkipForeColorOverride = False
        Me.label1.TabIndex = 4
        Me.label1.Text = "BackOffice Id"
        '
        'lblQuantity1
        '
        Me.lblQuantity1.AutoSize = True
        Me.lblQuantity1.BackColor = System.Drawing.SystemColors.Control
        Me.lblQuantity1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQuantity1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQuantity1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQuantity1.Location = New System.Drawing.Point(8, 47)
        Me.lblQuantity1.Name = "lblQuantity1"
        Me.lblQuantity1.Size = New System.Drawing.Size(22, 16)
        Me.lblQuantity1.SkipBackColorOverride = False
        Me.lblQuantity1.SkipFontOverride = False
        Me.lblQuantity1.SkipForeColorOverride = False
        Me.lblQuantity1.TabIndex = 0
        Me.lblQuantity1.Text = "Qty"
        '
        'txtEXQuantity
        '
        Me.txtEXQuantity.Location = New System.Drawing.Point(40, 45)
        Me.txtEXQuantity.Name = "txtEXQuantity"
        Me.txtEXQuantity.Size = New System.Drawing.Size(72, 20)
        Me.txtEXQuantity.TabIndex = 1
        Me.txtEXQuantity.Text = ""
        '
        'btnSubmit
        '
        Me.btnSubmit.ChangeBackGroundImageAtRunTime = False
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubmit.Location = New System.Drawing.Point(560, 45)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.OverrideForeColor = False
        Me.btnSubmit.Size = New System.Drawing.Size(56, 18)
        Me.btnSubmit.TabIndex = 6
        Me.btnSubmit.Text = "Submit"
        '
        'cboEXFlag
        '
        Me.cboEXFlag.BackColor = System.Drawing.Color.White
        Me.cboEXFlag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEXFlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboEXFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboEXFlag.Location = New System.Drawing.Point(128, 45)
        Me.cboEXFlag.Name = "cboEXFlag"
        Me.cboEXFlag.Size = New System.Drawing.Size(80, 21)
        Me.cboEXFlag.TabIndex = 2
        '
        'cboEXExerciseType
        '
        Me.cboEXExerciseType.BackColor = System.Drawing.Color.White
        Me.cboEXExerciseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEXExerciseType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboEXExerciseType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboEXExerciseType.Location = New System.Drawing.Point(216, 45)
        Me.cboEXExerciseType.Name = "cboEXExerciseType"
        Me.cboEXExerciseType.Size = New System.Drawing.Size(80, 21)
        Me.cboEXExerciseType.TabIndex = 3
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
        Me.ctlContractSelector.Location = New System.Drawing.Point(6, 3)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.ShowExpiryDate = True
        Me.ctlContractSelector.ShowInstrumentName = True
        Me.ctlContractSelector.ShowMultipleStrikePrice = False
        Me.ctlContractSelector.ShowOptionType = True
        Me.ctlContractSelector.ShowStrikePrice = True
        Me.ctlContractSelector.ShowSymbol = True
        Me.ctlContractSelector.Size = New System.Drawing.Size(580, 37)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 7
        '
        'ctlBackofficeId
        '
        Me.ctlBackofficeId.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackofficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackofficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackofficeId.Location = New System.Drawing.Point(385, 45)
        Me.ctlBackofficeId.LoginDetails = Nothing
        Me.ctlBackofficeId.Name = "ctlBackofficeId"
        Me.ctlBackofficeId.ShowAccountPrefix = False
        Me.ctlBackofficeId.Size = New System.Drawing.Size(88, 20)
        Me.ctlBackofficeId.SkipOverride = False
        Me.ctlBackofficeId.TabIndex = 5
        Me.ctlBackofficeId.UserId = CType(0, Long)
        '
        'frmExercise
        '
        Me.AcceptButton = Me.btnSubmit
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(657, 70)
        Me.Controls.Add(Me.ctlBackofficeId)
        Me.Controls.Add(Me.ctlContractSelector)
        Me.Controls.Add(Me.txtEXQuantity)
        Me.Controls.Add(Me.cboEXExerciseType)
        Me.Controls.Add(Me.cboEXFlag)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.lblQuantity1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Excercise"
        Me.Name = "frmExercise"
        Me.Text = "Excercise"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.lblQuantity1, 0)
        Me.Controls.SetChildIndex(Me.label1, 0)
        Me.Controls.SetChildIndex(Me.btnSubmit, 0)
        Me.Controls.SetChildIndex(Me.cboEXFlag, 0)
        Me.Controls.SetChildIndex(Me.cboEXExerciseType, 0)
        Me.Controls.SetChildIndex(Me.txtEXQuantity, 0)
        Me.Controls.SetChildIndex(Me.ctlContractSelector, 0)
        Me.Controls.SetChildIndex(Me.ctlBackofficeId, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
