Partial Class frmSearchWareHouse
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblWareHouseID As GUI.cmpLabel
    Friend WithEvents txtWareHouseID As GUI.cmpTextbox
    Friend WithEvents lblLocationName As GUI.cmpLabel
    Friend WithEvents txtLocationName As GUI.cmpTextbox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtSymbol As GUI.cmpTextbox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnDone As GUI.cmpButton
    Friend WithEvents cboList As GUI.cmpCombobox

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSearchWareHouse))
        Me.lblWareHouseID = New GUI.cmpLabel(components)
        Me.txtWareHouseID = New GUI.cmpTextbox(components)
        Me.lblLocationName = New GUI.cmpLabel(components)
        Me.txtLocationName = New GUI.cmpTextbox(components)
        Me.lblSymbol = New GUI.cmpLabel(components)
        Me.txtSymbol = New GUI.cmpTextbox(components)
        Me.lblSeries = New GUI.cmpLabel(components)
        Me.txtSeries = New GUI.cmpTextbox(components)
        Me.ctlInheritedList = New InheritedList.InheritedList
        Me.btnRefresh = New GUI.cmpButton(components)
        Me.btnCancel = New GUI.cmpButton(components)
        Me.btnDone = New GUI.cmpButton(components)
        Me.cboList = New GUI.cmpCombobox(components)
        Me.SuspendLayout()
        '
        'lblWareHouseID
        '
        Me.lblWareHouseID.AutoSize = True
        Me.lblWareHouseID.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblWareHouseID.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.lblWareHouseID.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
        Me.lblWareHouseID.Location = New System.Drawing.Point(0, 40)
        Me.lblWareHouseID.Name = "lblWareHouseID"
        Me.lblWareHouseID.Size = New System.Drawing.Size(75, 16)
        Me.lblWareHouseID.TabIndex = 0
        Me.lblWareHouseID.Text = "WareHouseID"
        '
        'txtWareHouseID
        '
        Me.txtWareHouseID.BackColor = System.Drawing.Color.White
        Me.txtWareHouseID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWareHouseID.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.txtWareHouseID.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
        Me.txtWareHouseID.Location = New System.Drawing.Point(80, 32)
        Me.txtWareHouseID.Name = "txtWareHouseID"
        Me.txtWareHouseID.Size = New System.Drawing.Size(96, 20)
        Me.txtWareHouseID.TabIndex = 1
        Me.txtWareHouseID.Text = ""
        '
        'lblLocationName
        '
        Me.lblLocationName.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblLocationName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.lblLocationName.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
        Me.lblLocationName.Location = New System.Drawing.Point(184, 32)
        Me.lblLocationName.Name = "lblLocationName"
        Me.lblLocationName.Size = New System.Drawing.Size(88, 24)
        Me.lblLocationName.TabIndex = 2
        Me.lblLocationName.Text = "Location Name"
        '
        'txtLocationName
        '
        Me.txtLocationName.BackColor = System.Drawing.Color.White
        Me.txtLocationName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLocationName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.txtLocationName.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
        Me.txtLocationName.Location = New System.Drawing.Point(280, 32)
        Me.txtLocationName.Name = "txtLocationName"
        Me.txtLocationName.Size = New System.Drawing.Size(96, 20)
        Me.txtLocationName.TabIndex = 3
        Me.txtLocationName.Text = ""
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.lblSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
        Me.lblSymbol.Location = New System.Drawing.Point(8, 64)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(42, 16)
        Me.lblSymbol.TabIndex = 4
        Me.lblSymbol.Text = "Symbol"
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.txtSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
        Me.txtSymbol.Location = New System.Drawing.Point(80, 64)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(96, 20)
        Me.txtSymbol.TabIndex = 5
        Me.txtSymbol.Text = ""
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(249, Byte), CType(227, Byte))
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.lblSeries.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
        Me.lblSeries.Location = New System.Drawing.Point(192, 64)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 16)
        Me.lblSeries.TabIndex = 6
        Me.lblSeries.Text = "Series"
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.txtSeries.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
        Me.txtSeries.Location = New System.Drawing.Point(280, 64)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(96, 20)
        Me.txtSeries.TabIndex = 7
        Me.txtSeries.Text = ""
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.FetchNSaveToLDB = False
        Me.ctlInheritedList.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 120)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = Nothing
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(592, 296)
        Me.ctlInheritedList.TabIndex = 8
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'btnRefresh
        '
        Me.btnRefresh.BackgroundImage = CType(resources.GetObject("btnRefresh.BackgroundImage"), System.Drawing.Image)
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.btnRefresh.Location = New System.Drawing.Point(392, 32)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(72, 24)
        Me.btnRefresh.TabIndex = 9
        Me.btnRefresh.Text = "Refresh"
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.btnCancel.Location = New System.Drawing.Point(472, 32)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        '
        'btnDone
        '
        Me.btnDone.BackgroundImage = CType(resources.GetObject("btnDone.BackgroundImage"), System.Drawing.Image)
        Me.btnDone.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDone.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.btnDone.Location = New System.Drawing.Point(392, 64)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Size = New System.Drawing.Size(72, 24)
        Me.btnDone.TabIndex = 11
        Me.btnDone.Text = "Done"
        '
        'cboList
        '
        Me.cboList.BackColor = System.Drawing.Color.White
        Me.cboList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboList.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.cboList.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
        Me.cboList.Location = New System.Drawing.Point(488, 120)
        Me.cboList.Name = "cboList"
        Me.cboList.Size = New System.Drawing.Size(96, 21)
        Me.cboList.TabIndex = 12
        Me.cboList.Visible = False
        '
        'frmSearchWareHouse
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(592, 413)
        Me.Controls.Add(Me.cboList)
        Me.Controls.Add(Me.btnDone)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.txtSeries)
        Me.Controls.Add(Me.lblSeries)
        Me.Controls.Add(Me.txtSymbol)
        Me.Controls.Add(Me.lblSymbol)
        Me.Controls.Add(Me.txtLocationName)
        Me.Controls.Add(Me.lblLocationName)
        Me.Controls.Add(Me.txtWareHouseID)
        Me.Controls.Add(Me.lblWareHouseID)
        Me.IS_OpenInTab = False
        Me.MyText = "frmSearchWareHouse"
        Me.Name = "frmSearchWareHouse"
        Me.Controls.SetChildIndex(Me.lblWareHouseID, 0)
        Me.Controls.SetChildIndex(Me.txtWareHouseID, 0)
        Me.Controls.SetChildIndex(Me.lblLocationName, 0)
        Me.Controls.SetChildIndex(Me.txtLocationName, 0)
        Me.Controls.SetChildIndex(Me.lblSymbol, 0)
        Me.Controls.SetChildIndex(Me.txtSymbol, 0)
        Me.Controls.SetChildIndex(Me.lblSeries, 0)
        Me.Controls.SetChildIndex(Me.txtSeries, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        Me.Controls.SetChildIndex(Me.btnRefresh, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnDone, 0)
        Me.Controls.SetChildIndex(Me.cboList, 0)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
