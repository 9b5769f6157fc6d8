' Shows, for each form that has key mappings, its actions as child rows and lets the user assign a
' shortcut to each one. On load the data tables are registered and AddItems fills the tree: each
' child row holds the action in column 0, its FormKeyMappings row in column 1 and the key code
' text in column 2. Editing a child starts a txtKeycode editor; its KeyDataChanged event writes
' column 2 after checking for duplicates within the same form. AfterLabelEdit then copies column 2
' into the row's KeyData. Save writes back every mapping row whose IsUpdate is true.
Option Explicit On 
' This class Defines Form / Method  Key Map
'The form will have a Treeview control which display the form wise list of action.
'Each action will be displayed as the child item of the form name
'For each action user will be able define key mapping by inputing value in the column adjancent to textbox
'

Imports MySQLite.SQLite
Imports System.Collections
Imports KeyCode
Imports GUI
Public Class frmKeyMapping
    Inherits cmpForm

    ''' <summary>
    ''' Starts False, so the first click of the expand/collapse button expands all rows.
    ''' </summary>
    Private mblnCollapse As Boolean = False

    Public Sub New()
        MyBase.New()
        'Windows Form Designer 

        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "ARead the XML and DB Table definations and intialize the values in Treeview Control"

    ''' <summary>
    ''' Handler for the editor's ShowMessage event, which shows the text as a bold white-on-red
    ''' bordered banner.
    ''' </summary>
    Public Sub showMsg(ByVal pstrShowMsg As String)
        lblShowMsg.SkipFontOverride = True
        lblShowMsg.SkipForeColorOverride = True
        lblShowMsg.SkipBackColorOverride = True
        lblShowMsg.BackColor = Color.FromArgb(220, 36, 28)
        lblShowMsg.ForeColor = Color.White
        lblShowMsg.Font = New Font(lblShowMsg.Font, FontStyle.Bold)
        lblShowMsg.Text = pstrShowMsg
        lblShowMsg.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub frmKeyMapping_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Tables must be loaded before AddItems queries them; any failure here is shown in a
            ' message box and the tree stays empty.
            Database.LoadTabelsWithClassHash(Classes.GetAllClasses(), Nothing)
            'Create Classes Hash from Assemblies using reflections

            'Call function to add business class items into Treeview
            AddItems()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error while loading Database.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function AddItems()
        ' Only forms with at least one mapping are listed, so no form gets a parent row without
        ' children.
        Dim cstrSQL As String = "SELECT * FROM [FormMaster] WHERE ID IN (SELECT DISTINCT(FORMID) FROM FormKeyMappings);"
        Dim cstrKeyData As String = "SELECT a.*,c.* FROM FormKeyMappings a ,formmaster b,actionmaster c where b.id = a.formid and a.actioncode = c.actionid and b.id = "
        Dim cObjList As New ArrayList()
        ' The join returns objects of both types, which the code reads as alternating mapping and
        ' action entries for each row.
        cObjList.Add(GetType(FormKeyMappings))
        cObjList.Add(GetType(ActionMaster))

        Dim objTables As ArrayList
        Dim objTables1 As ArrayList
        objTables = Database.GetValues(GetType(FormMaster), cstrSQL)
        For Each objFormMaster As FormMaster In objTables
            ' Image index 1 marks a form row; BeforeLabelEdit uses it to block editing of form
            ' rows.
            Dim lobjTreeListViewItem As New TreeListViewItem(objFormMaster.ToString(), 1)
            objTables1 = Database.GetValues(cObjList, cstrKeyData & CStr(objFormMaster.Id))
            Me.tlvKeyMap.Items.Add(lobjTreeListViewItem)

            Dim x As Integer
            ' Each pass reads two entries and skips one more by hand. With four entries, the first
            ' pass uses entries 0 and 1 and leaves x at 1. Next then moves x to 2, and the second
            ' pass uses entries 2 and 3.
            For x = 0 To objTables1.Count - 1
                Dim lobjTreeListViewItem1 As New TreeListViewItem("", 4)

                ' Adds the mapping object as subitem 1, which AfterLabelEdit and Save later cast
                ' back to ATable.
                setValue(lobjTreeListViewItem1, CType(objTables1(x), _
                ATable), cObjList)

                ' Adds the stored key code as text, which becomes subitem 2 and is what the
                ' duplicate check compares.
                setValue(lobjTreeListViewItem1, CType(objTables1(x), _
                ATable), cObjList, False, CType(objTables1(x), _
                FormKeyMappings).KeyData)

                x = x + 1
                ' Puts the action entry into subitem 0, so it becomes the row's visible label.
                setValue(lobjTreeListViewItem1, CType(objTables1(x), _
                ATable), cObjList, True)
                lobjTreeListViewItem.Items.Add(lobjTreeListViewItem1)

            Next x
            lobjTreeListViewItem.Expand()
        Next objFormMaster
    End Function

    ''' <summary>
    ''' Acts only when the row's runtime type is exactly one of the listed types. With the two-type
    ''' list, at most one entry matches. It then replaces subitem 0, adds the row itself, or adds
    ''' the key text, depending on the two optional arguments.
    ''' </summary>
    Private Function setValue(ByRef pobjlobjTreeListViewItem1 As TreeListViewItem, ByRef pobjATable As ATable, ByRef pobjList As ArrayList, Optional ByVal pblnIsFirst As Boolean = False, _
        Optional ByVal pintKeyData As Long = -1)

        Dim pobjType As System.Type

        For Each pobjType In pobjList

            If pobjATable.GetType Is pobjType Then
                pobjATable.ToString()
                If pblnIsFirst Then
                    pobjlobjTreeListViewItem1.SubItems.Item(0) = pobjATable
                Else
                    If pintKeyData = -1 Then
                        pobjlobjTreeListViewItem1.SubItems.Add(pobjATable)
                    Else
                        pobjlobjTreeListViewItem1.SubItems.Add(CStr(pintKeyData))
                    End If
                End If
            End If

        Next

    End Function
#End Region

#Region "Tree List Events"
    Private Sub tlvKeyMap_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tlvKeyMap.KeyDown
        If (e.KeyCode = Keys.Enter) AndAlso tlvKeyMap.SelectedItems.Count > 0 Then
            Dim objItem As TreeListViewItem = tlvKeyMap.SelectedItems(0)
            ' Opens the editor on column 1, the same column that BeforeLabelEdit accepts.
            objItem.BeginEdit(1)
        End If
    End Sub

    Private Sub tlvKeyMap_BeforeLabelEdit(ByVal sender As Object, _
              ByVal e As System.Windows.Forms.TreeListViewBeforeLabelEditEventArgs) _
               Handles tlvKeyMap.BeforeLabelEdit
        ' Form rows are moved to column 0, so the check below cancels their edit.
        If CType(e.Item, TreeListViewItem).ImageIndex = 1 Then
            e.ColumnIndex = 0
        End If

        If e.ColumnIndex = 1 Then
            Dim objKeyCode As New txtKeycode
            AddHandler objKeyCode.ShowMessage, AddressOf showMsg
            AddHandler objKeyCode.KeyDataChanged, AddressOf KeyDataChanged
            e.Editor = objKeyCode
        Else
            e.Cancel = True
        End If

    End Sub

    Public Sub KeyDataChanged(ByVal pintKeyData As Long)

        'Check whether duplicate short cut key is assigned or not
        Dim objItem As TreeListViewItem = tlvKeyMap.SelectedItems.Item(0)
        Dim objParentItem As TreeListViewItem = objItem.Parent

        Dim pobjTreeItem As TreeListViewItem
        Dim lintKeyData As Integer = CInt(pintKeyData)
        'If keydata is not zero then check whether duplicate key is entered or not
        If pintKeyData = 0 Then
            ' Zero clears the shortcut without a duplicate check, so any number of actions may
            ' have no key.
            CType(tlvKeyMap.SelectedItems.Item(0), ListViewItem).SubItems(2).Text = CStr(pintKeyData)
            Exit Sub
        End If
        ' Only siblings under the same form are compared, so the same key can be used on different
        ' forms. The selected row is skipped by its index.
        For Each pobjTreeItem In objParentItem.Items
            If (CType(pobjTreeItem, ListViewItem).Index = CType(objItem, ListViewItem).Index) Then
                Continue For
            End If
            If (CType(pobjTreeItem, ListViewItem).SubItems(2).Text.Trim().Length > 0) Then
                ' For example, if a sibling already shows 131137 and 131137 is entered, the
                ' message appears and column 2 keeps its old text.
                If CType(pobjTreeItem, ListViewItem).SubItems(2).Text = pintKeyData.ToString Then
                    MessageBox.Show("This shortcut has already been assigned. Please assign another shortcut.")
                    Exit Sub
                End If
            End If
        Next
        'Set the value in the Label
        CType(tlvKeyMap.SelectedItems.Item(0), ListViewItem).SubItems(2).Text = CStr(pintKeyData)
    End Sub

    Private Sub tlvKeyMap_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeListViewLabelEditEventArgs) Handles tlvKeyMap.AfterLabelEdit

        Dim parentItem As TreeListViewItem = tlvKeyMap.SelectedItems(0).Parent
        Dim treeItem As TreeListViewItem = tlvKeyMap.SelectedItems(0)
        Dim objTable As ATable
        Dim blnIsUpdate As Boolean
        ' Subitem 1 is the FormKeyMappings row placed there by AddItems.
        objTable = CType(CType(tlvKeyMap.SelectedItems(0), ListViewItem).SubItems(1), ATable)
        blnIsUpdate = True
        ' The column-2 text must convert to a Long; it holds the value written by KeyDataChanged
        ' or loaded from the table.
        CType(objTable, FormKeyMappings).KeyData = CType(CType(tlvKeyMap.SelectedItems(0), ListViewItem).SubItems(2).Text, Long)
        objTable.DisplayString(e.Label)
        Debug.WriteLine(e.Label)
        ' Collapsing and then expanding the form row redraws its children, after which the edited
        ' row is focused and selected again.
        tlvKeyMap.SelectedItems.Item(0).Parent.Collapse()
        parentItem.Expand()

        CType(treeItem, ListViewItem).Focused = True
        CType(treeItem, ListViewItem).Selected = True
    End Sub

#End Region

    Private Sub btnFormKeyMappings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFormKeyMappings.Click
        If mblnCollapse Then
            tlvKeyMap.CollapseAll()
        Else
            tlvKeyMap.ExpandAll()
        End If
        ' Flips the state so that the next click does the opposite.
        mblnCollapse = Not mblnCollapse
    End Sub

    ''' <summary>
    ''' Toggles between an empty tree and a fresh load from the database; any unsaved edits are lost
    ''' when the tree is cleared.
    ''' </summary>
    Private Sub btnActionForms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActionForms.Click
        If tlvKeyMap.Items.Count > 0 Then
            tlvKeyMap.Items.Clear()
        Else
            AddItems()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim lvwItems As TreeListViewItemCollection = tlvKeyMap.Items
        Dim lobjTLVIParent As TreeListViewItem
        Dim i As Integer
        Dim objTable As ATable
        For Each lobjTLVIParent In tlvKeyMap.Items
            For i = 0 To lobjTLVIParent.ChildrenCount - 1
                objTable = CType(CType(lobjTLVIParent.Items.Item(i), ListViewItem).SubItems(1), ATable)
                ' Only rows flagged IsUpdate are written; rows that were never edited are left as
                ' they are.
                If CType(objTable.IsUpdate, Boolean) = True Then
                    Debug.WriteLine(objTable.Text)
                    objTable.SetValues()
                End If
            Next
        Next
        ' Shown after the loop finishes; an exception from SetValues ends the handler before this
        ' prompt appears.
        Dim dr As DialogResult = MessageBox.Show("Data is Successfully saved. Would you like to close this window.", "Successfully saved", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If dr = DialogResult.Yes Then
            ' Choosing Yes closes the window with OK as its result; No leaves it open.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
End Class
