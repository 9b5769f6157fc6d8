' Shows the users currently logged in and lets the operator force selected sessions off. On load
' and on Refresh, FillLoggedInUsers asks the server for the session list, hands a successful reply
' to the list control, and the label then shows the row count. ForceLogOffUser sends the
' first-column IDs of the chosen rows to the server in one request. On success it clicks Refresh,
' so the list and the count are rebuilt.
Option Strict On
Option Explicit On 

Imports GUI.clsGeneralGUI
Imports Constants.FormConstants
Imports GUI.clsGeneral
Imports Constants
Imports Protocol_Defn
Imports GridDefs
Imports frmResource

Public Class frmListLoginInfo
    Inherits GUI.cmpForm
    Implements IBaseForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Form Manupulation "
    Private Sub frmListLoginInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillLoggedInUsers()
        lblLoggedUsers.Text = "Total No. Of Logged Users = " & ctlLoggedUsers.Items.Count()
        ' Turned on only after the first fill.
        ctlLoggedUsers.SaveCheckBoxColumn = True
    End Sub

    Private Sub FillLoggedInUsers()
        Dim arrstrKeys() As String = New String(1) {}
        Dim arrstrValue() As String = New String(1) {}
        Dim strError As String
        Try
            ' If this throws, strError stays Nothing and the check below returns quietly after the
            ' error box.
            strError = GetDataFromServer("CurrentlyLoggedInUser", arrstrKeys, arrstrValue, False, Nothing, False, "")
        Catch exp As Exception
            MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If String.IsNullOrEmpty(strError) Then Return
        ' The first character of the reply flags success; a successful reply is passed whole to
        ' the list control to parse.
        If strError.Substring(0, 1) = General.SUCCESS_FLAG Then
            ctlLoggedUsers.SetMessage(strError)
        Else
            ' The error text runs from index 2 to the next pipe, or to the end if there is none:
            ' "X|Bad login|" gives Substring(2, 9) = "Bad login".
            Dim intLast As Integer = strError.IndexOf("|", 2)
            If intLast <= 0 Then intLast = strError.Length
            MessageBox.Show(strError.Substring(2, intLast - 2).ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Public Sub ForceLogOffUser()
        Dim arrstrKeys() As String = New String(2) {}
        Dim arrstrValue() As String = New String(2) {}
        Dim intCounter, iLen As Integer
        Dim sbForceLogoffId As New System.Text.StringBuilder
        ' With check boxes shown, checked rows decide the targets; otherwise the highlighted rows
        ' do.
        If ctlLoggedUsers.CheckBoxes Then
            iLen = ctlLoggedUsers.CheckedItems.Count
        Else
            iLen = ctlLoggedUsers.SelectedItems.Count
        End If
        If iLen = 0 Then
            MessageBox.Show("No User Selected", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        arrstrKeys(0) = "loginlogid"
        Dim strValue As String
        For intCounter = 0 To iLen - 1
            If ctlLoggedUsers.CheckBoxes Then
                sbForceLogoffId.Append(ctlLoggedUsers.CheckedItems(intCounter).SubItems(0).Text)
                sbForceLogoffId.Append(",")
            Else
                sbForceLogoffId.Append(ctlLoggedUsers.SelectedItems(intCounter).SubItems(0).Text)
                sbForceLogoffId.Append(",")
            End If
        Next
        strValue = sbForceLogoffId.ToString
        ' Drops the trailing comma, so IDs 5 and 9 become "5,9"; iLen > 0 guarantees at least one
        ' comma to remove.
        arrstrValue(0) = strValue.Remove(strValue.Length - 1, 1)
        strValue = ""
        Try
            strValue = GetDataFromServer("DeleteLoginLog", arrstrKeys, arrstrValue, False, Nothing, False, "")
        Catch exp As Exception
            MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If Not String.IsNullOrEmpty(strValue) AndAlso strValue.Substring(0, 1) = General.SUCCESS_FLAG Then
            MessageBox.Show("User Logged Off")
            ' Goes through the button handler so the label count is refreshed along with the list.
            btnRefresh.PerformClick()
            'Perform Button click refresh
        End If
    End Sub
#End Region

#Region " Form Action "
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        FillLoggedInUsers()
        lblLoggedUsers.Text = "Total No. Of Logged Users = " & ctlLoggedUsers.Items.Count()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Exposes no named values to callers, returning Nothing for every name.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return Nothing
    End Function

End Class
