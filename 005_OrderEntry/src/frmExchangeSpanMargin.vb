' Shows contract margin data for the chosen exchange and market, fetched on load and on each
' refresh click by sending both combo selections to the server and passing the reply to the list
' control.
Imports GUI
Imports RecordSplitter

Public Class frmExchangeSpanMargin

    ''' <summary>
    ''' Paired by index with the value array; only slots 0 and 1 are filled.
    ''' </summary>
    Private mstrNameParameters(3) As String
    Private mstrValueParameters(3) As String

    Private Sub frmSpanMarginReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        ' Both combos must have a selection before GetData reads their text.
        cboExchange.SelectedIndex = 0
        gobjUtilityEMS.FillMarketCombo(cmbMarket, False)
        cmbMarket.SelectedIndex = 0
        GetData()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        GetData()
    End Sub

    Private Function GetData()
        Dim strResult As String
        Dim objRecord As RecordHelper

        mstrNameParameters(0) = "Exchange"
        mstrNameParameters(1) = "Market"

        mstrValueParameters(0) = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
        mstrValueParameters(1) = gobjUtilityEMS.GetMarketId(cmbMarket.Text)

        strResult = GetDataFromServer("ListContractMarginUser", mstrNameParameters, mstrValueParameters, False, Nothing, False, "")
        Dim split As String() = strResult.Split("|"c)

        ' A reply such as "1|message" is an error; its second field is shown.
        If split(0) = "1" Then
            MessageBox.Show(split(1))
            Me.Cursor = Cursors.Default
            Exit Function
        Else
            ' Any other reply is parsed whole, first field included.
            objRecord = New RecordHelper(strResult)
            ctlInheritedList.SetMessage(objRecord)
        End If
    End Function

End Class
