Partial Class BackOffice
    Inherits GUI.cmpUserControl

#Region "Windows Controls"
    Friend WithEvents txtBackOfficeId As GUI.cmpTextbox
    Friend WithEvents cboBackOfficeId As GUI.SmartCombo
    Friend WithEvents pnlTextBox As GUI.cmpPanel
#End Region

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.cboBackOfficeId = New GUI.SmartCombo
        Me.pnlTextBox = New GUI.cmpPanel(Me.components)
        Me.pnlTextBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtBackOfficeId
        '
        Me.txtBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBackOfficeId.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBackOfficeId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBackOfficeId.Location = New System.Drawing.Point(38, 0)
        Me.txtBackOfficeId.MaxLength = 30
        Me.txtBackOfficeId.Name = "txtBackOfficeId"
        Me.txtBackOfficeId.Size = New System.Drawing.Size(58, 20)
        Me.txtBackOfficeId.TabIndex = 3
        Me.txtBackOfficeId.Text = ""
        '
        'cboBackOfficeId
        '
        Me.cboBackOfficeId.BackColor = System.Drawing.Color.White
        Me.cboBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBackOfficeId.Location = New System.Drawing.Point(0, 0)
        Me.cboBackOfficeId.MySubUserBackOfficeIdValue = ""
        Me.cboBackOfficeId.MySubUserLoginIdValue = ""
        Me.cboBackOfficeId.Name = "cboBackOfficeId"
        Me.cboBackOfficeId.Size = New System.Drawing.Size(96, 21)
        Me.cboBackOfficeId.TabIndex = 1
        '
        'pnlTextBox
        '
        Me.pnlTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.pnlTextBox.Controls.Add(Me.txtBackOfficeId)
        Me.pnlTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTextBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTextBox.Location = New System.Drawing.Point(0, 0)
        Me.pnlTextBox.Name = "pnlTextBox"
        Me.pnlTextBox.Size = New System.Drawing.Size(96, 21)
        Me.pnlTextBox.SkipBackColorOverride = False
        Me.pnlTextBox.TabIndex = 2
        '
        'BackOffice
        '
        Me.Controls.Add(Me.pnlTextBox)
        Me.Controls.Add(Me.cboBackOfficeId)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "BackOffice"
        Me.Size = New System.Drawing.Size(96, 21)
        Me.pnlTextBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
