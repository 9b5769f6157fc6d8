' Lets an operator create or edit a user's deposit amounts, with one row per category, exchange,
' market and segment combination at the level chosen for securities and for commodities. On load,
' PopulateDepositLevelDetails lists every valid combination, and the level radio buttons and combo
' boxes drive ConstructForm. ConstructForm asks GetDepositLevelDetails for the rows at the chosen
' levels and builds or reuses a label and three text boxes per row. In edit mode the pre-edit
' record is fetched and PopulateForm fills the rows by matching each row's Tag. btnSave_Click
' flattens the rows into key/value arrays for the add or edit servlet and raises ConsurnedUser on
' success.
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.ComponentModel
Imports System.Configuration
Imports System.Threading.Thread
Imports Utilities
Imports Constants
Imports Constants.General


''' <summary>
''' The Id property must be set before the form loads, because frmUserDeposit_Load uses it to decide
''' between add mode and fetching an existing record for edit.
''' </summary>
Public Class frmUserDeposit

    ''' <summary>
    ''' Raised only after a successful save, with the sub-user detail text from the back office id
    ''' control, just before the form closes.
    ''' </summary>
    Public Event ConsurnedUser(ByVal pstrLoginId As String)

    ''' <summary>
    ''' The values from USER to SEGMENT equal the item indexes of both level combo boxes, so a
    ''' SelectedIndex is passed straight through as a level. Index 0 is the blank item and index 1
    ''' is the category item.
    ''' </summary>
    Public Enum DEPOSIT_LEVEL
        NONE = -1
        USER = 0
        CATEGORY = 1
        EXCHANGE = 2
        EXCHANGE_MARKET = 3
        EXCHANGE_SEGMENT = 4
        MARKET = 5
        SEGMENT = 6
    End Enum

    ''' <summary>
    ''' Gives the position of each part inside the four-integer tuples kept in
    ''' mobjDepositLevelDetails and passed between the level methods.
    ''' </summary>
    Public Enum DEPOSIT_KEY
        CATEGORY = 0
        EXCHANGE = 1
        MARKET = 2
        SEGMENT = 3
    End Enum

    ''' <summary>
    ''' Both category ids are used as indexes into Categories, so 1 gives "Securities" and 2 gives
    ''' "Commodities".
    ''' </summary>
    Private CATEGORY_SECURITIES As Integer = 1
    Private CATEGORY_COMMODITIES As Integer = 2
    Private Categories() As String = {"", "Securities", "Commodities"}
    'Maintains the id of the DapositLevel record to be edited
    Private mlngId As Long = ADD_MODE
    'Maintains the reference to the record helper object
    Private mobjPreviousRH As RecordSplitter.RecordHelper
    'Maintains security deposit level
    Private mintSecurityDepositLevel As Integer = -1
    'Maintains commodity deposit level
    Private mintCommodityDepositLevel As Integer = -1
    'Labels for deposit type
    Private mlblDepositType(0) As GUI.cmpLabel
    'Text-box for deposit Amount
    Private mtxtDepositAmount(0) As GUI.cmpTextbox
    ''' <summary>
    ''' Each of these arrays holds one column of the dynamic rows, and they are indexed in step with
    ''' mlblDepositType. They start with one empty slot and are only ever grown by ConstructForm,
    ''' never shrunk.
    ''' </summary>
    Private mtxtActualDepositAmount(0) As GUI.cmpTextbox
    ''' <summary>
    ''' The row index of each of these boxes is encoded after the underscore in its Name, and
    ''' ComputeDepositAmount parses that suffix to find the matching boxes.
    ''' </summary>
    Private mtxtMultiplicationFactor(0) As GUI.cmpTextbox


    'Stores number of deposits
    Private mintDepositCount As Integer

    'Maintaines the list of data array in the format
    '[CATEGORY][EXCHANGE][MARKET][SEGMENT]
    Private mobjDepositLevelDetails As ArrayList

    'Maintains ref to the list deposit form
    Private mobjFrmListUserDeposit As frmListUserDeposit
    ''' <summary>
    ''' PopulateForm clears this flag while it sets the radio buttons and combo indexes. Those
    ''' changes fire the change handlers, which would otherwise call ConstructForm again and rebuild
    ''' the rows.
    ''' </summary>
    Private mblnConstructForm As Boolean = True
    'Maintains the option user Seciurites or Commodities to be displayed
    Private mblnShowSecurities As Boolean
    ''' <summary>
    ''' Set by PopulateDepositLevelDetails when at least one valid combination falls in that
    ''' category. These flags control combo visibility and which levels btnSave_Click demands and
    ''' encodes.
    ''' </summary>
    Private mblnShowCommodities As Boolean

    ''' <summary>
    ''' Turned off in frmUserDeposit_Load only for a non-administrator when the configuration
    ''' enables the sub-user admin menu and gives a non-blank list. Rows whose label matches that
    ''' list are then locked in ConstructForm.
    ''' </summary>
    Private mblnAllowUserDeposits As Boolean = True
    ''' <summary>
    ''' When the configuration turns this off, the actual amount box of every row is disabled in
    ''' edit mode.
    ''' </summary>
    Private mblnAllowToChangeAmt As Boolean = True
    ''' <summary>
    ''' Holds the "~"-separated entries from the AllowUserDeposits setting. It is only filled when
    ''' mblnAllowUserDeposits is turned off, which is the only case in which ConstructForm reads it.
    ''' </summary>
    Private mblockDeposits() As String ' stores UserDeposit to lock in admin mode

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Runs after InitializeComponent because it adds items to, and maps key events on,
        ' controls that the designer code creates.
        IntializeComponent_Custom()
    End Sub

    Public Property Id() As Long
        Get
            Return mlngId
        End Get
        Set(ByVal Value As Long)
            mlngId = Value
        End Set
    End Property

    'Function to set the custom measurement for the controls
    Private Sub IntializeComponent_Custom()

        ' These two items are the choices that GetOrderTypes reads back from this list box when
        ' saving.
        lbxOrderType.Items.Add("Intraday")
        lbxOrderType.Items.Add("Delivery")
        ' Mapped once over the designer controls only. The dynamic row boxes get their own numeric
        ' KeyPress handler in ConstructForm.
        UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)

    End Sub


    Public Property ListUserDepositForm() As frmListUserDeposit
        Get
            Return mobjFrmListUserDeposit
        End Get

        Set(ByVal Value As frmListUserDeposit)
            mobjFrmListUserDeposit = Value
        End Set
    End Property


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing triggers frmUserDeposit_Closing, which brings the list form back.
        Me.Close()
    End Sub

    Private Sub frmUserDeposit_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        ' The list form reference is optional, so a form opened without one just closes.
        If Not mobjFrmListUserDeposit Is Nothing Then
            ' The list form's back office id is only replaced when one was entered here, which
            ' lets the refreshed list show that user.
            If ctlUSBackOfficeId.SubUserBackOfficeId.Trim.Length > 0 Then
                'added on 08-oct-2007
                mobjFrmListUserDeposit.BackOfficeId = ctlUSBackOfficeId.SubUserBackOfficeId

            End If

            ' The list form is made visible, activated, refreshed and placed on top, so returning
            ' from this form always shows current data.
            mobjFrmListUserDeposit.Visible = True
            mobjFrmListUserDeposit.Show()
            mobjFrmListUserDeposit.Activate()
            mobjFrmListUserDeposit.RefreshMe()
            mobjFrmListUserDeposit.TopMost = True
        End If

    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, so it runs for the button being unchecked as well as
    ''' the one being checked. Repeat calls are cut short by the equality check in ConstructForm.
    ''' </summary>
    Private Sub DepositLevel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUserLevelDeposits.CheckedChanged, optOtherLevelDeposits.CheckedChanged
        'Make the Combo boxes enabled/disabled

        If optOtherLevelDeposits.Checked Then
            cboDepositLevel.Enabled = True
            cboCommodityDepositLevel.Enabled = True
            ' If either combo has a real level, the form is built for both; an unselected combo
            ' gives index 0 or -1 and contributes no rows. With neither selected, (-1, -1) yields
            ' zero rows, so every existing row is hidden.
            If cboDepositLevel.SelectedIndex > 0 Or cboCommodityDepositLevel.SelectedIndex > 0 Then
                ConstructForm(cboDepositLevel.SelectedIndex, cboCommodityDepositLevel.SelectedIndex)
            Else
                ConstructForm(-1, -1)
            End If
        Else
            cboDepositLevel.Enabled = False
            cboCommodityDepositLevel.Enabled = False
            ' User level is encoded as (0, 0), and GetDepositLevelDetails turns it into a single
            ' all-zero row labelled "User Deposit".
            ConstructForm(0, 0)
        End If
    End Sub

    Private Sub DepositLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDepositLevel.SelectedIndexChanged, cboCommodityDepositLevel.SelectedIndexChanged
        ' Index 0 is the blank item, so the form is rebuilt only when at least one combo has a
        ' real level.
        If cboDepositLevel.SelectedIndex > 0 Or cboCommodityDepositLevel.SelectedIndex > 0 Then
            ConstructForm(cboDepositLevel.SelectedIndex, cboCommodityDepositLevel.SelectedIndex)
        Else
            ConstructForm(-1, -1)
        End If
    End Sub

    Private Sub frmUserDeposit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strData As String
        Dim strServerKeys() As String
        Dim strServerValues() As String
        Dim intDepositLevel As Integer
        Dim intSecurityDepositLevel As Integer
        Dim intCommodityDepositLevel As Integer
        Dim objErrorDesc As System.Exception
        ' Configuration reads are wrapped separately. If a setting is missing or invalid, the
        ' error is only written to debug output and the defaults allowing all deposits stay in
        ' effect.
        Dim aobjReader As New AppSettingsReader

        Try

            Dim pstrDeposits As String = ""
            ' Any non-blank AllowUserDeposits value is treated as a list of blocked entries, such
            ' as "NSE~MCX", matched against row labels.
            mblnAllowToChangeAmt = CType(aobjReader.GetValue("AllowAmtChangeInEditMode", GetType(Boolean)), Boolean)
            pstrDeposits = CType(aobjReader.GetValue("AllowUserDeposits", GetType(String)), String)

            If CType(aobjReader.GetValue("AdminMenuForUserWithSubUser", GetType(Boolean)), Boolean) = True Then
                If pstrDeposits.Trim() <> "" Then ' "ALL" value is not set at config file
                    If (gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR) Then   ' The logged in user is not admin
                        mblnAllowUserDeposits = False
                        mblockDeposits = pstrDeposits.Split("~")
                    End If
                End If
            End If

            aobjReader = Nothing

        Catch objErrorDesc
            Debug.WriteLine("Error while Reading AdminMenuForUserWithSubUser and AllowUserDeposits  in frmuserdeposits  from config file." & objErrorDesc.Message)

        End Try


        Try
            ' The back office id control needs the login details before anything else.
            ctlUSBackOfficeId.LoginDetails = gobjUtilityLoginDetails

            'Populate Deopsit Level Details
            PopulateDepositLevelDetails()

            cboDepositLevel.Items.Clear()

            ' The order of these items must match DEPOSIT_LEVEL, because SelectedIndex is used as
            ' the level number.
            cboDepositLevel.Items.Add("")
            cboDepositLevel.Items.Add("Securities")
            cboDepositLevel.Items.Add("Exchange")
            cboDepositLevel.Items.Add("Exchange - Market")
            cboDepositLevel.Items.Add("Exchange - Segment")
            cboDepositLevel.Items.Add("Market")
            cboDepositLevel.Items.Add("Segment")
            ' The combos stay disabled until the other-levels radio button is checked.
            cboDepositLevel.Enabled = False
            If mblnShowSecurities Then
                cboDepositLevel.Visible = True
                lblDepositLevelSecurities.Visible = True
            Else
                cboDepositLevel.Visible = False
                lblDepositLevelSecurities.Visible = False
            End If

            cboCommodityDepositLevel.Items.Clear()

            cboCommodityDepositLevel.Items.Add("")
            cboCommodityDepositLevel.Items.Add("Commodities")
            cboCommodityDepositLevel.Items.Add("Exchange")
            cboCommodityDepositLevel.Items.Add("Exchange - Market")
            cboCommodityDepositLevel.Items.Add("Exchange - Segment")
            cboCommodityDepositLevel.Items.Add("Market")
            cboCommodityDepositLevel.Items.Add("Segment")
            cboCommodityDepositLevel.Enabled = False
            If mblnShowCommodities Then
                cboCommodityDepositLevel.Visible = True
                lblDepositLevelCommodities.Visible = True
            Else
                cboCommodityDepositLevel.Visible = False
                lblDepositLevelCommodities.Visible = False
            End If

            ' The remaining steps run only in edit mode. A new deposit starts with no rows until a
            ' level is chosen.
            If mlngId <> ADD_MODE Then
                ' Only the first slot is filled. The request sends the record id under the key
                ' "UDID".
                ReDim strServerKeys(3)
                ReDim strServerValues(3)

                ' The user cannot be changed while editing an existing deposit.
                txtUDUSID.Enabled = False 'added on 09-oct-2007
                ctlUSBackOfficeId.Enabled = False ' Added on 09-oct-2007
                strServerKeys(0) = "UDID"
                strServerValues(0) = CStr(mlngId)


                Try

                    ' Failure to reach the server closes the form at once, without building any
                    ' rows.
                    strData = GetDataFromServer(UserDepositBean.SERVLET_NAME_USERDEPOSIT_PREEDIT, strServerKeys, strServerValues, False, Nothing, False, "")

                Catch objException As Exception

                    MessageBox.Show(objException.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Me.Close()
                    Exit Sub

                End Try


                ' A leading "1" marks an error reply whose message follows. Any other reply is
                ' parsed as records.
                If strData.Substring(0, 1) = "1" Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    MessageBox.Show(strData.Substring(1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.Close()
                Else
                    mobjPreviousRH = New RecordSplitter.RecordHelper(strData)

                    ' The stored level packs both combo levels into one number, with securities in
                    ' the tens digit and commodities in the units. For example, 35 gives
                    ' securities 3 and commodities 5, while 4 (below 10) gives securities 0 and
                    ' commodities 4.
                    intDepositLevel = CInt(mobjPreviousRH.getFieldByName(ROW_DATA_START, UserDepositBean.f_DepositLevel))
                    If intDepositLevel < 10 Then
                        intSecurityDepositLevel = 0
                        intCommodityDepositLevel = intDepositLevel
                    Else
                        intSecurityDepositLevel = CInt(Math.Floor(intDepositLevel / 10))
                        intCommodityDepositLevel = intDepositLevel Mod 10
                    End If

                    ' The rows must exist before PopulateForm, which writes into the text boxes
                    ' and matches against their Tags.
                    ConstructForm(intSecurityDepositLevel, intCommodityDepositLevel)
                    PopulateForm()
                End If
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If
        Catch objException As Exception
            MessageBox.Show(objException.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds or reuses one label and three text boxes per deposit row for the given pair of
    ''' levels, hides any surplus rows, and moves the buttons below the last row. It records the
    ''' pair so that a later call with the same pair does nothing.
    ''' </summary>
    Private Sub ConstructForm(ByVal pintSecurityDepositLevel As Integer, ByVal pintCommodityDepositLevel As Integer)
        Dim intI As Integer
        Dim aintTemp() As Integer
        Dim objDepositLevelDetails As New ArrayList
        Dim strTag As String
        Dim intTemp As Integer
        Dim strTemp As String
        Dim strCategory As String
        Dim strCat As String

        If mblnConstructForm = False Then
            Exit Sub
        End If

        ' This skip relies on mintSecurityDepositLevel and mintCommodityDepositLevel holding the
        ' last pair built. They are updated only at the very end of this method.
        If pintSecurityDepositLevel = mintSecurityDepositLevel And pintCommodityDepositLevel = mintCommodityDepositLevel Then
            Exit Sub
        End If


        ' Levels above zero add rows per category, and both categories can add rows to the same
        ' list. Only the pair (0, 0) adds the single user-level row, so a pair like (-1, -1) adds
        ' nothing.
        If pintSecurityDepositLevel > 0 Then
            GetDepositLevelDetails(CATEGORY_SECURITIES, pintSecurityDepositLevel, objDepositLevelDetails)
        End If
        If pintCommodityDepositLevel > 0 Then
            GetDepositLevelDetails(CATEGORY_COMMODITIES, pintCommodityDepositLevel, objDepositLevelDetails)
        End If
        If pintSecurityDepositLevel = 0 AndAlso pintCommodityDepositLevel = 0 Then
            GetDepositLevelDetails(0, 0, objDepositLevelDetails)
        End If

        mintDepositCount = objDepositLevelDetails.Count

        ' The arrays are grown with ReDim Preserve so existing controls keep their handlers. They
        ' are never shrunk, and rows beyond mintDepositCount are hidden instead.
        If mlblDepositType.Length < objDepositLevelDetails.Count Then
            ReDim Preserve mlblDepositType(mintDepositCount - 1)
            ReDim Preserve mtxtDepositAmount(mintDepositCount - 1)
            ReDim Preserve mtxtActualDepositAmount(mintDepositCount - 1)
            ReDim Preserve mtxtMultiplicationFactor(mintDepositCount - 1)
        End If

        ' Loops over every allocated slot, not just the new count, so rows left over from a larger
        ' earlier layout get hidden.
        For intI = 0 To mlblDepositType.Length - 1

            If intI < mintDepositCount Then
                aintTemp = CType(objDepositLevelDetails(intI), Integer())
                'genarate for all controls
                If mlblDepositType(intI) Is Nothing Then

                    ' New controls are registered with the designer's components container and
                    ' with the form's Controls collection, so they are shown and disposed with the
                    ' form.
                    mlblDepositType(intI) = New GUI.cmpLabel(components)
                    Me.Controls.Add(mlblDepositType(intI))

                    mlblDepositType(intI).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mlblDepositType(intI).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                    mlblDepositType(intI).Size = New System.Drawing.Size(180, 28)

                End If
                ' Rows are 30 pixels apart from y = 170. For example, row 2 sits at y = 230.
                mlblDepositType(intI).Location = New System.Drawing.Point(10, 170 + (intI * 30))
                mlblDepositType(intI).Name = "lblDepositType" + CStr(intI)
                mlblDepositType(intI).TabIndex = 0

                ' The label joins the names of the non-zero exchange, market and segment parts. If
                ' all three are zero, it falls back to the category name, or to "User Deposit"
                ' when the category is also zero.
                strTemp = ""
                If aintTemp(DEPOSIT_KEY.EXCHANGE) > 0 Then
                    strTemp = strTemp & gobjUtilityEMS.GetExchangeString(CStr(aintTemp(DEPOSIT_KEY.EXCHANGE))) & " "
                End If
                If aintTemp(DEPOSIT_KEY.MARKET) > 0 Then
                    strTemp = strTemp & gobjUtilityEMS.GetMarketString(CStr((aintTemp(DEPOSIT_KEY.MARKET)))) & " "
                End If
                If aintTemp(DEPOSIT_KEY.SEGMENT) > 0 Then
                    strTemp = strTemp & gobjUtilityEMS.GetSegmentString(CStr(aintTemp(DEPOSIT_KEY.SEGMENT))) & " "
                End If
                If strTemp = "" Then
                    If aintTemp(DEPOSIT_KEY.CATEGORY) > 0 Then
                        strTemp = [Categories](aintTemp(DEPOSIT_KEY.CATEGORY))
                    Else
                        strTemp = "User Deposit"
                    End If
                End If

                mlblDepositType(intI).Text = strTemp

                mlblDepositType(intI).Visible = True

                If mtxtActualDepositAmount(intI) Is Nothing Then
                    mtxtActualDepositAmount(intI) = New GUI.cmpTextbox(components)

                    Me.Controls.Add(mtxtActualDepositAmount(intI))
                    mtxtActualDepositAmount(intI).BackColor = System.Drawing.Color.White
                    mtxtActualDepositAmount(intI).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtActualDepositAmount(intI).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtActualDepositAmount(intI).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                    mtxtActualDepositAmount(intI).Size = New System.Drawing.Size(80, 20)
                    mtxtActualDepositAmount(intI).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtActualDepositAmount(intI).MaxLength = 10
                    ' Both input boxes recompute the deposit when focus leaves them, and they
                    ' accept only numeric key presses.
                    AddHandler mtxtActualDepositAmount(intI).Leave, AddressOf ComputeDepositAmount
                    AddHandler mtxtActualDepositAmount(intI).KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
                End If
                mtxtActualDepositAmount(intI).Location = New System.Drawing.Point(200, 170 + (intI * 30))
                ' The text after "_" is the row index that ComputeDepositAmount parses back.
                ' Renaming these boxes without keeping that suffix would break the lookup.
                mtxtActualDepositAmount(intI).Name = "txtAmount1_" + CStr(intI)
                mtxtActualDepositAmount(intI).TabIndex = intI + 10
                mtxtActualDepositAmount(intI).Visible = True


                If mtxtMultiplicationFactor(intI) Is Nothing Then


                    mtxtMultiplicationFactor(intI) = New GUI.cmpTextbox(components)

                    Me.Controls.Add(mtxtMultiplicationFactor(intI))
                    mtxtMultiplicationFactor(intI).BackColor = System.Drawing.Color.White
                    mtxtMultiplicationFactor(intI).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtMultiplicationFactor(intI).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtMultiplicationFactor(intI).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                    mtxtMultiplicationFactor(intI).Size = New System.Drawing.Size(40, 20)
                    mtxtMultiplicationFactor(intI).TextAlign = System.Windows.Forms.HorizontalAlignment.Right

                    mtxtMultiplicationFactor(intI).MaxLength = 5

                    AddHandler mtxtMultiplicationFactor(intI).Leave, AddressOf ComputeDepositAmount
                    AddHandler mtxtMultiplicationFactor(intI).KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
                End If
                mtxtMultiplicationFactor(intI).Location = New System.Drawing.Point(300, 170 + (intI * 30))
                mtxtMultiplicationFactor(intI).Name = "txtAmount2_" + CStr(intI)
                mtxtMultiplicationFactor(intI).TabIndex = intI + 10
                mtxtMultiplicationFactor(intI).Visible = True


                If mtxtDepositAmount(intI) Is Nothing Then
                    mtxtDepositAmount(intI) = New GUI.cmpTextbox(components)
                    Me.Controls.Add(mtxtDepositAmount(intI))
                    mtxtDepositAmount(intI).BackColor = System.Drawing.Color.White
                    mtxtDepositAmount(intI).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtDepositAmount(intI).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtDepositAmount(intI).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                    mtxtDepositAmount(intI).Size = New System.Drawing.Size(80, 20)
                    mtxtDepositAmount(intI).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    ' The deposit column is read-only because its value is always derived as
                    ' actual amount times factor.
                    mtxtDepositAmount(intI).ReadOnly = True
                End If
                mtxtDepositAmount(intI).Location = New System.Drawing.Point(360, 170 + (intI * 30))
                mtxtDepositAmount(intI).Name = "txtDepositAmount" + CStr(intI)
                mtxtDepositAmount(intI).TabIndex = intI + 10
                mtxtDepositAmount(intI).Visible = True

                ' The Tag encodes the tuple with each non-zero part followed by "|" and a zero as
                ' an empty part. For example, {1, 3, 0, 0} becomes "1|3|||". PopulateForm compares
                ' against this text, and btnSave_Click splits it back into the four values.
                strTag = ""

                For Each intTemp In aintTemp
                    If intTemp > 0 Then
                        strTag = strTag & CStr(intTemp) & "|"
                    Else
                        strTag = strTag & "|"
                    End If
                Next

                mtxtDepositAmount(intI).Tag = strTag
                ' Rows are re-enabled on every rebuild, so a reused row does not stay locked from
                ' an earlier layout.
                mtxtDepositAmount(intI).Enabled = True
                mtxtMultiplicationFactor(intI).Enabled = True
                mtxtActualDepositAmount(intI).Enabled = True
                'check if Deposits are allowed to the User

                strCategory = UCase(strTemp).Trim
                ' A row is locked when its upper-cased label contains any non-blank blocked entry.
                ' Its deposit is first computed from the current values, so the saved amount still
                ' stays consistent.
                If mblnAllowUserDeposits = False Then
                    ' check if Deposit is allowed for the corresponding Exchange etc

                    If mblockDeposits.Length > 0 Then
                        For Each strCat In mblockDeposits
                            If strCat.Trim <> "" AndAlso strCategory.IndexOf(UCase(strCat)) <> -1 Then
                                ComputeDepositAmount(Me.mtxtActualDepositAmount(intI), Nothing)
                                ComputeDepositAmount(Me.mtxtMultiplicationFactor(intI), Nothing)
                                mtxtDepositAmount(intI).Enabled = False
                                mtxtMultiplicationFactor(intI).Enabled = False
                                mtxtActualDepositAmount(intI).Enabled = False
                                Exit For
                            End If
                        Next
                    End If
                End If
                ' Only the actual amount is locked here; the multiplication factor can still
                ' change the computed deposit.
                If mblnAllowToChangeAmt = False Then
                    If mlngId <> ADD_MODE Then
                        mtxtActualDepositAmount(intI).Enabled = False
                    End If
                End If
            Else
                mtxtDepositAmount(intI).Visible = False
                mlblDepositType(intI).Visible = False
                mtxtMultiplicationFactor(intI).Visible = False
                mtxtActualDepositAmount(intI).Visible = False

            End If
        Next

        ' The buttons go 10 pixels below the last row's top, so with 3 rows they move to y = 270.
        btnSave.Location = New System.Drawing.Point(btnSave.Location.X, 180 + (mintDepositCount * 30))
        btnCancel.Location = New System.Drawing.Point(btnCancel.Location.X, 180 + (mintDepositCount * 30))

        ' Stored last, so the equality check at the top only matches a pair that was fully built.
        mintCommodityDepositLevel = pintCommodityDepositLevel
        mintSecurityDepositLevel = pintSecurityDepositLevel

    End Sub

    ''' <summary>
    ''' Fills the controls from the pre-edit record, which must already be in mobjPreviousRH.
    ''' ConstructForm must have built the rows, because values are placed by matching each row's Tag
    ''' against the record's category, exchange, market and segment fields.
    ''' </summary>
    Private Sub PopulateForm()
        Dim intI, intJ As Integer
        Dim strTag As String
        Dim strRowData As String
        Dim strData As String

        txtUDUSID.Text = mobjPreviousRH.getFieldByName(ROW_DATA_START, UserDepositBean.f_UsId)    'added on 08-oct-2007
        ' The back office id is taken from field 3 of record 0, not from a data row.
        ctlUSBackOfficeId.SetTxtBackOfficeId = mobjPreviousRH.getField(0, 3)
        mblnConstructForm = False 'DX-205
        ' The radio button and combos are set to reflect the stored level while rebuilding is
        ' switched off. Since ConstructForm already built this pair, a rebuild would have done
        ' nothing anyway.
        If mintSecurityDepositLevel = 0 Then
            optUserLevelDeposits.Checked = True
        Else
            optOtherLevelDeposits.Checked = True
            cboDepositLevel.SelectedIndex = mintSecurityDepositLevel
            cboCommodityDepositLevel.SelectedIndex = mintCommodityDepositLevel
        End If
        mblnConstructForm = True 'DX-205

        For intI = 0 To mintDepositCount - 1
            strTag = mtxtDepositAmount(intI).Tag

            ' Each data record's four key fields are joined in the same "a|b|c|d|" form as the
            ' Tag, so a record fills a row only when its text matches exactly. Zero parts must
            ' come back empty to match.
            For intJ = ROW_DATA_START To mobjPreviousRH.numberOfRecords - 1
                strRowData = mobjPreviousRH.getFieldByName(intJ, UserDepositBean.f_Category) & "|" & mobjPreviousRH.getFieldByName(intJ, UserDepositBean.f_Exchange) & "|" & mobjPreviousRH.getFieldByName(intJ, UserDepositBean.f_Market) & "|" & mobjPreviousRH.getFieldByName(intJ, UserDepositBean.f_Segment) & "|"
                If strTag = strRowData Then

                    ' Server amounts are stored scaled by AMOUNT_FACTOR and are divided back for
                    ' display. btnSave_Click multiplies them again.
                    mtxtDepositAmount(intI).Text = CStr(CDbl(mobjPreviousRH.getFieldByName(intJ, UserDepositBean.f_Deposit)) / AMOUNT_FACTOR)


                    strData = mobjPreviousRH.getFieldByName(intJ, UserDepositBean.f_Amount1)

                    ' Older records with no actual amount show the deposit itself, and a missing
                    ' factor shows 1.0. This keeps deposit equal to actual times factor.
                    If strData = "" Then
                        mtxtActualDepositAmount(intI).Text = mtxtDepositAmount(intI).Text
                    Else
                        mtxtActualDepositAmount(intI).Text = Convert.ToDouble(strData) / AMOUNT_FACTOR
                    End If

                    strData = mobjPreviousRH.getFieldByName(intJ, UserDepositBean.f_Amount2)

                    If strData = "" Then
                        mtxtMultiplicationFactor(intI).Text = "1.0"
                    Else

                        mtxtMultiplicationFactor(intI).Text = Convert.ToDouble(strData) / AMOUNT_FACTOR
                    End If


                    'DX-205 CODE removed from here and placed outside for loop
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' This lists every valid exchange, market and segment triple with its category. Exchanges
    ''' equal to EX_BSE_VALUE, EX_NORVEVO_VALUE or the id for EX_USE count as securities and all others
    ''' as commodities. It also sets the flags that decide which level combo is shown.
    ''' </summary>
    Public Sub PopulateDepositLevelDetails()
        ' Bounds come from the exchange list length and the maximum market and segment ids, so
        ' every index triple is probed. Only triples whose valid segment entry is positive are
        ' kept.
        Dim intExchangeID As Object, intMarketID As Object, intSEgmentID As Object
        Dim aintTemp() As Integer
        Dim intI, intJ, intK As Integer

        mobjDepositLevelDetails = New ArrayList

        intExchangeID = gobjUtilityEMS.ValidExhangeIDs.Length - 1
        intMarketID = gobjUtilityEMS.MAXMarketID
        intSEgmentID = gobjUtilityEMS.MAXSegmentID
        For intI = 0 To intExchangeID
            For intJ = 0 To intMarketID
                For intK = 0 To intSEgmentID
                    If gobjUtilityEMS.ValidSegmentIDs(intI, intJ, intK) > 0 Then
                        ' A fresh array is needed for each entry, because the list stores array
                        ' references.
                        ReDim aintTemp(3)
                        ' The empty first branch lets these exchanges fall through to the
                        ' securities assignment. The GoTo skips that assignment for commodity
                        ' exchanges.
                        If intI = EX_BSE_VALUE OrElse intI = EX_NORVEVO_VALUE Then
                        ElseIf intI <> gobjUtilityEMS.GetExchangeId(EX_USE) Then
                            aintTemp(0) = CATEGORY_COMMODITIES
                            mblnShowCommodities = True
                            GoTo CommonCode
                        End If
                        aintTemp(0) = CATEGORY_SECURITIES
                        mblnShowSecurities = True
CommonCode:
                        ' The tuple layout follows DEPOSIT_KEY: category, exchange, market,
                        ' segment.
                        aintTemp(1) = intI
                        aintTemp(2) = intJ
                        aintTemp(3) = intK

                        mobjDepositLevelDetails.Add(aintTemp)

                    End If
                Next
            Next
        Next


    End Sub

    ''' <summary>
    ''' Adds to the caller's list one tuple per distinct combination at the given level within a
    ''' category, keeping only the parts that the level tests and zeroing the rest. For example, at
    ''' EXCHANGE_MARKET a segment-level entry {1, 2, 3, 4} becomes {1, 2, 3, 0}. Level 0 adds one
    ''' all-zero tuple whatever the category, and negative levels add nothing.
    ''' </summary>
    Public Sub GetDepositLevelDetails(ByVal pintCategory As Integer, ByVal pintDepositLevel As Integer, ByRef pobjDepositLevelDetails As ArrayList)
        Dim aintTemp(), aintTestElements(), aintKeys() As Integer
        Dim strData As String
        Dim intJ As Integer
        Dim ht As New Hashtable

        ReDim aintTemp(3)

        ReDim aintTestElements(3)
        ' The user-level row is the all-zero tuple, which ConstructForm labels "User Deposit".
        If pintDepositLevel = 0 Then
            ReDim aintTemp(3)
            pobjDepositLevelDetails.Add(aintTemp)

        ElseIf pintDepositLevel > 0 Then


            ' Category is always kept. At level CATEGORY only the category survives, so each
            ' category gives one row.
            aintTestElements(0) = 1 'Category
            If pintDepositLevel = DEPOSIT_LEVEL.EXCHANGE Or pintDepositLevel = DEPOSIT_LEVEL.EXCHANGE_MARKET Or pintDepositLevel = DEPOSIT_LEVEL.EXCHANGE_SEGMENT Then
                aintTestElements(1) = 1 'Exchange
            End If
            ' MARKET and SEGMENT keep the market without the exchange, so the same market id under
            ' different exchanges collapses into one row.
            If pintDepositLevel = DEPOSIT_LEVEL.EXCHANGE_MARKET Or pintDepositLevel = DEPOSIT_LEVEL.EXCHANGE_SEGMENT Or pintDepositLevel = DEPOSIT_LEVEL.MARKET Or pintDepositLevel = DEPOSIT_LEVEL.SEGMENT Then
                aintTestElements(2) = 1 'Market
            End If
            If pintDepositLevel = DEPOSIT_LEVEL.EXCHANGE_SEGMENT Or pintDepositLevel = DEPOSIT_LEVEL.SEGMENT Then
                aintTestElements(3) = 1 'Segment
            End If

            For Each aintKeys In mobjDepositLevelDetails

                If aintKeys(0) = pintCategory Then
                    ' The joined text, such as "1|2|0|0|", is the key used to detect duplicates.
                    strData = "" 'Resets for every row
                    For intJ = 0 To aintKeys.Length - 1
                        If aintTestElements(intJ) = 1 Then
                            aintTemp(intJ) = aintKeys(intJ)
                        Else
                            aintTemp(intJ) = 0
                        End If
                        strData = strData & aintTemp(intJ) & "|"
                    Next
                    ' Only a first-seen combination is added, and a new array is then started
                    ' because the list now holds this one. A duplicate leaves the array to be
                    ' overwritten by the next entry.
                    If ht.Item(strData) Is Nothing Then
                        ht.Add(strData, strData)
                        pobjDepositLevelDetails.Add(aintTemp)
                        ReDim aintTemp(3)
                    End If
                End If
            Next



        End If


    End Sub

    ''' <summary>
    ''' Validates the user and level choices, then sends one row of 20 keyed fields per deposit,
    ''' each key being the field name with the row index appended. The rows are followed by the row
    ''' count, login id and back office id, and go to the add or edit servlet depending on mlngId.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim intI As Integer
        Dim intCols As Integer = 20
        Dim strBizFunc() As String
        Dim intDepositLevel As Integer
        Dim strOrderType As String
        Dim intNoOfOldRecords As Integer
        Dim intNumberOfrows As Integer
        Dim intBaseIndex As Integer
        Dim strID As String
        Dim strUsid As String
        Dim strTemp As String

        If ctlUSBackOfficeId.SubUserBackOfficeId.Trim.Length = 0 Then
            MessageBox.Show("Please enter LoginId or BackOfficeId for the User ", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If optOtherLevelDeposits.Checked = False And optUserLevelDeposits.Checked = False Then
            MessageBox.Show("Please select deposit level for the user", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If optOtherLevelDeposits.Checked = True Then
            ' With other levels selected, each visible category must have a real level, so showing
            ' both categories requires both combos to be set.
            If (mblnShowSecurities And mintSecurityDepositLevel <= 0) Or (mblnShowCommodities And mintCommodityDepositLevel <= 0) Then
                MessageBox.Show("Please select  both the deposit levels for the user", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        If mlngId <> ADD_MODE Then
            ' Counts the old data records from ROW_DATA_START, less one. In add mode this count
            ' stays 0 and strUsid stays unset.
            intNoOfOldRecords = mobjPreviousRH.numberOfRecords - ROW_DATA_START - 1
            strUsid = mobjPreviousRH.getFieldByName(ROW_DATA_START, UserDepositBean.f_UsId)
        End If

        'Chnage number of row data based on number of deposits
        If mintDepositCount > intNoOfOldRecords Then
            intNumberOfrows = mintDepositCount
        Else
            intNumberOfrows = intNoOfOldRecords
        End If

        ' Packs both levels as securities × 10 + commodities, matching the split done on load. For
        ' example, securities 3 and commodities 5 give 35. Without securities, commodities 2 gives
        ' 10 + 2 = 12.
        If mblnShowSecurities Then
            intDepositLevel = mintSecurityDepositLevel * 10
        Else
            If mintCommodityDepositLevel > 0 Then
                intDepositLevel = 10
            End If
        End If
        If mintCommodityDepositLevel > 0 Then
            intDepositLevel = intDepositLevel + mintCommodityDepositLevel
        End If

        strOrderType = GetOrderTypes(lbxOrderType)

        ' The arrays are sized for every row plus spare slots. Only three slots after the rows are
        ' filled.
        Dim astrKeys(intCols * intNumberOfrows + 1 + 5) As String
        Dim astrValues(intCols * intNumberOfrows + 1 + 5) As String


        For intI = 0 To intNumberOfrows - 1
            intBaseIndex = intI * intCols
            strID = CStr(intI)
            astrKeys(intBaseIndex + 0) = UserDepositBean.f_Id & strID
            astrKeys(intBaseIndex + 1) = UserDepositBean.f_UsId & strID
            astrKeys(intBaseIndex + 2) = UserDepositBean.f_DepositLevel & strID
            astrKeys(intBaseIndex + 3) = UserDepositBean.f_OrderType & strID
            astrKeys(intBaseIndex + 4) = UserDepositBean.f_Category & strID
            astrKeys(intBaseIndex + 5) = UserDepositBean.f_Exchange & strID
            astrKeys(intBaseIndex + 6) = UserDepositBean.f_Market & strID
            astrKeys(intBaseIndex + 7) = UserDepositBean.f_Segment & strID
            astrKeys(intBaseIndex + 8) = UserDepositBean.f_Deposit & strID
            astrKeys(intBaseIndex + 9) = UserDepositBean.f_Field1 & strID
            astrKeys(intBaseIndex + 10) = UserDepositBean.f_Field2 & strID
            astrKeys(intBaseIndex + 11) = UserDepositBean.f_Field3 & strID
            astrKeys(intBaseIndex + 12) = UserDepositBean.f_Field4 & strID
            astrKeys(intBaseIndex + 13) = UserDepositBean.f_CreatedBy & strID
            astrKeys(intBaseIndex + 14) = UserDepositBean.f_CreatedAt & strID
            astrKeys(intBaseIndex + 15) = UserDepositBean.f_LastUpdatedBy & strID
            astrKeys(intBaseIndex + 16) = UserDepositBean.f_LastUpdatedAt & strID
            astrKeys(intBaseIndex + 17) = UserDepositBean.f_RowState & strID
            astrKeys(intBaseIndex + 18) = UserDepositBean.f_Amount1 & strID
            astrKeys(intBaseIndex + 19) = UserDepositBean.f_Amount2 & strID
            ' Rows that already exist keep their record id and audit fields. They get the new
            ' level, order type and amounts only when a deposit row still exists at that index.
            If intI < intNoOfOldRecords Then
                astrValues(intBaseIndex + 0) = mobjPreviousRH.getFieldByName(ROW_DATA_START + intI, UserDepositBean.f_Id)

                astrValues(intBaseIndex + 1) = strUsid
                astrValues(intBaseIndex + 2) = CStr(intDepositLevel)
                astrValues(intBaseIndex + 3) = strOrderType 'if u use mobjPreviousRH.getFieldByName(ROW_DATA_START + intI, .) then first record is replicated
                If intI < mintDepositCount Then
                    strTemp = CType(mtxtDepositAmount(intI).Tag, String)
                    ' Splitting the Tag "1|3|||" gives "1", "3", "", "" and a trailing empty part,
                    ' so zero parts are sent as empty strings.
                    strBizFunc = strTemp.Split("|")
                    astrValues(intBaseIndex + 4) = strBizFunc(0)
                    astrValues(intBaseIndex + 5) = strBizFunc(1)
                    astrValues(intBaseIndex + 6) = strBizFunc(2)
                    astrValues(intBaseIndex + 7) = strBizFunc(3)
                    ' Amounts are sent multiplied by AMOUNT_FACTOR, and the factor is scaled the
                    ' same way. A factor of 1.5 is sent as 1.5 × AMOUNT_FACTOR and divided back on
                    ' load.
                    astrValues(intBaseIndex + 8) = CStr(CType((Val(mtxtDepositAmount(intI).Text) * AMOUNT_FACTOR), Decimal))
                    astrValues(intBaseIndex + 18) = CStr(CType((Val(mtxtActualDepositAmount(intI).Text) * AMOUNT_FACTOR), Decimal))
                    astrValues(intBaseIndex + 19) = CStr(Val(mtxtMultiplicationFactor(intI).Text) * AMOUNT_FACTOR)
                End If
                'added only for keeping data for admin puspose when admin say's it as created by
                'and and last modifiued by and when user modifies data
                astrValues(intBaseIndex + 9) = mobjPreviousRH.getFieldByName(ROW_DATA_START + intI, UserDepositBean.f_Field1)
                ' The stored extra and audit fields are sent back unchanged for existing rows.
                astrValues(intBaseIndex + 10) = mobjPreviousRH.getFieldByName(ROW_DATA_START + intI, UserDepositBean.f_Field2)
                astrValues(intBaseIndex + 11) = mobjPreviousRH.getFieldByName(ROW_DATA_START + intI, UserDepositBean.f_Field3)
                astrValues(intBaseIndex + 12) = mobjPreviousRH.getFieldByName(ROW_DATA_START + intI, UserDepositBean.f_Field4)
                astrValues(intBaseIndex + 13) = mobjPreviousRH.getFieldByName(ROW_DATA_START + intI, UserDepositBean.f_CreatedBy)
                astrValues(intBaseIndex + 14) = mobjPreviousRH.getFieldByName(ROW_DATA_START + intI, UserDepositBean.f_CreatedAt)
                astrValues(intBaseIndex + 15) = mobjPreviousRH.getFieldByName(ROW_DATA_START + intI, UserDepositBean.f_LastUpdatedBy)
                astrValues(intBaseIndex + 16) = mobjPreviousRH.getFieldByName(ROW_DATA_START + intI, UserDepositBean.f_LastUpdatedAt)
                astrValues(intBaseIndex + 17) = mobjPreviousRH.getFieldByName(ROW_DATA_START + intI, UserDepositBean.f_RowState)

            ElseIf intI < mintDepositCount Then
                ' New rows carry no record id and leave the audit fields empty.
                astrValues(intBaseIndex + 1) = strUsid
                astrValues(intBaseIndex + 2) = CStr(intDepositLevel)
                astrValues(intBaseIndex + 3) = strOrderType
                strTemp = CType(mtxtDepositAmount(intI).Tag, String)
                strBizFunc = strTemp.Split("|")
                astrValues(intBaseIndex + 4) = strBizFunc(0)
                astrValues(intBaseIndex + 5) = strBizFunc(1)
                astrValues(intBaseIndex + 6) = strBizFunc(2)
                astrValues(intBaseIndex + 7) = strBizFunc(3)
                astrValues(intBaseIndex + 8) = CStr(Val(mtxtDepositAmount(intI).Text) * AMOUNT_FACTOR)
                astrValues(intBaseIndex + 18) = CStr(Val(mtxtActualDepositAmount(intI).Text) * AMOUNT_FACTOR)
                astrValues(intBaseIndex + 19) = CStr(Val(mtxtMultiplicationFactor(intI).Text) * AMOUNT_FACTOR)

            End If


        Next

        'Add Number of Parameters and BackOfficeID info
        intBaseIndex = intNumberOfrows * intCols
        ' These entries follow all the row blocks. The row count tells the server how many indexed
        ' blocks to read.
        astrKeys(intBaseIndex + 0) = UserConstants.PARAMROWCOUNT
        astrKeys(intBaseIndex + 1) = UserBean.f_LoginId
        astrKeys(intBaseIndex + 2) = UserBean.f_BackOfficeId
        astrValues(intBaseIndex + 0) = CStr(intNumberOfrows)
        astrValues(intBaseIndex + 1) = ctlUSBackOfficeId.SubUserLoginId
        astrValues(intBaseIndex + 2) = ctlUSBackOfficeId.SubUserBackOfficeId

        Dim strResult As String

        Try

            If mlngId = ADD_MODE Then 'Add Mode
                strResult = GetDataFromServer(UserDepositBean.SERVLET_NAME_USERDEPOSIT_ADD, astrKeys, astrValues, False, Nothing, False, "")
            Else 'Edit mode
                strResult = GetDataFromServer(UserDepositBean.SERVLET_NAME_USERDEPOSIT_EDIT, astrKeys, astrValues, False, Nothing, False, "")
            End If

        Catch objException As Exception
            MessageBox.Show(objException.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' The reply is "flag|message". Anything other than SUCCESS_FLAG shows the second part as
        ' the error.
        Dim strArSecond() As String = strResult.Split("|")
        If Not strArSecond(0) = SUCCESS_FLAG Then
            MessageBox.Show(strArSecond(1).ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            If mlngId = ADD_MODE Then

                MessageBox.Show("Successfully Added", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Successfully Updated", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
            ' The event is raised before closing, so listeners receive the user detail while the
            ' form is still open.
            RaiseEvent ConsurnedUser(ctlUSBackOfficeId.SubUserDetail.Trim())
            Me.Close()
        End If

    End Sub


    ''' <summary>
    ''' Recomputes one row's deposit as factor × actual amount when either input box loses focus, or
    ''' when ConstructForm locks a row. For example, actual 5000 with factor 2 gives 10000. The
    ''' sender must be one of the two input boxes, whose names end in "_" and the row index.
    ''' </summary>
    Private Sub ComputeDepositAmount(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strName As String
        Dim intIndex As Integer

        strName = CType(sender, GUI.cmpTextbox).Name
        intIndex = System.Convert.ToInt16(strName.Substring(strName.IndexOf("_") + 1))

        ' Blank inputs are filled with defaults before multiplying: factor 1.0, and actual amount
        ' taken from the current deposit, or 0.0 when that is blank too. This way an untouched row
        ' keeps its deposit.
        If mtxtMultiplicationFactor(intIndex).Text = "" Then
            mtxtMultiplicationFactor(intIndex).Text = "1.0"
        End If
        If mtxtActualDepositAmount(intIndex).Text = "" Then

            If mtxtDepositAmount(intIndex).Text <> "" Then
                mtxtActualDepositAmount(intIndex).Text = mtxtDepositAmount(intIndex).Text
            Else
                mtxtActualDepositAmount(intIndex).Text = "0.0"
            End If
        End If
        Dim amt As Double
        ' CType on text that cannot be read as a number throws here, since no error handling
        ' surrounds this conversion.
        amt = CType(mtxtMultiplicationFactor(intIndex).Text, Double) * CType(mtxtActualDepositAmount(intIndex).Text, Double)
        mtxtDepositAmount(intIndex).Text = CType(amt, String)

    End Sub

End Class
