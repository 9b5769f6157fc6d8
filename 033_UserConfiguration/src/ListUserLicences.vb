' A Windows Forms user control for listing user licences. It queries a server either by licence
' status across all users or for one back-office user. It shows the results either in a list view
' or in a read-only licence panel, and lets the user add or edit a licence in that panel.
' Initialize must run before any button is used, because it fetches the shared singletons, puts
' the radio buttons into their default state and subscribes to the licence control's HideControl
' event. btnRefresh_Click is the only path that fetches data: Edit, the BackOfficeId setter and
' HideUserLicenceControl all reach the server through it.
Imports RecordSplitter
Imports Constants
Imports DataForStocks
Imports UserConfiguration.UserLicence
Imports Utilities.UtilitiesHelper

Public Class ListUserLicences

    Private mobjutilityEMS As UtilityEMS
    Private mobjGetDataFromServer As GetDataForStocks

    ''' <summary>
    ''' Only element 0 of each array is ever written. btnRefresh_Click overwrites it on every
    ''' refresh according to the search mode.
    ''' </summary>
    Private mstrParameterNames(5), mstrParameterValues(5) As String
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Both flags are read only in OnParentChanged, so a change made after the control is parented
    ''' takes effect only when the parent changes again.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True

    Public Sub New()


        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub Initialize()
        ctlLoginControl.LoginDetails = UtilityLoginDetails.GETInstance

        mobjutilityEMS = UtilityEMS.GetInstance
        mobjGetDataFromServer = GetDataForStocks.GetInstance
        pnlUserControl.Visible = False
        radSearchByUser.Checked = True


        ctlUserLicence.InitializeControl()
        AddHandler ctlUserLicence.HideControl, AddressOf HideUserLicenceControl

        ctlUserLicenceSearchControl.InitializeControl()

        ctlUserLicenceSearchControl.ControlForSearch()
    End Sub

    ''' <summary>
    ''' Set only by the BackOfficeId setter. btnCancel_Click and HideUserLicenceControl read it so
    ''' that Add and Close stay disabled for a control locked to one user.
    ''' </summary>
    Dim mblnOpenedInUserTab As Boolean
    ''' <summary>
    ''' Does nothing while ctlLoginControl is Nothing. Otherwise the value locks the login control
    ''' and refreshes immediately, using whichever search mode is currently checked.
    ''' </summary>
    Public WriteOnly Property BackOfficeId() As String
        Set(ByVal Value As String)
            If Not ctlLoginControl Is Nothing Then
                ctlLoginControl.SetTxtBackOfficeId = Value
                ctlLoginControl.Enabled = False
                btnClose.Enabled = False
                btnRefresh_Click(Nothing, Nothing)
                btnAdd.Enabled = False
                mblnOpenedInUserTab = True
            End If

        End Set
    End Property

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim strServerResponce As String

        ' Exactly one parameter is sent: the selected licence value when searching by status,
        ' otherwise the sub-user login id.
        If radSearchByExMkt.Checked Then
            mstrParameterNames(0) = "UlLicensestatus"
            mstrParameterValues(0) = CStr(ctlUserLicenceSearchControl.FetchLicenceValue)

        Else
            mstrParameterNames(0) = "userbackofficeId"
            mstrParameterValues(0) = ctlLoginControl.SubUserLoginId
        End If

        strServerResponce = mobjGetDataFromServer.GetDataFromServer("ListUserLicences", mstrParameterNames, mstrParameterValues, False, Nothing)

        mobjRecordHelper = New RecordHelper(strServerResponce)

        ' Field (0,0) of the reply is the status flag. On failure, field (0,1) holds the text
        ' shown to the user and the view is left unchanged.
        If mobjRecordHelper.getField(0, 0) <> General.SUCCESS_FLAG Then
            MessageBox.Show(mobjRecordHelper.getField(0, 1), "User Licence", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else
            If radSearchByExMkt.Checked Then
                pnlUserControl.Visible = False
                lstListView.Visible = True
                ' Drops the first six characters of the reply. It then prepends a header that
                ' declares three columns (Id, Backoffice Id, UserLicenceStatus) ahead of the
                ' remaining records, which SetMessage parses.
                strServerResponce = strServerResponce.Remove(0, 6)
                strServerResponce = "0||" & mobjRecordHelper.getField(0, 2) & "|3~Id|Backoffice Id|UserLicenceStatus~SLNO|SLAO|SLAO~50|180|0~-1|-1|-1" & strServerResponce
                lstListView.SetMessage(strServerResponce)

            Else
                pnlUserControl.Visible = True
                lstListView.Visible = False
                ' Field (1,2) is converted with CType to Long, so a non-numeric value raises an
                ' InvalidCastException here.
                ctlUserLicence.PopulatedExMktFromUserLicence(CType(mobjRecordHelper.getField(1, 2), Long))
                ctlUserLicence.SetBackOfficeId(ctlLoginControl.SubUserLoginId)
                ctlUserLicence.HideSaveButton(True)
                ' The panel is disabled so the fetched licence is read-only until Edit enables it.
                pnlUserControl.Enabled = False
            End If
        End If
        mobjRecordHelper = Nothing
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        pnlUserControl.Enabled = True
        pnlUserControl.Visible = True
        lstListView.Visible = False
        ctlUserLicence.RefreshControl()
        ctlUserLicence.HideSaveButton(False)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If radSearchByUser.Checked Then
            If pnlUserControl.Visible Then
                pnlUserControl.Enabled = True
                ctlUserLicence.HideSaveButton(False)
                btnAdd.Enabled = False
            End If

        Else
            If lstListView.Visible Then
                If lstListView.SelectedItems.Count = 0 Then
                    MessageBox.Show("Please select a record for editing.", "User Licencing", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    ' Reuses Add to reset and show the panel. The list is made visible again
                    ' because Add hides it. Sub-item 1 of the selected row supplies the
                    ' back-office id and sub-item 2 the licence value.
                    btnAdd_Click(Nothing, Nothing)
                    lstListView.Visible = True
                    ctlUserLicence.SetBackOfficeId(lstListView.SelectedItems.Item(0).SubItems(1).Text)
                    ctlUserLicence.PopulatedExMktFromUserLicence(CType(lstListView.SelectedItems.Item(0).SubItems(2).Text, Long))
                End If
            End If
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        pnlUserControl.Visible = False
        lstListView.Visible = False
        ' Add stays disabled when the control was locked to a single user through BackOfficeId.
        btnAdd.Enabled = Not mblnOpenedInUserTab
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If Not Me.ParentForm Is Nothing Then
            Me.ParentForm.Close()
        End If

    End Sub
    ''' <summary>
    ''' Searching by status clears and disables the user id entry. Switching back deselects the
    ''' status choices so that a stale selection is not reused.
    ''' </summary>
    Private Sub radSearchByExMkt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSearchByExMkt.CheckedChanged
        If radSearchByExMkt.Checked Then
            ctlLoginControl.SetTxtBackOfficeId = ""
            ctlLoginControl.Enabled = False
        Else
            ctlLoginControl.Enabled = True
            ctlUserLicenceSearchControl.DeSelectAll()
        End If
    End Sub

    Private Sub radSearchByUser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSearchByUser.CheckedChanged
        If radSearchByUser.Checked Then
            ctlUserLicenceSearchControl.Enabled = False
        Else
            ctlUserLicenceSearchControl.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Runs when ctlUserLicence raises HideControl. When asked to refresh, it queries the server
    ''' before hiding the panel. Add is re-enabled and then disabled again for a control locked to
    ''' one user.
    ''' </summary>
    Private Sub HideUserLicenceControl(ByVal pblnRefresh As Boolean)
        If pblnRefresh Then
            btnRefresh_Click(Nothing, Nothing)
        End If
        pnlUserControl.Visible = False
        btnAdd.Enabled = True

        If mblnOpenedInUserTab Then
            ctlLoginControl.Enabled = False
            btnClose.Enabled = False
            btnAdd.Enabled = False
        End If
    End Sub
    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseAcceptButton = Value
        End Set
    End Property
    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseCancelButton = Value
        End Set
    End Property

    ''' <summary>
    ''' Attaches Refresh as the parent form's Accept button and Close as its Cancel button, but only
    ''' when those slots are empty. If the slot already holds this control's button and the matching
    ''' flag is False, it detaches it instead. Buttons are matched by window handle. The CType to
    ''' Button assumes the form's existing Accept or Cancel button is a Button.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not Me.ParentForm Is Nothing Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                ' Attach the button to the parent form
                If mblnUseAcceptButton Then Me.ParentForm.AcceptButton = Me.btnRefresh

            ElseIf (CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = Me.btnRefresh.Handle.ToInt32 _
                    AndAlso Not mblnUseAcceptButton) Then
                ' Button is attached to parent form, but the user 
                ' set UseAcceptButton to false, so remove it
                Me.ParentForm.AcceptButton = Nothing

            End If

            If Me.ParentForm.CancelButton Is Nothing Then
                ' Attach the button to the parent form
                If mblnUseCancelButton Then Me.ParentForm.CancelButton = Me.btnClose

            ElseIf (CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = Me.btnClose.Handle.ToInt32 _
                    AndAlso Not mblnUseCancelButton) Then
                ' Button is attached to parent form, but the user 
                ' set UseCancelButton to false, so remove it
                Me.ParentForm.CancelButton = Nothing

            End If
        End If

        ' The base call comes last, so ParentChanged handlers see the buttons already assigned.
        MyBase.OnParentChanged(e)
    End Sub

End Class
