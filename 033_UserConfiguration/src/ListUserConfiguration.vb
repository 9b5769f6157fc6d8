' A search-and-list panel for user configuration records. FillListView sends the back-office id
' and the trimmed profile name to a server list call and gives the raw reply to the inherited list
' control, and Delete sends the selected row's id to a delete call and reloads the list on
' success. Add and Edit show a separate detail form and drive it through the
' UserConfigurationDetails object by setting its calling form and id, then calling
' SetUserConfigurationDetails. The host must set GetParentForm, GetDataFromServer, CalledForm and
' UserConfiguration before the buttons are used. Closing the detail form only hides it until
' MainFormIsActuallyClosed is called, so the same form instance is shown again each time.
Imports System.Windows
Imports Utilities

Partial Public Class ListUserConfiguration
    Inherits GUI.cmpUserControl


    ''' <summary>
    ''' Serves both the list and the delete calls. Both calls sit inside a Try, so if this is not
    ''' set the user sees the exception text.
    ''' </summary>
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks



    ''' <summary>
    ''' Host form set through GetParentForm. It is passed to the details object as CallingForm, its
    ''' MdiParent is where the detail form is sought and attached, it is shown again when the detail
    ''' form hides, and Close closes it.
    ''' </summary>
    Private mobjGetControlParent As System.Windows.Forms.Form
    Private mobjCalledForm As System.Windows.Forms.Form 'Our calling statement that gives us the form to call if required
    Private mblnMDIChild As Boolean 'Our mdichild property to see if the calledform is to be midiparented to the calling forms mdiparent


    Private mobjBusinessLogic As Utilities.BusinessLogic

    Private mobjLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails

    Private mobjUserConfiguration As UserConfigurationDetails

    Public Property BusinessLayer() As Utilities.BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal Value As Utilities.BusinessLogic)
            mobjBusinessLogic = Value
        End Set
    End Property

    Public Property LoginDetails() As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return mobjLoginDetails
        End Get
        Set(ByVal Value As Utilities.UtilitiesHelper.UtilityLoginDetails)
            mobjLoginDetails = Value
            ' Forwards the same login to the back-office picker, whose SubUserBackOfficeId becomes
            ' the first search field.
            ctlBackOfficeId.LoginDetails = Value
        End Set
    End Property



    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        Set(ByVal Value As System.Windows.Forms.Form)
            mobjGetControlParent = Value
        End Set
    End Property

    Public Property GetDataFromServer() As DataForStocks.GetDataForStocks
        Get
            Return mobjGetDataFromServer
        End Get
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataFromServer = Value
        End Set
    End Property

    Public Property CalledForm() As System.Windows.Forms.Form
        Get
            Return mobjCalledForm
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            mobjCalledForm = Value
            If mobjCalledForm IsNot Nothing Then
                ' Routes every close request on the detail form through CalledForm_Closing, which
                ' turns a close into a hide.
                AddHandler mobjCalledForm.Closing, AddressOf CalledForm_Closing
            End If
        End Set
    End Property

    Public Property UserConfiguration() As UserConfigurationDetails
        Get
            Return mobjUserConfiguration
        End Get
        Set(ByVal Value As UserConfigurationDetails)
            mobjUserConfiguration = Value
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
        End Set
    End Property

#Region "Set the Line and Character: KeyPress"
    Private Sub InitializeComponentCustom()

        AddHandler txtProfileName.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_SpecialCustom_KeyPress

    End Sub
#End Region

    ''' <summary>
    ''' Does nothing when the list is empty and warns when no row is selected. The first selected
    ''' row's Text is taken as the record id, so it must convert with CInt.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count > 0 Then
                If Not mobjCalledForm Is Nothing Then
                    ' A detail form with no MdiParent skips this search and goes straight to the
                    ' first-show path below.
                    If Not mobjCalledForm.MdiParent Is Nothing Then
                        ' If the called form is already an MDI child, find its window among the
                        ' parent's MDI siblings, show it again (a save or close only hid it) and
                        ' reload it in place. This needs the parent form and its MdiParent to be set.
                        For Each objChild As System.Windows.Forms.Form In Me.mobjGetControlParent.MdiParent.MdiChildren
                            ' Matches the detail form against each MDI child by window handle, so
                            ' the exact same instance is found rather than any form of the same
                            ' type.
                            If mobjCalledForm.Handle.GetHashCode = objChild.Handle.GetHashCode Then
                                objChild.Show()
                                objChild.Activate()
                                mobjUserConfiguration.CallingForm = mobjGetControlParent
                                mobjUserConfiguration.Id = CInt(Me.ctlInheritedList.SelectedItems(0).Text)
                                mobjUserConfiguration.SetUserConfigurationDetails()
                                Exit Sub
                            End If
                        Next

                    End If

                    ' Attaches the detail form to the host's MDI parent only when IsMdiChild is
                    ' set; otherwise it opens as a top-level window.
                    If Me.mblnMDIChild = True Then
                        mobjCalledForm.MdiParent = Me.mobjGetControlParent.MdiParent
                    End If
                    mobjCalledForm.Show()
                    ' Unlike the reuse path above, this path checks that the details object exists
                    ' before filling it.
                    If Not mobjUserConfiguration Is Nothing Then
                        mobjUserConfiguration.CallingForm = Me.mobjGetControlParent
                        ' CInt is used here as on the reuse path above.
                        mobjUserConfiguration.Id = CInt(ctlInheritedList.SelectedItems(0).Text)
                        ' The list is handed over only on this first-show path. The reuse path
                        ' relies on the reference already being set.
                        mobjUserConfiguration.ListUserConfiguration = Me
                        mobjUserConfiguration.SetUserConfigurationDetails()
                    End If
                End If
            Else
                MessageBox.Show("There is no User Selected", GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Add follows the same find-or-show logic as Edit but needs no selection. A reused form gets
    ''' Id set to ADD_MODE, while a first show clears Id, ProfileId and UserId instead.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        If Not mobjCalledForm Is Nothing Then
            If Not mobjCalledForm.MdiParent Is Nothing Then
                For Each objChild As System.Windows.Forms.Form In Me.mobjGetControlParent.MdiParent.MdiChildren
                    If mobjCalledForm.Handle.GetHashCode = objChild.Handle.GetHashCode Then
                        objChild.Show()
                        objChild.Activate()
                        mobjUserConfiguration.CallingForm = Me.mobjGetControlParent
                        mobjUserConfiguration.Id = Constants.General.ADD_MODE
                        mobjUserConfiguration.SetUserConfigurationDetails()
                        Exit Sub
                    End If
                Next
            End If
            If Me.mblnMDIChild = True Then
                mobjCalledForm.MdiParent = Me.mobjGetControlParent.MdiParent
            End If

            ' This path, unlike Edit, does not check UserConfiguration first, so the host must
            ' have set it.
            mobjCalledForm.Show()
            mobjUserConfiguration.CallingForm = Me.mobjGetControlParent
            mobjUserConfiguration.Id = Nothing
            mobjUserConfiguration.ProfileId = ""
            mobjUserConfiguration.UserId = ""
            mobjUserConfiguration.ListUserConfiguration = Me
            mobjUserConfiguration.SetUserConfigurationDetails()
        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' Declared outside the Try so the Catch can tell whether a reply was already parsed.
        Dim objRecordsHelper As RecordSplitter.RecordHelper

        If ctlInheritedList.Items.Count <= 0 Then
            Exit Sub
        End If

        If ctlInheritedList.SelectedItems.Count = 0 Then
            MessageBox.Show("Please Select a configuration to be deleted", GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            If (MessageBox.Show("Are you sure you want to Delete the selected User Configuration ?", GUI.Constants.MY_TITLE, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
                ' Each array is declared with upper bound 3, which gives four slots. Only slot 0
                ' is filled with the id field and the selected row's text, and the remaining slots
                ' stay Nothing.
                Dim strFieldsToBeSearched(3) As String
                Dim strFieldsToBeSearchedContent(3) As String
                Dim strResult As String

                strFieldsToBeSearched(0) = Constants.UserConfigurationBean.f_Id
                strFieldsToBeSearchedContent(0) = ctlInheritedList.SelectedItems(0).Text
                strResult = mobjGetDataFromServer.GetDataFromServer(Constants.UserConfigurationBean.SERVLET_NAME_DELETE_USERCONFIGURATION, strFieldsToBeSearched, strFieldsToBeSearchedContent, False, Nothing)
                objRecordsHelper = New RecordSplitter.RecordHelper(strResult)

                ' Field (0,0) of the reply is a status. It is parsed as Int16 and compared with
                ' SUCCESS_FLAG, and on a match the list reloads. Any other status shows field
                ' (0,1), the server's message.
                If Convert.ToInt16(objRecordsHelper.getField(0, 0)) = CDbl(Constants.General.SUCCESS_FLAG) Then
                    ' Cleared before the reload so that, if FillListView throws, the Catch shows
                    ' the exception text rather than this reply's message.
                    objRecordsHelper = Nothing
                    FillListView()
                Else
                    MessageBox.Show(objRecordsHelper.getField(0, 1), GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            ' No helper means the failure came from the call, from parsing the reply or from the
            ' list refresh, so the exception text is shown; otherwise the server's message is shown.
            If objRecordsHelper Is Nothing Then
                MessageBox.Show(ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(objRecordsHelper.getField(0, 1), GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try

    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click

        FillListView()

    End Sub

    ''' <summary>
    ''' Public so that other code can reload the list as well as Find and Delete. Only the server
    ''' call is guarded. On a failure the message is shown and the list keeps its old contents, but
    ''' a reply that RecordHelper cannot parse throws to the caller.
    ''' </summary>
    Public Sub FillListView()

        ' Five slots each. Slot 0 carries the back-office id and slot 1 the trimmed profile name,
        ' and the rest stay Nothing.
        Dim strFieldsToBeSearched(4) As String
        Dim strFieldsToBeSearchedContent(4) As String
        Dim objRecordsHelper As RecordSplitter.RecordHelper

        Dim strResult As String

        Try
            strFieldsToBeSearched(0) = Constants.UserBean.f_BackOfficeId
            strFieldsToBeSearchedContent(0) = ctlBackOfficeId.SubUserBackOfficeId

            strFieldsToBeSearched(1) = Constants.SearchConstants.PARAMPROFILENAME
            strFieldsToBeSearchedContent(1) = txtProfileName.Text.Trim()

            strResult = mobjGetDataFromServer.GetDataFromServer(Constants.UserConfigurationBean.SERVLET_NAME_LIST_USERCONFIGURATION, strFieldsToBeSearched, strFieldsToBeSearchedContent, False, Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        objRecordsHelper = New RecordSplitter.RecordHelper(strResult)

        ' Status 0 means the reply holds rows. The whole raw reply, not the parsed helper, goes to
        ' SetMessage, so the list control does its own parsing, with automatic resizing switched
        ' off first.
        If Convert.ToInt16(objRecordsHelper.getField(0, 0)) = 0 Then
            Me.ctlInheritedList.AutoAdjustSize = False

            Me.ctlInheritedList.SetMessage(strResult)

        Else
            MessageBox.Show(objRecordsHelper.getField(0, 1), GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Stays False until MainFormIsActuallyClosed is called. While False, each close of the detail
    ''' form is cancelled.
    ''' </summary>
    Private mblnMainFormIsActuallyClosed As Boolean
    ''' <summary>
    ''' Must be called before the detail form is meant to close for real. Once called, the flag
    ''' never goes back, so later closes go through.
    ''' </summary>
    Public Sub MainFormIsActuallyClosed()
        mblnMainFormIsActuallyClosed = True
    End Sub

    ''' <summary>
    ''' Cancels the close, hides the detail form instead and brings the host form back. Hide is
    ''' called late-bound on the Object sender.
    ''' </summary>
    Private Sub CalledForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If Not mblnMainFormIsActuallyClosed Then
            sender.Hide()
            e.Cancel = True
            If Not IsNothing(mobjGetControlParent) Then mobjGetControlParent.Show()
        Else
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' Read only in OnParentChanged, so a change takes effect only if made before the control is
    ''' placed on its form.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseAcceptButton = Value
        End Set
    End Property
    Private mblnUseCancelButton As Boolean = True
    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseCancelButton = Value
        End Set
    End Property

    ''' <summary>
    ''' When the control lands on a form, Find becomes the Enter button and Close the Esc button,
    ''' but only if the form has none and the matching flag is True. If the form already uses one of
    ''' these buttons, matched by window handle, and the flag is False, the role is removed. For
    ''' example, on a form with no AcceptButton and the flag left True, Enter runs Find, which calls
    ''' FillListView.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not Me.ParentForm Is Nothing Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If Me.mblnUseAcceptButton Then Me.ParentForm.AcceptButton = btnFind
            Else
                If CType(Me.ParentForm.AcceptButton, Windows.Forms.Button).Handle.ToInt32 = btnFind.Handle.ToInt32 Then
                    If Not Me.mblnUseAcceptButton Then Me.ParentForm.AcceptButton = Nothing
                End If
            End If
            If Me.ParentForm.CancelButton Is Nothing Then
                If Me.mblnUseCancelButton Then Me.ParentForm.CancelButton = btnClose
            Else
                If CType(Me.ParentForm.CancelButton, Windows.Forms.Button).Handle.ToInt32 = btnClose.Handle.ToInt32 Then
                    If Not Me.mblnUseCancelButton Then Me.ParentForm.CancelButton = Nothing
                End If
            End If
        End If

        ' The base handler runs last, after the form's buttons are settled.
        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' Closes the host form, not the detail form, and does nothing if no host was set.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        If Not mobjGetControlParent Is Nothing Then
            Me.mobjGetControlParent.Close()
        End If
    End Sub

End Class
