''' <summary>
''' Fetches top-gainer rows from the server for the exchange, segment and market chosen in three
''' combos, and shows them in the inherited list control. It can also open a temporary market watch
''' built from the list's selected rows. FillListView is the one fetch path; it runs on load, on
''' Find, and after a column resize or reposition completes. OpenMarketWatch calls PopulateScripColl
''' to rebuild mobjScripColl before it creates the watch. Closing only hides the form, so the same
''' instance and its filter choices remain when it is shown again.
''' </summary>
Public Class frmListTopGainers
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Holds the most recent temporary market watch, replaced each time OpenMarketWatch finds at
    ''' least one script.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Rebuilt from empty on every PopulateScripColl call; OpenMarketWatch reads this field after
    ''' that call rather than a return value.
    ''' </summary>
    Private mobjScripColl As Utilities.ScriptCollection

    Enum Parameters
        ExchangeId
        SegmentId
        Market
        SIZE
    End Enum

    ''' <summary>
    ''' The designer setup must run before the custom setup, because the combos it fills are created
    ''' there.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeComponent_Custom()
    End Sub

    Private Sub InitializeComponent_Custom()
        modMDI.gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        modMDI.gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        modMDI.gobjUtilityEMS.FillSegmentCombo(cboSegment, False)
        modMDI.gobjUtilityEMS.SetExchangeId(cboExchange, modMDI.gobjUtilityEMS.GetExchangeId(modMDI.gstrDefaultExchange))
    End Sub

    Public Sub FillListView()
        ' Only slots 0 to 2 are filled, each pairing a request field name with the id read from
        ' the matching combo.
        Dim larrElement(5) As String
        Dim larrValue(5) As String
        larrElement(0) = Constants.TopGainerBean.f_ExId
        larrValue(0) = modMDI.gobjUtilityEMS.GetExchangeId(cboExchange)
        larrElement(1) = Constants.TopGainerBean.f_SegmentId
        larrValue(1) = modMDI.gobjUtilityEMS.GetSegmentId(cboSegment)
        larrElement(2) = Constants.TopGainerBean.f_Market
        larrValue(2) = modMDI.gobjUtilityEMS.GetMarketId(cboMarket)

        Try
            Dim lData As String = modMDI.GetDataFromServer(Constants.TopGainerBean.SERVLET_NAME_LIST_TOP_GAINERS, larrElement, larrValue, False, Nothing, False, "")
            Dim objHelper As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(lData)
            ' Field 0 of the first record is a status code. Zero passes the whole raw reply to the
            ' list; any other value shows field 1 of that record as the error text.
            If Convert.ToInt16(objHelper.getField(0, 0)) = 0 Then
                ctlInheritedList.AutoAdjustSize = False
                ctlInheritedList.SetMessage(lData)
            Else
                MessageBox.Show(objHelper.getField(0, 1), modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch pobjError As Exception
            ' Catches failures in the server call, in parsing, and a non-numeric status code; the
            ' list is left as it was.
            MessageBox.Show(pobjError.Message, modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmListTopGainers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TOPGAINERS
        FillListView()
        ' Runs after the first fetch, so the docked panel is set up around a list that is already
        ' filled.
        modMDI.ShowDockableMsgPnl(Me, pnlSearch, "Top Gainers", 3, ctlInheritedList, dockmanger)
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmListTopGainers_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Hide()
        ' Cancelling the close keeps the form alive after it is hidden.
        e.Cancel = True
    End Sub

    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' A finished column resize or move triggers a refetch through the same path as Find.
        btnFind_Click(Me, New EventArgs)
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        modMDI.gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, False, Nothing)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        modMDI.gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing)
    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OpenMarketWatch()
    End Sub

    Private Sub OpenMarketWatch()
        Dim lintCount As Int32 = ctlInheritedList.Items.Count
        ' With an empty list or no usable selected rows, no market watch is created.
        If lintCount > 0 Then
            PopulateScripColl()
            If Not mobjScripColl Is Nothing Then
                If mobjScripColl.Count > 0 Then
                    mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                    mobjTempMW = New TemporaryMW("Top Gainers", mobjSearchEventArg)
                End If
            End If
        End If
    End Sub

    Private Function PopulateScripColl() As Utilities.ScriptCollection
        Dim larrlist As New ArrayList
        ' The column name mapped to each key comes from the base class GetValue, not this form's
        ' own GetValue.
        Dim larrExchange As String() = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName())
        Dim larrMarket As String() = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName())
        Dim larrToken As String() = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName())
        Dim lstrExchId As String
        Dim lobjScript As Utilities.IScript
        Dim lstrMarketId As String
        Dim lstrToken As String
        Dim lstrHashKey As String
        mobjScripColl = New Utilities.ScriptCollection
        ' Only the first element is tested. When it is Nothing, the function returns with an empty
        ' collection, so OpenMarketWatch creates nothing.
        If larrExchange(0) Is Nothing OrElse larrMarket(0) Is Nothing OrElse larrToken(0) Is Nothing Then
            MessageBox.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If
        For lintCount As Int32 = 0 To larrExchange.Length - 1
            ' Rows with a blank exchange, market or token are skipped.
            If larrExchange(lintCount).Trim.Length > 0 AndAlso larrMarket(lintCount).Trim.Length > 0 AndAlso larrToken(lintCount).Trim.Length > 0 Then

                lstrExchId = modMDI.gobjUtilityEMS.GetExchangeId(larrExchange(lintCount).Trim)
                ' The market column's text is resolved as a segment first, and then mapped to its
                ' market id.
                lstrMarketId = CStr(modMDI.gobjUtilityEMS.GetMarketIDBasedOnSegmentId(modMDI.gobjUtilityEMS.GetSegmentId(larrMarket(lintCount).Trim)))
                lstrToken = larrToken(lintCount).Trim
                ' For example, token 500 on exchange id 1 with market id 2 gives the key
                ' "500^1^2". A later selected row with the same key is skipped, so no script is
                ' added twice.
                lstrHashKey = lstrToken & "^" & lstrExchId & "^" & lstrMarketId
                If larrlist.Contains(lstrHashKey) = False Then
                    larrlist.Add(lstrHashKey)
                    ' A non-numeric id or token makes CInt or CLng throw, and nothing here catches
                    ' it. A lookup that returns Nothing drops the row.
                    lobjScript = modMDI.gobjUtilityScript.GetScript(CInt(lstrExchId), CLng(lstrToken), CInt(lstrMarketId))
                    If Not lobjScript Is Nothing Then
                        Me.mobjScripColl.Add(lobjScript)
                    End If
                End If
            End If
        Next
    End Function

    Public Function GetValue(ByVal pstrName As String) As [Object] Implements IBaseForm.GetValue

    End Function

End Class
