Partial Class frmScreenFieldsSQL
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    Friend WithEvents cboScreenName As GUI.cmpCombobox
    Friend WithEvents btnGetScreenFields As GUI.cmpButton
    Friend WithEvents lvwScreenFields As System.Windows.Forms.ListView
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton

    Private components As System.ComponentModel.IContainer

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
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cboScreenName = New GUI.cmpCombobox(Me.components)
        Me.lvwScreenFields = New System.Windows.Forms.ListView()
        Me.btnGetScreenFields = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 338)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(248, 22)
        '
        'cboScreenName
        '
        Me.cboScreenName.BackColor = System.Drawing.Color.White
        Me.cboScreenName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScreenName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboScreenName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboScreenName.Location = New System.Drawing.Point(8, 24)
        Me.cboScreenName.Name = "cboScreenName"
        Me.cboScreenName.Size = New System.Drawing.Size(232, 21)
        Me.cboScreenName.TabIndex = 0
        '
        'lvwScreenFields
        '
        Me.lvwScreenFields.Location = New System.Drawing.Point(8, 88)
        Me.lvwScreenFields.Name = "lvwScreenFields"
        Me.lvwScreenFields.Size = New System.Drawing.Size(232, 232)
        Me.lvwScreenFields.TabIndex = 1
        Me.lvwScreenFields.View = System.Windows.Forms.View.Details
        '
        'btnGetScreenFields
        '
        Me.btnGetScreenFields.ChangeBackGroundImageAtRunTime = False
        Me.btnGetScreenFields.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGetScreenFields.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetScreenFields.Location = New System.Drawing.Point(8, 56)
        Me.btnGetScreenFields.Name = "btnGetScreenFields"
        Me.btnGetScreenFields.OverrideForeColor = False
        Me.btnGetScreenFields.Size = New System.Drawing.Size(232, 24)
        Me.btnGetScreenFields.TabIndex = 2
        Me.btnGetScreenFields.Text = "Get Screen Fields"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(171, 328)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(68, 20)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "&Save"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(96, 328)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(68, 20)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        '
        'frmScreenFields
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(248, 360)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnGetScreenFields)
        Me.Controls.Add(Me.lvwScreenFields)
        Me.Controls.Add(Me.cboScreenName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MyText = "Screen Fields"
        Me.Name = "frmScreenFields"
        Me.Text = "Screen Fields"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.cboScreenName, 0)
        Me.Controls.SetChildIndex(Me.lvwScreenFields, 0)
        Me.Controls.SetChildIndex(Me.btnGetScreenFields, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
