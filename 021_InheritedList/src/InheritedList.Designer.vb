Partial Class InheritedList
    Inherits System.Windows.Forms.ListView

    'UserControl1 overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        GC.SuppressFinalize(Me)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cmPersistInfo As System.Windows.Forms.ContextMenu
    Friend WithEvents mntSaveSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mntSelectColumns As System.Windows.Forms.MenuItem
    Friend WithEvents mntGetColumnsWidth As System.Windows.Forms.MenuItem
    Friend WithEvents mntSaveToTextFile As System.Windows.Forms.MenuItem
    Friend WithEvents mntCopy As System.Windows.Forms.MenuItem

    Friend WithEvents mntSelectAll As System.Windows.Forms.MenuItem

    Friend WithEvents mntDeSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents mntMenuItemSeperator1 As System.Windows.Forms.MenuItem
    Friend WithEvents mntMenuItemSeperator2 As System.Windows.Forms.MenuItem
    Friend WithEvents mntToggleCheckBox As System.Windows.Forms.MenuItem
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmPersistInfo = New System.Windows.Forms.ContextMenu
        Me.mntSaveSettings = New System.Windows.Forms.MenuItem
        Me.mntSelectColumns = New System.Windows.Forms.MenuItem
        Me.mntGetColumnsWidth = New System.Windows.Forms.MenuItem
        Me.mntSaveToTextFile = New System.Windows.Forms.MenuItem
        Me.mntCopy = New System.Windows.Forms.MenuItem
        Me.mntMenuItemSeperator1 = New System.Windows.Forms.MenuItem
        Me.mntSelectAll = New System.Windows.Forms.MenuItem
        Me.mntDeSelectAll = New System.Windows.Forms.MenuItem
        Me.mntMenuItemSeperator2 = New System.Windows.Forms.MenuItem
        Me.mntToggleCheckBox = New System.Windows.Forms.MenuItem
        '
        'cmPersistInfo
        '
        Me.cmPersistInfo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntCopy, Me.mntSaveSettings, Me.mntSelectColumns, Me.mntGetColumnsWidth, Me.mntSaveToTextFile, Me.mntMenuItemSeperator1, Me.mntSelectAll, Me.mntDeSelectAll, Me.mntMenuItemSeperator2, Me.mntToggleCheckBox})
        '
        'mntSaveSettings
        '
        Me.mntSaveSettings.Index = 1
        Me.mntSaveSettings.Text = "Save Settings"
        '
        'mntSelectColumns
        '
        Me.mntSelectColumns.Index = 2
        Me.mntSelectColumns.Text = "Select Columns"
        '
        'mntGetColumnsWidth
        '
        Me.mntGetColumnsWidth.Index = 3
        Me.mntGetColumnsWidth.Text = "Get Columns Width"
        '
        'mntSaveToTextFile
        '
        Me.mntSaveToTextFile.Index = 4
        Me.mntSaveToTextFile.Text = "Save To Text File"
        '
        'mntCopy
        '
        Me.mntCopy.Index = 0
        Me.mntCopy.Text = "&Copy Selected Rows"
        '
        'mntMenuItemSeperator1
        '
        Me.mntMenuItemSeperator1.Index = 5
        Me.mntMenuItemSeperator1.Text = "-"
        '
        'mntSelectAll
        '
        Me.mntSelectAll.Index = 6
        Me.mntSelectAll.Text = "Select All"
        '
        'mntDeSelectAll
        '
        Me.mntDeSelectAll.Index = 7
        Me.mntDeSelectAll.Text = "DeSelect All"
        '
        'mntMenuItemSeperator2
        '
        Me.mntMenuItemSeperator2.Index = 8
        Me.mntMenuItemSeperator2.Text = "-"
        '
        'mntToggleCheckBox
        '
        Me.mntToggleCheckBox.Index = 9
        Me.mntToggleCheckBox.Text = " "
        '
        'InheritedList
        '
        Me.AllowColumnReorder = True
        Me.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ContextMenu = Me.cmPersistInfo
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FullRowSelect = True
        Me.HideSelection = False
        Me.HoverSelection = False
        Me.View = System.Windows.Forms.View.Details

    End Sub

End Class
