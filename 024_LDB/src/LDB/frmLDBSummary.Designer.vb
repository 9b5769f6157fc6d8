Namespace LDB
    Partial Public Class frmLDBSummary
        Inherits System.Windows.Forms.Form

        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        Friend WithEvents lvwStatistics As System.Windows.Forms.ListView
        Friend WithEvents colTable As System.Windows.Forms.ColumnHeader
        Friend WithEvents colRows As System.Windows.Forms.ColumnHeader
        Friend WithEvents lblStatus As System.Windows.Forms.Label
        Friend WithEvents btnFix As System.Windows.Forms.Button
        Friend WithEvents btnClose As System.Windows.Forms.Button

        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.lvwStatistics = New System.Windows.Forms.ListView
            Me.colTable = New System.Windows.Forms.ColumnHeader
            Me.colRows = New System.Windows.Forms.ColumnHeader
            Me.lblStatus = New System.Windows.Forms.Label
            Me.btnFix = New System.Windows.Forms.Button
            Me.btnClose = New System.Windows.Forms.Button
            Me.SuspendLayout()
            '
            'lvwStatistics
            '
            Me.lvwStatistics.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colTable, Me.colRows})
            Me.lvwStatistics.FullRowSelect = True
            Me.lvwStatistics.Location = New System.Drawing.Point(8, 8)
            Me.lvwStatistics.Name = "lvwStatistics"
            Me.lvwStatistics.Size = New System.Drawing.Size(320, 184)
            Me.lvwStatistics.TabIndex = 0
            Me.lvwStatistics.View = System.Windows.Forms.View.Details
            '
            'colTable
            '
            Me.colTable.Text = "Table"
            Me.colTable.Width = 200
            '
            'colRows
            '
            Me.colRows.Text = "Rows"
            Me.colRows.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            Me.colRows.Width = 100
            '
            'lblStatus
            '
            Me.lblStatus.Location = New System.Drawing.Point(8, 200)
            Me.lblStatus.Name = "lblStatus"
            Me.lblStatus.Size = New System.Drawing.Size(320, 32)
            Me.lblStatus.TabIndex = 1
            '
            'btnFix
            '
            Me.btnFix.Location = New System.Drawing.Point(168, 240)
            Me.btnFix.Name = "btnFix"
            Me.btnFix.Size = New System.Drawing.Size(75, 23)
            Me.btnFix.TabIndex = 2
            Me.btnFix.Text = "Fix"
            '
            'btnClose
            '
            Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnClose.Location = New System.Drawing.Point(253, 240)
            Me.btnClose.Name = "btnClose"
            Me.btnClose.Size = New System.Drawing.Size(75, 23)
            Me.btnClose.TabIndex = 3
            Me.btnClose.Text = "Close"
            '
            'frmLDBSummary
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.CancelButton = Me.btnClose
            Me.ClientSize = New System.Drawing.Size(336, 272)
            Me.Controls.Add(Me.btnClose)
            Me.Controls.Add(Me.btnFix)
            Me.Controls.Add(Me.lblStatus)
            Me.Controls.Add(Me.lvwStatistics)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmLDBSummary"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "LDB Summary"
            Me.ResumeLayout(False)

        End Sub
    End Class
End Namespace
