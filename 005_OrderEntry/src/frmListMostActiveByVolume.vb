' Lets the user pick exchange, segment and market filters, asks a server for the
' most-active-by-volume list matching them, and shows the reply in the inherited list control.
' Loading the form, clicking Find and finishing a column resize all refresh through FillListView.
' Closing only hides the form, so the same instance and its chosen filters stay alive. From the
' rows selected in the list, it builds a collection of scrips and opens a temporary market watch
' with it.
Option Strict Off
Option Explicit On

Imports RecordSplitter.RecordHelper
Imports Utilities.UtilitiesHelper

Public Class frmListMostActiveByVolume
    Implements IBaseForm

    ''' <summary>
    ''' Holds the market watch opened most recently; OpenMarketWatch replaces it each time it
    ''' succeeds.
    ''' </summary>
    Dim mobjTempMW As TemporaryMW
    Dim mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Rebuilt by PopulateScripColl on each call and read by OpenMarketWatch straight afterwards.
    ''' </summary>
    Dim mobjScripColl As Utilities.ScriptCollection

    ''' <summary>
    ''' Indexes into the parallel name and value arrays sent to the server: ExchangeId is 0,
    ''' SegmentId is 1, MarketId is 2 and SIZE is 3.
    ''' </summary>
    Enum Parameters
        ExchangeId
        SegmentId
        MarketId
        SIZE
    End Enum

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        InitializeComponent_Custom()
    End Sub

    Private Sub InitializeComponent_Custom()

        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
    End Sub

    Public Sub FillListView()

        ' With SIZE + 2 = 5 as the upper bound, each array has slots 0 to 5; only slots 0 to 2 are
        ' filled here, and the rest stay Nothing.
        Dim strFielsNames(Parameters.SIZE + 2) As String
        Dim strFieldValues(Parameters.SIZE + 2) As String

        strFielsNames(Parameters.ExchangeId) = Constants.MostActiveByVolumeBean.f_ExId
        strFieldValues(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId(cboExchange)


        strFielsNames(Parameters.SegmentId) = Constants.MostActiveByVolumeBean.f_SegmentId
        strFieldValues(Parameters.SegmentId) = gobjUtilityEMS.GetSegmentId(cboSegment)


        strFielsNames(Parameters.MarketId) = Constants.MostActiveByVolumeBean.f_Market
        strFieldValues(Parameters.MarketId) = gobjUtilityEMS.GetMarketId(cboMarket)


        Try
            Dim dataSet As String
            Dim objRecordHelper As RecordSplitter.RecordHelper

            ' Sends the filter names and values as parallel arrays and gets back one record string
            ' that RecordHelper splits into fields.
            dataSet = GetDataFromServer(Constants.MostActiveByVolumeBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VOLUME, strFielsNames, strFieldValues, False, Nothing, False, "")
            objRecordHelper = New RecordSplitter.RecordHelper(dataSet)
            ' Field (0,0) is a status code: 0 means success and the whole reply goes to the list,
            ' while any other value shows field (0,1) as the error text; a status that won't
            ' convert lands in the Catch.
            If Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0 Then
                ctlInheritedList.AutoAdjustSize = False
                ctlInheritedList.SetMessage(dataSet)
            Else
                MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' ScreenId is set before the first fill, so the list control has it when the data arrives.
    ''' </summary>
    Private Sub frmListMostActiveByVolume_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVOLUME

        FillListView()

        ShowDockableMsgPnl(Me, pnlSearch, "Most Active By Volume", 3, ctlInheritedList, dockmanger)

    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding the form keeps the instance for reuse instead of disposing
    ''' it.
    ''' </summary>
    Private Sub frmListMostActiveByVolume_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Hide()
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Re-runs the query after the user resizes or moves columns, through the same path as the Find
    ''' button.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind_Click(Me, New System.EventArgs)
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged

        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing)

    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged

        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, True, Nothing)

    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OpenMarketWatch()
    End Sub

    ''' <summary>
    ''' Opens a market watch only when the list has rows and at least one selected row resolved to a
    ''' scrip.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If ctlInheritedList.Items.Count > 0 Then
            PopulateScripColl()
            If (Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0) Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")

                mobjTempMW = New TemporaryMW("Most Active By Volume", mobjSearchEventArg)
            End If
        End If
    End Sub


    Private Function PopulateScripColl() As Utilities.ScriptCollection

        Dim objScript As Utilities.IScript

        Dim strScripKeyList As ArrayList = New ArrayList()
        ' Reads the selected rows' exchange, market and token values, finding each column by the
        ' name in the form's key map; the three arrays line up by row.
        Dim strExchArr() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        Dim strMktArr() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName)
        Dim strTokenArr() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)
        Dim intLoopIndex As Integer
        mobjScripColl = New Utilities.ScriptCollection

        Dim strExchId, strMarketId, strToken, strKey As String

        ' A Nothing first entry means that column isn't showing, so the user is asked to add it.
        If strExchArr(0) Is Nothing OrElse strMktArr(0) Is Nothing OrElse strTokenArr(0) Is Nothing Then
            MessageBox.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            For intLoopIndex = 0 To strExchArr.Length - 1

                ' A row is skipped if any of its three values is blank.
                If strExchArr(intLoopIndex).Trim().Length > 0 AndAlso _
                    strMktArr(intLoopIndex).Trim().Length > 0 AndAlso _
                    strTokenArr(intLoopIndex).Trim().Length > 0 Then
                    strExchId = gobjUtilityEMS.GetExchangeId(strExchArr(intLoopIndex).Trim)
                    ' The market column's text is turned into a segment id first, then mapped to a
                    ' market id.
                    strMarketId = gobjUtilityEMS.GetMarketIDBasedOnSegmentId(gobjUtilityEMS.GetSegmentId(strMktArr(intLoopIndex).Trim))
                    strToken = strTokenArr(intLoopIndex).Trim
                    ' For example, token "1234", exchange "1" and market "2" give "1234^1^2"; a
                    ' repeated key is skipped, so each scrip is added only once.
                    strKey = strToken & "^" & strExchId & "^" & strMarketId
                    If Not strScripKeyList.Contains(strKey) Then
                        strScripKeyList.Add(strKey)
                        objScript = gobjUtilityScript.GetScript(strExchId, strToken, strMarketId)

                        ' Scrips the utility can't resolve are left out without a message.
                        If Not objScript Is Nothing Then
                            mobjScripColl.Add(objScript)
                        End If
                    End If
                End If
            Next
        End If

    End Function


    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

    End Function
End Class
