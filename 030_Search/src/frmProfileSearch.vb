' Lets the user look up access-control profiles by name, pick one or more from the result list,
' and hand the choice back through the SelectionFinished event. Find sends the trimmed name to the
' server, checks the status in the reply and, when rows came back, gives the list control a
' rebuilt message with its own column header. Done gathers the selected rows into a collection
' keyed by profile id and raises the event. Cancel, and any attempt to close the window, raise the
' event with an empty collection instead.
Imports Constants.CustomerConstants
Imports Constants.GUIConstants
Imports System.ComponentModel
Imports RecordSplitter
Imports Constants.AccesscontrolConstants
Imports GUI
Imports System.Resources
Imports Constants

Partial Public Class frmProfileSearch
    Inherits cmpForm

    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As ProfileSearchEventArgs)
    Public Event SelectionFinished As SelectionDone

    ''' <summary>
    ''' Seven slots are sent to the server, but only index 0 (the profile name) is ever filled: its
    ''' name in Load and its value in Find.
    ''' </summary>
    Private mstrSearchParameterNames(6) As String
    Private mstrSearchParameterValues(6) As String
    ''' <summary>
    ''' Profiles chosen for the next SelectionFinished event; Clear replaces it with an empty
    ''' collection.
    ''' </summary>
    Private mobjProfiles As New Collection
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mblnMultiSelect As Boolean
    Private mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Me.Cursor = Cursors.WaitCursor
        Dim strMessage As String

        ctlFoundList.Clear()
        Try
            mstrSearchParameterValues(0) = txtProfileName.Text.Trim
            strMessage = mobjGetDataFromServer.GetDataFromServer(ProfileBean.SERVLET_SEARCH_PROFILE, mstrSearchParameterNames, mstrSearchParameterValues, False)
            mobjRecordHelper = New RecordHelper(strMessage)
            ' Field (0,0) is the status, where 0 means success; any other value shows field (0,1)
            ' as the error text.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) = 0 Then
                ' Field (0,2) is the row count, so a successful reply with no matches leaves the
                ' list empty.
                If Convert.ToInt16(mobjRecordHelper.getField(0, 2).Trim) > 0 Then
                    strMessage = strMessage.Trim.Substring(strMessage.IndexOf("~"))
                    ' This keeps the server's rows from the first "~" and puts a header before
                    ' them with the count, 3 columns, their titles, types and widths; for a count
                    ' of 5 it begins "0||5|3~ Profile Id|Profile Name|Description".
                    strMessage = "0||" & mobjRecordHelper.getField(0, 2) & "|3~ Profile Id|Profile Name|Description~SLNO|SLAO|SLAO~80|150|200~-1|-1|-1" & strMessage
                    ctlFoundList.SetMessage(strMessage)
                End If
            Else
                Me.Cursor = Cursors.Default
                MessageBox.Show(mobjRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Error " & ex.Message & " occured when trying to Fetch List of Profiles.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmProfileSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mstrSearchParameterNames(0) = AccesscontrolConstants.PARAMPROFILENAME
        Me.AcceptButton = cmdFind 'set Find as the AcceptButton.
    End Sub

    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        Dim objEventArgs As ProfileSearchEventArgs

        ' In single-select mode the current selection is only read when Done is pressed.
        If Not mblnMultiSelect Then
            AddToSelectedProfiles()
        End If
        ' An empty collection is not sent, because listeners take an empty collection to mean
        ' Cancel.
        If mobjProfiles.Count > 0 Then
            objEventArgs = New ProfileSearchEventArgs(mobjProfiles)
            RaiseEvent SelectionFinished(Me, objEventArgs)
        Else
            MessageBox.Show("Select a Profile", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
    Public Property MultiSelect() As Boolean
        Get
            Return mblnMultiSelect
        End Get
        Set(ByVal Value As Boolean)
            mblnMultiSelect = Value
            ctlFoundList.MultiSelect = Value
            ' Changing the mode also empties the results and any profiles already chosen.
            Clear()
        End Set
    End Property
    Private Sub AddToSelectedProfiles()
        Dim intCount As Integer
        Dim objSearchedProfile As SearchedProfile
        For intCount = 0 To ctlFoundList.SelectedItems.Count - 1
            objSearchedProfile = New SearchedProfile
            objSearchedProfile.ProfileId = ctlFoundList.SelectedItems(intCount).SubItems(0).Text
            objSearchedProfile.ProfileName = ctlFoundList.SelectedItems(intCount).SubItems(1).Text
            objSearchedProfile.ProfileDescription = ctlFoundList.SelectedItems(intCount).SubItems(2).Text
            ' The collection is keyed by profile id, so adding an id that is already present
            ' raises an ArgumentException.
            mobjProfiles.Add(objSearchedProfile, objSearchedProfile.ProfileId)
        Next
    End Sub
    Public Sub Clear()
        ctlFoundList.Clear()
        mobjProfiles = New Collection
        txtProfileName.Focus()
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Dim objEventArgs As ProfileSearchEventArgs
        ' An empty collection tells listeners that nothing was chosen.
        objEventArgs = New ProfileSearchEventArgs(New Collection)
        RaiseEvent SelectionFinished(Me, objEventArgs)
    End Sub
    Private Sub frmProfileSearch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cmdCancel_Click(Me, New System.EventArgs)
        ' The form never closes itself; the close is turned into a Cancel event.
        e.Cancel = True
    End Sub

    Private Sub ctlFoundList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlFoundList.DoubleClick
        ' Double-clicking a row takes the same path as pressing Done.
        cmdDone.PerformClick()
    End Sub
End Class
