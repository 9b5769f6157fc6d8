Imports GUI.Constants
Imports General = GUI.Constants
Imports RecordSplitter
Imports SearchControl

Public Class ListTradingRights

#Region " Members "

    '****************************************************************************************************
    'Store values required to complete action and send to server
    '****************************************************************************************************
    Private mstrFetchParameterNames(13) As String
    ''' <summary>
    ''' Both arrays have 14 slots, 0 to 13, indexed by TRADING_RIGHTS. Names are filled once in Load
    ''' and values are reset on every fetch, so a slot's name and value always pair by index.
    ''' </summary>
    Private mstrFetchParameterValues(13) As String
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks

    'Store Control Parent
    Private mobjGetControlParent As Form

    'Trading Rights object used to store each record from the database
    Private mobjTradingRights As TradingRights

    'Store called form
    Private mobjCalledForm As Form

    'Flag to indicate if you have clicked on the maximize button of the parent form
    Private mblnMDIChild As Boolean

    'Flag to refresh list when necessary
    Private mblnDoRefresh As Boolean

    'used when launching as a child control
    Private mstrProfileId As String
    Private mstrProfileName As String

    'Show or Hide Trading Rights Control when launching as a child control
    Private mblnShowTradingRights As Boolean

    'used to hold selected parameters
    Private mstrUSLoginId As String
    Private mstrUSBackofficeId As String

    Private mobjBusinessLogic As Utilities.BusinessLogic
    Private mblnProfileVisible As Boolean


    ' Flag to control accept and cancel buttons
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
    Private mblnDockableSearchPnlReq As Boolean = True
    Private mblnMainFormIsActuallyClosed As Boolean
#End Region

#Region " Enums "
    ''' <summary>
    ''' The numbers are 1 for individual, 2 for group and 3 for system.
    ''' </summary>
    Public Enum LEVEL
        RIGHTS_FOR_INDIVIDUAL = 1
        RIGHTS_FOR_GROUP = 2
        RIGHTS_FOR_SYSTEM = 3
    End Enum

    ''' <summary>
    ''' The numbers are 1 for completely blocked, 2 for partially blocked and 3 for complete grant.
    ''' </summary>
    Public Enum PERMISSION
        COMPLETELY_BLOCKED = 1
        PARTILLY_BLOCKED = 2
        COMPLETE_GRANT = 3
    End Enum

    ''' <summary>
    ''' Members are array indexes into the fetch parameter arrays, and SIZE matches their declared
    ''' upper bound. A new filter needs a member, a name in Load and a value in btnFind_Click at the
    ''' same index.
    ''' </summary>
    Public Enum TRADING_RIGHTS
        Exchange = 0
        Segment = 1
        Market = 2
        BackOfficeId = 3
        Symbol = 4
        InstrumentName = 5
        Series = 6
        OptionType = 7
        ProfileName = 8
        ProfileId = 9
        TRID = 10
        TRPermissions = 11
        TRUserLevel = 12
        SIZE = 13
    End Enum

#End Region

#Region " Properties "

    '****************************************************************************************************
    'Used to specify Control Parent
    '****************************************************************************************************
    Public WriteOnly Property GetParentForm() As Form

        'user can specify Control Parent
        Set(ByVal Value As Form)

            'Store Form that is passed in.
            mobjGetControlParent = Value
            'Pass Control Parent to Server
            ctlTradingRights.GetParentForm = mobjGetControlParent
        End Set
    End Property

    '****************************************************************************************************
    'Flag to indicate if you have clicked on the maximize button of the parent form
    '****************************************************************************************************
    Public Property IsMdiChild() As Boolean
        Get
            IsMdiChild = mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)

            'Store Value
            mblnMDIChild = Value
            ctlTradingRights.IsMdiChild = mblnMDIChild
        End Set
    End Property

    '****************************************************************************************************
    'This form is the form that is actually being called when Launched as an MDI Child
    '****************************************************************************************************
    Public Property CalledForm() As Form
        Get
            CalledForm = mobjCalledForm
        End Get
        Set(ByVal Value As Form)

            'Store Form variable
            mobjCalledForm = Value
            ' Each assignment adds another handler to the form, and nothing here removes one, so
            ' assigning the same form twice runs the handler twice.
            If Not mobjCalledForm Is Nothing Then
                AddHandler mobjCalledForm.Closing, AddressOf Me.CalledForm_Closing
            End If
        End Set
    End Property

    '****************************************************************************************************
    'Allows developer to specify the TradingRights object in which to store the result.
    '****************************************************************************************************
    Public Property TradingRights() As TradingRights
        Get

            'Assign Trading Rights object
            TradingRights = mobjTradingRights
        End Get
        Set(ByVal Value As TradingRights)

            'Store TradingRights object
            mobjTradingRights = Value
        End Set
    End Property

    '****************************************************************************************************
    'Used to indicate whether or not you want to refresh the list.
    '****************************************************************************************************
    Public WriteOnly Property DoRefresh() As Boolean

        'Does the developer want to referesh the list ?
        Set(ByVal Value As Boolean)

            'Store Value
            mblnDoRefresh = Value

            'perform a refresh if true
            If mblnDoRefresh = True Then btnFind_Click(Me, New System.EventArgs())
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            BackOfficeId = mstrUSBackofficeId
        End Get
        Set(ByVal Value As String)

            'store back office id
            mstrUSBackofficeId = Value

            'If Back Office Id is not nothing then populate search field
            If Not mstrUSBackofficeId Is Nothing Then ctlSearchControl.SelectedAccount = mstrUSBackofficeId
            ' This runs even when the value is Nothing. GetData then clears the list if no profile
            ' id is set either.
            GetData()

        End Set
    End Property
    Public Property LoginId() As String
        Get
            LoginId = mstrUSLoginId
        End Get
        Set(ByVal Value As String)
            'store login id
            mstrUSLoginId = Value
        End Set
    End Property
    '****************************************************************************************************
    'Used to specify Profile Id to use to search on when launching this control as a child control.
    '****************************************************************************************************
    Public Property ProfileId() As String
        Get

            'Assign Profile Id
            ProfileId = mstrProfileId

        End Get
        Set(ByVal Value As String)

            'Store Profile Id
            mstrProfileId = Value

            'Check to see if a Profile Id has been populated
            If Not mstrProfileId Is Nothing Then

                'Refresh Data
                GetData()

                'Assign this object to the Property on the Trading Rights Control
                ctlTradingRights.ListTradingRights = Me

                'Pass Profile Id to Trading Rights control
                ctlTradingRights.ProfileId = mstrProfileId

            End If
        End Set
    End Property

    '****************************************************************************************************
    'Used to specify Profile Name to use to search on when launching this control as a child control.
    '****************************************************************************************************
    Public Property ProfileName() As String
        Get

            'Assign Profile Name
            ProfileName = mstrProfileName
        End Get
        Set(ByVal Value As String)

            'Store Profile Name
            mstrProfileName = Value

            'Check to see if a Profile Name has been selected
            If Not mstrProfileName Is Nothing Then

                'Assign selected Profile Name to Search Control
                ctlSearchControl.SelectedProfileName = mstrProfileName

                'Pass Profile Name to Trading Rights control
                ctlTradingRights.ProfileName = mstrProfileName
            End If
        End Set
    End Property

    '****************************************************************************************************
    'Used to Hide/Show Trading Rights Control when launching this control as a child control.
    '****************************************************************************************************
    Public Property ShowTradingRights() As Boolean
        Get

            'Assign if Trading Rights control should be Hidden or Shown
            ShowTradingRights = mblnShowTradingRights
        End Get
        Set(ByVal Value As Boolean)

            'Store Hide or Show Trading Rights control
            mblnShowTradingRights = Value

            'Hide Trading Rights control & Show Controls
            If mblnShowTradingRights = False Then

                ' The editor panel is only undocked, not hidden, and its height is left as it was.
                pnlFind.Enabled = True
                Me.pnlTradingRights.BorderStyle = BorderStyle.None
                Me.pnlTradingRights.Dock = DockStyle.None
            Else

                'Disable Trading Rights control & Hide Controls
                pnlFind.Enabled = False
                ' While editing, the find panel is disabled and the editor takes a 380-pixel panel
                ' docked at the bottom.
                pnlTradingRights.Height = 380
                ctlTradingRights.Dock = DockStyle.Fill
                Me.pnlTradingRights.BorderStyle = BorderStyle.Fixed3D
                Me.pnlTradingRights.Dock = DockStyle.Bottom
            End If
        End Set
    End Property

    '****************************************************************************************************
    'Show or Hide the Profile parameter on the Search Control.
    '****************************************************************************************************
    Public Property ProfileVisible() As Boolean
        Get

            'Assign state of Profile visiblity
            ProfileVisible = mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)

            'Store whether or not Profile is visible
            mblnProfileVisible = Value

            'Set Profile Visibility
            ctlTradingRights.ProfileVisible = Value
        End Set
    End Property

    ' For the default button (Top level form)

    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseAcceptButton = Value
        End Set
    End Property

    ' For the cancel button (Top level form)
    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseCancelButton = Value
        End Set
    End Property

    Public Property MakeSearchPnlDockable() As Boolean
        Get
            Return mblnDockableSearchPnlReq
        End Get
        Set(ByVal Value As Boolean)
            mblnDockableSearchPnlReq = Value
        End Set
    End Property


#End Region

#Region " Methods "

    '****************************************************************************************************
    'Procudure to populate control
    '****************************************************************************************************
    Public Sub GetData()
        'See if any Back Office Id or Profile Id has been set
        If mstrUSBackofficeId Is Nothing And mstrProfileId Is Nothing Then
            ' With no back office id and no profile id there is nothing to fetch, so the list and
            ' account filter are cleared and the server is not called.
            ctlSearchControl.SelectedAccount = ""
            ctlInheritedList.Items.Clear()
            Exit Sub
        End If
        pnlFind.Enabled = True

        ' The search, Refresh and Close controls are locked so the list stays tied to the given
        ' id.
        ctlSearchControl.Enabled = False
        ctlInheritedList.Enabled = True
        btnFind.Enabled = False
        cmdClose.Enabled = False

        'Populate the data list
        btnFind_Click(Me, New System.EventArgs())

    End Sub


#End Region

#Region " Event Handlers "

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click

        'Set cursor to hour glass
        Me.Cursor = Cursors.WaitCursor

        'Set all values to empty string
        EmptyValuesArray()

        'Empty the list
        ctlInheritedList.Items.Clear()

        ' The list is already cleared, so a failed fetch leaves it empty.
        Try

            'Add Values to array
            If ctlSearchControl.SelectedExchangeId <> "0" Then
                mstrFetchParameterValues(TRADING_RIGHTS.Exchange) = ctlSearchControl.SelectedExchangeId
            End If

            If ctlSearchControl.SelectedSegmentId <> "0" Then
                mstrFetchParameterValues(TRADING_RIGHTS.Segment) = ctlSearchControl.SelectedSegmentId
            End If

            If ctlSearchControl.SelectedMarketId <> "0" Then
                mstrFetchParameterValues(TRADING_RIGHTS.Market) = ctlSearchControl.SelectedMarketId
            End If

            ' The account is always sent as-is, empty or not, unlike the guarded filters.
            mstrFetchParameterValues(TRADING_RIGHTS.BackOfficeId) = ctlSearchControl.SelectedAccount


            If ctlSearchControl.SelectedSymbol <> "" Then
                mstrFetchParameterValues(TRADING_RIGHTS.Symbol) = ctlSearchControl.SelectedSymbol
            End If

            If ctlSearchControl.SelectedInstrumentName <> "" Then
                mstrFetchParameterValues(TRADING_RIGHTS.InstrumentName) = ctlSearchControl.SelectedInstrumentName
            End If


            If ctlSearchControl.SelectedSeries <> "" Then
                mstrFetchParameterValues(TRADING_RIGHTS.Series) = ctlSearchControl.SelectedSeries
            End If

            If ctlSearchControl.SelectedOptionType <> "" Then
                mstrFetchParameterValues(TRADING_RIGHTS.OptionType) = ctlSearchControl.SelectedOptionType
            End If


            If ctlSearchControl.SelectedProfileName <> "" Then
                mstrFetchParameterValues(TRADING_RIGHTS.ProfileName) = ctlSearchControl.SelectedProfileName
            End If

            ' The profile id is sent even when it is Nothing.
            mstrFetchParameterValues(TRADING_RIGHTS.ProfileId) = mstrProfileId
            mstrFetchParameterValues(TRADING_RIGHTS.TRID) = ctlSearchControl.SelectedId

            Dim objTR As TRItem
            Dim objRecordHelper As RecordHelper
            objTR = cboTRPermission.SelectedItem

            ' With no item selected, the slot keeps the empty string set by EmptyValuesArray.
            If Not objTR Is Nothing Then mstrFetchParameterValues(TRADING_RIGHTS.TRPermissions) = objTR.ID
            objTR = Nothing

            objTR = cboTRLevel.SelectedItem
            If Not objTR Is Nothing Then mstrFetchParameterValues(TRADING_RIGHTS.TRUserLevel) = objTR.ID

            Dim strResult As String = mobjGetDataFromServer.GetDataFromServer(Constants.TradingRights.SERVLET_NAME_LIST_TRADING_RIGHT, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing)

            objRecordHelper = New RecordHelper(strResult)

            ' The reply goes to the list only when its first field is not "1" and its second is
            ' not "NULL". Otherwise the second field is shown as an error. VB's And evaluates both
            ' getField calls, so a reply with a single field is read past its end.
            If objRecordHelper.getField(0, 0) <> "1" And objRecordHelper.getField(0, 1) <> "NULL" Then
                ctlInheritedList.SetMessage(strResult)
            Else
                MessageBox.Show(objRecordHelper.getField(0, 1), General.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' The cursor is reset in both the success and error paths, since there is no Finally.
            Me.Cursor = Cursors.Default

        Catch ex As Exception

            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, General.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub EmptyValuesArray()

        Dim intI As Integer

        'Loop through Values to empty
        For intI = 0 To mstrFetchParameterValues.Length - 1
            mstrFetchParameterValues(intI) = ""
        Next
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        'At least one record needs to return
        If ctlInheritedList.Items.Count <= 0 Then Exit Sub

        'User needs to select at least one record
        If ctlInheritedList.SelectedItems.Count <= 0 Then

            MessageBox.Show("There is no Trading Right Selected", General.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'Check to see if this object is being used as an MDI child
        If Not mobjCalledForm Is Nothing Then

            'Check to see if this form is currently running
            If Not mobjCalledForm.MdiParent Is Nothing Then
                Dim ChildForm As Form
                ' The loop reads the MdiParent of the form passed to GetParentForm, so that form
                ' must be set and be an MDI child here.
                For Each ChildForm In mobjGetControlParent.MdiParent.MdiChildren

                    'Check to see if this form is already running
                    If mobjCalledForm.Handle.GetHashCode() = ChildForm.Handle.GetHashCode() Then
                        ChildForm.Show()
                        ChildForm.Activate()

                        If Not mobjTradingRights Is Nothing Then

                            'Assign Control Handle to CallingForm
                            mobjTradingRights.CallingForm = mobjGetControlParent

                            'Assign Id from Selected List Item
                            mobjTradingRights.Id = CInt(ctlInheritedList.SelectedItems(0).Text)

                            'Check to see if form is in Edit mode
                            mobjTradingRights.CheckMode()

                        End If

                        ' Leave once the running form is found, so it is not shown a second time
                        ' below.
                        Exit Sub
                    End If
                Next
            End If


            'Check to see if this object is being used as an MDI child
            If mblnMDIChild = True Then

                'Assign Control Parent to CalledForms MDI Parent
                mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
            End If


            'Show Form
            mobjCalledForm.Show()

            ' This is reached when the form was not already open among the MDI children, or when
            ' it has no MDI parent.
            If Not mobjTradingRights Is Nothing Then

                'Assign Control Handle to CallingForm
                mobjTradingRights.CallingForm = mobjGetControlParent

                'Assign Id from Selected List Item
                mobjTradingRights.Id = CInt(ctlInheritedList.SelectedItems(0).Text)

                'Check to see if form is in Edit mode
                mobjTradingRights.CheckMode()

            End If
        Else

            ' This disables the find panel until the embedded editor is hidden again.
            ShowTradingRights = True

            'Set object to use as embedded control to this object
            ctlTradingRights.ListTradingRights = Me

            'Assign Id from Selected List Item
            ctlTradingRights.Id = CInt(ctlInheritedList.SelectedItems(0).Text)

            'Check to see if form is in Edit mode
            ctlTradingRights.CheckMode()

        End If

    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        If Not mobjGetControlParent Is Nothing Then
            mobjGetControlParent.Close()
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ' The current search selection becomes the account and login for the new record. Unlike
        ' the BackOfficeId property, this does not reload the list.
        mstrUSBackofficeId = ctlSearchControl.SelectedAccount
        mstrUSLoginId = ctlSearchControl.SelectedLoginId

        'Check to see if this object is being used as an MDI child
        If Not mobjCalledForm Is Nothing Then

            'Check to see if this form is currently running
            If Not mobjCalledForm.MdiParent Is Nothing Then
                Dim ChildForm As Form
                For Each ChildForm In mobjGetControlParent.MdiParent.MdiChildren

                    'Check to see if this form is already running
                    If mobjCalledForm.Handle.GetHashCode() = ChildForm.Handle.GetHashCode() Then
                        ChildForm.Show()
                        ChildForm.Activate()

                        If Not mobjTradingRights Is Nothing Then

                            'Assign Control Handle to CallingForm
                            mobjTradingRights.CallingForm = mobjGetControlParent

                            'Reset Id for a new record
                            mobjTradingRights.Id = 0

                            'Check to see if form is in Edit mode
                            mobjTradingRights.CheckMode()

                        End If

                        Exit Sub
                    End If
                Next
            End If


            'Check to see if this object is being used as an MDI child
            If mblnMDIChild = True Then

                'Assign Control Parent to CalledForms MDI Parent
                mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
            End If


            'Show Form
            mobjCalledForm.Show()

            ' This is reached when the form was not already open among the MDI children, or when
            ' it has no MDI parent.
            If Not mobjTradingRights Is Nothing Then

                'Assign Control Handle to CallingForm
                mobjTradingRights.CallingForm = mobjGetControlParent

                'Reset Id for a new record
                mobjTradingRights.Id = 0

                'Check to see if form is in Edit mode
                mobjTradingRights.CheckMode()

            End If
        Else
            'If form using as control enable the tradingrights control
            ShowTradingRights = True


            'Set object to use as embedded control to this object
            ctlTradingRights.ListTradingRights = Me

            'Reset Id for a new record
            ctlTradingRights.Id = 0

            'Check to see if form is in Edit mode
            ctlTradingRights.CheckMode()

        End If

    End Sub

    ''' <summary>
    ''' Names and the server object are only set here. A refresh triggered earlier through
    ''' DoRefresh, BackOfficeId or ProfileId fails, and btnFind_Click shows that failure in a
    ''' message box.
    ''' </summary>
    Private Sub ListTradingRights_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Execute if this code is not in Design mode
        If IsInDesignerMode = False Then

            'Instanciate GetDataFromServer object
            mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance


            ctlSearchControl.LoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance()

        End If

        'Set on the visiblity of Profile from storage variable
        ctlSearchControl.ShowProfile = mblnProfileVisible
        ' This overrides the designer value of True for DisableBuyIntra.
        ctlSearchControl.DisableBuyIntra = False
        ctlSearchControl.ShowIntraDay = False
        ctlSearchControl.ShowBuySell = False
        ' This is the screen id that ctlInheritedList uses for the list's saved settings.
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADINGRIGHTS

        'Set up parameters to send to server
        mstrFetchParameterNames(TRADING_RIGHTS.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        mstrFetchParameterNames(TRADING_RIGHTS.Segment) = Constants.SearchConstants.PARAMSEGMENT
        mstrFetchParameterNames(TRADING_RIGHTS.Market) = Constants.SearchConstants.PARAMMARKET

        mstrFetchParameterNames(TRADING_RIGHTS.BackOfficeId) = Constants.UserBean.f_BackOfficeId
        mstrFetchParameterNames(TRADING_RIGHTS.Symbol) = Constants.TradingRights.f_Symbol
        mstrFetchParameterNames(TRADING_RIGHTS.InstrumentName) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrFetchParameterNames(TRADING_RIGHTS.Series) = Constants.SearchConstants.PARAMSERIES
        mstrFetchParameterNames(TRADING_RIGHTS.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrFetchParameterNames(TRADING_RIGHTS.ProfileName) = Constants.SearchConstants.PARAMPROFILENAME

        mstrFetchParameterNames(TRADING_RIGHTS.ProfileId) = Constants.TradingRights.f_PfId
        mstrFetchParameterNames(TRADING_RIGHTS.TRID) = Constants.TradingRights.f_Id

        mstrFetchParameterNames(TRADING_RIGHTS.TRPermissions) = Constants.AccesscontrolConstants.PARAMTRADINGRIGHTPERMISSIONS

        mstrFetchParameterNames(TRADING_RIGHTS.TRUserLevel) = Constants.TradingRights.f_UserLevel

        'Assign this object to the Property on the Trading Rights Control
        ctlTradingRights.ListTradingRights = Me


        cboTRLevel.DisplayMember = "Text"
        cboTRPermission.DisplayMember = "Text"

        cboTRLevel.Items.Clear()
        ' The blank first entry lets the list be left unfiltered by level or permission.
        cboTRLevel.Items.Add(New TRItem("", " "))
        cboTRLevel.Items.Add(New TRItem(CType(LEVEL.RIGHTS_FOR_GROUP, String), "Group"))
        ' Items are added in the order Group, Individual, System. Their order in the list does not
        ' follow their numeric ids.
        cboTRLevel.Items.Add(New TRItem(CType(LEVEL.RIGHTS_FOR_INDIVIDUAL, String), "Individual"))
        cboTRLevel.Items.Add(New TRItem(CType(LEVEL.RIGHTS_FOR_SYSTEM, String), "System"))

        cboTRPermission.Items.Clear()
        cboTRPermission.Items.Add(New TRItem("", " "))
        cboTRPermission.Items.Add(New TRItem(CType(PERMISSION.COMPLETE_GRANT, String), "Complete Grant"))
        cboTRPermission.Items.Add(New TRItem(CType(PERMISSION.COMPLETELY_BLOCKED, String), "Completly Blocked"))
        cboTRPermission.Items.Add(New TRItem(CType(PERMISSION.PARTILLY_BLOCKED, String), "Partially Blocked"))

    End Sub

    ''' <summary>
    ''' Every completed column resize or move fetches the whole list from the server again.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        'Refresh the data
        btnFind_Click(Me, New System.EventArgs())
    End Sub
    Public Sub MainFormIsActuallyClosed()
        ' Set the flag before closing the embedded control, so CalledForm_Closing lets the close
        ' go through instead of cancelling it.
        mblnMainFormIsActuallyClosed = True
        ctlTradingRights.Close()
    End Sub
    ''' <summary>
    ''' The called form is hidden rather than closed, and the parent is shown again, so Add and Edit
    ''' can reuse the same instance. It truly closes only after MainFormIsActuallyClosed has been
    ''' called.
    ''' </summary>
    Private Sub CalledForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If Not mblnMainFormIsActuallyClosed Then
            ' Sender is late-bound here, so this needs Option Strict Off.
            sender.Hide()
            e.Cancel = True
            If Not IsNothing(mobjGetControlParent) Then mobjGetControlParent.Show()
        Else
            e.Cancel = False
        End If
    End Sub
    ''' <summary>
    ''' The control claims the parent's Accept and Cancel buttons only when the parent has none. It
    ''' only releases them when they are its own and the flag is off, so set UseAcceptButton and
    ''' UseCancelButton before the control is parented.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)

        If Not Me.ParentForm Is Nothing Then

            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then Me.ParentForm.AcceptButton = Me.btnFind
            Else
                ' The CType assumes the parent's existing AcceptButton is a Button.
                If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = Me.btnFind.Handle.ToInt32 Then
                    If mblnUseAcceptButton = False Then Me.ParentForm.AcceptButton = Nothing
                End If
            End If

            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then Me.ParentForm.CancelButton = Me.cmdClose
            Else
                ' The CType assumes the parent's existing CancelButton is a Button.
                If CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = Me.cmdClose.Handle.ToInt32 Then
                    If mblnUseCancelButton = False Then Me.ParentForm.CancelButton = Nothing
                End If
            End If

        End If
        MyBase.OnParentChanged(e)

    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim objRecordHelper As RecordHelper
        ' Only slot 0 of each array is filled before the call.
        Dim strParamNames(3) As String, strParamValues(3) As String

        'Ensure at least one record is returned
        If ctlInheritedList.Items.Count <= 0 Then Exit Sub

        'Ensure at least record is selected before attempting to delete
        If ctlInheritedList.SelectedItems.Count = 0 Then

            MessageBox.Show("There is no Trading Right Selected", General.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try


            'See if user is sure wants to delete Trading Right selected
            If MessageBox.Show("Are you sure you want to Delete the selected Trading Right Record ?", General.MY_TITLE, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                strParamNames(0) = Constants.TradingRights.f_Id
                strParamValues(0) = ctlInheritedList.SelectedItems(0).Text
                Dim strResult As String = mobjGetDataFromServer.GetDataFromServer(Constants.TradingRights.SERVLET_NAME_DELETE_TRADING_RIGHT, strParamNames, strParamValues, False, Nothing)

                objRecordHelper = New RecordHelper(strResult)

                'See message returned from server and display on screen
                If CInt(objRecordHelper.getField(0, 0)) = CType(Constants.General.SUCCESS_FLAG, Double) Then

                    'Successful Delete
                    btnFind_Click(Me, New System.EventArgs())

                Else

                    MessageBox.Show(objRecordHelper.getField(0, 1), General.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If


        Catch ex As Exception

            ' objRecordHelper is still Nothing when the call or parsing failed before a reply was
            ' read.
            If objRecordHelper Is Nothing Then
                MessageBox.Show(ex.Message, General.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(objRecordHelper.getField(0, 1), General.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End Try

    End Sub


    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        ' A double-click behaves exactly like Edit, including its selection checks.
        btnEdit_Click(sender, e)
    End Sub

#End Region

End Class
