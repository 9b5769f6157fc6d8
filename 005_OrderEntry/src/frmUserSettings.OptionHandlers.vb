' Reacts to option changes on the user settings form by showing, hiding, enabling or clearing
' dependent controls, capturing a pressed key as the text of the custom order key boxes, and
' rejecting percentages above 100. The KeyDown and KeyUp handlers share mstrKeydata, so they
' depend on KeyDown running first. The two refresh check boxes keep each other consistent.
' Handlers read class fields such as mblnLoadComplete and gblnControlOnOrderEntry that are set
' elsewhere.
Option Strict Off
Option Explicit On

Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

    Public Enum FontParameters
        FontFamilyName = 0
        FontSize = 1
        FontStyle = 2
    End Enum
    Public Delegate Sub ColorSettingChangedEventHandler()

    Private Sub chkCustomOrdKeys_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCustomOrdKeys.CheckStateChanged
        ' With custom keys on, the Control-on-order-entry option is hidden and cleared, and
        ' AcceptButton is removed so Enter does not press Save. Unchecking restores the option
        ' from gblnControlOnOrderEntry, empties both key boxes and makes Save the AcceptButton
        ' again.
        If chkCustomOrdKeys.Checked = True Then
            chkControlOnOrderEntry.Visible = False
            chkControlOnOrderEntry.Checked = False
            lblOrdKey1.Visible = True
            lblOrdKey2.Visible = True
            txtOrdKey1.Visible = True
            txtOrdKey2.Visible = True
            Me.AcceptButton = Nothing
        Else
            chkControlOnOrderEntry.Visible = True
            chkControlOnOrderEntry.Checked = gblnControlOnOrderEntry
            lblOrdKey1.Visible = False
            lblOrdKey2.Visible = False
            txtOrdKey1.Visible = False
            txtOrdKey1.Text = ""
            txtOrdKey2.Text = ""
            txtOrdKey2.Visible = False
            Me.AcceptButton = btnSave
        End If
    End Sub
    ''' <summary>
    ''' Stores the key's name in mstrKeydata, for example "F5" for F5, but skips Delete, Backspace
    ''' and Tab so they keep their normal effect.
    ''' </summary>
    Private Sub txtOrdKey1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOrdKey1.KeyDown, txtOrdKey2.KeyDown
        If (e.KeyCode <> Keys.Delete) AndAlso (e.KeyCode <> Keys.Back) AndAlso (e.KeyCode <> Keys.Tab) Then
            mstrKeydata = e.KeyCode.ToString()
        End If
    End Sub
    ''' <summary>
    ''' Replaces whatever the keystroke typed with the name stored on KeyDown. Both boxes share
    ''' mstrKeydata.
    ''' </summary>
    Private Sub txtOrdKey1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOrdKey1.KeyUp, txtOrdKey2.KeyUp
        If (e.KeyCode <> Keys.Delete) AndAlso (e.KeyCode <> Keys.Back) AndAlso (e.KeyCode <> Keys.Tab) Then
            CType(sender, GUI.cmpTextbox).Text = mstrKeydata
        End If
    End Sub

    Private Sub chkOnlineMTM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOnlineMTM.CheckedChanged
        ' mblnLoadComplete keeps the notice from appearing while saved settings are loaded into
        ' the controls.
        If mblnLoadComplete Then
            MessageBox.Show("Online MTM setting changes will take place after next login.", " MTM Tool Bar ", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub txtHighlightedDecimal_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHighlightedDecimal.KeyDown
        ' KeyData includes modifiers, so only unmodified 0, 1, 2 and 4 (top row or keypad),
        ' Backspace and Delete pass. Shift+1, Tab and arrow keys are all suppressed.
        If e.KeyData <> Keys.D0 AndAlso e.KeyData <> Keys.D1 AndAlso e.KeyData <> Keys.D2 AndAlso e.KeyData <> Keys.D4 AndAlso e.KeyData <> Keys.NumPad0 AndAlso e.KeyData <> Keys.NumPad1 AndAlso e.KeyData <> Keys.NumPad2 AndAlso e.KeyData <> Keys.NumPad4 AndAlso e.KeyData <> Keys.Back AndAlso e.KeyData <> Keys.Delete Then
            e.SuppressKeyPress = True
        End If
    End Sub


    Private Sub btnScripWise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScripWise.Click
        Dim lobjfrmOrdSettingsForScrips As New frmOrdSettingsForScrips()
        lobjfrmOrdSettingsForScrips.ShowDialog()
    End Sub
    Private Sub txtDefaultProtectionPrice_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefaultProtectionPrice.KeyUp
        ' IsNumeric keeps CDbl from failing on partial input such as "-". Entering 150 warns,
        ' empties the box and refocuses it, while 100 is accepted.
        If IsNumeric(txtDefaultProtectionPrice.Text) = True Then
            If CDbl(txtDefaultProtectionPrice.Text) > 100 Then
                MessageBox.Show("Protection % limit should not be greater than 100%", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtDefaultProtectionPrice.Text = ""
                txtDefaultProtectionPrice.Select()
            End If
        End If
    End Sub
    Private Sub tabUserSettings_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabUserSettings.SelectedIndexChanged
        If Me.tabUserSettings.SelectedTab Is Me.tapConnectionSettings Then
            ' Grows the form and its nested containers so the connection settings control fits
            ' when its tab is chosen.
            Me.Height = 550
            Me.tabUserSettings.Height = 480
            Me.tapConnectionSettings.Height = 480
            Me.ctlConnectionSettings.Height = 480
        End If
    End Sub


    Private Sub chkRefreshBooksOnBroadcast_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRefreshBooksOnBroadcast.CheckStateChanged
        ' Book refresh on broadcast depends on MTM refresh, so checking it turns MTM on.
        If chkRefreshBooksOnBroadcast.Checked = True Then chkRefreshMTM.Checked = True
    End Sub

    Private Sub chkRefreshMTM_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRefreshMTM.CheckStateChanged
        ' Re-checks MTM if it is cleared while book refresh is on. Setting Checked here raises
        ' this event again, but the box is then checked and the handler stops.
        If chkRefreshMTM.Checked = False Then
            If chkRefreshBooksOnBroadcast.Checked = True Then chkRefreshMTM.Checked = True
        End If
    End Sub

    Private Sub txtDQPercentage_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDQPercentage.KeyUp
        If IsNumeric(txtDQPercentage.Text) = True Then
            If CDbl(txtDQPercentage.Text) > 100 Then
                MessageBox.Show("% age value should not be greater than 100%", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtDQPercentage.Text = ""
                txtDQPercentage.Select()
            End If
        End If
    End Sub

    Private Sub chkDQInpercentage_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDQInpercentage.CheckStateChanged
        ' A percentage DQ clears the order-default DQ option. Unchecking empties and disables the
        ' percentage box so no stale value stays.
        If chkDQInpercentage.Checked = True Then
            chkUseOrderDefaultDQ.Checked = False
            txtDQPercentage.Enabled = True
        Else
            txtDQPercentage.Text = ""
            txtDQPercentage.Enabled = False
        End If
    End Sub


End Class
