Partial Public Class frmUser
    Inherits GUI.cmpForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'Label1
        '
        Label1.Location = New System.Drawing.Point(22, 186)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(33, 16)
        Label1.SkipBackColorOverride = False
        Label1.SkipFontOverride = False
        Label1.SkipForeColorOverride = False
        Label1.TabIndex = 62
        Label1.Text = "Email"
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.BackColor = System.Drawing.SystemColors.Control
        Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Label2.Location = New System.Drawing.Point(256, 163)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(63, 16)
        Label2.SkipBackColorOverride = False
        Label2.SkipFontOverride = False
        Label2.SkipForeColorOverride = False
        Label2.TabIndex = 61
        Label2.Text = "FaxNumber"
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.BackColor = System.Drawing.SystemColors.Control
        Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Label3.Location = New System.Drawing.Point(256, 141)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(48, 16)
        Label3.SkipBackColorOverride = False
        Label3.SkipFontOverride = False
        Label3.SkipForeColorOverride = False
        Label3.TabIndex = 60
        Label3.Text = "PinCode"
        '
        'Label4
        '
        Label4.AutoSize = True
        Label4.BackColor = System.Drawing.SystemColors.Control
        Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Label4.Location = New System.Drawing.Point(256, 119)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(31, 16)
        Label4.SkipBackColorOverride = False
        Label4.SkipFontOverride = False
        Label4.SkipForeColorOverride = False
        Label4.TabIndex = 59
        Label4.Text = "State"
        '
        'Label5
        '
        Label5.AutoSize = True
        Label5.BackColor = System.Drawing.SystemColors.Control
        Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Label5.Location = New System.Drawing.Point(22, 97)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(32, 16)
        Label5.SkipBackColorOverride = False
        Label5.SkipFontOverride = False
        Label5.SkipForeColorOverride = False
        Label5.TabIndex = 58
        Label5.Text = "Line3"
        '
        'Label6
        '
        Label6.AutoSize = True
        Label6.BackColor = System.Drawing.SystemColors.Control
        Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Label6.Location = New System.Drawing.Point(22, 52)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(32, 16)
        Label6.SkipBackColorOverride = False
        Label6.SkipFontOverride = False
        Label6.SkipForeColorOverride = False
        Label6.TabIndex = 57
        Label6.Text = "Line1"
        '
        'Label7
        '
        Label7.AutoSize = True
        Label7.BackColor = System.Drawing.SystemColors.Control
        Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Label7.Location = New System.Drawing.Point(22, 163)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(77, 16)
        Label7.SkipBackColorOverride = False
        Label7.SkipFontOverride = False
        Label7.SkipForeColorOverride = False
        Label7.TabIndex = 56
        Label7.Text = "PhoneNumber"
        '
        'Label8
        '
        Label8.AutoSize = True
        Label8.BackColor = System.Drawing.SystemColors.Control
        Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Label8.Location = New System.Drawing.Point(22, 141)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(44, 16)
        Label8.SkipBackColorOverride = False
        Label8.SkipFontOverride = False
        Label8.SkipForeColorOverride = False
        Label8.TabIndex = 55
        Label8.Text = "Country"
        '
        'Label9
        '
        Label9.AutoSize = True
        Label9.BackColor = System.Drawing.SystemColors.Control
        Label9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Label9.Location = New System.Drawing.Point(22, 119)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(24, 16)
        Label9.SkipBackColorOverride = False
        Label9.SkipFontOverride = False
        Label9.SkipForeColorOverride = False
        Label9.TabIndex = 54
        Label9.Text = "City"
        '
        'Label10
        '
        Label10.AutoSize = True
        Label10.BackColor = System.Drawing.SystemColors.Control
        Label10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Label10.Location = New System.Drawing.Point(22, 74)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(32, 16)
        Label10.SkipBackColorOverride = False
        Label10.SkipFontOverride = False
        Label10.SkipForeColorOverride = False
        Label10.TabIndex = 53
        Label10.Text = "Line2"
        '
        'Label11
        '
        Label11.AutoSize = True
        Label11.BackColor = System.Drawing.SystemColors.Control
        Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Label11.Location = New System.Drawing.Point(15, 30)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(64, 16)
        Label11.SkipBackColorOverride = False
        Label11.SkipFontOverride = False
        Label11.SkipForeColorOverride = False
        Label11.TabIndex = 52
        Label11.Text = "* User Type"
        '
        'Label12
        '
        Label12.AutoSize = True
        Label12.BackColor = System.Drawing.SystemColors.Control
        Label12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Label12.Location = New System.Drawing.Point(ROW_COUNT, 7)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(81, 16)
        Label12.SkipBackColorOverride = False
        Label12.SkipFontOverride = False
        Label12.SkipForeColorOverride = False
        Label12.TabIndex = 89
        Label12.Text = "* Address Type"
        '
        'pnlAllControls
        '
        Me.pnlAllControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllControls.Controls.Add(Me.tabUserDetails)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 0)
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.Size = New System.Drawing.Size(687, 552)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.TabIndex = 4

        '
        'frmUser
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(932, 574)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlUserSearch)
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(940, 543)
        Me.MyText = "User Details"
        Me.Name = "frmUser"
        Me.Text = "User Details"
        Me.Controls.SetChildIndex(Me.pnlUserSearch, 0)
        Me.Controls.SetChildIndex(Me.sbarStatusBar, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        CType(Me.sbpTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUserSearch.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.tabUserDetails.ResumeLayout(False)
        Me.tapUser.ResumeLayout(False)
        Me.grpUSFlags.ResumeLayout(False)
        Me.tapContractMargin.ResumeLayout(False)
        Me.tapMarkToMarket.ResumeLayout(False)
        Me.tapTradingRights.ResumeLayout(False)
        Me.tapAddress.ResumeLayout(False)
        Me.tapRightsLimits.ResumeLayout(False)
        Me.tapUserProfiles.ResumeLayout(False)
        Me.tapUserConfiguration.ResumeLayout(False)
        Me.tapAddress1.ResumeLayout(False)
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
