''' <summary>
''' Lets the user show up to four market watches side by side, each embedded as a borderless,
''' maximized frmMultiLegMW inside one of the panels pnlMW1 to pnlMW4 and chosen through the
''' matching combo cmbMW1 to cmbMW4. Opening and closing go through the global array gfrmMarketWatch
''' and the counter gintNoOfMWOpen, so forms opened here share slots and the
''' MAX_NO_OF_MARKET_WATCHES_OPEN limit with whatever else that array holds. The market watch id
''' shown in each panel is kept in mintcurrMW1 to mintcurrMW4. A selection that opens an id already
''' shown in another panel blanks that other combo, so one id appears in one panel at a time. Panel
''' sizes and the names chosen per panel are written to a per-user text file when the form closes
''' and read back when it loads, and putting those names back into the combos reopens those market
''' watches.
''' </summary>
Public Class frmMultipleMW
    ''' <summary>
    ''' Form hosted in panel 1, set from the result of OpenMarketWatch and cleared to Nothing when
    ''' that panel's market watch is closed; the fields for panels 2 to 4 work the same way.
    ''' </summary>
    Dim mobjFrmMultiLegMW1 As frmMultiLegMW
    Dim mobjFrmMultiLegMW2 As frmMultiLegMW
    Dim mobjFrmMultiLegMW3 As frmMultiLegMW
    Dim mobjFrmMultiLegMW4 As frmMultiLegMW

    'Index of the MarketWatches open in this screen - must only be used as an input to the ResetMWComboSelInd() and
    'OpenMarketWatch() functions 
    Dim mintcurrMW1 As Integer = 0
    Dim mintcurrMW2 As Integer = 0
    Dim mintcurrMW3 As Integer = 0
    Dim mintcurrMW4 As Integer = 0

    ''' <summary>
    ''' File name inside a subfolder named after the logged-in user id under the application's
    ''' startup folder; see SaveMwsSize for its three-line layout.
    ''' </summary>
    Const MWsSIZEFILE As String = "MWsSizeInMultipleMW.txt"

    ''' <summary>
    ''' Combo text per panel: copied from the combos and saved when the form closes, then filled by
    ''' RestoreMWsSize and written back into the combos on load.
    ''' </summary>
    Dim mstrMWinPnl1 As String = "", mstrMWinPnl2 As String = "", mstrMWinPnl3 As String = "", mstrMWinPnl4 As String = ""

#Region "Restore/ Save MWs Size"

    ''' <summary>
    ''' Order matters here. Filling the combos leaves each one on its blank item, then the saved
    ''' sizes and names are read, and only after that is each combo's Text set. A name that matches
    ''' an item selects it, which runs that combo's selection handler and opens the market watch in
    ''' its panel.
    ''' </summary>
    Private Sub frmMultipleMW_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FillMarketWatchCombo()
        Me.cmbMW1.Focus()
        gfrmMDIMain.ShowHideMsgPnl()
        Me.RestoreMWsSize()
        Me.cmbMW1.Text = mstrMWinPnl1
        Me.cmbMW2.Text = mstrMWinPnl2
        Me.cmbMW3.Text = mstrMWinPnl3
        Me.cmbMW4.Text = mstrMWinPnl4
    End Sub
    ''' <summary>
    ''' OpenMarketWatch also attaches this handler to each embedded frmMultiLegMW, so sender is
    ''' either this form or a hosted one. Escape from a hosted market watch stops here. Every other
    ''' key, including Escape on this form itself, goes to the main MDI form's key handler.
    ''' </summary>
    Private Sub frmMultipleMW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape AndAlso sender.GetType Is GetType(frmMultiLegMW) Then
            Exit Sub
        End If
        gfrmMDIMain.frmMDI_KeyDown(sender, e)
    End Sub
    Private Sub frmMultipleMW_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.cmbMW1.Focus()
    End Sub
    ''' <summary>
    ''' Names are copied out of the combos before SaveMwsSize runs, because that method writes the
    ''' fields, not the combos. Each hosted form is then closed through its own CloseMW and its
    ''' reference dropped. An exception ends these steps and is only written to debug output; the
    ''' closing itself is not cancelled.
    ''' </summary>
    Private Sub frmMultipleMW_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try

            mstrMWinPnl1 = Me.cmbMW1.Text
            mstrMWinPnl2 = Me.cmbMW2.Text
            mstrMWinPnl3 = Me.cmbMW3.Text
            mstrMWinPnl4 = Me.cmbMW4.Text
            Me.SaveMwsSize()

            If mobjFrmMultiLegMW1 IsNot Nothing Then
                mobjFrmMultiLegMW1.CloseMW()
                mobjFrmMultiLegMW1 = Nothing
            End If
            If mobjFrmMultiLegMW2 IsNot Nothing Then
                mobjFrmMultiLegMW2.CloseMW()
                mobjFrmMultiLegMW2 = Nothing
            End If
            If mobjFrmMultiLegMW3 IsNot Nothing Then
                mobjFrmMultiLegMW3.CloseMW()
                mobjFrmMultiLegMW3 = Nothing
            End If
            If mobjFrmMultiLegMW4 IsNot Nothing Then
                mobjFrmMultiLegMW4.CloseMW()
                mobjFrmMultiLegMW4 = Nothing
            End If
        Catch objexec As Exception
            Debug.WriteLine("Error while closing Multiple MW form " + objexec.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the file that SaveMwsSize writes. Line one is a header and is skipped. Line two holds
    ''' four width,height pairs split on '|' and ','. Line three holds four names split on '|'. For
    ''' example '300,200|310,250|320,260|330,270' makes pnlMW1 300 by 200, pnl1 300 wide and pnlMW4
    ''' 330 by 270; the text parts convert to Integer implicitly. A missing line, fewer than four
    ''' parts or a non-numeric value throws, is caught and logged, and leaves any panel already
    ''' sized as it is. With no file, nothing changes.
    ''' </summary>
    Private Sub RestoreMWsSize()
        Dim strMWsSizeFile As String = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & MWsSIZEFILE
        If IO.File.Exists(strMWsSizeFile) Then

            Dim objFilestream As IO.FileStream
            Dim objStreamReader As IO.StreamReader
            Dim strline As String
            Dim split1(), split2(), split3() As String

            Try
                ' Clears attributes such as read-only or hidden on the file before it is opened.
                IO.File.SetAttributes(strMWsSizeFile, IO.FileAttributes.Normal)
                objFilestream = IO.File.Open(strMWsSizeFile, IO.FileMode.Open, IO.FileAccess.Read)
                objStreamReader = New IO.StreamReader(objFilestream)

                'Skip first line
                strline = objStreamReader.ReadLine()
                'Read Second line
                strline = objStreamReader.ReadLine()
                If strline.Trim() <> "" Then

                    '' Get the size and set the width and height of MWs
                    split1 = strline.Split("|")
                    split2 = split1(0).Split(",")
                    ' pnl1 takes only the first pair's width; the pairs themselves size the four
                    ' inner panels in order.
                    Me.pnl1.Width = split2(0)
                    Me.pnlMW1.Size = New Size(split2(0), split2(1))
                    split2 = split1(1).Split(",")
                    Me.pnlMW2.Size = New Size(split2(0), split2(1))
                    split2 = split1(2).Split(",")
                    Me.pnlMW3.Size = New Size(split2(0), split2(1))
                    split2 = split1(3).Split(",")
                    Me.pnlMW4.Size = New Size(split2(0), split2(1))

                    split1 = Nothing
                    split2 = Nothing
                End If

                'Read Third line - This line has the Market watches' names
                strline = objStreamReader.ReadLine()
                If strline.Trim() <> "" Then
                    split3 = strline.Split("|")
                    mstrMWinPnl1 = split3(0)
                    mstrMWinPnl2 = split3(1)
                    mstrMWinPnl3 = split3(2)
                    mstrMWinPnl4 = split3(3)
                End If

                objStreamReader.Close()
                objFilestream.Close()
                objStreamReader = Nothing
                objFilestream = Nothing
            Catch ex As Exception
                Debug.WriteLine("Error:While restoring MWs Size in Multiple MWs form " + ex.Message.ToString)
            Finally
                ' On success both references were already set to Nothing, so these closes only act
                ' when an exception skipped the normal close above.
                If objStreamReader IsNot Nothing Then objStreamReader.Close()
                If objFilestream IsNot Nothing Then objFilestream.Close()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the file from scratch: any old copy is deleted, and Append mode on a missing file
    ''' creates a new one. It writes a header line, then four comma-joined width,height pairs
    ''' separated by '|' that RestoreMWsSize applies in order to pnlMW1 to pnlMW4, then the four
    ''' names from mstrMWinPnl1 to mstrMWinPnl4. A missing user folder or any other IO failure is
    ''' only logged.
    ''' </summary>
    Private Sub SaveMwsSize()
        Dim strMWsSizeFile As String = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & MWsSIZEFILE

        Dim objFilestream As IO.FileStream
        Dim objStreamWriter As IO.StreamWriter

        '' First Save Each MWs Form size
        Try
            If IO.File.Exists(strMWsSizeFile) Then
                IO.File.Delete(strMWsSizeFile)
            End If
            objFilestream = New IO.FileStream(strMWsSizeFile, IO.FileMode.Append, IO.FileAccess.Write)
            objStreamWriter = New IO.StreamWriter(objFilestream)
            objStreamWriter.WriteLine("MW1|MW2|MW3|MW4")
            objStreamWriter.WriteLine(pnlMW1.Size.Width.ToString() & "," & pnlMW1.Size.Height.ToString & "|" _
                & pnlMW1.Size.Width.ToString() & "," & pnlMW2.Size.Height.ToString() & "|" _
                & pnlMW3.Size.Width.ToString() & "," & pnlMW3.Size.Height.ToString() & "|" _
                & pnlMW4.Size.Width.ToString() & "," & pnlMW4.Size.Height.ToString())
            objStreamWriter.WriteLine(mstrMWinPnl1 & "|" & mstrMWinPnl2 & "|" & mstrMWinPnl3 & "|" & mstrMWinPnl4)
            objStreamWriter.Flush()
            objStreamWriter.Close()
            objFilestream.Close()
            objStreamWriter = Nothing
            objFilestream = Nothing
        Catch ex As Exception
            Debug.WriteLine("Error while creating MWsSizeInMultipleMW.txt file: " & ex.Message)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' intIndex counts every entry of gobjMarketWatchColl, so only the first
    ''' gintNumberOfMarketWatch entries are considered, and of those only entries whose Type
    ''' converts to 1 are listed, the same in all four combos. For example, with a limit of 3 and
    ''' types 1, 2, 1, 1, the first and third entries are listed. A blank item is then inserted at
    ''' index 0 and selected, giving the selection handlers their empty-panel case. A combo that got
    ''' no items stays empty.
    ''' </summary>
    Public Sub FillMarketWatchCombo()
        Try
            Me.cmbMW1.Items.Clear()
            Me.cmbMW2.Items.Clear()
            Me.cmbMW3.Items.Clear()
            Me.cmbMW4.Items.Clear()

            Dim intIndex As Integer
            Dim objMW As LDB.LocalMarketWatch.MarketWatch

            For Each objMW In gobjMarketWatchColl
                intIndex += 1
                If intIndex <= gintNumberOfMarketWatch Then
                    If CDbl(objMW.Type) = 1 Then
                        Me.cmbMW1.Items.Add(New ComboBoxItem(objMW.Id, objMW.Name))
                        Me.cmbMW2.Items.Add(New ComboBoxItem(objMW.Id, objMW.Name))
                        Me.cmbMW3.Items.Add(New ComboBoxItem(objMW.Id, objMW.Name))
                        Me.cmbMW4.Items.Add(New ComboBoxItem(objMW.Id, objMW.Name))
                    End If
                End If
            Next

            If Me.cmbMW1.Items.Count > 0 Then
                Me.cmbMW1.Items.Insert(0, "")
                Me.cmbMW1.SelectedIndex = 0
            End If

            If Me.cmbMW2.Items.Count > 0 Then
                Me.cmbMW2.Items.Insert(0, "")
                Me.cmbMW2.SelectedIndex = 0
            End If

            If Me.cmbMW3.Items.Count > 0 Then
                Me.cmbMW3.Items.Insert(0, "")
                Me.cmbMW3.SelectedIndex = 0
            End If

            If Me.cmbMW4.Items.Count > 0 Then
                Me.cmbMW4.Items.Insert(0, "")
                Me.cmbMW4.SelectedIndex = 0
            End If

        Catch objExec As Exception
            Debug.WriteLine("Error while Filling MW Combo in Multiple MW form " + objExec.Message.ToString)
        End Try

    End Sub

#Region "ComboSelection"

    ''' <summary>
    ''' Index 0 is the blank item and only clears the stored id; the form in the panel is closed by
    ''' the close button. Any other selection closes the market watch already in panel 1, opens the
    ''' chosen one into pnlMW1 and blanks any other combo now holding the same id, because
    ''' OpenMarketWatch closed that id's earlier form wherever it was. Those resets run the other
    ''' combos' handlers, which zero their ids. The handlers for combos 2 to 4 follow the same steps
    ''' for their own panels.
    ''' </summary>
    Private Sub cmbMW1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMW1.SelectedIndexChanged

        'If the blank item is selected in the combo then set the CurrMW index to 0.
        If Me.cmbMW1.SelectedIndex = 0 Then
            Me.mintcurrMW1 = 0
        Else
            ' When CloseMarketWatch finds the form, it sets mintcurrMW1 to 0 through ByRef, so the
            ' field holds 0 while the new one opens.
            If CloseMarketWatch(mintcurrMW1) Then
                mobjFrmMultiLegMW1 = Nothing
            End If
            ' If the limit is reached or an error occurs, OpenMarketWatch returns Nothing and does
            ' not set mintcurrMW1. The field keeps whatever CloseMarketWatch left, the panel stays
            ' empty, and the combo still shows the chosen name.
            mobjFrmMultiLegMW1 = OpenMarketWatch(CType(Me.cmbMW1.SelectedItem, ComboBoxItem).MarketWatchId, Me.cmbMW1.Text, mobjFrmMultiLegMW1, Me.pnlMW1, mintcurrMW1)
            ' Example: panel 3 shows id 7 and id 7 is now picked here. mintcurrMW1 and mintcurrMW3
            ' are both 7, so cmbMW3 goes blank and its handler sets mintcurrMW3 to 0.
            If mintcurrMW1 = mintcurrMW2 Then
                Me.cmbMW2.SelectedIndex = 0
            End If
            If mintcurrMW1 = mintcurrMW3 Then
                Me.cmbMW3.SelectedIndex = 0
            End If
            If mintcurrMW1 = mintcurrMW4 Then
                Me.cmbMW4.SelectedIndex = 0
            End If
        End If
    End Sub


    Private Sub cmbMW2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMW2.SelectedIndexChanged
        If Me.cmbMW2.SelectedIndex = 0 Then
            Me.mintcurrMW2 = 0
        Else
            If CloseMarketWatch(mintcurrMW2) Then
                mobjFrmMultiLegMW2 = Nothing
            End If
            mobjFrmMultiLegMW2 = OpenMarketWatch(CType(Me.cmbMW2.SelectedItem, ComboBoxItem).MarketWatchId, Me.cmbMW2.Text, mobjFrmMultiLegMW2, Me.pnlMW2, mintcurrMW2)
            If mintcurrMW2 = mintcurrMW1 Then
                Me.cmbMW1.SelectedIndex = 0
            End If
            If mintcurrMW2 = mintcurrMW3 Then
                Me.cmbMW3.SelectedIndex = 0
            End If
            If mintcurrMW2 = mintcurrMW4 Then
                Me.cmbMW4.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub cmbMW3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMW3.SelectedIndexChanged
        If Me.cmbMW3.SelectedIndex = 0 Then
            Me.mintcurrMW3 = 0
        Else
            If CloseMarketWatch(mintcurrMW3) Then
                mobjFrmMultiLegMW3 = Nothing
            End If
            mobjFrmMultiLegMW3 = OpenMarketWatch(CType(Me.cmbMW3.SelectedItem, ComboBoxItem).MarketWatchId, Me.cmbMW3.Text, mobjFrmMultiLegMW3, Me.pnlMW3, mintcurrMW3)
            If mintcurrMW3 = mintcurrMW1 Then
                Me.cmbMW1.SelectedIndex = 0
            End If
            If mintcurrMW3 = mintcurrMW2 Then
                Me.cmbMW2.SelectedIndex = 0
            End If
            If mintcurrMW3 = mintcurrMW4 Then
                Me.cmbMW4.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub cmbMW4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMW4.SelectedIndexChanged
        If Me.cmbMW4.SelectedIndex = 0 Then
            Me.mintcurrMW4 = 0
        Else
            If CloseMarketWatch(mintcurrMW4) Then
                mobjFrmMultiLegMW4 = Nothing
            End If
            mobjFrmMultiLegMW4 = OpenMarketWatch(CType(Me.cmbMW4.SelectedItem, ComboBoxItem).MarketWatchId, Me.cmbMW4.Text, mobjFrmMultiLegMW4, Me.pnlMW4, mintcurrMW4)
            If mintcurrMW4 = mintcurrMW1 Then
                Me.cmbMW1.SelectedIndex = 0
            End If
            If mintcurrMW4 = mintcurrMW2 Then
                Me.cmbMW2.SelectedIndex = 0
            End If
            If mintcurrMW4 = mintcurrMW3 Then
                Me.cmbMW3.SelectedIndex = 0
            End If
        End If
    End Sub

#End Region

#Region "MW CLose"

    ''' <summary>
    ''' Acts only when a market watch is selected. It closes that market watch through
    ''' CloseMarketWatch, which zeroes mintcurrMW1 when the form is found, then blanks the combo,
    ''' whose handler zeroes the id in any case. The buttons for panels 2 to 4 do the same for their
    ''' own panels.
    ''' </summary>
    Private Sub btnMW1Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMW1Close.Click
        If Me.cmbMW1.SelectedIndex > 0 Then
            If Me.CloseMarketWatch(mintcurrMW1) Then
                mobjFrmMultiLegMW1 = Nothing
            End If
            Me.cmbMW1.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnMW2Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMW2Close.Click
        If Me.cmbMW2.SelectedIndex > 0 Then
            If Me.CloseMarketWatch(mintcurrMW2) Then
                mobjFrmMultiLegMW2 = Nothing
            End If
            Me.cmbMW2.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnMW3Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMW3Close.Click
        If Me.cmbMW3.SelectedIndex > 0 Then
            If Me.CloseMarketWatch(mintcurrMW3) Then
                mobjFrmMultiLegMW3 = Nothing
            End If
            Me.cmbMW3.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnMW4Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMW4Close.Click
        If Me.cmbMW4.SelectedIndex > 0 Then
            If Me.CloseMarketWatch(mintcurrMW4) Then
                mobjFrmMultiLegMW4 = Nothing
            End If
            Me.cmbMW4.SelectedIndex = 0
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Function to close a previously open MW
    ''' </summary>
    ''' <param name="pintMWId">MarketWatchId of the MW to be closed.</param>
    ''' <returns>True if the MW was previously open and has now been successfully closed. Else False</returns>
    ''' <remarks></remarks>
    Public Function CloseMarketWatch(ByRef pintMWId As Integer) As Boolean
        ' Scans the global gfrmMarketWatch array for the form with the given id. When found, it
        ' closes the form, clears its slot and sets the caller's variable to 0 through ByRef.
        ' Empty slots are skipped, and the scan stops once it has passed gintNoOfMWOpen open,
        ' non-matching entries. If an exception occurs, the function returns False, the default
        ' for a Boolean function.
        Try
            Dim blnMWClosed As Boolean = False
            Dim intInc As Integer
            Dim intNoOfOpenMWs As Integer = 0

            For intInc = 0 To gfrmMarketWatch.Length - 1

                If gfrmMarketWatch(intInc) IsNot Nothing Then
                    If gfrmMarketWatch(intInc).MarketWatchId = pintMWId Then
                        gfrmMarketWatch(intInc).CloseMW()
                        If gfrmMarketWatch(intInc) IsNot Nothing Then
                            gfrmMarketWatch(intInc) = Nothing
                        End If
                        pintMWId = 0
                        blnMWClosed = True
                        Exit For
                    End If
                    'intNoOfOpenMWs gives a count of the MWs that have been examined so far and are open. 
                    intNoOfOpenMWs += 1
                End If


                'If intNoOfOpenMWs = gintNoOfMWOpen, then checking of the remaining portion 
                'of the array which contains Nothing can be skipped as all the open MWs have already
                'been examined - thereby saving time
                If intNoOfOpenMWs = gintNoOfMWOpen Then
                    ' Example: gintNoOfMWOpen is 2 and the slots hold A, Nothing, B, Nothing and
                    ' so on. A search for an id not among them counts A, passes the empty slot,
                    ' counts B and exits at index 2 with False.
                    Exit For
                End If

            Next
            Return blnMWClosed

        Catch objexp As Exception
            Debug.WriteLine("Error: While Closing Previously Open MW in Multiple MW Screen " + objexp.Message.ToString)
        End Try
    End Function

    ''' <summary>
    ''' First closes any existing form with the chosen id in gfrmMarketWatch and clears its slot,
    ''' using the same early-exit counting as CloseMarketWatch; disposed forms are counted but never
    ''' matched. If the open-window limit is reached, a message is shown and Nothing is returned.
    ''' Otherwise the first empty slot gets a new frmMultiLegMW, which is embedded in the panel,
    ''' made to fill it, shown, counted in gintNoOfMWOpen and returned, with pintCurrMWID set to the
    ''' new id. The function also returns Nothing when no slot is empty or an exception occurs.
    ''' </summary>
    Public Function OpenMarketWatch(ByVal pintNewMarketwatchId As Integer, ByVal pstrNewMarketName As String, ByVal pobjname As frmMultiLegMW, ByVal pobjPnl As Panel, ByRef pintCurrMWID As Integer) As GUI.cmpForm
        Try
            Dim blnCloseSuccess As Boolean = True
            Dim intInc As Integer
            Dim intNoOfOpenMWs As Integer = 0
            For intInc = 0 To gfrmMarketWatch.Length - 1
                If gfrmMarketWatch(intInc) IsNot Nothing Then
                    If Not gfrmMarketWatch(intInc).IsDisposed Then
                        If gfrmMarketWatch(intInc).MarketWatchId = pintNewMarketwatchId Then
                            gfrmMarketWatch(intInc).CloseMW()
                            If gfrmMarketWatch(intInc) IsNot Nothing Then
                                gfrmMarketWatch(intInc) = Nothing
                            End If
                            blnCloseSuccess = True
                            Exit For
                        End If
                    End If
                    'intNoOfOpenMWs gives a count of the MWs that have been examined so far and are open. 
                    intNoOfOpenMWs += 1
                End If


                'If intNoOfOpenMWs = gintNoOfMWOpen, then checking of the remaining portion 
                'of the array which contains Nothing can be skipped as all the open MWs have already
                'been examined - thereby saving time
                If intNoOfOpenMWs = gintNoOfMWOpen Then
                    Exit For
                End If
            Next

            If blnCloseSuccess Then

                ' The limit is checked after the old copy has been closed, so reopening an id that
                ' was already open does not count against it.
                If IsMaxNoOfOpenMWsLimitReached() Then
                    MessageBox.Show("Cannot open more than " & MAX_NO_OF_MARKET_WATCHES_OPEN & " Market Watches", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    OpenMarketWatch = Nothing
                    Exit Function
                End If
                'now open the newly chosen MW

                For intInc = 0 To gfrmMarketWatch.Length - 1
                    If gfrmMarketWatch(intInc) Is Nothing Then
                        gfrmMarketWatch(intInc) = New frmMultiLegMW
                        pobjname = gfrmMarketWatch(intInc)
                        pobjname.MarketWatchId = pintNewMarketwatchId
                        pobjname.Text = pstrNewMarketName
                        ' Passes the new form's window handle and the panel's handle to SetParent,
                        ' which embeds the form in the panel. With Location (0,0), no border and
                        ' the maximized state, the form then fills the panel, and the panel Resize
                        ' handlers keep it fitted.
                        frmMasters.SetParent(pobjname.Handle, pobjPnl.Handle)
                        AddHandler pobjname.KeyDown, AddressOf Me.frmMultipleMW_KeyDown
                        pobjname.Location = New System.Drawing.Point(0, 0)
                        pobjname.WindowState = FormWindowState.Maximized
                        pobjname.MaximizeBox = False
                        pobjname.SetMultiFrmOnwer = Me
                        pobjname.AutoScroll = True
                        pintCurrMWID = pintNewMarketwatchId
                        pobjname.FormBorderStyle = FormBorderStyle.None
                        pobjname.Show()
                        gintNoOfMWOpen += 1
                        Return pobjname
                    End If ' if gfrmMarketWatch(intInc) is nothing
                Next ' next loop
            End If 'If blnCloseSuccess Then
        Catch objExec As Exception
            Debug.WriteLine("Error while opening MW in Multiple MW form " + objExec.Message.ToString)
        End Try
    End Function

    ''' <summary>
    ''' A limit of zero or below means there is no limit. Otherwise the count of live forms from
    ''' GetNumberOfOpenMWs is compared with the limit: with a limit of 5, four open forms return
    ''' False and five return True.
    ''' </summary>
    Private Function IsMaxNoOfOpenMWsLimitReached() As Boolean
        Dim intNoOfOpenMWs As Integer = GetNumberOfOpenMWs()

        If MAX_NO_OF_MARKET_WATCHES_OPEN <= 0 Then
            Return False
        End If
        If intNoOfOpenMWs < MAX_NO_OF_MARKET_WATCHES_OPEN Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Counts the slots of gfrmMarketWatch that hold a form not yet disposed. Unlike the scans
    ''' above, it walks the whole array. It returns 0 if an exception occurs, the default for an
    ''' Integer function.
    ''' </summary>
    Private Shared Function GetNumberOfOpenMWs() As Integer
        Try
            Dim intNumberOfOpenMWs As Integer = 0
            For intInc As Integer = 0 To gfrmMarketWatch.Length - 1
                If gfrmMarketWatch(intInc) IsNot Nothing Then
                    If Not gfrmMarketWatch(intInc).IsDisposed Then

                        intNumberOfOpenMWs += 1
                    End If
                End If
            Next
            Return intNumberOfOpenMWs
        Catch ex As Exception
            Debug.WriteLine(" Error in GetNumberOfOpenMWs in  : " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Blanks every combo whose panel currently shows the given id. Setting SelectedIndex to 0 runs
    ''' that combo's handler, which sets its id field to 0.
    ''' </summary>
    Public Sub ResetMWComboSelInd(ByVal pintMWID As Integer)
        If pintMWID = mintcurrMW1 Then
            Me.cmbMW1.SelectedIndex = 0
        End If
        If pintMWID = mintcurrMW2 Then
            Me.cmbMW2.SelectedIndex = 0
        End If
        If pintMWID = mintcurrMW3 Then
            Me.cmbMW3.SelectedIndex = 0
        End If
        If pintMWID = mintcurrMW4 Then
            Me.cmbMW4.SelectedIndex = 0
        End If
    End Sub


    ''' <summary>
    ''' Cycling the window state from Normal back to Maximized makes the embedded form recompute its
    ''' maximized bounds against the panel's new size. Hiding it during the cycle keeps the Normal
    ''' size from being drawn. The other three panels' Resize handlers do the same for their forms.
    ''' </summary>
    Private Sub pnlMW1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMW1.Resize
        If mobjFrmMultiLegMW1 Is Nothing Then
            Exit Sub
        End If

        mobjFrmMultiLegMW1.Visible = False
        mobjFrmMultiLegMW1.WindowState = FormWindowState.Normal
        mobjFrmMultiLegMW1.WindowState = FormWindowState.Maximized
        mobjFrmMultiLegMW1.Visible = True

    End Sub

    Private Sub pnlMW2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMW2.Resize
        If mobjFrmMultiLegMW2 Is Nothing Then
            Exit Sub
        End If

        mobjFrmMultiLegMW2.Visible = False
        mobjFrmMultiLegMW2.WindowState = FormWindowState.Normal
        mobjFrmMultiLegMW2.WindowState = FormWindowState.Maximized
        mobjFrmMultiLegMW2.Visible = True

    End Sub

    Private Sub pnlMW3_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMW3.Resize
        If mobjFrmMultiLegMW3 Is Nothing Then
            Exit Sub
        End If

        mobjFrmMultiLegMW3.Visible = False
        mobjFrmMultiLegMW3.WindowState = FormWindowState.Normal
        mobjFrmMultiLegMW3.WindowState = FormWindowState.Maximized
        mobjFrmMultiLegMW3.Visible = True

    End Sub

    Private Sub pnlMW4_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMW4.Resize
        If mobjFrmMultiLegMW4 Is Nothing Then
            Exit Sub
        End If

        mobjFrmMultiLegMW4.Visible = False
        mobjFrmMultiLegMW4.WindowState = FormWindowState.Normal
        mobjFrmMultiLegMW4.WindowState = FormWindowState.Maximized
        mobjFrmMultiLegMW4.Visible = True

    End Sub
End Class
