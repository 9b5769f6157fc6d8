Partial Class frmRequestResponseLog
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
    Friend WithEvents optTimeBased As GUI.cmpRadioButton
    Friend WithEvents grbRequestResponse As GUI.cmpGroupBox
    Friend WithEvents grbServletTime As GUI.cmpGroupBox
    Friend WithEvents cboServlet As System.Windows.Forms.ComboBox
    Friend WithEvents lblServletName As GUI.cmpLabel
    Friend WithEvents grbTimeBased As GUI.cmpGroupBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents optServletRequset As GUI.cmpRadioButton
    Friend WithEvents rtfRequest As System.Windows.Forms.RichTextBox
    Friend WithEvents rtfResponse As System.Windows.Forms.RichTextBox
    Friend WithEvents lbxServlet As System.Windows.Forms.ListBox
    Friend WithEvents lbxTimeBased As System.Windows.Forms.ListBox
    Friend WithEvents lblRequestTime As GUI.cmpLabel
    Friend WithEvents btnFetch As GUI.cmpButton
    Friend WithEvents btnWriteToFile As GUI.cmpButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.optTimeBased = New GUI.cmpRadioButton(Me.components)
        Me.optServletRequset = New GUI.cmpRadioButton(Me.components)
        Me.grbRequestResponse = New GUI.cmpGroupBox(Me.components)
        Me.rtfResponse = New System.Windows.Forms.RichTextBox()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.rtfRequest = New System.Windows.Forms.RichTextBox()
        Me.grbServletTime = New GUI.cmpGroupBox(Me.components)
        Me.lblRequestTime = New GUI.cmpLabel(Me.components)
        Me.lbxServlet = New System.Windows.Forms.ListBox()
        Me.cboServlet = New System.Windows.Forms.ComboBox()
        Me.lblServletName = New GUI.cmpLabel(Me.components)
        Me.grbTimeBased = New GUI.cmpGroupBox(Me.components)
        Me.lbxTimeBased = New System.Windows.Forms.ListBox()
        Me.btnFetch = New GUI.cmpButton(Me.components)
        Me.btnWriteToFile = New GUI.cmpButton(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbRequestResponse.SuspendLayout()
        Me.grbServletTime.SuspendLayout()
        Me.grbTimeBased.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 458)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(840, 22)
        '
        'optTimeBased
        '
        Me.optTimeBased.BackColor = System.Drawing.SystemColors.Control
        Me.optTimeBased.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optTimeBased.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTimeBased.Location = New System.Drawing.Point(24, 24)
        Me.optTimeBased.Name = "optTimeBased"
        Me.optTimeBased.Size = New System.Drawing.Size(88, 16)
        Me.optTimeBased.SkipBackColorOverride = False
        Me.optTimeBased.SkipFontOverride = False
        Me.optTimeBased.SkipForeColorOverride = False
        Me.optTimeBased.TabIndex = 0
        Me.optTimeBased.Text = "Time Based "
        '
        'optServletRequset
        '
        Me.optServletRequset.BackColor = System.Drawing.SystemColors.Control
        Me.optServletRequset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optServletRequset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optServletRequset.Location = New System.Drawing.Point(24, 42)
        Me.optServletRequset.Name = "optServletRequset"
        Me.optServletRequset.Size = New System.Drawing.Size(96, 16)
        Me.optServletRequset.SkipBackColorOverride = False
        Me.optServletRequset.SkipFontOverride = False
        Me.optServletRequset.SkipForeColorOverride = False
        Me.optServletRequset.TabIndex = 1
        Me.optServletRequset.Text = "Servlet Based Request"
        '
        'grbRequestResponse
        '
        Me.grbRequestResponse.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right)
        Me.grbRequestResponse.BackColor = System.Drawing.SystemColors.Control
        Me.grbRequestResponse.Controls.Add(Me.rtfResponse)
        Me.grbRequestResponse.Controls.Add(Me.Splitter1)
        Me.grbRequestResponse.Controls.Add(Me.rtfRequest)
        Me.grbRequestResponse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grbRequestResponse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grbRequestResponse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grbRequestResponse.Location = New System.Drawing.Point(360, 24)
        Me.grbRequestResponse.Name = "grbRequestResponse"
        Me.grbRequestResponse.Size = New System.Drawing.Size(472, 448)
        Me.grbRequestResponse.SkipBackColorOverride = False
        Me.grbRequestResponse.SkipFontOverride = False
        Me.grbRequestResponse.SkipForeColorOverride = False
        Me.grbRequestResponse.TabIndex = 2
        Me.grbRequestResponse.TabStop = False
        Me.grbRequestResponse.Text = "Request/Response"
        '
        'rtfResponse
        '
        Me.rtfResponse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfResponse.Location = New System.Drawing.Point(3, 152)
        Me.rtfResponse.Name = "rtfResponse"
        Me.rtfResponse.Size = New System.Drawing.Size(466, 293)
        Me.rtfResponse.TabIndex = 5
        Me.rtfResponse.Text = ""
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(3, 144)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(466, 8)
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'rtfRequest
        '
        Me.rtfRequest.Dock = System.Windows.Forms.DockStyle.Top
        Me.rtfRequest.Location = New System.Drawing.Point(3, 16)
        Me.rtfRequest.Name = "rtfRequest"
        Me.rtfRequest.Size = New System.Drawing.Size(466, 128)
        Me.rtfRequest.TabIndex = 3
        Me.rtfRequest.Text = ""
        '
        'grbServletTime
        '
        Me.grbServletTime.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left)
        Me.grbServletTime.BackColor = System.Drawing.SystemColors.Control
        Me.grbServletTime.Controls.Add(Me.lblRequestTime)
        Me.grbServletTime.Controls.Add(Me.lbxServlet)
        Me.grbServletTime.Controls.Add(Me.cboServlet)
        Me.grbServletTime.Controls.Add(Me.lblServletName)
        Me.grbServletTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grbServletTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grbServletTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grbServletTime.Location = New System.Drawing.Point(8, 64)
        Me.grbServletTime.Name = "grbServletTime"
        Me.grbServletTime.Size = New System.Drawing.Size(344, 408)
        Me.grbServletTime.SkipBackColorOverride = False
        Me.grbServletTime.SkipFontOverride = False
        Me.grbServletTime.SkipForeColorOverride = False
        Me.grbServletTime.TabIndex = 3
        Me.grbServletTime.TabStop = False
        Me.grbServletTime.Text = "Servlet Request"
        '
        'lblRequestTime
        '
        Me.lblRequestTime.AutoSize = True
        Me.lblRequestTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblRequestTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRequestTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRequestTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRequestTime.Location = New System.Drawing.Point(24, 56)
        Me.lblRequestTime.Name = "lblRequestTime"
        Me.lblRequestTime.Size = New System.Drawing.Size(258, 16)
        Me.lblRequestTime.SkipBackColorOverride = False
        Me.lblRequestTime.SkipFontOverride = False
        Me.lblRequestTime.SkipForeColorOverride = False
        Me.lblRequestTime.TabIndex = 3
        Me.lblRequestTime.Text = "Request Id     :  Servlet Name  :   Time Of Request "
        '
        'lbxServlet
        '
        Me.lbxServlet.Location = New System.Drawing.Point(8, 75)
        Me.lbxServlet.Name = "lbxServlet"
        Me.lbxServlet.Size = New System.Drawing.Size(328, 329)
        Me.lbxServlet.TabIndex = 2
        '
        'cboServlet
        '
        Me.cboServlet.Location = New System.Drawing.Point(96, 24)
        Me.cboServlet.Name = "cboServlet"
        Me.cboServlet.Size = New System.Drawing.Size(240, 21)
        Me.cboServlet.TabIndex = 0
        '
        'lblServletName
        '
        Me.lblServletName.AutoSize = True
        Me.lblServletName.BackColor = System.Drawing.SystemColors.Control
        Me.lblServletName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblServletName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblServletName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblServletName.Location = New System.Drawing.Point(16, 24)
        Me.lblServletName.Name = "lblServletName"
        Me.lblServletName.Size = New System.Drawing.Size(73, 16)
        Me.lblServletName.SkipBackColorOverride = False
        Me.lblServletName.SkipFontOverride = False
        Me.lblServletName.SkipForeColorOverride = False
        Me.lblServletName.TabIndex = 1
        Me.lblServletName.Text = "Servlet Name"
        Me.lblServletName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grbTimeBased
        '
        Me.grbTimeBased.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left)
        Me.grbTimeBased.BackColor = System.Drawing.SystemColors.Control
        Me.grbTimeBased.Controls.Add(Me.lbxTimeBased)
        Me.grbTimeBased.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grbTimeBased.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grbTimeBased.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grbTimeBased.Location = New System.Drawing.Point(8, 64)
        Me.grbTimeBased.Name = "grbTimeBased"
        Me.grbTimeBased.Size = New System.Drawing.Size(344, 408)
        Me.grbTimeBased.SkipBackColorOverride = False
        Me.grbTimeBased.SkipFontOverride = False
        Me.grbTimeBased.SkipForeColorOverride = False
        Me.grbTimeBased.TabIndex = 4
        Me.grbTimeBased.TabStop = False
        Me.grbTimeBased.Text = "TimeBased"
        '
        'lbxTimeBased
        '
        Me.lbxTimeBased.Location = New System.Drawing.Point(8, 16)
        Me.lbxTimeBased.Name = "lbxTimeBased"
        Me.lbxTimeBased.Size = New System.Drawing.Size(328, 381)
        Me.lbxTimeBased.TabIndex = 0
        '
        'btnFetch
        '
        Me.btnFetch.ChangeBackGroundImageAtRunTime = False
        Me.btnFetch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFetch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFetch.Location = New System.Drawing.Point(152, 32)
        Me.btnFetch.Name = "btnFetch"
        Me.btnFetch.OverrideForeColor = False
        Me.btnFetch.Size = New System.Drawing.Size(72, 24)
        Me.btnFetch.TabIndex = 5
        Me.btnFetch.Text = "Fetch"
        '
        'btnWriteToFile
        '
        Me.btnWriteToFile.ChangeBackGroundImageAtRunTime = False
        Me.btnWriteToFile.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnWriteToFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnWriteToFile.Location = New System.Drawing.Point(232, 32)
        Me.btnWriteToFile.Name = "btnWriteToFile"
        Me.btnWriteToFile.OverrideForeColor = False
        Me.btnWriteToFile.Size = New System.Drawing.Size(80, 24)
        Me.btnWriteToFile.TabIndex = 6
        Me.btnWriteToFile.Text = "Write To File"
        '
        'frmRequestResponseLog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(840, 480)
        Me.Controls.Add(Me.btnWriteToFile)
        Me.Controls.Add(Me.btnFetch)
        Me.Controls.Add(Me.grbRequestResponse)
        Me.Controls.Add(Me.optServletRequset)
        Me.Controls.Add(Me.optTimeBased)
        Me.Controls.Add(Me.grbServletTime)
        Me.Controls.Add(Me.grbTimeBased)
        Me.MyText = "frmRequestResponseLog"
        Me.Name = "frmRequestResponseLog"
        Me.Text = "frmRequestResponseLog"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.grbTimeBased, 0)
        Me.Controls.SetChildIndex(Me.grbServletTime, 0)
        Me.Controls.SetChildIndex(Me.optTimeBased, 0)
        Me.Controls.SetChildIndex(Me.optServletRequset, 0)
        Me.Controls.SetChildIndex(Me.grbRequestResponse, 0)
        Me.Controls.SetChildIndex(Me.btnFetch, 0)
        Me.Controls.SetChildIndex(Me.btnWriteToFile, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbRequestResponse.ResumeLayout(False)
        Me.grbServletTime.ResumeLayout(False)
        Me.grbTimeBased.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
