''' <summary>
''' Lets the user link a back-office user to a DP account: the DP list is loaded from the server
''' into a hashtable and shown in a combo, a user is picked through a separate search form, and the
''' account is then looked up or saved on the server. The caption of btnAction doubles as the mode
''' flag, reading ADD or EDIT, and the server lookup, the user search and a successful save each
''' switch it. Server replies are parsed as records whose row 0 holds the status flag in field 0 and
''' a message in field 1.
''' </summary>
Public Class frmDPAccount

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

#Region "Structures"

    ''' <summary>
    ''' Combo item pairing a DP id with its display name; ToString returns the name, so the combo
    ''' shows names while the id is carried along for server requests.
    ''' </summary>
    Private Class DPInfo
        Private mstrDPId As String
        Private mstrDPName As String

        Public Sub New(ByVal pstrDPId As String, ByVal pstrDPName As String)
            mstrDPId = pstrDPId
            mstrDPName = pstrDPName
        End Sub

        Overrides Function toString() As String
            toString = mstrDPName
        End Function

        Public Property ID() As String
            Get
                ID = mstrDPId
            End Get
            Set(ByVal Value As String)
                mstrDPId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Name = mstrDPName
            End Get
            Set(ByVal Value As String)
                mstrDPName = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Combo item for the depository system; the ID ("1" or "2") is what the server sends and
    ''' receives, and the shared fields only supply display names.
    ''' </summary>
    Private Class DPSystemInfo

        Public Shared NSDL As String = "NSDL"
        Public Shared CSDL As String = "CDSL"

        Private mstrId As String
        Private mstrName As String

        Public Sub New(ByVal pstrId As String, ByVal pstrName As String)
            mstrId = pstrId
            mstrName = pstrName
        End Sub

        Overrides Function toString() As String
            toString = mstrName
        End Function

        Public Property ID() As String
            Get
                ID = mstrId
            End Get
            Set(ByVal Value As String)
                mstrId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Name = mstrName
            End Get
            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Maps DP id to DP name; it stays Nothing when the list request fails, which FillDPDetails
    ''' treats as no DPs.
    ''' </summary>
    Dim mobjDPDetails As Hashtable
    ''' <summary>
    ''' Created once on first Find and reused afterwards, so its event handler is attached only
    ''' once.
    ''' </summary>
    Dim mobjUserSearch As Search.frmUserSearch

    ''' <summary>
    ''' Compared against the trimmed, upper-cased caption of btnAction to decide whether a save must
    ''' validate the account number.
    ''' </summary>
    Private Const ADD_TEXT As String = "ADD"
    Private Const EDIT_TEXT As String = "EDIT"
#End Region

#Region "Private function"

    Private Sub GetDPDetails()
        Try
            Const count As Integer = 3

            Dim arrParameters(count - 1) As String
            Dim arrValues(count - 1) As String

            ' The list request sends three empty parameter slots; the reply carries the entry
            ' count in row 0, field 2, and one DP per later row.
            Dim strResult As String = modMDI.GetDataFromServer(Constants.UserDPBean.URL_LIST_DP, arrParameters, arrValues, False, Nothing, False, "")
            Dim rhResult As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(strResult)

            If rhResult.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                Dim intValues As Integer
                Dim intCounter As Integer

                ' For example, a count of "2" reads rows 1 and 2, taking the id from field 0 and
                ' the name from field 1; a duplicate id makes Add throw and stops the load.
                intValues = CInt(rhResult.getField(0, 2))
                mobjDPDetails = New Hashtable

                For intCounter = 1 To intValues
                    mobjDPDetails.Add(rhResult.getField(intCounter, 0), rhResult.getField(intCounter, 1))
                Next

            Else
                MessageBox.Show(rhResult.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK)
            End If

        Catch ex As Exception
            ' Failures only reach the debug output, leaving the table as it was, so the combo may
            ' end up empty.
            Debug.WriteLine("Exception in DPAccount : GetDPDetails() > " & ex.Message)
        End Try
    End Sub

    Private Sub FillDPDetails()
        cmbDPs.Items.Clear()

        ' Must run after GetDPDetails; the combo order follows hashtable enumeration rather than
        ' the server's row order.
        If mobjDPDetails Is Nothing Then Exit Sub

        Dim objEnumerator As IDictionaryEnumerator = mobjDPDetails.GetEnumerator

        While objEnumerator.MoveNext
            cmbDPs.Items.Add(New DPInfo(CStr(objEnumerator.Key), CStr(objEnumerator.Value)))
        End While

        If cmbDPs.Items.Count > 0 Then cmbDPs.SelectedIndex = 0

    End Sub

    Private Sub FillDPSystemDetails()
        cboDPSystem.Items.Clear()

        ' The IDs here must match the system id the server returns, because SetSelectedDPSystem
        ' finds the item by ID.
        cboDPSystem.Items.Add(New DPSystemInfo(CStr(1), DPSystemInfo.CSDL))
        cboDPSystem.Items.Add(New DPSystemInfo(CStr(2), DPSystemInfo.NSDL))

        cboDPSystem.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Raised by the search form; Collection is 1-based, so Item(1) is the single selected user,
    ''' and picking one switches to ADD mode.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        Dim objUser As Search.SearchedUser
        Dim objUsers As Collection = e.Users

        If objUsers.Count > 0 Then
            objUser = CType(objUsers.Item(1), Search.SearchedUser)
            txtBackOfficeId.Text = objUser.BackOfficeId
            btnAction.Text = ADD_TEXT
        End If

        ' Cleared even when no user was chosen, so a stale number never stays next to a different
        ' user.
        txtDPAccountNumber.Text = ""

        sender.Hide()
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Leaves the current selection unchanged when no item has the given ID.
    ''' </summary>
    Private Sub SetSelectedDPSystem(ByVal ID As String)
        Dim DPSystem As DPSystemInfo

        For Each DPSystem In cboDPSystem.Items
            If ID = DPSystem.ID Then
                cboDPSystem.SelectedItem = DPSystem
                Return
            End If
        Next
    End Sub

    Private Sub GetDPAccountNumber()
        Try
            Const intParamLimit As Integer = 5

            Dim strParameters(intParamLimit - 1) As String
            Dim strValues(intParamLimit - 1) As String

            strParameters(0) = Constants.UserDPBean.f_DpId
            ' If no DP is selected, this throws, and the catch shows the error to the user.
            strValues(0) = CType(cmbDPs.SelectedItem, DPInfo).ID

            strParameters(1) = Constants.UserBean.f_BackOfficeId
            strValues(1) = txtBackOfficeId.Text.Trim

            ' On success the reply holds the account number in field 2 and the system id in field
            ' 3; for example, a field 3 of "2" selects the NSDL item.
            Dim strResult As String = modMDI.GetDataFromServer(Constants.UserDPBean.URL_PRE_EDIT_DP, strParameters, strValues, False, Nothing, False, "")

            Dim rhResult As New RecordSplitter.RecordHelper(strResult)

            If rhResult.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                txtDPAccountNumber.Text = rhResult.getField(0, 2).Trim
                btnAction.Text = EDIT_TEXT
                SetSelectedDPSystem(rhResult.getField(0, 3).Trim)
            Else
                MessageBox.Show(rhResult.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK)
                ' A failed lookup is treated as no existing account, so the form drops back to ADD
                ' with an empty number.
                btnAction.Text = ADD_TEXT
                txtDPAccountNumber.Text = ""
            End If

        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub AddEditDP()
            Dim strParameters(6) As String
            Dim strValues(6) As String
        ' Only ADD mode insists on an account number; in EDIT mode the request is sent as it
        ' stands.
        If btnAction.Text.Trim.ToUpper.Equals(ADD_TEXT) Then
            If txtDPAccountNumber.Text.Trim = "" Then
                MessageBox.Show("Enter the account number", gstrMyTitle, MessageBoxButtons.OK)
                txtDPAccountNumber.Focus()
                Exit Sub
            End If
        End If

            Try
                    strParameters(0) = Constants.UserDPBean.f_DpId
                    strValues(0) = CType(cmbDPs.SelectedItem, DPInfo).ID

                    strParameters(1) = Constants.UserBean.f_BackOfficeId
                    strValues(1) = txtBackOfficeId.Text.Trim

                    strParameters(2) = Constants.UserDPBean.DPAccountNumber
                    strValues(2) = txtDPAccountNumber.Text.Trim

                    strParameters(3) = Constants.UserDPBean.DPSystem
                    strValues(3) = CType(cboDPSystem.SelectedItem, DPSystemInfo).ID


                    ' Inputs are locked only for the server call; Finally unlocks them on success,
                    ' on a server error and on an exception alike.
                    DisableControls()
                    ' Adds and edits both go to the same edit endpoint, and the server decides
                    ' which to do.
                    Dim strResult As String = modMDI.GetDataFromServer(Constants.UserDPBean.URL_EDIT_DP, strParameters, strValues, False, Nothing, False, "")

                    Dim rhResult As New RecordSplitter.RecordHelper(strResult)

                    If rhResult.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                        ' A success reply may carry an empty message, in which case no box is
                        ' shown.
                        If rhResult.getField(0, 1).Trim.Length > 0 Then
                            MessageBox.Show(rhResult.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                        ' After a successful save the record exists, so later saves run in EDIT
                        ' mode.
                        btnAction.Text = EDIT_TEXT
                    Else
                        MessageBox.Show(rhResult.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
            Catch ex As Exception
                Debug.WriteLine(ex.Message)
                MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                EnableControls()
            End Try
    End Sub

    Private Sub EnableControls()
        btnAction.Enabled = True
        txtBackOfficeId.ReadOnly = False
        txtDPAccountNumber.ReadOnly = False
        cmbDPs.Enabled = True
    End Sub

    ''' <summary>
    ''' Mirrors EnableControls; cboDPSystem is left unchanged in both.
    ''' </summary>
    Private Sub DisableControls()
        btnAction.Enabled = False

        txtBackOfficeId.ReadOnly = True
        txtDPAccountNumber.ReadOnly = True

        cmbDPs.Enabled = False
    End Sub

#End Region

#Region "Event handler"

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        If mobjUserSearch Is Nothing Then
            mobjUserSearch = New Search.frmUserSearch

            AddHandler mobjUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If

        mobjUserSearch.MultiSelect = False
        mobjUserSearch.Clear()

        ' The search form joins the same MDI parent only when the application runs forms as MDI
        ' children.
        If modMDI.gblnMDIChild Then mobjUserSearch.MdiParent = Me.MdiParent

        ' This form stays hidden until ReceiveSelectedUser hides the search form and shows it
        ' again.
        Me.Visible = False
        mobjUserSearch.Show()
    End Sub

    Private Sub frmDPAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' Fetching must come before filling, since FillDPDetails reads the table that
            ' GetDPDetails builds.
            GetDPDetails()
            FillDPDetails()
        FillDPSystemDetails()

        btnAction.Text = ADD_TEXT
    End Sub
    Private Sub btnAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAction.Click
        AddEditDP()
    End Sub

    Private Sub btnGetAccNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetAccNo.Click
        GetDPAccountNumber()
    End Sub

#End Region

End Class
