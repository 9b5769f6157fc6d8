' Stand-in for the TreeListView control (System.Windows.Forms.TreeListView, an outside list view
' with tree rows, which is not to be had): a details ListView whose rows are the root items, each
' followed by its children while it is expanded. A double click on a row opens or closes it.
' BeginEdit raises BeforeLabelEdit, shows the editor that the handler gives over the cell, and
' raises AfterLabelEdit with the editor's text when the editor is left or Enter is pressed.
Namespace Global.System.Windows.Forms

    Public Delegate Sub TreeListViewBeforeLabelEditEventHandler(ByVal sender As Object, ByVal e As TreeListViewBeforeLabelEditEventArgs)
    Public Delegate Sub TreeListViewLabelEditEventHandler(ByVal sender As Object, ByVal e As TreeListViewLabelEditEventArgs)

    Public Class TreeListView
        Inherits ListView

        Public Shadows Event BeforeLabelEdit As TreeListViewBeforeLabelEditEventHandler
        Public Shadows Event AfterLabelEdit As TreeListViewLabelEditEventHandler

        Private mobjItems As TreeListViewItemCollection
        Private mobjEditItem As TreeListViewItem
        Private mintEditColumn As Integer
        Private mobjEditor As Control

        Public Sub New()
            MyBase.New()
            mobjItems = New TreeListViewItemCollection(Me, Nothing)
            Me.View = View.Details
            Me.FullRowSelect = True
        End Sub

        Public Shadows ReadOnly Property Items() As TreeListViewItemCollection
            Get
                Return mobjItems
            End Get
        End Property

        ''' <summary>
        ''' Each read builds a new list, a copy of the selection at that moment, unlike ListView's
        ''' own SelectedItems, which stays tied to the control and follows later selection changes.
        ''' </summary>
        Public Shadows ReadOnly Property SelectedItems() As List(Of TreeListViewItem)
            Get
                Dim lobjSelected As New List(Of TreeListViewItem)
                For Each lobjItem As ListViewItem In MyBase.SelectedItems
                    lobjSelected.Add(CType(lobjItem, TreeListViewItem))
                Next
                Return lobjSelected
            End Get
        End Property

        Public Sub ExpandAll()
            SetExpanded(mobjItems, True)
            RefreshRows()
        End Sub

        Public Sub CollapseAll()
            SetExpanded(mobjItems, False)
            RefreshRows()
        End Sub

        Private Sub SetExpanded(ByVal pobjItems As TreeListViewItemCollection, ByVal pblnExpanded As Boolean)
            For Each lobjItem As TreeListViewItem In pobjItems
                lobjItem.IsExpanded = pblnExpanded
                SetExpanded(lobjItem.Items, pblnExpanded)
            Next
        End Sub

        ''' <summary>
        ''' Lays the rows out again: every root item, then the children of each expanded item.
        ''' </summary>
        Friend Sub RefreshRows()
            MyBase.BeginUpdate()
            MyBase.Items.Clear()
            AddRows(mobjItems, 0)
            MyBase.EndUpdate()
        End Sub

        Private Sub AddRows(ByVal pobjItems As TreeListViewItemCollection, ByVal pintLevel As Integer)
            For Each lobjItem As TreeListViewItem In pobjItems
                ' Depth shows only as ListView indentation, and ListView draws that only in
                ' details view with a SmallImageList set; no expand signs or tree lines are drawn,
                ' as a tree list view would draw them.
                lobjItem.IndentCount = pintLevel
                MyBase.Items.Add(lobjItem)
                If lobjItem.IsExpanded Then AddRows(lobjItem.Items, pintLevel + 1)
            Next
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            If MyBase.FocusedItem IsNot Nothing Then
                Dim lobjItem As TreeListViewItem = CType(MyBase.FocusedItem, TreeListViewItem)
                If lobjItem.IsExpanded Then lobjItem.Collapse() Else lobjItem.Expand()
            End If
            MyBase.OnDoubleClick(e)
        End Sub

        ''' <summary>
        ''' The list view's own label editing goes through BeginEdit, so BeforeLabelEdit decides.
        ''' </summary>
        Protected Overrides Sub OnBeforeLabelEdit(ByVal e As LabelEditEventArgs)
            e.CancelEdit = True
            BeginEdit(CType(MyBase.Items(e.Item), TreeListViewItem), 0)
        End Sub

        Friend Sub BeginEdit(ByVal pobjItem As TreeListViewItem, ByVal pintColumn As Integer)
            EndEdit(True)
            Dim lobjArgs As New TreeListViewBeforeLabelEditEventArgs(pobjItem, pintColumn)
            RaiseEvent BeforeLabelEdit(Me, lobjArgs)
            If lobjArgs.Cancel OrElse lobjArgs.ColumnIndex >= pobjItem.SubItems.Count Then Exit Sub
            mobjEditItem = pobjItem
            mintEditColumn = lobjArgs.ColumnIndex
            mobjEditor = lobjArgs.Editor
            If mobjEditor Is Nothing Then mobjEditor = New TextBox
            mobjEditor.Bounds = pobjItem.SubItems(mintEditColumn).Bounds
            mobjEditor.Text = pobjItem.SubItems(mintEditColumn).Text
            Me.Controls.Add(mobjEditor)
            AddHandler mobjEditor.Leave, AddressOf Editor_Leave
            AddHandler mobjEditor.KeyDown, AddressOf Editor_KeyDown
            mobjEditor.Focus()
        End Sub

        Private Sub Editor_Leave(ByVal sender As Object, ByVal e As EventArgs)
            EndEdit(False)
        End Sub

        Private Sub Editor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then
                EndEdit(False)
            ElseIf e.KeyCode = Keys.Escape Then
                EndEdit(True)
            End If
        End Sub

        Private Sub EndEdit(ByVal pblnCancel As Boolean)
            If mobjEditor Is Nothing Then Exit Sub
            Dim lobjEditor As Control = mobjEditor
            mobjEditor = Nothing
            RemoveHandler lobjEditor.Leave, AddressOf Editor_Leave
            RemoveHandler lobjEditor.KeyDown, AddressOf Editor_KeyDown
            Me.Controls.Remove(lobjEditor)
            If Not pblnCancel Then
                Dim lobjArgs As New TreeListViewLabelEditEventArgs(mobjEditItem, mintEditColumn, lobjEditor.Text)
                RaiseEvent AfterLabelEdit(Me, lobjArgs)
                If Not lobjArgs.Cancel Then mobjEditItem.SubItems(mintEditColumn).Text = lobjArgs.Label
            End If
            lobjEditor.Dispose()
            Me.Focus()
        End Sub
    End Class

    Public Class TreeListViewItem
        Inherits ListViewItem

        Private mobjItems As TreeListViewItemCollection
        Private mobjParent As TreeListViewItem
        Private mobjTreeListView As TreeListView
        Friend IsExpanded As Boolean

        Public Sub New(ByVal pstrText As String, ByVal pintImageIndex As Integer)
            MyBase.New(pstrText, pintImageIndex)
            mobjItems = New TreeListViewItemCollection(Nothing, Me)
        End Sub

        Public ReadOnly Property Items() As TreeListViewItemCollection
            Get
                Return mobjItems
            End Get
        End Property

        Public ReadOnly Property Parent() As TreeListViewItem
            Get
                Return mobjParent
            End Get
        End Property

        Public ReadOnly Property ChildrenCount() As Integer
            Get
                Return mobjItems.Count
            End Get
        End Property

        ''' <summary>
        ''' The control the item's root belongs to, or Nothing before the root is added to one.
        ''' </summary>
        Friend ReadOnly Property TreeListView() As TreeListView
            Get
                If mobjParent IsNot Nothing Then Return mobjParent.TreeListView
                Return mobjTreeListView
            End Get
        End Property

        Friend Sub SetOwner(ByVal pobjTreeListView As TreeListView, ByVal pobjParent As TreeListViewItem)
            mobjTreeListView = pobjTreeListView
            mobjParent = pobjParent
        End Sub

        Public Sub Expand()
            IsExpanded = True
            If TreeListView IsNot Nothing Then TreeListView.RefreshRows()
        End Sub

        Public Sub Collapse()
            IsExpanded = False
            If TreeListView IsNot Nothing Then TreeListView.RefreshRows()
        End Sub

        ''' <summary>
        ''' This goes to the stub's own editor for any column, whether or not LabelEdit is set,
        ''' while ListViewItem.BeginEdit edits only the item's label and throws
        ''' InvalidOperationException when LabelEdit is false; an item not yet under a control does
        ''' nothing here.
        ''' </summary>
        Public Shadows Sub BeginEdit(ByVal pintColumn As Integer)
            If TreeListView IsNot Nothing Then TreeListView.BeginEdit(Me, pintColumn)
        End Sub
    End Class

    Public Class TreeListViewItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of TreeListViewItem)

        Private mobjTreeListView As TreeListView
        Private mobjOwnerItem As TreeListViewItem

        Friend Sub New(ByVal pobjTreeListView As TreeListView, ByVal pobjOwnerItem As TreeListViewItem)
            mobjTreeListView = pobjTreeListView
            mobjOwnerItem = pobjOwnerItem
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TreeListViewItem)
            item.SetOwner(mobjTreeListView, mobjOwnerItem)
            MyBase.InsertItem(index, item)
            RefreshOwner()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RefreshOwner()
        End Sub

        Private Sub RefreshOwner()
            Dim lobjTreeListView As TreeListView = mobjTreeListView
            If lobjTreeListView Is Nothing AndAlso mobjOwnerItem IsNot Nothing Then lobjTreeListView = mobjOwnerItem.TreeListView
            If lobjTreeListView IsNot Nothing Then lobjTreeListView.RefreshRows()
        End Sub
    End Class

    Public Class TreeListViewBeforeLabelEditEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Private mobjItem As TreeListViewItem
        Public ColumnIndex As Integer
        Public Editor As Control

        Public Sub New(ByVal pobjItem As TreeListViewItem, ByVal pintColumnIndex As Integer)
            mobjItem = pobjItem
            ColumnIndex = pintColumnIndex
        End Sub

        Public ReadOnly Property Item() As TreeListViewItem
            Get
                Return mobjItem
            End Get
        End Property
    End Class

    Public Class TreeListViewLabelEditEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Private mobjItem As TreeListViewItem
        Private mintColumnIndex As Integer
        Public Label As String

        Public Sub New(ByVal pobjItem As TreeListViewItem, ByVal pintColumnIndex As Integer, ByVal pstrLabel As String)
            mobjItem = pobjItem
            mintColumnIndex = pintColumnIndex
            Label = pstrLabel
        End Sub

        Public ReadOnly Property Item() As TreeListViewItem
            Get
                Return mobjItem
            End Get
        End Property

        Public ReadOnly Property ColumnIndex() As Integer
            Get
                Return mintColumnIndex
            End Get
        End Property
    End Class

End Namespace
