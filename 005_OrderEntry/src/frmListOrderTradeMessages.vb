' Shows order and trade message rows from the transaction database in an inherited list control,
' filtered by the choices in a search control. FillListView first checks FetchFromLocalDatabase,
' then builds a SELECT with optional filters and opens the local table. It reads each row into a
' tilde- and pipe-delimited string behind a header that describes the columns, and hands the whole
' string to the list control. The Find button and RefreshMe both rerun that fill. Closing only
' hides the form, and the key handler routes Escape, Ctrl+Tab and F5, forwarding any other key to
' the main MDI form.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Constants
Imports Utilities

Public Class frmListOrderTradeMessages
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Search panel dock state that is passed to ShowHideSearchPnl on load and on F5. KeyDown reads
    ''' it right after that call to decide where focus goes, and Closing resets it to False.
    ''' </summary>
    Dim mblnDockpnlstate As Boolean

    Public Sub FillListView()
        Dim lstrAccount As String
        lstrAccount = ctlSearchControl.SelectedAccount
        'based on flags fetch from LDB 
        If Not FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, lstrAccount) Then
            ' Leaving here does not clear the list, so it keeps whatever rows it last showed.
            Exit Sub
        End If

        Dim sbdValues As New System.Text.StringBuilder()
        Dim sbdFinal As New System.Text.StringBuilder()
        Dim lintTotalRecerdCount As Integer

        lintTotalRecerdCount = 0

        Dim sbSQL As New System.Text.StringBuilder
        sbSQL.Append("SELECT ")
        sbSQL.Append(OrderTradeMessages.f_OTMID).Append(" , ")
        sbSQL.Append(OrderTradeMessages.f_OTMUSBackOfficeId).Append(" , ")
        sbSQL.Append(OrderTradeMessages.f_OTMExchangeId).Append(" , ")
        sbSQL.Append(OrderTradeMessages.f_OTMMarketId).Append(" , ")
        sbSQL.Append(OrderTradeMessages.f_OTMSegmentId).Append(" , ")
        sbSQL.Append(OrderTradeMessages.f_OTMBuySell).Append(" , ")
        sbSQL.Append(OrderTradeMessages.f_OTMMessageType).Append(" , ")
        sbSQL.Append(OrderTradeMessages.f_OTMMessage)
        sbSQL.Append(" FROM ").Append(General.TABLE_ORDER_TRADE_MESSAGES)
        ' The row-state condition is always present, so every optional filter below can begin with
        ' AND.
        sbSQL.Append(" WHERE ").Append(OrderTradeMessages.f_OTMRowState).Append(" > 0 ")

        ' An id of zero means no filter. Exchange, market and segment ids go into the SQL text
        ' directly, while account and buy/sell use the @ placeholders filled in below.
        If Not CDbl(ctlSearchControl.SelectedExchangeId) = 0 Then
            sbSQL.Append(" AND ").Append(OrderTradeMessages.f_OTMExchangeId)
            sbSQL.Append(" = ").Append(ctlSearchControl.SelectedExchangeId)
        End If

        If Not CDbl(ctlSearchControl.SelectedMarketId) = 0 Then
            sbSQL.Append(" AND  ").Append(OrderTradeMessages.f_OTMMarketId)
            sbSQL.Append(" = ").Append(ctlSearchControl.SelectedMarketId)
        End If

        If Not CDbl(ctlSearchControl.SelectedSegmentId) = 0 Then
            sbSQL.Append(" AND  ").Append(OrderTradeMessages.f_OTMSegmentId)
            sbSQL.Append(" = ").Append(ctlSearchControl.SelectedSegmentId)
        End If

        If Not ctlSearchControl.SelectedAccount = "" Then
            sbSQL.Append(" AND  ").Append(OrderTradeMessages.f_OTMUSBackOfficeId)
            sbSQL.Append(" = ").Append("@Account")
        End If

        ' Both an empty value and "0" mean no buy/sell filter.
        If Not ctlSearchControl.SelectedBuySell = "" And Not ctlSearchControl.SelectedBuySell = "0" Then
            sbSQL.Append(" AND  ").Append(OrderTradeMessages.f_OTMBuySell)
            sbSQL.Append(" = ").Append("@BuySell")
        End If

        Try
            ' A failure to open the local table is only written to debug output, and the query
            ' still runs on gobjTransactionConn.
            LDB.OrderTradeMessage.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
        Catch ex As Exception
            Debug.WriteLine("Error While connecting to Local Database : " & ex.Message)
        End Try
        Dim lSqlDataReader As SqlDataReader
        Dim lSqlCommand As SqlCommand

        Try
            lSqlCommand = gobjTransactionConn.CreateCommand()
            lSqlCommand.CommandType = CommandType.Text
            lSqlCommand.CommandText = sbSQL.ToString()
            ' These conditions must match the ones used when the SQL was built, so that every
            ' placeholder in the text gets exactly one parameter.
            If Not ctlSearchControl.SelectedAccount = "" Then
                lSqlCommand.Parameters.AddWithValue("@Account", ctlSearchControl.SelectedAccount)
            End If
            If Not ctlSearchControl.SelectedBuySell = "" And Not ctlSearchControl.SelectedBuySell = "0" Then
                lSqlCommand.Parameters.AddWithValue("@BuySell", ctlSearchControl.SelectedBuySell)
            End If
            lSqlDataReader = lSqlCommand.ExecuteReader()

            ' Each row starts with "~" and each field ends with "|". For example, a row with ID 12
            ' becomes "~12|" followed by the seven mapped fields, each with its own trailing pipe.
            While lSqlDataReader.Read()
                sbdValues.Append("~")
                sbdValues.Append(LocalDbUtility.GetStringValue(lSqlDataReader(OrderTradeMessages.f_OTMID)))
                sbdValues.Append("|")
                sbdValues.Append(LocalDbUtility.GetStringValue(lSqlDataReader(OrderTradeMessages.f_OTMUSBackOfficeId)))
                sbdValues.Append("|")
                sbdValues.Append(gobjUtilityEMS.GetExchangeString(LocalDbUtility.GetStringValue(lSqlDataReader(OrderTradeMessages.f_OTMExchangeId))))
                sbdValues.Append("|")
                sbdValues.Append(gobjUtilityEMS.GetMarketString(LocalDbUtility.GetStringValue(lSqlDataReader(OrderTradeMessages.f_OTMMarketId))))
                sbdValues.Append("|")
                sbdValues.Append(gobjUtilityEMS.GetSegmentString(LocalDbUtility.GetStringValue(lSqlDataReader(OrderTradeMessages.f_OTMSegmentId))))
                sbdValues.Append("|")
                ' Codes that GetBuySellString does not recognise show as an empty cell instead of
                ' raising an error.
                sbdValues.Append(GetBuySellString(LocalDbUtility.GetStringValue(lSqlDataReader(OrderTradeMessages.f_OTMBuySell))))
                sbdValues.Append("|")
                sbdValues.Append(LocalDbUtility.GetStringValue(lSqlDataReader(OrderTradeMessages.f_OTMMessageType)))
                sbdValues.Append("|")
                sbdValues.Append(LocalDbUtility.GetStringValue(lSqlDataReader(OrderTradeMessages.f_OTMMessage)))
                sbdValues.Append("|")
                lintTotalRecerdCount = lintTotalRecerdCount + 1
            End While
            ' The header is "0||", then the row count, then "|8", then four groups of eight
            ' entries: captions, column type codes, widths and positions. Each group lines up with
            ' the eight fields appended per row. With two rows the header starts
            ' "0||2|8~ID|BackOfficeId...". A width of 0 is given to ID and BackOfficeId and 400 to
            ' Message.
            sbdFinal.Append("0||")
            sbdFinal.Append(lintTotalRecerdCount)
            sbdFinal.Append("|8~ID|BackOfficeId|Exchange|Market|Segment|Buy/Sell|MessageType|Message~HRNO|SRNO|SRNO|SRNO|SRNO|SRNO|SRNO|SLNO~0|0|80|80|80|80|80|400~1|2|3|4|5|6|7|8")
            ' With no rows, only the header is sent, and it carries a count of 0.
            If sbdValues.Length > 0 Then
                sbdFinal.Append(sbdValues.ToString())
            End If
            ' The list is cleared before the new message is set, so old rows never mix with new
            ' ones.
            ctlInheritedList.Clear()
            ctlInheritedList.SetMessage(sbdFinal.ToString())
        Catch ex As Exception
            Debug.WriteLine("Error in frmListOrderTradeMessages.FillListView : " & ex.Message)
            Debug.WriteLine("Error While Retrieving from Local Database : " & ex.Message)
            ' On any error during the read, the list is emptied and the reason is shown to the
            ' user.
            ctlInheritedList.Clear()
            MessageBox.Show(Me, "Unable to refresh the order trade messages : " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' lSqlDataReader stays Nothing if ExecuteReader was never reached, so the
            ' drain-and-close step runs only when a reader was actually opened.
            If Not lSqlDataReader Is Nothing Then
                ' Read all data to close connection
                While lSqlDataReader.Read
                    'Do Nothing
                End While

                lSqlDataReader.Close()
                lSqlDataReader = Nothing
            End If
            lSqlCommand = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Maps a stored buy/sell code to its display label by comparing it with General.BUY_VALUE and
    ''' General.SELL_VALUE. Nothing, an unknown code or any exception all give "".
    ''' </summary>
    Private Shared Function GetBuySellString(ByVal pstrBuySellId As String) As String

        Try
            If pstrBuySellId Is Nothing Then
                Return ""
            ElseIf (pstrBuySellId = General.BUY_VALUE) Then
                Return (General.BUY)
            ElseIf (pstrBuySellId = General.SELL_VALUE) Then
                Return (General.SELL)
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Lets other code rerun the query using the search control's current selections.
    ''' </summary>
    Public Sub RefreshMe()
        FillListView()
    End Sub

    Private Sub frmListOrderTradeMessages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sets up the dockable search panel and the search control before the panel state is
        ' applied, and makes the login details available to the search control.
        ShowDockableMsgPnl(Me, Me.pnlSearch, "OrderTrade Messages.", 3, Me.pnlSearchResult, dockmanger)
        ctlSearchControl.DisableBuyIntra = False
        ctlSearchControl.ShowIntraDay = False
        ctlSearchControl.ShowBuySell = False
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_CONTRACTMARGIN
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding the form keeps this instance and its list alive so it can be
    ''' shown again. The dock state is reset, so the search panel state starts from False next time.
    ''' </summary>
    Private Sub frmListOrderTradeMessages_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Hide()
        mblnDockpnlstate = False
        e.Cancel = True
    End Sub

    Private Sub frmListOrderTradeMessages_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' Delete enters this branch but does nothing, so it is not forwarded to the MDI handler.
        ' Escape closes the form, which through Closing only hides it, and then switches to
        ' another popup window.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape Then
                Me.Close()
                ShiftBetweenPopupWindows(True)
            End If
        ElseIf e.Control = True AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf (e.KeyCode = Keys.F5) Then
            ' F5 calls ShowHideSearchPnl and then reads the flag: if it is True, focus moves to
            ' the exchange field in the search control, otherwise the form itself is activated.
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
        Else
            ' Any key not handled above goes to the main MDI form's key handler.
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub
End Class
