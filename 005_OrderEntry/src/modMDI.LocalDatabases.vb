' Helpers for the main MDI module: checks and connections for the local master and screen
' databases (SQLite, with parallel SQL Express routines), small string and array utilities, and
' keyboard focus switching between popup windows, a floating order window and MDI children. Master
' connections go through helper singletons held in gobjUtilityScript and gobjUtilitySQLScript,
' whose first creation also loads the BSE and NORVEVO equity symbol lists into BuySellCashControl.
' Screen connections are module globals that are reopened on demand and closed without being
' discarded. Popup switching relies on isTopmostFormVisible(True) first numbering each popup's Tag
' 1..N and storing N in gstrActivePopUpTabIndex, which ShiftBetweenPopupWindows then walks as a
' tab order.
Option Explicit On 

Imports System.Reflection
Imports Finisar.SQLite
Imports System.Data.SqlClient
Imports bked = Utilities.UtilitiesHelper
Imports DataForStocks

Partial Module modMDI

#Region "Data Members"

#End Region

#Region "Functions & Procedures"

    ''' <summary>
    ''' Joins the non-blank entries of an array with commas, keeping each entry untrimmed, for
    ''' example {"A", "  ", Nothing, "B"} gives "A,B".
    ''' </summary>
    Public Function GetString(ByVal pstrArray() As String) As String
        Dim intCnt As Integer
        Dim strStringBuilder As New System.Text.StringBuilder

        strStringBuilder.Append("")

        ' A Nothing or zero-length array gives an empty string at once.
        If pstrArray Is Nothing Then
            Return ""
        Else
            If pstrArray.Length = 0 Then
                Return ""
            Else
                For intCnt = 0 To pstrArray.Length - 1
                    If Not pstrArray(intCnt) Is Nothing Then
                        ' Entries that are Nothing or only whitespace are skipped, so they add
                        ' neither a value nor a comma.
                        If pstrArray(intCnt).Trim().Length > 0 Then
                            strStringBuilder.Append(pstrArray(intCnt))
                            strStringBuilder.Append(",")
                        End If
                    End If
                Next

                ' Each kept entry was followed by a comma, so the last character is always a
                ' trailing comma and is removed here.
                If strStringBuilder.Length > 0 Then
                    strStringBuilder.Remove(strStringBuilder.Length - 1, 1)
                    Return strStringBuilder.ToString()
                Else
                    'do nothing
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Checks in three stages and returns at the first stage that finds a problem: both database
    ''' files in the startup folder, then the master tables, then the screen tables. pstrMessage
    ''' collects one "Not Found" line per missing item and is reset to empty on success.
    ''' </summary>
    Public Function IsSQLiteWorking(ByRef pstrMessage As String) As Boolean
        Dim strSQLLitePath As String

        pstrMessage = ""

        strSQLLitePath = System.Windows.Forms.Application.StartupPath

        ' The file names are built from the database constants plus ".db", looked up beside the
        ' executable.
        If System.IO.File.Exists(strSQLLitePath & "\" & Constants.General.DATABASE_MASTERS & ".db") = False Then
            pstrMessage = pstrMessage & " File Not Found : " & Constants.General.DATABASE_MASTERS & ".db"
        End If

        If System.IO.File.Exists(strSQLLitePath & "\" & Constants.General.DATABASE_SCREENS & ".db") = False Then
            pstrMessage = pstrMessage & vbCrLf & " File Not Found : " & Constants.General.DATABASE_SCREENS & ".db"
        End If

        ' If either file is missing, the table checks are skipped because there is nothing to
        ' open.
        If pstrMessage.Trim().Length > 0 Then
            Return False
        End If

        ' The master tables are checked only when ConnectToSQLLiteMasters has already created the
        ' helper; otherwise this stage adds nothing and the check moves on.
        If Not gobjUtilityScript Is Nothing Then
            If Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_SECURITIES, Utilities.UtilitiesHelper.UtilityScript.MastersConnection) = False Then
                pstrMessage = pstrMessage & " Table Not Found : " & Constants.General.TABLE_SECURITIES
            End If

            If Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_CONTRACTS, Utilities.UtilitiesHelper.UtilityScript.MastersConnection) = False Then
                pstrMessage = pstrMessage & vbCrLf & " Table Not Found : " & Constants.General.TABLE_CONTRACTS
            End If

            If Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_NCDEXCONTRACTS, Utilities.UtilitiesHelper.UtilityScript.MastersConnection) = False Then
                pstrMessage = pstrMessage & vbCrLf & " Table Not Found : " & Constants.General.TABLE_NCDEXCONTRACTS
            End If

            If Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_NMCECONTRACTS, Utilities.UtilitiesHelper.UtilityScript.MastersConnection) = False Then
                pstrMessage = pstrMessage & vbCrLf & " Table Not Found : " & Constants.General.TABLE_NMCECONTRACTS
            End If

            If Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_MCXCONTRACTS, Utilities.UtilitiesHelper.UtilityScript.MastersConnection) = False Then
                pstrMessage = pstrMessage & vbCrLf & " Table Not Found : " & Constants.General.TABLE_MCXCONTRACTS
            End If

            If Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_GBOTCONTRACTS, Utilities.UtilitiesHelper.UtilityScript.MastersConnection) = False Then
                pstrMessage = pstrMessage & vbCrLf & " Table Not Found : " & Constants.General.TABLE_GBOTCONTRACTS
            End If

            If Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_BSECONTRACTS, Utilities.UtilitiesHelper.UtilityScript.MastersConnection) = False Then
                pstrMessage = pstrMessage & vbCrLf & " Table Not Found : " & Constants.General.TABLE_BSECONTRACTS
            End If
            If Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_BSECURRENCY_CONTRACTS, Utilities.UtilitiesHelper.UtilityScript.MastersConnection) = False Then
                pstrMessage = pstrMessage & vbCrLf & " Table Not Found : " & Constants.General.TABLE_BSECURRENCY_CONTRACTS
            End If
            If Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_NSECURRENCY_CONTRACTS, Utilities.UtilitiesHelper.UtilityScript.MastersConnection) = False Then
                pstrMessage = pstrMessage & vbCrLf & " Table Not Found : " & Constants.General.TABLE_NSECURRENCY_CONTRACTS
            End If
            If Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_MCXCURRENCY_CONTRACTS, Utilities.UtilitiesHelper.UtilityScript.MastersConnection) = False Then
                pstrMessage = pstrMessage & vbCrLf & " Table Not Found : " & Constants.General.TABLE_MCXCURRENCY_CONTRACTS
            End If
        End If

        If pstrMessage.Trim().Length > 0 Then
            Return False
        End If

        ' The screen tables are checked only if the screens connection opens; if it cannot be
        ' opened, this stage adds no message and the result rests on the earlier stages.
        If ConnectToSQLLiteScreens() Then
            If Not gobjSQLLiteScreensCon Is Nothing Then
                If Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_SCREENS, gobjSQLLiteScreensCon) = False Then
                    pstrMessage = pstrMessage & " Table Not Found : " & Constants.General.TABLE_SCREENS
                End If

                If Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_SCREEN_FIELDS, gobjSQLLiteScreensCon) = False Then
                    pstrMessage = pstrMessage & vbCrLf & " Table Not Found : " & Constants.General.TABLE_SCREEN_FIELDS
                End If
            End If
        End If

        If pstrMessage.Trim().Length > 0 Then
            Return False
        End If

        pstrMessage = ""
        Return True 'file exists & tables exists
    End Function

    ''' <summary>
    ''' The first call builds the singleton, loads the BSE and NORVEVO equity symbol lists and passes
    ''' the secure servlet list on. gobjGetDataForStocks must already be set for that list to reach
    ''' it. Later calls only reconnect.
    ''' </summary>
    Function ConnectToSQLLiteMasters() As Boolean
        Try
            If gobjUtilityScript Is Nothing Then
                gobjUtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance()
                gobjUtilityScript.InitializeUtilityScrip()

                OrderEntry.BuySellCashControl.SymbolEquityBse = gobjUtilityScript.GetScriptSymbols(Constants.General.EX_BSE_VALUE, Constants.General.MKT_EQUITY_VALUE, "", "")
                OrderEntry.BuySellCashControl.SymbolEquityNorvevo = gobjUtilityScript.GetScriptSymbols(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_EQUITY_VALUE, "", "")

                If Not gobjGetDataForStocks Is Nothing Then
                    gobjGetDataForStocks.SecureServletList = gobjUtilityScript.SecureServlets
                End If
            Else
                ' Once the singleton exists, only the helper's reconnect runs and its result is
                ' returned; the symbol lists and servlet list are not reloaded. If an exception is
                ' thrown after GetInstance above, the global stays set, so the next call takes
                ' this branch as well.
                Return gobjUtilityScript.ConnectToSQLLiteMasters()
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same flow as ConnectToSQLLiteMasters but through the SQL Express helper singleton: the first
    ''' call creates and initialises it, loads the BSE and NORVEVO equity symbol lists and passes
    ''' the secure servlet list on, and later calls only reconnect.
    ''' </summary>
    Function ConnectToSQLExpressMasters() As Boolean
        Try
            If gobjUtilitySQLScript Is Nothing Then
                gobjUtilitySQLScript = Utilities.UtilitiesHelper.UtilityScritSql.GetInstance()
                gobjUtilitySQLScript.InitializeUtilityScrip()

                OrderEntry.BuySellCashControl.SymbolEquityBse = gobjUtilitySQLScript.GetScriptSymbols(Constants.General.EX_BSE_VALUE, Constants.General.MKT_EQUITY_VALUE, "", "")
                OrderEntry.BuySellCashControl.SymbolEquityNorvevo = gobjUtilitySQLScript.GetScriptSymbols(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_EQUITY_VALUE, "", "")

                If Not gobjGetDataForStocks Is Nothing Then
                    gobjGetDataForStocks.SecureServletList = gobjUtilitySQLScript.SecureServlets
                End If
            Else
                ' The SQL helper's reconnect routine is used here under the name it has on that
                ' class.
                Return gobjUtilitySQLScript.ConnectToSQLLiteMasters()
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Keeps gobjSQLScreensConn usable: a missing connection is opened through LocalDbUtilitySQL,
    ''' and a closed one is reopened in place.
    ''' </summary>
    Function ConnectToSQLExpressScreens() As Boolean
        Try
            If gobjSQLScreensConn Is Nothing Then
                Utilities.LocalDbUtilitySQL.OpenDatabase(gobjSQLScreensConn, Constants.General.DATABASE_SCREENS, False)
            Else
                If gobjSQLScreensConn.State = ConnectionState.Closed Then gobjSQLScreensConn.Open()

                ' Any state other than Open after the reopen attempt (for example Broken) drops
                ' the object and recurses, and the recursive call then takes the fresh-open branch
                ' above.
                If gobjSQLScreensConn.State <> ConnectionState.Open Then
                    gobjSQLScreensConn = Nothing
                    ConnectToSQLExpressScreens()
                End If
            End If
            Return True
        Catch ex As Exception
            ' Clearing the global on failure makes the next call open a new connection instead of
            ' reusing a faulted one.
            gobjSQLScreensConn = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' SQLite counterpart of ConnectToSQLExpressScreens for gobjSQLLiteScreensCon, with the same
    ''' rule: open when missing, reopen when closed, and start again with a new connection when it
    ''' is still not open.
    ''' </summary>
    Function ConnectToSQLLiteScreens() As Boolean
        Try
            If gobjSQLLiteScreensCon Is Nothing Then
                LocalDbUtility.OpenDatabase(gobjSQLLiteScreensCon, Constants.General.DATABASE_SCREENS, False)
            Else
                If gobjSQLLiteScreensCon.State = ConnectionState.Closed Then gobjSQLLiteScreensCon.Open()

                If gobjSQLLiteScreensCon.State <> ConnectionState.Open Then
                    gobjSQLLiteScreensCon = Nothing
                    ConnectToSQLLiteScreens()
                End If
            End If
            Return True
        Catch ex As Exception
            ' After an exception the global is cleared, so the next call opens a new connection.
            gobjSQLLiteScreensCon = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Disconnects the master helper and then tells every open contract-search MDI child to release
    ''' its own SQLite connection, so no form keeps the master database in use.
    ''' </summary>
    Function DisConnectSQLLiteMasters() As Boolean
        Try
            If Not gobjUtilityScript Is Nothing Then
                gobjUtilityScript.DisConnectSQLLiteMasters()
            End If

            Dim form As System.Windows.Forms.Form

            For Each form In gfrmMDIMain.MdiChildren
                ' The match is on the exact type, so forms derived from frmSearchContracts are not
                ' disconnected.
                If form.GetType Is GetType(Search.frmSearchContracts) Then
                    CType(form, Search.ISearchedScriptSearchForm).DisConnectSQLLite()
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only the SQL Express helper is disconnected; search forms are left untouched, unlike the
    ''' SQLite version.
    ''' </summary>
    Function DisConnectSQLExpressMasters() As Boolean
        Try
            If Not gobjUtilitySQLScript Is Nothing Then
                gobjUtilitySQLScript.DisConnectSQLLiteMasters()
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Closes the screens connection but keeps the object, so ConnectToSQLLiteScreens later reopens
    ''' the same object through its Closed branch.
    ''' </summary>
    Function DisConnectSQLLiteScreens() As Boolean
        Try
            If Not gobjSQLLiteScreensCon Is Nothing Then
                If gobjSQLLiteScreensCon.State <> ConnectionState.Closed Then gobjSQLLiteScreensCon.Close()
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the first row of SysInfo has a ClientVersion equal to the given
    ''' number; no row, a different value, a failed connection or any error all give False.
    ''' </summary>
    Private Function IsSQLiteVersionInSync(ByVal pintVersionToMatch As Integer) As Boolean
        Dim strSQL As String
        Dim objCmd As SQLiteCommand
        Dim objReader As SQLiteDataReader

        Try
            If ConnectToSQLLiteMasters() Then
                strSQL = " SELECT ClientVersion FROM SysInfo "

                Try
                    objCmd = Utilities.UtilitiesHelper.UtilityScript.MastersConnection.CreateCommand()
                    objCmd.CommandType = CommandType.Text
                    objCmd.CommandText = strSQL.ToString()
                    objReader = objCmd.ExecuteReader()

                    If objReader.Read Then
                        ' The comparison is late-bound on the column value, so it relies on Option
                        ' Strict being off.
                        If objReader("ClientVersion") = pintVersionToMatch Then
                            Return True
                        End If
                    End If
                Catch ex As Exception
                    'Do not display anything YET
                    Return False
                Finally
                    ' The Finally block also runs after the Return True above, so the reader is
                    ' read to its end and closed and the command disposed on every path.
                    If Not objReader Is Nothing Then
                        While objReader.Read
                        End While

                        objReader.Close()

                        objReader = Nothing
                    End If

                    If Not objCmd Is Nothing Then objCmd.Dispose()
                    objCmd = Nothing
                End Try
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Selects list entries for the order types in a comma-separated id string: the intraday value
    ''' selects item 0 and the delivery value item 1, for example "X, Y" with those two values
    ''' selects both rows.
    ''' </summary>
    Public Sub SetOrderType(ByVal pstrOrderTypeId As String, ByRef plbxOrderType As System.Windows.Forms.ListBox)
        Dim strOrderTypeId() As String
        Dim intCnt As Integer

        If pstrOrderTypeId Is Nothing Then Exit Sub

        ' Each part is trimmed before comparison, so spaces around commas do not matter; unknown
        ' ids are ignored and existing selections are never cleared.
        strOrderTypeId = pstrOrderTypeId.Split(",")

        For intCnt = 0 To strOrderTypeId.Length - 1
            If strOrderTypeId(intCnt).Trim() = Constants.General.ORDER_TYPE_INTRADAY_VALUE Then
                plbxOrderType.SetSelected(0, True)
            End If

            If strOrderTypeId(intCnt).Trim() = Constants.General.ORDER_TYPE_DELIVERY_VALUE Then
                plbxOrderType.SetSelected(1, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pads a string on the right with spaces up to the required length, for example ("AB", 5)
    ''' gives "AB   "; longer or equal strings come back unchanged. The return type is Object
    ''' because none is declared.
    ''' </summary>
    Function appendBlankSpaces(ByVal pstrValue As String, ByVal pintLenReq As Integer)
        If pstrValue.Length < pintLenReq Then
            Do While pstrValue.Length < pintLenReq
                pstrValue = pstrValue & " "
            Loop
            Return pstrValue
        Else
            Return pstrValue
        End If
    End Function


    ''' <summary>
    ''' Uses reflection to return the values of every field of a class named "Assembly.Class",
    ''' leaving out fields whose names start with NUMBER or SERVLET.
    ''' </summary>
    Function GetFieldNames(ByVal pstrAssemblyClassName As String) As String()

        Dim objAssembly As Assembly
        Dim objFieldInfoParent As System.Type

        'Get Contstants for Insert Parameters 
        objAssembly = [Assembly].Load(pstrAssemblyClassName.Split(".").GetValue(0))
        ' The assembly name is the part before the first dot, for example "Constants.General"
        ' loads assembly "Constants" and then looks up type "Constants.General" inside it.
        objFieldInfoParent = objAssembly.GetType(pstrAssemblyClassName)

        Dim objBinding As BindingFlags
        'get all the public and non-public, static and instance fields of the class
        objBinding = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

        'Defining FieldInfo objects for each type
        Dim objFieldInfoGeneral As System.Reflection.FieldInfo
        ' Static and instance, public and non-public fields are all collected.
        Dim objFieldInfoCol As System.Reflection.FieldInfo() = objFieldInfoParent.GetFields(objBinding)
        'defining field collection for each type
        Dim objGeneralCol As String()
        ' The array is first sized for every field and trimmed once the skipped fields are known.
        ReDim objGeneralCol(objFieldInfoCol.Length - 1)

        Dim intIndx As Integer = 0
        For Each objFieldInfoGeneral In objFieldInfoCol
            'Add all except Servlets and number constant
            If Not objFieldInfoGeneral.Name.StartsWith("NUMBER") _
                    AndAlso Not objFieldInfoGeneral.Name.StartsWith("SERVLET") Then
                ' GetValue(Nothing) reads the field without an instance, which works for static
                ' fields such as constants.
                objGeneralCol(intIndx) = objFieldInfoGeneral.GetValue(Nothing)
                intIndx = intIndx + 1
            End If
        Next
        If intIndx >= 0 Then
            ' Shrinks the array to the number of kept values; with none kept it becomes a
            ' zero-length array.
            ReDim Preserve objGeneralCol(intIndx - 1)
            Return objGeneralCol
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Appends the same suffix to every element in place, for example {"Buy", "Sell"} with "Qty"
    ''' becomes {"BuyQty", "SellQty"}; a Nothing element becomes just the suffix. It always returns
    ''' True.
    ''' </summary>
    Public Function ConcatinateStringToArrayName(ByRef parrStringArray() As String, _
                                                 ByVal pstrStringValue As String) As Boolean

        Dim intTPArrNameCntr As Integer
        Dim intArraySize As Integer

        intArraySize = parrStringArray.Length

        For intTPArrNameCntr = 0 To intArraySize - 1
            parrStringArray(intTPArrNameCntr) = parrStringArray(intTPArrNameCntr) & _
                                                pstrStringValue
        Next

        Return True

    End Function

    ''' <summary>
    ''' Appends the elements of one array to the end of another, resizing the first in place.
    ''' </summary>
    Public Function FillArrayWithArray(ByRef parrFillArray() As String, _
                                         ByVal parrWithArray() As String) As Boolean
        Dim intWithArrayLastIndex As Integer
        Dim intFillArrayLastIndex As Integer
        Dim intCntr As Integer

        ' A Nothing fill array or one with two or fewer elements counts as empty, so copying
        ' starts at index 0 and a two-element fill array is overwritten.
        If parrFillArray Is Nothing Then
            intFillArrayLastIndex = 0
        Else
            If parrFillArray.Length > 2 Then
                intFillArrayLastIndex = parrFillArray.Length
            Else
                intFillArrayLastIndex = 0
            End If
        End If

        ' A source array of two or fewer elements copies nothing and returns False, leaving the
        ' fill array unchanged.
        If parrWithArray.Length > 2 Then
            intWithArrayLastIndex = parrWithArray.Length
        Else
            intWithArrayLastIndex = 0
            Return False
        End If

        ' Example: a fill array of 3 and a source of 4 are resized to 7 elements, and source 0..3
        ' are copied into slots 3..6.
        ReDim Preserve parrFillArray(intFillArrayLastIndex + intWithArrayLastIndex - 1)

        For intCntr = intFillArrayLastIndex To intFillArrayLastIndex + intWithArrayLastIndex - 1
            parrFillArray(intCntr) = parrWithArray(intCntr - intFillArrayLastIndex)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Restores focus after Alt+Tab in order of priority: the active popup if it is still visible
    ''' (and nothing else), otherwise the floating order window and then the active MDI child.
    ''' </summary>
    Sub activateFormOnALTTAB()
        Try
            Dim objPopup As GUI.cmpForm
            If Not gstrActivePopupWin = "" Then
                objPopup = DirectCast(gfrmPopupWinColl(gstrActivePopupWin), GUI.cmpForm)
                If Not objPopup Is Nothing Then
                    If objPopup.Visible = True Then
                        modMDI.Putfocus(objPopup.Handle)

                        Return
                    End If
                End If
            End If

            ' There is no return after this focus call, so the active MDI child below also
            ' receives focus when one exists.
            If Not gfrmFloatingOrder Is Nothing AndAlso gfrmFloatingOrder.Visible Then
                gfrmFloatingOrder.Focus()
            End If

            If Not gfrmMDIMain Is Nothing Then
                If Not gfrmMDIMain.ActiveMdiChild Is Nothing Then
                    modMDI.Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Moves focus to the first visible popup in the switch collection, in the collection's key
    ''' order and skipping frmGrabAnalysis, and records it as the active popup.
    ''' </summary>
    Function ShiftBetweenPopupWindowsOnEscape(Optional ByVal pblnCalledFrmPOPUP As Boolean = False) As Boolean
        Dim blnShifted As Boolean = False
        For Each Key As String In gfrmSwitchPopupWinColl.Keys
            If Key <> "frmGrabAnalysis" AndAlso _
                DirectCast(gfrmSwitchPopupWinColl(Key), GUI.cmpForm).Visible Then
                Putfocus(DirectCast(gfrmSwitchPopupWinColl(Key), GUI.cmpForm).Handle)

                blnShifted = True
                gstrActivePopupWin = Key
                Exit For
            End If
        Next
        ' When no popup is visible, the active popup name is cleared and focus goes back to the
        ' active MDI child. The return value tells whether a popup got focus.
        If Not blnShifted Then
            gstrActivePopupWin = ""
            If Not gfrmMDIMain.ActiveMdiChild Is Nothing Then
                modMDI.Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
            End If
        End If
        Return blnShifted
    End Function
    ''' <summary>
    ''' Cycles focus through visible popups by the Tag numbers set by isTopmostFormVisible(True),
    ''' with gstrActivePopUpTabIndex holding the highest number. It returns whether any popup was
    ''' seen visible.
    ''' </summary>
    Function ShiftBetweenPopupWindows(Optional ByVal pblnCalledFrmPOPUP As Boolean = False) As Boolean
        Try
            Dim blnAnyVisible As Boolean = False
            Dim blnShifted As Boolean = False
            Dim intTabIndex As Integer = 0
            If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
                ' From a popup the target is the next number after the current popup's Tag; from
                ' elsewhere the cycle starts at 1.
                If pblnCalledFrmPOPUP Then
                    If gstrActivePopupWin <> "" Then
                        intTabIndex = CType(DirectCast(gfrmPopupWinColl(gstrActivePopupWin), GUI.cmpForm).Tag + 1, Integer)
                    Else
                        intTabIndex = gstrActivePopUpTabIndex
                    End If
                    ' Past the last number, focus goes back to the active MDI child and the
                    ' function exits returning False; with no MDI child the cycle wraps to 1.
                    ' Example: tags 1 to 3, active popup tag 3, so target 4 is greater than 3.
                    If intTabIndex > gstrActivePopUpTabIndex Then
                        If Not gfrmMDIMain.ActiveMdiChild Is Nothing Then
                            gstrActivePopupWin = ""
                            Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                            Exit Function
                        End If
                        intTabIndex = 1
                    End If
                Else
                    intTabIndex = 1
                End If
                For Each Key As String In gfrmPopupWinColl.Keys
                    If Key <> "frmGrabAnalysis" Then
                        If DirectCast(gfrmPopupWinColl(Key), GUI.cmpForm).Visible = True Then
                            blnAnyVisible = True

                            ' A visible popup with the target number gets focus, unless it is the
                            ' popup already active and the call came from a popup.
                            If DirectCast(gfrmPopupWinColl(Key), GUI.cmpForm).Tag = intTabIndex Then
                                If Key <> gstrActivePopupWin OrElse Not pblnCalledFrmPOPUP Then
                                    Putfocus(DirectCast(gfrmPopupWinColl(Key), GUI.cmpForm).Handle)
                                    gstrActivePopupWin = Key
                                    blnShifted = True
                                    blnAnyVisible = True
                                    Exit For
                                End If
                            End If
                        Else
                            ' A hidden popup with the target number moves the target on by one, so
                            ' later keys in this pass can match the next number; going past the
                            ' last number returns to the MDI child when called from a popup, or
                            ' wraps to 1.
                            If DirectCast(gfrmPopupWinColl(Key), GUI.cmpForm).Tag = intTabIndex Then
                                intTabIndex = intTabIndex + 1

                                If intTabIndex > gstrActivePopUpTabIndex Then
                                    If pblnCalledFrmPOPUP Then
                                        If Not gfrmMDIMain.ActiveMdiChild Is Nothing Then
                                            Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                                            Return blnAnyVisible
                                        End If
                                    End If
                                    intTabIndex = 1
                                End If
                                blnShifted = False
                            End If
                        End If
                    End If
                Next
                ' A second pass catches a target that the first pass had already passed over in
                ' key order, and brings that popup forward with Activate instead of Putfocus.
                If Not blnShifted Then
                    For Each Key As String In gfrmPopupWinColl.Keys
                        If Key <> "frmGrabAnalysis" Then
                            If DirectCast(gfrmPopupWinColl(Key), GUI.cmpForm).Visible = True Then
                                If DirectCast(gfrmPopupWinColl(Key), GUI.cmpForm).Tag = intTabIndex Then
                                    If Key <> gstrActivePopupWin OrElse Not pblnCalledFrmPOPUP Then
                                        DirectCast(gfrmPopupWinColl(Key), GUI.cmpForm).Activate()
                                        gstrActivePopupWin = Key
                                        blnShifted = True
                                        blnAnyVisible = True
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
                ' When nothing matched and the call did not come from a popup, the popup already
                ' active is activated again instead of leaving popups unfocused.
                If blnAnyVisible AndAlso Not blnShifted _
                 AndAlso Not pblnCalledFrmPOPUP AndAlso gstrActivePopupWin <> "" Then
                    DirectCast(gfrmPopupWinColl(gstrActivePopupWin), GUI.cmpForm).Activate()

                    blnShifted = True
                End If
            End If
            ' With no popup chosen, focus falls back to the active MDI child. Any exception is
            ' ignored and the function returns False.
            If Not blnShifted Then
                If Not gfrmMDIMain.ActiveMdiChild Is Nothing Then
                    Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                End If
            End If
            Return blnAnyVisible
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Without the flag, returns True as soon as any popup except frmGrabAnalysis is visible. With
    ''' the flag, it numbers the Tag of every such popup 1..N in key order whether visible or not,
    ''' stores N in gstrActivePopUpTabIndex and returns False.
    ''' </summary>
    Function isTopmostFormVisible(Optional ByVal pblnResetTags As Boolean = False) As Boolean
        isTopmostFormVisible = False
        Dim shtCnt As Short = 0
        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
            For Each Key As String In gfrmPopupWinColl.Keys
                If Key <> "frmGrabAnalysis" Then
                    If DirectCast(gfrmPopupWinColl(Key), GUI.cmpForm).Visible = True Then
                        If Not pblnResetTags Then
                            isTopmostFormVisible = True
                            Exit For
                        End If
                    End If
                    ' Example: keys A, frmGrabAnalysis and B give A the Tag 1 and B the Tag 2, and
                    ' the stored count is 2.
                    If pblnResetTags Then
                        shtCnt += 1
                        DirectCast(gfrmPopupWinColl(Key), GUI.cmpForm).Tag = shtCnt
                    End If
                End If
            Next
        End If
        If pblnResetTags Then gstrActivePopUpTabIndex = shtCnt
    End Function

    ''' <summary>
    ''' Tells each live market watch window in gfrmMarketWatch to reload its colours; slots that are
    ''' Nothing or disposed are skipped, and exceptions are ignored.
    ''' </summary>
    Function SetMarketWatchColorSettings()
        Dim intCnt As Integer
        Dim intTotWind As Integer

        Try
            intTotWind = 0
            Dim objMarketWatch As frmMultiLegMW

            For intCnt = 0 To gfrmMarketWatch.Length - 1
                If Not gfrmMarketWatch(intCnt) Is Nothing Then
                    If gfrmMarketWatch(intCnt).IsDisposed = False Then
                        objMarketWatch = gfrmMarketWatch(intCnt)
                        objMarketWatch.RefreshColorSettings()

                        intTotWind = intTotWind + 1
                        objMarketWatch = Nothing
                    End If
                End If

                ' The loop stops early once the number refreshed equals gintNoOfMWOpen, so slots
                ' after the last open window are not visited; with a count of 0 it stops after the
                ' first slot.
                If intTotWind = gintNoOfMWOpen Then
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Function
#End Region

End Module
