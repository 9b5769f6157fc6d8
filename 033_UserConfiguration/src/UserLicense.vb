' Lets an operator choose which exchange and market segments a back-office user is licensed for,
' and stores that choice as one bit-mask number. InitializeControl fills the checked list with one
' MYListViewItem per valid market and exchange pair, and each item carries a bit position from
' FetchExchangeMasterBitValue. Saving sums 2 raised to each checked item's position into
' mlngUserLicenceValue, sends it with the back-office id to the server's AddUserLicence call, and
' reports the outcome through HideControl. MyCheckedListBox.PopulateControl works the other way,
' checking the items whose bits are set in a stored licence. InitializeControl must run before any
' of these, because it fetches the helpers and builds the list.
#Region "Imports"
Imports Search.frmUserSearch
Imports Search
Imports GUI
Imports DataForStocks
Imports System.Drawing
Imports System.Windows.Forms
Imports RecordSplitter.RecordHelper
Imports Constants
Imports Utilities
Imports Utilities.UtilitiesHelper
#End Region

Public Class UserLicence

#Region "Public Events"

    ''' <summary>
    ''' Raised after each save attempt, with True when the server reported success and False
    ''' otherwise; the checks are already cleared when it is raised.
    ''' </summary>
    Public Event HideControl(ByVal pblnSuccessfull As Boolean)

#End Region

#Region "UserLicence Enumeration"
    ''' <summary>
    ''' These are bit positions, not mask values: member n stands for 2^n in the licence number, so
    ''' bit 0 is not assigned here. For example, BSEFO (2) adds 4 to the licence.
    ''' </summary>
    Private Enum ExchangeMarket
        BSECM = 1
        BSEFO = 2
        BSECURR = 3
        NSECM = 4
        NSEFO = 5
        NSECURR = 6
        NCDEX = 7
        NMCE = 8
        MCX = 9
        MCXCURR = 10
        GBOT = 11
    End Enum
#End Region

#Region "Class Level Variables"


    ''' <summary>
    ''' Parameter name and value arrays are passed to the server together and matched by index; each
    ''' has four slots, and btnSave_Click fills slots 0 and 1.
    ''' </summary>
    Private mstParameterNames(3) As String
    Private mstrParameterValues(3) As String
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' The search form is created once with this control and reused for every search; its
    ''' SelectionFinished event is wired in InitializeControl.
    ''' </summary>
    Private mobjUserSearch As New frmUserSearch
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    Private mobjRecordHelper As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Licence bit mask last built by CalculateUserLicence; it matches the checks only right after
    ''' that call.
    ''' </summary>
    Private mlngUserLicenceValue As Long

#End Region

#Region "Init Specific Functions"
    Public Sub InitializeControl()
        Dim lstrExchange As String = ""
        Dim lstrMarket As String = ""
        Dim lintBitValue As Short
        Dim lintCounter As Integer
        Dim listItem As MYListViewItem
        Dim ptrMarketList(), mktId As String
        Dim ptrExchangeList() As String

        ' Both helpers are fetched here through GetInstance, so saving and the bit lookup below
        ' depend on this method having run first.
        mobjUtilityEMS = UtilitiesHelper.UtilityEMS.GetInstance()
        mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance
        ptrMarketList = mobjUtilityEMS.GetValidMarkets(True)
        ' The outer loop runs over markets and the inner loop over the exchanges valid for each
        ' market, so items are grouped market by market, one per pair.
        For lintPtr As Integer = 0 To ptrMarketList.Length - 1
            lstrMarket = ptrMarketList(lintPtr)
            ptrExchangeList = mobjUtilityEMS.GetValidExchanges(CInt(mobjUtilityEMS.GetMarketId(lstrMarket)))
            For lint As Integer = 0 To ptrExchangeList.Length - 1
                lstrExchange = ptrExchangeList(lint)
                ' The bit position becomes the item's identity in the licence mask; a pair that
                ' FetchExchangeMasterBitValue does not match gets position 0.
                lintBitValue = FetchExchangeMasterBitValue(mobjUtilityEMS.GetExchangeId(lstrExchange), mobjUtilityEMS.GetMarketId(lstrMarket))

                listItem = New MYListViewItem(lintBitValue, lstrExchange, lstrMarket)
                chklstUserLicence.Items.Add(listItem)
                lintCounter = lintCounter + 1
            Next
        Next

        'frmUserSearch.vb raises event for selecting userid from search result
        AddHandler mobjUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser


        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>
    ''' Maps an exchange and market id pair to its ExchangeMarket bit position by testing each known
    ''' pair in turn. If no branch matches, the function ends without a Return and so yields the
    ''' Integer default of 0. The BSECURR branch resolves its exchange id at run time through
    ''' GetExchangeId rather than a constant, so it needs mobjUtilityEMS to be set.
    ''' </summary>
    Private Function FetchExchangeMasterBitValue(ByVal pintExchangeId As String, ByVal pintMarketId As String) As Integer
        If pintExchangeId = Constants.General.EX_BSE_VALUE AndAlso pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
            Return ExchangeMarket.BSECM
        ElseIf pintExchangeId = Constants.General.EX_BSE_VALUE AndAlso pintMarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
            Return ExchangeMarket.BSEFO
        ElseIf pintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso pintMarketId = Constants.General.MKT_CURRENCY_VALUE Then
            Return ExchangeMarket.BSECURR
        ElseIf pintExchangeId = Constants.General.EX_NORVEVO_VALUE AndAlso pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
            Return ExchangeMarket.NSECM
        ElseIf pintExchangeId = Constants.General.EX_NORVEVO_VALUE AndAlso pintMarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
            Return ExchangeMarket.NSEFO
        ElseIf pintExchangeId = Constants.General.EX_NORVEVO_VALUE AndAlso pintMarketId = Constants.General.MKT_CURRENCY_VALUE Then
            Return ExchangeMarket.NSECURR
        ElseIf pintExchangeId = Constants.General.EX_NMCE_VALUE AndAlso pintMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
            Return ExchangeMarket.NMCE
        ElseIf pintExchangeId = Constants.General.EX_NCDEX_VALUE AndAlso pintMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
            Return ExchangeMarket.NCDEX
        ElseIf pintExchangeId = Constants.General.EX_MCX_VALUE AndAlso pintMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
            Return ExchangeMarket.MCX
        ElseIf pintExchangeId = Constants.General.EX_MCX_VALUE AndAlso pintMarketId = Constants.General.MKT_CURRENCY_VALUE Then
            Return ExchangeMarket.MCXCURR
        ElseIf pintExchangeId = Constants.General.EX_GBOT_VALUE AndAlso pintMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
            Return ExchangeMarket.GBOT
        End If
    End Function
#End Region

#Region "frmUserSearch Events"
    ''' <summary>
    ''' Shown modally; the call returns when ReceiveSelectedUser hides the form.
    ''' </summary>
    Private Sub btnSearchUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUser.Click
        mobjUserSearch.ShowDialog()
    End Sub

    ''' <summary>
    ''' Copies the back-office id from the entry at index 1 of the selected users, and leaves the
    ''' text box unchanged when the list is empty. It then drops the list and hides the search form,
    ''' which ends the ShowDialog call in btnSearchUser_Click.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal pobjEventArg As UserSearchEventArgs)
        If pobjEventArg.Users.Count > 0 Then
            txtBackOfficeId.Text = CType(pobjEventArg.Users.Item(1), Search.SearchedUser).BackOfficeId
        End If
        pobjEventArg.Users = Nothing
        mobjUserSearch.Hide()

    End Sub
#End Region

#Region "UI Control Events"
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim pintCount As Integer

        For pintCount = 0 To chklstUserLicence.Items.Count - 1
            chklstUserLicence.SetItemChecked(pintCount, True)
        Next pintCount
    End Sub

    Private Sub btnDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeselectAll.Click
        DeSelectAll()
    End Sub

    Public Sub DeSelectAll()
        Dim pintCount As Integer

        For pintCount = 0 To chklstUserLicence.Items.Count - 1
            chklstUserLicence.SetItemChecked(pintCount, False)
        Next pintCount
    End Sub

    ''' <summary>
    ''' Sends the id and the licence mask, then reads the reply through RecordHelper: field (0,0) is
    ''' compared with the success flag, and on failure field (0,1) is shown as the error text. In
    ''' both cases the checks are cleared before HideControl is raised.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        mstParameterNames(0) = "userbackofficeId"
        mstrParameterValues(0) = txtBackOfficeId.Text
        ' Must run before slot 1 is filled, because it rebuilds mlngUserLicenceValue from the
        ' current checks.
        CalculateUserLicence()
        mstParameterNames(1) = "UlLicensestatus"
        mstrParameterValues(1) = CStr(mlngUserLicenceValue)
        Dim lstrUserLicenceResult As String = mobjGetDataFromServer.GetDataFromServer("AddUserLicence", mstParameterNames, mstrParameterValues, False, Nothing)
        mobjRecordHelper = New RecordSplitter.RecordHelper(lstrUserLicenceResult)
        If mobjRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
            MessageBox.Show(mobjRecordHelper.getField(0, 1), "User Licence", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeSelectAll()
            RaiseEvent HideControl(False)
        Else
            MessageBox.Show("Record Successfully Saved.", "User Licence", MessageBoxButtons.OK, MessageBoxIcon.Information)
            DeSelectAll()
            RaiseEvent HideControl(True)
        End If

        mobjRecordHelper = Nothing
    End Sub
#End Region

#Region "User Defined Functions"
    ''' <summary>
    ''' Rebuilds the mask from zero using only the checked items, so with nothing checked it stays
    ''' 0. For example, checked items with bit values 1 and 4 give 2 + 16 = 18.
    ''' </summary>
    Public Sub CalculateUserLicence()
        mlngUserLicenceValue = 0
        For pintCount As Integer = 0 To Me.chklstUserLicence.CheckedItems.Count - 1
            CalculateBitValue(mlngUserLicenceValue, CType(Me.chklstUserLicence.CheckedItems(pintCount), MYListViewItem).BitValue)
        Next pintCount
    End Sub

    ''' <summary>
    ''' Adds 2 to the power of the position to the running total; because it adds rather than ORs,
    ''' two checked items sharing a position add that power twice and land on the next bit up.
    ''' </summary>
    Private Sub CalculateBitValue(ByRef pintBitValue As Integer, ByVal pintBitPosition As Short)
        pintBitValue = pintBitValue + Math.Pow(2, pintBitPosition)
    End Sub

    ''' <summary>
    ''' Recomputes from the current checks, so the result reflects the list at call time rather than
    ''' the last save.
    ''' </summary>
    Public Function FetchLicenceValue() As Long
        CalculateUserLicence()
        Return mlngUserLicenceValue
    End Function

    ''' <summary>
    ''' A zero licence clears every check; any other value is decoded item by item in
    ''' PopulateControl.
    ''' </summary>
    Public Sub PopulatedExMktFromUserLicence(ByVal plngUserLicence As Long)
        If plngUserLicence = 0 Then
            DeSelectAll()
        Else
            chklstUserLicence.PopulateControl(plngUserLicence)
        End If

    End Sub

    ''' <summary>
    ''' Puts the control into a view-only layout by hiding the user search panel and the save
    ''' button.
    ''' </summary>
    Public Sub ControlForSearch()
        pnlUserSearch.Visible = False
        btnSave.Visible = False
    End Sub

    Public Sub SetBackOfficeId(ByVal pstrBackOfficeId As String)
        txtBackOfficeId.Text = pstrBackOfficeId
    End Sub

    Public Sub HideSaveButton(ByVal pblnHide As Boolean)
        btnSave.Visible = Not pblnHide
    End Sub

    ''' <summary>
    ''' Clears the id and all checks but keeps the list items.
    ''' </summary>
    Public Sub RefreshControl()
        Me.txtBackOfficeId.Text = ""
        DeSelectAll()
    End Sub

#End Region

End Class


Public Class MyCheckedListBox
    Inherits CheckedListBox

    Sub New()
    End Sub

    ''' <summary>
    ''' Checks each item whose bit is set in the licence and unchecks the rest, in list order. Each
    ''' matched bit is subtracted from the working copy, so a later item with the same bit position
    ''' stays unchecked. For example, licence 18 checks the items at positions 1 and 4 and leaves a
    ''' remainder of 0.
    ''' </summary>
    Public Sub PopulateControl(ByVal pintUserLicence As Integer)
        Dim pobjMyListItem As MYListViewItem

        For pintCount As Integer = 0 To MyBase.Items.Count - 1
            pobjMyListItem = CType(MyBase.Items(pintCount), MYListViewItem)
            If (pintUserLicence And CLng(Math.Pow(2, CType(pobjMyListItem.BitValue, Int64)))) Then
                pintUserLicence = pintUserLicence - Math.Pow(2, CType(pobjMyListItem.BitValue, Int64))
                MyBase.SetItemChecked(CInt(pintCount), True)
            Else
                MyBase.SetItemChecked(CInt(pintCount), False)
            End If
        Next pintCount
    End Sub

    Protected Overrides Sub RefreshItem(ByVal index As Integer)
        MyBase.RefreshItem(index)
    End Sub

    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)
        MyBase.SetItemsCore(items)
    End Sub
End Class

''' <summary>
''' List entry that pairs an exchange name and a market name with their licence bit position.
''' </summary>
Public Class MYListViewItem

#Region "Class Level Variables"

    Private mintBitValue As Short
    Private mstrExchangeString As String
    Private mstrMarketString As String
#End Region

#Region "Constructor"
    Sub New(ByVal pintBitValue As Short, ByVal pstrExchangeString As String, ByVal pstrMarketString As String)
        Me.mintBitValue = pintBitValue
        Me.mstrExchangeString = pstrExchangeString
        Me.mstrMarketString = pstrMarketString
    End Sub

#End Region

#Region "Properties"
    Public ReadOnly Property BitValue() As Short
        Get
            Return Me.mintBitValue
        End Get
    End Property
#End Region

#Region "Overriden Fuction"
    ''' <summary>
    ''' CheckedListBox displays each item's ToString, so every entry reads as the market followed by
    ''' the exchange.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.mstrMarketString + " , " + Me.mstrExchangeString
    End Function
#End Region
End Class
