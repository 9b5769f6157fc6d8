Imports System.IO

''' <summary>
''' Sends a file of orders to the server in one request (/UploadBulkOrders). The first line of the
''' file names the order fields with the names /AddOrder takes (OrderBean: ORToken, ORDestination,
''' ORMarket, ORBuySellIndicator, ORVolume, ORPrice, ..., USBackOfficeId); every later line is one
''' order, the values comma separated in the same order. The server holds the orders until they are
''' released from the order book (BulkOrderMode RELEASE).
''' </summary>
Public Class frmUploadBulkOrders

    Private mstrColumnNames() As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim lobjOpenDialog As New OpenFileDialog
        lobjOpenDialog.Filter = "Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
        If lobjOpenDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
        txtFileName.Text = lobjOpenDialog.FileName
        LoadOrders(lobjOpenDialog.FileName)
    End Sub

    ''' <summary>
    ''' Shows the file's orders, one row each under the field names of its first line. A line with
    ''' another number of values than the first rejects the whole file.
    ''' </summary>
    Private Sub LoadOrders(ByVal pstrFileName As String)
        Dim lstrValues() As String
        Dim lintLineNumber As Integer = 0

        lvwOrders.Items.Clear()
        lvwOrders.Columns.Clear()
        mstrColumnNames = Nothing
        Try
            For Each lstrLine As String In File.ReadAllLines(pstrFileName)
                lintLineNumber += 1
                If lstrLine.Trim.Length = 0 Then Continue For
                lstrValues = lstrLine.Split(","c)
                For lintIndex As Integer = 0 To lstrValues.Length - 1
                    lstrValues(lintIndex) = lstrValues(lintIndex).Trim
                Next
                If mstrColumnNames Is Nothing Then
                    mstrColumnNames = lstrValues
                    For Each lstrName As String In mstrColumnNames
                        lvwOrders.Columns.Add(lstrName, 90, HorizontalAlignment.Left)
                    Next
                ElseIf lstrValues.Length <> mstrColumnNames.Length Then
                    lvwOrders.Items.Clear()
                    MessageBox.Show("Line " & lintLineNumber & " has " & lstrValues.Length & " values, the first line names " & mstrColumnNames.Length & " fields.", MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                Else
                    lvwOrders.Items.Add(New ListViewItem(lstrValues))
                End If
            Next
        Catch objExp As Exception
            lvwOrders.Items.Clear()
            MessageBox.Show("Error in reading " & pstrFileName & " : " & objExp.Message, MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        btnUpload.Enabled = lvwOrders.Items.Count > 0
    End Sub

    ''' <summary>
    ''' Sends rowcount and, for order i, each field as name & i (ORToken0, ORVolume0, ORToken1, ...),
    ''' the way SendArbitrageOrder numbers its legs.
    ''' </summary>
    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        Dim lintRows As Integer = lvwOrders.Items.Count
        Dim lintIndex As Integer = 1
        Dim lobjRecordHelper As RecordSplitter.RecordHelper

        If lintRows = 0 OrElse mstrColumnNames Is Nothing Then
            MessageBox.Show("There are no Orders to Upload", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim lstrNames(lintRows * mstrColumnNames.Length + 2) As String
        Dim lstrValues(lintRows * mstrColumnNames.Length + 2) As String
        lstrNames(0) = Constants.UserConstants.PARAMROWCOUNT
        lstrValues(0) = CStr(lintRows)
        For lintRow As Integer = 0 To lintRows - 1
            For lintColumn As Integer = 0 To mstrColumnNames.Length - 1
                lstrNames(lintIndex) = mstrColumnNames(lintColumn) & lintRow
                lstrValues(lintIndex) = lvwOrders.Items(lintRow).SubItems(lintColumn).Text
                lintIndex += 1
            Next
        Next

        Me.Cursor = Cursors.WaitCursor
        btnUpload.Enabled = False
        Try
            lobjRecordHelper = New RecordSplitter.RecordHelper(GetDataFromServer(Constants.OrderConstants.URL_UPLOAD_BULK_ORDERS, lstrNames, lstrValues, False, Nothing, False, ""))
            Me.Cursor = Cursors.Default
            If lobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                lvwOrders.Items.Clear()
                MessageBox.Show(lobjRecordHelper.getField(0, 1), MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(lobjRecordHelper.getField(0, 1), MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Finally
            Me.Cursor = Cursors.Default
            btnUpload.Enabled = lvwOrders.Items.Count > 0
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
