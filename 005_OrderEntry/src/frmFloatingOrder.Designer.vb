Partial Class frmFloatingOrder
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

    Friend WithEvents pnlOrders As System.Windows.Forms.Panel
    Friend WithEvents ctlBuySellControl As OrderEntry.BuySellControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlOrders = New System.Windows.Forms.Panel
        Me.ctlBuySellControl = New OrderEntry.BuySellControl
        Me.pnlOrders.SuspendLayout()
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlOrders
        '
        Me.pnlOrders.AutoScroll = True
        Me.pnlOrders.Controls.Add(Me.ctlBuySellControl)
        Me.pnlOrders.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOrders.Location = New System.Drawing.Point(0, 0)
        Me.pnlOrders.Name = "pnlOrders"
        Me.pnlOrders.Size = New System.Drawing.Size(1150, 88)
        Me.pnlOrders.TabIndex = 0
        '
        'ctlBuySellControl
        '
        Me.ctlBuySellControl.AutoScroll = True
        Me.ctlBuySellControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlBuySellControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlBuySellControl.Location = New System.Drawing.Point(0, 0)
        Me.ctlBuySellControl.Name = "ctlBuySellControl"
        Me.ctlBuySellControl.Size = New System.Drawing.Size(1150, 88)
        Me.ctlBuySellControl.TabIndex = 0
        '
        'frmFloatingOrder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1150, 88)
        Me.Controls.Add(Me.pnlOrders)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Order Entry"
        Me.Name = "frmFloatingOrder"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Order Entry"
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlOrders, 0)
        Me.pnlOrders.ResumeLayout(False)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
