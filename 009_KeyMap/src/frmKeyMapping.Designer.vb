Imports GUI
Partial Class frmKeyMapping

    Friend WithEvents btnFormKeyMappings As cmpButton
    Friend WithEvents btnActionForms As cmpButton
    Friend WithEvents imageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblShowMsg As cmpLabel
    Friend WithEvents btnSave As cmpButton

    Friend WithEvents btnExit As cmpButton
    Private WithEvents colFormName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMapingKeys As System.Windows.Forms.ColumnHeader
    Friend WithEvents colKeyData As System.Windows.Forms.ColumnHeader
    Private WithEvents tlvKeyMap As System.Windows.Forms.TreeListView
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmKeyMapping))

        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.btnFormKeyMappings = New GUI.cmpButton(Me.components)
        Me.btnActionForms = New GUI.cmpButton(Me.components)
        Me.tlvKeyMap = New System.Windows.Forms.TreeListView
        Me.colFormName = New System.Windows.Forms.ColumnHeader
        Me.colMapingKeys = New System.Windows.Forms.ColumnHeader
        Me.colKeyData = New System.Windows.Forms.ColumnHeader
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblShowMsg = New GUI.cmpLabel(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnExit = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'btnFormKeyMappings
        '
        Me.btnFormKeyMappings.AccessibleDescription = "test"
        Me.btnFormKeyMappings.AccessibleName = ""
        Me.btnFormKeyMappings.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnFormKeyMappings.BackgroundImage = CType(resources.GetObject("btnFormKeyMappings.BackgroundImage"), System.Drawing.Image)
        Me.btnFormKeyMappings.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFormKeyMappings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFormKeyMappings.Location = New System.Drawing.Point(273, 311)
        Me.btnFormKeyMappings.Name = "btnFormKeyMappings"
        Me.btnFormKeyMappings.Size = New System.Drawing.Size(144, 24)
        Me.btnFormKeyMappings.TabIndex = 2
        Me.btnFormKeyMappings.Text = "Expand / Collapse All"
        '
        'btnActionForms
        '
        Me.btnActionForms.AccessibleDescription = "test"
        Me.btnActionForms.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnActionForms.BackgroundImage = CType(resources.GetObject("btnActionForms.BackgroundImage"), System.Drawing.Image)
        Me.btnActionForms.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnActionForms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnActionForms.Location = New System.Drawing.Point(166, 311)
        Me.btnActionForms.Name = "btnActionForms"
        Me.btnActionForms.Size = New System.Drawing.Size(104, 24)
        Me.btnActionForms.TabIndex = 3
        Me.btnActionForms.Text = "Add / Remove All"
        Me.btnActionForms.Visible = False
        '
        'tlvKeyMap
        '
        Me.tlvKeyMap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tlvKeyMap.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFormName, Me.colMapingKeys, Me.colKeyData})
        Me.tlvKeyMap.HideSelection = False
        Me.tlvKeyMap.LabelEdit = True
        Me.tlvKeyMap.Location = New System.Drawing.Point(8, 24)
        Me.tlvKeyMap.Name = "tlvKeyMap"
        Me.tlvKeyMap.Size = New System.Drawing.Size(528, 272)
        Me.tlvKeyMap.SmallImageList = Me.imageList1
        Me.tlvKeyMap.TabIndex = 4
        '
        'colFormName
        '
        Me.colFormName.Text = "Form Name"
        Me.colFormName.Width = 318
        '
        'colMapingKeys
        '
        Me.colMapingKeys.Text = "Maping Keys"
        Me.colMapingKeys.Width = 200
        '
        'colKeyData
        '
        Me.colKeyData.Text = "Key Data"
        Me.colKeyData.Width = 0
        '
        'imageList1
        '
        Me.imageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblShowMsg
        '
        Me.lblShowMsg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblShowMsg.AutoSize = True
        Me.lblShowMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.lblShowMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblShowMsg.ForeColor = System.Drawing.Color.Black
        Me.lblShowMsg.Location = New System.Drawing.Point(16, 312)
        Me.lblShowMsg.Name = "lblShowMsg"
        Me.lblShowMsg.Size = New System.Drawing.Size(0, 16)
        Me.lblShowMsg.SkipBackColorOverride = False
        Me.lblShowMsg.SkipFontOverride = False
        Me.lblShowMsg.SkipForeColorOverride = False
        Me.lblShowMsg.TabIndex = 5
        '
        'btnSave
        '
        Me.btnSave.AccessibleDescription = "test"
        Me.btnSave.AccessibleName = ""
        Me.btnSave.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(424, 311)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(48, 24)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "&Save"
        '
        'btnExit
        '
        Me.btnExit.AccessibleDescription = "test"
        Me.btnExit.AccessibleName = ""
        Me.btnExit.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnExit.BackgroundImage = CType(resources.GetObject("btnExit.BackgroundImage"), System.Drawing.Image)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExit.Location = New System.Drawing.Point(480, 311)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(48, 24)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = "E&xit"
        '
        'frmKeyMapping
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(544, 344)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblShowMsg)
        Me.Controls.Add(Me.tlvKeyMap)
        Me.Controls.Add(Me.btnActionForms)
        Me.Controls.Add(Me.btnFormKeyMappings)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(552, 352)
        Me.MyText = "Key Mapping"
        Me.Name = "frmKeyMapping"
        Me.Controls.SetChildIndex(Me.btnFormKeyMappings, 0)
        Me.Controls.SetChildIndex(Me.btnActionForms, 0)
        Me.Controls.SetChildIndex(Me.tlvKeyMap, 0)
        Me.Controls.SetChildIndex(Me.lblShowMsg, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnExit, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
