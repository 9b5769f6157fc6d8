Partial Class frmListMarketWatch

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnSaveDefaultMW = New GUI.cmpButton(Me.components)
        Me.chkSetDefault = New GUI.cmpCheckbox(Me.components)
        Me.tbUserDefined = New GUI.cmpTabPage(Me.components)
        Me.cmdOpen = New GUI.cmpButton(Me.components)
        Me.cmdDelete = New GUI.cmpButton(Me.components)
        Me.cmdEdit = New GUI.cmpButton(Me.components)
        Me.cmdNew = New GUI.cmpButton(Me.components)
        Me.cmbMarketWatch = New GUI.cmpCombobox(Me.components)
        Me.tbMarketwatch = New GUI.cmpTabControl(Me.components)
        Me.tapPredefine = New GUI.cmpTabPage(Me.components)
        Me.btnMyStocks = New GUI.cmpButton(Me.components)
        Me.btnTopLosers = New GUI.cmpButton(Me.components)
        Me.btnTopGainers = New GUI.cmpButton(Me.components)
        Me.btnActiveByVal = New GUI.cmpButton(Me.components)
        Me.btnActiveByVol = New GUI.cmpButton(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.btnReaturesFeed = New GUI.cmpButton(Me.components)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbUserDefined.SuspendLayout()
        Me.tbMarketwatch.SuspendLayout()
        Me.tapPredefine.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 145)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(257, 21)
        '
        'btnSaveDefaultMW
        '
        Me.btnSaveDefaultMW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveDefaultMW.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveDefaultMW.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveDefaultMW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveDefaultMW.Location = New System.Drawing.Point(132, 143)
        Me.btnSaveDefaultMW.Name = "btnSaveDefaultMW"
        Me.btnSaveDefaultMW.OverrideForeColor = False
        Me.btnSaveDefaultMW.Size = New System.Drawing.Size(72, 19)
        Me.btnSaveDefaultMW.TabIndex = 8
        Me.btnSaveDefaultMW.Text = "&Save"
        '
        'chkSetDefault
        '
        Me.chkSetDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSetDefault.BackColor = System.Drawing.SystemColors.Control
        Me.chkSetDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSetDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSetDefault.Location = New System.Drawing.Point(10, 145)
        Me.chkSetDefault.Name = "chkSetDefault"
        Me.chkSetDefault.Size = New System.Drawing.Size(96, 16)
        Me.chkSetDefault.SkipBackColorOverride = False
        Me.chkSetDefault.SkipFontOverride = False
        Me.chkSetDefault.SkipForeColorOverride = False
        Me.chkSetDefault.TabIndex = 4
        Me.chkSetDefault.Text = "Set Default"
        '
        'tbUserDefined
        '
        Me.tbUserDefined.BackColor = System.Drawing.SystemColors.Control
        Me.tbUserDefined.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbUserDefined.Controls.Add(Me.cmdOpen)
        Me.tbUserDefined.Controls.Add(Me.cmdDelete)
        Me.tbUserDefined.Controls.Add(Me.cmdEdit)
        Me.tbUserDefined.Controls.Add(Me.cmdNew)
        Me.tbUserDefined.Controls.Add(Me.cmbMarketWatch)
        Me.tbUserDefined.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tbUserDefined.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbUserDefined.Location = New System.Drawing.Point(4, 25)
        Me.tbUserDefined.MyText = "User Defined    "
        Me.tbUserDefined.Name = "tbUserDefined"
        Me.tbUserDefined.ShowCloseButton = False
        Me.tbUserDefined.Size = New System.Drawing.Size(248, 100)
        Me.tbUserDefined.TabIndex = 2
        Me.tbUserDefined.Text = "User Defined    "
        '
        'cmdOpen
        '
        Me.cmdOpen.ChangeBackGroundImageAtRunTime = False
        Me.cmdOpen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdOpen.Location = New System.Drawing.Point(128, 0)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.OverrideForeColor = False
        Me.cmdOpen.Size = New System.Drawing.Size(72, 19)
        Me.cmdOpen.TabIndex = 4
        Me.cmdOpen.Text = "&Open"
        '
        'cmdDelete
        '
        Me.cmdDelete.ChangeBackGroundImageAtRunTime = False
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdDelete.Location = New System.Drawing.Point(128, 66)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.OverrideForeColor = False
        Me.cmdDelete.Size = New System.Drawing.Size(72, 18)
        Me.cmdDelete.TabIndex = 7
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdEdit
        '
        Me.cmdEdit.ChangeBackGroundImageAtRunTime = False
        Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdEdit.Location = New System.Drawing.Point(128, 44)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.OverrideForeColor = False
        Me.cmdEdit.Size = New System.Drawing.Size(72, 18)
        Me.cmdEdit.TabIndex = 6
        Me.cmdEdit.Text = "&Edit"
        '
        'cmdNew
        '
        Me.cmdNew.ChangeBackGroundImageAtRunTime = False
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdNew.Location = New System.Drawing.Point(128, 22)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.OverrideForeColor = False
        Me.cmdNew.Size = New System.Drawing.Size(72, 19)
        Me.cmdNew.TabIndex = 5
        Me.cmdNew.Text = "&New"
        '
        'cmbMarketWatch
        '
        Me.cmbMarketWatch.BackColor = System.Drawing.Color.White
        Me.cmbMarketWatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarketWatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMarketWatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMarketWatch.ItemHeight = 13
        Me.cmbMarketWatch.Location = New System.Drawing.Point(0, 0)
        Me.cmbMarketWatch.Name = "cmbMarketWatch"
        Me.cmbMarketWatch.Size = New System.Drawing.Size(120, 21)
        Me.cmbMarketWatch.TabIndex = 3
        '
        'tbMarketwatch
        '
        Me.tbMarketwatch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMarketwatch.BackColor = System.Drawing.SystemColors.Control
        Me.tbMarketwatch.Controls.Add(Me.tbUserDefined)
        Me.tbMarketwatch.Controls.Add(Me.tapPredefine)
        Me.tbMarketwatch.Cursor = System.Windows.Forms.Cursors.Default
        Me.tbMarketwatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tbMarketwatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbMarketwatch.ItemSize = New System.Drawing.Size(80, 21)
        Me.tbMarketwatch.Location = New System.Drawing.Point(0, -1)
        Me.tbMarketwatch.Multiline = True
        Me.tbMarketwatch.Name = "tbMarketwatch"
        Me.tbMarketwatch.SelectedIndex = 0
        Me.tbMarketwatch.Size = New System.Drawing.Size(256, 129)
        Me.tbMarketwatch.TabIndex = 2
        '
        'tapPredefine
        '
        Me.tapPredefine.BackColor = System.Drawing.SystemColors.Control
        Me.tapPredefine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapPredefine.Controls.Add(Me.btnReaturesFeed)
        Me.tapPredefine.Controls.Add(Me.btnMyStocks)
        Me.tapPredefine.Controls.Add(Me.btnTopLosers)
        Me.tapPredefine.Controls.Add(Me.btnTopGainers)
        Me.tapPredefine.Controls.Add(Me.btnActiveByVal)
        Me.tapPredefine.Controls.Add(Me.btnActiveByVol)
        Me.tapPredefine.Controls.Add(Me.cboMarket)
        Me.tapPredefine.Controls.Add(Me.lblMarket)
        Me.tapPredefine.Controls.Add(Me.cboExchange)
        Me.tapPredefine.Controls.Add(Me.lblExchange)
        Me.tapPredefine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapPredefine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapPredefine.Location = New System.Drawing.Point(4, 25)
        Me.tapPredefine.MyText = "Pre Defined"
        Me.tapPredefine.Name = "tapPredefine"
        Me.tapPredefine.ShowCloseButton = False
        Me.tapPredefine.Size = New System.Drawing.Size(248, 100)
        Me.tapPredefine.TabIndex = 3
        Me.tapPredefine.Text = "Pre Defined"
        '
        'btnMyStocks
        '
        Me.btnMyStocks.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMyStocks.ChangeBackGroundImageAtRunTime = False
        Me.btnMyStocks.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMyStocks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnMyStocks.Location = New System.Drawing.Point(4, 33)
        Me.btnMyStocks.Name = "btnMyStocks"
        Me.btnMyStocks.OverrideForeColor = False
        Me.btnMyStocks.Size = New System.Drawing.Size(100, 17)
        Me.btnMyStocks.TabIndex = 4
        Me.btnMyStocks.Text = "My Stocks"
        '
        'btnTopLosers
        '
        Me.btnTopLosers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTopLosers.ChangeBackGroundImageAtRunTime = False
        Me.btnTopLosers.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTopLosers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnTopLosers.Location = New System.Drawing.Point(4, 56)
        Me.btnTopLosers.Name = "btnTopLosers"
        Me.btnTopLosers.OverrideForeColor = False
        Me.btnTopLosers.Size = New System.Drawing.Size(100, 17)
        Me.btnTopLosers.TabIndex = 5
        Me.btnTopLosers.Text = "Top Losers"
        '
        'btnTopGainers
        '
        Me.btnTopGainers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTopGainers.ChangeBackGroundImageAtRunTime = False
        Me.btnTopGainers.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTopGainers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnTopGainers.Location = New System.Drawing.Point(4, 78)
        Me.btnTopGainers.Name = "btnTopGainers"
        Me.btnTopGainers.OverrideForeColor = False
        Me.btnTopGainers.Size = New System.Drawing.Size(100, 17)
        Me.btnTopGainers.TabIndex = 6
        Me.btnTopGainers.Text = "Top Gainers"
        '
        'btnActiveByVal
        '
        Me.btnActiveByVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnActiveByVal.ChangeBackGroundImageAtRunTime = False
        Me.btnActiveByVal.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnActiveByVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnActiveByVal.Location = New System.Drawing.Point(109, 56)
        Me.btnActiveByVal.Name = "btnActiveByVal"
        Me.btnActiveByVal.OverrideForeColor = False
        Me.btnActiveByVal.Size = New System.Drawing.Size(136, 17)
        Me.btnActiveByVal.TabIndex = 8
        Me.btnActiveByVal.Text = "Most Active By Value"
        '
        'btnActiveByVol
        '
        Me.btnActiveByVol.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnActiveByVol.ChangeBackGroundImageAtRunTime = False
        Me.btnActiveByVol.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnActiveByVol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnActiveByVol.Location = New System.Drawing.Point(109, 33)
        Me.btnActiveByVol.Name = "btnActiveByVol"
        Me.btnActiveByVol.OverrideForeColor = False
        Me.btnActiveByVol.Size = New System.Drawing.Size(136, 17)
        Me.btnActiveByVol.TabIndex = 7
        Me.btnActiveByVol.Text = "Most Active By Volume"
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.Location = New System.Drawing.Point(152, 5)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(90, 21)
        Me.cboMarket.TabIndex = 3
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(128, 8)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(22, 16)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 2
        Me.lblMarket.Text = "Mkt"
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.Location = New System.Drawing.Point(37, 5)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(85, 21)
        Me.cboExchange.TabIndex = 1
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(5, 7)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(29, 16)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Text = "Exch"
        '
        'btnReaturesFeed
        '
        Me.btnReaturesFeed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReaturesFeed.ChangeBackGroundImageAtRunTime = False
        Me.btnReaturesFeed.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnReaturesFeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnReaturesFeed.Location = New System.Drawing.Point(108, 78)
        Me.btnReaturesFeed.Name = "btnReaturesFeed"
        Me.btnReaturesFeed.OverrideForeColor = False
        Me.btnReaturesFeed.Size = New System.Drawing.Size(136, 17)
        Me.btnReaturesFeed.TabIndex = 9
        Me.btnReaturesFeed.Text = "Reuter/NewsWire Feed"
        '
        'frmListMarketWatch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(257, 166)
        Me.Controls.Add(Me.chkSetDefault)
        Me.Controls.Add(Me.btnSaveDefaultMW)
        Me.Controls.Add(Me.tbMarketwatch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.IS_OpenInTab = False
        Me.Location = New System.Drawing.Point(50, 100)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Market Watch"
        Me.Name = "frmListMarketWatch"
        Me.Text = "Market Watch"
        Me.Controls.SetChildIndex(Me.tbMarketwatch, 0)
        Me.Controls.SetChildIndex(Me.btnSaveDefaultMW, 0)
        Me.Controls.SetChildIndex(Me.chkSetDefault, 0)
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbUserDefined.ResumeLayout(False)
        Me.tbMarketwatch.ResumeLayout(False)
        Me.tapPredefine.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents btnSaveDefaultMW As GUI.cmpButton
    Friend WithEvents chkSetDefault As GUI.cmpCheckbox
    Friend WithEvents tbUserDefined As GUI.cmpTabPage
    Friend WithEvents cmdOpen As GUI.cmpButton
    Friend WithEvents cmdDelete As GUI.cmpButton
    Friend WithEvents cmdEdit As GUI.cmpButton
    Friend WithEvents cmdNew As GUI.cmpButton
    Friend WithEvents cmbMarketWatch As GUI.cmpCombobox
    Friend WithEvents tbMarketwatch As GUI.cmpTabControl
    Friend WithEvents tapPredefine As GUI.cmpTabPage
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents btnActiveByVol As GUI.cmpButton
    Friend WithEvents btnActiveByVal As GUI.cmpButton
    Friend WithEvents btnTopGainers As GUI.cmpButton
    Friend WithEvents btnTopLosers As GUI.cmpButton
    Friend WithEvents btnMyStocks As GUI.cmpButton
    Friend WithEvents btnReaturesFeed As GUI.cmpButton
End Class
