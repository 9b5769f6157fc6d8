Partial Class frmOrderDetails
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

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

    Friend WithEvents lvwOrderDetails As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colValue As System.Windows.Forms.ColumnHeader

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lvwOrderDetails = New System.Windows.Forms.ListView
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colValue = New System.Windows.Forms.ColumnHeader
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lvwOrderDetails
        '
        Me.lvwOrderDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colValue})
        Me.lvwOrderDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwOrderDetails.FullRowSelect = True
        Me.lvwOrderDetails.GridLines = True
        Me.lvwOrderDetails.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwOrderDetails.Location = New System.Drawing.Point(0, 0)
        Me.lvwOrderDetails.MultiSelect = False
        Me.lvwOrderDetails.Name = "lvwOrderDetails"
        Me.lvwOrderDetails.Size = New System.Drawing.Size(280, 240)
        Me.lvwOrderDetails.TabIndex = 0
        Me.lvwOrderDetails.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "Field"
        Me.colName.Width = 130
        '
        'colValue
        '
        Me.colValue.Text = "Value"
        Me.colValue.Width = 130
        '
        'frmOrderDetails
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(280, 240)
        Me.Controls.Add(Me.lvwOrderDetails)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Order Details"
        Me.Name = "frmOrderDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Order Details"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.lvwOrderDetails, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
