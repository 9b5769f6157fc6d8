' Keeps a net-position grid's live figures current and lets the user move from it to a temporary
' market watch. RefreshMTM takes one price broadcast, builds a Token^Exchange^Market key from it
' and skips the message unless mobjRefreshTokenColl holds that key. It recomputes MTM and MTM+PL
' for each matching grid row, then rewrites the last row as a totals row and updates the status
' bar. Column indices are cached in fields and read again only while mblnIsColResized is set.
' PopulateScripColl fills mobjScripColl from the selected rows, and OpenMarketWatch then reads
' that field rather than the function's return value.
Imports System.Windows.Forms
Imports GUI
Imports KeyMaps
Imports InheritedList
Imports Constants
Imports System.Text
Imports Search
Imports System.Runtime.InteropServices
Imports Utilities
Imports KeyMaps.KeyMapConstants
Imports ExportData.clsExportData
Imports System.Threading

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Variable Declarations"

#End Region

#Region "MTM Changes"
    ''' <summary>
    ''' Has the same signature as RefreshMTM, so RefreshMTM can be passed through it as a target.
    ''' </summary>
    Private Delegate Sub DataUpdate(ByVal pstrBroadCastMsg As String)

    ''' <summary>
    ''' Recomputes mark-to-market for every grid row whose token key matches the broadcast, and adds
    ''' up all rows into the last row. The whole body is locked on ctlInheritedList, so two
    ''' broadcasts cannot edit the rows at once.
    ''' </summary>
    Public Sub RefreshMTM(ByVal pstrBroadCastMsg As String)
        Try
            Dim lintExchange As Integer
            Dim lstrTokenKey As String
            Dim lobjRecordHelp As RecordSplitter.RecordHelper
            Dim lstrBuilder As StringBuilder
            Dim lstrLTP As String
            Dim lstrMultiplier As String
            SyncLock ctlInheritedList
                ' Puts a header record in front of the raw message, so the broadcast fields are
                ' read through RecordHelper as record 2.
                pstrBroadCastMsg = "0|~0|1|54~" & pstrBroadCastMsg
                lobjRecordHelp = New RecordSplitter.RecordHelper(pstrBroadCastMsg)
                lstrBuilder = New StringBuilder()
                ' The key is field 4 ^ field 2 ^ field 3, in the same order as the row key built
                ' further down from the Token, Exchange and Market cells.
                lstrBuilder.Append(lobjRecordHelp.getField(2, 4))
                lstrBuilder.Append("^")
                lstrBuilder.Append(lobjRecordHelp.getField(2, 2))
                lstrBuilder.Append("^")
                lstrBuilder.Append(lobjRecordHelp.getField(2, 3))
                lstrTokenKey = lstrBuilder.ToString
                ' Field 3 also decides the decimal places used later: 4 when it equals
                ' General.MKT_CURRENCY_VALUE, otherwise 2. That applies to the matched rows and to
                ' the totals row.
                lintExchange = CInt(lobjRecordHelp.getField(2, 3))
                ' The multiplier comes from field 70, or from field 64 when field 70 is missing or
                ' not numeric.
                lstrMultiplier = lobjRecordHelp.getField(2, 70)
                If lstrMultiplier Is Nothing OrElse IsNumeric(lstrMultiplier) = False Then
                    lstrMultiplier = lobjRecordHelp.getField(2, 64)
                End If

                ' Broadcasts for tokens that are not in the refresh collection are dropped here
                ' without touching the grid.
                If (mobjRefreshTokenColl IsNot Nothing AndAlso mobjRefreshTokenColl.Count > 0) Then

                    If (mobjRefreshTokenColl.Contains(lstrTokenKey)) Then
                        Dim objListItem As ListViewItem
                        ''Added for Mtm-Pl changes
                        Dim lintSum As Double = 0
                        ''
                        Dim lstrSum As Double = 0
                        Dim lstrLT As String
                        Dim lstrExch As String
                        Dim lstrMkt As String
                        Dim lstrToken As String
                        Dim lintMTM_PL As Double
                        Dim lstrComTokenCode As String
                        Dim lstrCFAvPr As String
                        Dim lstrBFQty As String
                        Dim ldblBFAVPr As Double
                        Dim ldblBFQty As Double
                        Dim ldblMTM As Double
                        Dim lvarPLIndex As Double

                        lstrLTP = lobjRecordHelp.getField(2, 8)
                        ' Column positions change only after columns are resized or reordered, so
                        ' the cached indices are looked up again only in that case. CMP is found
                        ' under either its mapped name or "LTP".
                        If mblnIsColResized = True Then
                            With ctlInheritedList
                                lintTokenColIndx = CInt(.GetColumnIndex(CType(MyBase.GetValue(CStr(KeyMapConstants.TOKEN), ""), FormColumnMap).ActualColumnName))
                                lintExchColIndx = CInt(.GetColumnIndex(CType(MyBase.GetValue(CStr(KeyMapConstants.EXCHANGE), ""), FormColumnMap).ActualColumnName))
                                lintMktColIndx = CInt(.GetColumnIndex(CType(MyBase.GetValue(CStr(KeyMapConstants.MARKET), ""), FormColumnMap).ActualColumnName))
                                lintMTMndex = CInt(.GetColumnIndex(CType(MyBase.GetValue(CStr(KeyMapConstants.M2M), ""), FormColumnMap).ActualColumnName))
                                lintCMPColIndx = CInt(.GetColumnIndexForMultinames(CType(MyBase.GetValue(CStr(KeyMapConstants.CMP), ""), FormColumnMap).ActualColumnName, "LTP"))
                                lintCFAPRColIndx = CInt(.GetColumnIndex(CType(MyBase.GetValue(CStr(KeyMapConstants.CFAVPR), ""), FormColumnMap).ActualColumnName))
                                lintCFQTYColIndx = CInt(.GetColumnIndex(CType(MyBase.GetValue(CStr(KeyMapConstants.CFQTY), ""), FormColumnMap).ActualColumnName))
                                lintPLIndex = CInt(.GetColumnIndex(CType(MyBase.GetValue(CStr(KeyMapConstants.PROFITLOSS), ""), FormColumnMap).ActualColumnName))
                                lintMTMPLIndex = CInt(.GetColumnIndex(KeyMapConstants.MTMPL))

                            End With
                        End If
                        ' An empty last-traded price leaves the grid, the totals and the status
                        ' bar unchanged.
                        If (lstrLTP <> "") Then
                            'Start changes for MTM+PL 
                            ctlInheritedList.BeginUpdate() 'MTM+PL
                            lstrLT = ""
                            lstrCFAvPr = ""
                            lstrBFQty = ""
                            ' Any exception in this block skips the rest of the block with no log.
                            ' EndUpdate still runs afterwards because it sits outside the Try.
                            Try
                                For lintIndx As Integer = 0 To ctlInheritedList.Items.Count - 1
                                    objListItem = ctlInheritedList.Items.Item(lintIndx)
                                    lstrExch = objListItem.SubItems.Item(lintExchColIndx).Text 'Exch 
                                    lstrMkt = objListItem.SubItems.Item(lintMktColIndx).Text 'Market
                                    lstrToken = objListItem.SubItems.Item(lintTokenColIndx).Text 'Token
                                    lstrComTokenCode = lstrToken & "^" & lstrExch & "^" & lstrMkt
                                    ' More than one row can share a key, and each matching row is
                                    ' updated.
                                    If lstrComTokenCode = lstrTokenKey Then
                                        ' A failure in one row is logged, and the loop goes on to
                                        ' the next row.
                                        Try
                                        lstrLT = objListItem.SubItems.Item(lintCMPColIndx).Text
                                        If lstrLT.Length > 0 Then
                                            ' A row is recomputed only when its shown price
                                            ' differs from the new LTP. A repeated price costs no
                                            ' work.
                                            If CDbl(lstrLT.Trim) <> CDbl(lstrLTP) Then
                                                lstrCFAvPr = objListItem.SubItems.Item(lintCFAPRColIndx).Text
                                                lstrBFQty = objListItem.SubItems.Item(lintCFQTYColIndx).Text

                                                If lstrBFQty.Length > 0 AndAlso IsNumeric(lstrBFQty.Trim) Then
                                                    ' Rows with zero carry-forward quantity keep their
                                                    ' old CMP, MTM and MTM+PL, because the CMP cell is
                                                    ' written only inside this branch.
                                                    If CDbl(lstrBFQty.Trim) <> 0 Then
                                                        ldblBFAVPr = CDbl(lstrCFAvPr.Trim)
                                                        ldblBFQty = CDbl(lstrBFQty.Trim)
                                                        ' For a long position, qty 10, avg 100, LTP 105 and
                                                        ' multiplier 1 give (105-100)*10*1 = 50. For a short
                                                        ' position, qty -10 gives (100-105)*10*1 = -50.
                                                        If ldblBFQty > 0 Then
                                                            ldblMTM = ((CDbl(lstrLTP) - ldblBFAVPr) * Math.Abs(ldblBFQty) * CDbl(lstrMultiplier))
                                                        Else
                                                            ldblMTM = ((ldblBFAVPr - CDbl(lstrLTP)) * Math.Abs(ldblBFQty) * CDbl(lstrMultiplier))
                                                        End If
                                                        ''''''''''''''--- pl col
                                                        lvarPLIndex = IIf(objListItem.SubItems.Item(lintPLIndex).Text.Length > 0, objListItem.SubItems.Item(lintPLIndex).Text.Trim(), 0)
                                                        ' The MTM cell shows the raw MTM less the booked
                                                        ' P/L. The MTM+PL cell adds that P/L back, so it
                                                        ' shows the raw figure. For example, raw 50 and P/L
                                                        ' 20 give MTM 30 and MTM+PL 50.
                                                        ldblMTM -= lvarPLIndex
                                                        objListItem.SubItems.Item(lintCMPColIndx).Text = lstrLTP
                                                        'Changes for MTM+PL
                                                        lintMTM_PL = ldblMTM + lvarPLIndex

                                                        If lintExchange = CDbl(General.MKT_CURRENCY_VALUE) Then
                                                            objListItem.SubItems.Item(lintMTMndex).Text = FormatNumber(ldblMTM, 4, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                                            'Changes for MTM+PL
                                                            objListItem.SubItems.Item(lintMTMPLIndex).Text = FormatNumber(lintMTM_PL, 4, TriState.True, TriState.UseDefault, TriState.UseDefault)

                                                        Else
                                                            objListItem.SubItems.Item(lintMTMndex).Text = FormatNumber(ldblMTM, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                                            'Changes for MTM+PL
                                                            objListItem.SubItems.Item(lintMTMPLIndex).Text = FormatNumber(lintMTM_PL, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                                        End If

                                                    End If
                                                End If
                                            End If
                                        End If
                                        Catch lobjRowExp As Exception
                                            Debug.WriteLine("Error While refreshing MTM row in netposition " & lobjRowExp.Message.ToString())
                                        End Try
                                    End If
                                    objListItem = Nothing
                                Next

                                ''''''''ADDED For MTM+PL
                                For lintIndx As Integer = 0 To ctlInheritedList.Items.Count - 2
                                    ' The sum covers every row except the last, not only the rows
                                    ' just updated. Cells that are not numeric are left out. The
                                    ' last row is the totals row, and its two cells are
                                    ' overwritten below.
                                    If IsNumeric(ctlInheritedList.Items.Item(lintIndx).SubItems.Item(lintMTMndex).Text) Then lstrSum = lstrSum + CDbl(ctlInheritedList.Items.Item(lintIndx).SubItems.Item(lintMTMndex).Text)
                                    If IsNumeric(ctlInheritedList.Items.Item(lintIndx).SubItems.Item(lintMTMPLIndex).Text) Then lintSum = lintSum + CDbl(ctlInheritedList.Items.Item(lintIndx).SubItems.Item(lintMTMPLIndex).Text)
                                Next
                                If lintExchange = CDbl(General.MKT_CURRENCY_VALUE) Then
                                    ctlInheritedList.Items.Item(ctlInheritedList.Items.Count - 1).SubItems.Item(lintMTMndex).Text = FormatNumber(lstrSum, 4, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                    ctlInheritedList.Items.Item(ctlInheritedList.Items.Count - 1).SubItems.Item(lintMTMPLIndex).Text = FormatNumber(lintSum, 4, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                Else
                                    ctlInheritedList.Items.Item(ctlInheritedList.Items.Count - 1).SubItems.Item(lintMTMndex).Text = FormatNumber(lstrSum, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                    ctlInheritedList.Items.Item(ctlInheritedList.Items.Count - 1).SubItems.Item(lintMTMPLIndex).Text = FormatNumber(lintSum, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
                                End If

                            Catch lobjExp As Exception

                            End Try
                            ctlInheritedList.EndUpdate()
                            ' The status bar shows the MTM+PL total without the number formatting
                            ' used in the grid.
                            sbpNetMTM.Text = "Net MTM+PL = " & lintSum

                            ''''''''''added ending
                        End If
                        lstrComTokenCode = Nothing
                    End If
                End If
                lobjRecordHelp = Nothing
            End SyncLock
        Catch ex As Exception
            Debug.WriteLine("Error While refreshing MTM in netposition " & ex.Message.ToString())
        Finally
        End Try
    End Sub

#End Region

#Region "MarketWatch Functions"

    ''' <summary>
    ''' Does nothing when the grid is empty or no selected row gives a script. Otherwise it opens a
    ''' temporary market watch titled "Net Position" over the collected scripts.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If ctlInheritedList.Items.Count > 0 Then
            'populate script collection
            PopulateScripColl()

            'create the frmNormal win with created scrip coll
            If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Net Position", mobjSearchEventArg)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds mobjScripColl from the Exchange, Market and Token values of the selected rows and
    ''' returns nothing. Callers read the field instead.
    ''' </summary>
    Private Function PopulateScripColl() As ScriptCollection
        Dim larlSelectedToken As New ArrayList
        Dim larrSelectedExchange() As String
        Dim larrSelectedMarket() As String
        Dim larrSelectedToken() As String
        ' Each array is read by its mapped column name. The three arrays are indexed together, one
        ' entry per selected row.
        larrSelectedExchange = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(CStr(KeyMapConstants.EXCHANGE), ""), FormColumnMap).ActualColumnName)
        larrSelectedMarket = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(CStr(KeyMapConstants.MARKET), ""), FormColumnMap).ActualColumnName)
        larrSelectedToken = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(CStr(KeyMapConstants.TOKEN), ""), FormColumnMap).ActualColumnName)
        ' The collection is replaced before the check below, so the early exit leaves an empty
        ' collection behind instead of the previous one.
        mobjScripColl = New ScriptCollection
        ' A Nothing first entry means that column is not available in the grid. In that case the
        ' user is asked to add the column rather than getting a partial result.
        If larrSelectedExchange(0) Is Nothing OrElse larrSelectedMarket(0) Is Nothing OrElse larrSelectedToken(0) Is Nothing Then
            MessageBox.Show("Please select Exchange,Market and Token Columns from the SelectColumn option.", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If
        For lintCount As Integer = 0 To larrSelectedExchange.Length - 1
            Dim lstrSelectedExchange As String
            Dim lstrSelectedToken As String
            Dim lstrSelectedMarket As String
            Dim lstrTokenKey As String
            Dim larrKeyComponents() As String
            ' Rows with any blank key part are skipped.
            If larrSelectedExchange(lintCount).Trim().Length > 0 AndAlso larrSelectedMarket(lintCount).Trim().Length > 0 AndAlso larrSelectedToken(lintCount).Trim().Length > 0 Then
                lstrSelectedExchange = larrSelectedExchange(lintCount)
                lstrSelectedMarket = larrSelectedMarket(lintCount)
                lstrSelectedToken = larrSelectedToken(lintCount)
                ReDim larrKeyComponents(4)
                larrKeyComponents(0) = lstrSelectedToken
                larrKeyComponents(1) = "^"
                larrKeyComponents(2) = lstrSelectedExchange
                larrKeyComponents(3) = "^"
                larrKeyComponents(4) = lstrSelectedMarket
                lstrTokenKey = String.Concat(larrKeyComponents)
                ' Rows that repeat the same Token^Exchange^Market add only one script.
                If larlSelectedToken.Contains(lstrTokenKey) = False Then
                    larlSelectedToken.Add(lstrTokenKey)
                    Dim lobjScrip As IScript
                    ' Exchange and market must be integer text and token must be long text. A
                    ' script that cannot be found comes back as Nothing and is not added.
                    lobjScrip = gobjUtilityScript.GetScript(CInt(lstrSelectedExchange), CLng(lstrSelectedToken), CInt(lstrSelectedMarket))
                    If lobjScrip IsNot Nothing Then
                        mobjScripColl.Add(lobjScrip)
                    End If
                End If
            End If
        Next

    End Function
#End Region

#Region "Column Header Class"
    ''' <summary>
    ''' Makes a new column header that copies only the text, alignment and width of another header.
    ''' </summary>
    Public Class MyColumnHeader
        Inherits ColumnHeader
        Public Sub New(ByVal pobjColumnHeader As ColumnHeader)
            Me.Text = pobjColumnHeader.Text
            Me.TextAlign = pobjColumnHeader.TextAlign
            Me.Width = pobjColumnHeader.Width
        End Sub
    End Class
#End Region

#Region "ForKeyEvents"
    ''' <summary>
    ''' Delegate type for passing a parsed RecordHelper message to a handler.
    ''' </summary>
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

    Private Sub frmListNetPosition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Delete takes this branch but does nothing, so it is not passed on to the MDI handler.
        ' Escape acts only when SetMultiFrmOnwer is Nothing.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                ' With gblnFeezeKeyBooks off, Escape closes the form and then moves to another
                ' popup. With it on, the form stays open and only the focus moves.
                If gblnFeezeKeyBooks = False Then
                    Me.Close()
                    ShiftBetweenPopupWindowsOnEscape(True)
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If
        Else

            If e.Control = True AndAlso e.KeyCode = Keys.Tab Then
                ShiftBetweenPopupWindows(True)
            ElseIf e.KeyCode = Keys.F5 Then
                ' F5 toggles the search panel. Focus then goes to its exchange field if the panel
                ' is now shown, or back to the form if it is hidden.
                ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
                If mblnDockpnlstate Then
                    scNetPosition.setFocusOnExchange()
                Else
                    Me.Activate()
                End If
            Else
                ' Any other key goes to the main MDI form's handler, so application-wide shortcuts
                ' work while this form has focus.
                gfrmMDIMain.frmMDI_KeyDown(sender, e)
            End If
        End If
    End Sub

    Private Sub frmListNetPosition_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Passes focus on to the grid, so keyboard input reaches the rows.
        Me.ctlInheritedList.Focus()
    End Sub

    ''' <summary>
    ''' Turns the buttons back on after square-off-all. Stopping the timer makes it fire once per
    ''' Start.
    ''' </summary>
    Private Sub SquareOffALLDisableTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SquareOffALLDisableTimer.Tick
        'code added to enable controls after successful SQOA and SQOS.
        EnableDisableButtons(True)
        SquareOffALLDisableTimer.Stop()
    End Sub

    ''' <summary>
    ''' Same as the square-off-all timer, for square-off-selected.
    ''' </summary>
    Private Sub SquareOffSelectedDisableTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SquareOffSelectedDisableTimer.Tick
        'code added to enable controls after successful SQOA and SQOS.
        EnableDisableButtons(True)
        SquareOffSelectedDisableTimer.Stop()
    End Sub
#End Region

#Region "Structures"
    ''' <summary>
    ''' Id is 0 and Client is set to 1, and each later member counts up from there. SIZE comes out
    ''' as 25, the number of members before it, so it stays last and can size arrays.
    ''' </summary>
    Public Enum LIST_NET_POSTION ' List Position
        Id
        Client = 1
        Symbol
        BF_Qty
        BF_AvgPrice
        BF_Value
        DaysPos_BuyQty
        DaysPos_BuyAvgPrice
        DaysPos_BuyValue
        DayPos_SellQty
        DayPos_SellAvgPrice
        DayPos_SellValue
        CF_Qty
        CF_AvgPrice
        CF_Value
        CMP
        MTM
        UserId
        Exchange
        Market
        Segment
        Exch
        Seg
        Mkt
        Delivery_IntraDay

        SIZE 'always last value
    End Enum

    'Now define exactly the same struct
    Public Structure LV_COLUMN
        ''' <summary>
        ''' Fields follow the order of the Win32 LVCOLUMN structure. VB structures are laid out in
        ''' sequence by default, so reordering these fields would break marshalling.
        ''' </summary>
        Public mask As Integer               ' Bit flags
        Public fmt As Integer                ' left,right,center
        Public cx As Integer                 ' width of column
        Public pszText As String             ' text of the column
        Public cchTextMax As Integer         ' used when getting info
        Public iSubItem As Integer           ' Index of subitem assoc. with column
        Public iImage As Integer             ' image list index
        Public iOrder As Integer             ' order of the column (stored by start)
    End Structure

#End Region

#Region "Enums"
    ''' <summary>
    ''' Field positions inside a broadcast record. Exchange, Segment, CommonToken and LastTradePrice
    ''' equal the literal positions 2, 3, 4 and 8 read in RefreshMTM.
    ''' </summary>
    Private Enum POSITION
        Exchange = 2
        Segment = 3
        CommonToken = 4
        NorvevoToken = 5
        BseToken = 6
        LastTradePrice = 8
    End Enum

    ''' <summary>
    ''' Values run from 0 for Exchange to 15 for USID. SIZE, 16, gives the parameter count as long
    ''' as it stays last.
    ''' </summary>
    Public Enum Net_Pos_Parameters
        Exchange
        Market
        Segment
        Symbol
        Series
        IntraDay
        InstrumentType
        OptionType
        Account
        Group
        Aggregate
        Token
        BroughtForward
        CarryForward
        DaysPosition
        USID

        SIZE  'Always the last value..
    End Enum

#End Region

End Class
