' A Windows form that asks the server for the most active instruments by traded value and shows
' the reply in an inherited list control. The request is filtered by the exchange, segment and
' market combos. FillListView sends the filters to a servlet and checks the reply's status field
' before handing the whole message to the list. It runs on load, on Find and after a column resize
' or move. Closing only hides the form. Selected rows can be turned into a temporary market watch
' through a script collection built from their exchange, market and token columns.
Imports Constants
Imports Utilities

Imports Microsoft.VisualBasic.ApplicationServices
Imports System.ComponentModel


Public Class frmListMostActiveByValue
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Each member is the array slot for one request parameter in FillListView: ExchangeId is 0,
    ''' SegmentId is 1 and Market is 2.
    ''' </summary>
    Enum Parameters
        ExchangeId
        SegmentId
        Market
        SIZE
    End Enum
    ''' <summary>
    ''' Holds the last temporary market watch opened by OpenMarketWatch.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs

    ''' <summary>
    ''' Rebuilt from scratch on each PopulateScripColl call; OpenMarketWatch reads this field
    ''' afterwards.
    ''' </summary>
    Private mobjScripColl As ScriptCollection

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitializeComponent_Custom()

    End Sub

    Private Sub InitializeComponent_Custom()
        gobjUtilityEMS.FillExchangeCombo(Me.cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(Me.cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(Me.cboSegment, True)
        gobjUtilityEMS.SetExchangeId(Me.cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
    End Sub

    Public Sub FillListView()
        Dim strMsg As String
        Dim strParamNames(5) As String
        Dim strParamValues(5) As String
        ' Names and values are parallel arrays, so each name and its value must share the same
        ' enum slot.
        strParamNames(Parameters.ExchangeId) = MostActiveByValueBean.f_ExId
        strParamValues(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId(Me.cboExchange)
        strParamNames(Parameters.SegmentId) = MostActiveByValueBean.f_SegmentId
        strParamValues(Parameters.SegmentId) = gobjUtilityEMS.GetSegmentId(Me.cboSegment)
        strParamNames(Parameters.Market) = MostActiveByValueBean.f_Market
        strParamValues(Parameters.Market) = gobjUtilityEMS.GetMarketId(Me.cboMarket)

        Try
            strMsg = GetDataFromServer(MostActiveByValueBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VALUE, strParamNames, strParamValues, False, Nothing, False, "")
            '####################################################
            'Process TC results

            Dim objRecordHelper As RecordSplitter.RecordHelper
            objRecordHelper = New RecordSplitter.RecordHelper(strMsg)
            ' Field 0 of record 0 is a status code, and zero means success. A non-numeric value
            ' throws and ends in the Catch below.
            If Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0 Then
                Me.ctlInheritedList.AutoAdjustSize = False
                Me.ctlInheritedList.SetMessage(strMsg)
            Else
                ' On a non-zero status, field 1 of the first record is shown as the error text,
                ' and the list keeps its old contents.
                MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            '###################################################

        Catch objException As Exception
            ' Any failure in the request or in parsing leaves the list unchanged.
            MessageBox.Show(objException.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmListMostActiveByValue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE
        FillListView()
        ' The search panel is docked only after the first fill has run.
        ShowDockableMsgPnl(Me, Me.pnlSearch, "Most Active By Value", 3, Me.ctlInheritedList, dockmanger)

    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The close is cancelled and the form is hidden instead, so the instance and its filter
    ''' selections stay alive for reuse.
    ''' </summary>
    Private Sub frmListMostActiveByValue_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Hide()
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' A column resize or move triggers a fresh query through the Find handler.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        Me.btnFind_Click(Me, New System.EventArgs)
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' All three combos go to the shared utility so the dependent market and segment lists
        ' follow the new exchange.
        gobjUtilityEMS.OnExchangesChanged(Me.cboExchange, Me.cboMarket, Me.cboSegment, True, Nothing)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(Me.cboExchange, Me.cboMarket, Me.cboSegment, True, Nothing)
    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OpenMarketWatch()
    End Sub

    Private Sub OpenMarketWatch()
        ' If the list is empty, or no script is found for any row, no market watch is opened.
        If Me.ctlInheritedList.Items.Count > 0 Then
            PopulateScripColl()
            If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Most Active By Value", mobjSearchEventArg)
            End If
        End If
    End Sub
    Private Function PopulateScripColl() As ScriptCollection
        Dim alTokens As New ArrayList
        Dim strExchanges As String()
        Dim strMarket As String()
        Dim strTokens As String()
        Dim strCurrent As String
        Dim ObjScript As IScript


        ' Column names come from the form's key map. The three arrays are read together by index,
        ' so index i stands for the same selected row in each.
        strExchanges = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        strMarket = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName)
        strTokens = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)



        mobjScripColl = New ScriptCollection
        ' A Nothing first entry is taken to mean the column is not shown. In that case the method
        ' exits and mobjScripColl stays empty.
        If strExchanges(0) Is Nothing OrElse strMarket(0) Is Nothing Then
            MessageBox.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If
        If strTokens(0) Is Nothing Then
            MessageBox.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If


        For iCount As Integer = 0 To strExchanges.Length - 1
            ' Rows with a blank exchange, market or token are skipped.
            If strExchanges(iCount).Trim.Length > 0 AndAlso strMarket(iCount).Trim.Length > 0 AndAlso strTokens(iCount).Trim.Length > 0 Then
                Dim strExchange As String, strToken As String, strSegment As String

                strExchange = gobjUtilityEMS.GetExchangeId(strExchanges(iCount).Trim)

                ' The market column's text becomes a segment id, and that id is then mapped to the
                ' market id used as the segment key.
                strSegment = gobjUtilityEMS.GetMarketIDBasedOnSegmentId(gobjUtilityEMS.GetSegmentId(strMarket(iCount).Trim))
                strToken = strTokens(iCount).Trim


                ' For example, token 22, exchange 1 and segment 2 give the key "22^1^2". With this
                ' key a row that repeats an instrument is added only once.
                strCurrent = strToken & "^" & strExchange & "^" & strSegment

                If Not alTokens.Contains(strCurrent) Then
                    alTokens.Add(strCurrent)

                    ObjScript = gobjUtilityScript.GetScript(strExchange, strToken, strSegment)

                    ' Instruments with no script found are left out without any message.
                    If ObjScript IsNot Nothing Then
                        mobjScripColl.Add(ObjScript)
                    End If
                End If

            End If
        Next
    End Function

    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

    End Function

End Class
