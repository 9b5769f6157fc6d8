Partial Class frmChangePwd

#Region "Windows Form Designer generated code"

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

    'This call is required by the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblOldPwd = New GUI.cmpLabel(components)
        Me.lblNewPwd = New GUI.cmpLabel(components)
        Me.lblConfirmPwd = New GUI.cmpLabel(components)
        Me.txtOldPwd = New GUI.cmpTextbox(components)
        Me.txtNewPwd = New GUI.cmpTextbox(components)
        Me.btnSubmit = New GUI.cmpButton(components)
        Me.btnExit = New GUI.cmpButton(components)
        Me.txtConfirmPwd = New GUI.cmpTextbox(components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 105)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(225, 21)
        '
        'lblOldPwd
        '
        Me.lblOldPwd.AutoSize = True
        Me.lblOldPwd.BackColor = System.Drawing.SystemColors.Control
        Me.lblOldPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOldPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOldPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOldPwd.Location = New System.Drawing.Point(23, 14)
        Me.lblOldPwd.Name = "lblOldPwd"
        Me.lblOldPwd.Size = New System.Drawing.Size(75, 16)
        Me.lblOldPwd.SkipBackColorOverride = False
        Me.lblOldPwd.SkipFontOverride = False
        Me.lblOldPwd.SkipForeColorOverride = False
        Me.lblOldPwd.TabIndex = 0
        Me.lblOldPwd.Text = "&Old Password"
        '
        'lblNewPwd
        '
        Me.lblNewPwd.AutoSize = True
        Me.lblNewPwd.BackColor = System.Drawing.SystemColors.Control
        Me.lblNewPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNewPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNewPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNewPwd.Location = New System.Drawing.Point(19, 38)
        Me.lblNewPwd.Name = "lblNewPwd"
        Me.lblNewPwd.Size = New System.Drawing.Size(80, 16)
        Me.lblNewPwd.SkipBackColorOverride = False
        Me.lblNewPwd.SkipFontOverride = False
        Me.lblNewPwd.SkipForeColorOverride = False
        Me.lblNewPwd.TabIndex = 1
        Me.lblNewPwd.Text = "&New Password"
        '
        'lblConfirmPwd
        '
        Me.lblConfirmPwd.AutoSize = True
        Me.lblConfirmPwd.BackColor = System.Drawing.SystemColors.Control
        Me.lblConfirmPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblConfirmPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblConfirmPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConfirmPwd.Location = New System.Drawing.Point(6, 68)
        Me.lblConfirmPwd.Name = "lblConfirmPwd"
        Me.lblConfirmPwd.Size = New System.Drawing.Size(97, 16)
        Me.lblConfirmPwd.SkipBackColorOverride = False
        Me.lblConfirmPwd.SkipFontOverride = False
        Me.lblConfirmPwd.SkipForeColorOverride = False
        Me.lblConfirmPwd.TabIndex = 2
        Me.lblConfirmPwd.Text = "&Confirm Password"
        '
        'txtOldPwd
        '
        Me.txtOldPwd.BackColor = System.Drawing.Color.White
        Me.txtOldPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOldPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOldPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOldPwd.Location = New System.Drawing.Point(112, 9)
        Me.txtOldPwd.Name = "txtOldPwd"
        Me.txtOldPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOldPwd.Size = New System.Drawing.Size(104, 20)
        Me.txtOldPwd.TabIndex = 0
        Me.txtOldPwd.Tag = "Old Password"
        Me.txtOldPwd.Text = ""
        '
        'txtNewPwd
        '
        Me.txtNewPwd.BackColor = System.Drawing.Color.White
        Me.txtNewPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNewPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNewPwd.Location = New System.Drawing.Point(112, 37)
        Me.txtNewPwd.Name = "txtNewPwd"
        Me.txtNewPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPwd.Size = New System.Drawing.Size(104, 20)
        Me.txtNewPwd.TabIndex = 1
        Me.txtNewPwd.Tag = "New Password"
        Me.txtNewPwd.Text = ""
        '
        'btnSubmit
        '
        Me.btnSubmit.ChangeBackGroundImageAtRunTime = False
        Me.btnSubmit.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubmit.Location = New System.Drawing.Point(82, 97)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.OverrideForeColor = False
        Me.btnSubmit.Size = New System.Drawing.Size(64, 18)
        Me.btnSubmit.TabIndex = 3
        Me.btnSubmit.Text = "&Submit"
        '
        'btnExit
        '
        Me.btnExit.ChangeBackGroundImageAtRunTime = False
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExit.Location = New System.Drawing.Point(152, 97)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.OverrideForeColor = False
        Me.btnExit.Size = New System.Drawing.Size(64, 18)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "E&xit"
        '
        'txtConfirmPwd
        '
        Me.txtConfirmPwd.BackColor = System.Drawing.Color.White
        Me.txtConfirmPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConfirmPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtConfirmPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtConfirmPwd.Location = New System.Drawing.Point(112, 63)
        Me.txtConfirmPwd.Name = "txtConfirmPwd"
        Me.txtConfirmPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPwd.Size = New System.Drawing.Size(104, 20)
        Me.txtConfirmPwd.TabIndex = 2
        Me.txtConfirmPwd.Tag = "Confirm Password"
        Me.txtConfirmPwd.Text = ""
        '
        'frmChangePwd
        '
        Me.AcceptButton = Me.btnSubmit
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(225, 126)
        Me.Controls.Add(Me.txtConfirmPwd)
        Me.Controls.Add(Me.txtNewPwd)
        Me.Controls.Add(Me.txtOldPwd)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.lblConfirmPwd)
        Me.Controls.Add(Me.lblNewPwd)
        Me.Controls.Add(Me.lblOldPwd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_MWLinked = True
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Change Password"
        Me.Name = "frmChangePwd"
        Me.Text = "Change Password"
        Me.AcceptButton = Me.btnSubmit
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.lblOldPwd, 0)
        Me.Controls.SetChildIndex(Me.lblNewPwd, 0)
        Me.Controls.SetChildIndex(Me.lblConfirmPwd, 0)
        Me.Controls.SetChildIndex(Me.btnSubmit, 0)
        Me.Controls.SetChildIndex(Me.btnExit, 0)
        Me.Controls.SetChildIndex(Me.txtOldPwd, 0)
        Me.Controls.SetChildIndex(Me.txtNewPwd, 0)
        Me.Controls.SetChildIndex(Me.txtConfirmPwd, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

#Region "Control Declarations"
    Friend WithEvents txtConfirmPwd As GUI.cmpTextbox
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents btnExit As GUI.cmpButton
    Friend WithEvents lblConfirmPwd As GUI.cmpLabel
    Friend WithEvents txtOldPwd As GUI.cmpTextbox
    Friend WithEvents lblOldPwd As GUI.cmpLabel
    Friend WithEvents lblNewPwd As GUI.cmpLabel
    Friend WithEvents txtNewPwd As GUI.cmpTextbox

#End Region

End Class
