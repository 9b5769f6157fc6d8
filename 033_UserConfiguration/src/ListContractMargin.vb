' Shows contract margin records fetched from a server, filtered through a search control, and lets
' the user add, edit or delete them, either in a separate edit form (CalledForm with its
' ContractMargin) or in the embedded ctlContractMargin panel. A search runs btnFind_Click or
' RefreshMe into FillListView, which gathers filter values into an array aligned by index with the
' parameter names set in Load, then GetDataByCallingServlet sends an asynchronous request whose
' answer comes back in RefreshForm. RefreshForm parses the reply and marshals either ClearList or
' the list's SetMessage onto the UI thread. Load must run first: it creates the server helper and
' names the parameters, and responses that arrive before it finishes are dropped.
Option Strict Off
Imports Constants
Imports Constants.General
Imports Utilities

Public Class ListContractMargin

#Region "declarations"

    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    Private mobjGetControlParent As Form
    Private mobjContractMargin As ContractMargin
    Private mobjCalledForm As Form
    Private mblnMDIChild As Boolean
    Private mblnDoRefresh As Boolean
    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mblnShowContractMargin As Boolean
    Private mstrUSBackofficeId As String
    Private mstrUSLoginId As String
    ''' <summary>
    ''' Upper bound 15 gives 16 slots. Load names slots 0 to 12, matching the CONTRACT_MARGIN order,
    ''' and the remaining slots keep Nothing as their names.
    ''' </summary>
    Private mstrListContractMarginParameters(15) As String
    Private mstrListContractMarginValues(15) As String
    Private mblnProfileVisible As Boolean
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
    Private mblShowDockableSearchPnl As Boolean = True
    ''' <summary>
    ''' Set as the last step of Load; until then RefreshForm ignores every server response.
    ''' </summary>
    Private mblnLoadCompleted As Boolean
    ''' <summary>
    ''' Set only by MainFormIsActuallyClosed; decides whether CalledForm_Closing cancels the close
    ''' and hides the form, or lets it close.
    ''' </summary>
    Private mblnMainFormIsActuallyClosed As Boolean

    ''' <summary>
    ''' Indexes into mstrListContractMarginValues, and its order must match the parameter names
    ''' written in Load; SIZE comes to 13, the number of members before it.
    ''' </summary>
    Public Enum CONTRACT_MARGIN
        Exchange
        Segment
        Market
        Symbol
        Series
        BuySell
        InstrumentName
        OptionType
        UserId
        BackOfficeId
        ProfileName
        ProfileId
        ContractMarginId
        SIZE
    End Enum

#End Region

#Region "Default Constructor"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' This form is closed by btnClose, shown again when the edit form is hidden, and its MdiParent
    ''' is searched by the add and edit handlers, so it should be set before those buttons are used.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal Value As Form)
            mobjGetControlParent = Value
            ctlContractMargin.GetParentForm = mobjGetControlParent
        End Set
    End Property

    Public Property ContractMargin() As ContractMargin
        Get
            Return mobjContractMargin
        End Get
        Set(ByVal Value As ContractMargin)
            mobjContractMargin = Value
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
            ctlContractMargin.IsMdiChild = mblnMDIChild
        End Set
    End Property

    ''' <summary>
    ''' Hooks Closing so the edit form is hidden rather than destroyed, until
    ''' MainFormIsActuallyClosed has been called.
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
    ''' Only True does anything beyond storing the value: it runs a search straight away with the
    ''' current filters.
    ''' </summary>
    Public WriteOnly Property DoRefresh() As Boolean
        Set(ByVal Value As Boolean)
            mblnDoRefresh = Value
            If mblnDoRefresh Then
                btnFind_Click(Me, New System.EventArgs)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Every set calls GetData, even with Nothing; if ProfileId is also Nothing, that clears the
    ''' list and the account selection.
    ''' </summary>
    Public Property BackofficeId() As String
        Get
            Return mstrUSBackofficeId
        End Get
        Set(ByVal Value As String)
            mstrUSBackofficeId = Value
            If mstrUSBackofficeId Is Nothing = False Then
                ctlSearchControl.SelectedAccount = mstrUSBackofficeId
            End If
            GetData()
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
    ''' Only a non-Nothing id is passed to the embedded editor and triggers a fetch.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value
            If Not mstrProfileId Is Nothing Then
                ctlContractMargin.ProfileId = mstrProfileId
                GetData()
            End If
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
            If Not mstrProfileName Is Nothing Then
                ctlSearchControl.SelectedProfileName = mstrProfileName
                ctlContractMargin.ProfileName = mstrProfileName
            End If
        End Set
    End Property

    ''' <summary>
    ''' True locks the search panel and docks the editor panel at the bottom with a sunken border
    ''' while a record is edited in place; False reverses both.
    ''' </summary>
    Public Property ShowContractMargin() As Boolean
        Get
            Return mblnShowContractMargin
        End Get
        Set(ByVal Value As Boolean)
            mblnShowContractMargin = Value
            If mblnShowContractMargin = False Then
                pnlSearch.Enabled = True
                pnlContractMargin.BorderStyle = BorderStyle.None
                pnlContractMargin.Dock = DockStyle.None
            Else
                pnlSearch.Enabled = False
                pnlContractMargin.BorderStyle = BorderStyle.Fixed3D
                pnlContractMargin.Dock = DockStyle.Bottom
            End If
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            Return mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            mblnProfileVisible = Value
            ctlContractMargin.ProfileVisible = Value
        End Set
    End Property

    Public Property UseAcceptButton As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseAcceptButton = value
        End Set
    End Property

    Public Property UseCancelButton As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseCancelButton = value
        End Set
    End Property

    Public Property MakeSearchPnlDockable() As Boolean
        Get
            Return mblShowDockableSearchPnl
        End Get
        Set(ByVal Value As Boolean)
            mblShowDockableSearchPnl = Value
        End Set
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Loads the list for a fixed account or profile. With both unset it clears instead, for
    ''' example after BackofficeId is set to Nothing. Otherwise it locks the search control and the
    ''' Find and Close buttons so the filter stays on that account or profile, then searches.
    ''' </summary>
    Public Sub GetData()

        If mstrUSBackofficeId Is Nothing And mstrProfileId Is Nothing Then
            ctlSearchControl.SelectedAccount = ""
            ctlInheritedList.Items.Clear()
            Exit Sub
        End If
        pnlSearch.Enabled = True
        ctlSearchControl.Enabled = False
        ctlInheritedList.Enabled = True
        btnFind.Enabled = False
        btnClose.Enabled = False
        btnFind_Click(Me, New System.EventArgs)
        Me.Enabled = True
        ctlContractMargin.ListContractMargin = Me
    End Sub
#End Region

#Region "private methods"

    Private Sub InitializeListContractMargin()
        If modGeneralUtility.IsInDesignerMode = False Then
            ctlSearchControl.LoginDetails = UtilitiesHelper.UtilityLoginDetails.GETInstance
            ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_CONTRACTMARGIN
        End If
    End Sub

    ''' <summary>
    ''' Copies the search control's selections into the value slots and sends the request. For
    ''' exchange, segment and market, "0" means nothing is chosen, so those slots stay "" after
    ''' EmptyValuesArray. ProfileId comes from the field, not from the control.
    ''' </summary>
    Private Sub FillListView()
        EmptyValuesArray()

        If ctlSearchControl.SelectedExchangeId <> "0" Then
            mstrListContractMarginValues(CONTRACT_MARGIN.Exchange) = ctlSearchControl.SelectedExchangeId
        End If

        If ctlSearchControl.SelectedSegmentId <> "0" Then
            mstrListContractMarginValues(CONTRACT_MARGIN.Segment) = ctlSearchControl.SelectedSegmentId
        End If

        If ctlSearchControl.SelectedMarketId <> "0" Then
            mstrListContractMarginValues(CONTRACT_MARGIN.Market) = ctlSearchControl.SelectedMarketId
        End If

        mstrListContractMarginValues(CONTRACT_MARGIN.Symbol) = ctlSearchControl.SelectedSymbol
        mstrListContractMarginValues(CONTRACT_MARGIN.Series) = ctlSearchControl.SelectedSeries
        mstrListContractMarginValues(CONTRACT_MARGIN.BuySell) = ctlSearchControl.SelectedBuySell
        mstrListContractMarginValues(CONTRACT_MARGIN.InstrumentName) = ctlSearchControl.SelectedInstrumentName
        mstrListContractMarginValues(CONTRACT_MARGIN.OptionType) = ctlSearchControl.SelectedOptionType
        mstrListContractMarginValues(CONTRACT_MARGIN.UserId) = ctlSearchControl.SelectedLoginId
        mstrListContractMarginValues(CONTRACT_MARGIN.BackOfficeId) = ctlSearchControl.SelectedAccount
        mstrListContractMarginValues(CONTRACT_MARGIN.ProfileName) = ctlSearchControl.SelectedProfileName
        mstrListContractMarginValues(CONTRACT_MARGIN.ProfileId) = mstrProfileId
        mstrListContractMarginValues(CONTRACT_MARGIN.ContractMarginId) = ctlSearchControl.SelectedId

        ' Returns once the request is handed off; the list is filled later by RefreshForm.
        GetDataByCallingServlet()

    End Sub


    ''' <summary>
    ''' Returns True when the request was handed to the server helper, with RefreshForm registered
    ''' as the response callback. Any exception, including one raised when Load has not yet created
    ''' the helper, is traced and gives False.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean
        Dim blnSent As Boolean = False
        Try
            Dim objResponseReturned As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm)
            Me.Cursor = Cursors.WaitCursor
            mobjGetDataFromServer.GetDataFromServer(ContractMarginBean.SERVLET_NAME_LIST_CONTRACT_MARGIN, mstrListContractMarginParameters, mstrListContractMarginValues, False, objResponseReturned)
            blnSent = True
            Return True
        Catch objException As Exception
            Trace.WriteLine("frmListActivityLog GetDataByCallingServlet Exception " & objException.Message)
            Return False
        Finally
            ' The wait cursor stays on until RefreshForm puts it back to the default. If the request
            ' was not sent, it is put back here.
            Me.Cursor = If(blnSent, Cursors.WaitCursor, Cursors.Default)
        End Try
    End Function

    ''' <summary>
    ''' Matches ClearList and the list's SetMessage, so both can be bound by name with
    ''' CreateDelegate and run through BeginInvoke.
    ''' </summary>
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    ''' <summary>
    ''' Each RefreshForm call does all its work inside this lock, so two responses that arrive
    ''' together are applied one after the other.
    ''' </summary>
    Private ReadOnly mobjRefreshLock As New Object
    Private Sub RefreshForm(ByVal pstrResult As String)
        If mblnLoadCompleted = False Then
            Exit Sub
        End If
        ' RefreshForm is a server callback. It may run off the UI thread, so list updates are
        ' marshalled with BeginInvoke and the lock is held until the UI thread has finished them.
        ' The lock is not Me, which Dispose takes on the UI thread while these wait for it.
        SyncLock mobjRefreshLock
            Try
                Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResult)
                ' Field (0,0) is a status. For example, if it parses to 2, the text in field (0,1)
                ' is shown and the list is cleared; zero or less passes the whole record set to
                ' the list. A non-numeric status makes CInt throw, which is traced in the Catch.
                If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                    ResetCursor()
                    ' The cursor is reset before the modal message appears. The trailing & ""
                    ' turns a Nothing field into an empty string.
                    MessageBox.Show(objRecordHelper.getField(0, 1) & "", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Dim dlgSetHeader As System.Delegate
                    Dim oSetHeader As SetDelegatedMessage
                    ' Binding is by method name, so renaming ClearList breaks this only at run
                    ' time.
                    dlgSetHeader = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                    If dlgSetHeader Is Nothing = False Then
                        oSetHeader = dlgSetHeader
                        Dim objSetHeader As IAsyncResult = Me.BeginInvoke(oSetHeader, New Object() {objRecordHelper})
                        While objSetHeader.IsCompleted = False
                        End While
                        ' EndInvoke rethrows any exception raised by ClearList on the UI thread,
                        ' so it reaches the Catch below.
                        Me.EndInvoke(objSetHeader)
                    End If
                Else
                    Dim dlgSetHeader As System.Delegate
                    Dim oSetHeader As SetDelegatedMessage
                    ' On success the parsed records are handed to the list's SetMessage, run on
                    ' the list's own thread through its BeginInvoke.
                    dlgSetHeader = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), ctlInheritedList, "SetMessage")
                    If dlgSetHeader Is Nothing = False Then
                        oSetHeader = dlgSetHeader
                        Dim objSetHeader As IAsyncResult = ctlInheritedList.BeginInvoke(oSetHeader, New Object() {objRecordHelper})
                        While objSetHeader.IsCompleted = False
                        End While
                        ctlInheritedList.EndInvoke(objSetHeader)
                    End If
                End If
            Catch objException As Exception
                Trace.WriteLine("frmListOrders RefreshForm Exception" & objException.Message)
            Finally
                ' Runs on every path, so the wait cursor set in GetDataByCallingServlet is cleared
                ' even when parsing fails.
                ResetCursor()
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' The argument is ignored; it exists only so this method fits SetDelegatedMessage.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        ctlInheritedList.Items.Clear()
    End Sub

    ''' <summary>
    ''' Puts the default cursor back, on the UI thread when called from the server callback's
    ''' thread once the window exists.
    ''' </summary>
    Private Sub ResetCursor()
        ' After BeginInvoke, this method runs again on the UI thread, where InvokeRequired is
        ' False and the else branch sets the cursor.
        If Me.InvokeRequired AndAlso Me.IsHandleCreated Then
            Me.BeginInvoke(New MethodInvoker(AddressOf ResetCursor))
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Re-runs the search with the current filters, without the account or profile check that
    ''' GetData applies.
    ''' </summary>
    Public Sub RefreshMe()
        FillListView()
    End Sub
#End Region

#Region "control events"

    ''' <summary>
    ''' Order matters here: the server helper and parameter names must be in place before
    ''' mblnLoadCompleted is set, because callbacks are accepted from that point on.
    ''' </summary>
    Private Sub ListContractMargin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance

        'default visible status
        ctlSearchControl.ShowProfile = mblnProfileVisible
        ctlSearchControl.DisableBuyIntra = False
        ctlSearchControl.ShowIntraDay = False
        ctlSearchControl.ShowBuySell = False
        ctlContractMargin.ListContractMargin = Me

        ' Slot i here names the value in slot i of mstrListContractMarginValues; add or reorder
        ' entries only together with CONTRACT_MARGIN.
        mstrListContractMarginParameters(0) = SearchConstants.PARAMEXCHANGE
        mstrListContractMarginParameters(1) = SearchConstants.PARAMSEGMENT
        mstrListContractMarginParameters(2) = SearchConstants.PARAMMARKET
        mstrListContractMarginParameters(3) = SearchConstants.PARAMSYMBOL
        mstrListContractMarginParameters(4) = SearchConstants.PARAMSERIES
        mstrListContractMarginParameters(5) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrListContractMarginParameters(6) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrListContractMarginParameters(7) = SearchConstants.PARAMOPTIONTYPE
        mstrListContractMarginParameters(8) = SearchConstants.PARAMUSER
        mstrListContractMarginParameters(9) = SearchConstants.PARAMACCOUNT
        mstrListContractMarginParameters(10) = SearchConstants.PARAMPROFILENAME
        mstrListContractMarginParameters(11) = ContractMarginBean.f_PfId
        mstrListContractMarginParameters(12) = ContractMarginBean.f_Id

        InitializeListContractMargin()
        mblnLoadCompleted = True
    End Sub

    ''' <summary>
    ''' Also called directly by DoRefresh, GetData and the column-resize handler, so every search
    ''' path goes through FillListView.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' The record id is the first column's text parsed with CInt. There are three routes: reuse an
    ''' open MDI child that is the edit form, show the edit form, or edit in the embedded panel when
    ''' no CalledForm is set.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If ctlInheritedList.Items.Count <= 0 Then
            Exit Sub
        End If

        If ctlInheritedList.SelectedItems.Count <= 0 Then
            MessageBox.Show("There is no Contract Selected", GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If Not mobjCalledForm Is Nothing Then
            If Not mobjCalledForm.MdiParent Is Nothing Then
                Dim objChildForms As Form
                ' Searches the MDI children of the parent form's MDI parent, so GetParentForm must
                ' be a form that has an MdiParent whenever CalledForm is an MDI child.
                For Each objChildForms In mobjGetControlParent.MdiParent.MdiChildren
                    ' Window handles are compared; an IntPtr hash is its value, so equal hashes
                    ' here mean the same window.
                    If mobjCalledForm.Handle.GetHashCode = objChildForms.Handle.GetHashCode Then
                        ' The edit form is hidden, not closed, after a save; Activate alone does not show it again.
                        objChildForms.Show()
                        objChildForms.Activate()
                        ' CallingForm and Id are assigned before CheckMode is called.
                        mobjContractMargin.CallingForm = mobjGetControlParent
                        mobjContractMargin.Id = CInt(ctlInheritedList.SelectedItems(0).Text)
                        mobjContractMargin.CheckMode()
                        Exit Sub
                    End If
                Next
            End If
            If mblnMDIChild Then
                ' Attaches the edit form to the same MDI parent as the list's form before it is
                ' first shown.
                mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
            End If
            mobjCalledForm.Show()
            If Not mobjContractMargin Is Nothing Then
                mobjContractMargin.CallingForm = mobjGetControlParent
                mobjContractMargin.Id = CInt(ctlInheritedList.SelectedItems(0).Text)
                mobjContractMargin.CheckMode()
            End If
        Else
            ShowContractMargin = True
            ctlContractMargin.ListContractMargin = Me
            ctlContractMargin.Id = CInt(ctlInheritedList.SelectedItems(0).Text)
            ctlContractMargin.CheckMode()
        End If
    End Sub


    ''' <summary>
    ''' Follows the same routes as editing, but no row selection is needed and the editor gets
    ''' ADD_MODE instead of a record id.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If Not mobjCalledForm Is Nothing Then
            If Not mobjCalledForm.MdiParent Is Nothing Then
                Dim objChildForms As Form
                For Each objChildForms In mobjGetControlParent.MdiParent.MdiChildren
                    If mobjCalledForm.Handle.GetHashCode = objChildForms.Handle.GetHashCode Then
                        objChildForms.Show()
                        objChildForms.Activate()
                        mobjContractMargin.CallingForm = mobjGetControlParent
                        mobjContractMargin.Id = ADD_MODE
                        mobjContractMargin.CheckMode()
                        Exit Sub
                    End If
                Next
            End If
            If mblnMDIChild Then
                mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
            End If
            ' Unlike the edit path, the record is prepared before the form is shown.
            mobjContractMargin.CallingForm = mobjGetControlParent
            mobjContractMargin.Id = ADD_MODE
            mobjContractMargin.CheckMode()
            mobjCalledForm.Show()
        Else
            ShowContractMargin = True
            ctlContractMargin.ListContractMargin = Me
            ' Passes the list's profile visibility on so the embedded editor shows the same
            ' profile field.
            ctlContractMargin.ProfileVisible = ProfileVisible
            ctlContractMargin.Id = ADD_MODE
            ctlContractMargin.CheckMode()
        End If
    End Sub

    ''' <summary>
    ''' Closes the hosting form, not just this control.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If mobjGetControlParent Is Nothing = False Then
            mobjGetControlParent.Close()
        End If
    End Sub

    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' A finished column resize reloads the list with the current filters.
        btnFind_Click(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Clears every slot so no filter from the last search carries over. For example, if exchange
    ''' was "5" and is now "0", FillListView skips that slot, and it must already be "".
    ''' </summary>
    Private Sub EmptyValuesArray()
        Dim iCount As Integer
        For iCount = 0 To mstrListContractMarginValues.Length - 1
            mstrListContractMarginValues(iCount) = ""
        Next
    End Sub

    ''' <summary>
    ''' Call this before the main form closes so CalledForm_Closing lets the edit form close instead
    ''' of hiding it.
    ''' </summary>
    Public Sub MainFormIsActuallyClosed()
        mblnMainFormIsActuallyClosed = True
    End Sub
    ''' <summary>
    ''' sender is an Object, so Hide is late bound, which Option Strict Off allows. Closing is
    ''' cancelled, the edit form is hidden for reuse, and the list's form is shown again.
    ''' </summary>
    Private Sub CalledForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If mblnMainFormIsActuallyClosed = False Then
            sender.Hide()
            e.Cancel = True
            If Not IsNothing(mobjGetControlParent) Then mobjGetControlParent.Show()
        Else
            e.Cancel = False
        End If
    End Sub
    ''' <summary>
    ''' Claims Enter for Find and Escape for Close when the parent form has no such button and the
    ''' flags allow it. It releases them when they are this control's buttons and the flag is now
    ''' False. The flags are only read here, so they must be set before the control gets its parent.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Me.ParentForm Is Nothing = False Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton = True Then
                    Me.ParentForm.AcceptButton = btnFind
                End If
            Else
                If (CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = btnFind.Handle.ToInt32) Then
                    If mblnUseAcceptButton = False Then
                        Me.ParentForm.AcceptButton = Nothing
                    End If
                End If
            End If
            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton = True Then
                    Me.ParentForm.CancelButton = btnClose
                End If
            Else
                If CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = btnClose.Handle.ToInt32 Then
                    If mblnUseCancelButton = False Then
                        Me.ParentForm.CancelButton = Nothing
                    End If
                End If
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' Unlike the list fetch, the delete call is synchronous: no callback is passed, and the reply
    ''' is parsed at once. Only slot 0 of the four-slot arrays is used, carrying the selected row's
    ''' first-column id.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim pstrParameters(3), pstrValues(3) As String
        Dim pRecHd As RecordSplitter.RecordHelper = Nothing

        If ctlInheritedList.Items.Count <= 0 Then
            Exit Sub
        End If

        If ctlInheritedList.SelectedItems.Count = 0 Then
            MessageBox.Show("Please Select a Margin to be deleted", GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            If MessageBox.Show("Are you sure you want to " & "Delete the selected " & "Contract Margin" & " Record ?", GUI.Constants.MY_TITLE, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                pstrParameters(0) = ContractMarginBean.f_Id
                pstrValues(0) = ctlInheritedList.SelectedItems(0).Text

                Dim strReturn As String
                strReturn = mobjGetDataFromServer.GetDataFromServer(ContractMarginBean.SERVLET_NAME_DELETE_CONTRACT_MARGIN, pstrParameters, pstrValues, False, Nothing)

                pRecHd = New RecordSplitter.RecordHelper(strReturn)

                ' A status equal to SUCCESS_FLAG reloads the list; any other status shows the
                ' server's text from field (0,1).
                If CInt(pRecHd.getField(0, 0)) = SUCCESS_FLAG Then
                    FillListView()
                Else
                    MessageBox.Show(pRecHd.getField(0, 1), GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

        Catch objException As Exception
            ' If the reply was parsed but its status did not convert, the server's message is
            ' shown; if the call itself failed before parsing, the exception text is shown.
            If pRecHd Is Nothing Then
                MessageBox.Show(objException.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(pRecHd.getField(0, 1), GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End Try

    End Sub

#End Region

End Class
