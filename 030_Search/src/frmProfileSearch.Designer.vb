Partial Public Class frmProfileSearch

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cmdCancel As GUI.cmpButton
    Friend WithEvents txtProfileName As GUI.cmpTextbox
    Friend WithEvents lblProfileName As GUI.cmpLabel
    Friend WithEvents cmdDone As GUI.cmpButton
    Friend WithEvents pnlProfileActions As GUI.cmpPanel
    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents ctlFoundList As InheritedList.InheritedList
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmProfileSearch))
        Me.pnlProfileActions = New GUI.cmpPanel(Me.components)
        Me.cmdDone = New GUI.cmpButton(Me.components)
        Me.cmdCancel = New GUI.cmpButton(Me.components)
        Me.cmdFind = New GUI.cmpButton(Me.components)
        Me.lblProfileName = New GUI.cmpLabel(Me.components)
        Me.txtProfileName = New GUI.cmpTextbox(Me.components)
        Me.ctlFoundList = New InheritedList.InheritedList
        Me.pnlProfileActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlProfileActions
        '
        Me.pnlProfileActions.BackColor = System.Drawing.SystemColors.Control
        Me.pnlProfileActions.Controls.Add(Me.cmdDone)
        Me.pnlProfileActions.Controls.Add(Me.cmdCancel)
        Me.pnlProfileActions.Controls.Add(Me.cmdFind)
        Me.pnlProfileActions.Controls.Add(Me.lblProfileName)
        Me.pnlProfileActions.Controls.Add(Me.txtProfileName)
        Me.pnlProfileActions.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlProfileActions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlProfileActions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlProfileActions.Location = New System.Drawing.Point(0, 19)
        Me.pnlProfileActions.Name = "pnlProfileActions"
        Me.pnlProfileActions.Size = New System.Drawing.Size(452, 37)
        Me.pnlProfileActions.SkipBackColorOverride = False
        Me.pnlProfileActions.TabIndex = 25
        '
        'cmdDone
        '
        Me.cmdDone.BackgroundImage = CType(resources.GetObject("cmdDone.BackgroundImage"), System.Drawing.Image)
        Me.cmdDone.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdDone.Location = New System.Drawing.Point(288, 10)
        Me.cmdDone.Name = "cmdDone"
        Me.cmdDone.Size = New System.Drawing.Size(68, 20)
        Me.cmdDone.TabIndex = 3
        Me.cmdDone.Text = "&Done"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdCancel.Location = New System.Drawing.Point(368, 10)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(68, 20)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdFind
        '
        Me.cmdFind.BackgroundImage = CType(resources.GetObject("cmdFind.BackgroundImage"), System.Drawing.Image)
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdFind.Location = New System.Drawing.Point(208, 10)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(68, 20)
        Me.cmdFind.TabIndex = 2
        Me.cmdFind.Text = "&Refresh"
        '
        'lblProfileName
        '
        Me.lblProfileName.BackColor = System.Drawing.SystemColors.Control
        Me.lblProfileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProfileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProfileName.Location = New System.Drawing.Point(21, 10)
        Me.lblProfileName.Name = "lblProfileName"
        Me.lblProfileName.Size = New System.Drawing.Size(72, 16)
        Me.lblProfileName.SkipBackColorOverride = False
        Me.lblProfileName.SkipFontOverride = False
        Me.lblProfileName.SkipForeColorOverride = False
        Me.lblProfileName.TabIndex = 0
        Me.lblProfileName.Text = "Profile Name"
        '
        'txtProfileName
        '
        Me.txtProfileName.BackColor = System.Drawing.Color.White
        Me.txtProfileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProfileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtProfileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProfileName.Location = New System.Drawing.Point(104, 10)
        Me.txtProfileName.Name = "txtProfileName"
        Me.txtProfileName.Size = New System.Drawing.Size(96, 20)
        Me.txtProfileName.TabIndex = 1
        Me.txtProfileName.Text = ""
        '
        'ctlFoundList
        '
        Me.ctlFoundList.AllowColumnReorder = True
        Me.ctlFoundList.AllowTextFileSaveOption = False
        Me.ctlFoundList.AutoAdjustSize = False
        Me.ctlFoundList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlFoundList.DisableRightClick = False
        Me.ctlFoundList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlFoundList.FetchNSaveToLDB = False
        Me.ctlFoundList.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlFoundList.ForeColor = System.Drawing.Color.Black
        Me.ctlFoundList.FullRowSelect = True
        Me.ctlFoundList.GridLines = True
        Me.ctlFoundList.HideSelection = False
        Me.ctlFoundList.Location = New System.Drawing.Point(0, 56)
        Me.ctlFoundList.Name = "ctlFoundList"
        Me.ctlFoundList.SaveCheckBoxColumn = False
        Me.ctlFoundList.ScreenId = CType(Nothing, String)
        Me.ctlFoundList.ShowGetColumnsWidth = False
        Me.ctlFoundList.ShowSaveSettings = True
        Me.ctlFoundList.ShowSaveToTextFile = True
        Me.ctlFoundList.ShowSelectColumns = True
        Me.ctlFoundList.Size = New System.Drawing.Size(452, 328)
        Me.ctlFoundList.TabIndex = 26
        Me.ctlFoundList.TabStop = False
        Me.ctlFoundList.TotalIncluded = False
        Me.ctlFoundList.View = System.Windows.Forms.View.Details
        '
        'frmProfileSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(452, 384)
        Me.Controls.Add(Me.ctlFoundList)
        Me.Controls.Add(Me.pnlProfileActions)
        Me.IS_OpenInTab = False
        Me.MyText = "Profile Search"
        Me.Name = "frmProfileSearch"
        Me.Controls.SetChildIndex(Me.pnlProfileActions, 0)
        Me.Controls.SetChildIndex(Me.ctlFoundList, 0)
        Me.pnlProfileActions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
