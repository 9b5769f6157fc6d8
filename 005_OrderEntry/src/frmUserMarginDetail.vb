' Shows a user's deposits and margin positions in two list views. The back-office and login ids
' come from the search panel's back-office control, or from a caller through OpenMargin, and are
' sent with fixed field names in the ListMarginPositionNew server request. The reply arrives off
' the UI thread and is passed to RefreshForm on the UI thread. RefreshForm splits the
' '~'-separated records into a deposit section and a margin section, and keeps a tail of the
' margin records in memory. Selecting a deposit filters the margin list from that kept data, Show
' All restores it, and the deposit details popup triggers a fresh request after a successful
' transfer.
Imports System.Configuration
Imports System.Text
Imports Constants
Imports HTTPRequestHelper.HTTPHelper
Imports RecordSplitter

Public Class frmUserMarginDetail
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Local Variables"
    ''' <summary>
    ''' Record parser over the latest reply; only its first record's status and message fields are
    ''' read here.
    ''' </summary>
    Private mobjDetails As RecordHelper
    ''' <summary>
    ''' Margin records from the last successful reply, used by FetchMarginDetails and Show All;
    ''' reset to Nothing at the start of every reply, so an error reply leaves nothing to filter.
    ''' </summary>
    Private mstrMarginDetailsData() As String
    ''' <summary>
    ''' With the deposit count N from the first record, fixes the deposit section as records 0
    ''' through N+4 inclusive; for N=3 that is records 0 to 7.
    ''' </summary>
    Private Const HEADER_LENGTH As Integer = 4
#End Region

#Region "Class Level Enum"
    ''' <summary>
    ''' Positions of each request parameter in the name and value arrays.
    ''' </summary>
    Public Enum MarginDetail
        BackOfficeId = 0
        LoginId = 1
        SIZE = 2
    End Enum
#End Region

#Region "Class Level Variables"
    'class level variables
    Dim mstrNameParameters(4) As String
    ''' <summary>
    ''' Both arrays have five slots but only positions 0 and 1 are filled; SetMarginValues blanks
    ''' every value slot first, while name slots 2 to 4 stay Nothing.
    ''' </summary>
    Dim mstrValueParameters(4) As String
    ''' <summary>
    ''' Dock state handed to ShowHideSearchPnl; F5 reads it to choose between focusing the
    ''' back-office control and activating the form, and closing resets it to False.
    ''' </summary>
    Dim mblnDockpnlstate As Boolean
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Form Control Events"
    ''' <summary>
    ''' used to set backcolor property of the background image
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmUserMarginDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Reads IS_USE from the application settings; if the key is missing or not a Boolean,
        ' GetValue throws, the catch below logs it, and the deposit details button stays visible.
        Dim mobjAppReader As New AppSettingsReader
        If IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif") Then
            CType(Me.pnlHeader, Control).BackgroundImage = New Bitmap(Application.StartupPath & "\ColumnHeader.gif")
            CType(Me.pnlMarginHeader, Control).BackgroundImage = New Bitmap(Application.StartupPath & "\ColumnHeader.gif")
        End If
        ' Set the Name Parameter array to be passed to the server 
        SetNameParameters()
        lvwMarginDetails.ScreenId = ScreenConstants.SCREEN_LIST_USERMARGINDETAILS
        Try
            If CType(mobjAppReader.GetValue("IS_USE", GetType(Boolean)), Boolean) = True Then
                Me.btnDepositDetails.Visible = False
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while reading IS_USE from MarginDetails" & ex.Message)
        End Try

        ' Login details must be on the control before the prefix is pushed into it and before any
        ' request reads its ids.
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails

        ' A non-blank account prefix from the login back-office control is pre-filled into the
        ' search box.
        If (LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0) Then
            ctlBackOffice.SetTxtBackOfficeId = LoginBackOfficeIdControl.BackOffice.AccountPrefix
        End If
        ctlBackOffice.Focus()
        ShowDockableMsgPnl(Me, pnlSearch, "My Margins", DockStyle.Left, pnldetails, dockmanger)
        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
    End Sub
    ''' <summary>
    ''' used to hadle refreshing of margin details
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Uses the default argument, so the ids are re-read from the back-office control before
        ' sending.
        ListMargin()
    End Sub
    ''' <summary>
    ''' create and send request for listing margin
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDataByCallingServlet() As Boolean
        Try
            ' The reply comes on the HTTP thread; the lists are filled on the UI thread.
            Dim objResonse As New ResponseReturned(Sub(pstrResult As String) BeginInvoke(New ResponseReturned(AddressOf RefreshForm), New Object() {pstrResult}))
            ' Sends the current name and value arrays; the call returns before the reply, which
            ' comes back through objResonse.
            GetDataFromServer("ListMarginPositionNew", mstrNameParameters, mstrValueParameters, False, objResonse, False, "")
            ' The button stays disabled until RefreshForm's Finally re-enables it, which keeps a
            ' second request from being sent while one is pending.
            btnRefresh.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            ' True only means the request was sent, not that any data has arrived.
            Return True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            btnRefresh.Enabled = True
            Return False
        End Try
    End Function
    ''' <summary>
    ''' refresh margin details data
    ''' </summary>
    ''' <param name="pstrResult"></param>
    ''' <remarks></remarks>
    Private Sub RefreshForm(ByVal pstrResult As String)
        ' Serialises replies so two results cannot rebuild the lists and mstrMarginDetailsData at
        ' the same time.
        SyncLock (Me)
            Dim mintNoOfDepositDetails As Integer
            Dim strMarginDetails As String
            Dim strDepositDetails As String
            Try
                mstrMarginDetailsData = Nothing
                'FIRST STEP IS TO SPLIT THE RECORD
                mobjDetails = New RecordHelper(pstrResult)
                ' A positive status in the first field of the first record marks a server error,
                ' and the second field holds its message; both lists are cleared so stale rows are
                ' not shown.
                If CInt(mobjDetails.getField(0, 0)) > 0 Then
                    Me.Cursor = Cursors.Default
                    MessageBox.Show(mobjDetails.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    lvwDepositDetails.Items.Clear()
                    lvwMarginDetails.Items.Clear()
                    ' Leaving here still runs the Finally block, so the cursor and Refresh button
                    ' are restored.
                    Exit Sub
                Else
                    ' Records are '~'-separated and fields '|'-separated; the first record carries
                    ' the deposit count in its third field.
                    Dim mstrfulldetailsstr() As String = pstrResult.Split(CType("~", Char))
                    Dim mstrDepositcount() As String
                    If mstrfulldetailsstr.Length > 0 Then
                        mstrDepositcount = CStr(mstrfulldetailsstr.GetValue(0)).Split("|"c)

                        If mstrDepositcount.Length >= 3 Then
                            ' If the first record has fewer than three fields, the count stays 0
                            ' and the deposit section is records 0 to 4; a non-numeric count
                            ' throws and is reported by the catch.
                            mintNoOfDepositDetails = CInt(mstrDepositcount(2))
                        End If
                        If mstrfulldetailsstr.Length >= mintNoOfDepositDetails + HEADER_LENGTH Then
                            ' For count 3 this passes records 0 to 7 to the deposit list.
                            strDepositDetails = Join(mstrfulldetailsstr, "~", 0, mintNoOfDepositDetails + HEADER_LENGTH)
                            lvwDepositDetails.SetMessage(strDepositDetails)
                            ' The margin list gets everything after the deposit section; for count
                            ' 3 that is record 8 to the last.
                            strMarginDetails = Join(mstrfulldetailsstr, "~", mintNoOfDepositDetails + HEADER_LENGTH + 1, mstrfulldetailsstr.Length - 1)
                            lvwMarginDetails.SetMessage(strMarginDetails)
                            ' The filterable data starts five records later than the margin list
                            ' text (count+10, so record 13 for count 3), and only these records
                            ' are used by filtering and Show All.
                            strMarginDetails = Join(mstrfulldetailsstr, "~", mintNoOfDepositDetails + (HEADER_LENGTH + 4) + 2, mstrfulldetailsstr.Length - 1)
                            mstrMarginDetailsData = strMarginDetails.Split(CType("~", Char))
                        End If
                    End If
                End If

            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Me.Cursor = Cursors.Default
                btnRefresh.Enabled = True
            End Try
        End SyncLock
    End Sub
    ''' <summary>
    ''' used to strip margin details and deposit details
    ''' </summary>
    ''' <param name="pstrArray"></param>
    ''' <param name="pstrJoinString"></param>
    ''' <param name="pintStartIndex"></param>
    ''' <param name="pintEndIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function Join(ByRef pstrArray() As String, ByVal pstrJoinString As String, ByVal pintStartIndex As Integer, ByVal pintEndIndex As Integer) As String
        Dim mstrString As New StringBuilder
        Dim i As Integer
        ' Both indexes are inclusive. If the array has no element at the end index, or start is past
        ' end, the result is an empty string.
        If pstrArray.Length > pintEndIndex Then
            ' Because the separator is added only once the builder holds text, leading empty
            ' elements add no separator.
            For i = pintStartIndex To pintEndIndex
                If mstrString.Length > 0 Then
                    mstrString.Append(pstrJoinString)
                End If
                mstrString.Append(pstrArray(i))
            Next
        End If
        Return mstrString.ToString

    End Function
    ''' <summary>
    ''' used to show the details accoeding to selected id
    ''' </summary>
    ''' <param name="pstrKeyIdentifier"></param>
    ''' <param name="pstrKeyValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FetchMarginDetails(ByVal pstrKeyIdentifier As String, ByVal pstrKeyValue As String) As Boolean
        Dim mstrMarginRecord As String
        Dim mstrInstNum As String
        Dim mintArrValue As Integer
        ' The list is cleared even when the key is blank, so an empty selection shows no margin
        ' rows.
        lvwMarginDetails.Items.Clear()
        If Not pstrKeyIdentifier Is Nothing AndAlso pstrKeyIdentifier.Trim.Length > 0 _
            AndAlso Not pstrKeyValue Is Nothing AndAlso pstrKeyValue.Trim.Length > 0 Then
            If Not mstrMarginDetailsData Is Nothing Then
                For mintArrValue = 0 To mstrMarginDetailsData.Length - 1
                    mstrInstNum = ""
                    If mstrMarginDetailsData(mintArrValue).Trim.Length > 0 Then
                        ' Takes the text before the first '|' without its last character; for
                        ' "10^20 |x" that is "10^20".
                        mstrInstNum = mstrMarginDetailsData(mintArrValue).Substring(0, mstrMarginDetailsData(mintArrValue).IndexOf("|") - 1)
                        ' Only records whose key parts match the selected deposit's flagged parts
                        ' are shown.
                        If IsKeyProper(pstrKeyIdentifier, pstrKeyValue, mstrInstNum) Then
                            lvwMarginDetails.AddRow(mstrMarginDetailsData(mintArrValue))
                        End If
                    End If
                Next
            End If
        End If
    End Function
    ''' <summary>
    ''' checked selected id is in record string
    ''' </summary>
    ''' <param name="pstrKeyIdentifier"></param>
    ''' <param name="pstrKey"></param>
    ''' <param name="pstrKeyToCheck"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsKeyProper(ByVal pstrKeyIdentifier As String, ByVal pstrKey As String, ByVal pstrKeyToCheck As String) As Boolean
        Dim blnKeyFound As Boolean = False
        Dim mintIndex As Integer
        ' Each character of the identifier flags the '^'-separated key part at the same position;
        ' only flagged parts are compared.
        Dim mchrKeyIdentifier() As Char = pstrKeyIdentifier.ToCharArray
        Dim mstrKey() As String = pstrKey.Split(CType("^", Char))
        Dim mstrKeyToCheck() As String = pstrKeyToCheck.Split(CType("^", Char))
        For mintIndex = 0 To mchrKeyIdentifier.Length - 1
            If mchrKeyIdentifier.GetValue(mintIndex).ToString.ToUpper = General.YESNO_Y Then
                ' Example: identifier "NY", key "10^20" and record key "11^20" compare only part
                ' 1, "20" with "20", so the record matches.
                If mstrKey(mintIndex).Trim = mstrKeyToCheck(mintIndex).Trim Then
                    blnKeyFound = True
                Else
                    blnKeyFound = False
                    ' The first flagged mismatch rejects the record; an identifier with no flag
                    ' characters also rejects it, because blnKeyFound starts False.
                    Exit For
                End If
            End If
        Next
        Return blnKeyFound
    End Function
    ''' <summary>
    ''' checked escape or ctrl+tab is pressed with form active
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmUserMarginDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Delete is consumed here without any action; Escape closes only when SetMultiFrmOnwer is
        ' Nothing.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                Me.Close()
                ' Runs after Close so the next popup window is brought forward once this form is
                ' gone.
                ShiftBetweenPopupWindows(True)
                isTopmostFormVisible(False)
            End If
            Exit Sub
        ElseIf e.Control = True AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
            Exit Sub
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 toggles the search panel, then moves focus to the back-office control or to the
            ' form according to the dock state flag.
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate = True Then
                ctlBackOffice.Focus()
            Else
                Me.Activate()
            End If
        Else
            ' Any other key is handed to the MDI main form's key handler so global shortcuts still
            ' work here.
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If

    End Sub
    ''' <summary>
    ''' changes in index of listviw refresh details
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lvwDepositDetails_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDepositDetails.SelectedIndexChanged
        If (Not lvwDepositDetails.SelectedItems Is Nothing AndAlso lvwDepositDetails.SelectedItems.Count > 0) Then
            ' Sub-item 1 of the selected deposit row is the key flag string and sub-item 2 is the
            ' key value passed to IsKeyProper.
            FetchMarginDetails(lvwDepositDetails.SelectedItems(0).SubItems(1).Text, lvwDepositDetails.SelectedItems(0).SubItems(2).Text)
        End If
    End Sub
    ''' <summary>
    ''' used to call deposit detail popup form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDepositDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDepositDetails.Click
        Dim mintIndexNumber As Long
        Dim strMsg As String
        If lvwDepositDetails.Items.Count > 0 AndAlso Not lvwDepositDetails.SelectedItems Is Nothing AndAlso lvwDepositDetails.SelectedItems.Count > 0 Then
            Dim mintIndex As Integer = GetIndexOfIdCoumn()

            ' Without a column titled ID the button does nothing and shows no message.
            If mintIndex < 0 Then
                Exit Sub
            Else
                ' The ID cell is parsed as a Long and handed to the popup as text.
                mintIndexNumber = CLng(lvwDepositDetails.SelectedItems(0).SubItems(mintIndex).Text.Trim)
            End If
        Else
            If lvwDepositDetails.Items.Count = 0 Then
                strMsg = "No Deposit Details to Select."
            Else
                strMsg = "Please Select a Deposit to view the details."
            End If
            MessageBox.Show(strMsg, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim objDepositdetails As frmDepositDetails
        ' Any open deposit details popup is closed first, so only one exists and it shows the
        ' newly selected deposit.
        objDepositdetails = CType(GetHandleFormAlreadyOpen(GetType(frmDepositDetails)), frmDepositDetails)
        If Not objDepositdetails Is Nothing Then
            objDepositdetails.Close()
            objDepositdetails = Nothing
        End If
        Try
            objDepositdetails = New frmDepositDetails()
            If gblnMDIChild Then
                objDepositdetails.MdiParent = Me.MdiParent
            End If
            objDepositdetails.UserDepositId = CType(mintIndexNumber, String)
            objDepositdetails.BackOfficeId = ctlBackOffice.SubUserBackOfficeId
            ' A successful transfer in the popup re-requests the margin data for this form.
            Dim del As New frmDepositDetails.OnTransferCompleteEventHandler(AddressOf RefreshAfterDepositTransfer)
            AddHandler objDepositdetails.OnTransferComplete, del
            objDepositdetails.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub

    ''' <summary>
    ''' to get index of id column in list view
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetIndexOfIdCoumn() As Integer
        Dim mintIndex As Integer = -1
        If Not lvwDepositDetails Is Nothing Then
            ' Matching is on the trimmed, upper-cased header text "ID", so the column can be found
            ' whatever its position.
            For Each objcolumnHeader As ColumnHeader In lvwDepositDetails.Columns()
                If Not objcolumnHeader.Text Is Nothing AndAlso objcolumnHeader.Text.Trim.Length > 0 _
                    AndAlso objcolumnHeader.Text.Trim.ToUpper = "ID" Then
                    mintIndex = objcolumnHeader.Index
                    Exit For
                End If
            Next
        End If
        Return mintIndex
    End Function

    ''' <summary>
    ''' refresh after depost adjustment
    ''' </summary>
    ''' <param name="pblnSuccess"></param>
    ''' <remarks></remarks>
    Private Sub RefreshAfterDepositTransfer(ByVal pblnSuccess As Boolean)
        If pblnSuccess Then
            ' Calls GetDataByCallingServlet directly, so the request reuses the ids already in
            ' mstrValueParameters instead of re-reading the control.
            GetDataByCallingServlet()
        End If
    End Sub
    ''' <summary>
    ''' show all details of masrgin
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnShowAllDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowAllDetails.Click
        ' Rebuilds the margin list from the kept records, undoing any filter set by a deposit
        ' selection.
        lvwMarginDetails.Items.Clear()
        If Not mstrMarginDetailsData Is Nothing AndAlso mstrMarginDetailsData.Length > 0 Then
            For mintArrValue As Integer = 0 To mstrMarginDetailsData.Length - 1
                lvwMarginDetails.AddRow(mstrMarginDetailsData(mintArrValue))
            Next
        End If

    End Sub
#End Region

#Region "Class Level User Menthods to fit the Design"
    ''' <summary>
    ''' set parameter name array
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetNameParameters()
        mstrNameParameters(MarginDetail.BackOfficeId) = UserBean.f_BackOfficeId
        mstrNameParameters(MarginDetail.LoginId) = UserBean.f_LoginId
    End Sub
    ''' <summary>
    ''' set parameter value array from margin details form controls 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetValueParametersFromControl()
        ' Reads the ids from the back-office control in the search panel.
        SetMarginValues(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
    End Sub
    ''' <summary>
    ''' set parameter values array according to passing values
    ''' </summary>
    ''' <param name="pstrBackOfficeId"></param>
    ''' <param name="pstrLoginId"></param>
    ''' <remarks></remarks>
    Private Sub SetMarginValues(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)
        Dim intLoop As Integer
        ' Set the Parameter Values to an empty string
        For intLoop = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(intLoop) = ""
        Next

        mstrValueParameters(MarginDetail.BackOfficeId) = pstrBackOfficeId
        mstrValueParameters(MarginDetail.LoginId) = pstrLoginId
    End Sub
#End Region

#Region "Required for MDI form Implentation"
    Public Sub SetPrefix(ByRef pstrBackOfficeId As String)
        ' When the login has an account prefix, the prefix is written into the control and the
        ' caller's back-office id is replaced with the id the control then reports.
        If (LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0) Then
            ctlBackOffice.SetTxtBackOfficeId = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            pstrBackOfficeId = ctlBackOffice.SubUserBackOfficeId
        End If
    End Sub
    ' call the open margin function. This takes two parameters. 
    Public Sub OpenMargin(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)

        ' A Nothing or blank id becomes an empty string before it reaches the control.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If
        ctlBackOffice.SetTxtBackOfficeId = pstrBackOfficeId

        SetPrefix(pstrBackOfficeId)
        SetMarginValues(pstrBackOfficeId, pstrLoginId)

        ' Call the Reload of Margins with false
        ' so that the existing parameters are used
        ListMargin(False)
    End Sub
    ''' <summary>
    ''' methos to ceate margin list request
    ''' </summary>
    ''' <param name="pblnGetValuesFromControl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ListMargin(Optional ByVal pblnGetValuesFromControl As Boolean = True) As Boolean
        ' Set the Parameter Values from the Form 
        If pblnGetValuesFromControl Then
            ' Only when reading from the control; otherwise the values already stored in
            ' mstrValueParameters are sent.
            SetValueParametersFromControl()
        End If
        GetDataByCallingServlet()
    End Function
    ''' <summary>
    ''' require for mdi form implementation
    ''' </summary>
    ''' <param name="pstrName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue


    End Function

#End Region

    Private Sub frmUserMarginDetail_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' While the whole MDI is closing, the popup bookkeeping is left alone; otherwise this
        ' form's entry is removed and the active popup count and name are reset.
        If Not gblnMDIClosing Then
            If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 AndAlso gfrmPopupWinColl.ContainsKey("frmUserMarginDetail") Then
                gfrmPopupWinColl.Remove("frmUserMarginDetail")
                gstrActivePopUpTabIndex = gstrActivePopUpTabIndex - 1
                gstrActivePopupWin = ""
            End If
        End If

        ' Resets the dock state flag that the search panel toggle reads.
        mblnDockpnlstate = False

    End Sub
    Private Sub frmUserMarginDetail_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Marks this form as the active popup; the Closing handler clears the name when the form
        ' is removed from the popup collection.
        gstrActivePopupWin = "frmUserMarginDetail"
    End Sub

End Class
