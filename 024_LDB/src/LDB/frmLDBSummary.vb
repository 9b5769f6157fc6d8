Imports System.Data.SqlClient
Imports Finisar.SQLite
Imports Constants.General
Imports Utilities.LocalDbUtilitySQL

Namespace LDB
    ''' <summary>
    ''' The local database of the LDB mode: Fix opens the user's Transaction database, creates the
    ''' tables, views and procedures that are missing and downloads the orders, trades, positions
    ''' and deposits the server has and the database lacks; the list shows the rows of each table.
    ''' </summary>
    Partial Public Class frmLDBSummary

        ''' <summary>
        ''' False when the local database could not be prepared, so the program asks the server
        ''' instead; otherwise the LDB flag the form was built with.
        ''' </summary>
        Public Event LDBSelfChanged(ByVal pblnLDBSelf As Boolean)
        ''' <summary>
        ''' Raised after Fix so that the sub-user lists are read again from the Users table.
        ''' </summary>
        Public Event InitializeAdminJuniors()

        Private mobjTransactionConn As SqlConnection
        Private mobjUserTransConn As SQLiteConnection
        Private mblnLDBSelf As Boolean
        Private mlngUserId As Long
        Private mstrAppPath As String
        Private mstrLDBInstanceName As String

        Public Sub New(ByVal pobjTransactionConn As SqlConnection, ByVal pobjUserTransConn As SQLiteConnection, ByVal pblnLDBSelf As Boolean, ByVal pdteServerDate As Date, _
                       ByVal plngUserId As Long, ByVal pstrAppPath As String, ByVal pstrLDBInstanceName As String)
            MyBase.New()
            InitializeComponent()
            mobjTransactionConn = pobjTransactionConn
            mobjUserTransConn = pobjUserTransConn
            mblnLDBSelf = pblnLDBSelf
            mlngUserId = plngUserId
            mstrAppPath = pstrAppPath
            mstrLDBInstanceName = pstrLDBInstanceName
            Order.SERVER_DATE = pdteServerDate
            Order.mstrAppPath = pstrAppPath
            Trade.mstrAppPath = pstrAppPath
            MarginPosition.mstrAppPath = pstrAppPath
        End Sub

        ''' <summary>
        ''' Runs Fix whether or not the form is shown.
        ''' </summary>
        Public Sub PerformFixClick()
            btnFix_Click(btnFix, EventArgs.Empty)
        End Sub

        Private Sub btnFix_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFix.Click
            Me.Cursor = Cursors.WaitCursor
            Try
                If FixDatabase() Then
                    lblStatus.Text = "Downloading from the server ..."
                    DownloadFromServer()
                    lblStatus.Text = "Local database ready."
                    RaiseEvent LDBSelfChanged(mblnLDBSelf)
                Else
                    lblStatus.Text = "The local database could not be prepared."
                    RaiseEvent LDBSelfChanged(False)
                End If
                User.OpenTable(mobjUserTransConn, mlngUserId, mstrAppPath, True)
                RaiseEvent InitializeAdminJuniors()
                showStatistics()
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End Sub

        ''' <summary>
        ''' Creates what is missing. The net position views are created too, but they need the
        ''' StartOfDayPositions table, so their result does not count.
        ''' </summary>
        Private Function FixDatabase() As Boolean
            Try
                If mobjTransactionConn Is Nothing Then OpenUserSpecificDatabase(mobjTransactionConn, mlngUserId, DATABASE_TRANSACTION, mstrAppPath, mstrLDBInstanceName)
                If mobjTransactionConn Is Nothing Then Return False
                Dim lblnFixed As Boolean = OpenDRP_Table(mobjTransactionConn, mlngUserId, mstrAppPath, True) _
                    And Order.OpenTable(mobjTransactionConn, mlngUserId, mstrAppPath, True) _
                    And Trade.OpenTable(mobjTransactionConn, mlngUserId, True) _
                    And Trade.CheckView(mobjTransactionConn, mlngUserId, True) _
                    And Trade.CheckProcedures(mobjTransactionConn, mlngUserId, True) _
                    And MarginPosition.OpenTable(mobjTransactionConn, mlngUserId, True) _
                    And UserDeposit.OpenTable(mobjTransactionConn, mlngUserId, mstrAppPath, True) _
                    And OrderTradeMessage.OpenTable(mobjTransactionConn, mlngUserId, mstrAppPath, True) _
                    And BroadcastMessage.OpenTable(mobjTransactionConn, mlngUserId, True) _
                    And CurrentMarketByPrice.OpenTable(mobjTransactionConn, mlngUserId, True)
                NetPositions.CheckViews(mobjTransactionConn, mlngUserId, mstrAppPath, 0, True)
                Return lblnFixed
            Catch ex As Exception
                Debug.WriteLine("Error in frmLDBSummary.FixDatabase : " & ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Orders, trades and deposits after the highest id stored; all margin positions.
        ''' </summary>
        Private Sub DownloadFromServer()
            Dim lobjGetDataForStocks As DataForStocks.GetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
            Dim llngCount As Long
            If gobjLDBUtilityScript Is Nothing Then
                lobjGetDataForStocks.InitializeGetDataForStock(gobjLDBUtilityConnParameters, Nothing)
            Else
                lobjGetDataForStocks.InitializeGetDataForStock(gobjLDBUtilityConnParameters, gobjLDBUtilityScript.SecureServlets)
            End If
            Call New Order().PerformDeltaDownload(mobjTransactionConn, lobjGetDataForStocks, mlngUserId, CStr(Order.GetMAXId(mobjTransactionConn)), llngCount)
            Call New Trade().PerformDeltaDownload(mobjTransactionConn, lobjGetDataForStocks, mlngUserId, CStr(Trade.GetMAXId(mobjTransactionConn)), "", llngCount)
            Call New MarginPosition().PerformDeltaDownload(mobjTransactionConn, lobjGetDataForStocks, mlngUserId, "0", "", llngCount)
            Call New UserDeposit().PerformDeltaDownload(mobjTransactionConn, lobjGetDataForStocks, mlngUserId, CStr(UserDeposit.GetMAXId(mobjTransactionConn)), "", llngCount)
        End Sub

        ''' <summary>
        ''' Lists the rows of each table of the local database; a table that cannot be read shows
        ''' its error instead.
        ''' </summary>
        Public Sub showStatistics()
            Dim lobjCommand As SqlCommand
            Dim lobjItem As ListViewItem
            lvwStatistics.Items.Clear()
            If mobjTransactionConn Is Nothing Then
                lblStatus.Text = "No local database."
                Return
            End If
            For Each lstrTable As String In New String() {TABLE_ORDERS, TABLE_TRADES, TABLE_MARGIN_POSITIONS, TABLE_USER_DEPOSITS, TABLE_ORDER_TRADE_MESSAGES, TABLE_BROADCAST_MESSAGES}
                lobjItem = lvwStatistics.Items.Add(lstrTable)
                Try
                    lobjCommand = mobjTransactionConn.CreateCommand
                    lobjCommand.CommandText = "SELECT COUNT(1) FROM " & lstrTable
                    lobjItem.SubItems.Add(CStr(lobjCommand.ExecuteScalar))
                Catch ex As Exception
                    lobjItem.SubItems.Add(ex.Message)
                End Try
            Next
        End Sub

        Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
            Me.Close()
        End Sub

    End Class
End Namespace
