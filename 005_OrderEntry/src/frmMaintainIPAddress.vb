''' <summary>
''' Form for adding or editing one IP address range rule: a From and To address, an allow or
''' disallow flag and a user. It exchanges delimited records with a server through GetDataFromServer
''' and reads the replies with RecordSplitter.RecordHelper. Id must be set before the form loads: a
''' positive Id makes Load fetch the existing record and fill the eight octet boxes, the user and
''' the allow option, and any other value starts the form in add mode. Save validates the input,
''' fills a fixed-order name/value parameter list, posts it to the edit or add URL, and on success
''' refreshes the owning list form, which must first be supplied through FrmListIPAddress. User
''' selection runs through a separate search form whose SelectionFinished event is wired in Load and
''' unwired in Closed.
''' </summary>
Public Class frmMaintainIPAddress

    '**************************************************************************
    ''Class Level Declarations
    '**************************************************************************
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Zero or less means add mode. A positive value is sent as the fetch key in Load and selects
    ''' the edit URL in btnSave_Click.
    ''' </summary>
    Private mlngId As Long
    ''' <summary>
    ''' Only slot 0 is ever filled, with the IP address id parameter name and value; the other slots
    ''' stay unset when the arrays are passed to the server.
    ''' </summary>
    Private mstrFetchParameterNames(3) As String
    Private mstrFetchParameterValues(3) As String
    ''' <summary>
    ''' Sized in Load and filled by index, so position N in the names array always pairs with
    ''' position N in the values array built in btnSave_Click.
    ''' </summary>
    Private mstrSaveParameterNames() As String
    Private mstrSaveParameterValues() As String
    ''' <summary>
    ''' Numeric id of the chosen user, sent as save value 2. It is set from column 2 of the fetched
    ''' record, from the search form, or from a positive number typed into txtUser (see
    ''' isUserValid).
    ''' </summary>
    Private mstrUserId As String
    ''' <summary>
    ''' Owning list form, shown again when this form closes and refreshed after a successful save.
    ''' </summary>
    Private mobjFrmListIPAddress As frmListIPAddress

    'Declaring the getuser form.
    'It is declared here as it needs to be shared with two sub routines.
    Private mobjFrmUserSearch As New Search.frmUserSearch

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    '*********************************************************************************
    'Procedure:      frmListIPAddress Property
    'Purpose   :     To Srore the form instance of which has created this form
    '*********************************************************************************
    Public WriteOnly Property FrmListIPAddress() As frmListIPAddress
        Set(ByVal value As frmListIPAddress)
            mobjFrmListIPAddress = value
        End Set
    End Property

    '*********************************************************************************
    'Procedure:      Id property
    'Purpose   :     Id is passed as a parameter In case of edit
    '                Based upon the id, inner join display will be done on the form
    'Inputs    :     In proterty set
    'Returns   :     In property get (not used)
    '*********************************************************************************
    Public Property Id() As Long
        Set(ByVal Value As Long)
            mlngId = Value
        End Set
        Get
            Return mlngId
        End Get
    End Property


    '*********************************************************
    'Procedure :        Form Load
    'Purpose :          Calls the procedure to fetch the IP address data
    '
    '*********************************************************
    Private Sub frmMaintainIPAddress_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '
        ReDim mstrSaveParameterNames(Constants.IPAddressBean.NUMBER_OF_IPADDRESS_PARAMETERS + 1)
        ReDim mstrSaveParameterValues(Constants.IPAddressBean.NUMBER_OF_IPADDRESS_PARAMETERS + 1)

        ' Load writes name indexes 0 to 14, so NUMBER_OF_IPADDRESS_PARAMETERS plus one must be at
        ' least 14 for these assignments to stay in range.
        mstrFetchParameterNames(0) = Constants.UserConstants.PARAMIPADDRESSID

        ' This order defines the save protocol: 0 id, 1 BrId, 2 user, 3 From, 4 To, 5 allow flag,
        ' 6 to 9 audit fields, 10 to 13 spare fields, 14 row state. Fetched row 1 uses the same
        ' column positions, which lets btnSave_Click copy them across by index.
        mstrSaveParameterNames(0) = Constants.IPAddressBean.f_Id
        mstrSaveParameterNames(1) = Constants.IPAddressBean.f_BrId
        mstrSaveParameterNames(2) = Constants.IPAddressBean.f_UsId
        mstrSaveParameterNames(3) = Constants.IPAddressBean.f_AddressFrom
        mstrSaveParameterNames(4) = Constants.IPAddressBean.f_AddressTo
        mstrSaveParameterNames(5) = Constants.IPAddressBean.f_Allow
        mstrSaveParameterNames(6) = Constants.IPAddressBean.f_CreatedBy
        mstrSaveParameterNames(7) = Constants.IPAddressBean.f_CreatedAt
        mstrSaveParameterNames(8) = Constants.IPAddressBean.f_LastUpdatedBy
        mstrSaveParameterNames(9) = Constants.IPAddressBean.f_LastUpdatedAt
        mstrSaveParameterNames(10) = Constants.IPAddressBean.f_Field1
        mstrSaveParameterNames(11) = Constants.IPAddressBean.f_Field2
        mstrSaveParameterNames(12) = Constants.IPAddressBean.f_Field3
        mstrSaveParameterNames(13) = Constants.IPAddressBean.f_Field4
        mstrSaveParameterNames(14) = Constants.IPAddressBean.f_RowState
        ' Edit mode is chosen only for a positive Id. For example, Id = 42 sends "42" as the only
        ' fetch parameter to the pre-edit URL.
        If mlngId > 0 Then             'EDIT MODE
            mstrFetchParameterValues(0) = mlngId
            Dim strRecord As String = GetDataFromServer(Constants.UserConstants.URL_PRE_EDIT_I_P_ADDRESS, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(strRecord)
            ' Row 0 of every reply is a status row: field 0 equal to 0 means success, and
            ' otherwise field 1 holds the error text, which is shown before the form closes. Row 1
            ' holds the record itself.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) = 0 Then
                Dim s As String
                Dim strDelimiter(0) As Char

                s = mobjRecordHelper.getField(1, 3)             'From IP Address
                strDelimiter(0) = CType(".", Char)
                Dim sarrParts() As String = s.Split(strDelimiter)
                If sarrParts.Length > 0 Then
                    txtIP11.Text = sarrParts(0)
                End If
                If sarrParts.Length > 1 Then
                    txtIP12.Text = sarrParts(1)
                End If
                If sarrParts.Length > 2 Then
                    txtIP13.Text = sarrParts(2)
                End If
                If sarrParts.Length > 3 Then
                    txtIP14.Text = sarrParts(3)
                End If

                ' Same split for the To address, into txtIP21 to txtIP24.
                s = mobjRecordHelper.getField(1, 4)             'To IP Address
                strDelimiter(0) = CType(".", Char)
                sarrParts = s.Split(strDelimiter)
                If sarrParts.Length > 0 Then
                    txtIP21.Text = sarrParts(0)
                End If
                If sarrParts.Length > 1 Then
                    txtIP22.Text = sarrParts(1)
                End If
                If sarrParts.Length > 2 Then
                    txtIP23.Text = sarrParts(2)
                End If
                If sarrParts.Length > 3 Then
                    txtIP24.Text = sarrParts(3)
                End If

                ' Only the exact string "1" selects Allow; any other value, including an empty
                ' one, selects Disallow.
                s = mobjRecordHelper.getField(1, 5)             'Allow/Disallow
                If s.Equals("1") Then
                    optAllow.Select()
                Else
                    optDisallow.Select()
                End If

                mstrUserId = mobjRecordHelper.getField(1, 2)     'Selected user

                ' The box shows the login id from column 17, while mstrUserId keeps the numeric id
                ' from column 2. Because isUserValid checks mstrUserId first, this login text is
                ' never parsed as an id.
                txtUser.Text = mobjRecordHelper.getField(1, 17)      'User Login id
            Else
                MessageBox.Show(mobjRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End If

        Else    'ADD MODE
            ' Add mode defaults to Allow. mstrUserId stays Nothing until a user is picked or
            ' typed.
            optAllow.Select()
        End If

        ' This replaces the designer's AcceptButton, so pressing Enter on this form triggers
        ' Save.
        Me.AcceptButton = cmdSave

        'Adding an handler to the search form to receive selected user Ids
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser

        txtIP11.Focus()
    End Sub

    '*********************************************************
    'Procedure :        SaveButton Click event handler
    'Purpose :          Calls the procedure to save the IP Address data
    '
    '*********************************************************
    Private Sub btnSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim strRecord As String
        Dim objRecordHelper As RecordSplitter.RecordHelper

        Try
            Cursor = Cursors.WaitCursor
            If isDataValid() Then


                ' Edit mode is recognised by the helper created in Load, which exists only when a
                ' positive Id was fetched. The id, BrId, audit, spare and row state columns are
                ' sent back unchanged from the fetched row.
                If Not (mobjRecordHelper Is Nothing) Then              'Edit Mode
                    mstrSaveParameterValues(0) = mobjRecordHelper.getField(1, 0)
                    mstrSaveParameterValues(1) = mobjRecordHelper.getField(1, 1)
                    mstrSaveParameterValues(6) = mobjRecordHelper.getField(1, 6)
                    mstrSaveParameterValues(7) = mobjRecordHelper.getField(1, 7)
                    mstrSaveParameterValues(8) = mobjRecordHelper.getField(1, 8)
                    mstrSaveParameterValues(9) = mobjRecordHelper.getField(1, 9)
                    mstrSaveParameterValues(10) = mobjRecordHelper.getField(1, 10)
                    mstrSaveParameterValues(11) = mobjRecordHelper.getField(1, 11)
                    mstrSaveParameterValues(12) = mobjRecordHelper.getField(1, 12)
                    mstrSaveParameterValues(13) = mobjRecordHelper.getField(1, 13)
                    mstrSaveParameterValues(14) = mobjRecordHelper.getField(1, 14)
                Else        'ADD mode
                    ' In add mode the id and all audit and spare fields go out empty, and BrId is
                    ' sent as the fixed value "1".
                    mstrSaveParameterValues(0) = ""
                    mstrSaveParameterValues(1) = "1"
                    mstrSaveParameterValues(6) = ""    'Created by
                    mstrSaveParameterValues(7) = ""    'Created at
                    mstrSaveParameterValues(8) = ""    'Updated by 
                    mstrSaveParameterValues(9) = ""    'updated at
                    mstrSaveParameterValues(10) = ""    'Field 1
                    mstrSaveParameterValues(11) = ""    'Field 2
                    mstrSaveParameterValues(12) = ""    'Field 3
                    mstrSaveParameterValues(13) = ""     'Field 4
                    mstrSaveParameterValues(14) = ""     'Row State
                End If
                ' Fields 2 to 5 are filled in both modes from the current screen state, after the
                ' mode-specific fields.
                mstrSaveParameterValues(2) = mstrUserId
                mstrSaveParameterValues(3) = GetFromIP()
                mstrSaveParameterValues(4) = GetToIP()
                ' The "1"/"0" flag matches the test Load applies to column 5.
                If optAllow.Checked Then
                    mstrSaveParameterValues(5) = "1"
                Else
                    mstrSaveParameterValues(5) = "0"
                End If
                ' The URL is chosen by mlngId while the values above are chosen by
                ' mobjRecordHelper. The two agree whenever the Load fetch succeeded.
                If mlngId > 0 Then
                    strRecord = GetDataFromServer(Constants.UserConstants.URL_EDIT_I_P_ADDRESS, mstrSaveParameterNames, mstrSaveParameterValues, False, Nothing, False, "")
                Else
                    strRecord = GetDataFromServer(Constants.UserConstants.URL_ADD_I_P_ADDRESS, mstrSaveParameterNames, mstrSaveParameterValues, False, Nothing, False, "")
                End If
                objRecordHelper = New RecordSplitter.RecordHelper(strRecord)

                ' Same status-row convention as Load. FrmListIPAddress must be set before saving,
                ' because the refresh here uses it without a check; the Closing handler then shows
                ' the list form again.
                If Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0 Then
                    MessageBox.Show("Saved successfully.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    mobjFrmListIPAddress.RefreshList()
                    Cursor = Cursors.Default
                    Me.Close()
                Else
                    ' On a server-side failure the form stays open with the entered values, so the
                    ' user can correct them and press Save again.
                    Cursor = Cursors.Default
                    MessageBox.Show(objRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            ' Focus returns to the first octet after a failed validation or a server error.
            txtIP11.Focus()
        Catch ex As System.Exception
            Cursor = Cursors.Default
            MessageBox.Show("Error : " & ex.Message & " occurred trying to save the IP Address", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path, so the wait cursor never outlives this handler, even after an
            ' exception.
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order (From, To, user, then range order). The first check that fails
    ''' shows its own message and returns False, so only one message appears per attempt.
    ''' </summary>
    Private Function isDataValid() As Boolean
        If isFromIPValid() = False Then
            MessageBox.Show("Please enter a valid From IP Address", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            isDataValid = False
            Exit Function
        End If
        If isToIPValid() = False Then
            MessageBox.Show("Please enter a valid To IP Address", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            isDataValid = False
            Exit Function
        End If

        If isUserValid() = False Then
            MessageBox.Show("Please Select a valid User", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            isDataValid = False
            Exit Function
        End If
        Dim lngFromIP As Long
        Dim lngToIP As Long
        Dim sarrParts(4) As String

        sarrParts(0) = "1"
        sarrParts(1) = AppendForSegment(txtIP11.Text.Trim)
        sarrParts(2) = AppendForSegment(txtIP12.Text.Trim)
        sarrParts(3) = AppendForSegment(txtIP13.Text.Trim)
        sarrParts(4) = AppendForSegment(txtIP14.Text.Trim)
        lngFromIP = Convert.ToInt64(sarrParts(0) & sarrParts(1) & sarrParts(2) & sarrParts(3) & sarrParts(4))

        sarrParts(0) = "1"
        sarrParts(1) = AppendForSegment(txtIP21.Text.Trim)
        sarrParts(2) = AppendForSegment(txtIP22.Text.Trim)
        sarrParts(3) = AppendForSegment(txtIP23.Text.Trim)
        sarrParts(4) = AppendForSegment(txtIP24.Text.Trim)
        lngToIP = Convert.ToInt64(sarrParts(0) & sarrParts(1) & sarrParts(2) & sarrParts(3) & sarrParts(4))

        ' Equal From and To values pass, so a single address is a valid range.
        If lngFromIP > lngToIP Then
            MessageBox.Show("Please enter proper From and To IPAddresses", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            isDataValid = False
            Exit Function
        End If

        isDataValid = True
    End Function

    ''' <summary>
    ''' Left-pads with zeros to at least three characters: "7" becomes "007" and "45" becomes "045";
    ''' strings of three or more characters are returned unchanged.
    ''' </summary>
    Private Function AppendForSegment(ByVal pSegment As String) As String
        Do While pSegment.Length < 3
            pSegment = "0" & pSegment
        Loop
        Return pSegment
    End Function

    ''' <summary>
    ''' An id already held takes priority, and typed text is considered only when no id is held. A
    ''' positive number typed into txtUser, such as "17", is adopted as the user id. A held id that
    ''' is not numeric fails without looking at the text box.
    ''' </summary>
    Private Function isUserValid() As Boolean
        Dim aReturn As Boolean = False
        If mstrUserId IsNot Nothing Then
            If IsNumeric(mstrUserId) Then
                If Convert.ToInt64(mstrUserId) > 0 Then aReturn = True
            End If
        Else
            If txtUser.Text.Trim.Length > 0 Then
                If IsNumeric(txtUser.Text.Trim) Then
                    If Convert.ToInt64(txtUser.Text.Trim) > 0 Then
                        mstrUserId = txtUser.Text.Trim
                        aReturn = True
                    End If
                End If
            End If
        End If
        Return aReturn
    End Function

    Private Function GetFromIP() As String
        Dim s As String
        s = txtIP11.Text.Trim & "." & _
            txtIP12.Text.Trim & "." & _
            txtIP13.Text.Trim & "." & _
            txtIP14.Text.Trim
        Return s
    End Function

    Private Function GetToIP() As String
        Dim s As String
        s = txtIP21.Text.Trim & "." & _
            txtIP22.Text.Trim & "." & _
            txtIP23.Text.Trim & "." & _
            txtIP24.Text.Trim
        Return s
    End Function

    ''' <summary>
    ''' The early branches reject an all-empty address and any empty box followed by a filled one.
    ''' The final branch still requires all four boxes to pass isValidIPSegment, and empty text is
    ''' not numeric, so a trailing empty box such as in "10.0.0." also fails.
    ''' </summary>
    Private Function isFromIPValid() As Boolean
        If txtIP11.Text.Trim.Length = 0 And _
           txtIP12.Text.Trim.Length = 0 And _
           txtIP13.Text.Trim.Length = 0 And _
           txtIP14.Text.Trim.Length = 0 Then
            Return False
        ElseIf txtIP11.Text.Trim.Length = 0 And _
            (txtIP12.Text.Trim.Length > 0 Or _
           txtIP13.Text.Trim.Length > 0 Or _
           txtIP14.Text.Trim.Length > 0) Then
            Return False
        ElseIf txtIP12.Text.Trim.Length = 0 And _
           (txtIP13.Text.Trim.Length > 0 Or _
          txtIP14.Text.Trim.Length > 0) Then
            Return False
        ElseIf txtIP13.Text.Trim.Length = 0 And _
            txtIP14.Text.Trim.Length > 0 Then
            Return False
        Else
            Return isValidIPSegment(txtIP11.Text) And
                isValidIPSegment(txtIP12.Text) And
                isValidIPSegment(txtIP13.Text) And
                isValidIPSegment(txtIP14.Text)
        End If
    End Function
    ''' <summary>
    ''' Same rules as isFromIPValid, applied to the To boxes.
    ''' </summary>
    Private Function isToIPValid() As Boolean
        If txtIP21.Text.Trim.Length = 0 And _
           txtIP22.Text.Trim.Length = 0 And _
           txtIP23.Text.Trim.Length = 0 And _
           txtIP24.Text.Trim.Length = 0 Then
            Return False
        ElseIf txtIP21.Text.Trim.Length = 0 And _
            (txtIP22.Text.Trim.Length > 0 Or _
           txtIP23.Text.Trim.Length > 0 Or _
           txtIP24.Text.Trim.Length > 0) Then
            Return False
        ElseIf txtIP22.Text.Trim.Length = 0 And _
           (txtIP23.Text.Trim.Length > 0 Or _
          txtIP24.Text.Trim.Length > 0) Then
            Return False
        ElseIf txtIP23.Text.Trim.Length = 0 And _
            txtIP24.Text.Trim.Length > 0 Then
            Return False
        Else
            Return isValidIPSegment(txtIP21.Text) And
                isValidIPSegment(txtIP22.Text) And
                isValidIPSegment(txtIP23.Text) And
                isValidIPSegment(txtIP24.Text)
        End If
    End Function

    ''' <summary>
    ''' A segment passes when its trimmed text has at most three characters, is numeric and lies
    ''' between 0 and 255. For example, "255" passes, "256" fails the range test and "0012" fails
    ''' the length test.
    ''' </summary>
    Private Shared Function isValidIPSegment(ByVal pstrIPSegment As String) As Boolean
        Dim aReturn As Boolean = False
        pstrIPSegment = pstrIPSegment.Trim
        If pstrIPSegment.Length <= 3 Then

            If IsNumeric(pstrIPSegment) Then
                If Convert.ToInt16(pstrIPSegment) <= 255 And Convert.ToInt16(pstrIPSegment) >= 0 Then
                    aReturn = True
                End If
            End If
        End If
        Return aReturn
    End Function

    ''' <summary>
    ''' This form stays hidden while the search form is open; ReceiveSelectedUser makes it visible
    ''' again. MultiSelect is turned off because only one user can own a rule.
    ''' </summary>
    Private Sub cmdUserSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUserSearch.Click
        Me.Hide()
        mobjFrmUserSearch.MultiSelect = False

        'If it is MDI child, then we need to set the child form and
        'MDI parent property.
        If gblnMDIChild Then
            ' When forms run as MDI children, the search form joins the same MDI parent so it
            ' opens inside the same container window.
            mobjFrmUserSearch.MdiParent = Me.MdiParent
        End If

        'Now show the user search form
        mobjFrmUserSearch.Visible = True

        Me.Hide()

    End Sub
    '**********************************************************************************************
    'Procedure:         ReceiveSelectedUser
    'Purpose:           Eventhandler to handle seleted user from the user serach window
    'Inputs:            IUserCollection
    'Returns:           Nothing
    '**********************************************************************************************
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        ' A missing event argument or user collection skips the selection, but the code below
        ' still hides the sender and shows this form again.
        If Not e Is Nothing Then
            If Not e.Users Is Nothing Then
                'We do not need the getuser form now.
                mobjFrmUserSearch.Hide()

                Dim user As Search.SearchedUser
                Dim users As Collection = e.Users
                If users.Count > 0 Then
                    ' A VB Collection is indexed from 1, so this takes the first selected user;
                    ' any further users are ignored.
                    user = CType(users(1), Search.SearchedUser)
                    ' The box shows first and last name, trimmed so a missing part leaves no stray
                    ' space. The id goes to mstrUserId, which isUserValid checks before the text.
                    txtUser.Text = (user.FirstName & Space(1) & user.LastName).Trim
                    mstrUserId = user.Id
                End If
            End If
        End If
        If Not sender Is Nothing Then
            ' Late-bound call on the form that raised the event, hiding it even when no selection
            ' was made.
            sender.hide()
        End If
        ' This form reappears whether or not a user was chosen, so cancelling a search returns
        ' here with the previous user kept.
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Runs on every close (after a save, on Cancel, or after a failed edit fetch in Load) and
    ''' shows the list form again if one was supplied.
    ''' </summary>
    Private Sub frmMaintainIPAddress_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not mobjFrmListIPAddress Is Nothing Then
            mobjFrmListIPAddress.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The search form is created once with this form, so its handler is detached and the form
    ''' disposed here, after closing completes.
    ''' </summary>
    Private Sub frmMaintainIPAddress_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        RemoveHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        mobjFrmUserSearch.Dispose()
    End Sub


    ''' <summary>
    ''' KeyPress is raised while the box still holds its previous text, so focus moves on when a key
    ''' is pressed in a box that already has two characters. This applies to any key with a
    ''' character code, including Backspace.
    ''' </summary>
    Private Sub txtIP11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP11.KeyPress
        If Len(txtIP11.Text) = 2 Then
            txtIP12.Focus()
        End If
    End Sub

    Private Sub txtIP12_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP12.KeyPress
        If Len(txtIP12.Text) = 2 Then
            txtIP13.Focus()
        End If
    End Sub

    Private Sub txtIP13_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP13.KeyPress
        If Len(txtIP13.Text) = 2 Then
            txtIP14.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The last From box hands over to the first To box, joining the two address rows into one
    ''' typing sequence.
    ''' </summary>
    Private Sub txtIP14_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP14.KeyPress
        If Len(txtIP14.Text) = 2 Then
            txtIP21.Focus()
        End If
    End Sub

    Private Sub txtIP21_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP21.KeyPress
        If Len(txtIP21.Text) = 2 Then
            txtIP22.Focus()
        End If
    End Sub

    Private Sub txtIP22_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP22.KeyPress
        If Len(txtIP22.Text) = 2 Then
            txtIP23.Focus()
        End If
    End Sub

    ''' <summary>
    ''' txtIP23 passes focus to txtIP24, the last box; txtIP24 has no handler, so focus stays there.
    ''' </summary>
    Private Sub txtIP23_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP23.KeyPress
        If Len(txtIP23.Text) = 2 Then
            txtIP24.Focus()
        End If
    End Sub
End Class
