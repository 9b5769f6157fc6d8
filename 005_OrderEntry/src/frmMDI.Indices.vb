#Region "Namespace Imports"

'Namespace Imports
Imports System.Configuration
Imports System.Timers

Imports Constants
Imports ReadIndices
Imports KeyMaps
Imports Portfolio
#End Region

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

#Region "User Defined Variables"

#Region "Constants and Variables"

#End Region

    ''' <summary>
    ''' Opens the error rectification form only when a market watch form is active and the exchange
    ''' id held in gstrFNOExchange equals the NMCE value; otherwise nothing happens. If the form is
    ''' already open, IsFormAlreadyOpen answers True and no second copy is created. The new form
    ''' becomes an MDI child of this window only when gblnMDIChild is set.
    ''' </summary>
    Private Sub OpenErrorRectification(ByVal pobjEvents As KeyEventArgs)
        If Not gfrmActiveMarketWatch Is Nothing Then

            'Find out which is the active market watch, get the EXCHANGE from stocks displayed in active marketwatch
            'If it is NMCE then only allow client to proceed
            If gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = General.EX_NMCE_VALUE Then

                'Valid Exchange is selected so proceed
                If (IsFormAlreadyOpen(GetType(frmErrorRectification), True, False, False)) Then
                    ' The form is already open, so no new instance is made.
                    Exit Sub
                End If
                Dim porjForm As New frmErrorRectification()
                If (gblnMDIChild = True) Then
                    porjForm.MdiParent = Me
                End If
                porjForm.Show()
            End If
        End If

    End Sub

    Private Sub mntHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntHelp.Click
        'Open Help
        OpenHelp()
    End Sub

    ''' <summary>
    ''' Keeps at most one help window started from here. It closes the previously launched help
    ''' process, then starts a new one and remembers its id for the next call. Declared without a
    ''' return type, so it returns Object and always gives Nothing.
    ''' </summary>
    Public Function OpenHelp(Optional ByVal pobjEvents As System.Windows.Forms.KeyEventArgs = Nothing)

        ' A stored id above zero means an earlier call launched a help window.
        If mintHelpProcessId > 0 Then
            Try
                ' GetProcessById throws when no process has that id, for example after the user
                ' closed the help window. The Catch below then clears the stored id instead of
                ' failing.
                Dim objProcess As Process = System.Diagnostics.Process.GetProcessById(mintHelpProcessId)
                If Not objProcess Is Nothing Then
                    ' Kills the old viewer so that repeated help requests do not pile up windows.
                    objProcess.Kill()
                Else
                    mintHelpProcessId = 0
                End If
            Catch objException As Exception
                ' The old process is gone or cannot be reached, so the stored id is cleared and a
                ' fresh launch follows.
                mintHelpProcessId = 0
            End Try
        End If

        ' Passed to Shell as the window style; Shell reads 3 as AppWinStyle.MaximizedFocus.
        Const ACTIVATE_APP As Integer = 3
        ' Default help file name, used when the config has no usable HelpFileName setting.
        Const APP_NAME As String = "RenmeRio.pdf"

        Dim strHelpFileName As String = APP_NAME
        Try
            Dim objAppReader As New AppSettingsReader()
            ' AppSettingsReader.GetValue throws when the key is absent, and the Catch then falls
            ' back to the default name.
            strHelpFileName = CType(objAppReader.GetValue("HelpFileName", GetType(System.String)), String)
        Catch ex As Exception
            strHelpFileName = APP_NAME
        End Try


        ' The file is resolved against the application's startup folder, so "x.chm" becomes
        ' "<StartupPath>\x.chm" and is opened through hh. Shell returns the process id, which is
        ' stored so that the next call can kill this window.
        mintHelpProcessId = Shell("hh " & Application.StartupPath + "\" & strHelpFileName, ACTIVATE_APP)


        Return Nothing


    End Function

    ''' <summary>
    ''' Opens the shortcut key list for the logged-in user. Unlike the other openers it always sets
    ''' this window as MDI parent, whatever gblnMDIChild holds.
    ''' </summary>
    Public Function OpenKeyMap(Optional ByVal pobjEvents As KeyEventArgs = Nothing)

        If (IsFormAlreadyOpen(GetType(frmListShortCutKeys), True, False, False)) Then
            Exit Function
        Else
            Dim objListShortCutKeys As New frmListShortCutKeys(gobjUtilityLoginDetails.UserId)
            objListShortCutKeys.MdiParent = Me
            objListShortCutKeys.Show()
        End If

        Return Nothing

    End Function

    Private Sub mntListFormula_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntListFormula.Click
        OpenListFormula()
    End Sub

    Private Sub OpenListFormula(Optional ByVal pobjEvent As KeyEventArgs = Nothing)
        ' Skips creating a second formula list when one is already open.
        If (IsFormAlreadyOpen(GetType(frmListFormula), True, False, False)) Then
            Exit Sub
        End If
        Dim objform As New frmListFormula()
        If (gblnMDIChild = True) Then
            objform.MdiParent = Me
        End If
        objform.Show()
    End Sub

    Private Sub mntArbitragePortfolio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntArbitragePortfolio.Click
        OpenArbitragePortfolio()
    End Sub
    ''' <summary>
    ''' Brings an open portfolio form to the front instead of opening a duplicate. A new form is
    ''' given the shared gobjGetDataForStocks object.
    ''' </summary>
    Private Sub OpenArbitragePortfolio(Optional ByVal pobjEvent As KeyEventArgs = Nothing)

        If (IsFormAlreadyOpen(GetType(frmPortfolio), True, False, False)) Then
            ' The existing instance is looked up by type so that it can be activated.
            Dim objform As frmPortfolio = GetHandleFormAlreadyOpen(GetType(frmPortfolio))
            objform.Activate()
        Else
            Dim objform1 As New frmPortfolio(gobjGetDataForStocks)
            If (gblnMDIChild = True) Then
                objform1.MdiParent = Me
            End If
            objform1.Show()
        End If
    End Sub

    Private Sub mntPortfolio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntPortfolio.Click
        OpenPortfolio()
    End Sub

    '-----Order : 68
    Public Sub OpenPortfolio(Optional ByVal pobjEvent As KeyEventArgs = Nothing)

        ' When the form already exists it is only activated; otherwise a new one is shown, as an
        ' MDI child when gblnMDIChild is set.
        If (IsFormAlreadyOpen(GetType(frmMypf), True, False, False)) Then
            Dim objform As frmMypf = GetHandleFormAlreadyOpen(GetType(frmMypf))
            objform.Activate()
        Else
            Dim objform As New frmMypf()
            If (gblnMDIChild = True) Then
                objform.MdiParent = Me
            End If
            objform.Show()
        End If

    End Sub

    Private Sub mntPortfolioMapping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntPortfolioMapping.Click
        OpenPortfolioMapping()
    End Sub
    Private Sub OpenPortfolioMapping(Optional ByVal pobjEvent As KeyEventArgs = Nothing)

        ' Same reuse-or-create rule as the other portfolio forms; a new mapping form is built with
        ' gobjGetDataForStocks.
        If (IsFormAlreadyOpen(GetType(frmPortfolioMapping), True, False, False)) Then
            Dim objform1 As frmPortfolioMapping = GetHandleFormAlreadyOpen(GetType(frmPortfolioMapping))
            objform1.Activate()
        Else
            Dim objform As New frmPortfolioMapping(gobjGetDataForStocks)
            If (gblnMDIChild = True) Then
                objform.MdiParent = Me
            End If
            objform.Show()
        End If

    End Sub

    ''' <summary>
    ''' Pushes one updated index to every IndexInfoControl in the indices panel, and each control
    ''' decides whether the index concerns it. The exact-type test skips other controls, including
    ''' subclasses.
    ''' </summary>
    Private Sub UpdateIndexControl(ByVal pobjIndice As Indices)
        Try
            Dim objControl As Control
            For Each objControl In pnlIndicesContainer.Controls
                If Not objControl Is Nothing Then
                    If objControl.GetType() Is GetType(IndexInfoControl) Then
                        DirectCast(objControl, IndexInfoControl).UpdateIndexControl(pobjIndice)
                    End If
                End If
            Next
        Catch ex As Exception
            Debug.WriteLine(" Error in UpdateIndexControl" & ex.Message())
        End Try
    End Sub

    ''' <summary>
    ''' Forwards an index together with its broadcast message to each IndexInfoControl in the panel,
    ''' in panel order. A failure ends the pass and goes only to debug output.
    ''' </summary>
    Private Sub UpdateIndexForms(ByVal pobjIndice As Indices, ByVal pstrBroadCastMsg As String)
        Try

            Dim objControl As Control
            For Each objControl In pnlIndicesContainer.Controls
                If (objControl.GetType() Is GetType(IndexInfoControl)) Then
                    DirectCast(objControl, IndexInfoControl).UpdateIndexForms(pobjIndice, pstrBroadCastMsg)
                End If
            Next
        Catch ex As Exception
            Debug.WriteLine("Error in UpdateIndexForms" & ex.Message())
        End Try
    End Sub

    ''' <summary>
    ''' Handles a click on an index entry of the context menu built by ShowIndicesContextMenu. It
    ''' adds an index strip to the panel unless one with the same name tag is already there, then
    ''' asks the server to start sending that index.
    ''' </summary>
    Public Sub IndiceMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)

        If sender Is Nothing Then
            Return
        End If

        Dim objIndexControl As New IndexInfoControl()
        ' The sender must be an IndiceContextMenuItem; every item that ShowIndicesContextMenu
        ' wires to this handler is one.
        Dim objContextMenuItem As IndexInfoControl.IndiceContextMenuItem = DirectCast(sender, IndexInfoControl.IndiceContextMenuItem)

        If IsIndiceAlreadyPresent(objContextMenuItem.Indice.Name) Then
            Return
        End If

        ' The menu entry supplies name, label and value, so the strip shows data right away.
        objIndexControl.IndiceNameTag = objContextMenuItem.Indice.Name
        objIndexControl.IndiceNameText = objContextMenuItem.Indice.Label
        objIndexControl.IndiceNameValue = objContextMenuItem.Indice.Value

        ' Passing Nothing lets the control render from the values it was just given, before any
        ' broadcast arrives.
        objIndexControl.UpdateIndexControl(Nothing)

        objIndexControl.Dock = DockStyle.Top
        pnlIndicesContainer.Controls.Add(objIndexControl)

        ' The server knows indices by Id, so the name is looked up, trimmed and upper-cased, in
        ' gobjIndicesByName.
        Dim strIndiceKey As String = CType(gobjIndicesByName.Item(objIndexControl.IndiceNameTag.Trim().ToUpper), Indices).Id
        ' Subscription message layout is OPENCONCISEINDEX|userId|loginKey|indexId; user "U1", key
        ' "K" and id "5" give "OPENCONCISEINDEX|U1|K|5".
        Dim strConciseIndexMsg As String = "OPENCONCISEINDEX|" & gobjUtilityLoginDetails.UserId _
                                              & "|" & gobjUtilityLoginDetails.LoginKeyValue & "|" & strIndiceKey
        ' Transport choice: over HTTP when gblnConnectOnHTTP is set; otherwise through the
        ' heartbeat socket in UDP or MULTICAST mode and the receive socket in any other mode. A
        ' socket that is Nothing means the message is simply not sent.
        If gblnConnectOnHTTP = False Then
            If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                If gobjHBSocket Is Nothing = False Then
                    gobjHBSocket.send(strConciseIndexMsg)
                End If
            Else
                If Not gobjReceiveSocket Is Nothing Then
                    gobjReceiveSocket.send(strConciseIndexMsg)
                End If
            End If
        Else
            SendMSGOverHTTP(strConciseIndexMsg)
        End If


    End Sub


    ''' <summary>
    ''' Adds an index strip by name, used when restoring the saved list in SetIndiceByTag. The name
    ''' is trimmed before both the duplicate check and storage. Names that are not in
    ''' gobjIndicesByName are ignored, so the control created at the top is discarded.
    ''' </summary>
    Public Sub AddIndice(ByVal pstrIndiceName As String)

        Dim objIndexControl As New IndexInfoControl()

        If IsIndiceAlreadyPresent(pstrIndiceName.Trim()) Then
            Return
        End If

        ' Only the tag is set here, unlike the menu path, which also copies label and value.
        objIndexControl.IndiceNameTag = pstrIndiceName.Trim()
        If gobjIndicesByName.Item(objIndexControl.IndiceNameTag.Trim().ToUpper) Is Nothing = False Then

            objIndexControl.UpdateIndexControl(Nothing)
            objIndexControl.Dock = DockStyle.Top
            pnlIndicesContainer.Controls.Add(objIndexControl)

            Dim strIndiceKey As String = CType(gobjIndicesByName.Item(objIndexControl.IndiceNameTag.Trim().ToUpper), Indices).Id
            ' Same OPENCONCISEINDEX subscription and transport choice as IndiceMenuItemClick.
            Dim strConciseIndexMsg As String = "OPENCONCISEINDEX|" & gobjUtilityLoginDetails.UserId _
                                                  & "|" & gobjUtilityLoginDetails.LoginKeyValue & "|" & strIndiceKey
            If gblnConnectOnHTTP = False Then
                If gstrBroadcastMode = "UDP" Or gstrBroadcastMode = "MULTICAST" Then
                    If gobjHBSocket Is Nothing = False Then
                        gobjHBSocket.send(strConciseIndexMsg)
                    End If
                Else

                    If Not gobjReceiveSocket Is Nothing Then
                        gobjReceiveSocket.send(strConciseIndexMsg)
                    End If
                End If
            Else
                SendMSGOverHTTP(strConciseIndexMsg)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reports whether the panel already holds an IndexInfoControl with exactly this tag. Tags are
    ''' compared as stored and not trimmed here, so callers pass trimmed names when they must match
    ''' strips added by AddIndice.
    ''' </summary>
    Public Function IsIndiceAlreadyPresent(ByVal pobjStrIndiceTag As String) As Boolean
        Dim objIndexInfoControl As Control

        IsIndiceAlreadyPresent = False

        For Each objIndexInfoControl In pnlIndicesContainer.Controls
            If objIndexInfoControl.GetType().Equals(GetType(IndexInfoControl)) Then
                If DirectCast(objIndexInfoControl, IndexInfoControl).IndiceNameTag = pobjStrIndiceTag Then
                    IsIndiceAlreadyPresent = True
                    Exit For
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Builds one subscribe or unsubscribe message per index strip in the panel, for sending all of
    ''' them at once. pblnOpen picks the OPENCONCISEINDEX or CLOSECONCISEINDEX prefix. The login key
    ''' comes from gobjUtilityConnParameters, not from gobjUtilityLoginDetails as in the
    ''' single-index paths.
    ''' </summary>
    Public Function GetConcizeIndexMessageString(Optional ByVal pblnOpen As Boolean = True) As String()

        Dim strConciseIndexMsg As String = ""
        If pblnOpen Then
            strConciseIndexMsg = "OPENCONCISEINDEX|"
        Else
            strConciseIndexMsg = "CLOSECONCISEINDEX|"
        End If

        Dim objControl As Control
        Dim objIndexInfoControl As IndexInfoControl
        Dim objAl As New ArrayList()
        Dim objIndices As Indices
        Dim strReturnMsg As String = ""
        For Each objControl In pnlIndicesContainer.Controls
            ' Every control in the panel is cast to IndexInfoControl; the panel is expected to
            ' hold only index strips.
            objIndexInfoControl = CType(objControl, IndexInfoControl)
            ' Strips with a blank tag, or a tag not found in gobjIndicesByName, give no message.
            If objIndexInfoControl.IndiceNameTag Is Nothing = False AndAlso objIndexInfoControl.IndiceNameTag.Trim.Length > 0 Then
                objIndices = CType(gobjIndicesByName.Item(DirectCast(objControl, IndexInfoControl).IndiceNameTag.Trim.ToUpper), Indices)
                If objIndices Is Nothing = False Then

                    ' With strips for ids 3 and 7 and pblnOpen False, the result is
                    ' {"CLOSECONCISEINDEX|U1|K|3", "CLOSECONCISEINDEX|U1|K|7"}.
                    objAl.Add(strConciseIndexMsg & gobjUtilityLoginDetails.UserId _
                                          & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & objIndices.Id)

                End If
            End If
        Next

        ' An empty panel yields an empty array, not Nothing.
        Return CType(objAl.ToArray(GetType(System.String)), String())

    End Function

    ''' <summary>
    ''' Joins the tags of all index strips with ", " in panel order, for example "A, B"; an empty
    ''' panel gives "". SetIndiceByTag reads this form back, because AddIndice trims the leading
    ''' space left by the comma split.
    ''' </summary>
    Public Function GetIndicesByTag() As String
        Dim objControl As Control
        Dim strIndicesTags As String = ""

        For Each objControl In pnlIndicesContainer.Controls
            If objControl.GetType() Is GetType(IndexInfoControl) Then
                If strIndicesTags.Length > 0 Then
                    strIndicesTags = strIndicesTags & ", "
                End If
                strIndicesTags = strIndicesTags & CType(objControl, IndexInfoControl).IndiceNameTag
            End If
        Next

        Return strIndicesTags
    End Function

    ''' <summary>
    ''' Rebuilds the index panel from the comma-separated gstrDefaultIndices. A blank setting leaves
    ''' the panel as it is. Otherwise the panel is cleared first, so the result holds only the
    ''' listed names that exist in gobjIndicesByName, each once.
    ''' </summary>
    Public Sub SetIndiceByTag()
        If gstrDefaultIndices.Trim.Length > 0 Then

            Dim objstrIntials() As String
            Dim strTag As String

            ' "A, B" splits into "A" and " B"; AddIndice trims each part.
            objstrIntials = gstrDefaultIndices.Split(","c)

            pnlIndicesContainer.Controls.Clear()
            For Each strTag In objstrIntials

                AddIndice(strTag)

            Next
        End If
    End Sub

    ''' <summary>
    ''' Index values are refreshed from the server before the menu is built, so its entries carry
    ''' current values.
    ''' </summary>
    Private Sub lblAddIndianIndices_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAddIndianIndices.Click
        RefreshIndicesCollection()
        ShowIndicesContextMenu()
    End Sub

    ''' <summary>
    ''' Fetches the current value and change of every known index in one server request and writes
    ''' them into the Indices objects found in gobjIndicesById. Server failures and exceptions are
    ''' shown in a message box and leave the existing values unchanged.
    ''' </summary>
    Public Sub RefreshIndicesCollection()
        Dim objEnum As IEnumerator
        Dim strKey() As String
        Dim strValue() As String
        Dim strResponse As String
        Dim objRecord As RecordSplitter.RecordHelper
        Dim objIndices As Indices = Nothing
        Try
            ' Key and value arrays get four slots, but only slot 0 is filled for this request.
            ReDim strKey(3)
            ReDim strValue(3)

            Dim sbrfIndices As New System.Text.StringBuilder()
            Dim strIndices As String

            ' A login whose reply carries no indices leaves the collection Nothing; there is then
            ' nothing to refresh, and no error to show.
            If gobjIndicesByName Is Nothing Then Exit Sub
            objEnum = gobjIndicesByName.GetEnumerator()

            ' Collects every index Key, comma-separated, in the collection's enumeration order.
            While objEnum.MoveNext
                objIndices = CType(CType(objEnum.Current, DictionaryEntry).Value, Indices)
                '--------- required to refresh control--------------
                sbrfIndices.Append(objIndices.Key)
                sbrfIndices.Append(",")
            End While

            ' Drops the trailing comma: "A,B," becomes "A,B". Nothing is removed when the
            ' collection is empty.
            If sbrfIndices.Length > 0 Then
                sbrfIndices.Remove((sbrfIndices.Length - 1), 1)
            End If

            strIndices = sbrfIndices.ToString()

            strKey(0) = "Keys"
            strValue(0) = strIndices

            strResponse = GetDataFromServer("ListConciseIndices", strKey, strValue, False, Nothing, False, "")
            ' In the reply, row 0 holds the status flag, a message in field 1 and the record count
            ' in field 2. Rows 1 to count hold id, value and change.
            objRecord = New RecordSplitter.RecordHelper(strResponse)
            If objRecord.getField(0, 0) <> General.SUCCESS_FLAG Then 'Validating the success of the response
                MessageBox.Show(objRecord.getField(0, 1), "Indices", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            objIndices = Nothing
            Dim i As Integer
            ' A count of "2" reads rows 1 and 2, and a count of "0" reads nothing. A count that is
            ' not numeric makes CDbl throw, and the Catch reports it.
            For i = 0 To CDbl(objRecord.getField(0, 2)) - 1
                ' Ids are matched trimmed and upper-cased; ids the client does not know are
                ' skipped.
                objIndices = gobjIndicesById.Item(objRecord.getField(i + 1, 0).Trim.ToUpper)
                If Not objIndices Is Nothing Then
                    objIndices.Value = objRecord.getField(i + 1, 1)
                    objIndices.ChangeValue = objRecord.getField(i + 1, 2)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Indices", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a fresh context menu, ordered by gobjSortedIndicesByName, and pops it up at the
    ''' top-left of the add label. Each entry carries its Indices object and raises
    ''' IndiceMenuItemClick when chosen. No menu appears when there are no indices.
    ''' </summary>
    Private Sub ShowIndicesContextMenu()
        Dim objcmContext As New ContextMenu()

        If Not gobjIndicesByName Is Nothing Then

            Dim objIndices As Indices
            Dim objMenuItem As MenuItem = Nothing
            Dim strIndices As String
            Dim intCounter As Integer

            For intCounter = 0 To gobjSortedIndicesByName.Count - 1
                strIndices = CType(gobjSortedIndicesByName.Item(intCounter), String)
                ' The sorted list holds names only; the Indices object comes from the by-name
                ' collection, keyed in upper case.
                objIndices = CType(gobjIndicesByName.Item(strIndices.Trim.ToUpper), Indices)

                objMenuItem = Nothing

                objMenuItem = New IndexInfoControl.IndiceContextMenuItem(objIndices, lblAddIndianIndices)
                objcmContext.MenuItems.Add(objMenuItem)
                If objMenuItem Is Nothing = False Then
                    AddHandler objMenuItem.Click, AddressOf IndiceMenuItemClick
                End If
            Next

            If objcmContext.MenuItems.Count > 0 Then
                ' The new menu replaces the label's previous one on each click.
                lblAddIndianIndices.ContextMenu = objcmContext
                lblAddIndianIndices.ContextMenu.Show(lblAddIndianIndices, New System.Drawing.Point(0, 0))
            End If
        End If
    End Sub

    Private Sub tabIndicesBoard_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabIndicesBoard.SelectedIndexChanged


        ' Index 1 is the Other Markets tab; other tabs need no fetch here.
        If tabIndicesBoard.SelectedIndex = 1 Then
            ' The Other Markets tab fetches the indices of its selected sub-tab, as a change of
            ' sub-tab does.
            tabOtherIndicesBoard_SelectedIndexChanged(sender, e)
        End If

    End Sub
    ''' <summary>
    ''' Starts fetching Asian indices for sub-tab 0 and US indices for any other sub-tab. The chosen
    ''' tab is captioned "Wait... " until its Display method runs, and the other tab's caption is
    ''' restored. Nothing happens until mblnCompletelyLoaded is set, so selection changes during
    ''' form load trigger no fetch.
    ''' </summary>
    Private Sub tabOtherIndicesBoard_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabOtherIndicesBoard.SelectedIndexChanged
        If mblnCompletelyLoaded = False Then

            Exit Sub

        End If
        ' The previous fetcher is dropped; only the newly created one is wired to a display
        ' method.
        mobjOtherMktIndices = Nothing
        If tabOtherIndicesBoard.SelectedIndex = 0 Then
            tabUSIndices.Text = "US Indices "
            tabAsiaIndices.Text = "Wait... "
            mobjOtherMktIndices = New OtherMarketIndices()
            mobjOtherMktIndices.MktName = "ASIAN"

            mobjOtherMktIndices.SetParentForm = Me
            mobjOtherMktIndices.FetchIndices()
            ' The IndicesEvent result goes to DisplayAsianIndices, which rebuilds the Asian panel.
            AddHandler mobjOtherMktIndices.IndicesEvent, AddressOf Me.DisplayAsianIndices

        Else
            tabAsiaIndices.Text = "Asian Indices "
            tabUSIndices.Text = "Wait... "
            mobjOtherMktIndices = New OtherMarketIndices()
            mobjOtherMktIndices.MktName = "US"
            mobjOtherMktIndices.SetParentForm = Me
            mobjOtherMktIndices.FetchIndices()
            ' The IndicesEvent result goes to DisplayUSIndices, which rebuilds the US panel.
            AddHandler mobjOtherMktIndices.IndicesEvent, AddressOf Me.DisplayUSIndices

        End If

    End Sub
    ''' <summary>
    ''' Renders the Asian index list: records separated by "~", fields by "|" as name|value|change.
    ''' One row panel is docked per record, holding a name label and a value label. A blank input
    ''' restores the caption and leaves the previous rows untouched.
    ''' </summary>
    Private Sub DisplayAsianIndices(ByVal pstrIndices As String)
        Try

            tabAsiaIndices.Text = "Asian Indices "
            Dim strIndex() As String
            If pstrIndices.Trim() <> "" Then
                pnlAsiaIndicesContainer.Controls.Clear()
                strIndex = pstrIndices.Split("~"c)
                ' Blank records, such as the empty piece after a trailing "~", are skipped.
                For Each strindice As String In strIndex
                    If strindice.Trim() <> "" Then
                        Dim lbl As New GUI.cmpLabel(components)
                        lbl.Size = New System.Drawing.Size(0, 16)
                        lbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                        lbl.Text = strindice.Split("|"c)(0).Trim()
                        Dim obj As New Label
                        With obj
                            .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
                            .FlatStyle = System.Windows.Forms.FlatStyle.Flat
                            .Font = New System.Drawing.Font("Tahoma", 8.25!)
                            .ForeColor = System.Drawing.Color.White
                            .Location = New System.Drawing.Point(90, 0)
                            .Size = New System.Drawing.Size(110, 20)
                            .TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                            ' "ABC|100.5|-1.2" shows "ABC" and "100.5(-1.2)". A record with fewer
                            ' than three fields throws; the Catch logs it, and rows already added
                            ' stay.
                            .Text = strindice.Split("|"c)(1).Trim() & "(" & strindice.Split("|"c)(2).Trim() & ")"
                            .BackColor = System.Drawing.Color.Red
                            ' Red marks a fall. A change equal to its own absolute value (zero or
                            ' positive) turns the row blue; -1.2 stays red. Val reads text that is
                            ' not numeric as 0, which is shown blue.
                            If Math.Abs((Val(strindice.Split("|"c)(2).Trim()))) = Val(strindice.Split("|"c)(2).Trim()) Then
                                .BackColor = System.Drawing.Color.Blue
                            End If
                        End With

                        Dim pnl As New Panel
                        pnl.Controls.Add(lbl)
                        pnl.Controls.Add(obj)
                        pnl.Size = New System.Drawing.Size(192, 20)
                        pnl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                        pnl.Dock = DockStyle.Top

                        pnlAsiaIndicesContainer.Controls.Add(pnl)

                    End If
                Next
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in displaying AsianIndices" & ex.Message())
        End Try
    End Sub
    ''' <summary>
    ''' Same layout and colour rule as DisplayAsianIndices, for the US panel. It has no Try, so a
    ''' malformed record raises its exception to the code that raised IndicesEvent.
    ''' </summary>
    Private Sub DisplayUSIndices(ByVal pstrIndices As String)
        tabUSIndices.Text = "US Indices "
        Dim strIndex() As String
        If pstrIndices.Trim() <> "" Then
            pnlUsIndicesContainer.Controls.Clear()
            strIndex = pstrIndices.Split("~"c)
            For Each strindice As String In strIndex
                If strindice.Trim() <> "" Then
                    Dim lbl As New GUI.cmpLabel(components)
                    lbl.Size = New System.Drawing.Size(0, 16)
                    lbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                    lbl.Text = strindice.Split("|"c)(0).Trim()
                    Dim obj As New Label
                    With obj
                        .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
                        .FlatStyle = System.Windows.Forms.FlatStyle.Flat
                        .Font = New System.Drawing.Font("Tahoma", 8.25!)
                        .ForeColor = System.Drawing.Color.White
                        .Location = New System.Drawing.Point(90, 0)
                        .Size = New System.Drawing.Size(110, 20)
                        .TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                        .Text = strindice.Split("|"c)(1).Trim() & "(" & strindice.Split("|"c)(2).Trim() & ")"
                        .BackColor = System.Drawing.Color.Red

                        If Math.Abs((Val(strindice.Split("|"c)(2).Trim()))) = Val(strindice.Split("|"c)(2).Trim()) Then
                            .BackColor = System.Drawing.Color.Blue
                        End If
                    End With

                    Dim pnl As New Panel
                    pnl.Controls.Add(lbl)
                    pnl.Controls.Add(obj)
                    pnl.Size = New System.Drawing.Size(192, 20)
                    pnl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    pnl.Dock = DockStyle.Top


                    pnlUsIndicesContainer.Controls.Add(pnl)

                End If
            Next
        End If
    End Sub

    Private Sub mntKeyMapping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntKeyMapping.Click
        OpenKeyMappings()
    End Sub

    ''' <summary>
    ''' Shows the key mapping editor modally, reusing an open instance when there is one and
    ''' otherwise creating one for the logged-in user. Mappings are reloaded from the database only
    ''' when the dialog closes with OK, so a cancel keeps the current keys.
    ''' </summary>
    Private Sub OpenKeyMappings(Optional ByVal pobjEvent As KeyEventArgs = Nothing)
        Dim frmKeyMaps As KeyMaps.frmFormMaster = GetHandleFormAlreadyOpen(GetType(KeyMaps.frmFormMaster))

        If frmKeyMaps Is Nothing Then
            frmKeyMaps = New KeyMaps.frmFormMaster(gobjUtilityLoginDetails.UserId)
        End If
        Dim strDialogResult As DialogResult = frmKeyMaps.ShowDialog(Me)
        If strDialogResult = DialogResult.OK Then
            LoadKeyMappingsFromDB()
        End If
    End Sub

#Region "DP Portfolio"

    ''' <summary>
    ''' Always opens a new DP transfer form, without a duplicate check or MDI parent. Clearing the
    ''' local variable does not close the shown form.
    ''' </summary>
    Public Sub OpenDPTransfer(Optional ByVal pobjEvent As KeyEventArgs = Nothing)
        Dim objDPTransfer As New frmDPTransfer
        objDPTransfer.Show()
        objDPTransfer = Nothing
    End Sub

    ''' <summary>
    ''' Opens the bank account form once, as an MDI child when gblnMDIChild is set. The wait cursor
    ''' covers the construction and first show of the form.
    ''' </summary>
    Private Sub OpenBankAccountNumber(Optional ByVal pobjEvent As KeyEventArgs = Nothing)
        If (IsFormAlreadyOpen(GetType(frmBankAccount), True, False, False)) Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim objForm As New frmBankAccount()

        If (gblnMDIChild = True) Then
            objForm.MdiParent = Me
        End If
        objForm.Show()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same single-instance and wait-cursor pattern as OpenBankAccountNumber, for the DP account
    ''' form.
    ''' </summary>
    Private Sub OpenDPAccountNumber(Optional ByVal pobjEvent As KeyEventArgs = Nothing)
        If (IsFormAlreadyOpen(GetType(frmDPAccount), True, False, False)) Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim objForm As New frmDPAccount()

        If (gblnMDIChild = True) Then
            objForm.MdiParent = Me
        End If
        objForm.Show()
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Same single-instance and wait-cursor pattern, for the DP release download form.
    ''' </summary>
    Private Sub OpenDownloadDPRelease(Optional ByVal pobjEvent As KeyEventArgs = Nothing)
        If (IsFormAlreadyOpen(GetType(frmDownloadDPRelease), True, False, False)) Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim objForm As New frmDownloadDPRelease()

        If (gblnMDIChild = True) Then
            objForm.MdiParent = Me
        End If
        objForm.Show()
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#End Region

End Class
