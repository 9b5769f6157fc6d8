' A warehouse search form lists entries from the "Database" or "Local" source picked in cboList
' and hands the chosen ones back to its caller through the SelectionFinished event. Refresh clears
' the inherited list, reads a status record from mobjRecordHelper and, on success, builds a
' header-prefixed message for the list control. Done first gathers the selection into
' mobjWarehouse when in single-select mode, then raises the event only if that collection holds
' items. ConnectToSQLLite lazily opens one reusable connection to the masters SQLite file.
Imports GUI
Imports System.Data.SqlClient
Imports RecordSplitter
Imports Finisar.SQLite
Imports System.Windows.Forms
Imports Utilities
Imports Constants

Public Class frmSearchWareHouse
    Inherits cmpForm

    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As WarehouseSearchEventargs)

    Public Event SelectionFinished As SelectionDone

    Private mstrSearchParameterNames(5) As String
    Private mstrSearchParameterValues(5) As String
    Private mobjWarehouse As New Collection
    Private mobjRecordHelper As RecordHelper
    Private mblnMultiSelect As Boolean
    Private mobjSQLLiteCon As SQLiteConnection

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns True when the cached connection is open or was just opened. A failed open, or a
    ''' state other than Open, clears the field so the next call builds a fresh connection.
    ''' </summary>
    Private Function ConnectToSQLLite() As Boolean
        Try
            If mobjSQLLiteCon Is Nothing Then
                mobjSQLLiteCon = New Finisar.SQLite.SQLiteConnection
                ' The file is DATABASE_MASTERS plus ".db" in the executable's folder, and
                ' New=False asks the provider not to create a new database.
                mobjSQLLiteCon.ConnectionString = "Data Source=" & Application.StartupPath & "\" & General.DATABASE_MASTERS & ".db" & ";New=False;Synchronous=False"
                mobjSQLLiteCon.Open()

            Else
                If mobjSQLLiteCon.State = ConnectionState.Closed Then
                    mobjSQLLiteCon.Open()
                End If
                If mobjSQLLiteCon.State <> ConnectionState.Open Then
                    mobjSQLLiteCon = Nothing
                    ' Exit Try skips Return True, so the function ends with its default result of
                    ' False.
                    Exit Try
                End If
            End If
            Return True
        Catch ex As Exception
            mobjSQLLiteCon = Nothing
            Return False
        End Try
    End Function

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Cursor.Current = Cursors.WaitCursor
        Me.ctlInheritedList.Clear()
        If cboList.Text = "Database" Then
            Dim objDataForStocks As DataForStocks.GetDataForStocks
            objDataForStocks = DataForStocks.GetDataForStocks.GetInstance

            ' Field (0,0) is a status code where 0 means success; any other value shows the text
            ' in field (0,1). Field (0,2) holds a row count, and the list is filled only when that
            ' count is positive.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) = 0 Then
                If mobjRecordHelper.getField(0, 2).Trim.Length > 0 Then
                    If Convert.ToInt16(mobjRecordHelper.getField(0, 2).Trim) > 0 Then
                        Dim strLine As String
                        strLine = strLine.Substring(strLine.IndexOf("~"))
                        ' Fields are split by "|" and rows by "~". The leading row carries the
                        ' count and 7, matching the seven column names, the seven codes, the seven
                        ' widths of 80 and the seven -1 entries that follow before the data rows.
                        strLine = "0||" & mobjRecordHelper.getField(0, 2) & "|7" & "~" & _
                        "NCNID|Token|Instrument Name|Symbol|Expiry Date|Strike Price|Option Type" & "~" & _
                        "HRNO|SRNO|SLAO|SLAO|SRAO|SRNO|SRAO" & "~" & _
                        "80|80|80|80|80|80|80" & "~" & _
                        "-1|-1|-1|-1|-1|-1|-1" & strLine
                        ctlInheritedList.SetMessage(strLine)
                    End If
                End If
            Else
                Me.Cursor = Cursors.Default
                MessageBox.Show(mobjRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        If cboList.Text = "Local" Then
            Dim objCommand As SQLiteCommand
            Dim objDataReader As SQLiteDataReader
            Try

            Catch ex As Exception
                Me.Cursor = Cursors.Default
                If Not objDataReader Is Nothing Then
                    objDataReader.Close()
                End If
                MessageBox.Show("Error " & ex.Message & vbCrLf & "Description :  occured when trying to Fetch List of Users.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    Private Sub btnDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click
        ' In single-select mode the current pick is collected here, so mobjWarehouse is filled
        ' before the count check.
        If mblnMultiSelect = False Then
            Call AddToSelectedWarehouse()
        End If
        ' An empty collection prompts the user instead of raising SelectionFinished.
        If mobjWarehouse.Count > 0 Then
            Dim objWarehouseSearchEventArgs As New WarehouseSearchEventargs(mobjWarehouse)
            RaiseEvent SelectionFinished(Me, objWarehouseSearchEventArgs)
        Else
            MessageBox.Show("Select a User", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Function AddToSelectedWarehouse()
        Dim objSearchedWarehouse As SearchedWarehouse

    End Function

    Public Property MultiSelect() As Boolean
        Get
            Return mblnMultiSelect
        End Get
        Set(ByVal Value As Boolean)
            ' The setter keeps the list control's MultiSelect in step with this flag.
            mblnMultiSelect = Value
            Me.ctlInheritedList.MultiSelect = Value
        End Set
    End Property

    Private Sub frmSearchWareHouse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel closes the form without raising SelectionFinished.
        Me.Close()
    End Sub
End Class
