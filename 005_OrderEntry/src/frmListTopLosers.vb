' Shows a server-built list of top losers for the exchange, segment and market chosen in three
' combo boxes, and can open a temporary market watch from the selected rows. The combos are filled
' in the constructor. Load then sets the list's screen id, fills the list and docks the search
' panel. The Find button and a finished column resize both go back through FillListView. Closing
' only hides the form, so the instance and its selections survive between openings.
' OpenMarketWatch relies on PopulateScripColl leaving its result in mobjScripColl, not on the
' function's return value.
Partial Public Class frmListTopLosers
    Implements IBaseForm

    ''' <summary>
    ''' Holds the last market watch created here; each successful OpenMarketWatch replaces it.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Rebuilt from scratch on every PopulateScripColl call and read by OpenMarketWatch right after
    ''' that call.
    ''' </summary>
    Private mobjScripColl As Utilities.ScriptCollection

    ''' <summary>
    ''' Members are used as array indexes, so ExchangeId is 0, SegmentId is 1 and Market is 2,
    ''' matching the first three slots of the request arrays.
    ''' </summary>
    Public Enum Parameters
        ExchangeId
        SegmentId
        Market
        SIZE
    End Enum

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeComponent_Custom()
    End Sub

#Region " Methods for populating Controls "

    Private Sub InitializeComponent_Custom()
        modMDI.gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        modMDI.gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        modMDI.gobjUtilityEMS.FillSegmentCombo(cboSegment, False)
        modMDI.gobjUtilityEMS.SetExchangeId(cboExchange, modMDI.gobjUtilityEMS.GetExchangeId(modMDI.gstrDefaultExchange))

    End Sub


#End Region

#Region " Methods For Event Handlers "

    Public Sub FillListView()

        ' Slots 0 to 2 are filled through Parameters: field names in lstrFieldNames and values
        ' at the same index in lstrFieldValues. The other slots stay Nothing.
        Dim lstrFieldNames(5) As String
        Dim lstrFieldValues(5) As String

        lstrFieldNames(Parameters.ExchangeId) = Constants.TopLoserBean.f_ExId
        lstrFieldValues(Parameters.ExchangeId) = modMDI.gobjUtilityEMS.GetExchangeId(cboExchange)

        lstrFieldNames(Parameters.SegmentId) = Constants.TopLoserBean.f_SegmentId
        lstrFieldValues(Parameters.SegmentId) = modMDI.gobjUtilityEMS.GetSegmentId(cboSegment)

        lstrFieldNames(Parameters.Market) = Constants.TopLoserBean.f_Market
        lstrFieldValues(Parameters.Market) = modMDI.gobjUtilityEMS.GetMarketId(cboMarket)


        Try

            ' The reply is one delimited string that RecordHelper splits into records and fields.
            Dim lstrData As String = modMDI.GetDataFromServer(Constants.TopLoserBean.SERVLET_NAME_LIST_TOP_LOSERS, lstrFieldNames, lstrFieldValues, False, Nothing, False, "")

            Dim lobjRecordHandler As New RecordSplitter.RecordHelper(lstrData)

            ' Field (0,0) is a status code. A value of 0 hands the whole raw reply to the list
            ' control. Any other value shows field (0,1) as the error text. A non-numeric status
            ' makes Convert.ToInt16 throw, which the Catch below reports.
            If Convert.ToInt16(lobjRecordHandler.getField(0, 0)) = 0 Then
                ctlInheritedList.AutoAdjustSize = False
                ctlInheritedList.SetMessage(lstrData)
            Else
                MessageBox.Show(lobjRecordHandler.getField(0, 1), modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch Exp As Exception
            MessageBox.Show(Exp.Message, modMDI.gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


    End Sub

#End Region

#Region "Form and Control Event Handlers"

    Private Sub frmListTopLosers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The screen id is assigned before the first FillListView call on load.
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TOPLOSERS
        FillListView()
        modMDI.ShowDockableMsgPnl(Me, pnlSearch, "Top Losers", 3, ctlInheritedList, dockmanger)
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmListTopLosers_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancelling the close and hiding instead keeps this instance and its combo selections for
        ' the next time it is shown.
        Me.Hide()
        e.Cancel = True
    End Sub

    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' Reloads the list through the Find handler whenever column resizing or repositioning
        ' completes.
        btnFind_Click(Me, New System.EventArgs)
    End Sub


#End Region


    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' The shared utility receives all three combos whenever the exchange changes.
        modMDI.gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, False, Nothing)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        modMDI.gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing)
    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OpenMarketWatch()
    End Sub

    Private Sub OpenMarketWatch()

        ' Nothing happens on an empty list. If no scripts are found, mobjTempMW keeps whatever it
        ' held before.
        If ctlInheritedList.Items.Count > 0 Then
            PopulateScripColl()
            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Top Losers", mobjSearchEventArg)

            End If
        End If
    End Sub

    Private Function PopulateScripColl() As Utilities.ScriptCollection

        Dim lstrAllValues As ArrayList = New ArrayList
        ' Column names come from the base form's key maps, and the three arrays are read as
        ' parallel, one entry per selected row. Segment text is taken from the column mapped under
        ' the MARKET key.
        Dim plstrExchanges() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        Dim plstrSegments() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName)
        Dim plstrTokens() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)
        mobjScripColl = New Utilities.ScriptCollection()

        ' A Nothing first entry is treated as that column being absent from the list, so the user
        ' is asked to add it.
        If plstrExchanges(0) Is Nothing OrElse plstrSegments(0) Is Nothing OrElse plstrTokens(0) Is Nothing Then

            MessageBox.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            Dim pstrExchangeID As String
            Dim pstrSegmentID As String
            Dim pstrTokenID As String
            Dim lstrKey As String
            Dim lintcnt As Integer

            ':Traverse through the selected columns
            For lintcnt = 0 To plstrExchanges.Length - 1

                ' A row is skipped if its exchange, segment or token is blank after trimming.
                If plstrExchanges(lintcnt).Trim.Length > 0 AndAlso plstrSegments(lintcnt).Trim.Length > 0 AndAlso plstrTokens(lintcnt).Trim.Length > 0 Then
                    'Populate the Exchange,Market,Token For Each Record
                    pstrExchangeID = modMDI.gobjUtilityEMS.GetExchangeId(plstrExchanges(lintcnt).Trim)
                    pstrSegmentID = modMDI.gobjUtilityEMS.GetMarketIDBasedOnSegmentId(modMDI.gobjUtilityEMS.GetSegmentId(plstrSegments(lintcnt).Trim))
                    pstrTokenID = plstrTokens(lintcnt).Trim

                    ' For example, token "500" with exchange id "1" and market id "2" gives
                    ' "500^1^2". A later row with the same key adds no second script.
                    lstrKey = pstrTokenID & "^" & pstrExchangeID & "^" & pstrSegmentID

                    If Not lstrAllValues.Contains(lstrKey) Then
                        lstrAllValues.Add(lstrKey)

                        ' The key is recorded even when no script is found, so a repeat of that
                        ' row is not looked up again.
                        Dim lobjScript As Utilities.IScript = modMDI.gobjUtilityScript.GetScript(pstrExchangeID, pstrTokenID, pstrSegmentID)
                        If Not lobjScript Is Nothing Then
                            mobjScripColl.Add(lobjScript)
                        End If

                    End If
                End If
            Next
        End If

    End Function

    ''' <summary>
    ''' No name is matched, so every request returns Nothing.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Select Case pstrName


            Case Else
                Return Nothing
        End Select
    End Function

    Private Sub cboSegment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSegment.SelectedIndexChanged

    End Sub

End Class
