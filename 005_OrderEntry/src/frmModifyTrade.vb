' A form for changing the back-office id and participant code of one trade or of a batch of
' trades. The caller first calls EditTrade or EditMultipleTrades, which sets the trade id text in
' lblTrId, the trade count and the form layout. EditTrade also fetches the trade's current
' details, from the local database or from the server, and shows them. btnSave_Click reads lblTrId
' and the text boxes, sends them to the server's edit servlet, reports the outcome, then clears
' the fields and closes the form.
Option Strict Off
Option Explicit On

Public Class frmModifyTrade

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region "Private Variables"
    ''' <summary>
    ''' Set to 1 by EditTrade and to the caller's count by EditMultipleTrades. btnSave_Click asks
    ''' for confirmation only when it is above 1.
    ''' </summary>
    Private mlngNoOfTrades As Long
#End Region

#Region "Code for edit single trade"
    ''' <summary>
    ''' Loads one trade's pre-edit record, shows it in the display labels and prefills both text
    ''' boxes with the current values, so an unchanged field is sent back as it was.
    ''' </summary>
    Public Sub EditTrade(plngTradeId As Long)
        ' Only the TRADEID slot is filled, so the server call gets Nothing in the other three
        ' entries.
        Dim strFields(3) As String
        Dim strVals(3) As String
        Dim strResponse As String
        Dim blnFromLocalDB As Boolean = False
        strFields(ModifyTrade.TRADEID) = "tradeid"
        strVals(ModifyTrade.TRADEID) = CStr(plngTradeId)

        Me.Cursor = Cursors.WaitCursor
        lblInfo.Text = "Single Trade Modification"
        mlngNoOfTrades = 1
        Panel1.Visible = True

        ' Panel1 holds the detail labels. Panel2 is moved below it and the form is enlarged to fit
        ' both.
        Panel2.Location = New System.Drawing.Point(0, 112)
        Me.Size = New System.Drawing.Size(872, 250)

        Try

            ' The source depends on FetchFromLocalDatabase for the logged-in user. If it returns
            ' True, the local Trade table is read; otherwise the pre-edit servlet is called.
            If modMDI.FetchFromLocalDatabase(modMDI.gobjUtilityLoginDetails.UserId, modMDI.gobjUtilityLoginDetails.UserBackOfficeId) Then

                Dim lobjTrades As New LDB.Trade

                ' The lock keeps the table open and the query together on the shared connection,
                ' so other code using gobjTransactionConn cannot interleave with them.
                SyncLock modMDI.gobjTransactionConn
                    LDB.Trade.OpenTable(modMDI.gobjTransactionConn, modMDI.gobjUtilityLoginDetails.UserId, False)
                    strResponse = lobjTrades.GetPreEditTradeUsingTradeId(modMDI.gobjTransactionConn, plngTradeId)
                End SyncLock

                blnFromLocalDB = True

            Else

                strResponse = modMDI.GetDataFromServer(Constants.TradeBean.SERVLET_NAME_PRE_EDIT_TRADE, strFields, strVals, False, Nothing, False, "")

            End If

        Catch ex As Exception
            ' On a fetch failure the method resets the cursor and returns, so the labels keep
            ' whatever they held before.
            Trace.WriteLine(ex.Message)
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK)
            Exit Sub
        End Try

        Dim rhd As New RecordSplitter.RecordHelper(strResponse)

        Try
            ' A "0" in the first field of the first row means success. Any other status leaves the
            ' form unchanged and shows no message.
            If rhd.getField(0, 0) = "0" Then

                Dim strTradeId As String
                Dim lstrType As String
                Dim strSymbol As String
                Dim lstrExpDate As String
                Dim strInstr As String
                Dim lstrStrikePrice As String
                Dim strOptType As String
                Dim strTrdTime As String
                Dim strTrdPrice As String
                Dim strTrdVolume As String
                Dim strTrdNo As String
                Dim lstrBackOfficeId As String
                Dim lstrParticipantCode As String
                strTradeId = rhd.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Id)
                ' Local rows carry the exchange in f_Exchange, while server rows carry it in
                ' f_Source. Both end up in the same label.
                If blnFromLocalDB = True Then
                    lstrType = rhd.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Exchange)
                Else
                    lstrType = rhd.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Source)
                End If

                strSymbol = rhd.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Symbol)
                strInstr = rhd.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_InstrumentType)
                lstrExpDate = rhd.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_ExpiryDate)
                lstrStrikePrice = rhd.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_StrikePrice)
                strOptType = rhd.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_OptionType)
                strTrdTime = rhd.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_TradeTime)
                strTrdPrice = rhd.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Price)
                strTrdVolume = rhd.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Volume)
                strTrdNo = rhd.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Number)
                lstrBackOfficeId = rhd.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_BackOfficeId)
                lstrParticipantCode = rhd.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_ParticipantCode)

                lblTrId.Text = strTradeId
                lblExchvalue.Text = lstrType
                lblInstNameDisplay.Text = strInstr
                lblSymbolDisplay.Text = strSymbol
                lblExpiryDateDisplay.Text = lstrExpDate
                lblStrikePriceDisplay.Text = lstrStrikePrice
                lblOptTypeDisplay.Text = strOptType
                lblTradeTimeDisplay.Text = strTrdTime
                lblPriceDisplay.Text = strTrdPrice
                lblQtyDisplay.Text = strTrdVolume
                lblTradeNoDisplay.Text = strTrdNo
                lblBackOfficeIdValue.Text = lstrBackOfficeId
                lblparticipantvalue.Text = lstrParticipantCode
                txtBackOfficeId.Text = lstrBackOfficeId
                txtParticipantCode.Text = lstrParticipantCode

            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK)
        End Try

    End Sub
#End Region

#Region "Code for Edit Multiple Trades"
    ''' <summary>
    ''' Nothing is fetched here. The id string is shown in lblTrId, which btnSave_Click later sends
    ''' as the trade id value. The detail panel is hidden and the form shrinks, and the text boxes
    ''' keep whatever they already hold.
    ''' </summary>
    Public Sub EditMultipleTrades(pstrTradeIds As String, plngCount As Long)
        lblTrId.Text = pstrTradeIds
        lblInfo.Text = "Number of trades being modified : " & CStr(plngCount)
        mlngNoOfTrades = plngCount
        Panel1.Visible = False
        Panel2.Location = New System.Drawing.Point(0, 19)
        Me.Size = New System.Drawing.Size(570, 105)

    End Sub
#End Region

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        ' Only the back-office id is required. The participant code may be empty.
        If txtBackOfficeId.Text.Trim.Length = 0 Then
            MessageBox.Show("Please enter the new Backoffice Id", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            txtBackOfficeId.Focus()
            Exit Sub
        End If

        ' For example, with a count of 5 the user must confirm "Modifying 5 trades"; for a single
        ' trade no question is asked.
        If mlngNoOfTrades > 1 Then
            If MessageBox.Show("Modifying " & CStr(mlngNoOfTrades) & " trades. Are you sure?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
        End If

        Try
            ' The arrays have six slots, but only indexes 0 to 2 from ModifyTrade are filled.
            Dim strFields(5) As String
            Dim strVals(5) As String
            Dim strResponse As String

            strFields(ModifyTrade.TRADEID) = "tradeid"
            ' This is a single id from EditTrade or the id string passed to EditMultipleTrades.
            strVals(ModifyTrade.TRADEID) = lblTrId.Text.Trim
            strFields(ModifyTrade.BACKOFFICEID) = Constants.TradeBean.f_BackOfficeId
            strVals(ModifyTrade.BACKOFFICEID) = txtBackOfficeId.Text.Trim
            strFields(ModifyTrade.PARTICIPANTCODE) = Constants.TradeBean.f_ParticipantCode
            strVals(ModifyTrade.PARTICIPANTCODE) = txtParticipantCode.Text.Trim
            Me.Cursor = Cursors.WaitCursor

            strResponse = modMDI.GetDataFromServer(Constants.TradeBean.SERVLET_NAME_EDIT_TRADE, strFields, strVals, False, Nothing, False, "")

            Dim rhd As New RecordSplitter.RecordHelper(strResponse)

            ' A status above zero is an error whose text is in field 1. For example, "3" shows
            ' that text, while "0" reports success. A non-numeric status makes CInt throw, and the
            ' Catch below shows that message.
            If CInt(rhd.getField(0, 0)) > 0 Then
                MessageBox.Show(rhd.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Else
                MessageBox.Show("Record modified Successfully", Me.Text, MessageBoxButtons.OK)
            End If
            ' The fields are cleared and the form closes after both outcomes, so a failed edit
            ' must be reopened to retry.
            Clear_TextFields()
            Me.Close()
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK)
        End Try


    End Sub

    ''' <summary>
    ''' Blanks every detail label and both text boxes but leaves lblTrId and lblInfo. It returns no
    ''' value.
    ''' </summary>
    Function Clear_TextFields()
        ''clearing fields
        lblExchvalue.Text = ""
        lblInstNameDisplay.Text = ""
        lblSymbolDisplay.Text = ""
        lblExpiryDateDisplay.Text = ""
        lblStrikePriceDisplay.Text = ""
        lblOptTypeDisplay.Text = ""
        lblTradeTimeDisplay.Text = ""
        lblPriceDisplay.Text = ""
        lblQtyDisplay.Text = ""
        lblTradeNoDisplay.Text = ""
        lblBackOfficeIdValue.Text = ""
        lblparticipantvalue.Text = ""
        txtBackOfficeId.Text = ""
        txtParticipantCode.Text = ""
    End Function

#Region "No events will be fired"

    ''' <summary>
    ''' Indexes into the parallel field-name and value arrays built in EditTrade and btnSave_Click.
    ''' </summary>
    Public Enum ModifyTrade
        TRADEID = 0
        BACKOFFICEID = 1
        PARTICIPANTCODE = 2
    End Enum

#End Region

    Private Sub frmModifyTrade_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The participant code can't be edited, but the value prefilled by EditTrade is still sent
        ' on save.
        Me.txtParticipantCode.Enabled = False
    End Sub

End Class
