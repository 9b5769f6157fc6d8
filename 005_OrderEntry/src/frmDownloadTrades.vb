''' <summary>
''' frmDownloadOrders for the trades of an account: the trade list servlet, Trades_<account>_... files.
''' </summary>
Public Class frmDownloadTrades
    Inherits frmDownloadOrders

    Public Sub New()
        mstrWhat = "Trades"
        mstrServlet = Constants.OrderConstants.URL_DOWNLOAD_TRADES
        Me.btnDownload.Text = "Download Trades"
        Me.MyText = "Download Trades"
        Me.Name = "frmDownloadTrades"
        Me.Text = "Download Trades"
    End Sub
End Class
