' Collects a back-office id, exchange, market, segment and a Group/Individual choice into two
' parallel name/value arrays, posts them to the limits-summary URL through GetDataFromServer, and
' shows the reply. The reply is shown either as a grid of labels or in the ctlLimitsSummary list
' control. The load handler fills the name array once, so it must run before either button is
' used. Each button click blanks and refills the value array before the request. The first field
' of each reply is a status code, and a nonzero code makes the second field appear as a message
' instead of data.
Imports RecordSplitter
Imports Utilities.UtilitiesHelper

''' =============================================================================
''' 
''' Module Name     :   Limits Summary
''' File Name       :   frmLimitsSummary.vb
'''
''' Description     :   Provides a GUI for the Limits Summary. Allows the user to view
'''                     the limits summary of clients or a particular client 
'''
''' =============================================================================
Public Class frmLimitsSummary
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Each member is an index into both parameter arrays. SIZE equals 9 and is used only for
    ''' sizing: the arrays get SIZE + 3 = 12 slots, and ShowSummary expects SIZE + 17 = 26 reply
    ''' fields.
    ''' </summary>
    Enum LimitsSummary
        BackOfficeId
        Segment
        Exchange
        Group
        Details
        ShowExchange
        ShowMarket
        ShowSegment
        Market
        SIZE
    End Enum

    ''' <summary>
    ''' Names are assigned only in frmLimitsSummary_Load and are matched to
    ''' mstrSummaryParameterValues by position, so both arrays must use the same LimitsSummary index
    ''' for a field.
    ''' </summary>
    Private mstrSummaryParameterNames(LimitsSummary.SIZE + 2) As String 'Variable to store field names
    Private mstrSummaryParameterValues(LimitsSummary.SIZE + 2) As String 'Variable to store field values
    ''' <summary>
    ''' Holds the parsed reply only while a click handler runs. Both handlers set it back to Nothing
    ''' afterwards, so no later call can rely on it.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper


    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Clear the labels and panel
        Clear_LabelFields()
        ' Load checks rbGroup, so this message appears only if both radio buttons are cleared
        ' later.
        If Not rbGroup.Checked AndAlso Not RbIndividual.Checked Then
            MessageBox.Show("Please select Group / Individual", gstrMyTitle)
        Else
            Cursor = Cursors.WaitCursor
            ' Every value is blanked first because Refresh never sets the
            ' ShowExchange/ShowMarket/ShowSegment slots. Without this, flags from an earlier
            ' Details request would be sent again.
            For iCount As Integer = 0 To mstrSummaryParameterValues.Length - 1
                mstrSummaryParameterValues(iCount) = ""
            Next
            mstrSummaryParameterValues(LimitsSummary.BackOfficeId) = ctlBackOfficeId.SubUserBackOfficeId
            mstrSummaryParameterValues(LimitsSummary.Exchange) = gobjUtilityEMS.GetExchangeId(cboExchange)
            mstrSummaryParameterValues(LimitsSummary.Market) = gobjUtilityEMS.GetMarketId(cboMarket)
            mstrSummaryParameterValues(LimitsSummary.Segment) = gobjUtilityEMS.GetSegmentId(cboSegment)
            If rbGroup.Checked Then
                mstrSummaryParameterValues(LimitsSummary.Group) = "Y"
            End If
            If RbIndividual.Checked Then
                mstrSummaryParameterValues(LimitsSummary.Group) = "N"
            End If
            ' "N" asks for the summary rather than the detailed breakdown that btnDetails requests
            ' with "Y".
            mstrSummaryParameterValues(LimitsSummary.Details) = "N"
            'Feeds the parameters to retrieve data
            Dim strOutput As String
            Try
                strOutput = GetDataFromServer(Constants.RmsConstants.URL_VIEW_LIMITSSUMMARY, mstrSummaryParameterNames, mstrSummaryParameterValues, False, Nothing, False, "")
                mobjRecordHelper = New RecordSplitter.RecordHelper(strOutput)
                ' Status check on record 0, field 0. A non-numeric value makes CDbl throw, and the
                ' Catch below shows that error instead.
                If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
                    MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, "Limits Summary", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' A blank id returns several rows, which go to the list. A given id returns a
                    ' single record, which ShowSummary splits into the labels.
                    If ctlBackOfficeId.SubUserBackOfficeId.Trim.Length = 0 Then 'if backoffice id is given then show the summary
                        ShowList(strOutput)
                    Else
                        ShowSummary(strOutput)
                    End If
                End If
            Catch ex As Exception
                ' The cursor is reset before the modal error box so the wait cursor is not left
                ' showing while the user reads it.
                Cursor = Cursors.Default
                MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            mobjRecordHelper = Nothing
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Declared as a Function but used only as a statement, so its implicit Nothing result is
    ''' ignored. Besides blanking the labels, it unchecks the three "show" check boxes and empties
    ''' the list. As a result, each Refresh also resets the Details options.
    ''' </summary>
    Public Function Clear_LabelFields()
        lblBuyIntraDayTradesDisplay.Text = ""
        lblBuyDeliveryDisplay.Text = ""
        lblMTMDisplay.Text = ""
        lblIntradayTurnOverTotalDisplay.Text = ""
        lblDeliveryTurnOverTotalDisplay.Text = ""
        lblSellIntraDayTradesDisplay.Text = ""
        lblSellDeliveryTradesDisplay.Text = ""
        lblMarginUnusedDisplay.Text = ""
        lblMTMRealizedDisplay.Text = ""
        lblGrossExposureTradeDisplay.Text = ""
        lblIntraDayTurnoverTradeDisplay.Text = ""
        lblDeliveryTurnoverTradeDisplay.Text = ""
        lblOutstandingIntradayBuyDisplay.Text = ""
        lblOutstandingDelBuyDisplay.Text = ""
        lblMarginUsedDisplay.Text = ""
        lblMTMUnRealizedDisplay.Text = ""
        lblGrossExposureOrdersDisplay.Text = ""
        lblIntraDayTurnoverOrderDisplay.Text = ""
        lblDeliveryTurnoverorderDisplay.Text = ""
        lblOutstandingIntradaySellDisplay.Text = ""
        lblOutstandingDeliverySellDisplay.Text = ""
        lblMarginAvailableDisplay.Text = ""
        lblGrossExposureTotalDisplay.Text = ""
        chkExchange.Checked = False
        chkMarket.Checked = False
        chkSegment.Checked = False
        ctlLimitsSummary.Items.Clear()
    End Function

    ''' <summary>
    ''' Fills the three combos with their lists, selects the default exchange and Group mode, and
    ''' records the request field names that both buttons depend on.
    ''' </summary>
    Private Sub frmLimitsSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
        rbGroup.Checked = True
        mstrSummaryParameterNames(LimitsSummary.BackOfficeId) = Constants.UserBean.f_BackOfficeId
        mstrSummaryParameterNames(LimitsSummary.Exchange) = Constants.MarginPositionBean.f_ExId
        mstrSummaryParameterNames(LimitsSummary.Segment) = Constants.MarginPositionBean.f_CnId
        mstrSummaryParameterNames(LimitsSummary.Market) = Constants.MarginPositionBean.f_MarketId
        ' These four names are literals, while the first four come from bean constants. The server
        ' must accept exactly these spellings.
        mstrSummaryParameterNames(LimitsSummary.Group) = "MPGROUP"
        mstrSummaryParameterNames(LimitsSummary.Details) = "MPDETAILS"
        mstrSummaryParameterNames(LimitsSummary.ShowExchange) = "MPSHOWEXCHANGE"
        mstrSummaryParameterNames(LimitsSummary.ShowMarket) = "MPSHOWMARKET"
        mstrSummaryParameterNames(LimitsSummary.ShowSegment) = "MPSHOWSEGMENT"
        ' The back-office id control gets the current login details, and the list control gets the
        ' screen id of this form.
        ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        ctlLimitsSummary.ScreenId = Constants.ScreenConstants.SCREEN_LIMIT_SUMMARY
    End Sub

    ''' <summary>
    ''' Details always shows its result in the list and needs a back-office id, unlike Refresh,
    ''' which accepts a blank id.
    ''' </summary>
    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        If ctlBackOfficeId.SubUserBackOfficeId = "" Then
            MessageBox.Show("Please enter a valid BackOffice Id", gstrMyTitle)
        Else
            Cursor = Cursors.WaitCursor
            Dim iCount As Integer
            For iCount = 0 To mstrSummaryParameterValues.Length - 1
                mstrSummaryParameterValues(iCount) = ""
            Next
            mstrSummaryParameterValues(LimitsSummary.BackOfficeId) = ctlBackOfficeId.SubUserBackOfficeId
            mstrSummaryParameterValues(LimitsSummary.Exchange) = gobjUtilityEMS.GetExchangeId(cboExchange)
            mstrSummaryParameterValues(LimitsSummary.Market) = gobjUtilityEMS.GetMarketId(cboMarket)
            mstrSummaryParameterValues(LimitsSummary.Segment) = gobjUtilityEMS.GetSegmentId(cboSegment)
            If rbGroup.Checked Then
                mstrSummaryParameterValues(LimitsSummary.Group) = "Y"
            End If
            If RbIndividual.Checked Then
                mstrSummaryParameterValues(LimitsSummary.Group) = "N"
            End If
            ' "Y" asks for the detailed breakdown. The three check boxes below each become a Y/N
            ' flag that tells the server which extra columns to include.
            mstrSummaryParameterValues(LimitsSummary.Details) = "Y"
            If chkExchange.Checked Then
                mstrSummaryParameterValues(LimitsSummary.ShowExchange) = "Y"
            Else
                mstrSummaryParameterValues(LimitsSummary.ShowExchange) = "N"
            End If
            If chkMarket.Checked Then
                mstrSummaryParameterValues(LimitsSummary.ShowMarket) = "Y"
            Else
                mstrSummaryParameterValues(LimitsSummary.ShowMarket) = "N"
            End If
            If chkSegment.Checked Then
                mstrSummaryParameterValues(LimitsSummary.ShowSegment) = "Y"
            Else
                mstrSummaryParameterValues(LimitsSummary.ShowSegment) = "N"
            End If
            'Feeds the parameters to retrieve data
            Dim strOutput As String
            Try
                strOutput = GetDataFromServer(Constants.RmsConstants.URL_VIEW_LIMITSSUMMARY, mstrSummaryParameterNames, mstrSummaryParameterValues, False, Nothing, False, "")
                mobjRecordHelper = New RecordSplitter.RecordHelper(strOutput)
                ' Same status check as in Refresh: a nonzero code shows the server's message, and
                ' a non-numeric code throws into the Catch.
                If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
                    MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString, "Limits Summary", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ShowList(strOutput)
                End If
            Catch ex As Exception
                Cursor = Cursors.Default
                MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            mobjRecordHelper = Nothing
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Works on the raw reply text rather than on a RecordHelper: the whole string is split on "|"
    ''' and each label is taken from a fixed position.
    ''' </summary>
    Private Sub ShowSummary(ByVal pstrResult As String)
        Clear_LabelFields()
        Dim aryBuffer() As String
        Dim strResult As String = pstrResult
        aryBuffer = strResult.Split("|")
        ' The reply must split into exactly 26 pieces (indices 0 to 25). Any other count leaves
        ' every label blank and shows no message. Fields 0 to 2, which include the status code,
        ' are not displayed.
        If aryBuffer.Length = LimitsSummary.SIZE + 17 Then
            lblBuyIntraDayTradesDisplay.Text = aryBuffer(3)
            lblBuyDeliveryDisplay.Text = aryBuffer(4)
            lblSellIntraDayTradesDisplay.Text = aryBuffer(5)
            lblSellDeliveryTradesDisplay.Text = aryBuffer(6)
            lblOutstandingIntradayBuyDisplay.Text = aryBuffer(7)
            lblOutstandingDelBuyDisplay.Text = aryBuffer(8)
            lblOutstandingIntradaySellDisplay.Text = aryBuffer(9)
            lblOutstandingDeliverySellDisplay.Text = aryBuffer(10)
            lblGrossExposureTotalDisplay.Text = aryBuffer(12)
            lblGrossExposureTradeDisplay.Text = aryBuffer(13)
            lblGrossExposureOrdersDisplay.Text = aryBuffer(14)
            lblIntradayTurnOverTotalDisplay.Text = aryBuffer(15)
            lblDeliveryTurnOverTotalDisplay.Text = aryBuffer(16)
            lblIntraDayTurnoverTradeDisplay.Text = aryBuffer(17)
            lblDeliveryTurnoverTradeDisplay.Text = aryBuffer(18)
            lblIntraDayTurnoverOrderDisplay.Text = aryBuffer(19)
            lblDeliveryTurnoverorderDisplay.Text = aryBuffer(20)
            lblMarginAvailableDisplay.Text = aryBuffer(23)
            ' Label order does not follow field order. Margin used comes from field 11, margin
            ' unused from 21 and margin available from 23. MTM unrealized comes from 22, realized
            ' from 24 and the total from 25.
            lblMarginUsedDisplay.Text = aryBuffer(11)
            lblMarginUnusedDisplay.Text = aryBuffer(21)
            lblMTMDisplay.Text = aryBuffer(25)
            lblMTMRealizedDisplay.Text = aryBuffer(24)
            lblMTMUnRealizedDisplay.Text = aryBuffer(22)
        End If
    End Sub

    ''' <summary>
    ''' Parses the reply again and repeats the status check, this time with Convert.ToInt16. A code
    ''' outside the Int16 range throws to the caller's Catch. On success, the list is emptied before
    ''' SetMessage fills it from the records.
    ''' </summary>
    Public Sub ShowList(ByVal pstrResult As String)
        Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResult)
        If Convert.ToInt16(objRecordHelper.getField(0, 0)) <> 0 Then
            Cursor = Cursors.Default
            MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ctlLimitsSummary.Items.Clear()
            ctlLimitsSummary.SetMessage(objRecordHelper)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Passes the current exchange selection to the shared helper together with the market and
    ''' segment combos, so that the helper can update the dependent lists.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing)
    End Sub

    ''' <summary>
    ''' Same as the exchange handler, but starting from a change of market.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, True, Nothing)
    End Sub
End Class
