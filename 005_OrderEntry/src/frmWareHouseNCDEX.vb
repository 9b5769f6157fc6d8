' Searches warehouse records by location name, symbol and a deleted flag, and shows the selected
' record's fields in read-only text boxes. The Find button sends the search to the server and the
' reply fills the list control. Each record is also stored in a hashtable under a comma-joined key
' built from three of its fields. Selecting a list row rebuilds that key from the row's sub-items
' and copies the matching stored record into the detail boxes, so a search must succeed before a
' selection shows anything. Clear All empties the search boxes, the list and the detail boxes.
Option Explicit On 

Imports GUI

Partial Public Class frmWareHouseNCDEX

    ''' <summary>
    ''' Parsed server reply of the latest search; it is reset to Nothing at the start of each search
    ''' and on exit.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Map from record key to WarehouseDetails, built by the latest successful search. It is
    ''' replaced only when the server reports status 0, so an error reply leaves the previous map in
    ''' place while the list is cleared.
    ''' </summary>
    Private mobjWarehouseDetails As Hashtable

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Reads the status, message and record count from header row 0 of the reply, then reads the
    ''' record rows that follow the header. Any exception, including a parse failure or a duplicate
    ''' key in the hashtable, is shown in a message box and ends the search early.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim lngCounter As Integer
        Dim lngMaxRecords As Integer
        Dim strId As String
        Dim strSeries As String
        Dim strLocation As String
        Dim strSymbol As String
        Dim strLocationName As String
        Dim strSymbolName As String
        Dim strDeleteFlag As String

        ' The arrays hold five slots, but only the first three are filled; the last two stay
        ' Nothing.
        Dim strFields(4) As String
        Dim strValues(4) As String
        Dim strRequestString As String

        Dim objWarehouseDetail As WarehouseDetails
        Cursor.Current = Cursors.WaitCursor
        Me.ctlInheritedList.Items.Clear()

        Try

            mobjRecordHelper = Nothing

            Me.ctlInheritedList.Items.Clear()

            strLocationName = Trim(Me.txtSearchByLocation.Text)
            strSymbolName = Trim(Me.txtSearchBySymbol.Text)
            ' Left as Nothing when unchecked, so the delete-flag field is sent with no value.
            If Me.chkDeletedFlag.Checked Then
                strDeleteFlag = "y"
            End If

            strFields(0) = Constants.WarehouseBean.f_LocationName
            strValues(0) = strLocationName

            strFields(1) = Constants.WarehouseBean.f_Symbol
            strValues(1) = strSymbolName
            strFields(2) = Constants.WarehouseBean.f_DeleteFlag
            strValues(2) = strDeleteFlag

            strRequestString = modMDI.GetDataFromServer(Constants.WarehouseBean.SERVLET_LIST_WAREHOUSE_DETAILS, strFields, strValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(strRequestString)
            ' The record count is field 2 of row 0; Convert.ToInt16 throws for values outside the
            ' Int16 range.
            lngMaxRecords = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            ' A nonzero status in field 0 of row 0 means an error, and field 1 holds the text that
            ' is shown.
            If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
                MessageBox.Show(mobjRecordHelper.getField(0, 1), "Warehouse Details", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                'Initialize the hashtable.
                mobjWarehouseDetails = New Hashtable
                If lngMaxRecords > 0 Then

                    Me.ctlInheritedList.SetMessage(strRequestString)
                    ' Columns 0, 2, 4 and 5 are hidden by zero width; columns 1 and 3 split the
                    ' width, each getting half of it minus 2.
                    Me.ctlInheritedList.Columns(0).Width = 0
                    Me.ctlInheritedList.Columns(1).Width = Me.ctlInheritedList.Width / 2 - 2
                    Me.ctlInheritedList.Columns(2).Width = 0
                    Me.ctlInheritedList.Columns(3).Width = Me.ctlInheritedList.Width / 2 - 2
                    Me.ctlInheritedList.Columns(4).Width = 0
                    Me.ctlInheritedList.Columns(5).Width = 0
                    If Me.ctlInheritedList.Items.Count > 0 Then
                        Me.btnClearAll.Enabled = True
                    End If

                    ' Records follow five header rows, so with a count of 3 the loop reads rows 5,
                    ' 6 and 7.
                    For lngCounter = 5 To lngMaxRecords + 4

                        strSeries = mobjRecordHelper.getField(lngCounter, 0)
                        strLocationName = mobjRecordHelper.getField(lngCounter, 1)
                        strSymbol = mobjRecordHelper.getField(lngCounter, 2)
                        strLocation = mobjRecordHelper.getField(lngCounter, 3)
                        strId = mobjRecordHelper.getField(lngCounter, 5)
                        ' The key is field 1 & "," & field 3 & "," & field 2. ShowWareHouseDetails
                        ' rebuilds it from list sub-items 1, 3 and 2, so both places must use the
                        ' same fields and separator.
                        strSymbolName = strLocationName & "," & strLocation & "," & strSymbol
                        ' Arguments are record fields 5, 1, 2, 0 and 4, taken as id, location
                        ' name, symbol, series and delete flag.
                        objWarehouseDetail = New WarehouseDetails(strId, strLocationName, strSymbol, strSeries, mobjRecordHelper.getField(lngCounter, 4))
                        ' Hashtable.Add throws if two records build the same key; the exception is
                        ' caught below and the remaining records are not stored.
                        mobjWarehouseDetails.Add(strSymbolName, objWarehouseDetail)
                    Next lngCounter
                Else

                    EnableDisableButtons()
                    ' The loop has not run on this path, so these variables still hold the trimmed
                    ' search texts.
                    MessageBox.Show("No Data Is Found For the Search String " & strLocationName & " " & strSymbolName, "Warehouse Details", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If
            End If
        Catch excep As Exception
            MessageBox.Show(excep.ToString, "Warehouse NCDEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Runs after the Try, so an empty list after an exception or an error reply also flips
        ' Clear All. After a no-data reply the button is flipped once above and once here.
        If Me.ctlInheritedList.Items.Count <= 0 Then
            EnableDisableButtons()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clears the search boxes, the list and each cmpTextbox placed directly in the detail group;
    ''' the hashtable from the last search is kept.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        Cursor.Current = Cursors.WaitCursor
        Try

            Me.txtSearchByLocation.Clear()
            Me.txtSearchBySymbol.Clear()
            Me.ctlInheritedList.Items.Clear()
            Dim objControl As Control
            Dim objTextBox As cmpTextbox
            ' Only direct children of the group are visited, so text boxes inside nested
            ' containers are not cleared.
            For Each objControl In Me.grpWarehouseDetails.Controls
                If TypeOf objControl Is cmpTextbox Then
                    objTextBox = objControl
                    objTextBox.Clear()
                End If
            Next
            EnableDisableButtons()
        Catch expExp As Exception
            MessageBox.Show(expExp.ToString, "Warehouse NCDEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        mobjRecordHelper = Nothing
        Me.Close()
    End Sub


    ''' <summary>
    ''' Toggles Clear All rather than setting it, so the result depends on the button's state before
    ''' the call; the function returns Nothing.
    ''' </summary>
    Public Function EnableDisableButtons()
        Me.btnClearAll.Enabled = Not Me.btnClearAll.Enabled
    End Function

    ''' <summary>
    ''' Holds one record's fields for the detail boxes. It inherits ListViewItem but is only stored
    ''' in the hashtable here, and its constructor sets no item text.
    ''' </summary>
    Class WarehouseDetails
        Inherits ListViewItem
        Private mstrWarehouseId As String
        Private mstrWarehouseLocationName As String
        Private mstrSymbol As String
        Private mstrSeries As String
        Private mstrDeleteFlag As String
        Public Sub New(ByVal pstrWarehouseID As String, ByVal pstrWarehouseLocationName As String, ByVal pstrsymbol As String, ByVal pstrSeries As String, ByVal pstrDeleteFlag As String)
            mstrWarehouseId = pstrWarehouseID
            mstrWarehouseLocationName = pstrWarehouseLocationName
            mstrSymbol = pstrsymbol
            mstrSeries = pstrSeries
            mstrDeleteFlag = pstrDeleteFlag
        End Sub
        Public Property WarehouseID() As String
            Get
                Return mstrWarehouseId
            End Get
            Set(ByVal Value As String)
                mstrWarehouseId = Value
            End Set
        End Property
        Public Property WarehouseLocationName() As String
            Get
                Return mstrWarehouseLocationName
            End Get
            Set(ByVal Value As String)
                mstrWarehouseLocationName = Value
            End Set
        End Property
        Public Property Symbol() As String
            Get
                Return mstrSymbol
            End Get
            Set(ByVal Value As String)
                mstrSymbol = Value
            End Set
        End Property
        Public Property Series() As String
            Get
                Return mstrSeries
            End Get
            Set(ByVal Value As String)
                mstrSeries = Value
            End Set
        End Property
        Public Property Deleteflag() As String
            Get
                Return mstrDeleteFlag
            End Get
            Set(ByVal Value As String)
                mstrDeleteFlag = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Clear All starts disabled and the detail group is disabled, so its text boxes only display
    ''' the selected record.
    ''' </summary>
    Private Sub frmWareHouseNCDEX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.btnClearAll.Enabled = False
        Me.ctlInheritedList.Columns.Add("Symbol", CInt(Me.ctlInheritedList.Width / 2 - 2), HorizontalAlignment.Left)
        Me.ctlInheritedList.Columns.Add("Location Name", CInt(Me.ctlInheritedList.Width / 2 - 2), HorizontalAlignment.Center)
        Me.grpWarehouseDetails.Enabled = False
    End Sub

    ''' <summary>
    ''' Also fires when the selection is cleared; ShowWareHouseDetails then finds no selected row
    ''' and changes nothing.
    ''' </summary>
    Private Sub ctlInheritedList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.SelectedIndexChanged
        Try
            ShowWareHouseDetails()
        Catch excep As Exception
            MessageBox.Show(excep.ToString, "Warehouse NCDEX", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' With several rows selected, the key comes from the last one. With none selected, the key
    ''' stays Nothing, which VB compares equal to an empty string, so the detail boxes keep their
    ''' previous values.
    ''' </summary>
    Public Function ShowWareHouseDetails()
        Dim strSymbolName As String
        Dim objWarehouseDetail As WarehouseDetails
        Dim strSeries, strLocation As String
        Dim lstView As ListViewItem
        For Each lstView In Me.ctlInheritedList.SelectedItems
            strLocation = lstView.SubItems(1).Text
            strSeries = lstView.SubItems(3).Text
            strSymbolName = strLocation & "," & strSeries & "," & lstView.SubItems(2).Text
        Next

        If strSymbolName <> "" Then

            ' A row whose rebuilt key is not in the hashtable leaves the detail boxes unchanged.
            If mobjWarehouseDetails.ContainsKey(strSymbolName) Then
                objWarehouseDetail = mobjWarehouseDetails.Item(strSymbolName)
                objWarehouseDetail = objWarehouseDetail
                Me.txtWarehouseID.Text = objWarehouseDetail.WarehouseID
                Me.txtLocationName.Text = objWarehouseDetail.WarehouseLocationName
                Me.txtSymbol.Text = objWarehouseDetail.Symbol
                Me.txtSeries.Text = objWarehouseDetail.Series
                Me.txtDeleteFlag.Text = objWarehouseDetail.Deleteflag
            End If
        End If
    End Function
End Class
