' Lists right-limit records from a search and opens them for adding or editing. Search criteria
' are copied from ctlLimitsSearchControl into a values array. That array pairs slot by slot with a
' parameter-name array built in Load, and both go to the "ListRightLimit" servlet, whose reply is
' handed to ctlInheritedList. Add and Edit either show an external CalledForm with its
' RightsLimits object or dock the embedded ctlRightsLimits editor, passing a record id or ADD_MODE
' before calling CheckMode. Setting BackofficeId, ProfileId or DoRefresh starts a search, which
' relies on Load having already set the server object and the parameter names.
Imports GUI.Constants
Imports RecordSplitter
Imports DataForStocks
Imports UserConfiguration.modGeneralUtility
Imports Utilities.UtilitiesHelper
Imports Utilities

Public Class ListRightLimits
    Public Const SERVELET_NAME_LIST_RIGHT_LIMITS As String = "ListRightLimit"

    ''' <summary>
    ''' Indexes into both request arrays. Exchange through Group take 0 to 12, then RLID jumps to
    ''' 18, so slots 13 to 17 carry no criterion.
    ''' </summary>
    Enum RIGHT_LIMITS
        Exchange = 0
        Market
        Segment
        Symbol
        Series
        BuySell
        InstrumentName
        OptionType
        UserId
        BackOfficeId
        ProfileName
        ProfileId
        Group
        RLID = 18
        SIZE = 19
    End Enum

    Private mblnMDIChild As Boolean
    Private mobjGetDataFromServer As GetDataForStocks
    Private mobjGetControlParent As Form
    Private mobjRightsLimits As RightsLimits
    Private mblnDoRefresh As Boolean

    Private mobjCalledForm As Form

    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mblnShowRightsLimits As Boolean
    Private mstrUSBackofficeId As String
    Private mstrUSLoginId As String

    ''' <summary>
    ''' An upper bound of 21 gives 22 slots, which covers RLID at 18. Slots with no enum member stay
    ''' Nothing here and become "" in the values array after EmptyValuesArray.
    ''' </summary>
    Private mstrListRightLimitsParameters(21) As String
    Private mstrListRightLimitsValues(21) As String

    Private mobjBusinessLogic As BusinessLogic
    Private mblnProfileVisible As Boolean


    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
    Private mblnShowDockableSearchPnl As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Also forwarded to the embedded editor. Edit, Add, Close and the Closing handler all use this
    ''' form.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal aobjControlParent As Form)
            mobjGetControlParent = aobjControlParent
            ctlRightsLimits.GetParentForm = mobjGetControlParent
        End Set
    End Property

    ''' <summary>
    ''' Also forwarded to the editor. When True, Edit and Add make the external form a child of the
    ''' parent form's MDI parent before showing it.
    ''' </summary>
    Public Property IsMdiChild() As Boolean
        Get
            Return mblnMDIChild
        End Get
        Set(ByVal value As Boolean)
            mblnMDIChild = value
            ctlRightsLimits.IsMdiChild = mblnMDIChild
        End Set
    End Property

    ''' <summary>
    ''' When set, Edit and Add show this form instead of the embedded editor. Each non-Nothing
    ''' assignment routes its Closing event to CalledForm_Closing.
    ''' </summary>
    Public Property CalledForm() As Form
        Get
            Return mobjCalledForm
        End Get
        Set(ByVal aobjForm As Form)
            mobjCalledForm = aobjForm
            If Not mobjCalledForm Is Nothing Then
                AddHandler mobjCalledForm.Closing, AddressOf CalledForm_Closing
            End If
        End Set
    End Property

    Public Property RightsLimits() As RightsLimits
        Get
            Return mobjRightsLimits
        End Get
        Set(ByVal Value As RightsLimits)
            mobjRightsLimits = Value
        End Set
    End Property
    ''' <summary>
    ''' Only True runs a search; False just stores the flag.
    ''' </summary>
    Public WriteOnly Property DoRefresh() As Boolean
        Set(ByVal Value As Boolean)
            mblnDoRefresh = Value
            If mblnDoRefresh Then
                btnFind_Click(Me, New System.EventArgs())
            End If
        End Set
    End Property


    Public Property BackofficeId() As String
        Get
            Return mstrUSBackofficeId
        End Get
        Set(ByVal value As String)
            mstrUSBackofficeId = value
            ' A Nothing value leaves the search control's previous account in place. GetData still
            ' runs, and it clears the list when no profile id is set either.
            If Not mstrUSBackofficeId Is Nothing Then
                ctlLimitsSearchControl.SelectedAccount = mstrUSBackofficeId
            End If
            ' Runs after the account has been pushed into the search control, because FillListView
            ' reads BackOfficeId from SelectedAccount, not from this field.
            GetData()
        End Set
    End Property

    Public Property LoginId() As String
        Get
            Return mstrUSLoginId
        End Get
        Set(ByVal value As String)
            mstrUSLoginId = value
        End Set
    End Property
    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal value As String)
            mstrProfileId = value
            ' Nothing leaves the list and editor untouched. Otherwise the field is already
            ' assigned when GetData runs, so FillListView sends the new id in the ProfileId slot.
            If Not mstrProfileId Is Nothing Then
                GetData()
                ctlRightsLimits.ListRightLimits = Me
                ctlRightsLimits.ProfileId = mstrProfileId
            End If
        End Set
    End Property

    ''' <summary>
    ''' Pushed to both the search control and the editor, but does not start a search.
    ''' </summary>
    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal value As String)
            mstrProfileName = value
            ctlLimitsSearchControl.SelectedProfileName = mstrProfileName
            ctlRightsLimits.ProfileName = mstrProfileName
        End Set
    End Property

    Public Property ShowRightsLimits() As Boolean
        Get
            Return mblnShowRightsLimits
        End Get
        Set(ByVal Value As Boolean)
            mblnShowRightsLimits = Value
            ' False re-enables the search panel and undocks the editor panel. True locks the
            ' search panel and docks the editor at the bottom with a border, which is how Edit and
            ' Add show the embedded editor.
            If mblnShowRightsLimits = False Then
                pnlSearch.Enabled = True
                pnlRightLimits.BorderStyle = BorderStyle.None
                pnlRightLimits.Dock = System.Windows.Forms.DockStyle.None
            Else
                pnlSearch.Enabled = False
                pnlRightLimits.BorderStyle = BorderStyle.FixedSingle
                pnlRightLimits.Dock = System.Windows.Forms.DockStyle.Bottom
            End If
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            Return mblnProfileVisible
        End Get
        Set(ByVal aValue As Boolean)
            mblnProfileVisible = aValue
            ctlRightsLimits.ProfileVisible = aValue
        End Set
    End Property


    ''' <summary>
    ''' This flag and UseCancelButton are read only in OnParentChanged, so a change takes effect at
    ''' the next parent change.
    ''' </summary>
    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseAcceptButton = value
        End Set
    End Property

    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseCancelButton = value
        End Set
    End Property

    Public Property MakeDockableSearchPnl() As Boolean
        Get
            Return mblnShowDockableSearchPnl
        End Get
        Set(ByVal value As Boolean)
            mblnShowDockableSearchPnl = value
        End Set
    End Property


    ''' <summary>
    ''' With neither id set, the list is emptied and the account cleared without asking the server.
    ''' Otherwise the search control, Find and Close are disabled so the criteria can't be changed
    ''' by the user, and a search runs.
    ''' </summary>
    Sub GetData()
        If mstrUSBackofficeId Is Nothing And mstrProfileId Is Nothing Then
            ctlInheritedList.Items.Clear()
            ctlLimitsSearchControl.SelectedAccount = ""
            Exit Sub
        Else
            ctlLimitsSearchControl.Enabled = False
            ctlInheritedList.Enabled = True
            btnFind.Enabled = False
            cmdClose.Enabled = False
            btnFind_Click(Me, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Called from Load after the shared UtilityLoginDetails is assigned, so the business-logic
    ''' login details replace them only when both objects exist.
    ''' </summary>
    Private Sub InitializeRightLimits()
        If Not mobjBusinessLogic Is Nothing Then
            If Not mobjBusinessLogic.LoginDetails Is Nothing Then
                ctlLimitsSearchControl.LoginDetails = mobjBusinessLogic.LoginDetails
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the request on every call: all values are cleared, then each criterion is copied
    ''' into its enum slot. ProfileId comes from the field, not from the search control.
    ''' </summary>
    Private Sub FillListView()
        EmptyValuesArray()
        mstrListRightLimitsValues(RIGHT_LIMITS.Exchange) = ctlLimitsSearchControl.SelectedExchangeId
        mstrListRightLimitsValues(RIGHT_LIMITS.Market) = ctlLimitsSearchControl.SelectedMarketId
        mstrListRightLimitsValues(RIGHT_LIMITS.Segment) = ctlLimitsSearchControl.SelectedSegmentId
        mstrListRightLimitsValues(RIGHT_LIMITS.Symbol) = ctlLimitsSearchControl.SelectedSymbol
        mstrListRightLimitsValues(RIGHT_LIMITS.Series) = ctlLimitsSearchControl.SelectedSeries
        mstrListRightLimitsValues(RIGHT_LIMITS.BuySell) = ctlLimitsSearchControl.SelectedBuySell
        mstrListRightLimitsValues(RIGHT_LIMITS.InstrumentName) = ctlLimitsSearchControl.SelectedInstrumentName
        mstrListRightLimitsValues(RIGHT_LIMITS.OptionType) = ctlLimitsSearchControl.SelectedOptionType
        mstrListRightLimitsValues(RIGHT_LIMITS.UserId) = ctlLimitsSearchControl.SelectedLoginId
        mstrListRightLimitsValues(RIGHT_LIMITS.BackOfficeId) = ctlLimitsSearchControl.SelectedAccount
        mstrListRightLimitsValues(RIGHT_LIMITS.ProfileName) = ctlLimitsSearchControl.SelectedProfileName
        mstrListRightLimitsValues(RIGHT_LIMITS.ProfileId) = mstrProfileId
        mstrListRightLimitsValues(RIGHT_LIMITS.Group) = ctlLimitsSearchControl.SelectedGroup
        mstrListRightLimitsValues(RIGHT_LIMITS.RLID) = ctlLimitsSearchControl.SelectedId
        Dim lobjRecordHelper As RecordHelper
        Dim lstrData As String
        ' The parameter names from Load travel with these values; field (0, 0) of the parsed reply
        ' is a status.
        lstrData = mobjGetDataFromServer.GetDataFromServer(SERVELET_NAME_LIST_RIGHT_LIMITS, mstrListRightLimitsParameters, mstrListRightLimitsValues, False, Nothing)
        lobjRecordHelper = New RecordHelper(lstrData)
        ' A status of 0 hands the whole raw reply to SetMessage, which fills the list. Any other
        ' status shows field (0, 1) as an error and leaves the list as it was.
        If CInt(lobjRecordHelper.getField(0, 0)) = 0 Then
            ctlInheritedList.AutoAdjustSize = False
            ctlInheritedList.SetMessage(lstrData)
        Else
            MessageBox.Show(lobjRecordHelper.getField(0, 1), MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Pops up the add menu, positioned relative to btnAdd.
        mnuContextAdd.Show(btnAdd, New System.Drawing.Point(btnAdd.Top, btnAdd.Height))
    End Sub

    ''' <summary>
    ''' An empty list does nothing. If rows exist but none is selected, an error is shown under the
    ''' parent form's title.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count > 0 Then

                ' The current search login and account are saved before the editor opens.
                mstrUSLoginId = ctlLimitsSearchControl.SelectedLoginId
                mstrUSBackofficeId = ctlLimitsSearchControl.SelectedAccount
                If Not CalledForm Is Nothing Then
                    If mblnMDIChild Then mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
                    CalledForm.Show()
                    If Not RightsLimits Is Nothing Then
                        ' A GetCallerName of Nothing marks an edit; Add passes the menu item text
                        ' instead.
                        RightsLimits.GetCallerName = Nothing
                        RightsLimits.CallingForm = mobjGetControlParent
                        ' The first selected row's text is parsed as the integer record id; text
                        ' that isn't numeric makes CInt throw.
                        RightsLimits.Id = CInt(ctlInheritedList.SelectedItems(0).Text)
                        RightsLimits.CheckMode()
                    End If
                Else
                    ShowRightsLimits = True
                    ctlRightsLimits.ListRightLimits = Me
                    ctlRightsLimits.GetCallerName = Nothing
                    ctlRightsLimits.Id = CInt(ctlInheritedList.SelectedItems(0).Text)
                    ctlRightsLimits.CheckMode()
                End If
            Else
                MessageBox.Show("There is no Record Selected", mobjGetControlParent.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()

    End Sub
    ''' <summary>
    ''' Runs the same reload as Find without needing an event.
    ''' </summary>
    Public Sub RefreshMe()
        FillListView()
    End Sub

    ''' <summary>
    ''' Closes the whole parent form, not only this control, and does nothing if GetParentForm was
    ''' never set.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        If Not mobjGetControlParent Is Nothing Then
            mobjGetControlParent.Close()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all three add menu items. The clicked item's text becomes GetCallerName,
    ''' and Id is ADD_MODE instead of a record id.
    ''' </summary>
    Private Sub mnuContextAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntContextSecurity.Click, mntContextUserGroup.Click, mntContextUserDetail.Click
        mstrUSLoginId = ctlLimitsSearchControl.SelectedLoginId
        mstrUSBackofficeId = ctlLimitsSearchControl.SelectedAccount
        If Not CalledForm Is Nothing Then
            If mblnMDIChild Then mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
            CalledForm.Show()
            If Not RightsLimits Is Nothing Then
                RightsLimits.GetCallerName = CType(sender, MenuItem).Text
                RightsLimits.CallingForm = mobjGetControlParent
                RightsLimits.Id = Constants.General.ADD_MODE
                RightsLimits.CheckMode()
            End If
        Else
            ShowRightsLimits = True
            ctlRightsLimits.ListRightLimits = Me
            ctlRightsLimits.GetCallerName = CType(sender, MenuItem).Text
            ctlRightsLimits.Id = Constants.General.ADD_MODE
            ctlRightsLimits.CheckMode()
        End If
    End Sub

    ''' <summary>
    ''' After a column resize, the list is reloaded from the server rather than redrawn locally.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind_Click(Me, New System.EventArgs())
    End Sub

    Private Sub ListRightLimits_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The designer check keeps the server and login singletons out of design time, while the
        ' display settings below run either way.
        If Not IsInDesignerMode Then
            mobjGetDataFromServer = GetDataForStocks.GetInstance
            ctlLimitsSearchControl.LoginDetails = UtilityLoginDetails.GETInstance
            InitializeRightLimits()
        End If
        ctlLimitsSearchControl.ShowProfile = mblnProfileVisible
        ctlLimitsSearchControl.DisableBuyIntra = False
        ctlLimitsSearchControl.ShowIntraDay = False
        ctlLimitsSearchControl.ShowBuySell = False

        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_RIGHTLIMITS


        ctlRightsLimits.ListRightLimits = Me
        ' Names fill the same enum slots that FillListView fills with values, so names and values
        ' pair by index. ProfileId and RLID use RightLimitBean field names instead of search
        ' constants.
        mstrListRightLimitsParameters(RIGHT_LIMITS.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        mstrListRightLimitsParameters(RIGHT_LIMITS.Market) = Constants.SearchConstants.PARAMMARKET
        mstrListRightLimitsParameters(RIGHT_LIMITS.Segment) = Constants.SearchConstants.PARAMSEGMENT
        mstrListRightLimitsParameters(RIGHT_LIMITS.Symbol) = Constants.SearchConstants.PARAMSYMBOL
        mstrListRightLimitsParameters(RIGHT_LIMITS.Series) = Constants.SearchConstants.PARAMSERIES
        mstrListRightLimitsParameters(RIGHT_LIMITS.BuySell) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
        mstrListRightLimitsParameters(RIGHT_LIMITS.InstrumentName) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrListRightLimitsParameters(RIGHT_LIMITS.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrListRightLimitsParameters(RIGHT_LIMITS.UserId) = Constants.SearchConstants.PARAMUSER
        mstrListRightLimitsParameters(RIGHT_LIMITS.BackOfficeId) = Constants.SearchConstants.PARAMACCOUNT
        mstrListRightLimitsParameters(RIGHT_LIMITS.ProfileName) = Constants.SearchConstants.PARAMPROFILENAME
        mstrListRightLimitsParameters(RIGHT_LIMITS.ProfileId) = Constants.RightLimitBean.f_PfId
        mstrListRightLimitsParameters(RIGHT_LIMITS.Group) = Constants.SearchConstants.PARAMGROUP
        mstrListRightLimitsParameters(RIGHT_LIMITS.RLID) = Constants.RightLimitBean.f_Id

    End Sub
    ''' <summary>
    ''' Clears all 22 slots, so criteria from an earlier search never carry over and slots with no
    ''' enum member go out as "".
    ''' </summary>
    Private Sub EmptyValuesArray()

        For lintCount As Integer = 0 To mstrListRightLimitsValues.Length - 1
            mstrListRightLimitsValues(lintCount) = ""
        Next
    End Sub

    ''' <summary>
    ''' Set only by MainFormIsActuallyClosed and never reset, so after that call every later close
    ''' of the called form goes through.
    ''' </summary>
    Private mblnMainFormIsActuallyClosed As Boolean

    Public Sub MainFormIsActuallyClosed()
        mblnMainFormIsActuallyClosed = True
    End Sub

    ''' <summary>
    ''' Until then, closing the called form is cancelled and the form is hidden, so Edit or Add can
    ''' show the same instance again; the parent form is brought back.
    ''' </summary>
    Private Sub CalledForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If mblnMainFormIsActuallyClosed = False Then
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
    ''' Claims the parent form's Accept and Cancel buttons for Find and Close only when they are
    ''' free and the matching Use flag is set. It releases them only when they point at this
    ''' control's button and the flag is off, comparing by window handle. Buttons owned by other
    ''' controls are left alone.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        If Not ParentForm Is Nothing Then
            If ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then
                    ParentForm.AcceptButton = btnFind
                End If
            Else
                If CType(ParentForm.AcceptButton, Button).Handle.ToInt32 = btnFind.Handle.ToInt32 Then
                    If Not mblnUseAcceptButton Then
                        ParentForm.AcceptButton = Nothing
                    End If
                End If
            End If

            If ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then
                    ParentForm.CancelButton = cmdClose
                End If
            Else
                If CType(ParentForm.CancelButton, Button).Handle.ToInt32 = cmdClose.Handle.ToInt32 Then
                    If Not mblnUseCancelButton Then
                        ParentForm.CancelButton = Nothing
                    End If
                End If
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim lobjRecordHelper As RecordHelper
        Dim lstrSubData As String
        Dim lastrParameters(3) As String
        Dim lastrValues(3) As String
        ' An empty list returns silently, unlike Edit, and a missing selection shows an
        ' information message.
        If ctlInheritedList.Items.Count <= 0 Then
            Exit Sub
        End If

        If ctlInheritedList.SelectedItems.Count = 0 Then
            MessageBox.Show("Please Select the Record to be deleted", MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            If MessageBox.Show("Are you sure you want to Delete the selected Right Limit Record ?", MY_TITLE, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' Only slot 0 is filled, with the selected row's text as the record id; the other
                ' three slots stay Nothing.
                lastrParameters(0) = Constants.RightLimitBean.f_Id
                lastrValues(0) = ctlInheritedList.SelectedItems(0).Text
                lstrSubData = mobjGetDataFromServer.GetDataFromServer(Constants.RightsLimits.SERVLET_NAME_DELETE_RIGHTSLIMITS, lastrParameters, lastrValues, False, Nothing)
                lobjRecordHelper = New RecordHelper(lstrSubData)
                ' On success the list is reloaded from the server. Otherwise the server's message
                ' in field (0, 1) is shown and the list is kept.
                If CInt(lobjRecordHelper.getField(0, 0)) = CDbl(Constants.General.SUCCESS_FLAG) Then
                    lobjRecordHelper = Nothing
                    FillListView()
                Else
                    MessageBox.Show(lobjRecordHelper.getField(0, 1), MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            ' lobjRecordHelper is Nothing until the server reply is parsed, and again once the
            ' delete succeeded. While it holds a failed reply, the server's text in field (0, 1) is
            ' shown instead of the exception message.
            If lobjRecordHelper Is Nothing Then
                MessageBox.Show(ex.Message, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(lobjRecordHelper.getField(0, 1), MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' A double-click acts as Edit on the selected row.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        btnEdit_Click(sender, e)
    End Sub
End Class
