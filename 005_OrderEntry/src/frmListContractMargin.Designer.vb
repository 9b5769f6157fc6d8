Partial Public Class frmListContractMargin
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

	Friend WithEvents ctlListContractMargin As UserConfiguration.ListContractMargin

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.ctlListContractMargin = New UserConfiguration.ListContractMargin()
		CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'sbarStatusBar
		'
		Me.sbarStatusBar.Location = New System.Drawing.Point(0, 535)
		Me.sbarStatusBar.Name = "sbarStatusBar"
		Me.sbarStatusBar.Size = New System.Drawing.Size(632, 22)
		'
		'ctlListContractMargin
		'
		Me.ctlListContractMargin.BackColor = System.Drawing.SystemColors.Control
		Me.ctlListContractMargin.BackofficeId = Nothing
		Me.ctlListContractMargin.CalledForm = Nothing
		Me.ctlListContractMargin.ContractMargin = Nothing
		Me.ctlListContractMargin.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ctlListContractMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.ctlListContractMargin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ctlListContractMargin.IsMdiChild = False
		Me.ctlListContractMargin.Location = New System.Drawing.Point(0, 0)
		Me.ctlListContractMargin.LoginId = Nothing
		Me.ctlListContractMargin.MakeSearchPnlDockable = False
		Me.ctlListContractMargin.Name = "ctlListContractMargin"
		Me.ctlListContractMargin.ProfileId = Nothing
		Me.ctlListContractMargin.ProfileName = Nothing
		Me.ctlListContractMargin.ProfileVisible = False
		Me.ctlListContractMargin.ShowContractMargin = False
		Me.ctlListContractMargin.Size = New System.Drawing.Size(632, 535)
		Me.ctlListContractMargin.SkipOverride = False
		Me.ctlListContractMargin.TabIndex = 3
		Me.ctlListContractMargin.UseAcceptButton = True
		Me.ctlListContractMargin.UseCancelButton = True
		'
		'frmListContractMargin
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(632, 557)
		Me.Controls.Add(Me.ctlListContractMargin)
		Me.MinimumSize = New System.Drawing.Size(640, 400)
		Me.MyText = "Contract Margin"
		Me.Name = "frmListContractMargin"
		Me.Text = "Contract Margin"
		Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
		Me.Controls.SetChildIndex(Me.ctlListContractMargin, 0)
		CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
