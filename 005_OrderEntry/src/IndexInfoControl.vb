' Shows one market index on a small board control and lets the user switch, inspect or remove it.
' Indices holds one index's fields; IndexInfoControl keeps the index name in lblIndexName.Tag and
' uses it, trimmed and upper-cased, as the key into the shared gobjIndicesByName table. A
' right-click builds a popup of every index from the sorted name list; picking one rewrites the
' label and Tag and reloads the value. Double-clicking the value opens a modal detail form.
' Removing the control sends a close message over a socket or HTTP. Names containing "/" show only
' a value on a green background and open no detail form.
Imports System.ComponentModel

''' <summary>
''' Holds one index's identity and latest figures; the Source, Segment, Value and ChangeValue
''' setters turn Nothing or blank input into "0", but the fields are public, so direct writes skip
''' that.
''' </summary>
Public Class Indices
    Public mstrId As String = ""
    Public mstrSource As String = "0"
    Public mstrSegment As String = "0"
    Public mstrLabel As String = ""
    Public mstrName As String = ""
    Public mintDisplayPosition As IndicePosition = IndicePosition.Hide
    Public mstrValue As String = "0"
    Public mstrChangeValue As String = "0"
    ''' <summary>
    ''' Numeric values match what DisplayPosition accepts; any other integer is stored as Hide.
    ''' </summary>
    Public Enum IndicePosition
        Left = 0
        Right = 1
        Hide = 2
    End Enum
    Public Property Id() As String
        Get
            Return mstrId
        End Get
        Set(ByVal Value As String)
            mstrId = Value
        End Set
    End Property
    ''' <summary>
    ''' Joins source, segment and name with "^", for example Source "1", Segment "2", Name "ABC"
    ''' give "1^2^ABC".
    ''' </summary>
    Public ReadOnly Property Key() As String
        Get
            Key = mstrSource & "^" & mstrSegment & "^" & mstrName
        End Get
    End Property
    Public Property Source() As String
        Get
            Return mstrSource
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing OrElse Value.Trim.Length = 0 Then Value = "0"
            mstrSource = Value
        End Set
    End Property
    Public Property Segment() As String
        Get
            Return mstrSegment
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing OrElse Value.Trim.Length = 0 Then Value = "0"
            mstrSegment = Value
        End Set
    End Property
    Public Property Label() As String
        Get
            Return mstrLabel
        End Get
        Set(ByVal Value As String)
            ' A blank or "0" label falls back to the current Name, so Name must be set before
            ' Label; a later Name change does not refresh it.
            If Value.Trim.Length = 0 OrElse Value = "0" Then
                mstrLabel = mstrName
                Exit Property
            End If
            mstrLabel = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            mstrName = Value
        End Set
    End Property
    Public Property DisplayPosition() As Integer
        Get
            Return CInt(mintDisplayPosition)
        End Get
        Set(ByVal Value As Integer)
            ' The empty Case branches accept 0, 1 and 2 unchanged; any other value, such as 5,
            ' becomes Hide (2).
            Select Case Value
                Case IndicePosition.Left
                Case IndicePosition.Right
                Case IndicePosition.Hide
                Case Else
                    Value = IndicePosition.Hide
            End Select
            mintDisplayPosition = CType(Value, IndicePosition)
        End Set
    End Property
    Public Property Value() As String
        Get
            Return mstrValue
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing OrElse Value.Trim.Length = 0 Then Value = "0"
            mstrValue = Value
        End Set
    End Property
    Public Property ChangeValue() As String
        Get
            Return mstrChangeValue
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing OrElse Value.Trim.Length = 0 Then Value = "0"
            mstrChangeValue = Value
        End Set
    End Property
End Class
''' <summary>
''' lblIndexName.Text shows the index label while its Tag carries the index name used for every
''' lookup and update.
''' </summary>
Public Class IndexInfoControl
    Inherits GUI.cmpUserControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Property IndiceNameTag() As String
        Get
            Return CStr(lblIndexName.Tag)
        End Get
        Set(ByVal Value As String)
            lblIndexName.Tag = Value
        End Set
    End Property
    Public Property IndiceNameText() As String
        Get
            Return lblIndexName.Text
        End Get
        Set(ByVal Value As String)
            lblIndexName.Text = Value
        End Set
    End Property
    Public Property IndiceNameValue() As String
        Get
            Return lblIndexValue.Text
        End Get
        Set(ByVal Value As String)
            lblIndexValue.Text = Value
        End Set
    End Property

    Private Sub lblIndexValue_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblIndexValue.DoubleClick
        ' Names with "/" do not open the detail form; the Tag must already be set here.
        If lblIndexName.Tag.ToString.IndexOf("/") > -1 Then
        Else
            OpenIndiceFormByName(lblIndexName.Tag.ToString)
        End If
    End Sub
    Private Sub lblIndexName_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblIndexName.MouseDown
        If e.Button() = MouseButtons.Right Then
            ' Appending "" turns a Nothing Tag into an empty string so the default-item comparison
            ' in ShowIndexPopUp can run.
            ShowIndexPopUp(DirectCast(sender, Control), New Point(e.X, e.Y), IndiceNameTag & "")
        End If
    End Sub
    Private Sub lblIndexValue_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndexValue.MouseHover
        Cursor = Cursors.Hand
    End Sub
    Private Sub lblIndexValue_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndexValue.MouseLeave
        Cursor = Cursors.Default
    End Sub
    Private Sub mntRemoveIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntRemoveIndex.Click
        Dim objRemovedIndice As Indices = Nothing
        ' The index is looked up before the control leaves its parent so its Id can still be sent.
        If Not IndiceNameTag Is Nothing AndAlso Not gobjIndicesByName Is Nothing Then objRemovedIndice = CType(gobjIndicesByName.Item(IndiceNameTag.Trim.ToUpper), Indices)
        ' The control is removed even when no index matches; the close message goes out only when
        ' one is found.
        Me.Parent.Controls.Remove(Me)
        If objRemovedIndice Is Nothing Then Exit Sub

        Dim strRemoveIndex As String = ""
        Dim clsIndexName As String = objRemovedIndice.Id
        ' Message layout is CLOSECONCISEINDEX|user id|login key|index Id.
        strRemoveIndex = "CLOSECONCISEINDEX|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityLoginDetails.LoginKeyValue & "|" & clsIndexName
        If Not gblnConnectOnHTTP Then

            ' UDP and multicast broadcast modes send over the heartbeat socket, any other mode
            ' over the receive socket; nothing is sent if that socket is Nothing.
            If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                If Not gobjHBSocket Is Nothing Then
                    gobjHBSocket.send(strRemoveIndex)
                End If
            Else
                If Not gobjReceiveSocket Is Nothing Then
                    gobjReceiveSocket.send(strRemoveIndex)
                End If
            End If
        Else
            'Send the message via HTTP
            SendMSGOverHTTP(strRemoveIndex)
        End If

    End Sub

    ''' <summary>
    ''' Opens the detail form modally for the named index; a blank name, an empty table or an
    ''' unknown name does nothing.
    ''' </summary>
    Private Sub OpenIndiceFormByName(ByVal pstrIndiceName As String)
        Dim mblnFound As Boolean = False
        If pstrIndiceName Is Nothing OrElse pstrIndiceName.Trim = "" Then Return

        If gobjIndicesByName Is Nothing = False Then
            'Create the Child Form of Indices
            Dim objIndice As Indices = CType(gobjIndicesByName.Item(pstrIndiceName.Trim.ToUpper), Indices)

            If Not (objIndice Is Nothing) Then
                Dim frmIndice As New frmIndices
                frmIndice.ShowInTaskbar = False
                frmIndice.WindowState = FormWindowState.Normal
                frmIndice.Indice = objIndice

                frmIndice.ShowDialog()
            End If
        End If
    End Sub

    Private Sub ShowIndexPopUp(ByVal pobjControl As Control, ByVal pobjPosition As Point, ByVal pstrDefaultIndiceName As String)
        ' The shared collection is refreshed first so the menu text carries current values.
        gfrmMDIMain.RefreshIndicesCollection()

        Dim objPopupMenu As New ContextMenu
        If gobjIndicesByName Is Nothing = False Then
            ' Walking the sorted name list orders the menu; each name is then resolved through
            ' gobjIndicesByName.
            For i As Integer = 0 To gobjSortedIndicesByName.Count - 1
                Dim objIndice As Indices = CType(gobjIndicesByName.Item(CStr(gobjSortedIndicesByName.Item(i)).Trim.ToUpper), Indices)
                Dim objMI As MenuItem = Nothing
                objMI = New IndiceContextMenuItem(objIndice, pobjControl)

                objPopupMenu.MenuItems.Add(objMI)
                If objMI Is Nothing = False Then
                    ' The index already shown in the control becomes the default item.
                    If objIndice.Name.Trim.ToUpper = pstrDefaultIndiceName.Trim.ToUpper Then objMI.DefaultItem = True
                    AddHandler objMI.Click, AddressOf Me.IndiceMenuItemClick
                End If

            Next

            If objPopupMenu.MenuItems.Count > 0 Then
                Dim objOldMenu As ContextMenu = pobjControl.ContextMenu
                pobjControl.ContextMenu = Nothing
                ' The old menu is disposed only when its first item is an IndiceContextMenuItem,
                ' so a menu built elsewhere is left alone.
                If Not objOldMenu Is Nothing AndAlso objOldMenu.MenuItems.Count > 0 AndAlso TypeOf objOldMenu.MenuItems(0) Is IndiceContextMenuItem Then objOldMenu.Dispose()
                pobjControl.ContextMenu = objPopupMenu
                pobjControl.ContextMenu.Show(pobjControl, pobjPosition)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Shared handler for every popup item: copies the chosen index's label and name onto the
    ''' control the menu was shown on, then reloads the display from the new Tag.
    ''' </summary>
    Public Sub IndiceMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender Is Nothing = False Then
            Dim objMenu As IndiceContextMenuItem = CType(sender, IndiceContextMenuItem)
            Dim objParent As Control = objMenu.MenuParent
            If objParent Is Nothing = False Then
                objParent.Text = objMenu.Indice.Label
                objParent.Tag = objMenu.Indice.Name
            End If

            Me.UpdateIndexControl(Nothing)
        End If


    End Sub
    ''' <summary>
    ''' With Nothing the index named in the Tag is redrawn; with an Indices it is redrawn only when
    ''' its name matches the Tag, so updates for other indices pass through unchanged.
    ''' </summary>
    Public Sub UpdateIndexControl(ByVal pobjIndice As Indices)
        Dim pstrIndiceName As String = ""
        If lblIndexName.Tag Is Nothing Then lblIndexName.Tag = ""

        If pobjIndice Is Nothing = False Then
            pstrIndiceName = pobjIndice.Name.Trim.ToUpper
        Else
            pstrIndiceName = lblIndexName.Tag.ToString.Trim.ToUpper
        End If

        If pstrIndiceName Is Nothing OrElse pstrIndiceName.Trim.Length = 0 Then Exit Sub
        If Not gobjIndicesByName Is Nothing Then
            ' For example, an update named "abc " matches a Tag of "ABC" because both sides are
            ' trimmed and upper-cased.
            If pstrIndiceName = lblIndexName.Tag.ToString.Trim.ToUpper Then
                Dim objIndice As Indices = Nothing
                objIndice = CType(gobjIndicesByName.Item(pstrIndiceName.Trim.ToUpper), Indices)
                If Not objIndice Is Nothing Then
                    lblIndexName.Text = objIndice.Label
                    If lblIndexName.Tag.ToString.IndexOf("/") > -1 Then
                        lblIndexValue.Text = objIndice.Value
                        lblIndexValue.BackColor = Color.Green
                    Else
                        ' Shows value and change together, such as "1234.5 ( 12.3 )".
                        lblIndexValue.Text = objIndice.Value & " ( " & objIndice.ChangeValue & " )"

                        ' A positive change such as "0.5" turns the value blue; zero, including a
                        ' blank normalised to "0", or a negative change turns it red.
                        If CDbl(objIndice.ChangeValue) > 0 Then
                            lblIndexValue.BackColor = Color.Blue
                        Else
                            lblIndexValue.BackColor = Color.Red

                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends the message to every open frmIndices showing the same index, with names compared
    ''' trimmed and in upper case. The board opens frmIndices as a dialog (OpenIndiceFormByName),
    ''' not as an MDI child, so the open forms are searched.
    ''' </summary>
    Public Sub UpdateIndexForms(ByVal pobjIndice As Indices, ByVal pstrBroadCastMsg As String)
        If pobjIndice Is Nothing Then Exit Sub

        Dim objIndice As Indices
        Dim objParentForm As Form
        objParentForm = Me.ParentForm
        If objParentForm Is Nothing Then Exit Sub

        If objParentForm.IsMdiContainer = False Then
            If objParentForm.MdiParent Is Nothing = False Then objParentForm = CType(objParentForm.MdiParent, Form)
        End If

        Dim objChildForm As Form
        For Each objChildForm In Application.OpenForms
            ' The exact type is compared, so forms derived from frmIndices are not matched.
            If objChildForm.GetType Is GetType(frmIndices) Then
                objIndice = CType(objChildForm, frmIndices).Indice
                If Not objIndice Is Nothing Then
                    If objIndice.Name.Trim.ToUpper = pobjIndice.Name.Trim.ToUpper Then
                        CType(objChildForm, frmIndices).MessageArrived(pstrBroadCastMsg)
                    End If
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Menu item that carries its index and the control to update, letting one shared click handler
    ''' serve every item.
    ''' </summary>
    Friend Class IndiceContextMenuItem
        Inherits MenuItem
        Private mobjIndice As Indices
        Private mobjParent As Control
        Sub New(ByVal pobjIndice As Indices, ByVal pobjControl As Control)
            mobjIndice = pobjIndice
            If mobjIndice Is Nothing = False Then
                ' Names with "/" show "Label [ Value ] " and others "Label [ Value ( Change ) ] ";
                ' a Nothing index leaves the text empty.
                If pobjIndice.Name.Trim.IndexOf("/") > -1 Then
                    Text = mobjIndice.Label & " [ " & mobjIndice.Value & " ] "
                Else
                    Text = mobjIndice.Label & " [ " & mobjIndice.Value & " ( " & mobjIndice.ChangeValue & " ) ] "
                End If
            End If
            mobjParent = pobjControl
        End Sub
        Property Indice() As Indices
            Get
                Return mobjIndice
            End Get
            Set(ByVal Value As Indices)
                mobjIndice = Value
            End Set
        End Property
        ReadOnly Property MenuParent() As Control
            Get
                Return mobjParent
            End Get
        End Property
    End Class
End Class
