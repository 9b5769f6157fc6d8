''' <summary>
''' A user control whose shown behavior makes the chkMark checkbox a mark-all or clear-all toggle
''' for the items listed in lvwFields.
''' </summary>
Public Class MarketWatchLegInfo
    Inherits GUI.cmpUserControl

#Region "Properties"
    '----------------------------------------------------------------------------------------------------	
    ' Name: Properties
    '----------------------------------------------------------------------------------------------------
#End Region
    '----------------------------------------------------------------------------------------------------
#Region "Methods"
    ' Name: Methods
    '----------------------------------------------------------------------------------------------------

    Private Sub chkMark_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMark.CheckedChanged
        ' Only items already in the list are touched, and an empty list leaves nothing to change.
        For Each lvwItem As ListViewItem In Me.lvwFields.Items
            ' Each item takes the checkbox's new state, so the list's own checks match it.
            lvwItem.Checked = Me.chkMark.Checked
        Next
    End Sub

#End Region
End Class
