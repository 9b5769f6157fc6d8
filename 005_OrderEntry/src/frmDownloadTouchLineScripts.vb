' Downloads touch line script data for the market watch chosen in the combo and writes it to a
' fixed text file. The combo is filled on load from the shared market watch collection. The click
' handler then matches the combo text back to a market watch ID, ignoring case, before calling the
' server.
Imports System.IO

Public Class frmDownloadTouchLineScripts
    Inherits GUI.cmpForm

#Region "Private Variables"
    Dim mstrListTradeParameters(3) As String
    Dim mstrListTradeValues(3) As String
#End Region

#Region "Button Events"
    Private Sub btnDownloadTouchLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadTouchLine.Click
        Dim objfile As StreamWriter
        Try
            ' The file is opened before the server call, so it is created or overwritten even when
            ' the request fails; the Finally block closes it.
            objfile = New StreamWriter("C:\Downloads\TouchLineScripts.txt")
            mstrListTradeParameters(0) = Constants.MarketwatchConstants.PARAMMARKETWATCHID
            ' If no name matches, the ID stays empty and the request still goes out.
            mstrListTradeValues(0) = ""
            Dim objMW As LDB.LocalMarketWatch.MarketWatch
            For Each objMW In modMDI.gobjMarketWatchColl
                If objMW.Name.ToUpper = cmbMarketWatch.Text.ToUpper Then
                    mstrListTradeValues(0) = objMW.Id
                    Exit For
                End If
            Next
            Cursor = Cursors.WaitCursor

            Dim strMsg As String = GetDataFromServer("DownloadTouchLine", mstrListTradeParameters, mstrListTradeValues, False, Nothing, False, "")
            Dim objRecord As New RecordSplitter.RecordHelper(strMsg)
            ' A positive status number in row 0 field 0 is treated as an error, and zero or below
            ' counts as success.
            If Convert.ToInt16(objRecord.getField(0, 0)) > 0 Then
                Cursor = Cursors.Default
                MessageBox.Show(objRecord.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Everything after the first "|" is written unchanged, which drops only the
                ' leading status field.
                Dim strData As String = strMsg.Substring(strMsg.IndexOf("|") + 1)
                objfile.WriteLine(strData)
                MessageBox.Show("Download Complete", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch objec As Exception
            Cursor = Cursors.Default
            MessageBox.Show("Error : " + objec.Message + " occured trying to get list of IP Addresses", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
            If Not objfile Is Nothing Then
                objfile.Close()
            End If
        End Try

    End Sub
#End Region

#Region "Form Events"
    Private Sub frmDownloadTouchLineScripts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objMWInfo As LDB.LocalMarketWatch.MarketWatch
        For Each objMWInfo In modMDI.gobjMarketWatchColl
            cmbMarketWatch.Items.Add(objMWInfo.Name)
        Next
    End Sub
#End Region

End Class
