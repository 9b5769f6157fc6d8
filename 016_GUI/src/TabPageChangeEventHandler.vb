''' <summary>
''' Handler signature receiving the sender and a TabPageChangeEventArgs for a selected-tab-page
''' change.
''' </summary>
Public Delegate Sub SelectedTabPageChangeEventHandler(ByVal sender As Object, ByVal e As TabPageChangeEventArgs)
