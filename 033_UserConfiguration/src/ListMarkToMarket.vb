' A list screen for mark-to-market percentage records that can also open an add or edit editor,
' either as a separate form or as the embedded ctlMarkToMarket panel. To fill the list, it sends
' the search control's selections and the profile id to the server as parallel key and value
' arrays through GetDataForStocks. The response is parsed with RecordHelper, field (0,0) is
' checked as the status, and the warning-percent column is rescaled before the list control gets
' the records. Setting BackofficeId or ProfileId starts a refresh through GetData. The separate
' editor form is hidden rather than closed until MainFormIsActuallyClosed is called.
Imports RecordSplitter
Imports DataForStocks
Imports Constants
Imports Constants.General
Imports GUI.Constants
Imports Utilities.UtilitiesHelper
Imports Utilities

Public Class ListMarkToMarket

    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' Parsed response of the last list fetch; Load clears it and each FillInheritedListView call
    ''' replaces it.
    ''' </summary>
    Private mobjRecordhelper As RecordHelper
    ''' <summary>
    ''' Server gateway singleton, assigned in Load; the list fetch and the delete both go through
    ''' it.
    ''' </summary>
    Private mobjGetDataFromServer As GetDataForStocks

    ''' <summary>
    ''' Host form: the error boxes use its caption, Exit closes it, it is shown again when the
    ''' editor hides, and editors get it as CallingForm.
    ''' </summary>
    Private mobjGetControlParent As Form

    Private mobjBusinessLogic As BusinessLogic
    ''' <summary>
    ''' Logic object of the separate editor form; the add and edit paths set its CallingForm and
    ''' MTMID and then call CheckMode.
    ''' </summary>
    Private mobjMarkToMarket As MarkToMarket
    Private mblnDoRefresh As Boolean
    Private mstrProfileId As String
    Private mstrProfileName As String

    ''' <summary>
    ''' Separate editor form; when it is Nothing, add and edit use the embedded ctlMarkToMarket
    ''' panel instead.
    ''' </summary>
    Private mobjCalledForm As Form
    ''' <summary>
    ''' When True, the editor form is given the host's MDI parent before it is first shown.
    ''' </summary>
    Private mblnMDIChild As Boolean
    Private mblnShowMarkToMarket As Boolean

    ''' <summary>
    ''' Together with mstrProfileId, decides in GetData whether the list is queried or cleared.
    ''' </summary>
    Private mstrUSBackofficeId As String
    Private mstrUSLoginId As String

    Private mblnProfileVisible As Boolean

    ''' <summary>
    ''' Column positions; FillInheritedListView uses MTMPId (6) plus 2, so column 8, as the column
    ''' it rescales.
    ''' </summary>
    Public Enum MTMPERCENTAGE
        Exchange
        Market
        Segment
        BackOfficeId
        ProfileName
        ProfileId
        MTMPId
    End Enum
    ''' <summary>
    ''' Load reads mblnProfileVisible, so ProfileVisible must be set before Load to reach the search
    ''' control.
    ''' </summary>
    Private Sub ListMarkToMarket_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlSearch.ShowProfile = mblnProfileVisible
        mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance

        ctlSearch.LoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance

        Try
            With ctlSearch
                .ShowSegment = True
                .ShowExchange = True
                .DisableBuyIntra = False
                .ShowIntraDay = False
                .ShowBuySell = False
            End With
            ' Discards any response parsed earlier.
            mobjRecordhelper = Nothing
            ctlMarkToMarket.ListMarkToMarket = Me
        Catch ex As Exception
            MessageBox.Show(ex.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Three cases: an editor form already open among the MDI children is reshown and switched to
    ''' add mode; an editor form not yet open is attached to the MDI parent if flagged, set to add
    ''' mode and shown; with no editor form, the embedded panel is used.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If Not (mobjCalledForm Is Nothing) Then
            If Not (mobjCalledForm.MdiParent Is Nothing) Then
                Dim frm As Form

                ' Forms are matched by window handle; equal handles give equal hash codes.
                For Each frm In mobjGetControlParent.MdiParent.MdiChildren
                    If mobjCalledForm.Handle.GetHashCode = frm.Handle.GetHashCode() Then
                        ' The edit form is hidden, not closed, after a save; Activate alone does not show it again.
                        frm.Show()
                        frm.Activate()
                        ' Each call sets the calling form first, then the mode, and only then
                        ' calls CheckMode.
                        mobjMarkToMarket.CallingForm = mobjGetControlParent
                        mobjMarkToMarket.MTMID = ADD_MODE
                        mobjMarkToMarket.CheckMode()
                        Exit Sub
                    End If
                Next
            End If
            ' Without IsMdiChild the editor opens as a top-level window.
            If mblnMDIChild Then
                mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
            End If

            mobjMarkToMarket.CallingForm = mobjGetControlParent
            mobjMarkToMarket.MTMID = ADD_MODE
            mobjMarkToMarket.CheckMode()
            mobjCalledForm.Show()
        Else
            ' ShowMarkToMarket docks the editor panel at the bottom and disables the search panel
            ' while editing.
            Me.ShowMarkToMarket = True
            ctlMarkToMarket.ListMarkToMarket = Me
            ctlMarkToMarket.ProfileVisible = Me.ProfileVisible
            ctlMarkToMarket.MTMID = ADD_MODE
            ctlMarkToMarket.CheckMode()
        End If
    End Sub

    ''' <summary>
    ''' Same paths as btnAdd_Click, but the mode is the record id: the first column text of the
    ''' first selected row, converted with CInt. An empty list does nothing, and rows with none
    ''' selected give a message.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If Me.ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count > 0 Then
                If Not (mobjCalledForm Is Nothing) Then
                    If Not (mobjCalledForm.MdiParent Is Nothing) Then
                        Dim frm As Form

                        For Each frm In mobjGetControlParent.MdiParent.MdiChildren
                            If mobjCalledForm.Handle.GetHashCode = frm.Handle.GetHashCode() Then
                                frm.Show()
                                frm.Activate()
                                mobjMarkToMarket.CallingForm = mobjGetControlParent
                                mobjMarkToMarket.MTMID = CInt(ctlInheritedList.SelectedItems(0).Text)
                                mobjMarkToMarket.CheckMode()
                                Exit Sub
                            End If
                        Next
                    End If
                    If mblnMDIChild Then
                        mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
                    End If
                    ' Here the form is shown before its mode is set, and the mode is set only if a
                    ' logic object was assigned.
                    mobjCalledForm.Show()
                    If Not (mobjMarkToMarket Is Nothing) Then
                        mobjMarkToMarket.CallingForm = mobjGetControlParent
                        mobjMarkToMarket.MTMID = CInt(ctlInheritedList.SelectedItems(0).Text)
                        mobjMarkToMarket.CheckMode()
                    End If
                Else
                    Me.ShowMarkToMarket = True
                    ctlMarkToMarket.ListMarkToMarket = Me
                    ctlMarkToMarket.MTMID = CInt(ctlInheritedList.SelectedItems(0).Text)
                    ctlMarkToMarket.CheckMode()
                End If
            Else
                MessageBox.Show("There is no Record Selected", MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-queries with the current search selections; errors from the fetch or the parsing are
    ''' shown with the host's caption.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        Try
            Call FillInheritedListView()
        Catch ex As Exception
            MessageBox.Show(ex.Message, mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Closing the host raises the editor form's Closing, which CalledForm_Closing cancels unless
    ''' MainFormIsActuallyClosed was called.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        If Not mobjGetControlParent Is Nothing Then
            mobjGetControlParent.Close()
        End If
    End Sub

    ''' <summary>
    ''' Called by the BackofficeId and ProfileId setters. With both ids Nothing, the account filter
    ''' and the list are cleared. Otherwise the search control and the Refresh and Exit buttons are
    ''' locked, which ties the list to the given account or profile, and a refresh follows.
    ''' </summary>
    Private Sub GetData()
        If mstrUSBackofficeId Is Nothing And mstrProfileId Is Nothing Then
            Me.ctlSearch.SelectedAccount = ""
            ctlInheritedList.Items.Clear()
        Else
            Me.ctlSearch.Enabled = False
            Me.ctlInheritedList.Enabled = True
            Me.btnRefresh.Enabled = False
            Me.btnExit.Enabled = False
            Me.pnlSearch.Enabled = True
            btnRefresh_Click(Me, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Sends seven filter pairs (the arrays have nine slots, so slots 7 and 8 stay Nothing) to the
    ''' view servlet. A status of 0 leads to rescaling and filling the list; any other status shows
    ''' the server message in field (0,1). Always returns Nothing.
    ''' </summary>
    Public Function FillInheritedListView()

        Dim lstrKeys(8) As String
        Dim lstrValues(8) As String
        Dim lstrResponse As String
        Dim lintCounter As Integer

        lstrKeys(0) = SearchConstants.PARAMEXCHANGE
        lstrValues(0) = Me.ctlSearch.SelectedExchangeId
        lstrKeys(1) = SearchConstants.PARAMMARKET
        lstrValues(1) = Me.ctlSearch.SelectedMarketId
        lstrKeys(2) = SearchConstants.PARAMSEGMENT
        lstrValues(2) = Me.ctlSearch.SelectedSegmentId
        lstrKeys(3) = SearchConstants.PARAMACCOUNT
        lstrValues(3) = Me.ctlSearch.SelectedAccount
        lstrKeys(4) = SearchConstants.PARAMPROFILENAME
        lstrValues(4) = Me.ctlSearch.SelectedProfileName
        lstrKeys(5) = Constants.MTMPercentage.f_MTMPPFID
        ' The profile filter comes from the ProfileId property, not from the search control.
        lstrValues(5) = mstrProfileId
        lstrKeys(6) = Constants.MTMPercentage.f_MTMPID
        lstrValues(6) = ctlSearch.SelectedId

        lstrResponse = mobjGetDataFromServer.GetDataFromServer( _
                        Constants.MTMPercentage.SERVLET_VIEW_MTMPERCENTAGE, _
                        lstrKeys, _
                        lstrValues, _
                        False, _
                        Nothing _
                        )
        mobjRecordhelper = New RecordHelper(lstrResponse)
        Dim lstrString As String

        ' This screen treats 0 in field (0,0) as success; btnDelete_Click compares the same field
        ' with SUCCESS_FLAG.
        If Convert.ToInt16(mobjRecordhelper.getField(0, 0)) = 0 Then
            ' Field (0,2) holds the record count, and data rows start at row 5. With a count of 3,
            ' rows 5, 6 and 7 are rewritten in column 8. A non-numeric count throws here;
            ' btnRefresh_Click catches it and shows the message.
            For lintCounter = 4 To Convert.ToInt16(mobjRecordhelper.getField(0, 2)) + 3
                lstrString = mobjRecordhelper.getField(lintCounter + 1, CInt(MTMPERCENTAGE.MTMPId) + 2)
                lstrString = GetWarningPercentString(lstrString)
                mobjRecordhelper.setField(lintCounter + 1, CInt(MTMPERCENTAGE.MTMPId) + 2, lstrString)
            Next
            ctlInheritedList.AutoAdjustSize = False
            Call FillInheritedListView(mobjRecordhelper)
        Else
            MessageBox.Show(mobjRecordhelper.getField(0, 1), MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Return Nothing
    End Function

    Public Function GetWarningPercentString(ByVal lstrWarningPercent As String) As String
        Dim lstrWarningPercentStr As String
        Dim lstrValues() As String
        If Trim(lstrWarningPercent.Length > 0) Then
            lstrValues = lstrWarningPercent.Split(",")
            Dim lintCounter As Integer
            For lintCounter = 1 To lstrValues.Length
                ' A comma goes only between values, never in front of the first one.
                If lstrWarningPercentStr <> "" Then lstrWarningPercentStr &= ","
                lstrWarningPercentStr &= Convert.ToDouble(lstrValues(lintCounter - 1)) / 10000
            Next
            Return lstrWarningPercentStr
        End If
    End Function

    ''' <summary>
    ''' Overload that takes an already parsed helper and hands it to the list control in black text.
    ''' </summary>
    Public Sub FillInheritedListView(ByVal mobjrecordhelper As Object)
        ctlInheritedList.ForeColor = Color.Black
        ctlInheritedList.SetMessage(mobjrecordhelper)

    End Sub

    'Used to stop the actual closing. 
    Private mblnMainFormIsActuallyClosed As Boolean

    'Called when the main form is getting ready to close
    Public Sub MainFormIsActuallyClosed()
        ' The host must call this before it shuts down; until then, every close of the editor form
        ' is turned into a hide.
        mblnMainFormIsActuallyClosed = True
    End Sub

    Private Sub CalledForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        'NOTE: THIS CLOSE EVENT FIRES WHEN THE MAIN FORM CLOSES
        ' ALSO.  SO, IF THE CALLER IS STILL OPEN, CANCEL THE CLOSE
        ' SO THAT THE USER CAN STILL VIEW THE CONTENT.
        If mblnMainFormIsActuallyClosed = False Then
            ' The hidden form keeps its state, so the add and edit paths can find it among the MDI
            ' children and show it again. The sender is late bound as Object.
            sender.Hide()
            e.Cancel = True
            If Not IsNothing(mobjGetControlParent) Then
                mobjGetControlParent.Show()
            End If
        Else
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' Also passes the host to the embedded editor; the error handlers read this form's Text.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal Value As Form)
            mobjGetControlParent = Value
            ctlMarkToMarket.GetParentForm = mobjGetControlParent
        End Set
    End Property

    Public Property MarkToMarket() As MarkToMarket
        Get
            Return mobjMarkToMarket
        End Get
        Set(ByVal Value As MarkToMarket)
            mobjMarkToMarket = Value
        End Set
    End Property

    ''' <summary>
    ''' True refreshes at once; False only stores the value.
    ''' </summary>
    Public WriteOnly Property DoRefresh() As Boolean
        Set(ByVal Value As Boolean)
            mblnDoRefresh = Value
            If mblnDoRefresh Then
                btnRefresh_Click(Me, New System.EventArgs)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Copies a non-null id into the search account and then calls GetData; Nothing with no profile
    ''' id clears the list.
    ''' </summary>
    Public Property BackofficeId() As String
        Get
            Return mstrUSBackofficeId
        End Get
        Set(ByVal Value As String)
            mstrUSBackofficeId = Value
            If Not mstrUSBackofficeId Is Nothing Then
                Me.ctlSearch.SelectedAccount = mstrUSBackofficeId
            End If
            Call GetData()
        End Set
    End Property
    Public Property LoginId() As String
        Get
            Return mstrUSLoginId
        End Get
        Set(ByVal Value As String)
            mstrUSLoginId = Value
        End Set
    End Property
    ''' <summary>
    ''' Nothing is stored without a refresh. Any other value refreshes the list and is passed to the
    ''' embedded editor.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value
            If Not mstrProfileId Is Nothing Then
                GetData()
                ctlMarkToMarket.ListMarkToMarket = Me
                ctlMarkToMarket.ProfileId = mstrProfileId
            End If
        End Set
    End Property

    ''' <summary>
    ''' Pushed to the search control and the embedded editor without a refresh.
    ''' </summary>
    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
            Me.ctlSearch.SelectedProfileName = mstrProfileName
            ctlMarkToMarket.ProfileName() = mstrProfileName
        End Set
    End Property

    ''' <summary>
    ''' Each assignment adds another Closing handler, and the handler on a form assigned earlier is
    ''' not removed, so assign each form once.
    ''' </summary>
    Public Property CalledForm() As Form
        Get
            Return mobjCalledForm
        End Get
        Set(ByVal Value As Form)
            mobjCalledForm = Value
            If Not mobjCalledForm Is Nothing Then
                AddHandler mobjCalledForm.Closing, AddressOf CalledForm_Closing
            End If
        End Set
    End Property

    ''' <summary>
    ''' Forwarded to the embedded editor so it can decide how to open.
    ''' </summary>
    Public Property IsMdiChild() As Boolean
        Get
            Return mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
            ctlMarkToMarket.IsMdiChild = mblnMDIChild
        End Set
    End Property

    ''' <summary>
    ''' True gives a bottom-docked, 3D-bordered editor panel and a disabled search panel; False
    ''' undocks the panel and enables the search panel again.
    ''' </summary>
    Public Property ShowMarkToMarket() As Boolean
        Get
            Return mblnShowMarkToMarket
        End Get
        Set(ByVal Value As Boolean)

            mblnShowMarkToMarket = Value

            If Not mblnShowMarkToMarket Then
                Me.pnlSearch.Enabled = True
                pnlMarkToMarket.BorderStyle = BorderStyle.None
                pnlMarkToMarket.Dock = DockStyle.None
            Else
                Me.pnlSearch.Enabled = False
                pnlMarkToMarket.BorderStyle = BorderStyle.Fixed3D
                pnlMarkToMarket.Dock = DockStyle.Bottom
            End If

        End Set
    End Property
    ' Description: This property Profile visibleproperty is used to show the Profile depending on the Application user
    ' Date : 3 Oct 2007
    Public Property ProfileVisible() As Boolean
        Get
            Return mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            ' The embedded editor is updated at once, while the search control picks the value up
            ' only at Load.
            mblnProfileVisible = Value
            ctlMarkToMarket.ProfileVisible = Value
        End Set
    End Property

    ''' <summary>
    ''' Read only in OnParentChanged, so it must be set before the control is placed on a form.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseAcceptButton = value
        End Set
    End Property
    Private mblnUseCancelButton As Boolean = True
    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseCancelButton = value
        End Set
    End Property

    ''' <summary>
    ''' Makes Refresh the form's Enter button and Exit its Escape button when the form has none and
    ''' the flags allow it. If the form already uses these buttons and a flag has been cleared, they
    ''' are released. Buttons belonging to other controls are left alone; the comparison is by
    ''' window handle.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)

        If (Not ParentForm Is Nothing) Then
            If ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then
                    ParentForm.AcceptButton = btnRefresh
                End If
            ElseIf CType(ParentForm.AcceptButton, Button).Handle.ToInt32 = Me.btnRefresh.Handle.ToInt32 Then
                If (mblnUseAcceptButton = False) Then
                    ParentForm.AcceptButton = Nothing
                End If
            End If

            If ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then
                    ParentForm.CancelButton = btnExit
                End If
            ElseIf CType(ParentForm.CancelButton, Button).Handle.ToInt32 = Me.btnExit.Handle.ToInt32 Then
                If (mblnUseCancelButton = False) Then
                    ParentForm.CancelButton = Nothing
                End If
            End If
        End If

        ' The base call comes last, so ParentChanged subscribers see the default buttons already
        ' set.
        MyBase.OnParentChanged(e)

    End Sub

    ''' <summary>
    ''' An empty list returns silently, and no selection gives a prompt. After a Yes, the first
    ''' selected row's id is sent as the only key to the delete servlet, and the list is fetched
    ''' again on success.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lobjRecordHelper As RecordSplitter.RecordHelper = Nothing
        Dim lstrKeys(3) As String
        Dim lstrValues(3) As String
        If Me.ctlInheritedList.Items.Count <= 0 Then
            Exit Sub
        End If
        If Me.ctlInheritedList.SelectedItems.Count = 0 Then
            MessageBox.Show("Please Select A Record to delete", MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            If MessageBox.Show("Are you sure you want to Delete the selected Mark-to-Market Record ?", MY_TITLE, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                lstrKeys(0) = Constants.MTMPercentage.f_MTMPID
                lstrValues(0) = Me.ctlInheritedList.SelectedItems.Item(0).Text
                Dim lstrResponse As String
                lstrResponse = mobjGetDataFromServer.GetDataFromServer(Constants.MTMPercentage.SERVLET_DELETE_MTMPERCENTAGE, lstrKeys, lstrValues, False, Nothing)
                lobjRecordHelper = New RecordHelper(lstrResponse)

                If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) = SUCCESS_FLAG Then
                    ' Cleared before the refresh so that an exception from FillInheritedListView
                    ' shows its own message in the handler below.
                    lobjRecordHelper = Nothing
                    Call FillInheritedListView()
                Else
                    MessageBox.Show(lobjRecordHelper.getField(0, 1), MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            ' Nothing here means the failure came from the server call, from parsing, or from the
            ' refresh after a successful delete.
            If lobjRecordHelper Is Nothing Then
                MessageBox.Show(ex.Message, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' When the response has been parsed but the delete did not succeed, the server's
                ' message in field (0,1) is shown instead of the exception text.
                MessageBox.Show(lobjRecordHelper.getField(0, 1), MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

End Class
