' A Windows form that lists user alerts matching the search control's filters and lets the user
' add, edit or delete them through server servlets. On Load it names each request parameter, hooks
' the market combo boxes and then calls FillListView, which copies the current filters into the
' value array paired by index with those names. Add and Edit open frmUserAlerts with FillListView
' subscribed to its AlertSaved event, so a save refreshes this list. Delete sends only the
' selected row's ID and refills the list on success. The two parameter arrays are shared by Load
' and FillListView, so names must be set before the first fill.
Option Explicit On 
Imports RecordSplitter
Imports Constants

Public Class frmListUserAlerts

#Region " Enums "
    ''' <summary>
    ''' Each member's value is the index of its slot in both parameter arrays, from Exchange = 0 to
    ''' BackOfficeId = 8, with SIZE = 9.
    ''' </summary>
    Enum USER_ALERTS
        Exchange
        Market
        Symbol
        Series
        BuySell
        InstrumentName
        OptionType
        UserId
        BackOfficeId
        SIZE
    End Enum
#End Region
#Region " Private Vairiables "
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Declared with bound 11, so there are 12 slots, but only indexes 0 to 8 are ever assigned and
    ''' slots 9 to 11 stay Nothing.
    ''' </summary>
    Private mstrParameterName(11) As String
    ''' <summary>
    ''' Kept as a field, so values persist between fills, and each fill overwrites every slot from 0
    ''' to 8.
    ''' </summary>
    Private mstrParameterValues(11) As String
#End Region
#Region "windows form designer generated code"

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        InitializeCustomComponent()
    End Sub

    Private Sub InitializeCustomComponent()
        ' Runs right after the designer components exist, so the search control has the login
        ' details before Load uses it.
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

    End Sub
#End Region
#Region " Public Methods "
    Public Sub FillListView()
        Dim strResult As String
        ' The list is emptied before the request, so a failed fetch leaves it blank rather than
        ' showing the previous results.
        ctlInheritedList.Items.Clear()
        ctlInheritedList.Clear()

        Cursor = Cursors.WaitCursor

        ' A selection of "0" resets this slot to Nothing, as on the first call, because the array
        ' lives across calls.
        If ctlSearchControl.SelectedExchangeId <> "0" Then
            mstrParameterValues(USER_ALERTS.Exchange) = ctlSearchControl.SelectedExchangeId
        Else
            mstrParameterValues(USER_ALERTS.Exchange) = Nothing
        End If
        If ctlSearchControl.SelectedMarketId <> "0" Then
            mstrParameterValues(USER_ALERTS.Market) = ctlSearchControl.SelectedMarketId
        Else
            mstrParameterValues(USER_ALERTS.Market) = Nothing
        End If
        ' These filters are copied as the control returns them, so an empty string is sent as it
        ' is instead of being turned into Nothing.
        mstrParameterValues(USER_ALERTS.Symbol) = ctlSearchControl.SelectedSymbol
        mstrParameterValues(USER_ALERTS.Series) = ctlSearchControl.SelectedSeries
        mstrParameterValues(USER_ALERTS.BuySell) = ctlSearchControl.SelectedBuySell
        mstrParameterValues(USER_ALERTS.InstrumentName) = ctlSearchControl.SelectedInstrumentName
        mstrParameterValues(USER_ALERTS.OptionType) = ctlSearchControl.SelectedOptionType
        ' The user filter always comes from the login details, never from the search control.
        mstrParameterValues(USER_ALERTS.UserId) = gobjUtilityLoginDetails.UserId
        mstrParameterValues(USER_ALERTS.BackOfficeId) = ctlSearchControl.SelectedAccount

        Try
            ' The servlet receives the names and values as parallel arrays, so name i is paired
            ' with value i.
            strResult = GetDataFromServer(Constants.UserAlertBean.SERVLET_LIST_USERALERTS, mstrParameterName, mstrParameterValues, False, Nothing, False, "")

        Catch ex As Exception
            ' On failure the cursor is restored here, because Exit Sub skips the reset at the end
            ' of the method.
            MessageBox.Show(ex.Message, MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        mobjRecordHelper = New RecordHelper(strResult)
        ' The first field of the first record is read as a number; for example "0" gives 0 and the
        ' raw response goes to SetMessage, while "1" skips it.
        If CDbl(mobjRecordHelper.getField(0, 0)) = 0 Then
            ctlInheritedList.SetMessage(strResult)
        End If
        Cursor = Cursors.Default
    End Sub
#End Region

    ''' <summary>
    ''' The order matters: parameter names and the default account must be in place before
    ''' FillListView builds its first request.
    ''' </summary>
    Private Sub frmListUserAlerts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetMarketHandler()
        ctlInheritedList.MultiSelect = False
        Me.AcceptButton = btnRefresh
        Me.CancelButton = btnClose
        mstrParameterName(USER_ALERTS.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        mstrParameterName(USER_ALERTS.Market) = Constants.SearchConstants.PARAMMARKET
        mstrParameterName(USER_ALERTS.Symbol) = Constants.SearchConstants.PARAMSYMBOL
        mstrParameterName(USER_ALERTS.Series) = Constants.SearchConstants.PARAMSERIES
        mstrParameterName(USER_ALERTS.BuySell) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrParameterName(USER_ALERTS.InstrumentName) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrParameterName(USER_ALERTS.OptionType) = SearchConstants.PARAMOPTIONTYPE
        mstrParameterName(USER_ALERTS.UserId) = SearchConstants.PARAMUSER
        mstrParameterName(USER_ALERTS.BackOfficeId) = SearchConstants.PARAMACCOUNT
        ' The account filter starts at the user's back-office ID, so the first fill is scoped to
        ' that account.
        ctlSearchControl.SelectedAccount = gobjUtilityLoginDetails.UserBackOfficeId
        Call ShowDockableMsgPnl(Me, Me.pnlSearch, "UserAlert Search.", 3, Me.ctlInheritedList, Me.dockmanger)
        FillListView()
    End Sub

    ''' <summary>
    ''' Only direct children of the search control are scanned, and a combo counts as a market
    ''' selector when its name contains "MARKET" in any case.
    ''' </summary>
    Private Sub GetMarketHandler()
        Dim objControl As System.Windows.Forms.Control
        For Each objControl In ctlSearchControl.Controls
            If objControl.GetType.ToString = General.TYPE_COMBO_BOX Then
                If objControl.Name.ToUpper.IndexOf("MARKET") > -1 Then
                    AddHandler CType(objControl, System.Windows.Forms.ComboBox).SelectedIndexChanged, AddressOf Market_SelectionIndexChanged
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' sender is used late-bound for Name and Text, and texts are compared upper-cased, so "equity"
    ''' and "EQUITY" both match the equity branch; any other text changes nothing.
    ''' </summary>
    Private Sub Market_SelectionIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.GetType.ToString = General.TYPE_COMBO_BOX Then
            If sender.Name.ToUpper.IndexOf("MARKET") > -1 Then
                'Equity Market
                If sender.Text.ToUpper = General.SGT_EQUITY.ToUpper Then
                    ctlSearchControl.SelectedInstrumentName = ""
                    ctlSearchControl.SelectedOptionType = ""
                    ctlSearchControl.ShowInstrumentType = False
                    ctlSearchControl.ShowOptionType = False
                    ctlSearchControl.ShowSymbol = True
                    ctlSearchControl.ShowSeries = True

                End If

                ' Derivative or commodity markets clear symbol and series too, show instrument and
                ' option type, and hide series.
                If sender.Text.ToUpper = General.MKT_DERIVATIVE.ToUpper Or sender.Text.ToUpper = General.MKT_COMMODITIES.ToUpper Then
                    ctlSearchControl.SelectedInstrumentName = ""
                    ctlSearchControl.SelectedOptionType = ""
                    ctlSearchControl.SelectedSymbol = ""
                    ctlSearchControl.SelectedSeries = ""
                    ctlSearchControl.ShowInstrumentType = True
                    ctlSearchControl.ShowOptionType = True
                    ctlSearchControl.ShowSymbol = True
                    ctlSearchControl.ShowSeries = False
                End If

                ' "All" hides everything except symbol and clears all four text filters.
                If sender.Text.ToUpper = "All".ToUpper Then
                    ctlSearchControl.SelectedInstrumentName = ""
                    ctlSearchControl.SelectedOptionType = ""
                    ctlSearchControl.ShowInstrumentType = False
                    ctlSearchControl.ShowOptionType = False
                    ctlSearchControl.ShowSymbol = True
                    ctlSearchControl.ShowSeries = False
                    ctlSearchControl.SelectedSymbol = ""
                    ctlSearchControl.SelectedSeries = ""
                End If
            End If
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        FillListView()
    End Sub


    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim objfrmUserAlerts As New frmUserAlerts
        ' Removing before adding ensures a single subscription, so one save triggers exactly one
        ' refresh.
        RemoveHandler objfrmUserAlerts.AlertSaved, AddressOf FillListView
        AddHandler objfrmUserAlerts.AlertSaved, AddressOf FillListView
        ' ADD_MODE used as the alert ID tells the detail form to create a new alert rather than
        ' load one.
        objfrmUserAlerts.UserAlertId = General.ADD_MODE
        ' A new alert is the logged-in user's until the user search picks another.
        objfrmUserAlerts.UserID = CStr(gobjUtilityLoginDetails.UserId)
        objfrmUserAlerts.UserLogin = gobjUtilityLoginDetails.UserLoginId
        ' Gives the detail form a reference back to this list.
        objfrmUserAlerts.ListUserAlertsForm = Me
        ' The detail form joins the same MDI parent only when the global MDI flag is set;
        ' otherwise it opens as its own window.
        If gblnMDIChild Then
            objfrmUserAlerts.MdiParent = Me.MdiParent
        End If
        objfrmUserAlerts.Show()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim objfrmUserAlerts As frmUserAlerts
        If ctlInheritedList.Items.Count > 0 And ctlInheritedList.SelectedItems.Count > 0 Then
            objfrmUserAlerts = New frmUserAlerts
            RemoveHandler objfrmUserAlerts.AlertSaved, AddressOf FillListView
            AddHandler objfrmUserAlerts.AlertSaved, AddressOf FillListView
            objfrmUserAlerts.ListUserAlertsForm = Me
            ' The first column's text of the selected row holds the alert's numeric ID.
            objfrmUserAlerts.UserAlertId = CInt(ctlInheritedList.SelectedItems(0).Text)
            If gblnMDIChild Then
                objfrmUserAlerts.MdiParent = Me.MdiParent
            End If
            objfrmUserAlerts.Show()

        Else
            MessageBox.Show("Please select User Alert", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If ctlInheritedList.Items.Count > 0 And ctlInheritedList.SelectedItems.Count > 0 Then
            Dim objRecordHelper As RecordHelper
            Dim strUserAlertId As String
            Dim strResult As String
            ' Only slot 0 is filled, so the delete request carries just the ID pair.
            Dim strParamName(2) As String
            Dim strParamValues(2) As String
            ' MultiSelect is switched off in Load, so SelectedItems(0) is the only selected row.
            strUserAlertId = ctlInheritedList.SelectedItems(0).Text
            strParamName(0) = "ID"
            strParamValues(0) = strUserAlertId
            strResult = GetDataFromServer(Constants.UserAlertBean.SERVLET_DELETE_USERALERT, strParamName, strParamValues, False, Nothing, False, "")
            objRecordHelper = New RecordHelper(strResult)
            ' Field 0 is compared as a string with the success flag; on any other value, field 1
            ' of the same record is shown as the error text.
            If objRecordHelper.getField(0, 0) = General.SUCCESS_FLAG Then
                MessageBox.Show("Successfully Deleted", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
                FillListView()
            Else
                MessageBox.Show(objRecordHelper.getField(0, 1), MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Please select User Alert", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
