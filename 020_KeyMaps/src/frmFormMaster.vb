''' <summary>
''' Lets a user view and change the keyboard shortcuts bound to actions on each form. Load builds a
''' KeyMapController for the user and fills the form list. Picking a form lists its key mappings and
''' resolves each action's name. Picking a mapping shows its current key and stores the mapping's
''' KeyData in the Tag of the new-key box. Key events on that box record a combination on KeyDown
''' and then validate it on KeyUp. Assign checks for clashes and saves through the controller, while
''' Remove blanks the key and saves.
''' </summary>
Public Class frmFormMaster

    'Fields
    Private mobjKeyMapController As KeyMapController
    ''' <summary>
    ''' Kept only to pass to the KeyMapController that Load creates.
    ''' </summary>
    Private mintUserId As Integer

    ''' <summary>
    ''' Private, so the form can only be built through the constructor that takes a user id; the
    ''' designer setup still runs through the Me.New() chain.
    ''' </summary>
    Private Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal plngUserId As Long)
        Me.New()
        ' CInt raises an OverflowException when the Long is outside the Integer range.
        mintUserId = CInt(plngUserId)
    End Sub

    Private Sub frmFormMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both buttons start disabled and are turned on only by the focus handlers of the two key
        ' text boxes.
        btnAssign.Enabled = False
        btnRemove.Enabled = False

        ' The controller is created here, so every later handler depends on Load having run first.
        mobjKeyMapController = New KeyMapController(mintUserId)
        Dim mobjFM As FormMaster

        'Populate the FormMaster ListBox
        If Not mobjKeyMapController.FormMasterCollection Is Nothing Then
            ' The FormMaster objects themselves are added, so the list shows their ToString text
            ' and SelectedItem can be cast back to FormMaster later.
            For Each mobjFM In mobjKeyMapController.FormMasterCollection.Values
                lstFormMaster.Items.Add(mobjFM)
            Next
        End If

    End Sub

    Private Sub lstFormMaster_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFormMaster.SelectedIndexChanged
        ' The mapping list is rebuilt from scratch on every form selection.
        lstFormKeyMapping.Items.Clear()
        Dim mobjFKM As FormKeyMapping
        Dim mobjAM As ActionMaster
        If Not lstFormMaster.SelectedItem Is Nothing Then
            For Each mobjFKM In mobjKeyMapController.FormKeyMappingCollection
                ' A mapping belongs to the chosen form when its FormID equals that FormMaster's
                ' ID.
                If CType(mobjFKM, FormKeyMapping).FormID = CType(lstFormMaster.SelectedItem, FormMaster).ID Then
                    'Populating the ActionName
                    For Each mobjAM In mobjKeyMapController.ActionMasterCollection
                        ' Scans every action for each matching mapping and writes the name into
                        ' the shared mapping object. The clash message in Assign relies on this
                        ' name. If no ActionID matches, ActionName keeps whatever it held before.
                        If mobjAM.ActionID = mobjFKM.ActionCode Then mobjFKM.ActionName = mobjAM.Name
                    Next
                    lstFormKeyMapping.Items.Add(mobjFKM)
                End If
            Next
        End If
        ' The tooltip repeats the selected text so long names stay readable.
        ttpKeyMapping.SetToolTip(lstFormMaster, lstFormMaster.Text)
        sbpTotal.Text = ""
    End Sub

    Private Sub lstFormKeyMapping_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFormKeyMapping.SelectedIndexChanged
        txtNewShortcutKey.Clear()
        sbpTotal.Text = ""
        If Not lstFormKeyMapping.SelectedItem Is Nothing Then
            Dim lobjFormKeyMapping As FormKeyMapping = CType(lstFormKeyMapping.SelectedItem, FormKeyMapping)
            ' KeyCode holds the text form of the key. For example, Ctrl+F5 is stored as "F5,
            ' Control", which is how the Keys flags value prints.
            txtCurrentKey.Text = lobjFormKeyMapping.KeyCode
            ' The Tag carries the numeric Keys value next to the text, and Assign reads it back.
            txtNewShortcutKey.Tag = lobjFormKeyMapping.KeyData
            ' Mappings marked as not modifiable lock the new-key box and explain why in the status
            ' panel.
            If lobjFormKeyMapping.IsModifiable = False Then
                txtNewShortcutKey.Enabled = False
                sbpTotal.Text = "This Shortcut key cannot be modified."
            Else
                txtNewShortcutKey.Enabled = True
            End If

        End If
        ttpKeyMapping.SetToolTip(lstFormKeyMapping, lstFormKeyMapping.Text)
    End Sub

    ''' <summary>
    ''' Works on the currently selected mapping and re-checks IsModifiable. It writes the new text
    ''' and numeric key, persists them through the controller, and then clears both boxes.
    ''' </summary>
    Private Sub SaveEditedRecord(ByVal pobjFKM As FormKeyMapping, ByVal pstrNewKey As String, ByVal pintKeyData As Integer)

        pobjFKM = lstFormKeyMapping.SelectedItem
        If pobjFKM.IsModifiable = True Then

            pobjFKM.KeyCode = pstrNewKey
            pobjFKM.KeyData = pintKeyData
            mobjKeyMapController.SaveFormKeyMapping(pobjFKM)
            txtNewShortcutKey.Text = ""
            txtCurrentKey.Text = ""
            ' Resetting the Tag stops an old numeric key from being saved with a later edit.
            txtNewShortcutKey.Tag = 0
        Else
            MessageBox.Show("This Key Cannot Be Modified", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Close the form
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        'As Delete is not allowed, Make That Action Mapping need to be deleted as DBNUll
        Dim mobjFKM As FormKeyMapping = lstFormKeyMapping.SelectedItem
        ' Nothing happens when no mapping is selected.
        If mobjFKM Is Nothing Then Exit Sub
        If mobjFKM.IsModifiable = False Then
            MessageBox.Show("This Key Cannot Be Modified", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' An empty KeyCode with KeyData 0 stands for "no key". It is saved through the same
        ' SaveFormKeyMapping call that Assign uses.
        mobjFKM.KeyCode = ""
        mobjFKM.KeyData = 0
        mobjKeyMapController.SaveFormKeyMapping(mobjFKM)
        ' Only the current-key box is cleared; the list entry stays in place.
        txtCurrentKey.Text = ""

    End Sub

    Private Sub btnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssign.Click
        ' The text is only ever filled by the KeyUp validation, because KeyPress wipes typed
        ' characters. An empty box therefore means no accepted combination.
        If (Not txtNewShortcutKey.Text.Trim() Is Nothing) And (txtNewShortcutKey.Text.Trim <> "") Then
            Dim mstrNewKey As String = txtNewShortcutKey.Text.Trim
            ' The Tag holds the Keys value stored by KeyDown, or 0 after a reset, converted here
            ' to Integer.
            Dim mintKeyData As Integer = txtNewShortcutKey.Tag
            Dim mobjSelected As FormKeyMapping = lstFormKeyMapping.SelectedItem
            If mobjSelected Is Nothing Then Exit Sub
            Dim mobjFKM As FormKeyMapping
            For Each mobjFKM In mobjKeyMapController.FormKeyMappingCollection
                ' Only other actions on the same form are compared. The selected mapping is
                ' skipped by its ActionCode, so re-entering its own key passes.
                If mobjFKM.FormID = mobjSelected.FormID AndAlso mobjFKM.ActionCode <> mobjSelected.ActionCode Then
                    ' some keys can be reassigned to different actions in the same form
                    If mobjFKM.KeyCode.Trim.ToUpper = txtNewShortcutKey.Text.Trim.ToUpper Then
                        'Assigned to some other action.
                        Dim mstrFormName As String
                        ' Looks up the form's description through FormMasterCollection to name it
                        ' in the warning.
                        mstrFormName = mobjKeyMapController.FormMasterCollection.FormMaster(mobjSelected.FormID).Description.ToString()
                        MessageBox.Show("The shortcut key is already assigned to the - " & """" & mobjFKM.ActionName & """" & " Action in the form " & mstrFormName & ". " & vbCrLf & " Please assign a different shortcut key.", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub 'ends the function
                    End If
                End If
            Next
            SaveEditedRecord(mobjFKM, mstrNewKey, mintKeyData)
            ' Re-runs the selection handler with Nothing arguments to refresh the key boxes from
            ' the updated mapping.
            lstFormKeyMapping_SelectedIndexChanged(Nothing, Nothing)
        Else
            MessageBox.Show("Pls Assign a shotcut Key", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub txtCurrentKey_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrentKey.GotFocus
        ' Focus alone enables Remove; LostFocus disables it again if the box is blank.
        btnRemove.Enabled = True
    End Sub

    Private Sub txtCurrentKey_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrentKey.LostFocus
        'The Following Code will disable buton if the Text Box is Empty
        If txtCurrentKey.Text.Trim <> Nothing Then
            btnRemove.Enabled = True
        Else
            btnRemove.Enabled = False
        End If

    End Sub


    Private Sub txtNewShortcutKey_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewShortcutKey.GotFocus
        ' Focus enables Assign; LostFocus disables it again if nothing was captured.
        btnAssign.Enabled = True
    End Sub

    Private Sub txtNewShortcutKey_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewShortcutKey.LostFocus
        'The Following Code will disable buton if the Text Box is Empty
        If txtNewShortcutKey.Text.Trim <> Nothing Then
            btnAssign.Enabled = True
        Else
            btnAssign.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Holds the text of the last KeyDown's full KeyData, so KeyUp can show the whole combination
    ''' even though it fires for the released key.
    ''' </summary>
    Private mstrKeyCode As String
    Private Sub txtNewShortcutKey_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNewShortcutKey.KeyDown
        'If only modifier key is pressed during keydown event, the keyup not raised
        '(inteception of keydown of modifier by the menu event)
        If e.Modifiers <> 0 Then txtNewShortcutKey.Text = "" : txtNewShortcutKey.Tag = 0

        'F4 with Alt is being handled by windows
        If e.KeyCode = Keys.F4 AndAlso e.Alt Then
            e.Handled = False
        End If
        mstrKeyCode = e.KeyData.ToString
        ' Stores the raw Keys value, meaning the key code plus any modifier flags.
        txtNewShortcutKey.Tag = e.KeyData
        ' Trace output only; Debug.WriteLine calls are compiled just when DEBUG is defined.
        System.Diagnostics.Debug.WriteLine("=================")
        System.Diagnostics.Debug.WriteLine("e.KeyData.ToString = " & e.KeyData.ToString)
        System.Diagnostics.Debug.WriteLine("e.KeyValue = " & e.KeyValue)
        System.Diagnostics.Debug.WriteLine("e.Modifiers = " & e.Modifiers)
        System.Diagnostics.Debug.WriteLine("e.Data = " & e.KeyData)
    End Sub
    Private Sub txtNewShortcutKey_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNewShortcutKey.KeyUp

        'Implemented Accroding to the following Criteria
        'http://support.microsoft.com/kb/q170475/

        'Accel Keys and other reserved keys can't be used as Shortcut keys
        'Ctrl+F is the shortcut key specifically implemented to searching
        If e.KeyCode = Keys.PageUp OrElse e.KeyCode = Keys.PageDown OrElse e.KeyCode = Keys.Insert OrElse _
            e.KeyCode = Keys.PageDown OrElse e.KeyCode = Keys.NumLock OrElse e.KeyCode = Keys.PageUp OrElse _
            e.KeyCode = Keys.PrintScreen OrElse e.KeyCode = Keys.Scroll OrElse e.KeyCode = Keys.CapsLock OrElse _
            e.KeyCode = Keys.Pause OrElse e.KeyCode = Keys.CapsLock OrElse e.KeyCode = Keys.PageUp OrElse _
            e.KeyCode = Keys.Oemtilde OrElse e.KeyCode = Keys.LWin OrElse e.KeyCode = Keys.RWin OrElse _
            e.KeyCode = Keys.OemQuestion OrElse e.KeyCode = Keys.OemPeriod OrElse e.KeyCode = Keys.Oemcomma OrElse _
            e.KeyCode = Keys.Space OrElse e.KeyCode = Keys.Right OrElse e.KeyCode = Keys.Right OrElse _
            e.KeyCode = Keys.Left OrElse e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down OrElse _
            e.KeyCode = Keys.OemQuotes OrElse e.KeyCode = Keys.OemSemicolon OrElse e.KeyCode = Keys.OemOpenBrackets OrElse _
            e.KeyCode = Keys.OemCloseBrackets OrElse e.KeyCode = Keys.OemPipe OrElse e.KeyCode = Keys.OemBackslash OrElse _
            e.KeyCode = Keys.PrintScreen OrElse e.KeyCode = Keys.Divide OrElse e.KeyCode = Keys.Multiply OrElse _
            e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add OrElse e.KeyCode = Keys.Add OrElse _
            e.KeyCode = Keys.OemMinus OrElse (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) OrElse _
            (e.Control = True And e.KeyCode = Keys.F) Then
            ' A rejected key clears the text, so Assign will refuse until a valid combination is
            ' entered.
            txtNewShortcutKey.Clear()
            Exit Sub
        End If

        'A Modifier Key, the Delete Key and the Function keys are accepted
        If e.Modifiers <> Nothing OrElse e.KeyCode = Keys.Delete OrElse (e.KeyData >= Keys.F1 AndAlso e.KeyData <= Keys.F12) Then
            ' Releasing Ctrl, Shift, Alt or Tab on its own leaves the box unchanged.
            If Not (e.KeyCode = Keys.ControlKey OrElse e.KeyCode = Keys.Control OrElse e.KeyCode = Keys.Shift OrElse e.KeyCode = Keys.ShiftKey OrElse e.KeyCode = Keys.Alt OrElse e.KeyCode = Keys.Menu OrElse e.KeyCode = Keys.Tab) Then
                'Check if the Control Key is used as a Modiyfing Key or a Normal key With Another Key as the Modifying Key in Which Case 
                If e.Modifiers = Keys.ControlKey OrElse e.Modifiers = Keys.Control Then
                    'Restrict the use of Ctrl+c,Ctrl+x,Ctrl+v,Ctrl+a as Shortcut Keys
                    If (e.KeyCode <> Keys.C AndAlso e.KeyCode <> Keys.V AndAlso e.KeyCode <> Keys.A AndAlso e.KeyCode <> Keys.X) Then
                        'Only Modifying Key As Control
                        txtNewShortcutKey.Text = mstrKeyCode
                    Else
                        'Restrict the use of Ctrl+c,Ctrl+x,Ctrl+v,Ctrl+a as Shortcut Keys
                        txtNewShortcutKey.Text = ""
                    End If
                ElseIf e.Modifiers = Keys.ShiftKey OrElse e.Modifiers = Keys.Shift Then
                    ' Shift+F4 leaves the box as it was rather than clearing it.
                    If Not e.KeyCode = Keys.F4 Then
                        'Only Modifying Key as SHIFTKEY
                        txtNewShortcutKey.Text = mstrKeyCode
                    End If
                ElseIf e.Modifiers = Keys.Alt Then
                    'Restrict the use of Alt+F4 and also the use of ALT+TAB
                    If Not (e.KeyCode = Keys.Tab OrElse e.KeyCode = Keys.F4) Then
                        'Only Modifying Key as Alt Key
                        txtNewShortcutKey.Text = mstrKeyCode
                    End If
                Else
                    ' This branch takes mixed modifiers, or Delete or an F-key with no modifier,
                    ' and rejects only F4. For example, Ctrl+Alt+K shows "K, Control, Alt".
                    If e.KeyCode <> Keys.F4 Then
                        txtNewShortcutKey.Text = mstrKeyCode
                    Else
                        txtNewShortcutKey.Text = ""
                    End If
                End If

            End If
        Else
            ' With no modifier, Alt/Menu, Tab and F4 simply clear the box.
            If e.KeyCode = Keys.Menu OrElse e.KeyData = Keys.Alt OrElse e.KeyData = Keys.Menu OrElse e.KeyData = Keys.Tab OrElse e.KeyCode = Keys.F4 Then
                txtNewShortcutKey.Text = ""
            ElseIf e.KeyData = Keys.Escape Then
                ' Escape closes the dialog from inside the key box.
                Me.Close()
            ElseIf Not (e.KeyCode = Keys.Control OrElse e.KeyCode = Keys.ControlKey OrElse e.KeyCode = Keys.Shift OrElse e.KeyCode = Keys.ShiftKey OrElse e.KeyCode = Keys.Delete) Then
                'At least one modifying key should be selected
                txtNewShortcutKey.Text = ""
                ' Any other plain key is rejected with a message. Releasing a bare Ctrl or Shift
                ' key, or Delete, stays silent.
                MessageBox.Show("Any One of Ctrl, Alt, Shift should be present as a Modifier Key.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        If txtNewShortcutKey.Text.Length = 0 Then
            ' An empty box means nothing valid was captured, so the Tag is reset to match.
            txtNewShortcutKey.Tag = 0
        End If
    End Sub

    'The following code will clear the Keypress event 
    '           which might be entered directly  
    Private Sub txtNewShortcutKey_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewShortcutKey.KeyPress
        ' KeyPress comes between KeyDown and KeyUp. Clearing here removes the character the
        ' TextBox would insert before KeyUp writes the validated combination.
        txtNewShortcutKey.Clear()
    End Sub
End Class
