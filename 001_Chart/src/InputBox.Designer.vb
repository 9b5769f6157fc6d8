Option Strict On
Option Explicit On 

Partial Class InputBox
    Inherits System.Windows.Forms.Form
    Friend WithEvents listDates As System.Windows.Forms.ListBox
    Private WithEvents textBox1 As System.Windows.Forms.TextBox
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents lblDescription As System.Windows.Forms.Label

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdDownload As System.Windows.Forms.Button
    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Private components As System.ComponentModel.Container = Nothing
    Private Sub InitializeComponent()
        Me.textBox1 = New System.Windows.Forms.TextBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdDownload = New System.Windows.Forms.Button
        Me.listDates = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'textBox1
        '
        Me.textBox1.AcceptsReturn = True
        Me.textBox1.Location = New System.Drawing.Point(16, 56)
        Me.textBox1.MaxLength = 8
        Me.textBox1.Name = "textBox1"
        Me.textBox1.Size = New System.Drawing.Size(144, 20)
        Me.textBox1.TabIndex = 0
        Me.textBox1.Text = ""
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(16, 6)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(144, 34)
        Me.lblDescription.TabIndex = 1
        Me.lblDescription.Text = "###"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(104, 96)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(56, 24)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "&OK"
        '
        'cmdDownload
        '
        Me.cmdDownload.Location = New System.Drawing.Point(16, 96)
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdDownload.Size = New System.Drawing.Size(81, 24)
        Me.cmdDownload.TabIndex = 0
        Me.cmdDownload.Text = "&Download"
        Me.cmdDownload.Visible = False
        '
        'listDates
        '
        Me.listDates.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.listDates.Location = New System.Drawing.Point(16, 8)
        Me.listDates.Name = "listDates"
        Me.listDates.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.listDates.Size = New System.Drawing.Size(146, 78)
        Me.listDates.TabIndex = 2
        Me.listDates.Visible = False
        '
        'InputBox
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(170, 122)
        Me.ControlBox = False
        Me.Controls.Add(Me.listDates)
        Me.Controls.Add(Me.cmdDownload)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.textBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "InputBox"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
End Class
