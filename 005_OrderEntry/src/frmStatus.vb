Imports GUI
Imports InheritedList
Imports RecordSplitter
Imports Constants

''' <summary>
''' Lists market segments with their session status. At most one row is checked at a time; its
''' status is picked from a floating list box, and Update sends that row's exchange, market and
''' status.
''' </summary>
Public Class frmStatus
    Dim mobjRecordHelper As RecordHelper
    Dim lbxStatus As ListBox
    Dim mstrPreviousStatus As String
    Dim mstrCurrentStatus As String
    ''' <summary>
    ''' Same column as INDEX.STATUS (3); both must follow the column order returned by the list
    ''' servlet.
    ''' </summary>
    Const INDEX_STATUS As Integer = 3
    ''' <summary>
    ''' True only while ItemCheck unchecks the other rows itself, so the nested ItemCheck calls skip
    ''' the save prompt.
    ''' </summary>
    Dim mblnItemChecked As Boolean

    Public Enum INDEX
        ID = 0
        EXCHANGE = 1
        MARKET = 2
        STATUS = 3
    End Enum

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Call Proc to fill Listview  
        Call FillListview()

        btnEdit.Enabled = False
        btnRefresh.Enabled = True

        'Call procedure to fill listBox, which gets overlapped on Status column in listview. 
        Call DesignStatusListBox()

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim arrStrParam(6) As String
        Dim arrstrValue(6) As String
        Dim strData As String
        Dim strMsg As String

        ' Only CheckedItems(0) is read below; ItemCheck keeps at most one row checked.
        If ctlInheritedList.CheckedItems.Count = 0 Then
            MessageBox.Show("Please Select a record to update", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        ' Names and values pair by index; only slots 0 to 2 are filled.
        arrStrParam(0) = StatusBean.f_ExId
        arrStrParam(1) = StatusBean.f_ExSegmentId
        arrStrParam(2) = StatusBean.f_Status


        ' The grid holds display text; the values sent are looked up from that text.
        arrstrValue(0) = gobjUtilityEMS.GetExchangeId(ctlInheritedList.CheckedItems(0).SubItems(INDEX.EXCHANGE).Text)
        arrstrValue(1) = gobjUtilityEMS.GetMarketId(ctlInheritedList.CheckedItems(0).SubItems(INDEX.MARKET).Text)
        ' Status text becomes its numeric code through GetStatusValue.
        arrstrValue(2) = CStr(GetStatusValue(ctlInheritedList.CheckedItems(0).SubItems(INDEX.STATUS).Text))

        Try
            strData = modMDI.GetDataFromServer(StatusBean.SERVLET_EDIT_STATUS, arrStrParam, arrstrValue, False, Nothing, False, "")
        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Restore the cursor before leaving, or the wait cursor stays on the form.
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Me.Cursor = Cursors.Default

        ' Reply row 0: field 0 is a result code (non-zero means failure) and field 1 is the
        ' message shown in either case. CDbl throws if field 0 is not numeric.
        Me.mobjRecordHelper = New RecordHelper(strData)

        '+++++++++++++++++++++++++++++++++++++++++++++++
        'Check for success of operation of servlet.
        If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
            MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Call MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

        'Call Proc to fill Listview 
        Call FillListview()
        ' After the reload no row is checked, so Update stays off until one is checked again.
        btnEdit.Enabled = False
        btnRefresh.Enabled = True

    End Sub

    ''' <summary>
    ''' Loads all segments; the parameter arrays are passed empty.
    ''' </summary>
    Private Sub FillListview()
        Dim arrStrColumnNames(2) As String
        Dim arrstrColumnValues(2) As String
        Dim strData As String
        Dim strMsg As String

        Me.Cursor = Cursors.WaitCursor

        Try
            strData = modMDI.GetDataFromServer(Constants.StatusBean.SERVLET_LIST_STATUS, arrStrColumnNames, arrstrColumnValues, False, Nothing, False, "")
        Catch exp As Exception
            MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Me.Cursor = Cursors.Default

        mobjRecordHelper = New RecordHelper(strData)

        '+++++++++++++++++++++++++++++++++++++++++++++++
        'Check for success of operation of servlet.
        If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
            MessageBox.Show(mobjRecordHelper.getField(0, 1).ToString(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else

            ' Reached only on success; an error reply leaves the old rows in place.
            ctlInheritedList.Clear()

            Call Me.ctlInheritedList.SetMessage(strData)
            ctlInheritedList.Columns(0).Width = 20
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck is raised before the state changes, so CheckedItems does not yet include e.Index.
    ''' If the checked row's status was changed, a prompt appears: Yes cancels the new check so
    ''' Update can send the edit, and No puts back the previous status.
    ''' </summary>
    Private Sub ctlInheritedList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ctlInheritedList.ItemCheck
        Dim dlgResult As DialogResult
        Dim i As Integer
        Dim j As Integer

        If ctlInheritedList.CheckedItems.Count <> 0 Then

            If (mstrPreviousStatus <> "" Or Not mstrPreviousStatus Is Nothing) And mstrPreviousStatus <> mstrCurrentStatus Then
                'Reason of IF: ANd because the Items Check Event gets called twice,

                If Not mblnItemChecked Then 'We here guard against the event of being called twice
                    dlgResult = MessageBox.Show("Do you want to save the changes?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If dlgResult = DialogResult.Yes Then
                        ' Keeps the edited row as the only checked one.
                        e.NewValue = CheckState.Unchecked
                        ctlInheritedList.Items(e.Index).Checked = False
                        Exit Sub
                    Else
                        'Fetching checked listItem's Status
                        For i = 0 To ctlInheritedList.Items.Count - 1
                            If ctlInheritedList.Items(i).Checked = True Then
                                'if user has not chosen anything the apply the prev status to the subitem of the listview
                                'setting status of checked item to previous status of item
                                ctlInheritedList.Items(i).SubItems(3).Text = mstrPreviousStatus
                            End If
                        Next
                    End If
                End If
            End If
        End If


        'This code is to enter the event only onceone time
        'Reason for the code: The problem was that the code executes andcould update the listview's item's subItems io ts previous status 
        'whatever has been assigned by the user to the Listview's Item's SubItem
        For j = 0 To ctlInheritedList.Items.Count - 1
            ' Unchecking a row raises ItemCheck again; the flag makes that nested call skip the
            ' prompt.
            If j <> e.Index Then
                'This is to ensure the event of another getting called when the items are getting set as unchecked
                mblnItemChecked = True
                ctlInheritedList.Items(j).Checked = False
            End If
        Next
        mblnItemChecked = False

        'End of the guard code here

        'This statement is to assing the previous as the Status of the Listview's Item's SubItem(3)
        mstrPreviousStatus = ctlInheritedList.Items(e.Index).SubItems(3).Text
        ' Equal values mean no pending change until SetSelectedStatus sets mstrCurrentStatus.
        mstrCurrentStatus = mstrPreviousStatus
        btnEdit.Enabled = (e.NewValue = CheckState.Checked)
        ' Refresh stays off while a row is checked.
        btnRefresh.Enabled = Not btnEdit.Enabled

    End Sub

    ''' <summary>
    ''' The list box lives inside the list view and stays hidden until the status cell of the
    ''' checked row is clicked.
    ''' </summary>
    Private Sub DesignStatusListBox()

        'Dimensioning the ListBox
        lbxStatus = New ListBox()

        'Call procedure to fill listbox with pre-defined Status
        Call FillListBoxStatus()

        'Adding listbox to control
        lbxStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lbxStatus.Name = "lbxStatus"
        ctlInheritedList.FullRowSelect = False
        ctlInheritedList.Controls.Add(lbxStatus)
        lbxStatus.Visible = False

    End Sub

    ''' <summary>
    ''' Gives the display order only. Every item added here also needs a case in GetStatusValue.
    ''' </summary>
    Private Sub FillListBoxStatus()

        'Adding items to the list box. 
        lbxStatus.Items.Add(Constants.General.STATUS_PREOPEN)
        lbxStatus.Items.Add(Constants.General.STATUS_OPEN)
        lbxStatus.Items.Add(Constants.General.STATUS_OPENING)
        lbxStatus.Items.Add(Constants.General.STATUS_POSTCLOSE)
        lbxStatus.Items.Add(Constants.General.STATUS_DAYEND)
        lbxStatus.Items.Add(Constants.General.STATUS_CLOSE)
        lbxStatus.Items.Add(Constants.General.STATUS_POSTCLOSE)
    End Sub

    ''' <summary>
    ''' Exact text match against the same constants listed in lbxStatus.
    ''' </summary>
    Private Shared Function GetStatusValue(ByVal pstrStatus As String) As Integer
        Select Case pstrStatus
            Case Constants.General.STATUS_PREOPEN
                Return Constants.General.STATUS_PREOPEN_VALUE
            Case Constants.General.STATUS_OPEN
                Return Constants.General.STATUS_OPEN_VALUE
            Case Constants.General.STATUS_OPENING
                Return Constants.General.STATUS_OPENING_VALUE
            Case Constants.General.STATUS_POSTCLOSE
                Return Constants.General.STATUS_POSTCLOSE_VALUE
            Case Constants.General.STATUS_DAYEND
                Return Constants.General.STATUS_DAYEND_VALUE
            Case Constants.General.STATUS_CLOSE
                Return Constants.General.STATUS_CLOSE_VALUE
            Case Constants.General.STATUS_POSTCLOSE
                Return Constants.General.STATUS_POSTCLOSE_VALUE
        End Select
    End Function

    ''' <summary>
    ''' If mstrCurrentStatus differs from mstrPreviousStatus, checking another row prompts to save.
    ''' </summary>
    Private Sub SetSelectedStatus(ByVal sender As Object, ByVal e As System.EventArgs)
        'On selecting an item, the listviews subItem status gets updated to the selected value of listbox
        ctlInheritedList.CheckedItems(0).SubItems(INDEX_STATUS).Text = CStr(lbxStatus.SelectedItem)
        mstrCurrentStatus = CStr(lbxStatus.SelectedItem)
        lbxStatus.Visible = False
    End Sub

    Private Sub ctlInheritedList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlInheritedList.MouseDown

        If ctlInheritedList.CheckedItems.Count > 0 Then
            Dim intColumnTopPos As Integer
            Dim intColumnBottomPos As Integer
            Dim intStatusColumnTopPos As Integer 'To make the ListBox of the size of the column
            Dim intStatusColummBottomPos As Integer 'To make the ListBox of the size of the column
            Dim objCheckedItem As ListViewItem = ctlInheritedList.CheckedItems(0)

            'Getting the Coordinates for the Status column
            intColumnTopPos = objCheckedItem.Bounds.Top
            intColumnBottomPos = objCheckedItem.Bounds.Bottom

            'Calculating the checked Item's Column width
            intStatusColumnTopPos = ctlInheritedList.Columns(0).Width + ctlInheritedList.Columns(1).Width + ctlInheritedList.Columns(2).Width
            intStatusColummBottomPos = intStatusColumnTopPos + ctlInheritedList.Columns(3).Width

            'Determining the size of ListBoxStatus
            lbxStatus.Width = intStatusColummBottomPos - intStatusColumnTopPos
            lbxStatus.Height = 100

            'Determine where to place the list
            lbxStatus.Location = New System.Drawing.Point(intStatusColumnTopPos, objCheckedItem.Bounds.Bottom)

            'Show the listbox when user is clicked on the status column in the listview's selectedItem's subItem
            If e.X > intStatusColumnTopPos And e.X < intStatusColummBottomPos _
                And e.Y > intColumnTopPos And e.Y < intColumnBottomPos Then
                lbxStatus.Visible = True
                lbxStatus.BringToFront()
                AddHandler lbxStatus.SelectedIndexChanged, AddressOf SetSelectedStatus
            Else
                lbxStatus.Visible = False
            End If
        End If

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        'Adding code to disabled btnEdit when btnRefresh is clicked
        ' to enter the i.e. to disable the user from entering another status before he clicks edit
        btnEdit.Enabled = False
        ' Both buttons are off during the reload.
        btnRefresh.Enabled = False
        Call FillListview()
        btnEdit.Enabled = False
        btnRefresh.Enabled = True

    End Sub
End Class
