Partial Class frmUser

    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()

        txtADLine2.TabIndex = 4
        txtADLine2.Text = ""
        lblADEmail.AutoSize = True
        lblADEmail.BackColor = System.Drawing.SystemColors.Control
        lblADEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblADEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblADEmail.ForeColor = System.Drawing.SystemColors.ControlText
        lblADEmail.Location = New System.Drawing.Point(16, 186)
        lblADEmail.Name = "lblADEmail"
        lblADEmail.Size = New System.Drawing.Size(33, 16)
        lblADEmail.SkipBackColorOverride = False
        lblADEmail.SkipFontOverride = False
        lblADEmail.SkipForeColorOverride = False
        lblADEmail.TabIndex = 12
        lblADEmail.Text = "Email"
        lblADFaxNumber.AutoSize = True
        lblADFaxNumber.BackColor = System.Drawing.SystemColors.Control
        lblADFaxNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblADFaxNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblADFaxNumber.ForeColor = System.Drawing.SystemColors.ControlText
        lblADFaxNumber.Location = New System.Drawing.Point(240, 163)
        lblADFaxNumber.Name = "lblADFaxNumber"
        lblADFaxNumber.Size = New System.Drawing.Size(63, 16)
        lblADFaxNumber.SkipBackColorOverride = False
        lblADFaxNumber.SkipFontOverride = False
        lblADFaxNumber.SkipForeColorOverride = False
        lblADFaxNumber.TabIndex = 11
        lblADFaxNumber.Text = "FaxNumber"
        lblADPinCode.AutoSize = True
        lblADPinCode.BackColor = System.Drawing.SystemColors.Control
        lblADPinCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblADPinCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblADPinCode.ForeColor = System.Drawing.SystemColors.ControlText
        lblADPinCode.Location = New System.Drawing.Point(240, 141)
        lblADPinCode.Name = "lblADPinCode"
        lblADPinCode.Size = New System.Drawing.Size(48, 16)
        lblADPinCode.SkipBackColorOverride = False
        lblADPinCode.SkipFontOverride = False
        lblADPinCode.SkipForeColorOverride = False
        lblADPinCode.TabIndex = 10
        lblADPinCode.Text = "PinCode"
        lblADState.AutoSize = True
        lblADState.BackColor = System.Drawing.SystemColors.Control
        lblADState.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblADState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblADState.ForeColor = System.Drawing.SystemColors.ControlText
        lblADState.Location = New System.Drawing.Point(240, 119)
        lblADState.Name = "lblADState"
        lblADState.Size = New System.Drawing.Size(31, 16)
        lblADState.SkipBackColorOverride = False
        lblADState.SkipFontOverride = False
        lblADState.SkipForeColorOverride = False
        lblADState.TabIndex = 9
        lblADState.Text = "State"
        lblADLine3.AutoSize = True
        lblADLine3.BackColor = System.Drawing.SystemColors.Control
        lblADLine3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblADLine3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblADLine3.ForeColor = System.Drawing.SystemColors.ControlText
        lblADLine3.Location = New System.Drawing.Point(16, 97)
        lblADLine3.Name = "lblADLine3"
        lblADLine3.Size = New System.Drawing.Size(32, 16)
        lblADLine3.SkipBackColorOverride = False
        lblADLine3.SkipFontOverride = False
        lblADLine3.SkipForeColorOverride = False
        lblADLine3.TabIndex = 8
        lblADLine3.Text = "Line3"
        lblADLine1.AutoSize = True
        lblADLine1.BackColor = System.Drawing.SystemColors.Control
        lblADLine1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblADLine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblADLine1.ForeColor = System.Drawing.SystemColors.ControlText
        lblADLine1.Location = New System.Drawing.Point(16, 52)
        lblADLine1.Name = "lblADLine1"
        lblADLine1.Size = New System.Drawing.Size(32, 16)
        lblADLine1.SkipBackColorOverride = False
        lblADLine1.SkipFontOverride = False
        lblADLine1.SkipForeColorOverride = False
        lblADLine1.TabIndex = 7
        lblADLine1.Text = "Line1"
        lblADEntityId.AutoSize = True
        lblADEntityId.BackColor = System.Drawing.SystemColors.Control
        lblADEntityId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblADEntityId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblADEntityId.ForeColor = System.Drawing.SystemColors.ControlText
        lblADEntityId.Location = New System.Drawing.Point(240, 15)
        lblADEntityId.Name = "lblADEntityId"
        lblADEntityId.Size = New System.Drawing.Size(48, 16)
        lblADEntityId.SkipBackColorOverride = False
        lblADEntityId.SkipFontOverride = False
        lblADEntityId.SkipForeColorOverride = False
        lblADEntityId.TabIndex = 6
        lblADEntityId.Text = "* User Id"
        lblADPhoneNumber.AutoSize = True
        lblADPhoneNumber.BackColor = System.Drawing.SystemColors.Control
        lblADPhoneNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblADPhoneNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblADPhoneNumber.ForeColor = System.Drawing.SystemColors.ControlText
        lblADPhoneNumber.Location = New System.Drawing.Point(16, 163)
        lblADPhoneNumber.Name = "lblADPhoneNumber"
        lblADPhoneNumber.Size = New System.Drawing.Size(77, 16)
        lblADPhoneNumber.SkipBackColorOverride = False
        lblADPhoneNumber.SkipFontOverride = False
        lblADPhoneNumber.SkipForeColorOverride = False
        lblADPhoneNumber.TabIndex = 5
        lblADPhoneNumber.Text = "PhoneNumber"
        lblADCountry.AutoSize = True
        lblADCountry.BackColor = System.Drawing.SystemColors.Control
        lblADCountry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblADCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblADCountry.ForeColor = System.Drawing.SystemColors.ControlText
        lblADCountry.Location = New System.Drawing.Point(16, 141)
        lblADCountry.Name = "lblADCountry"
        lblADCountry.Size = New System.Drawing.Size(44, 16)
        lblADCountry.SkipBackColorOverride = False
        lblADCountry.SkipFontOverride = False
        lblADCountry.SkipForeColorOverride = False
        lblADCountry.TabIndex = 4
        lblADCountry.Text = "Country"
        lblADCity.AutoSize = True
        lblADCity.BackColor = System.Drawing.SystemColors.Control
        lblADCity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblADCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblADCity.ForeColor = System.Drawing.SystemColors.ControlText
        lblADCity.Location = New System.Drawing.Point(16, 119)
        lblADCity.Name = "lblADCity"
        lblADCity.Size = New System.Drawing.Size(24, 16)
        lblADCity.SkipBackColorOverride = False
        lblADCity.SkipFontOverride = False
        lblADCity.SkipForeColorOverride = False
        lblADCity.TabIndex = 3
        lblADCity.Text = "City"
        lblADLine2.AutoSize = True
        lblADLine2.BackColor = System.Drawing.SystemColors.Control
        lblADLine2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblADLine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblADLine2.ForeColor = System.Drawing.SystemColors.ControlText
        lblADLine2.Location = New System.Drawing.Point(16, 74)
        lblADLine2.Name = "lblADLine2"
        lblADLine2.Size = New System.Drawing.Size(32, 16)
        lblADLine2.SkipBackColorOverride = False
        lblADLine2.SkipFontOverride = False
        lblADLine2.SkipForeColorOverride = False
        lblADLine2.TabIndex = 2
        lblADLine2.Text = "Line2"
        lblADEntityType.AutoSize = True
        lblADEntityType.BackColor = System.Drawing.SystemColors.Control
        lblADEntityType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblADEntityType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblADEntityType.ForeColor = System.Drawing.SystemColors.ControlText
        lblADEntityType.Location = New System.Drawing.Point(9, 30)
        lblADEntityType.Name = "lblADEntityType"
        lblADEntityType.Size = New System.Drawing.Size(64, 16)
        lblADEntityType.SkipBackColorOverride = False
        lblADEntityType.SkipFontOverride = False
        lblADEntityType.SkipForeColorOverride = False
        lblADEntityType.TabIndex = 1
        lblADEntityType.Text = "* User Type"
        lblADType.AutoSize = True
        lblADType.BackColor = System.Drawing.SystemColors.Control
        lblADType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblADType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblADType.ForeColor = System.Drawing.SystemColors.ControlText
        lblADType.Location = New System.Drawing.Point(9, 15)
        lblADType.Name = "lblADType"
        lblADType.Size = New System.Drawing.Size(81, 16)
        lblADType.SkipBackColorOverride = False
        lblADType.SkipFontOverride = False
        lblADType.SkipForeColorOverride = False
        lblADType.TabIndex = 0
        lblADType.Text = "* Address Type"
        Me.tapRightsLimits.BackColor = System.Drawing.SystemColors.Control
        Me.tapRightsLimits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapRightsLimits.Controls.Add(Me.ctlListRightLimits)
        Me.tapRightsLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapRightsLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapRightsLimits.Location = New System.Drawing.Point(4, 25)
        Me.tapRightsLimits.MyText = "Right Limits "
        Me.tapRightsLimits.Name = "tapRightsLimits"
        Me.tapRightsLimits.ShowCloseButton = False
        Me.tapRightsLimits.Size = New System.Drawing.Size(679, 523)
        Me.tapRightsLimits.TabIndex = 5
        Me.tapRightsLimits.Text = "Right Limits "
        Me.ctlListRightLimits.BackColor = System.Drawing.SystemColors.Control
        Me.ctlListRightLimits.BackofficeId = Nothing
        Me.ctlListRightLimits.CalledForm = Nothing
        Me.ctlListRightLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListRightLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListRightLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlListRightLimits.IsMdiChild = False
        Me.ctlListRightLimits.Location = New System.Drawing.Point(0, 0)
        Me.ctlListRightLimits.LoginId = Nothing
        Me.ctlListRightLimits.MakeDockableSearchPnl = True
        Me.ctlListRightLimits.Name = "ctlListRightLimits"
        Me.ctlListRightLimits.ProfileId = Nothing
        Me.ctlListRightLimits.ProfileName = Nothing
        Me.ctlListRightLimits.ProfileVisible = False
        Me.ctlListRightLimits.RightsLimits = Nothing
        Me.ctlListRightLimits.ShowRightsLimits = False
        Me.ctlListRightLimits.Size = New System.Drawing.Size(679, 523)
        Me.ctlListRightLimits.SkipOverride = False
        Me.ctlListRightLimits.TabIndex = 0
        Me.ctlListRightLimits.UseAcceptButton = False
        Me.ctlListRightLimits.UseCancelButton = False
        Me.tapUserProfiles.BackColor = System.Drawing.SystemColors.Control
        Me.tapUserProfiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapUserProfiles.Controls.Add(Me.btnCancelUserProfiles)
        Me.tapUserProfiles.Controls.Add(Me.btnEditUserProfiles)
        Me.tapUserProfiles.Controls.Add(Me.btnSaveUserProfiles)
        Me.tapUserProfiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapUserProfiles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapUserProfiles.Location = New System.Drawing.Point(4, 25)
        Me.tapUserProfiles.MyText = "User Profiles "
        Me.tapUserProfiles.Name = "tapUserProfiles"
        Me.tapUserProfiles.ShowCloseButton = False
        Me.tapUserProfiles.Size = New System.Drawing.Size(679, 523)
        Me.tapUserProfiles.TabIndex = 7
        Me.tapUserProfiles.Text = "User Profiles "
        Me.btnCancelUserProfiles.ChangeBackGroundImageAtRunTime = False
        Me.btnCancelUserProfiles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelUserProfiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancelUserProfiles.Location = New System.Drawing.Point(400, 240)
        Me.btnCancelUserProfiles.Name = "btnCancelUserProfiles"
        Me.btnCancelUserProfiles.OverrideForeColor = False
        Me.btnCancelUserProfiles.Size = New System.Drawing.Size(60, 20)
        Me.btnCancelUserProfiles.TabIndex = 120
        Me.btnCancelUserProfiles.Text = "&Cancel"
        Me.btnEditUserProfiles.ChangeBackGroundImageAtRunTime = False
        Me.btnEditUserProfiles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditUserProfiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEditUserProfiles.Location = New System.Drawing.Point(248, 240)
        Me.btnEditUserProfiles.Name = "btnEditUserProfiles"
        Me.btnEditUserProfiles.OverrideForeColor = False
        Me.btnEditUserProfiles.Size = New System.Drawing.Size(60, 20)
        Me.btnEditUserProfiles.TabIndex = 118
        Me.btnEditUserProfiles.Text = "&Edit"
        Me.btnSaveUserProfiles.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveUserProfiles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveUserProfiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveUserProfiles.Location = New System.Drawing.Point(324, 240)
        Me.btnSaveUserProfiles.Name = "btnSaveUserProfiles"
        Me.btnSaveUserProfiles.OverrideForeColor = False
        Me.btnSaveUserProfiles.Size = New System.Drawing.Size(60, 20)
        Me.btnSaveUserProfiles.TabIndex = 119
        Me.btnSaveUserProfiles.Text = "&Save"
        Me.tapUserConfiguration.BackColor = System.Drawing.SystemColors.Control
        Me.tapUserConfiguration.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapUserConfiguration.Controls.Add(Me.ctlUserConfigurationDetails)
        Me.tapUserConfiguration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapUserConfiguration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapUserConfiguration.Location = New System.Drawing.Point(4, 25)
        Me.tapUserConfiguration.MyText = "User Configuration "
        Me.tapUserConfiguration.Name = "tapUserConfiguration"
        Me.tapUserConfiguration.ShowCloseButton = False
        Me.tapUserConfiguration.Size = New System.Drawing.Size(679, 523)
        Me.tapUserConfiguration.TabIndex = 8
        Me.tapUserConfiguration.Text = "User Configuration "
        Me.ctlUserConfigurationDetails.AutoScroll = True
        Me.ctlUserConfigurationDetails.BackColor = System.Drawing.SystemColors.Control
        Me.ctlUserConfigurationDetails.BackofficeId = Nothing
        Me.ctlUserConfigurationDetails.BusinessLayer = Nothing
        Me.ctlUserConfigurationDetails.CallingForm = Nothing
        Me.ctlUserConfigurationDetails.ConnectionParameters = Nothing
        Me.ctlUserConfigurationDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlUserConfigurationDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlUserConfigurationDetails.GetDataFromServer = Nothing
        Me.ctlUserConfigurationDetails.Id = "0"
        Me.ctlUserConfigurationDetails.IsMdiChild = False
        Me.ctlUserConfigurationDetails.ListUserConfiguration = Nothing
        Me.ctlUserConfigurationDetails.Location = New System.Drawing.Point(50, 0)
        Me.ctlUserConfigurationDetails.LoginId = Nothing
        Me.ctlUserConfigurationDetails.Name = "ctlUserConfigurationDetails"
        Me.ctlUserConfigurationDetails.ProfileId = Nothing
        Me.ctlUserConfigurationDetails.ProfileName = Nothing
        Me.ctlUserConfigurationDetails.ProfileVisible = True
        Me.ctlUserConfigurationDetails.Size = New System.Drawing.Size(504, 496)
        Me.ctlUserConfigurationDetails.SkipOverride = False
        Me.ctlUserConfigurationDetails.TabIndex = 0
        Me.ctlUserConfigurationDetails.UseAcceptButton = True
        Me.ctlUserConfigurationDetails.UseCancelButton = True
        Me.ctlUserConfigurationDetails.UserId = Nothing
        Me.tapAddress1.AutoScroll = True
        Me.tapAddress1.BackColor = System.Drawing.SystemColors.Control
        Me.tapAddress1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapAddress1.Controls.Add(Me.lblMandatory2)
        Me.tapAddress1.Controls.Add(Me.btnCloseAddress)
        Me.tapAddress1.Controls.Add(Me.lblADEntityId1)
        Me.tapAddress1.Controls.Add(Me.btnCancelUserAddress1)
        Me.tapAddress1.Controls.Add(Me.txtADROWSTATE1)
        Me.tapAddress1.Controls.Add(Me.cboADEntityType1)
        Me.tapAddress1.Controls.Add(Me.cboADType1)
        Me.tapAddress1.Controls.Add(Me.btnSaveAddress1)
        Me.tapAddress1.Controls.Add(Me.btnEditUserAddress1)
        Me.tapAddress1.Controls.Add(Me.btnAddUserAddress1)
        Me.tapAddress1.Controls.Add(Me.txtADFIELD41)
        Me.tapAddress1.Controls.Add(Me.txtADCreatedBy1)
        Me.tapAddress1.Controls.Add(Me.txtADCreatedAt1)
        Me.tapAddress1.Controls.Add(Me.txtADFIELD11)
        Me.tapAddress1.Controls.Add(Me.txtADLastUpdatedAt1)
        Me.tapAddress1.Controls.Add(Me.txtADID1)
        Me.tapAddress1.Controls.Add(Me.txtADFIELD31)
        Me.tapAddress1.Controls.Add(Me.txtADFIELD21)
        Me.tapAddress1.Controls.Add(Me.txtADLastUpdateBy1)
        Me.tapAddress1.Controls.Add(Me.txtADEmail1)
        Me.tapAddress1.Controls.Add(Me.txtADFaxNumber1)
        Me.tapAddress1.Controls.Add(Me.txtADPinCode1)
        Me.tapAddress1.Controls.Add(Me.txtADState1)
        Me.tapAddress1.Controls.Add(Me.txtADLine31)
        Me.tapAddress1.Controls.Add(Me.txtADLine11)
        Me.tapAddress1.Controls.Add(Me.txtADEntityId1)
        Me.tapAddress1.Controls.Add(Me.txtADPhoneNumber1)
        Me.tapAddress1.Controls.Add(Me.txtADCountry1)
        Me.tapAddress1.Controls.Add(Me.txtADCity1)
        Me.tapAddress1.Controls.Add(Me.txtADLine21)
        Me.tapAddress1.Controls.Add(Me.Label1)
        Me.tapAddress1.Controls.Add(Me.Label2)
        Me.tapAddress1.Controls.Add(Me.Label3)
        Me.tapAddress1.Controls.Add(Me.Label4)
        Me.tapAddress1.Controls.Add(Me.Label5)
        Me.tapAddress1.Controls.Add(Me.Label6)
        Me.tapAddress1.Controls.Add(Me.Label7)
        Me.tapAddress1.Controls.Add(Me.Label8)
        Me.tapAddress1.Controls.Add(Me.Label9)
        Me.tapAddress1.Controls.Add(Me.Label10)
        Me.tapAddress1.Controls.Add(Me.Label11)
        Me.tapAddress1.Controls.Add(Me.Label12)
        Me.tapAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapAddress1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapAddress1.Location = New System.Drawing.Point(4, 25)
        Me.tapAddress1.MyText = "Off Address "
        Me.tapAddress1.Name = "tapAddress1"
        Me.tapAddress1.ShowCloseButton = False
        Me.tapAddress1.Size = New System.Drawing.Size(679, 523)
        Me.tapAddress1.TabIndex = 2
        Me.tapAddress1.Text = "Off Address "
        Me.lblMandatory2.AutoSize = True
        Me.lblMandatory2.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMandatory2.Location = New System.Drawing.Point(24, 238)
        Me.lblMandatory2.Name = "lblMandatory2"
        Me.lblMandatory2.Size = New System.Drawing.Size(159, 16)
        Me.lblMandatory2.SkipBackColorOverride = False
        Me.lblMandatory2.SkipFontOverride = False
        Me.lblMandatory2.SkipForeColorOverride = False
        Me.lblMandatory2.TabIndex = 118
        Me.lblMandatory2.Text = "* Represents Mandatory Fields"
        Me.btnCloseAddress.ChangeBackGroundImageAtRunTime = False
        Me.btnCloseAddress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCloseAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCloseAddress.Location = New System.Drawing.Point(452, 215)
        Me.btnCloseAddress.Name = "btnCloseAddress"
        Me.btnCloseAddress.OverrideForeColor = False
        Me.btnCloseAddress.Size = New System.Drawing.Size(60, 20)
        Me.btnCloseAddress.TabIndex = 92
        Me.btnCloseAddress.Text = "&Close"
        Me.lblADEntityId1.AutoSize = True
        Me.lblADEntityId1.BackColor = System.Drawing.SystemColors.Control
        Me.lblADEntityId1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblADEntityId1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblADEntityId1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblADEntityId1.Location = New System.Drawing.Point(249, 7)
        Me.lblADEntityId1.Name = "lblADEntityId1"
        Me.lblADEntityId1.Size = New System.Drawing.Size(48, 16)
        Me.lblADEntityId1.SkipBackColorOverride = False
        Me.lblADEntityId1.SkipFontOverride = False
        Me.lblADEntityId1.SkipForeColorOverride = False
        Me.lblADEntityId1.TabIndex = 91
        Me.lblADEntityId1.Text = "* User Id"
        Me.btnCancelUserAddress1.ChangeBackGroundImageAtRunTime = False
        Me.btnCancelUserAddress1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelUserAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancelUserAddress1.Location = New System.Drawing.Point(388, 215)
        Me.btnCancelUserAddress1.Name = "btnCancelUserAddress1"
        Me.btnCancelUserAddress1.OverrideForeColor = False
        Me.btnCancelUserAddress1.Size = New System.Drawing.Size(60, 20)
        Me.btnCancelUserAddress1.TabIndex = 16
        Me.btnCancelUserAddress1.Text = "&Cancel"
        Me.txtADROWSTATE1.BackColor = System.Drawing.Color.White
        Me.txtADROWSTATE1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADROWSTATE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADROWSTATE1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADROWSTATE1.Location = New System.Drawing.Point(416, 408)
        Me.txtADROWSTATE1.Name = "txtADROWSTATE1"
        Me.txtADROWSTATE1.TabIndex = 88
        Me.txtADROWSTATE1.Text = ""
        Me.txtADROWSTATE1.Visible = False
        Me.cboADEntityType1.BackColor = System.Drawing.Color.White
        Me.cboADEntityType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboADEntityType1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboADEntityType1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboADEntityType1.Items.AddRange(New Object() {"User", "Employee"})
        Me.cboADEntityType1.Location = New System.Drawing.Point(103, 30)
        Me.cboADEntityType1.Name = "cboADEntityType1"
        Me.cboADEntityType1.Size = New System.Drawing.Size(136, 21)
        Me.cboADEntityType1.TabIndex = 1
        Me.cboADType1.BackColor = System.Drawing.Color.White
        Me.cboADType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboADType1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboADType1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboADType1.Items.AddRange(New Object() {"Residence", "Office", "Permanent", "Communication"})
        Me.cboADType1.Location = New System.Drawing.Point(103, 7)
        Me.cboADType1.Name = "cboADType1"
        Me.cboADType1.Size = New System.Drawing.Size(136, 21)
        Me.cboADType1.TabIndex = 0
        Me.btnSaveAddress1.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveAddress1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveAddress1.Location = New System.Drawing.Point(324, 215)
        Me.btnSaveAddress1.Name = "btnSaveAddress1"
        Me.btnSaveAddress1.OverrideForeColor = False
        Me.btnSaveAddress1.Size = New System.Drawing.Size(60, 20)
        Me.btnSaveAddress1.TabIndex = 15
        Me.btnSaveAddress1.Text = "&Save"
        Me.btnEditUserAddress1.ChangeBackGroundImageAtRunTime = False
        Me.btnEditUserAddress1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditUserAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEditUserAddress1.Location = New System.Drawing.Point(260, 215)
        Me.btnEditUserAddress1.Name = "btnEditUserAddress1"
        Me.btnEditUserAddress1.OverrideForeColor = False
        Me.btnEditUserAddress1.Size = New System.Drawing.Size(60, 20)
        Me.btnEditUserAddress1.TabIndex = 14
        Me.btnEditUserAddress1.Text = "&Edit"
        Me.btnAddUserAddress1.ChangeBackGroundImageAtRunTime = False
        Me.btnAddUserAddress1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddUserAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddUserAddress1.Location = New System.Drawing.Point(196, 215)
        Me.btnAddUserAddress1.Name = "btnAddUserAddress1"
        Me.btnAddUserAddress1.OverrideForeColor = False
        Me.btnAddUserAddress1.Size = New System.Drawing.Size(60, 20)
        Me.btnAddUserAddress1.TabIndex = 13
        Me.btnAddUserAddress1.Text = "&Add"
        Me.txtADFIELD41.BackColor = System.Drawing.Color.White
        Me.txtADFIELD41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADFIELD41.Location = New System.Drawing.Point(416, 384)
        Me.txtADFIELD41.Name = "txtADFIELD41"
        Me.txtADFIELD41.TabIndex = 82
        Me.txtADFIELD41.Text = ""
        Me.txtADFIELD41.Visible = False
        Me.txtADCreatedBy1.BackColor = System.Drawing.Color.White
        Me.txtADCreatedBy1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCreatedBy1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCreatedBy1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADCreatedBy1.Location = New System.Drawing.Point(104, 384)
        Me.txtADCreatedBy1.Name = "txtADCreatedBy1"
        Me.txtADCreatedBy1.TabIndex = 81
        Me.txtADCreatedBy1.Text = ""
        Me.txtADCreatedBy1.Visible = False
        Me.txtADCreatedAt1.BackColor = System.Drawing.Color.White
        Me.txtADCreatedAt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCreatedAt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCreatedAt1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADCreatedAt1.Location = New System.Drawing.Point(208, 384)
        Me.txtADCreatedAt1.Name = "txtADCreatedAt1"
        Me.txtADCreatedAt1.TabIndex = 80
        Me.txtADCreatedAt1.Text = ""
        Me.txtADCreatedAt1.Visible = False
        Me.txtADFIELD11.BackColor = System.Drawing.Color.White
        Me.txtADFIELD11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADFIELD11.Location = New System.Drawing.Point(104, 408)
        Me.txtADFIELD11.Name = "txtADFIELD11"
        Me.txtADFIELD11.TabIndex = 79
        Me.txtADFIELD11.Text = ""
        Me.txtADFIELD11.Visible = False
        Me.txtADLastUpdatedAt1.BackColor = System.Drawing.Color.White
        Me.txtADLastUpdatedAt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLastUpdatedAt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLastUpdatedAt1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADLastUpdatedAt1.Location = New System.Drawing.Point(8, 408)
        Me.txtADLastUpdatedAt1.Name = "txtADLastUpdatedAt1"
        Me.txtADLastUpdatedAt1.TabIndex = 78
        Me.txtADLastUpdatedAt1.Text = ""
        Me.txtADLastUpdatedAt1.Visible = False
        Me.txtADID1.BackColor = System.Drawing.Color.White
        Me.txtADID1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADID1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADID1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADID1.Location = New System.Drawing.Point(8, 384)
        Me.txtADID1.Name = "txtADID1"
        Me.txtADID1.TabIndex = 77
        Me.txtADID1.Text = ""
        Me.txtADID1.Visible = False
        Me.txtADFIELD31.BackColor = System.Drawing.Color.White
        Me.txtADFIELD31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADFIELD31.Location = New System.Drawing.Point(312, 408)
        Me.txtADFIELD31.Name = "txtADFIELD31"
        Me.txtADFIELD31.TabIndex = 76
        Me.txtADFIELD31.Text = ""
        Me.txtADFIELD31.Visible = False
        Me.txtADFIELD21.BackColor = System.Drawing.Color.White
        Me.txtADFIELD21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFIELD21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFIELD21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADFIELD21.Location = New System.Drawing.Point(208, 408)
        Me.txtADFIELD21.Name = "txtADFIELD21"
        Me.txtADFIELD21.TabIndex = 75
        Me.txtADFIELD21.Text = ""
        Me.txtADFIELD21.Visible = False
        Me.txtADLastUpdateBy1.BackColor = System.Drawing.Color.White
        Me.txtADLastUpdateBy1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLastUpdateBy1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLastUpdateBy1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADLastUpdateBy1.Location = New System.Drawing.Point(312, 384)
        Me.txtADLastUpdateBy1.Name = "txtADLastUpdateBy1"
        Me.txtADLastUpdateBy1.TabIndex = 74
        Me.txtADLastUpdateBy1.Text = ""
        Me.txtADLastUpdateBy1.Visible = False
        Me.txtADEmail1.BackColor = System.Drawing.Color.White
        Me.txtADEmail1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADEmail1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADEmail1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADEmail1.Location = New System.Drawing.Point(102, 186)
        Me.txtADEmail1.Name = "txtADEmail1"
        Me.txtADEmail1.Size = New System.Drawing.Size(368, 20)
        Me.txtADEmail1.TabIndex = 12
        Me.txtADEmail1.Text = ""
        Me.txtADFaxNumber1.BackColor = System.Drawing.Color.White
        Me.txtADFaxNumber1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADFaxNumber1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADFaxNumber1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADFaxNumber1.Location = New System.Drawing.Point(326, 163)
        Me.txtADFaxNumber1.Name = "txtADFaxNumber1"
        Me.txtADFaxNumber1.Size = New System.Drawing.Size(144, 20)
        Me.txtADFaxNumber1.TabIndex = 11
        Me.txtADFaxNumber1.Text = ""
        Me.txtADPinCode1.BackColor = System.Drawing.Color.White
        Me.txtADPinCode1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADPinCode1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADPinCode1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADPinCode1.Location = New System.Drawing.Point(326, 141)
        Me.txtADPinCode1.Name = "txtADPinCode1"
        Me.txtADPinCode1.Size = New System.Drawing.Size(136, 20)
        Me.txtADPinCode1.TabIndex = 9
        Me.txtADPinCode1.Text = ""
        Me.txtADState1.BackColor = System.Drawing.Color.White
        Me.txtADState1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADState1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADState1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADState1.Location = New System.Drawing.Point(326, 119)
        Me.txtADState1.Name = "txtADState1"
        Me.txtADState1.Size = New System.Drawing.Size(144, 20)
        Me.txtADState1.TabIndex = 7
        Me.txtADState1.Text = ""
        Me.txtADLine31.BackColor = System.Drawing.Color.White
        Me.txtADLine31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLine31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLine31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADLine31.Location = New System.Drawing.Point(102, 97)
        Me.txtADLine31.Name = "txtADLine31"
        Me.txtADLine31.Size = New System.Drawing.Size(368, 20)
        Me.txtADLine31.TabIndex = 5
        Me.txtADLine31.Text = ""
        Me.txtADLine11.BackColor = System.Drawing.Color.White
        Me.txtADLine11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLine11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLine11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADLine11.Location = New System.Drawing.Point(102, 52)
        Me.txtADLine11.Name = "txtADLine11"
        Me.txtADLine11.Size = New System.Drawing.Size(368, 20)
        Me.txtADLine11.TabIndex = 3
        Me.txtADLine11.Text = ""
        Me.txtADEntityId1.BackColor = System.Drawing.Color.White
        Me.txtADEntityId1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADEntityId1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADEntityId1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADEntityId1.Location = New System.Drawing.Point(305, 7)
        Me.txtADEntityId1.Name = "txtADEntityId1"
        Me.txtADEntityId1.Size = New System.Drawing.Size(90, 20)
        Me.txtADEntityId1.TabIndex = 2
        Me.txtADEntityId1.Text = ""
        Me.txtADPhoneNumber1.BackColor = System.Drawing.Color.White
        Me.txtADPhoneNumber1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADPhoneNumber1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADPhoneNumber1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADPhoneNumber1.Location = New System.Drawing.Point(102, 163)
        Me.txtADPhoneNumber1.Name = "txtADPhoneNumber1"
        Me.txtADPhoneNumber1.Size = New System.Drawing.Size(136, 20)
        Me.txtADPhoneNumber1.TabIndex = 10
        Me.txtADPhoneNumber1.Text = ""
        Me.txtADCountry1.BackColor = System.Drawing.Color.White
        Me.txtADCountry1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCountry1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCountry1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADCountry1.Location = New System.Drawing.Point(102, 141)
        Me.txtADCountry1.Name = "txtADCountry1"
        Me.txtADCountry1.Size = New System.Drawing.Size(136, 20)
        Me.txtADCountry1.TabIndex = 8
        Me.txtADCountry1.Text = ""
        Me.txtADCity1.BackColor = System.Drawing.Color.White
        Me.txtADCity1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADCity1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADCity1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADCity1.Location = New System.Drawing.Point(102, 119)
        Me.txtADCity1.Name = "txtADCity1"
        Me.txtADCity1.Size = New System.Drawing.Size(136, 20)
        Me.txtADCity1.TabIndex = 6
        Me.txtADCity1.Text = ""
        Me.txtADLine21.BackColor = System.Drawing.Color.White
        Me.txtADLine21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtADLine21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtADLine21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtADLine21.Location = New System.Drawing.Point(102, 74)
        Me.txtADLine21.Name = "txtADLine21"
        Me.txtADLine21.Size = New System.Drawing.Size(368, 20)
        Me.txtADLine21.TabIndex = 4
        Me.txtADLine21.Text = ""
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText

    End Sub

End Class
