Partial Class frmNORVEVOAuctionMarketWatch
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

    Friend WithEvents ctlNORVEVOAuctionMarketWatch As MultiLegMW.MultiLegMW

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ctlNORVEVOAuctionMarketWatch = New MultiLegMW.MultiLegMW
        Me.SuspendLayout()
        '
        'ctlNORVEVOAuctionMarketWatch
        '
        Me.ctlNORVEVOAuctionMarketWatch.AllowDrop = True
        Me.ctlNORVEVOAuctionMarketWatch.BackColor = System.Drawing.Color.Black
        Me.ctlNORVEVOAuctionMarketWatch.ColumnHeaderImage = True
        Me.ctlNORVEVOAuctionMarketWatch.ColumnHeaderSpacing = 20
        Me.ctlNORVEVOAuctionMarketWatch.DisallowEventsOnControl = False
        Me.ctlNORVEVOAuctionMarketWatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlNORVEVOAuctionMarketWatch.GridFont = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.ctlNORVEVOAuctionMarketWatch.Location = New System.Drawing.Point(0, 19)
        Me.ctlNORVEVOAuctionMarketWatch.Name = "ctlNORVEVOAuctionMarketWatch"
        Me.ctlNORVEVOAuctionMarketWatch.SearchColumn = Nothing
        Me.ctlNORVEVOAuctionMarketWatch.Size = New System.Drawing.Size(786, 231)
        Me.ctlNORVEVOAuctionMarketWatch.StopAllChangeEffect = False
        Me.ctlNORVEVOAuctionMarketWatch.StopBackGroundBorderFill = False
        Me.ctlNORVEVOAuctionMarketWatch.StopBackGroundFill = False
        Me.ctlNORVEVOAuctionMarketWatch.StopForeGroundBorederFill = False
        Me.ctlNORVEVOAuctionMarketWatch.StopForeGroundFill = False
        Me.ctlNORVEVOAuctionMarketWatch.StopForeGroundFontFill = False
        Me.ctlNORVEVOAuctionMarketWatch.TabIndex = 0
        '
        'frmNORVEVOAuctionMarketWatch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(786, 250)
        Me.Controls.Add(Me.ctlNORVEVOAuctionMarketWatch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MyText = "BSE Indices"
        Me.Name = "frmNORVEVOAuctionMarketWatch"
        Me.Controls.SetChildIndex(Me.ctlNORVEVOAuctionMarketWatch, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
