Partial Class frmCertificateForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents mTabControl As GUI.cmpTabControl
    Friend WithEvents TabPage1 As GUI.cmpTabPage
    Friend WithEvents TabPage2 As GUI.cmpTabPage
    Friend WithEvents lstDetails As System.Windows.Forms.ListView
    Friend WithEvents txtDescription As System.Windows.Forms.RichTextBox
    Friend WithEvents colField As System.Windows.Forms.ColumnHeader
    Friend WithEvents colValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents LabelIssuedTo As GUI.cmpLabel
    Friend WithEvents LabelIssuedBy As GUI.cmpLabel
    Friend WithEvents LabelValidFrom As GUI.cmpLabel
    Friend WithEvents LabelTo As GUI.cmpLabel
    Friend WithEvents lblFromDate As GUI.cmpLabel
    Friend WithEvents lblToDate As GUI.cmpLabel
    Friend WithEvents Label3 As GUI.cmpLabel
    Friend WithEvents lblIssuedTo As GUI.cmpLabel
    Friend WithEvents lblIssuedBy As GUI.cmpLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.mTabControl = New GUI.cmpTabControl(Me.components)
        Me.TabPage1 = New GUI.cmpTabPage(Me.components)
        Me.Label3 = New GUI.cmpLabel(Me.components)
        Me.lblIssuedBy = New GUI.cmpLabel(Me.components)
        Me.lblIssuedTo = New GUI.cmpLabel(Me.components)
        Me.lblToDate = New GUI.cmpLabel(Me.components)
        Me.lblFromDate = New GUI.cmpLabel(Me.components)
        Me.LabelTo = New GUI.cmpLabel(Me.components)
        Me.LabelValidFrom = New GUI.cmpLabel(Me.components)
        Me.LabelIssuedBy = New GUI.cmpLabel(Me.components)
        Me.LabelIssuedTo = New GUI.cmpLabel(Me.components)
        Me.TabPage2 = New GUI.cmpTabPage(Me.components)
        Me.txtDescription = New System.Windows.Forms.RichTextBox
        Me.lstDetails = New System.Windows.Forms.ListView
        Me.colField = New System.Windows.Forms.ColumnHeader
        Me.colValue = New System.Windows.Forms.ColumnHeader
        Me.mTabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'mTabControl
        '
        Me.mTabControl.BackColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(147, Byte), CType(222, Byte))
        Me.mTabControl.Controls.Add(Me.TabPage1)
        Me.mTabControl.Controls.Add(Me.TabPage2)
        Me.mTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mTabControl.Location = New System.Drawing.Point(0, 19)
        Me.mTabControl.Name = "mTabControl"
        Me.mTabControl.SelectedIndex = 0
        Me.mTabControl.Size = New System.Drawing.Size(394, 357)
        Me.mTabControl.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(147, Byte), CType(222, Byte))
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.lblIssuedBy)
        Me.TabPage1.Controls.Add(Me.lblIssuedTo)
        Me.TabPage1.Controls.Add(Me.lblToDate)
        Me.TabPage1.Controls.Add(Me.lblFromDate)
        Me.TabPage1.Controls.Add(Me.LabelTo)
        Me.TabPage1.Controls.Add(Me.LabelValidFrom)
        Me.TabPage1.Controls.Add(Me.LabelIssuedBy)
        Me.TabPage1.Controls.Add(Me.LabelIssuedTo)
        Me.TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabPage1.ForeColor = System.Drawing.Color.Black
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(386, 328)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(147, Byte), CType(222, Byte))
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(16, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 23)
        Me.Label3.SkipBackColorOverride = False
        Me.Label3.SkipFontOverride = False
        Me.Label3.SkipForeColorOverride = False
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Certificate Detials: "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIssuedBy
        '
        Me.lblIssuedBy.BackColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(147, Byte), CType(222, Byte))
        Me.lblIssuedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIssuedBy.ForeColor = System.Drawing.Color.Black
        Me.lblIssuedBy.Location = New System.Drawing.Point(96, 120)
        Me.lblIssuedBy.Name = "lblIssuedBy"
        Me.lblIssuedBy.Size = New System.Drawing.Size(248, 23)
        Me.lblIssuedBy.SkipBackColorOverride = False
        Me.lblIssuedBy.SkipFontOverride = False
        Me.lblIssuedBy.SkipForeColorOverride = False
        Me.lblIssuedBy.TabIndex = 8
        Me.lblIssuedBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIssuedTo
        '
        Me.lblIssuedTo.BackColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(147, Byte), CType(222, Byte))
        Me.lblIssuedTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIssuedTo.ForeColor = System.Drawing.Color.Black
        Me.lblIssuedTo.Location = New System.Drawing.Point(96, 64)
        Me.lblIssuedTo.Name = "lblIssuedTo"
        Me.lblIssuedTo.Size = New System.Drawing.Size(248, 23)
        Me.lblIssuedTo.SkipBackColorOverride = False
        Me.lblIssuedTo.SkipFontOverride = False
        Me.lblIssuedTo.SkipForeColorOverride = False
        Me.lblIssuedTo.TabIndex = 7
        Me.lblIssuedTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblToDate
        '
        Me.lblToDate.BackColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(147, Byte), CType(222, Byte))
        Me.lblToDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblToDate.ForeColor = System.Drawing.Color.Black
        Me.lblToDate.Location = New System.Drawing.Point(240, 184)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(104, 23)
        Me.lblToDate.SkipBackColorOverride = False
        Me.lblToDate.SkipFontOverride = False
        Me.lblToDate.SkipForeColorOverride = False
        Me.lblToDate.TabIndex = 6
        Me.lblToDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFromDate
        '
        Me.lblFromDate.BackColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(147, Byte), CType(222, Byte))
        Me.lblFromDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFromDate.ForeColor = System.Drawing.Color.Black
        Me.lblFromDate.Location = New System.Drawing.Point(96, 184)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(96, 23)
        Me.lblFromDate.SkipBackColorOverride = False
        Me.lblFromDate.SkipFontOverride = False
        Me.lblFromDate.SkipForeColorOverride = False
        Me.lblFromDate.TabIndex = 5
        Me.lblFromDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelTo
        '
        Me.LabelTo.BackColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(147, Byte), CType(222, Byte))
        Me.LabelTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelTo.ForeColor = System.Drawing.Color.Black
        Me.LabelTo.Location = New System.Drawing.Point(200, 184)
        Me.LabelTo.Name = "LabelTo"
        Me.LabelTo.Size = New System.Drawing.Size(32, 23)
        Me.LabelTo.SkipBackColorOverride = False
        Me.LabelTo.SkipFontOverride = False
        Me.LabelTo.SkipForeColorOverride = False
        Me.LabelTo.TabIndex = 4
        Me.LabelTo.Text = "To"
        Me.LabelTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelValidFrom
        '
        Me.LabelValidFrom.BackColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(147, Byte), CType(222, Byte))
        Me.LabelValidFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelValidFrom.ForeColor = System.Drawing.Color.Black
        Me.LabelValidFrom.Location = New System.Drawing.Point(16, 184)
        Me.LabelValidFrom.Name = "LabelValidFrom"
        Me.LabelValidFrom.Size = New System.Drawing.Size(72, 23)
        Me.LabelValidFrom.SkipBackColorOverride = False
        Me.LabelValidFrom.SkipFontOverride = False
        Me.LabelValidFrom.SkipForeColorOverride = False
        Me.LabelValidFrom.TabIndex = 3
        Me.LabelValidFrom.Text = "Valid From "
        Me.LabelValidFrom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelIssuedBy
        '
        Me.LabelIssuedBy.BackColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(147, Byte), CType(222, Byte))
        Me.LabelIssuedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelIssuedBy.ForeColor = System.Drawing.Color.Black
        Me.LabelIssuedBy.Location = New System.Drawing.Point(16, 120)
        Me.LabelIssuedBy.Name = "LabelIssuedBy"
        Me.LabelIssuedBy.Size = New System.Drawing.Size(72, 23)
        Me.LabelIssuedBy.SkipBackColorOverride = False
        Me.LabelIssuedBy.SkipFontOverride = False
        Me.LabelIssuedBy.SkipForeColorOverride = False
        Me.LabelIssuedBy.TabIndex = 2
        Me.LabelIssuedBy.Text = "Issued By:"
        Me.LabelIssuedBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelIssuedTo
        '
        Me.LabelIssuedTo.BackColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(147, Byte), CType(222, Byte))
        Me.LabelIssuedTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelIssuedTo.ForeColor = System.Drawing.Color.Black
        Me.LabelIssuedTo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelIssuedTo.Location = New System.Drawing.Point(16, 64)
        Me.LabelIssuedTo.Name = "LabelIssuedTo"
        Me.LabelIssuedTo.Size = New System.Drawing.Size(72, 23)
        Me.LabelIssuedTo.SkipBackColorOverride = False
        Me.LabelIssuedTo.SkipFontOverride = False
        Me.LabelIssuedTo.SkipForeColorOverride = False
        Me.LabelIssuedTo.TabIndex = 1
        Me.LabelIssuedTo.Text = "Issued To:"
        Me.LabelIssuedTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(147, Byte), CType(222, Byte))
        Me.TabPage2.Controls.Add(Me.txtDescription)
        Me.TabPage2.Controls.Add(Me.lstDetails)
        Me.TabPage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabPage2.ForeColor = System.Drawing.Color.Black
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(386, 328)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Details"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(8, 192)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(368, 152)
        Me.txtDescription.TabIndex = 1
        Me.txtDescription.Text = ""
        '
        'lstDetails
        '
        Me.lstDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colField, Me.colValue})
        Me.lstDetails.FullRowSelect = True
        Me.lstDetails.GridLines = True
        Me.lstDetails.Location = New System.Drawing.Point(8, 8)
        Me.lstDetails.Name = "lstDetails"
        Me.lstDetails.Size = New System.Drawing.Size(368, 176)
        Me.lstDetails.TabIndex = 0
        Me.lstDetails.View = System.Windows.Forms.View.Details
        '
        'colField
        '
        Me.colField.Text = "Field"
        Me.colField.Width = 168
        '
        'colValue
        '
        Me.colValue.Text = "Value"
        Me.colValue.Width = 187
        '
        'frmCertificateForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(394, 376)
        Me.Controls.Add(Me.mTabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "SSL Certificate Details"
        Me.Name = "frmCertificateForm"
        Me.Controls.SetChildIndex(Me.mTabControl, 0)
        Me.mTabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
