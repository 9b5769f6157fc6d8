' Lists exchange error messages for a chosen exchange, segment, market and error type. The load
' event fills the three combos, and changing the exchange or market refills the combos below it.
' The error-type combo sets MessageType, which also sets the caption. The button validates the
' combination, asks the server for matching errors and passes the reshaped reply to the inherited
' list control.
Option Explicit On

Public Class frmExchangeErrorMessages
    Inherits GUI.cmpForm

    Dim mlngMessageType As Long
    Public Property MessageType() As Long
        Get
            Return mlngMessageType
        End Get
        Set(ByVal Value As Long)
            Dim strCaption As String = Nothing
            mlngMessageType = Value
            ' Values 1 to 3 each get their own caption and 4 reuses the caption of 3. Any other
            ' value leaves strCaption Nothing, which then clears the form text.
            Select Case mlngMessageType
                Case 1
                    strCaption = "1"
                Case 2
                    strCaption = "2"
                Case 3
                    strCaption = "3"
                Case 4
                    strCaption = "3"
                Case Else
            End Select
            Me.Text = strCaption
        End Set
    End Property

    Private Sub btnGetMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetMessages.Click
        Dim arrFields(6), arrValues(6), strMessage, strExchId, strSegId As String

        Dim strTemp As String
        strTemp = modMDI.gobjUtilityEMS.ValidEMSCombination(cboExchange.Text.Trim, cboSegment.Text.Trim, cboMarket.Text.Trim)
        ' A non-empty reply from ValidEMSCombination is an error text, so it is shown and nothing
        ' is fetched.
        If Trim(strTemp.Length) > 0 Or strTemp.Trim <> "" Then
            MessageBox.Show(strTemp, "Exchange Error Messages", MessageBoxButtons.OK, MessageBoxIcon.Information)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' Zero means no error type has been picked, since mlngMessageType starts at 0.
        If mlngMessageType <= 0 Then Exit Sub
        strExchId = modMDI.gobjUtilityEMS.GetExchangeId(cboExchange)
        strSegId = modMDI.gobjUtilityEMS.GetSegmentId(cboSegment)
        arrFields(0) = "EEErrorNumber"
        arrValues(0) = mlngMessageType.ToString

        arrFields(1) = "EEEXID"
        arrValues(1) = strExchId

        arrFields(2) = "EESegmentId"
        arrValues(2) = strSegId


        Try
            Try
                strMessage = GetDataFromServer("ListExchangeError", arrFields, arrValues, False, Nothing, False, "")
            Catch expCommand As Exception
                MessageBox.Show(expCommand.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Keeps the text from index 3 up to the first "~", adds a four-column header block
            ' (names, alignments, widths 80) and appends the rest from that "~" on. For example,
            ' "0||5~r1" becomes "0||5|4~Id|…~-1|-1|-1|-1~r1". If the fetch failed, this throws and
            ' the outer Catch ends quietly.
            strMessage = "0||" & strMessage.Substring(3, strMessage.IndexOf("~") - 3) & "|4~Id|Segment|Error No|Message~HLNO|HLAO|SLAO|SLAO~80|80|80|80~-1|-1|-1|-1" & strMessage.Substring(strMessage.IndexOf("~"))
            Me.ctlInheritedList.SetMessage(strMessage)
            Me.ctlInheritedList.Refresh()

        Catch expExcelDisplay As Exception

        End Try


    End Sub


    Private Sub cboErrorNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboErrorNo.SelectedIndexChanged
        ' Index 0 maps to type 1; no selection (-1) maps to 0, which blocks fetching.
        MessageType = Me.cboErrorNo.SelectedIndex + 1
    End Sub

    Private Sub frmExchangeErrorMessages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillComboWithValues()
    End Sub

    Public Function FillComboWithValues()

        modMDI.gobjUtilityEMS.FillExchangeCombo(Me.cboExchange, True)
        modMDI.gobjUtilityEMS.FillMarketCombo(Me.cboMarket, True)
        modMDI.gobjUtilityEMS.FillSegmentCombo(Me.cboSegment, True)

    End Function

    ''' <summary>
    ''' Changing the exchange refills the market and segment combos.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        modMDI.gobjUtilityEMS.FillMarketCombo(Me.cboMarket, True)
        modMDI.gobjUtilityEMS.FillSegmentCombo(Me.cboSegment, True)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        modMDI.gobjUtilityEMS.FillSegmentCombo(Me.cboSegment, True)
    End Sub

End Class
