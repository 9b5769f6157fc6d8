' Copies master-data schema and rows from a local SQLite database into SQL Server, and decides
' whether a masters database file is newer than the copy already loaded. It also handles menu
' actions for downloading updates, adding NMCE contracts and opening order entry. The copy path
' first creates any SQL Server table or view that is missing, using the SQLite definitions, and
' then moves rows table by table with parameterized inserts. A per-file DBDetails table on SQL
' Server holds one row of size and timestamp: IsCurrentDBNew compares a file against that row and
' SaveDBDetails overwrites it. PlaceOrder finds an instrument key from its argument, the
' market-by-price popup or the active market watch, and hands the resulting orders to one shared
' floating order window.
Option Strict Off
Option Explicit On
Imports System.Text
Imports System.Globalization
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Collections.Generic
Imports System.Security.AccessControl
Imports Finisar.SQLite
Imports Utilities
Imports Constants

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

    ''' <summary>
    ''' For each object that GetDataBaseDetails lists in the SQLite database, this ensures SQL
    ''' Server has a counterpart. It creates the object when it is missing, and it does not compare
    ''' or change objects that already exist.
    ''' </summary>
    Private Shared Sub IsTableCountMatch(ByRef pobjconn As SqlClient.SqlConnection, ByVal pobjSQLITEConnection As SQLiteConnection)
        Dim blnMasterTableExists As Boolean = False
        Dim strTableName As String
        Dim strViewName As String
        Dim strTableDetails As String()
        Dim strType As String
        Dim objCommand As Data.SqlClient.SqlCommand
        Try
            Dim objCommonList As ArrayList = LocalDbUtility.GetDataBaseDetails(pobjSQLITEConnection)
            If objCommonList IsNot Nothing AndAlso objCommonList.Count > 0 Then
                For intCount As Integer = 0 To objCommonList.Count - 1
                    ' Each entry is read as dash-separated fields: object name, the value passed
                    ' to ModifiedCreateQuery, and object type. An entry with fewer than three
                    ' fields throws outside the inner Try, and the outer Catch swallows it, so the
                    ' remaining entries are not processed.
                    strTableDetails = CType(objCommonList(intCount), String).Split("-"c)
                    strViewName = strTableDetails(0)
                    strTableName = strTableDetails(1)
                    strType = strTableDetails(2)
                    Dim blnObjectExists As Boolean = False
                    ' Indexes are skipped entirely. Any type other than TABLE or VIEW leaves
                    ' blnObjectExists False, so its create query is always run.
                    If strType.Trim.ToUpper = "INDEX" Then
                    Else
                        ' Failures are caught per object, so one bad create statement is logged
                        ' and the loop moves on to the next entry.
                        Try
                            If strType.Trim.ToUpper = "TABLE" Then
                                If LocalDbUtilitySQL.DoesTableExist(strViewName, pobjconn) Then
                                    blnObjectExists = True
                                End If
                            ElseIf strType.Trim.ToUpper = "VIEW" Then
                                If LocalDbUtilitySQL.DoesViewExist(strViewName, pobjconn) Then
                                    blnObjectExists = True
                                End If
                            End If
                            If Not blnObjectExists Then
                                LocalDbUtilitySQL.ExecuteInsertQuery(pobjconn, LocalDbUtilitySQL.ModifiedCreateQuery(strTableName))
                            End If
                        Catch exTableCreation As Exception
                            Debug.WriteLine("Error while creating " & strViewName & " " & exTableCreation.Message)

                        End Try

                    End If
                Next
            End If
        Catch
        Finally
            If objCommand IsNot Nothing Then
                objCommand.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Streams every row of the SQLite table into the SQL Server table of the same name, one INSERT
    ''' per row. The reader value at position intcount is paired with column entry intcount, so the
    ''' column list must follow the same order that SELECT * returns.
    ''' </summary>
    Private Shared Sub FetchNInsertAllRecords(ByVal pstrTableName As String, ByVal pobjSQLITEConnection As SQLiteConnection, ByVal pobjSQLConnection As SqlConnection, ByVal pstrColumnStructure As String())
        Dim objSQLITECommand As SQLiteCommand
        Dim objSQLITEReader As SQLiteDataReader
        Dim arrFieldDefinitions As New ArrayList
        Try
            Dim objSQLCommand As New SqlCommand
            objSQLCommand.Connection = pobjSQLConnection
            objSQLCommand.CommandType = CommandType.Text
            objSQLITECommand = New SQLiteCommand
            objSQLITECommand.Connection = pobjSQLITEConnection
            objSQLITECommand.CommandType = CommandType.Text
            objSQLITECommand.CommandText = "Select * from " & pstrTableName
            objSQLITEReader = objSQLITECommand.ExecuteReader
            While objSQLITEReader.Read
                Dim lstrInsertStatement As StringBuilder = New StringBuilder
                Dim lstrValue As StringBuilder = New StringBuilder
                ' The same SqlCommand is reused for every row, so its parameters must be cleared
                ' first; otherwise the second row would add a duplicate @p0.
                objSQLCommand.Parameters.Clear()
                lstrInsertStatement.Append(" Insert into ")
                lstrInsertStatement.Append(pstrTableName)
                lstrInsertStatement.Append(" ( ")
                ' Errors are caught per row and logged together with the statement text, so one
                ' rejected row does not stop the rest of the table.
                Try
                    For intcount As Integer = 0 To pstrColumnStructure.Length - 1
                        Dim lstrColumn As String = pstrColumnStructure(intcount).Trim
                        Dim lstrColumnDetail As String() = lstrColumn.Trim.Split(" "c)
                        Dim strColumnName As String = lstrColumnDetail(0)
                        Dim lstrDataType As String = lstrColumnDetail(1)
                        If lstrDataType.Trim.Length = 0 AndAlso lstrColumnDetail.Length > 1 Then
                            For intCheckDataType As Integer = 2 To lstrColumnDetail.Length - 1
                                lstrDataType = lstrColumnDetail(intCheckDataType)
                                If lstrDataType.Trim.Length > 0 Then
                                    Exit For
                                End If
                            Next
                        End If
                        ' A table-level "PRIMARY KEY(...)" entry is not a column and is left out.
                        ' Parameter names still use the entry index, so a skipped index just
                        ' leaves a gap in the @p numbering.
                        If strColumnName.Trim.ToUpper <> "PRIMARY" Then
                            lstrInsertStatement.Append(strColumnName)
                            lstrInsertStatement.Append(",")

                            Dim lstrParameterName As String = "@p" & intcount.ToString()
                            ' Every non-null value is bound as a string in the invariant culture, and SQL
                            ' Server converts it to the column type.
                            objSQLCommand.Parameters.AddWithValue(lstrParameterName, IIf(objSQLITEReader.IsDBNull(intcount), DBNull.Value, Convert.ToString(objSQLITEReader.GetValue(intcount), CultureInfo.InvariantCulture)))
                            lstrValue.Append(lstrParameterName)
                            lstrValue.Append(",")
                        End If

                    Next
                    ' Drops the trailing comma from both lists. For example, entries {"Id
                    ' INTEGER", "Name TEXT", "PRIMARY KEY(Id)"} produce "Insert into T ( Id,Name )
                    ' Values ( @p0,@p1 );".
                    lstrInsertStatement.Remove(lstrInsertStatement.Length - 1, 1)
                    lstrValue.Remove(lstrValue.Length - 1, 1)
                    lstrInsertStatement.Append(" ) Values ( ")
                    lstrInsertStatement.Append(lstrValue.ToString())
                    lstrInsertStatement.Append(" );")
                    objSQLCommand.CommandText = lstrInsertStatement.ToString
                    objSQLCommand.ExecuteNonQuery()
                Catch ex As Exception
                    Debug.WriteLine("Error in FetchNInsertAllRecords" & ex.Message)
                    Debug.WriteLine("Error in FetchNInsertAllRecords" & lstrInsertStatement.ToString)
                End Try

            End While
        Catch

        Finally
            If objSQLITEReader IsNot Nothing Then
                objSQLITEReader.Close()
                objSQLITEReader = Nothing
            End If
            objSQLITECommand = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the file should be treated as newer than what SQL Server last recorded for
    ''' it. A first run, a later timestamp, a same-second timestamp with a different size, a missing
    ''' row and a read error all give True. An earlier timestamp, or the same second with the same
    ''' size, gives False.
    ''' </summary>
    Private Function IsCurrentDBNew(ByVal pstrDBFileName As String, ByVal pllngMastersDBSize As Long, ByVal pobjFileCreationDate As DateTime, ByRef pobjCommand As SqlClient.SqlCommand) As Boolean
        Dim lobjDbDetailsReader As SqlDataReader
        Dim lstrDBDetailsTable As String = pstrDBFileName & "DBDetails"
        Try
            If Not LocalDbUtilitySQL.DoesTableExist(lstrDBDetailsTable, pobjCommand.Connection) Then
                ' On the first check the details table is created and seeded with this file's size
                ' and time. The caller is told the file is new, and the next call compares against
                ' this row.
                pobjCommand.CommandText = " Create Table " & lstrDBDetailsTable & " ( DBSize BigInt , DBUpdatedAt DateTime )"
                pobjCommand.ExecuteNonQuery()
                ' The yyyyMMdd form is read the same way by SQL Server under any language setting,
                ' and dropping fractional seconds keeps stored and file times comparable at
                ' whole-second precision.
                pobjCommand.CommandText = "Insert Into " & lstrDBDetailsTable & "(DBSize,DBUpdatedAt) Values (" & pllngMastersDBSize & ",'" & pobjFileCreationDate.ToString("yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture) & "')"
                pobjCommand.ExecuteNonQuery()
                Return True
            End If

            Dim lstrQuery As String = " Select DBSize,DBUpdatedAt from " & lstrDBDetailsTable

            pobjCommand.CommandType = CommandType.Text
            pobjCommand.CommandText = lstrQuery
            Try
                lobjDbDetailsReader = pobjCommand.ExecuteReader

                ' Only the first row is read; SaveDBDetails keeps the table at a single row.
                If lobjDbDetailsReader.Read Then
                    Dim llngSizeFetched As Long = lobjDbDetailsReader.GetInt64(0)
                    Dim ldteCreationDate As Date = lobjDbDetailsReader.GetDateTime(1)
                    ' check if new Dbfile has higher modified date

                    If DateDiff(DateInterval.Second, ldteCreationDate, pobjFileCreationDate) > 0 Then
                        Return True
                    ElseIf DateDiff(DateInterval.Second, ldteCreationDate, pobjFileCreationDate) = 0 AndAlso pllngMastersDBSize <> llngSizeFetched Then
                        Return True
                    End If

                    Return False
                End If
            Catch exDifference As Exception
                Debug.WriteLine("Error while calculating the difference in DB Detail " & exDifference.Message)
            Finally
                If lobjDbDetailsReader IsNot Nothing Then
                    lobjDbDetailsReader.Close()
                    lobjDbDetailsReader = Nothing
                End If

            End Try

            ' Reached when the table has no row or when reading it threw, for example a NULL in
            ' either column; both cases count as new.
            Return True

        Catch ex As Exception
            ' After an error here, such as a failed create, the function ends without a Return and
            ' so yields the default False.
            Debug.WriteLine("Error in IsCurrentDBNew " & ex.Message)
        Finally
            If lobjDbDetailsReader IsNot Nothing Then
                lobjDbDetailsReader.Close()
                lobjDbDetailsReader = Nothing
            End If
        End Try


    End Function

    ''' <summary>
    ''' Leaves the details table holding exactly one row with the given size and time. It creates
    ''' the table if needed and otherwise truncates it, and that row is what IsCurrentDBNew compares
    ''' against next time.
    ''' </summary>
    Private Sub SaveDBDetails(ByVal pstrDBFileName As String, ByVal pstrMastersDBSize As Long, ByVal pobjLastUpdatedAt As DateTime, ByRef pobjConnection As SqlClient.SqlConnection)
        Dim lobjCommand As SqlCommand = New SqlCommand
        lobjCommand.Connection = pobjConnection
        lobjCommand.CommandType = CommandType.Text
        Dim lstrDBDetailsTable As String = pstrDBFileName.Trim & "DBDetails"
        Try
            If Not LocalDbUtilitySQL.DoesTableExist(lstrDBDetailsTable, pobjConnection) Then
                lobjCommand.CommandText = " Create Table " & lstrDBDetailsTable & "( DBSize BigInt , DBUpdatedAt DateTime )"
                lobjCommand.ExecuteNonQuery()
                ' The insert has no column list, so it depends on the table's column order of
                ' DBSize then DBUpdatedAt, which the create statement above sets.
                lobjCommand.CommandText = "Insert Into " & lstrDBDetailsTable & " Values (" & pstrMastersDBSize & ",'" & DateTime.Parse(CStr(pobjLastUpdatedAt)).ToString("yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture) & "')"
            Else
                lobjCommand.CommandText = " Truncate Table " & lstrDBDetailsTable
                lobjCommand.ExecuteNonQuery()
                lobjCommand.CommandText = "Insert Into " & lstrDBDetailsTable & " Values (" & pstrMastersDBSize & ",'" & DateTime.Parse(CStr(pobjLastUpdatedAt)).ToString("yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture) & "')"
            End If
            lobjCommand.ExecuteNonQuery()
        Catch ex As Exception
            ' Failures are only logged, so the caller cannot tell whether the details row was
            ' written.
            Debug.WriteLine("Error while saving DBDetails Info" & ex.Message)
        End Try
    End Sub

    Private Sub mntDownloadUpdates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDownloadUpdates.Click
        ' No key event is involved when this comes from the menu, so Nothing is passed.
        OpenDownloadUpdates(Nothing)
    End Sub

    Private Sub OpenDownloadUpdates(ByVal pobjEvents As KeyEventArgs)
        ' gstrVersion is converted with CDbl under the current culture and compared numerically.
        ' Only above 3.55 is the upgrade offered; otherwise the user is told no new version
        ' exists.
        If CDbl(gstrVersion) > CDbl("3.55") Then
            ' Confirmation is needed because UpgradeVersion ends the application straight after
            ' launching the updater.
            If MessageBox.Show("Are you sure you want to start downloading updates ?" & vbCrLf & _
                "The application will shut down automatically before download.", gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.[No] Then
                Return
            End If
            UpgradeVersion()
        Else
            MessageBox.Show("Currently there is no new version released.", "Upgrade Version", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Public Sub UpgradeVersion()
        Try
            ' The FTP server, user name and password are joined with '|' into one argument for
            ' UpgradeVersion.exe.
            Dim strParam As String = "UpgradeVersion.exe " & gstrFtpServer & "|" & gstrFtpUserName & "|" & gstrFtpPassword
            ' Shell starts the updater and returns at once without waiting, so the logout and exit
            ' below run while the updater is starting.
            Shell(strParam, AppWinStyle.NormalFocus)
            LogOut(1, "", False)
            Application.Exit()
        Catch ex As Exception
            Debug.WriteLine("Error while calling UpgradeVersion")

        End Try

    End Sub

    Private Sub mntAddNMCEContract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntAddNMCEContract.Click
        AddNMCEContract(Nothing)
    End Sub

    Private Sub AddNMCEContract(ByVal pobjEvent As KeyEventArgs)
        ' GetType Is matches the exact form type only, so a form derived from frmMultiLegMW does
        ' nothing here.
        If ActiveMdiChild IsNot Nothing AndAlso ActiveMdiChild.GetType Is GetType(frmMultiLegMW) Then
            CType(ActiveMdiChild, frmMultiLegMW).OpenContractSearch(General.EX_NMCE_VALUE, General.MKT_COMMODITIES_VALUE)
        End If
    End Sub

    ''' <summary>
    ''' Opens the floating order window for the requested side and market. The instrument key comes
    ''' from pstrKey when it is given, and otherwise from the UI that is active.
    ''' </summary>
    Private Sub PlaceOrder(ByVal pintBuySellIndicator As Integer, ByVal pintMarketId As Integer, Optional ByVal pstrKey As String = Nothing)

        Dim strMultikeyOrderdetailArr() As String
        Dim strMultikeyToke As String = ""
        Dim objOrderList As ArrayList
        Dim strKey As String
        Dim strExchange As String = ""
        Dim strMarket As String = ""
        Dim blnGetKeyFromMBP As Boolean
        strKey = Nothing
        strMarket = CStr(pintMarketId)
        blnGetKeyFromMBP = False
        mblnOrdPnlFromOrdBook = False
        ' When there is no socket object the check is skipped and order entry continues.
        If gobjReceiveSocket IsNot Nothing Then
            If Not gobjReceiveSocket.ConnectedToServer Then
                MessageBox.Show("Not connected to the server.Please wait..", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        ' A member type of "C" may not enter orders at all.
        If gstrExchLimitMemType = "C" Then MessageBox.Show("Order Entry Not Allowed For Clearing Member.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub

        ' While the bulk-upload form is active, the call returns silently.
        If ActiveMdiChild IsNot Nothing AndAlso ActiveMdiChild.GetType Is GetType(frmUploadBulkOrders) Then Exit Sub

        If pstrKey Is Nothing Then

            ' The market-by-price popup takes priority, but only when it is the active, visible
            ' popup window.
            If gblnIsMBPActive AndAlso gfrmPopupWinColl IsNot Nothing AndAlso _
                                gstrActivePopupWin = "frmMarketByPrice" AndAlso _
                                    gfrmPopupWinColl.Item("frmMarketByPrice") IsNot Nothing AndAlso _
                                            CType(gfrmPopupWinColl.Item("frmMarketByPrice"), frmMarketByPrice).Visible Then

                gfrmMarketByPrice = CType(gfrmPopupWinColl.Item("frmMarketByPrice"), frmMarketByPrice)
                ' TokenString holds '~'-separated entries, each made of '|' fields: field 0
                ' market, field 2 token, field 4 exchange. FocusOn picks the entry and falls back
                ' to 0 when it is out of range. For example, "2|a|1234|b|X" gives the key "1234^"
                ' & GetExchangeId("X") & "^2".
                strMultikeyOrderdetailArr = gfrmMarketByPrice.TokenString.Split("~"c)
                Dim lintElement As Integer = frmMarketByPrice.FocusOn
                If strMultikeyOrderdetailArr.Length - 1 < lintElement Then lintElement = 0
                Dim strOrderDetails As String() = strMultikeyOrderdetailArr(lintElement).Split("|"c)
                strMarket = strOrderDetails(0)
                strMultikeyToke = strOrderDetails(2)
                strExchange = gobjUtilityEMS.GetExchangeId(strOrderDetails(4))
                If strMultikeyToke IsNot Nothing AndAlso strMultikeyToke.Trim().Length > 0 Then strKey = strMultikeyToke & "^" & strExchange & "^" & strMarket
                blnGetKeyFromMBP = True
                mblnOrderFromMW = False
            ElseIf gfrmActiveMarketWatch IsNot Nothing Then
                mobjTmpActiveMW = gfrmActiveMarketWatch
                Dim lstrStrategy As String() = gfrmActiveMarketWatch.MarketWatchHelper.getCurrentKeys()
                If lstrStrategy IsNot Nothing AndAlso lstrStrategy.Length > 0 Then
                    ' In single-order mode with several legs selected, only the currently selected
                    ' legs key is used. Otherwise all keys are joined with '~' and the market id
                    ' is reset to 0, so the market is taken from each key.
                    If gblnSingleOrderEntry AndAlso lstrStrategy.Length > 1 Then
                        strKey = gfrmActiveMarketWatch.MarketWatchHelper.getCurrentlySelectedLegsKey()
                    Else
                        strKey = String.Join("~", lstrStrategy)
                        pintMarketId = 0
                    End If
                End If
                blnGetKeyFromMBP = False
                mblnOrderFromMW = True

            End If
        Else
            blnGetKeyFromMBP = False
            strKey = pstrKey
        End If

        ' If neither source produced a key, nothing happens, and mblnOrderFromMW keeps its
        ' previous value.
        If strKey Is Nothing = False Then
            ' Any key containing "-1" anywhere aborts order entry.
            If strKey.IndexOf("-1") >= 0 Then Exit Sub
            objOrderList = Me.GetCurrentlySelectedScript(strKey, _
                                                        pintBuySellIndicator, _
                                                        pintMarketId, _
                                                        blnGetKeyFromMBP, _
                                                        "")

            ' When no order could be built from the key, a blank order of the right kind is used
            ' so the window still opens: cash when the market equals MKT_EQUITY_VALUE, and
            ' derivatives otherwise.
            If objOrderList Is Nothing OrElse objOrderList.Count = 0 Then
                Dim objInfo As OrderEntry.OrderInfo
                If pintMarketId = CDbl(General.MKT_EQUITY_VALUE) Then
                    objInfo = New OrderEntry.CashOrderInfo
                Else
                    objInfo = New OrderEntry.DerivativesOrderInfo
                End If
                objInfo.BuySellIndicator = CStr(pintBuySellIndicator)
                objInfo.Market = CStr(pintMarketId)
                objOrderList = New ArrayList
                objOrderList.Add(objInfo)
            End If

            pnlOrders.Visible = False
            ' The floating order window is created once, owned by this form, and reused
            ' afterwards. Layout is suspended while orders are added and resumed once for both
            ' paths.
            If gfrmFloatingOrder Is Nothing Then
                gfrmFloatingOrder = New frmFloatingOrder
                gfrmFloatingOrder.SuspendLayout()
                gfrmFloatingOrder.SetMaxScreenBounds = Screen.PrimaryScreen.Bounds.Width
                Me.AddOwnedForm(gfrmFloatingOrder)
                gfrmFloatingOrder.Show()

                gfrmFloatingOrder.Addorder(objOrderList)
            Else
                gfrmFloatingOrder.SuspendLayout()
                gfrmFloatingOrder.Visible = True
                gfrmFloatingOrder.Addorder(objOrderList)
            End If
            gfrmFloatingOrder.ResumeLayout()
            ' The two DoEvents calls let queued window messages run so the floating window is
            ' shown before the loop below.
            Application.DoEvents()
            Application.DoEvents()
            Dim lintCount As Integer
            ' Sets the requested buy/sell side on each order after the list has been passed to
            ' Addorder. Each order is cast to the cash or derivatives type according to its market
            ' id.
            For lintCount = 0 To objOrderList.Count - 1
                Dim objOrdInfo As OrderEntry.OrderInfo
                objOrdInfo = CType(objOrderList(lintCount), OrderEntry.OrderInfo)

                strMarket = gobjUtilityEMS.GetMarketId(objOrdInfo.Market)
                If strMarket = General.MKT_EQUITY_VALUE Then
                    Dim objCashOrderInfo As New OrderEntry.CashOrderInfo
                    If objOrdInfo IsNot Nothing Then
                        objCashOrderInfo = CType(objOrdInfo, OrderEntry.CashOrderInfo)
                    Else
                        objCashOrderInfo.Market = General.MKT_EQUITY
                        objCashOrderInfo.Exchange = strExchange
                    End If
                    objCashOrderInfo.BuySellIndicator = CStr(pintBuySellIndicator)

                Else
                    Dim objDerivativesOrderInfo As New OrderEntry.DerivativesOrderInfo
                    If objOrdInfo IsNot Nothing Then
                        objDerivativesOrderInfo = CType(objOrdInfo, OrderEntry.DerivativesOrderInfo)
                    Else
                        objDerivativesOrderInfo.Market = strMarket
                        objDerivativesOrderInfo.Exchange = strExchange
                    End If
                    objDerivativesOrderInfo.BuySellIndicator = CStr(pintBuySellIndicator)

                End If
            Next
        End If

    End Sub


End Class
