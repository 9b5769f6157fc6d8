Partial Public Class frmMessages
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

    Friend WithEvents lstMessages As System.Windows.Forms.ListBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents mnuMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents mntSaveToText As System.Windows.Forms.MenuItem
    Friend WithEvents mntCopy As System.Windows.Forms.MenuItem
    Friend WithEvents fdgSaveBroadcast As System.Windows.Forms.SaveFileDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstMessages = New System.Windows.Forms.ListBox
        Me.mnuMenu = New System.Windows.Forms.ContextMenu
        Me.mntSaveToText = New System.Windows.Forms.MenuItem
        Me.mntCopy = New System.Windows.Forms.MenuItem
        Me.btnClose = New System.Windows.Forms.Button
        Me.fdgSaveBroadcast = New System.Windows.Forms.SaveFileDialog
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbarStatusBar
        '
        Me.sbarStatusBar.Location = New System.Drawing.Point(0, 82)
        Me.sbarStatusBar.Name = "sbarStatusBar"
        Me.sbarStatusBar.Size = New System.Drawing.Size(832, 22)
        '
        'lstMessages
        '
        Me.lstMessages.ContextMenu = Me.mnuMenu
        Me.lstMessages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstMessages.Location = New System.Drawing.Point(0, 19)
        Me.lstMessages.Name = "lstMessages"
        Me.lstMessages.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstMessages.Size = New System.Drawing.Size(832, 56)
        Me.lstMessages.TabIndex = 0
        '
        'mnuMenu
        '
        Me.mnuMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mntSaveToText, Me.mntCopy})
        '
        'mntSaveToText
        '
        Me.mntSaveToText.Index = 0
        Me.mntSaveToText.Text = "&Save to Text File"
        '
        'mntCopy
        '
        Me.mntCopy.Index = 1
        Me.mntCopy.Text = "&Copy"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(576, 80)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 16)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "&Close"
        Me.btnClose.Visible = False
        '
        'frmMessages
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(832, 104)
        Me.Controls.Add(Me.lstMessages)
        Me.Controls.Add(Me.btnClose)
        Me.KeyPreview = True
        Me.MyText = "Messages"
        Me.Name = "frmMessages"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.lstMessages, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
