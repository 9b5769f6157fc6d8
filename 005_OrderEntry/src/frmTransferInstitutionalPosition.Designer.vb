Partial Class frmTransferInstitutionalPosition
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

    Friend WithEvents lblFromAccount As GUI.cmpLabel
    Friend WithEvents lblToAccount As GUI.cmpLabel
    Friend WithEvents ctlFromBackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents ctlToBackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnTransfer As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblFromAccount = New GUI.cmpLabel(Me.components)
        Me.lblToAccount = New GUI.cmpLabel(Me.components)
        Me.ctlFromBackOffice = New LoginBackOfficeIdControl.BackOffice
        Me.ctlToBackOffice = New LoginBackOfficeIdControl.BackOffice
        Me.btnTransfer = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 101)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(257, 21)
        '
        'lblFromAccount
        '
        Me.lblFromAccount.AutoSize = True
        Me.lblFromAccount.Location = New System.Drawing.Point(11, 24)
        Me.lblFromAccount.Name = "lblFromAccount"
        Me.lblFromAccount.Size = New System.Drawing.Size(72, 16)
        Me.lblFromAccount.TabIndex = 0
        Me.lblFromAccount.Text = "From Account"
        '
        'ctlFromBackOffice
        '
        Me.ctlFromBackOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlFromBackOffice.Location = New System.Drawing.Point(99, 21)
        Me.ctlFromBackOffice.LoginDetails = Nothing
        Me.ctlFromBackOffice.Name = "ctlFromBackOffice"
        Me.ctlFromBackOffice.ShowAccountPrefix = False
        Me.ctlFromBackOffice.Size = New System.Drawing.Size(144, 21)
        Me.ctlFromBackOffice.TabIndex = 1
        '
        'lblToAccount
        '
        Me.lblToAccount.AutoSize = True
        Me.lblToAccount.Location = New System.Drawing.Point(11, 53)
        Me.lblToAccount.Name = "lblToAccount"
        Me.lblToAccount.Size = New System.Drawing.Size(62, 16)
        Me.lblToAccount.TabIndex = 2
        Me.lblToAccount.Text = "To Account"
        '
        'ctlToBackOffice
        '
        Me.ctlToBackOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlToBackOffice.Location = New System.Drawing.Point(99, 50)
        Me.ctlToBackOffice.LoginDetails = Nothing
        Me.ctlToBackOffice.Name = "ctlToBackOffice"
        Me.ctlToBackOffice.ShowAccountPrefix = False
        Me.ctlToBackOffice.Size = New System.Drawing.Size(144, 21)
        Me.ctlToBackOffice.TabIndex = 3
        '
        'btnTransfer
        '
        Me.btnTransfer.ChangeBackGroundImageAtRunTime = False
        Me.btnTransfer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTransfer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnTransfer.Location = New System.Drawing.Point(99, 79)
        Me.btnTransfer.Name = "btnTransfer"
        Me.btnTransfer.OverrideForeColor = False
        Me.btnTransfer.Size = New System.Drawing.Size(70, 18)
        Me.btnTransfer.TabIndex = 4
        Me.btnTransfer.Text = "&Transfer"
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(173, 79)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(70, 18)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "&Close"
        '
        'frmTransferInstitutionalPosition
        '
        Me.AcceptButton = Me.btnTransfer
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(257, 122)
        Me.Controls.Add(Me.lblFromAccount)
        Me.Controls.Add(Me.ctlFromBackOffice)
        Me.Controls.Add(Me.lblToAccount)
        Me.Controls.Add(Me.ctlToBackOffice)
        Me.Controls.Add(Me.btnTransfer)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MyText = "Transfer Positions"
        Me.Name = "frmTransferInstitutionalPosition"
        Me.Text = "Transfer Positions"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
