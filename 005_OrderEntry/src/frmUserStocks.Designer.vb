Partial Class frmUserStocks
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

    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents lblClientId As System.Windows.Forms.Label
    Friend WithEvents ctlBackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Friend WithEvents lblLabelHolding As System.Windows.Forms.Label
    Friend WithEvents lblHoldingsAsOn As System.Windows.Forms.Label
    Friend WithEvents cboExchange As System.Windows.Forms.ComboBox
    Friend WithEvents btnSquareOff As GUI.cmpButton
    Friend WithEvents btnSquareOffAll As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblClientId = New System.Windows.Forms.Label
        Me.ctlInheritedList = New InheritedList.InheritedList
        Me.lblLabelHolding = New System.Windows.Forms.Label
        Me.lblHoldingsAsOn = New System.Windows.Forms.Label
        Me.ctlBackOffice = New LoginBackOfficeIdControl.BackOffice
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.btnSquareOffAll = New GUI.cmpButton(Me.components)
        Me.btnSquareOff = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.cboExchange = New System.Windows.Forms.ComboBox
        Me.lblfrmname = New System.Windows.Forms.Label
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 386)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(728, 22)
        '
        'lblClientId
        '
        Me.lblClientId.AutoSize = True
        Me.lblClientId.BackColor = System.Drawing.Color.Transparent
        Me.lblClientId.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblClientId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientId.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClientId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientId.Location = New System.Drawing.Point(0, 0)
        Me.lblClientId.Name = "lblClientId"
        Me.lblClientId.Size = New System.Drawing.Size(46, 17)
        Me.lblClientId.TabIndex = 2
        Me.lblClientId.Text = "Client Id"
        Me.lblClientId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToLDB = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.LabelWrap = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 19)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = True
        Me.ctlInheritedList.ScreenId = Nothing
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(728, 367)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 93
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'lblLabelHolding
        '
        Me.lblLabelHolding.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelHolding.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblLabelHolding.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLabelHolding.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelHolding.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabelHolding.Location = New System.Drawing.Point(190, 0)
        Me.lblLabelHolding.Name = "lblLabelHolding"
        Me.lblLabelHolding.Size = New System.Drawing.Size(90, 19)
        Me.lblLabelHolding.TabIndex = 95
        Me.lblLabelHolding.Text = "Holdings As On"
        Me.lblLabelHolding.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHoldingsAsOn
        '
        Me.lblHoldingsAsOn.AutoSize = True
        Me.lblHoldingsAsOn.BackColor = System.Drawing.Color.Transparent
        Me.lblHoldingsAsOn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHoldingsAsOn.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblHoldingsAsOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblHoldingsAsOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblHoldingsAsOn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHoldingsAsOn.Location = New System.Drawing.Point(280, 0)
        Me.lblHoldingsAsOn.Name = "lblHoldingsAsOn"
        Me.lblHoldingsAsOn.Size = New System.Drawing.Size(0, 19)
        Me.lblHoldingsAsOn.TabIndex = 96
        Me.lblHoldingsAsOn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlBackOffice
        '
        Me.ctlBackOffice.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOffice.CheckInstrumentFlag = False
        Me.ctlBackOffice.Dock = System.Windows.Forms.DockStyle.Left
        Me.ctlBackOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOffice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOffice.Location = New System.Drawing.Point(46, 0)
        Me.ctlBackOffice.LoginDetails = Nothing
        Me.ctlBackOffice.Name = "ctlBackOffice"
        Me.ctlBackOffice.SearchInstitutionalClientsOnly = False
        Me.ctlBackOffice.ShowAccountPrefix = False
        Me.ctlBackOffice.Size = New System.Drawing.Size(144, 19)
        Me.ctlBackOffice.SkipOverride = False
        Me.ctlBackOffice.TabIndex = 98
        Me.ctlBackOffice.UserId = 0
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearch.Controls.Add(Me.btnClose)
        Me.pnlSearch.Controls.Add(Me.btnSquareOffAll)
        Me.pnlSearch.Controls.Add(Me.btnSquareOff)
        Me.pnlSearch.Controls.Add(Me.btnFind)
        Me.pnlSearch.Controls.Add(Me.cboExchange)
        Me.pnlSearch.Controls.Add(Me.lblfrmname)
        Me.pnlSearch.Controls.Add(Me.lblHoldingsAsOn)
        Me.pnlSearch.Controls.Add(Me.lblLabelHolding)
        Me.pnlSearch.Controls.Add(Me.ctlBackOffice)
        Me.pnlSearch.Controls.Add(Me.lblClientId)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(728, 19)
        Me.pnlSearch.SkipBackColorOverride = False
        Me.pnlSearch.TabIndex = 99
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(586, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(65, 19)
        Me.btnClose.TabIndex = 104
        Me.btnClose.Text = "Close"
        '
        'btnSquareOffAll
        '
        Me.btnSquareOffAll.ChangeBackGroundImageAtRunTime = False
        Me.btnSquareOffAll.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSquareOffAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSquareOffAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSquareOffAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSquareOffAll.Location = New System.Drawing.Point(506, 0)
        Me.btnSquareOffAll.Name = "btnSquareOffAll"
        Me.btnSquareOffAll.OverrideForeColor = False
        Me.btnSquareOffAll.Size = New System.Drawing.Size(80, 19)
        Me.btnSquareOffAll.TabIndex = 102
        Me.btnSquareOffAll.Text = "SquareOff All"
        '
        'btnSquareOff
        '
        Me.btnSquareOff.ChangeBackGroundImageAtRunTime = False
        Me.btnSquareOff.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSquareOff.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSquareOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSquareOff.Location = New System.Drawing.Point(441, 0)
        Me.btnSquareOff.Name = "btnSquareOff"
        Me.btnSquareOff.OverrideForeColor = False
        Me.btnSquareOff.Size = New System.Drawing.Size(65, 19)
        Me.btnSquareOff.TabIndex = 101
        Me.btnSquareOff.Text = "SquareOff"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(376, 0)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(65, 19)
        Me.btnFind.TabIndex = 103
        Me.btnFind.Text = "Refresh"
        '
        'cboExchange
        '
        Me.cboExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboExchange.Location = New System.Drawing.Point(280, 0)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(96, 21)
        Me.cboExchange.TabIndex = 100
        '
        'lblfrmname
        '
        Me.lblfrmname.BackColor = System.Drawing.Color.Transparent
        Me.lblfrmname.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblfrmname.Location = New System.Drawing.Point(660, 0)
        Me.lblfrmname.Name = "lblfrmname"
        Me.lblfrmname.Size = New System.Drawing.Size(68, 19)
        Me.lblfrmname.TabIndex = 99
        Me.lblfrmname.Text = "User Stocks"
        Me.lblfrmname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmUserStocks
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(728, 408)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlSearch)
        Me.Is_MultiFormOwner = True
        Me.MyText = "User Stocks"
        Me.Name = "frmUserStocks"
        Me.Text = "User Stocks"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
