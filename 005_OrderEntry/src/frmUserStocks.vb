' Shows a user's stock holdings in a checkbox list and sends market-price square-off requests for
' some or all of them. ListMargin fills the list by sending the back office and login ids, held in
' the form's parallel name/value arrays, to the server. It then loads the reply into the list and
' the holdings date label. Those ids come from the back office control (the Find button, run
' automatically at load for normal and NRI users) or from a caller of OpenDP. Both square-off
' handlers build their own name/value arrays from list rows, post them to DpSquareOff, then click
' Find to reload the list.
Imports Constants
Imports Constants.General
Imports Constants.FormConstants
Imports RecordSplitter
Imports Utilities.UtilitiesHelper
Imports System.IO

Public Class frmUserStocks
    Implements IBaseForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmUserStocks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The header image is optional; without the file the panel keeps its default background.
        If File.Exists(Application.StartupPath & "\" & "ColumnHeader.gif") = True Then
            pnlSearch.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\" & "ColumnHeader.gif")
        End If
        ' Parameter names must be in place before any fetch, because the same Load may trigger a
        ' fetch a few lines below.
        SetNameParameters()

        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_USER_STOCKS
        ctlInheritedList.ShowSelectColumns = False
        ctlInheritedList.CheckBoxes = True

        ' Index 0 is preselected; the square-off handlers read the exchange id from this combo
        ' when they build each record.
        cboExchange.Items.Add(gobjUtilityEMS.GetExchangeString(EX_BSE_VALUE))
        cboExchange.Items.Add(gobjUtilityEMS.GetExchangeString(EX_NORVEVO_VALUE))
        cboExchange.SelectedIndex = 0

        ' Only normal and NRI users get the list fetched on open, using whatever ids the back
        ' office control holds.
        If Is_MultiFormOwner = False Then
            If gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_NORMAL _
                Or gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_NRI Then
                btnFind_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ListMargin()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#Region " Data Access "

    ''' <summary>
    ''' Positional pairs: the name at an index goes with the value at the same index. Five slots
    ''' exist, but only the two indexed by UserStock are set, so slots 2 to 4 keep no name.
    ''' </summary>
    Private mstrNameParameters(4) As String
    Private mstrValueParameters(4) As String

    ''' <summary>
    ''' Members index the parameter arrays; SIZE evaluates to 2, the count of used slots.
    ''' </summary>
    Enum UserStock
        BackOfficeId
        LoginId
        SIZE
    End Enum

    Private Sub SetNameParameters()
        mstrNameParameters(UserStock.BackOfficeId) = UserBean.f_BackOfficeId
        mstrNameParameters(UserStock.LoginId) = UserBean.f_LoginId
    End Sub

    Private Sub SetValueParametersFromControl()
        SetUserStockValues(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
    End Sub

    ''' <summary>
    ''' Every value slot is blanked first, so nothing from an earlier request survives in the unused
    ''' slots.
    ''' </summary>
    Private Sub SetUserStockValues(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)
        Dim intCtr As Integer
        For intCtr = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(intCtr) = ""
        Next
        mstrValueParameters(UserStock.BackOfficeId) = pstrBackOfficeId
        mstrValueParameters(UserStock.LoginId) = pstrLoginId
    End Sub

    ''' <summary>
    ''' Entry point for other code to show a given account's holdings. A null or blank back office
    ''' id becomes "" before it reaches the control and the request.
    ''' </summary>
    Public Sub OpenDP(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If
        ctlBackOffice.SetTxtBackOfficeId() = pstrBackOfficeId
        SetUserStockValues(pstrBackOfficeId, pstrLoginId)
        ' Lets pending window messages, such as repainting the new id, run before the blocking
        ' server call.
        System.Windows.Forms.Application.DoEvents()
        ' False keeps the ids just set from this call instead of rereading them from the back
        ' office control.
        ListMargin(False)
    End Sub

    ''' <summary>
    ''' The list is cleared before the fetch, so a failed request leaves it empty. When the argument
    ''' is True the ids are taken from the back office control first. A fetch exception shows its
    ''' message and returns False.
    ''' </summary>
    Public Function ListMargin(Optional ByVal pblnGetValuesFromControl As Boolean = True) As Boolean
        Dim dte As Date
        Dim strExpDate As String
        Dim strValue As String
        Me.Cursor = Cursors.WaitCursor

        ctlInheritedList.Items.Clear()
        Try
            If pblnGetValuesFromControl Then
                SetValueParametersFromControl()
            End If
            strValue = GetDataFromServer(UserConstants.URL_LIST_USER_STOCKS, mstrNameParameters, mstrValueParameters, False, Nothing, False, "")
        Catch objExp As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(objExp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        ' When the first segment starts with "0", the last "~" segment is a holdings date, removed
        ' before record parsing. Example: "0|ok~r1~X" gives strExpDate "X" and strValue "0|ok~r1
        ' ", with "~X" replaced by a space.
        Dim strMessages() As String = strValue.Split("~"c)
        If strMessages.Length > 0 Then
            If strMessages(0).Substring(0, 1) = "0" Then
                strExpDate = strMessages(strMessages.Length - 1)
                If strExpDate.Trim <> "" Then
                    strValue = strValue.Replace("~" & strExpDate, " ")
                End If
            End If
        End If

        Dim arr_records As New RecordHelper(strValue)
        ' A positive code in the first field of the first record means failure, and the second
        ' field holds the text shown.
        If Convert.ToInt16(arr_records.getField(0, 0)) > 0 Then
            Me.Cursor = Cursors.Default
            MessageBox.Show(arr_records.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ctlInheritedList.SetMessage(arr_records)
            ' A trailing segment of exactly "0|" is read as an unknown client; any other value is
            ' shown as the holdings date.
            If strExpDate <> "0|" Then
                Try
                    ' Text that CDate cannot parse is shown unformatted, because the conversion
                    ' error is swallowed.
                    dte = CDate(strExpDate)
                    strExpDate = Format(dte, StockConstants.EXPIRY_DATE_FORMAT)
                Catch objExp As Exception
                End Try
                lblHoldingsAsOn.Text = strExpDate
            Else
                MessageBox.Show("Client does not Exist", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                lblHoldingsAsOn.Text = ""
            End If
        End If
        Me.Cursor = Cursors.Default
    End Function

    ''' <summary>
    ''' No values are exposed through IBaseForm; any name gives Nothing.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return Nothing
    End Function

#End Region

    ''' <summary>
    ''' Squares off only the checked rows. It asks for confirmation, sends one DpSquareOff request
    ''' holding every checked row, shows any server error, then reloads the list.
    ''' </summary>
    Private Sub btnSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        Dim strMsgID, strHoldings, strBackOfficeId, strRecordString As String
        Dim strDetails As String
        Dim myarr As String()
        Dim inti, count As Integer
        Dim returnValue As String
        Dim k As Byte = 0
        count = 0
        Try
            ' An empty first row is treated as an empty list.
            If ctlInheritedList.Items(0).Text <> "" Then
                If ctlInheritedList.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select a Stock to Squareoff", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                MessageBox.Show("There is no Stock to Squareoff", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            ' This local array shadows the form-level name array, so the list request's parameters
            ' are untouched. Each row needs at most 9 slots plus one for NUMBEROFRECORDS, which
            ' fits in Count*9+4 elements.
            Dim mstrNameParameters(ctlInheritedList.CheckedItems.Count * 9 + 3) As String
            Dim mstrValuetoServer(ctlInheritedList.CheckedItems.Count * 9 + 3) As String
            Dim mintCount As Integer = 0

            If MessageBox.Show("Are you sure you want to SquareOff at Market Price ", "DP SquareOff", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                For inti = 0 To ctlInheritedList.CheckedItems.Count - 1
                    With ctlInheritedList
                        ' The write index is inti + mintCount. For row 0 the five fixed fields
                        ' take slots 0 to 4, three column fields take 5 to 7, and the transaction
                        ' code takes 8.
                        mstrNameParameters(inti + mintCount) = "OEDestination" & CStr(inti)
                        mstrValuetoServer(inti + mintCount) = gobjUtilityEMS.GetExchangeId(cboExchange)
                        mintCount += 1
                        mstrNameParameters(inti + mintCount) = "OEMarket" & CStr(inti)
                        mstrValuetoServer(inti + mintCount) = MKT_EQUITY_VALUE
                        mintCount += 1
                        mstrNameParameters(inti + mintCount) = "OESegment" & CStr(inti)
                        mstrValuetoServer(inti + mintCount) = SGT_EQUITY_VALUE
                        mintCount += 1
                        mstrNameParameters(inti + mintCount) = "INTRADELV" & CStr(inti)
                        mstrValuetoServer(inti + mintCount) = "Y"
                        mintCount += 1
                        mstrNameParameters(inti + mintCount) = "Account" & CStr(inti)
                        mstrValuetoServer(inti + mintCount) = ctlBackOffice.SubUserBackOfficeId
                        mintCount += 1

                        ' Columns are matched by header text, ignoring case. A header that is
                        ' absent adds no field, so that row uses fewer slots.
                        For k = 0 To .Columns.Count - 1
                            If .Columns(k).Text.ToUpper = "Token".ToUpper Then
                                mstrNameParameters(inti + mintCount) = "OEToken" & CStr(inti)
                                mstrValuetoServer(inti + mintCount) = .CheckedItems(inti).SubItems(k).Text
                                mintCount += 1
                            End If
                            If .Columns(k).Text.ToUpper = "UserId".ToUpper Then
                                mstrNameParameters(inti + mintCount) = "OEUSID" & CStr(inti)
                                mstrValuetoServer(inti + mintCount) = .CheckedItems(inti).SubItems(k).Text
                                mintCount += 1
                            End If
                            If .Columns(k).Text.ToUpper = "Net Available".ToUpper Then
                                mstrNameParameters(inti + mintCount) = "Qty" & CStr(inti)
                                mstrValuetoServer(inti + mintCount) = .CheckedItems(inti).SubItems(k).Text
                                mintCount += 1
                            End If
                        Next
                        ' mintCount is not bumped here; the next row's higher inti moves the index
                        ' one past this slot, so row 1 starts at 0+1+8 = 9.
                        mstrNameParameters(inti + mintCount) = "OETransactionCode" & CStr(inti)
                        mstrValuetoServer(inti + mintCount) = "2000"

                        strDetails = strMsgID & "|" & strBackOfficeId & "|" & strHoldings
                        strRecordString = strDetails & "~" & strRecordString
                        count = count + 1
                    End With
                Next


                ' After the loop inti equals the row count. With full rows the index is Count +
                ' 8*Count = 9*Count, right after the last transaction code.
                mstrNameParameters(inti + mintCount) = "NUMBEROFRECORDS"
                mstrValuetoServer(inti + mintCount) = CStr(count)
                returnValue = GetDataFromServer("DpSquareOff", mstrNameParameters, mstrValuetoServer, False, Nothing, False, "")
                myarr = returnValue.Split("|"c)
                ' A reply whose first "|" field is "1" is an error, with the message in the second
                ' field. The list is reloaded in either case.
                If myarr(0) = "1" Then
                    Me.Cursor = Cursors.Default
                    MessageBox.Show(myarr(1).ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                ' Refreshes the list through ListMargin, using the ids now in the back office
                ' control.
                Call btnFind.PerformClick()
            End If
        Catch Exp As Exception
            ' Failures are traced and shown to the user.
            Trace.WriteLine("frmUserStocks btnSquareOff_Click Exception = " + Exp.Message)
            Me.Cursor = Cursors.Default
            MessageBox.Show(Exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Like the checked-row square-off, but it sends every row in the list, with the same slot
    ''' layout of up to 9 per row.
    ''' </summary>
    Private Sub btnSquareOffAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOffAll.Click
        Dim strMsgID, strHoldings, strBackOfficeId, strRecordString As String
        Dim strDetails As String
        Dim myarr As String()
        Dim inti, count As Integer
        Dim returnValue As String
        Dim k As Byte = 0
        count = 0
        Try
            If ctlInheritedList.Items(0).Text = "" Then
                MessageBox.Show("There is no Stock to SquareoffAll", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            ' Sized from all items rather than checked ones, so the same Count*9+4 capacity holds
            ' for every row.
            Dim mstrNameParameters(ctlInheritedList.Items.Count * 9 + 3) As String
            Dim mstrValuetoServer(ctlInheritedList.Items.Count * 9 + 3) As String
            Dim mintCount As Integer = 0

            If MessageBox.Show("Are you sure you want to SquareOffAll at Market Price ", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                For inti = 0 To ctlInheritedList.Items.Count - 1
                    With ctlInheritedList
                        mstrNameParameters(inti + mintCount) = "OEDestination" & CStr(inti)
                        mstrValuetoServer(inti + mintCount) = gobjUtilityEMS.GetExchangeId(cboExchange)
                        mintCount += 1
                        mstrNameParameters(inti + mintCount) = "OEMarket" & CStr(inti)
                        mstrValuetoServer(inti + mintCount) = MKT_EQUITY_VALUE
                        mintCount += 1
                        mstrNameParameters(inti + mintCount) = "OESegment" & CStr(inti)
                        mstrValuetoServer(inti + mintCount) = SGT_EQUITY_VALUE
                        mintCount += 1
                        mstrNameParameters(inti + mintCount) = "Account" & CStr(inti)
                        mstrValuetoServer(inti + mintCount) = ctlBackOffice.SubUserBackOfficeId
                        mintCount += 1
                        For k = 0 To .Columns.Count - 1
                            If .Columns(k).Text.ToUpper = "Token".ToUpper Then
                                mstrNameParameters(inti + mintCount) = "OEToken" & CStr(inti)
                                mstrValuetoServer(inti + mintCount) = .Items(inti).SubItems(k).Text
                                mintCount += 1
                            End If
                            If .Columns(k).Text.ToUpper = "UserId".ToUpper Then
                                mstrNameParameters(inti + mintCount) = "OEUSID" & CStr(inti)
                                mstrValuetoServer(inti + mintCount) = .Items(inti).SubItems(k).Text
                                mintCount += 1
                            End If
                            If .Columns(k).Text.ToUpper = "Net Available".ToUpper Then
                                mstrNameParameters(inti + mintCount) = "Qty" & CStr(inti)
                                mstrValuetoServer(inti + mintCount) = .Items(inti).SubItems(k).Text
                                mintCount += 1
                            End If
                            ' Unlike the checked-row version, INTRADELV is sent only when a
                            ' "Delv/Intra Day" column exists, and always with the value "Y".
                            If .Columns(k).Text.ToUpper = "Delv/Intra Day".ToUpper Then
                                mstrNameParameters(inti + mintCount) = "INTRADELV" & CStr(inti)
                                mstrValuetoServer(inti + mintCount) = "Y"
                                mintCount += 1
                            End If
                        Next
                        mstrNameParameters(inti + mintCount) = "OETransactionCode" & CStr(inti)
                        mstrValuetoServer(inti + mintCount) = "2000"

                        strDetails = strMsgID & "|" & strBackOfficeId & "|" & strHoldings
                        strRecordString = strDetails & "~" & strRecordString
                        count = count + 1
                    End With
                Next

                ' Same index arithmetic as the checked-row version: with full rows this lands on
                ' slot 9*Count.
                mstrNameParameters(inti + mintCount) = "NUMBEROFRECORDS"
                mstrValuetoServer(inti + mintCount) = CStr(count)
                returnValue = GetDataFromServer("DpSquareOff", mstrNameParameters, mstrValuetoServer, False, Nothing, False, "")
                myarr = returnValue.Split("|"c)
                If myarr(0) = "1" Then
                    Me.Cursor = Cursors.Default
                    MessageBox.Show(myarr(1).ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                ' The list is refetched so rows squared off by the server drop out or show their
                ' new quantities.
                Call btnFind.PerformClick()
            End If
        Catch Exp As Exception
            Trace.WriteLine("frmUserStocks btnSquareoffAll_Click Exception = " + Exp.Message)
            Me.Cursor = Cursors.Default
            MessageBox.Show(Exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
