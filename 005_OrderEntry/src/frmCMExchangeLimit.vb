' Shows and sets a member's exchange margin limits and collateral by calling GetDataFromServer
' with paired name/value string arrays. Replies are parsed with RecordSplitter.RecordHelper, where
' field 0 of record 0 above zero marks an error and field 1 holds the message. On load, member
' type "C" fetches trading-member limits and collateral and keeps the extra tabs, other types lose
' those three tabs, and the group limit list is fetched for every type. A CSV upload fills a
' code-to-limit table, a preview fetch merges those limits into the list as an extra column, and
' the release buttons post rows to /AddExchangeLimits one call per row. Each exchange query button
' stays disabled until a reply arrives and a five-second timer re-enables it, and
' mblnQueryToExchange is cleared while release loops run so QueryToExchange sends nothing.
Imports System.IO
Imports System.Text
Imports GUI
Public Class frmCMExchangeLimit
    ''' <summary>
    ''' Slots in the refresh arrays used by QueryToExchange; with default numbering
    ''' COLLATERAL_QUERY_TYPE is 0 and VALUES_IN_LAKHS is 2.
    ''' </summary>
    Public Enum Refresh_Param
        COLLATERAL_QUERY_TYPE
        TOTAL
        VALUES_IN_LAKHS
    End Enum

    ''' <summary>
    ''' TOTAL and VALUES_IN_LAKHS are pinned to 3 and 4, so the lakhs flag always lands in slot 4,
    ''' and the requests built here leave slot 3 unset.
    ''' </summary>
    Public Enum View_Param
        MEMTYPE
        GROUPCODE
        TMCODE
        TOTAL = 3
        VALUES_IN_LAKHS = 4
    End Enum

    ''' <summary>
    ''' Slots in the limit arrays sent to /AddExchangeLimits; the five named entries take 0 to 4 and
    ''' TOTAL is 5.
    ''' </summary>
    Public Enum SetLimit_Param
        LIMITVALUE
        TMGRPCODE
        MEMBER_TYPE
        CLEARING_LIMIT_VALUE
        CMELMMARGINFLAG
        TOTAL = 5
    End Enum
    ''' <summary>
    ''' Parallel arrays: the name at index i pairs with the value at index i. Every request builder
    ''' ReDims the pair it uses before filling it, so the sizes declared here are replaced on first
    ''' use and no value from an earlier request carries over.
    ''' </summary>
    Private mstrRefreshNameParam(5), mstrRefreshValueParam(5), mstrViewNameParam(7), mstrViewValueParam(7), mstrLimitNameParam(9), mstrLimitValueParam(9) As String
    Private mobjDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned
    ''' <summary>
    ''' Maps an uploaded trading member code to its new limit as text. It is Nothing until an upload
    ''' succeeds and is set back to Nothing when reading the file throws, and previewUpload does
    ''' nothing while it is Nothing.
    ''' </summary>
    Private mobjUpdLimitColl As Hashtable
    ''' <summary>
    ''' Holds the uploaded codes joined with a trailing comma, e.g. "AB12,CD34,", which
    ''' previewUpload sends as the tmcode value.
    ''' </summary>
    Private mobjupdTmcds As StringBuilder
    ''' <summary>
    ''' When False, QueryToExchange sends nothing. The release loops clear it for their duration,
    ''' and every query button sets it back before querying.
    ''' </summary>
    Private mblnQueryToExchange As Boolean = True

    Private mobjRefreshTimer As System.Timers.Timer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmCMExchangeLimit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjRefreshTimer = New System.Timers.Timer
        mobjRefreshTimer.Interval = 5000
        ' Setting SynchronizingObject to the form raises Elapsed on the UI thread, so onElapsed
        ' can change buttons and labels directly.
        mobjRefreshTimer.SynchronizingObject = Me
        AddHandler mobjRefreshTimer.Elapsed, AddressOf onElapsed
        ' txtLimit gets the shared numeric key-press handler, and btnSet_Click still rejects an
        ' empty box.
        AddHandler txtLimit.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        ' The member type is compared trimmed and case-insensitively. For any type other than "C",
        ' the tabs for trading-member limits, collateral and the limit upload are removed from the
        ' tab control.
        If modMDI.gstrExchLimitMemType.Trim.ToUpper = "C" Then
            RefreshTrdMemLimits()
            RefreshColletralLimit()
        Else
            tabMain.TabPages.Remove(tpCMtrdMemLimits)
            tabMain.TabPages.Remove(tpColaterLimit)
            tabMain.TabPages.Remove(tpTrdMemLimitUpd)
        End If
        ' The group limit list is fetched for every member type.
        RefreshTrdGrpLimit()
    End Sub

    ''' <summary>
    ''' Runs after each query reply has started the timer. It stops the timer, re-enables all four
    ''' query buttons and hides all four wait labels, whichever query was sent. It locks on Me, the
    ''' same lock QueryToExchange takes, so a reset and a new request don't interleave.
    ''' </summary>
    Private Sub onElapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        SyncLock Me
            mobjRefreshTimer.Stop()
            mobjRefreshTimer.Enabled = False
            btnQuery4.Enabled = True
            btnQuery3.Enabled = True
            btnQuery2.Enabled = True
            btnQuery1.Enabled = True
            lblQuer4msg.Visible = False
            lblQuery2msg.Visible = False
            lblQuery1msg.Visible = False
            lblQuery3msg.Visible = False
        End SyncLock
    End Sub

#Region "TrdMemLimit"
    ''' <summary>
    ''' Fetches CM trading-member limits synchronously: it passes Nothing as the callback, uses the
    ''' returned string and renders it through DisplayRecords. Any exception is discarded, and
    ''' Finally re-enables btnViewCmLimit, which its click handler disabled.
    ''' </summary>
    Public Sub RefreshTrdMemLimits()
        Try
            ReDim mstrViewNameParam(8), mstrViewValueParam(8)
            mstrViewNameParam(View_Param.MEMTYPE) = "membertype"
            mstrViewNameParam(View_Param.GROUPCODE) = "groupcode"
            mstrViewNameParam(View_Param.TMCODE) = "tmcode"
            mstrViewNameParam(View_Param.VALUES_IN_LAKHS) = "VALUES_IN_LAKHS"
            mstrViewValueParam(View_Param.MEMTYPE) = "C"
            mstrViewValueParam(View_Param.GROUPCODE) = "1"
            mstrViewValueParam(View_Param.TMCODE) = ""
            ' The lakhs flag goes out as "Y" or "N" from this tab's checkbox.
            If chkValuesInLakhs.Checked Then
                mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "Y"
            Else
                mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "N"
            End If
            Dim mstrResponse As String = GetDataFromServer("/RptColateralFetch", mstrViewNameParam, mstrViewValueParam, False, Nothing, False, "")
            DisplayRecords(mstrResponse)
        Catch ex As Exception
        Finally
            btnViewCmLimit.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Requests group limits for member type "T" and hands the reply to DisplayTrdGrpLimit through
    ''' the delegate instead of reading the return value. btnViewTMLimit is re-enabled in that
    ''' callback, not here.
    ''' </summary>
    Private Sub RefreshTrdGrpLimit()
        Dim objDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned = AddressOf DisplayTrdGrpLimit
        ReDim mstrViewNameParam(8), mstrViewValueParam(8)
        mstrViewNameParam(View_Param.MEMTYPE) = "membertype"
        mstrViewNameParam(View_Param.GROUPCODE) = "groupcode"
        mstrViewNameParam(View_Param.VALUES_IN_LAKHS) = "VALUES_IN_LAKHS"
        mstrViewValueParam(View_Param.MEMTYPE) = "T"
        mstrViewValueParam(View_Param.GROUPCODE) = "1"
        If chkShowELMValuesInLakhs.Checked Then
            mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "Y"
        Else
            mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "N"
        End If
        GetDataFromServer("/RptColateral", mstrViewNameParam, mstrViewValueParam, False, objDelegate, False, "")
    End Sub

    ''' <summary>
    ''' An error reply shows field 1 in an error box, and any other reply fills ctlInheritedList. A
    ''' non-numeric field 0 makes CInt throw, which is swallowed, and Finally still re-enables the
    ''' view button.
    ''' </summary>
    Private Sub DisplayTrdGrpLimit(ByVal pstrResponse As String)
        Try
            Dim objRecordHelper As RecordSplitter.RecordHelper
            objRecordHelper = New RecordSplitter.RecordHelper(pstrResponse)
            If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                Cursor = Cursors.Default
                MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ctlInheritedList.SetMessage(objRecordHelper)
            End If
        Catch ex As Exception

        Finally
            btnViewTMLimit.Enabled = True
        End Try
    End Sub

#End Region

#Region "Colletral"

    ''' <summary>
    ''' The collateral request carries only the lakhs flag, in slot 0, and its reply goes to
    ''' DisplayColletralLimit.
    ''' </summary>
    Private Sub RefreshColletralLimit()
        Dim objDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned = AddressOf DisplayColletralLimit
        ReDim mstrViewNameParam(3), mstrViewValueParam(3)
        mstrViewNameParam(0) = "VALUES_IN_LAKHS"
        If chkShowCollateralValueInLakh.Checked Then
            mstrViewValueParam(0) = "Y"
        Else
            mstrViewValueParam(0) = "N"
        End If
        GetDataFromServer("/RptColateralDetails", mstrViewNameParam, mstrViewValueParam, False, objDelegate, False, "")
    End Sub

    ''' <summary>
    ''' Applies the same error check as DisplayTrdGrpLimit, fills ctlColletral on success and
    ''' re-enables btnViewCollateral in every case.
    ''' </summary>
    Private Sub DisplayColletralLimit(ByVal pstrResponse As String)
        Try
            Dim objRecordHelper As RecordSplitter.RecordHelper
            objRecordHelper = New RecordSplitter.RecordHelper(pstrResponse)
            If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                Cursor = Cursors.Default
                MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ctlColletral.SetMessage(objRecordHelper)
            End If
        Catch ex As Exception

        Finally
            btnViewCollateral.Enabled = True
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Renders the CM limit reply. Header fields 5 and 6 of record 0 become the total and used
    ''' limit, remaining is their difference, the rows fill CtlTrdMemLimits, and column 4 is summed
    ''' into the allocated total.
    ''' </summary>
    Private Sub DisplayRecords(ByVal pstrResponse As String)
        Try
            Dim objRecordHelper As RecordSplitter.RecordHelper
            Dim objItem As ListViewItem
            Dim dblAllocated As Double
            objRecordHelper = New RecordSplitter.RecordHelper(pstrResponse)

            If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                Cursor = Cursors.Default
                MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                txtTotalLimit.Text = objRecordHelper.getField(0, 5).Trim
                txtUsedLimit.Text = objRecordHelper.getField(0, 6).Trim
                ' Remaining is computed only for a positive total. E.g. total 500000 and used
                ' 125000.5 give 374999.5, formatted to four decimals as "374999.5000" with any
                ' grouping commas removed, while a total of 0 or less shows "0.0000".
                If CDbl(txtTotalLimit.Text.Trim) > 0 Then
                    txtRemLimit.Text = FormatNumber(CDbl(txtTotalLimit.Text.Trim) - CDbl(txtUsedLimit.Text), 4, TriState.True).Replace(",", "")
                Else
                    txtRemLimit.Text = "0.0000"
                End If
                CtlTrdMemLimits.SetMessage(objRecordHelper)
                'ClientCode-ClientName
                dblAllocated = 0
                If CtlTrdMemLimits.Items.Count > 0 Then
                    ' The client table on frmExchTrdMemLimtMod is replaced with code (column 1) to
                    ' name (column 2) pairs from this list, and a repeated code keeps its first
                    ' name. When the list is empty, the earlier table is left in place.
                    frmExchTrdMemLimtMod.mobjClientDtls = New Collections.Hashtable
                    For Each objItem In CtlTrdMemLimits.Items
                        If Not frmExchTrdMemLimtMod.mobjClientDtls.ContainsKey(objItem.SubItems(1).Text) Then
                            frmExchTrdMemLimtMod.mobjClientDtls.Add(objItem.SubItems(1).Text, objItem.SubItems(2).Text)
                        End If
                        ' Column 4 of every row, repeats included, is added in, so rows of 100 and
                        ' 250.5 give "350.5". A non-numeric cell throws, which skips the rest,
                        ' including txtTotalAllocated.
                        dblAllocated += CDbl(objItem.SubItems(4).Text.Trim())
                    Next
                End If
                txtTotalAllocated.Text = CStr(dblAllocated)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the modal edit dialog for the first selected row. It passes column 1 as the code, 2 as
    ''' the name, 3 as the used limit and 4 as the total, plus the lakhs flag from the group limit
    ''' tab. It is also called from the form's Enter key with Nothing arguments, which it never
    ''' reads.
    ''' </summary>
    Private Sub CtlTrdMemLimits_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlTrdMemLimits.DoubleClick
        If CtlTrdMemLimits.SelectedItems.Count > 0 Then
            Dim objfrmExchTrdMemLimtMod As frmExchTrdMemLimtMod = New frmExchTrdMemLimtMod()
            With objfrmExchTrdMemLimtMod
                .setParentForm = Me
                .FillClientCodes()
                .IsInLakhs = chkShowELMValuesInLakhs.Checked
                .setClientCode = CtlTrdMemLimits.SelectedItems(0).SubItems(1).Text
                .setClientName = CtlTrdMemLimits.SelectedItems(0).SubItems(2).Text
                .setUsedLimit = CtlTrdMemLimits.SelectedItems(0).SubItems(3).Text
                .setTotalLimit = CtlTrdMemLimits.SelectedItems(0).SubItems(4).Text
                .setRemLimit(CtlTrdMemLimits.SelectedItems(0).SubItems(4).Text, CtlTrdMemLimits.SelectedItems(0).SubItems(3).Text)
                .ShowDialog()
            End With
        End If
    End Sub

    ''' <summary>
    ''' An empty limit box stops the request and puts focus back in the box; any other text goes to
    ''' FetchDataFromServer.
    ''' </summary>
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        If txtLimit.Text.Length = 0 Then
            MessageBox.Show("Enter Limit value", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtLimit.Select()
        Else
            FetchDataFromServer(False)
        End If
    End Sub

    ''' <summary>
    ''' Builds one /AddExchangeLimits request from txtLimit for group code "1" and the current
    ''' member type, and DisplayRefreshresult shows the reply.
    ''' </summary>
    Private Sub FetchDataFromServer(Optional ByVal pblnCMGroupLimitPressed As Boolean = False)
        Try
            btnSet.Enabled = False
            Dim objDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned = AddressOf DisplayRefreshresult
            ReDim mstrLimitNameParam(9), mstrLimitValueParam(9)
            mstrLimitNameParam(SetLimit_Param.LIMITVALUE) = "LIMITVALUE"
            mstrLimitNameParam(SetLimit_Param.TMGRPCODE) = "TMGRPCODE"
            mstrLimitNameParam(SetLimit_Param.MEMBER_TYPE) = "MEMBER_TYPE"
            mstrLimitNameParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = "CLEARING_LIMIT_VALUE"
            mstrLimitNameParam(SetLimit_Param.CMELMMARGINFLAG) = "CMELMMARGINFLAG"
            If txtLimit.Text.Trim.Length > 0 Then
                ' With the lakhs box checked, the typed value is multiplied by 100000, so 2.5
                ' becomes "250000"; otherwise the trimmed text is sent unchanged.
                If chkgrplimitinlacs.Checked Then
                    mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = CStr(CDbl(txtLimit.Text.Trim) * 100000)
                Else
                    mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = txtLimit.Text.Trim
                End If
            End If
            ' For member type "C", the same value also goes out as the clearing limit with margin
            ' flag "Y"; other types send an empty clearing limit and "N".
            If UCase(gstrExchLimitMemType) = "C" Then
                mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "Y"
                If chkgrplimitinlacs.Checked Then
                    mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = CStr(CDbl(txtLimit.Text.Trim) * 100000)
                Else
                    mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = txtLimit.Text.Trim
                End If
            Else
                mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "N"
                mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = ""
            End If
            mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = "1"
            mstrLimitValueParam(SetLimit_Param.MEMBER_TYPE) = gstrExchLimitMemType
            GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, False, objDelegate, False, "")
        Catch ex As Exception
        Finally
            ' Finally restores the cursor and btnSet even when building the request throws, e.g.
            ' when CDbl rejects the text.
            Cursor = Cursors.Default
            btnSet.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Shows field 1 of the reply as information whether or not field 0 reports an error.
    ''' </summary>
    Private Sub DisplayRefreshresult(ByVal pstrResult As String)
        Try
            Dim objRecordHelper As RecordSplitter.RecordHelper
            objRecordHelper = New RecordSplitter.RecordHelper(pstrResult)
            MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
        Finally
        End Try
    End Sub

#Region "Upload Trd Mem Limit"
    Private Sub btnSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFile.Click
        ' The dialog lists CSV files first and all files second. The chosen path is kept only in
        ' lblFile, which btnUpload_Click reads.
        ofdUpdFile.Filter = "Comma Seperated file (*.csv)|*.csv|All files (*.*)|*.*"
        If ofdUpdFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lblFile.Text = ofdUpdFile.FileName
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Disables itself, and previewDtls re-enables it in its Finally.
        btnPreview.Enabled = False
        previewUpload()
    End Sub

    ''' <summary>
    ''' Requests rows for the uploaded codes only, using member type "TM", group "1" and the
    ''' comma-joined list from mobjupdTmcds. Does nothing until an upload has filled
    ''' mobjUpdLimitColl.
    ''' </summary>
    Private Sub previewUpload()
        If Not mobjUpdLimitColl Is Nothing Then
            Dim objDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned = AddressOf previewDtls
            grpPreview.Visible = True
            ReDim mstrViewNameParam(8), mstrViewValueParam(8)
            mstrViewNameParam(View_Param.MEMTYPE) = "membertype"
            mstrViewNameParam(View_Param.GROUPCODE) = "groupcode"
            mstrViewNameParam(View_Param.TMCODE) = "tmcode"
            mstrViewNameParam(View_Param.VALUES_IN_LAKHS) = "VALUES_IN_LAKHS"
            mstrViewValueParam(View_Param.MEMTYPE) = "TM"
            mstrViewValueParam(View_Param.GROUPCODE) = "1"
            mstrViewValueParam(View_Param.TMCODE) = mobjupdTmcds.ToString()
            If chkUploadValuesInLakhs.Checked Then
                mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "Y"
            Else
                mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "N"
            End If
            GetDataFromServer("/RptColateralFetch", mstrViewNameParam, mstrViewValueParam, False, objDelegate, False, "")
        End If
    End Sub

    ''' <summary>
    ''' Merges uploaded limits into the preview. After the rows load, a "New Margin Limit" column is
    ''' inserted at position 3, and each row whose column-1 code is in mobjUpdLimitColl gets a
    ''' subitem at 3, which shifts its old column 3 to position 4.
    ''' </summary>
    Private Sub previewDtls(ByVal pstrResult As String)
        Try
            chkUploadValuesInLakhs.Enabled = True
            Dim objRecHelper As RecordSplitter.RecordHelper
            objRecHelper = New RecordSplitter.RecordHelper(pstrResult)

            If CInt(objRecHelper.getField(0, 0)) > 0 Then
                Cursor = Cursors.Default
                MessageBox.Show(objRecHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ctlPreview.SetMessage(objRecHelper)
                ctlPreview.Columns.Insert(3, "New Margin Limit", 150, HorizontalAlignment.Right)
                Dim strCode As String = ""
                Dim dblVal, dblLimit As Double
                dblVal = 0
                dblLimit = 0
                For Each objItem As ListViewItem In ctlPreview.Items
                    strCode = objItem.SubItems(1).Text.Trim
                    If mobjUpdLimitColl.ContainsKey(strCode) Then
                        Dim objLVSubItem As ListViewItem.ListViewSubItem
                        objLVSubItem = New ListViewItem.ListViewSubItem
                        ' The uploaded value is converted from lakhs when the upload lakhs box is
                        ' checked, so 2 becomes 200000.
                        dblVal = CDbl(mobjUpdLimitColl(strCode))
                        If chkUploadValuesInLakhs.Checked Then
                            dblVal = dblVal * 100000
                        End If
                        objLVSubItem.Text = CStr(dblVal)
                        ' The subitem name lets btnReleaseDisTm_Click tell rows that received an
                        ' uploaded limit from rows that did not.
                        objLVSubItem.Name = "NewMarginLimit"
                        objItem.SubItems.Insert(3, objLVSubItem)
                        dblLimit = CDbl(objItem.SubItems(4).Text.Trim)
                        ' The new limit is compared with the value now at position 4. A new 200000
                        ' against 250000 is drawn red, while 300000 or an equal 250000 is drawn
                        ' blue, and unmatched rows keep the default colour.
                        If dblVal < dblLimit Then
                            objItem.ForeColor = Color.Red
                        Else
                            objItem.ForeColor = Color.Blue
                        End If
                    End If
                Next

            End If
        Catch ex As Exception
        Finally
            ' Re-enables the preview controls even when the reply can't be parsed.
            chkUploadValuesInLakhs.Enabled = True
            btnViewUPload.Enabled = True
            btnPreview.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Reads "code,limit" lines. The collections are rebuilt on every upload, and a read that throws
    ''' discards them.
    ''' </summary>
    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        mobjUpdLimitColl = New Collections.Hashtable
        mobjupdTmcds = New Text.StringBuilder
        ' The upload lakhs box stays disabled from here until previewDtls re-enables it.
        chkUploadValuesInLakhs.Enabled = False
        If lblFile.Text.Trim.Length > 0 Then
            Dim objSR As StreamReader = Nothing
            Try
                Dim strRec() As String
                Dim strRecord As String
                Dim blnPrint As Boolean
                objSR = New StreamReader(lblFile.Text)
                strRecord = objSR.ReadLine()
                Do While Not strRecord Is Nothing
                    ' Only the first two comma fields are used, so "AB12,3.5,x" stores "AB12" with
                    ' "3.5" and appends "AB12,". Lines with fewer than two fields, a blank or
                    ' non-numeric second field, or an already seen code are skipped, so the first
                    ' occurrence of a code wins.
                    strRec = strRecord.Split(","c)
                    If strRec.Length >= 2 Then
                        ' blnPrint set to True marks the line as skipped.
                        If strRec(1).Trim.Length > 0 AndAlso IsNumeric(strRec(1)) Then
                            blnPrint = False
                        Else
                            blnPrint = True
                        End If
                        If blnPrint = False Then
                            If Not mobjUpdLimitColl.ContainsKey(strRec(0).Trim) Then
                                mobjUpdLimitColl.Add(strRec(0).Trim, strRec(1).Trim)
                                mobjupdTmcds.Append(strRec(0).Trim).Append(",")
                            End If
                        End If
                    End If
                    blnPrint = False
                    strRecord = objSR.ReadLine()
                Loop
                ' The preview button appears only after the whole file is read without an
                ' exception.
                btnPreview.Visible = True
            Catch ex As Exception
                mobjUpdLimitColl = Nothing
                btnPreview.Visible = False
                MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' The reader is closed after both success and failure.
                If Not objSR Is Nothing Then objSR.Close()
            End Try
        Else
            MessageBox.Show("Browse File", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Sends one /AddExchangeLimits call per checked row, with column 3 as the new limit, column 1
    ''' upper-cased as the code, margin flag "N" and no clearing limit. Field 1 of each reply is
    ''' shown as information, whatever its status.
    ''' </summary>
    Private Sub btnRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelease.Click
        If ctlPreview.CheckedItems.Count = 0 Then
            MessageBox.Show("Select Trading Member ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim strResp As String
            ' Blocks QueryToExchange while the calls run, and the flag is set back to True after
            ' the loop.
            mblnQueryToExchange = False

            For Each objItem As ListViewItem In ctlPreview.CheckedItems
                ReDim mstrLimitNameParam(9), mstrLimitValueParam(9)
                mstrLimitNameParam(SetLimit_Param.LIMITVALUE) = "LIMITVALUE"
                mstrLimitNameParam(SetLimit_Param.TMGRPCODE) = "TMGRPCODE"
                mstrLimitNameParam(SetLimit_Param.MEMBER_TYPE) = "MEMBER_TYPE"
                mstrLimitNameParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = "CLEARING_LIMIT_VALUE"
                mstrLimitNameParam(SetLimit_Param.CMELMMARGINFLAG) = "CMELMMARGINFLAG"
                mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = objItem.SubItems(3).Text.Trim
                mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "N"
                mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = UCase(objItem.SubItems(1).Text.Trim)
                mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = ""
                mstrLimitValueParam(SetLimit_Param.MEMBER_TYPE) = gstrExchLimitMemType

                strResp = GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, False, Nothing, False, "")
                Dim objRecordHelper As RecordSplitter.RecordHelper
                objRecordHelper = New RecordSplitter.RecordHelper(strResp)
                Cursor = Cursors.Default
                MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Next
            mblnQueryToExchange = True
        End If
    End Sub

    ''' <summary>
    ''' Sends every row, checked or not. Each error reply is shown, and the final message says
    ''' whether every row was released.
    ''' </summary>
    Private Sub btnReleaseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReleaseAll.Click
        ' Does nothing when the preview is empty.
        If ctlPreview.Items.Count > 0 Then
            Dim strResp, strMsg As String
            strMsg = "Released"
            mblnQueryToExchange = False
            For Each objItem As ListViewItem In ctlPreview.Items
                ReDim mstrLimitNameParam(9), mstrLimitValueParam(9)
                mstrLimitNameParam(SetLimit_Param.LIMITVALUE) = "LIMITVALUE"
                mstrLimitNameParam(SetLimit_Param.TMGRPCODE) = "TMGRPCODE"
                mstrLimitNameParam(SetLimit_Param.MEMBER_TYPE) = "MEMBER_TYPE"
                mstrLimitNameParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = "CLEARING_LIMIT_VALUE"
                mstrLimitNameParam(SetLimit_Param.CMELMMARGINFLAG) = "CMELMMARGINFLAG"
                ' Column 3 holds the uploaded limit on rows that previewDtls matched.
                mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = objItem.SubItems(3).Text.Trim
                mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "N"
                mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = UCase(objItem.SubItems(1).Text.Trim)
                mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = ""
                mstrLimitValueParam(SetLimit_Param.MEMBER_TYPE) = gstrExchLimitMemType
                strResp = GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, False, Nothing, False, "")
                Dim objRecordHelper As RecordSplitter.RecordHelper
                objRecordHelper = New RecordSplitter.RecordHelper(strResp)
                Cursor = Cursors.Default
                If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                    MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    strMsg = "Some limits were not released"
                End If
            Next
            MessageBox.Show(strMsg, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            mblnQueryToExchange = True
        End If
    End Sub

    ''' <summary>
    ''' Proceeds only when at least one row is checked, then walks every preview row and sends only
    ''' the rows that carry an uploaded limit.
    ''' </summary>
    Private Sub btnReleaseDisTm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReleaseDisTm.Click
        Dim dblLimit, dblTotalLimit As Double
        If ctlPreview.CheckedItems.Count > 0 Then
            dblLimit = 0
            dblTotalLimit = 0
            Dim strMsg As String = "Released"
            Dim strResp As String
            mblnQueryToExchange = False
            For Each objItem As ListViewItem In ctlPreview.Items
                If Not objItem.SubItems.ContainsKey("NewMarginLimit") Then Continue For
                dblLimit = CDbl(objItem.SubItems(3).Text.Trim)
                dblTotalLimit = CDbl(objItem.SubItems(4).Text.Trim)
                ' Only increases are sent: a new 300000 over 250000 goes out, while 200000 or an
                ' equal 250000 is skipped. The closing message stays "Released" unless some reply
                ' has field 0 above zero.
                If dblLimit > dblTotalLimit Then
                    ReDim mstrLimitNameParam(9), mstrLimitValueParam(9)
                    mstrLimitNameParam(SetLimit_Param.LIMITVALUE) = "LIMITVALUE"
                    mstrLimitNameParam(SetLimit_Param.TMGRPCODE) = "TMGRPCODE"
                    mstrLimitNameParam(SetLimit_Param.MEMBER_TYPE) = "MEMBER_TYPE"
                    mstrLimitNameParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = "CLEARING_LIMIT_VALUE"
                    mstrLimitNameParam(SetLimit_Param.CMELMMARGINFLAG) = "CMELMMARGINFLAG"
                    mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = CStr(dblLimit)
                    mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "N"
                    mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = UCase(objItem.SubItems(1).Text.Trim)
                    mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = ""
                    mstrLimitValueParam(SetLimit_Param.MEMBER_TYPE) = gstrExchLimitMemType

                    strResp = GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, False, Nothing, False, "")
                    Dim objRecordHelper As RecordSplitter.RecordHelper
                    objRecordHelper = New RecordSplitter.RecordHelper(strResp)
                    Cursor = Cursors.Default
                    If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                        MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        strMsg = "Some limits were not released"
                    End If
                End If
            Next
            MessageBox.Show(strMsg, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            mblnQueryToExchange = True
        Else
            MessageBox.Show("Select Trading Member ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Asks the server to query the exchange for the given collateral type. An empty type defaults
    ''' to "CM_LIMITS" for member type "C" and to "GRP_LIMITS" otherwise. The reply goes to
    ''' QueryToExchangeResp, which starts the timer that re-enables the buttons.
    ''' </summary>
    Public Sub QueryToExchange(Optional ByVal pstrLimitType As String = "")
        SyncLock Me
            ' Skipped entirely while a release loop has cleared the flag; the lock is the same one
            ' onElapsed takes.
            If mblnQueryToExchange Then
                Try
                    Dim objDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned = AddressOf QueryToExchangeResp
                    ReDim mstrRefreshNameParam(5), mstrRefreshValueParam(5)
                    mstrRefreshNameParam(Refresh_Param.COLLATERAL_QUERY_TYPE) = "COLLATERAL_QUERY_TYPE"
                    mstrRefreshNameParam(Refresh_Param.VALUES_IN_LAKHS) = "VALUES_IN_LAKHS"
                    If UCase(gstrExchLimitMemType) = "C" Then
                        If pstrLimitType = "" Then
                            pstrLimitType = "CM_LIMITS"
                        End If
                        mstrRefreshValueParam(Refresh_Param.COLLATERAL_QUERY_TYPE) = pstrLimitType
                    Else
                        If pstrLimitType = "" Then
                            pstrLimitType = "GRP_LIMITS"
                        End If
                        mstrRefreshValueParam(Refresh_Param.COLLATERAL_QUERY_TYPE) = pstrLimitType
                    End If
                    Dim strResp As String = GetDataFromServer("/GetCollaterals", mstrRefreshNameParam, mstrRefreshValueParam, False, objDelegate, False, "")
                Catch ex As Exception

                End Try
            End If
        End SyncLock
    End Sub

    Private Sub QueryToExchangeResp(ByVal pstrResponse As String)
        Try
            Dim objRecordHelper As RecordSplitter.RecordHelper
            objRecordHelper = New RecordSplitter.RecordHelper(pstrResponse)
            ' Only error replies are shown, and a successful reply is silent.
            If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' The timer starts for every reply that parses, so the query buttons come back five
            ' seconds later.
            mobjRefreshTimer.Enabled = True
            mobjRefreshTimer.Start()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each query button disables itself, shows its wait label, turns the flag on and sends its
    ''' type. Buttons 1 and 4 both send "CM_LIMITS".
    ''' </summary>
    Private Sub btnQuery1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery1.Click
        btnQuery1.Enabled = False
        lblQuery1msg.Visible = True
        mblnQueryToExchange = True
        QueryToExchange("CM_LIMITS")
    End Sub

    Private Sub btnQuery2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery2.Click
        btnQuery2.Enabled = False
        lblQuery2msg.Visible = True
        mblnQueryToExchange = True
        QueryToExchange("GRP_LIMITS")
    End Sub

    Private Sub btnQuery3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery3.Click
        btnQuery3.Enabled = False
        lblQuery3msg.Visible = True
        mblnQueryToExchange = True
        QueryToExchange("CM_DTLS")
    End Sub

    Private Sub btnQuery4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuery4.Click
        btnQuery4.Enabled = False
        lblQuer4msg.Visible = True
        mblnQueryToExchange = True
        QueryToExchange("CM_LIMITS")
    End Sub
#End Region

    Private Sub txcClientCdForSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txcClientCdForSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            searchClientCodeInList(txcClientCdForSearch.Text)
        End If
    End Sub

    ''' <summary>
    ''' Selects the first row whose column 1 equals the search text, ignoring case; only the search
    ''' text is trimmed.
    ''' </summary>
    Private Sub searchClientCodeInList(ByVal pstrClientCode As String)
        If CtlTrdMemLimits.Items.Count > 0 Then
            For Each objItem As ListViewItem In CtlTrdMemLimits.Items
                If UCase(objItem.SubItems(1).Text) = UCase(pstrClientCode.Trim) Then
                    objItem.Selected = True
                    Exit For
                End If
            Next
        End If
    End Sub


    Private Sub txtTrdClCd_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTrdClCd.KeyDown
        If e.KeyCode = Keys.Enter Then
            searchTrdCode(txtTrdClCd.Text)
        End If
    End Sub

    ''' <summary>
    ''' Runs the same search over ctlInheritedList, matching column 2.
    ''' </summary>
    Private Sub searchTrdCode(ByVal pstrTrdCode As String)
        If ctlInheritedList.Items.Count > 0 Then
            For Each objItem As ListViewItem In ctlInheritedList.Items
                If UCase(objItem.SubItems(2).Text) = UCase(pstrTrdCode.Trim) Then
                    objItem.Selected = True
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' When Enter reaches the form's KeyDown, the edit dialog opens for the selected row of
    ''' CtlTrdMemLimits, and nothing happens when no row is selected.
    ''' </summary>
    Private Sub frmCMExchangeLimit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            CtlTrdMemLimits_DoubleClick(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Each view button disables itself, and the matching refresh or display routine re-enables it
    ''' in its Finally.
    ''' </summary>
    Private Sub btnViewCmLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewCmLimit.Click
        btnViewCmLimit.Enabled = False
        RefreshTrdMemLimits()
    End Sub

    Private Sub btnViewTMLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewTMLimit.Click
        btnViewTMLimit.Enabled = False
        RefreshTrdGrpLimit()
    End Sub

    Private Sub btnViewCollateral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewCollateral.Click
        btnViewCollateral.Enabled = False
        RefreshColletralLimit()
    End Sub

    Private Sub btnViewUPload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewUPload.Click
        btnViewUPload.Enabled = False
        previewUpload()
    End Sub

End Class
