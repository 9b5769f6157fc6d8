' Builds a composite home screen that places a market watch form and up to five book forms (net
' position, trades, orders, user stocks, user margin) inside panels, with a per-user layout
' restored from and saved to text files under the startup folder. On load, the market watch list
' is filled, then OpenForms reads the slot order and creates each form into its panel through
' ShowFormInPnl and SetParent. SetAllPanelsize then applies the saved sizes and the saved market
' watch, and RefreshForms loads data filtered by the chosen exchange, market, account and symbol.
' mPnlFrmRel ties each panel name to its hosted form for resizing, while the shared gfrmMstrChilds
' table exposes the forms by class name to the shared Open* methods and key-map calls. Broadcast
' updates arrive through GetRefreshData and RefreshMTMInNetPostion, and closing saves sizes and
' the open market watch before disposing the registered children.
Imports SocketConnection.Router
Imports RecordSplitter
Imports System.IO


Public Class frmMasters
    Inherits GUI.cmpForm

#Region "Declarations"

    ''' <summary>
    ''' Created with the form, but OpenForms disposes it before building the layout, so after
    ''' OpenForms it refers to the order book placed by ShowFormInPnl, or Nothing when no slot names
    ''' it.
    ''' </summary>
    Private mobjfrmOrd As New frmListOrders
    ''' <summary>
    ''' Each of these holds the most recent form of its type that ShowFormInPnl created, whichever
    ''' panel it went into. It stays Nothing when no slot names that type, and every method here
    ''' that uses one checks for Nothing first.
    ''' </summary>
    Private mobjfrmTrd As frmListTrades
    Private mobjfrmRms As frmUserMarginDetail
    Private mobjfrmDP As frmUserStocks
    Private mobjfrmNet As frmListNetPosition

    ''' <summary>
    ''' Market watch form currently parented into pnlMW; pnlMW_Resize refits it and CloseMarketWatch
    ''' clears it.
    ''' </summary>
    Private mobjFrmMultiLegMW As frmMultiLegMW

    ''' <summary>
    ''' Id of the market watch shown in pnlMW; 0 means none is open, which is why callers skip
    ''' CloseMarketWatch when it is 0.
    ''' </summary>
    Private mintCurrentOpenMWID As Integer = 0

    ''' <summary>
    ''' Both files live in a folder named after the numeric user id under the startup path, so each
    ''' user keeps a separate layout.
    ''' </summary>
    Private Const FORMSSEQFILE As String = "MyHomePageFormsSeq.txt"
    Private Const PANELSIZEFILE As String = "MyHomePagePanelsSize.txt"
    ''' <summary>
    ''' Used when the sequence file is missing or its second line is blank. Position n names the
    ''' form for slot n: slots 0 to 3 stack in pnl2, and slot 4 goes into pnlMargin.
    ''' </summary>
    Private Const DEFAULTFORMSEQ As String = "Net Position,Trade Book,Order Book,User Stocks,User Margin"

    ''' <summary>
    ''' Saved market watch id and name. SetAllPanelsize fills them from the size file,
    ''' frmMasters_Load reselects the name, and Closing overwrites them just before SaveAllPanelsize
    ''' writes them back.
    ''' </summary>
    Private mstrMWIDfromFile As String = ""
    Private mstrMWNameFromFile As String = ""

    ''' <summary>
    ''' Slot order string and its split form; btnConfig_Click hands the five entries to the
    ''' configuration dialog.
    ''' </summary>
    Private mstrFormSeq As String = ""
    Private mstrFormSeqArr() As String
    ''' <summary>
    ''' Maps a panel's Name to the form hosted in it. DockTopWithNewForm swaps entries and the panel
    ''' Resize handlers look forms up here; a panel with no entry yields Nothing from Item and is
    ''' skipped.
    ''' </summary>
    Private mPnlFrmRel As Hashtable

    ''' <summary>
    ''' Moves a form's window into a panel by handle, as user32's SetParent did (not to be had under
    ''' Mono): the form stops being a top-level window and becomes the panel's child.
    ''' </summary>
    Public Shared Function SetParent(ByVal hWndChild As IntPtr, ByVal nWndPArent As IntPtr) As Integer
        ' Control.FromHandle returns Nothing for a handle that is not a control of this process,
        ' so both handles must come from live forms or panels here, or the following lines throw.
        Dim lfrmChild As Form = CType(Control.FromHandle(hWndChild), Form)
        lfrmChild.TopLevel = False
        lfrmChild.StartPosition = FormStartPosition.Manual
        ' Adding to the panel's Controls is what re-parents the window; the returned 1 carries no
        ' information and no caller here reads it.
        Control.FromHandle(nWndPArent).Controls.Add(lfrmChild)
        Return 1
    End Function
#End Region

#Region "Constructor"

    Public Sub New()

        MyBase.New()

        InitializeComponent()


    End Sub

#End Region

    Private Sub frmMasters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Me.Cursor = Cursors.WaitCursor
            ' The back office selector gets the logged-in user's details before RefreshForms reads
            ' its account ids at the end of loading.
            ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
            gfrmMDIMain.ShowHideMsgPnl()

            gobjUtilityEMS.FillExchangeCombo(Me.cmbExchanges, True)
            gobjUtilityEMS.FillMarketCombo(Me.cmbMarket, True)

            ' The initial symbol list is for the equity market with an exchange id of 0;
            ' cmbMarket_SelectedIndexChanged replaces it once a market is chosen.
            txtSymbol.Choices = gobjUtilityScript.GetScriptSymbols(0, Constants.General.MKT_EQUITY_VALUE, "", "")

            ' Filling the list first inserts the blank entry at index 0, so the later selection by
            ' name has items to match.
            FillMarketWatchCombo()

            ' OpenForms must run before SetAllPanelsize: it creates mPnlFrmRel, so the Resize
            ' events raised while saved sizes are applied find the hosted forms and refit them.
            OpenForms()

            SetAllPanelsize()

            Me.cmbMarketWatch.Focus()
            ' The id string is empty when no size file was read and "0" when no market watch was
            ' open at the last close. A non-numeric id makes CType throw; the Catch below logs it,
            ' and RefreshForms is then skipped.
            If mstrMWIDfromFile.Trim <> "" Then
                If CType(mstrMWIDfromFile, Integer) <> 0 Then

                    ' Setting Text to the saved name selects the matching entry, and the selection
                    ' handler then opens that market watch, provided an entry with that name still
                    ' exists.
                    Me.cmbMarketWatch.Text = mstrMWNameFromFile

                End If
            End If

            Call RefreshForms()

        Catch excep As Exception
            System.Diagnostics.Debug.WriteLine("Error:While loading My HomePage " & excep.Message.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
        ' This assignment sits outside the Try, so the flag is set even when loading failed;
        ' Closing resets it.
        gblnIsMasterFormOpen = True

    End Sub

    Private Sub frmMasters_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Try

            ' The id and name are copied before the market watch is closed, because
            ' CloseMarketWatch resets mintCurrentOpenMWID to 0 and SaveAllPanelsize writes these
            ' two fields to the file.
            mstrMWIDfromFile = CType(mintCurrentOpenMWID, String)
            mstrMWNameFromFile = Me.cmbMarketWatch.Text
            If mintCurrentOpenMWID <> 0 Then
                CloseMarketWatch(mintCurrentOpenMWID)
            End If
            mintCurrentOpenMWID = 0

            ' Sizes are read while the panels still hold their current layout, before the form is
            ' hidden and the children disposed.
            SaveAllPanelsize()

            Me.Hide()

            ' Only when gblnRefreshMTM is set does the net position form get SendCloseMessage
            ' before it is disposed below.
            If gblnRefreshMTM Then
                If Not mobjfrmNet Is Nothing Then
                    mobjfrmNet.SendCloseMessage()
                End If
            End If


            Dim strNetBk As String
            ' Disposes every child registered by OpenForms and OpenMarketWatch, including the
            ' market watch under the frmMultiLegMW key. The shared table is then emptied, so the
            ' shared Open* methods find nothing after close.
            For Each strNetBk In gfrmMstrChilds.Keys
                CType(gfrmMstrChilds.Item(strNetBk), GUI.cmpForm).Dispose()
            Next

            gfrmMstrChilds.Clear()

            If Not mPnlFrmRel Is Nothing Then
                mPnlFrmRel.Clear()
            End If

            ' Dropping the references keeps GetRefreshData and the other broadcast entry points
            ' from reaching disposed forms, since each of them checks for Nothing.
            mobjfrmOrd = Nothing
            mobjfrmTrd = Nothing
            mobjfrmNet = Nothing
            mobjfrmDP = Nothing
            mobjfrmRms = Nothing

            gblnIsMasterFormOpen = False

        Catch excep As Exception
            System.Diagnostics.Debug.WriteLine("Error : While Clearing gfrmMstrChilds on closing  My HomePage " & excep.Message.ToString)
        End Try

    End Sub

    Private Sub frmMasters_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        Me.cmbMarketWatch.Focus()

    End Sub

    Private Sub SetAllPanelsize()
        Try
            ' The file layout matches what SaveAllPanelsize writes. First comes a header line,
            ' then seven pipe-separated "width,height" pairs for pnlMW, pnlNet, pnlTrd, pnlOrd,
            ' pnlDP and pnlMargin plus Splitter1's X,Y location. After that come a second header
            ' and a "MWID|MWNAME" line.
            Dim path As Object = Application.StartupPath & "\" & CType(gobjUtilityLoginDetails.UserId, Long) & "\" & PANELSIZEFILE
            Dim seqfile As FileStream
            Dim sr As StreamReader
            Dim str As String
            Dim strMWIDNameArr() As String

            Dim strSizeArr() As String

            If File.Exists(path) Then
                Try
                    File.SetAttributes(path, System.IO.FileAttributes.Normal)
                    seqfile = File.Open(path, FileMode.Open, FileAccess.Read)
                    sr = New StreamReader(seqfile)

                    ' The first ReadLine skips the header; the second holds the sizes.
                    str = sr.ReadLine

                    str = sr.ReadLine

                    ' On a file with fewer lines ReadLine returns Nothing and Trim throws; the
                    ' inner Catch logs it and the designer sizes stay in place.
                    If str.Trim <> "" Then

                        strMWIDNameArr = str.Split("|")

                        ' Field 0 sizes both pnl1's width and pnlMW; for example "600,400|..."
                        ' gives pnl1 a width of 600 and pnlMW 600 by 400.
                        strSizeArr = strMWIDNameArr(0).Split(",")
                        Me.pnl1.Width = CType(strSizeArr(0), Integer)
                        Me.pnlMW.Size = New System.Drawing.Size(CType(strSizeArr(0), Integer), CType(strSizeArr(1), Integer))

                        ' Field 6 is the splitter location, written last by SaveAllPanelsize; only
                        ' its X is applied, as Splitter1.Left.
                        strSizeArr = strMWIDNameArr(6).Split(",")
                        Me.Splitter1.Left = CType(strSizeArr(0), Integer)

                        ' Fields 1 to 5 follow the order SaveAllPanelsize writes them; a changed
                        ' Size raises that panel's Resize handler, which refits the hosted form.
                        strSizeArr = strMWIDNameArr(1).Split(",")
                        Me.pnlNet.Size = New System.Drawing.Size(CType(strSizeArr(0), Integer), CType(strSizeArr(1), Integer))

                        strSizeArr = strMWIDNameArr(2).Split(",")
                        Me.pnlTrd.Size = New System.Drawing.Size(CType(strSizeArr(0), Integer), CType(strSizeArr(1), Integer))

                        strSizeArr = strMWIDNameArr(3).Split(",")
                        Me.pnlOrd.Size = New System.Drawing.Size(CType(strSizeArr(0), Integer), CType(strSizeArr(1), Integer))

                        strSizeArr = strMWIDNameArr(4).Split(",")
                        Me.pnlDP.Size = New System.Drawing.Size(CType(strSizeArr(0), Integer), CType(strSizeArr(1), Integer))

                        strSizeArr = strMWIDNameArr(5).Split(",")
                        Me.pnlMargin.Size = New System.Drawing.Size(CType(strSizeArr(0), Integer), CType(strSizeArr(1), Integer))

                    End If

                    ' Skips the second header; the next line holds "MWID|MWNAME".
                    str = sr.ReadLine

                    str = sr.ReadLine

                    sr.Close()
                    seqfile.Close()
                    sr = Nothing
                    seqfile = Nothing

                    ' A line without "|" makes index 1 throw after the id is already stored, so
                    ' the id can change while the name keeps its previous value.
                    If str.Trim <> "" Then
                        Me.mstrMWIDfromFile = (str.Split("|"))(0)
                        Me.mstrMWNameFromFile = (str.Split("|"))(1)
                    End If

                Catch excep As Exception
                    System.Diagnostics.Debug.WriteLine("Error:While reading and applying Panels size from file " & excep.Message.ToString)
                End Try
            End If

        Catch excep As Exception
            System.Diagnostics.Debug.WriteLine("Error:While reading and applying Panels size from file " & excep.Message.ToString)
        End Try
    End Sub

    Private Sub SaveAllPanelsize()

        ' Deleting first and then opening in Append mode leaves a file holding only what this call
        ' writes.
        Dim path As Object = Application.StartupPath & "\" & CType(gobjUtilityLoginDetails.UserId, Long) & "\" & PANELSIZEFILE
        Dim seqfile As FileStream
        Dim sw As StreamWriter

        Try
            If File.Exists(path) Then
                File.Delete(path)
            End If

            seqfile = New FileStream(path, FileMode.Append, FileAccess.Write)
            sw = New StreamWriter(seqfile)

            ' SetAllPanelsize skips the header lines and reads fields by position only, so the
            ' field order below must match the indexes used there.
            sw.WriteLine("PANEL1|PANEL2|PANEL3|PANEL4|PANEL5")
            sw.WriteLine(Me.pnlMW.Width.ToString & "," & Me.pnlMW.Height.ToString & "|" & _
                    Me.pnlNet.Width.ToString & "," & Me.pnlNet.Height.ToString & "|" & _
                    Me.pnlTrd.Width.ToString & "," & Me.pnlTrd.Height.ToString & "|" & _
                    Me.pnlOrd.Width.ToString & "," & Me.pnlOrd.Height.ToString & "|" & _
                    Me.pnlDP.Width.ToString & "," & Me.pnlDP.Height.ToString & "|" & _
                    Me.pnlMargin.Width.ToString & "," & Me.pnlMargin.Height.ToString & "|" & _
                    Me.Splitter1.Location.X.ToString & "," & Me.Splitter1.Location.Y.ToString)

            sw.WriteLine("MWID|MWNAME")
            ' Writes the id and name that Closing copied in; an id of 0 makes frmMasters_Load skip
            ' reselection on the next load.
            sw.WriteLine(mstrMWIDfromFile & "|" & mstrMWNameFromFile)

            sw.Flush()
            sw.Close()
            seqfile.Close()
            sw = Nothing
            seqfile = Nothing

        Catch excep As Exception
            System.Diagnostics.Debug.WriteLine("Error while creating MyHomePageFormsSeq.txt file: " & excep.Message.ToString)
        End Try

    End Sub

    Private Sub OpenForms()

        Try

            ' The sequence file holds a header line followed by one comma-separated line naming
            ' the form for each slot, in the words ShowFormInPnl matches.
            Dim path As Object = Application.StartupPath & "\" & CType(gobjUtilityLoginDetails.UserId, Long) & "\" & FORMSSEQFILE
            Dim seqfile As FileStream
            Dim sr As StreamReader
            Dim str As String
            mstrFormSeq = ""

            If File.Exists(path) Then
                Try
                    File.SetAttributes(path, System.IO.FileAttributes.Normal)
                    seqfile = File.Open(path, FileMode.Open, FileAccess.Read)
                    sr = New StreamReader(seqfile)

                    str = sr.ReadLine

                    ' Only the second line is used; a missing line makes Trim throw, the inner
                    ' Catch logs it and the default order below applies.
                    str = sr.ReadLine

                    If str.Trim <> "" Then
                        mstrFormSeq = str
                    End If

                    sr.Close()
                    seqfile.Close()
                    sr = Nothing
                    seqfile = Nothing

                Catch excep As Exception
                    System.Diagnostics.Debug.WriteLine("Error:While reading MyHomePageFormsSeqFile " & excep.Message.ToString)
                Finally

                End Try
            End If
            If mstrFormSeq.Trim = "" Then
                mstrFormSeq = DEFAULTFORMSEQ
            End If

            ' Indexes 0 to 4 are read below, so the list needs at least five entries. With fewer,
            ' an index throws, the empty outer Catch ends the layout partway, and the forms
            ' already created stay in their panels.
            mstrFormSeqArr = mstrFormSeq.Split(",")

            If Not mPnlFrmRel Is Nothing Then
                mPnlFrmRel.Clear()
                mPnlFrmRel = Nothing
            End If

            ' A fresh map is needed because ShowFormInPnl uses Hashtable.Add, which throws on a
            ' panel name already present.
            mPnlFrmRel = New Hashtable

            ' Forms from a previous layout are released before new ones are created; the net
            ' position form is closed, while the others are disposed.
            If Not mobjfrmNet Is Nothing Then
                mobjfrmNet.Close()
                mobjfrmNet = Nothing
            End If

            If Not mobjfrmTrd Is Nothing Then
                mobjfrmTrd.Dispose()
                mobjfrmTrd = Nothing
            End If

            If Not mobjfrmOrd Is Nothing Then
                mobjfrmOrd.Dispose()
                mobjfrmOrd = Nothing
            End If

            If Not mobjfrmDP Is Nothing Then
                mobjfrmDP.Dispose()
                mobjfrmDP = Nothing
            End If

            If Not mobjfrmRms Is Nothing Then
                mobjfrmRms.Dispose()
                mobjfrmRms = Nothing

            End If

            ' pnlBool records whether any of slots 0 to 3 got a form; if none did, pnl2 and
            ' Splitter1 are hidden and pnl1 fills the form.
            Dim pnlBool As Boolean = False

            ' Each call starts again from the two-column layout, since a previous call may have
            ' hidden pnl2.
            pnl2.Visible = True
            pnl2.Dock = DockStyle.Fill
            Splitter1.Visible = True
            pnl1.Dock = DockStyle.Left

            ' Slots 0 to 3 stack top to bottom in pnl2: each newly shown panel fills the remaining
            ' space, and the nearest visible panel above it is re-docked to Top with its form
            ' recreated. For example, "Net Position,,Order Book,User Stocks," hides pnlTrd, docks
            ' pnlNet to Top when pnlOrd appears, then docks pnlOrd to Top when pnlDP appears.
            If Not mstrFormSeqArr(0) Is Nothing AndAlso mstrFormSeqArr(0).Trim <> "" Then

                pnlNet.Visible = True
                pnlNet.Dock = DockStyle.Fill
                SplitterPnl21.Visible = True
                ShowFormInPnl(mstrFormSeqArr(0), pnlNet)
                pnlBool = True
            Else
                pnlNet.Visible = False
                SplitterPnl21.Visible = False
            End If

            If Not mstrFormSeqArr(1) Is Nothing AndAlso mstrFormSeqArr(1).Trim <> "" Then

                pnlTrd.Visible = True
                If pnlNet.Visible Then
                    SplitterPnl21.Visible = True
                    DockTopWithNewForm(pnlNet, mstrFormSeqArr(0))
                End If
                pnlTrd.Dock = DockStyle.Fill
                ShowFormInPnl(mstrFormSeqArr(1), pnlTrd)
                pnlBool = True
            Else
                pnlTrd.Visible = False
                If Not pnlNet.Visible Then
                    SplitterPnl21.Visible = False
                End If
            End If

            If Not mstrFormSeqArr(2) Is Nothing AndAlso mstrFormSeqArr(2).Trim <> "" Then

                pnlOrd.Visible = True
                If pnlTrd.Visible Then
                    Splitterpnl22.Visible = True
                    DockTopWithNewForm(pnlTrd, mstrFormSeqArr(1))
                ElseIf pnlNet.Visible Then
                    DockTopWithNewForm(pnlNet, mstrFormSeqArr(0))
                End If
                pnlOrd.Dock = DockStyle.Fill
                ShowFormInPnl(mstrFormSeqArr(2), pnlOrd)
                pnlBool = True
            Else
                ' With the order slot empty, SplitterPnl21 is hidden unless pnlTrd shows, and
                ' Splitterpnl22 is hidden in every case.
                pnlOrd.Visible = False
                If Not pnlTrd.Visible Then
                    SplitterPnl21.Visible = False
                End If
                Splitterpnl22.Visible = False
            End If

            If Not mstrFormSeqArr(3) Is Nothing AndAlso mstrFormSeqArr(3).Trim <> "" Then

                pnlDP.Visible = True
                If pnlOrd.Visible Then
                    SplitterPnl23.Visible = True
                    DockTopWithNewForm(pnlOrd, mstrFormSeqArr(2))
                ElseIf pnlTrd.Visible Then
                    DockTopWithNewForm(pnlTrd, mstrFormSeqArr(1))
                ElseIf pnlNet.Visible Then
                    DockTopWithNewForm(pnlNet, mstrFormSeqArr(0))
                End If
                pnlDP.Dock = DockStyle.Fill
                pnlBool = True
                ShowFormInPnl(mstrFormSeqArr(3), pnlDP)
            Else
                pnlDP.Visible = False
                SplitterPnl23.Visible = False
            End If

            If pnlBool = False Then
                Splitter1.Visible = False
                pnl2.Visible = False
                pnl1.Dock = DockStyle.Fill
            End If

            ' Slot 4 sits with the market watch: pnlMW docks to Top above pnlMargin, or fills
            ' alone when the slot is empty.
            If Not mstrFormSeqArr(4) Is Nothing AndAlso mstrFormSeqArr(4).Trim <> "" Then
                pnlMW.Dock = DockStyle.Top
                pnlMargin.Visible = True
                pnlMargin.Dock = DockStyle.Fill
                SplitterPnl1.Visible = True
                ShowFormInPnl(mstrFormSeqArr(4), pnlMargin)
            Else
                pnlMargin.Visible = False
                SplitterPnl1.Visible = False
                pnlMW.Dock = DockStyle.Fill
            End If

            ' The shared registry is rebuilt from the forms just created; OpenOrd, OpenTrd,
            ' OpenNet and CallMethodFromKeyMap look forms up in it by these class-name keys.
            If Not gfrmMstrChilds Is Nothing Then
                gfrmMstrChilds.Clear()
                gfrmMstrChilds = Nothing
            End If

            gfrmMstrChilds = New Hashtable
            gfrmMstrChilds.Clear()

            ' Each field holds only the last form of its type, so a type named in two slots has
            ' only its newest instance set up and registered here; the earlier one stays in its
            ' panel unconfigured. Each hosted form gets no border, is maximized into its panel
            ' and, through KeyPreview, routes its keys to frmMasters_KeyDown.
            If Not mobjfrmNet Is Nothing Then
                mobjfrmNet.Location = New Point(0, 0)
                mobjfrmNet.WindowState = FormWindowState.Maximized
                mobjfrmNet.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjfrmNet.AutoScroll = True
                mobjfrmNet.SetMultiFrmOnwer = (Me)
                mobjfrmNet.btnFind.Visible = False
                mobjfrmNet.btnCancel.Visible = False
                mobjfrmNet.KeyPreview = True
                AddHandler mobjfrmNet.KeyDown, AddressOf frmMasters_KeyDown
                mobjfrmNet.Show()
                gfrmMstrChilds.Add("frmListNetPosition", mobjfrmNet)

                mobjfrmNet.dockmanger.HideAllContents()

            End If

            If Not mobjfrmTrd Is Nothing Then
                mobjfrmTrd.Location = New Point(0, 0)
                mobjfrmTrd.WindowState = FormWindowState.Maximized
                mobjfrmTrd.AutoScroll = True
                mobjfrmTrd.SetMultiFrmOnwer = (Me)
                mobjfrmTrd.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjfrmTrd.cmdFind.Visible = False
                mobjfrmTrd.btnCancel.Visible = False
                mobjfrmTrd.KeyPreview = True
                AddHandler mobjfrmTrd.KeyDown, AddressOf frmMasters_KeyDown
                mobjfrmTrd.Show()
                gfrmMstrChilds.Add("frmListTrades", mobjfrmTrd)

                mobjfrmTrd.dockmanger.HideAllContents()
            End If

            If Not mobjfrmOrd Is Nothing Then
                mobjfrmOrd.AutoScroll = True
                mobjfrmOrd.Location = New Point(0, 0)
                mobjfrmOrd.WindowState = FormWindowState.Maximized
                mobjfrmOrd.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjfrmOrd.SetMultiFrmOnwer = (Me)
                mobjfrmOrd.cmdFind.Visible = False
                mobjfrmOrd.btnCancel.Visible = False
                mobjfrmOrd.KeyPreview = True
                AddHandler mobjfrmOrd.KeyDown, AddressOf frmMasters_KeyDown
                mobjfrmOrd.Show()
                mobjfrmOrd.showCombinedBook(False)
                gfrmMstrChilds.Add("frmListOrders", mobjfrmOrd)

                mobjfrmOrd.dockmanger.HideAllContents()
            End If

            If Not mobjfrmDP Is Nothing Then
                mobjfrmDP.Location = New Point(0, 0)
                mobjfrmDP.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjfrmDP.SetMultiFrmOnwer = (Me)
                mobjfrmDP.ctlBackOffice.Visible = False
                mobjfrmDP.lblClientId.Visible = False
                mobjfrmDP.btnFind.Visible = False
                mobjfrmDP.btnClose.Visible = False
                mobjfrmDP.WindowState = FormWindowState.Maximized
                mobjfrmDP.AutoScroll = True
                mobjfrmDP.KeyPreview = True
                AddHandler mobjfrmDP.KeyDown, AddressOf frmMasters_KeyDown
                mobjfrmDP.Show()
                mobjfrmDP.ScrollControlIntoView(mobjfrmDP.ctlInheritedList)
                gfrmMstrChilds.Add("frmUserStocks", mobjfrmDP)
            End If

            If Not mobjfrmRms Is Nothing Then
                mobjfrmRms.Location = New Point(0, 0)
                mobjfrmRms.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjfrmRms.SetMultiFrmOnwer = (Me)
                mobjfrmRms.WindowState = FormWindowState.Maximized
                mobjfrmRms.pnlDepositDetails.Height = 100
                mobjfrmRms.AutoScroll = True
                mobjfrmRms.btnRefresh.Visible = False
                mobjfrmRms.KeyPreview = True
                AddHandler mobjfrmRms.KeyDown, AddressOf frmMasters_KeyDown
                mobjfrmRms.Show()
                gfrmMstrChilds.Add("frmUserMarginDetail", mobjfrmRms)

                mobjfrmRms.dockmanger.HideAllContents()

            End If

        Catch excep As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Re-docking a panel from Fill to Top changes its size. Its form was sized to the old bounds
    ''' when it was created, so it is disposed and created again. The map entry is removed first
    ''' because Hashtable.Add throws on a key that already exists.
    ''' </summary>
    Private Sub DockTopWithNewForm(ByVal pobjPanel As GUI.cmpPanel, ByVal pstrForm As String)
        pobjPanel.Dock = DockStyle.Top
        ' The panel must already have an entry in mPnlFrmRel; a missing one leaves Nothing here
        ' and Dispose throws.
        CType(mPnlFrmRel.Item(pobjPanel.Name), GUI.cmpForm).Dispose()
        mPnlFrmRel.Remove(pobjPanel.Name)
        ShowFormInPnl(pstrForm, pobjPanel)
    End Sub

    Private Sub ShowFormInPnl(ByVal pstrForm As String, ByVal pobjPanel As GUI.cmpPanel)

        ' Matching is case-insensitive through UCase. A name outside these five leaves the panel
        ' empty and adds no map entry, so its Resize handler does nothing.
        Select Case UCase(pstrForm)
            Case "NET POSITION"

                mobjfrmNet = New frmListNetPosition
                mobjfrmNet.Location = New Point(0, 0)
                ' SetParent makes the form a child of the panel. It is neither docked nor
                ' anchored, so WinForms layout never resizes it, and the panel Resize handlers
                ' re-fit it instead. Reading Handle creates the window handle if it does not exist
                ' yet.
                SetParent(mobjfrmNet.Handle, pobjPanel.Handle)
                mobjfrmNet.Size = New Size(pobjPanel.Width, pobjPanel.Height)
                ' Add throws if this panel name is already mapped, so OpenForms starts with a new
                ' map and DockTopWithNewForm removes the entry first.
                mPnlFrmRel.Add(pobjPanel.Name, mobjfrmNet)

            Case "TRADE BOOK"

                mobjfrmTrd = New frmListTrades
                mobjfrmTrd.Location = New Point(0, 0)
                SetParent(mobjfrmTrd.Handle, pobjPanel.Handle)
                mobjfrmTrd.Size = New Size(pobjPanel.Width, pobjPanel.Height)
                mPnlFrmRel.Add(pobjPanel.Name, mobjfrmTrd)

            Case "ORDER BOOK"

                mobjfrmOrd = New frmListOrders
                mobjfrmOrd.Location = New Point(0, 0)
                SetParent(mobjfrmOrd.Handle, pobjPanel.Handle)
                mobjfrmOrd.Size = New Size(pobjPanel.Width, pobjPanel.Height)
                mPnlFrmRel.Add(pobjPanel.Name, mobjfrmOrd)

            Case "USER STOCKS"

                mobjfrmDP = New frmUserStocks
                mobjfrmDP.Location = New Point(0, 0)
                SetParent(mobjfrmDP.Handle, pobjPanel.Handle)
                mobjfrmDP.Size = New Size(pobjPanel.Width, pobjPanel.Height)
                mPnlFrmRel.Add(pobjPanel.Name, mobjfrmDP)

            Case "USER MARGIN"

                mobjfrmRms = New frmUserMarginDetail
                mobjfrmRms.Location = New Point(0, 0)
                SetParent(mobjfrmRms.Handle, pobjPanel.Handle)
                mobjfrmRms.Size = New Size(pobjPanel.Width, pobjPanel.Height)
                mPnlFrmRel.Add(pobjPanel.Name, mobjfrmRms)

        End Select

    End Sub

    Public Sub FillMarketWatchCombo()

        Try
            Me.cmbMarketWatch.Items.Clear()

            ' Any market watch shown in pnlMW is closed, because the list is rebuilt and the blank
            ' entry selected, leaving nothing chosen.
            If mintCurrentOpenMWID <> 0 Then
                CloseMarketWatch(mintCurrentOpenMWID)
            End If

            Dim intCount As Integer
            Dim objRow As LDB.LocalMarketWatch.MarketWatch
            ' intCount counts every row, not only those added, so only the first
            ' gintNumberOfMarketWatch rows of the collection can be listed. For example, with a
            ' limit of 3 and rows of types 1, 2, 1, 1, only the first and third appear.
            For Each objRow In gobjMarketWatchColl
                intCount = intCount + 1
                If intCount <= gintNumberOfMarketWatch Then
                    ' Type is converted to a number, so only rows whose Type equals 1 are listed;
                    ' a non-numeric Type throws, and the empty Catch stops the fill there.
                    If CType(objRow.Type, Double) = 1 Then
                        Me.cmbMarketWatch.Items.Add(New ComboBoxItem(CStr(objRow.Id), objRow.Name))
                    End If
                End If
            Next

            If Me.cmbMarketWatch.Items.Count > 0 Then
                ' The blank entry at index 0 stands for no market watch, and the selection handler
                ' ignores it. When no rows are listed, no blank is added and nothing is selected.
                Me.cmbMarketWatch.Items.Insert(0, "")
                Me.cmbMarketWatch.SelectedIndex = 0
            End If

        Catch excep As Exception

        End Try

    End Sub

    Private Sub cmbMarketWatch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMarketWatch.SelectedIndexChanged

        ' Choosing the blank entry leaves the current market watch open, and reselecting the open
        ' one does nothing.
        If Me.cmbMarketWatch.SelectedIndex > 0 Then

            If mintCurrentOpenMWID = CType(Me.cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId Then Exit Sub

            ' The open one is closed before the new one is opened, so pnlMW hosts one market watch
            ' at a time.
            If mintCurrentOpenMWID <> 0 Then CloseMarketWatch(mintCurrentOpenMWID)

            OpenMarketWatch(CInt(CType(Me.cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId), Me.cmbMarketWatch.Text)
        End If

    End Sub

    Public Sub CloseMarketWatch(ByVal pintMWId As Integer)

        Try
            Dim intNoOfOpenMW As Integer = 0
            Dim intInd As Integer

            ' gfrmMarketWatch is a shared array of slots, some Nothing. The scan counts occupied
            ' slots that do not match and stops once that count reaches gintNoOfMWOpen. For
            ' example, with gintNoOfMWOpen at 2 and slots A, Nothing, B, C, a search for an id
            ' held by neither A nor B ends at B without looking at C.
            For intInd = 0 To gfrmMarketWatch.Length - 1
                If Not gfrmMarketWatch(intInd) Is Nothing Then
                    If gfrmMarketWatch(intInd).MarketWatchId = pintMWId Then
                        gfrmMarketWatch(intInd).CloseMW()
                        ' Clearing the id and the form reference keeps pnlMW_Resize and later
                        ' calls from using the closed form.
                        mintCurrentOpenMWID = 0
                        mobjFrmMultiLegMW = Nothing
                        Exit For
                    Else
                        intNoOfOpenMW = intNoOfOpenMW + 1
                    End If
                End If
                If intNoOfOpenMW = gintNoOfMWOpen Then
                    Exit For
                End If
            Next

        Catch excep As Exception
            System.Diagnostics.Debug.WriteLine("Error: While Closing Previously Open MW in Master Screen " & excep.Message.ToString)
        End Try

    End Sub

    Public Sub OpenMarketWatch(ByVal pintNewMarketwatchId As Integer, ByVal pstrNewMarketName As String)
        Dim blnNewMWOpen As Boolean = True
        Dim intInd As Integer = 0
        Dim intJInd As Integer = 0
        Dim intNoOfOpenMW As Integer = 0
        Try
            ' The first pass closes any live instance already showing this id, wherever it is
            ' hosted, so the same id is not shown twice through this path. It stops early on
            ' gintNoOfMWOpen the same way CloseMarketWatch does.
            For intJInd = 0 To gfrmMarketWatch.Length - 1
                If Not gfrmMarketWatch(intJInd) Is Nothing Then
                    If Not (gfrmMarketWatch(intJInd).IsDisposed) Then
                        If gfrmMarketWatch(intJInd).MarketWatchId = pintNewMarketwatchId Then
                            gfrmMarketWatch(intJInd).CloseMW()
                            blnNewMWOpen = True
                            Exit For
                        End If
                    End If
                    intNoOfOpenMW = intNoOfOpenMW + 1
                End If
                If intNoOfOpenMW = gintNoOfMWOpen Then
                    Exit For
                End If
            Next

            If blnNewMWOpen Then
                ' The limit is checked only after the first pass, so the count reflects whatever
                ' that close changed.
                If IsMaxNoOfOpenMWsLimitReached() Then
                    MessageBox.Show("Cannot open more than " & CStr(MAX_NO_OF_MARKET_WATCHES_OPEN) & " Market Watches", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The new form takes the first Nothing slot; if the array has none, the loop ends
                ' without opening anything or telling the user.
                For intInd = 0 To gfrmMarketWatch.Length - 1
                    If gfrmMarketWatch(intInd) Is Nothing Then

                        gfrmMarketWatch(intInd) = New frmMultiLegMW
                        mobjFrmMultiLegMW = gfrmMarketWatch(intInd)
                        mobjFrmMultiLegMW.MarketWatchId = pintNewMarketwatchId
                        mobjFrmMultiLegMW.Text = pstrNewMarketName
                        ' The form is parented into pnlMW before it is sized, so the size and
                        ' maximized state apply inside the panel.
                        SetParent(mobjFrmMultiLegMW.Handle, pnlMW.Handle)
                        AddHandler mobjFrmMultiLegMW.KeyDown, AddressOf frmMasters_KeyDown
                        mobjFrmMultiLegMW.Size = New Size(pnlMW.Width, pnlMW.Height)
                        mobjFrmMultiLegMW.Location = New Point(0, 0)
                        mobjFrmMultiLegMW.WindowState = FormWindowState.Maximized
                        mobjFrmMultiLegMW.MaximizeBox = False
                        mobjFrmMultiLegMW.SetMultiFrmOnwer = (Me)
                        mobjFrmMultiLegMW.AutoScroll = True
                        mintCurrentOpenMWID = pintNewMarketwatchId
                        mobjFrmMultiLegMW.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                        mobjFrmMultiLegMW.Show()

                        ' gfrmMstrChilds keeps a single market watch entry; the newest replaces
                        ' the previous one.
                        If gfrmMstrChilds.ContainsKey("frmMultiLegMW") Then
                            gfrmMstrChilds.Remove("frmMultiLegMW")
                        End If
                        gfrmMstrChilds.Add("frmMultiLegMW", mobjFrmMultiLegMW)

                        ' gintNoOfMWOpen is the count that the scans above stop on, so it is
                        ' raised for each form opened here.
                        gintNoOfMWOpen = gintNoOfMWOpen + 1

                        Exit For
                    End If
                Next
            End If
        Catch excep As Exception

        End Try
    End Sub

    Private Function IsMaxNoOfOpenMWsLimitReached() As Boolean
        Dim intCurrentOpenMWs As Integer = GetNumberOfOpenMWs()

        'a limit of zero or less means no limit
        If MAX_NO_OF_MARKET_WATCHES_OPEN <= 0 Then Return False

        'if limit is not reached.. do not disturb user, allow him to open the MW

        If intCurrentOpenMWs < MAX_NO_OF_MARKET_WATCHES_OPEN Then Return False
        Return True

    End Function

    ''' <summary>
    ''' Counts occupied slots whose form is not disposed, walking the whole array rather than
    ''' stopping early. If the loop throws, the function falls through and returns 0, the default
    ''' for Integer.
    ''' </summary>
    Private Shared Function GetNumberOfOpenMWs() As Integer
        Dim intOpenMWCount As Integer = 0
        Try
            Dim intCount As Integer
            For intCount = 0 To gfrmMarketWatch.Length - 1
                If Not gfrmMarketWatch(intCount) Is Nothing Then
                    If Not (gfrmMarketWatch(intCount).IsDisposed) Then
                        intOpenMWCount += 1
                    End If
                End If
            Next
            Return intOpenMWCount
        Catch excep As Exception
            System.Diagnostics.Debug.WriteLine(" Error in GetNumberOfOpenMWs : " & excep.Message)
        End Try

    End Function

    Public Sub ResetMWComboSelInd()
        Try
            ' The id is cleared before the blank entry is selected, so a later choice of the same
            ' market watch is not skipped by the equality check in the selection handler;
            ' selecting index 0 opens nothing.
            mintCurrentOpenMWID = 0
            Me.cmbMarketWatch.SelectedIndex = 0

        Catch excep As Exception
        End Try
    End Sub

    Public Shared Sub OpenOrd(ByVal pstrFrmName As String, ByVal pstrCMSymbol As String, ByVal pstrCMSeries As String, ByVal pstrFNOSymbol As String, ByVal pstrFNOInstrumentName As String)
        Dim objfrmOrd As frmListOrders

        Try
            ' Hashtable.Item returns Nothing for a missing key, so an unknown name, or a layout
            ' without this form, ends the call quietly; a Nothing table throws and is logged by
            ' the Catch.
            If gfrmMstrChilds.Item(pstrFrmName) Is Nothing Then
                Exit Sub
            End If

            ' The entry is converted to frmListOrders; a key holding another form type throws
            ' InvalidCastException, which is logged.
            objfrmOrd = gfrmMstrChilds.Item(pstrFrmName)

            objfrmOrd.RefreshControls()

            ' When gintCurrentSegment is 1, the CM symbol argument is applied. Otherwise the
            ' symbol and instrument come from the globals gstrFNOSymbol and gstrFNOInstrumentName
            ' rather than from the FNO parameters.
            If gintCurrentSegment = 1 Then
                objfrmOrd.SetSymbol = pstrCMSymbol
                objfrmOrd.SetSymbol = pstrCMSymbol
            Else
                objfrmOrd.SetSymbol = gstrFNOSymbol
                objfrmOrd.SetInstrumentName = gstrFNOInstrumentName

            End If

            objfrmOrd.ListOrders(True, True, "", "", "", "", "", "", Nothing)

            objfrmOrd.Activate()

        Catch excep As Exception
            System.Diagnostics.Debug.WriteLine("Error:in To open Ord,Trd and net from master screens" & excep.Message.ToString)
        Finally
            objfrmOrd = Nothing
        End Try

    End Sub

    Public Shared Sub OpenTrd(ByVal pstrFrmName As String, ByVal pstrCMSymbol As String, ByVal pstrCMSeries As String, ByVal pstrFNOSymbol As String, ByVal pstrFNOInstrumentName As String)
        Dim objfrmTrd As frmListTrades

        Try
            ' Same lookup and symbol rules as OpenOrd, after which the trade list is reloaded and
            ' the form activated.
            If gfrmMstrChilds.Item(pstrFrmName) Is Nothing Then
                Exit Sub
            End If

            objfrmTrd = gfrmMstrChilds.Item(pstrFrmName)

            objfrmTrd.RefreshControls()

            If gintCurrentSegment = 1 Then
                objfrmTrd.SetSymbol = pstrCMSymbol
                objfrmTrd.SetSymbol = pstrCMSymbol
            Else
                objfrmTrd.SetSymbol = gstrFNOSymbol
                objfrmTrd.SetInstrumentName = gstrFNOInstrumentName
            End If

            objfrmTrd.FindTrades(True, True, "", "", "", "", "", Nothing)

            objfrmTrd.Activate()

        Catch excep As Exception
            System.Diagnostics.Debug.WriteLine("Error:in To Trd from master screens" & excep.Message.ToString)
        Finally
            objfrmTrd = Nothing
        End Try

    End Sub

    Public Shared Sub OpenNet(ByVal pstrFrmName As String, ByVal pstrCMSymbol As String, ByVal pstrCMSeries As String, ByVal pstrFNOSymbol As String, ByVal pstrFNOInstrumentName As String)
        Dim objfrmNet As frmListNetPosition

        Try
            ' Same lookup and symbol rules as OpenOrd, applied to the net position form.
            If gfrmMstrChilds.Item(pstrFrmName) Is Nothing Then
                Exit Sub
            End If

            objfrmNet = gfrmMstrChilds.Item(pstrFrmName)

            objfrmNet.RefreshControls()

            If gintCurrentSegment = 1 Then
                objfrmNet.SetSymbol = pstrCMSymbol
                objfrmNet.SetSymbol = pstrCMSymbol
            Else
                objfrmNet.SetSymbol = gstrFNOSymbol
                objfrmNet.SetInstrumentName = gstrFNOInstrumentName
            End If

            objfrmNet.ListNetPosition(True, True, "", "", "", Nothing, "")

            objfrmNet.Activate()

        Catch excep As Exception
            System.Diagnostics.Debug.WriteLine("Error:in To net from master screens" & excep.Message.ToString)
        Finally
            objfrmNet = Nothing
        End Try

    End Sub

#Region "Resize Events"

    Private Sub pnlOrd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlOrd.Resize
        Dim objfrmOrd As GUI.cmpForm

        Try
            ' mPnlFrmRel is Nothing until OpenForms runs, and Resize can fire earlier while the
            ' designer lays out the panels.
            If mPnlFrmRel Is Nothing Then
                Exit Sub
            End If

            objfrmOrd = mPnlFrmRel.Item(pnlOrd.Name)

            If objfrmOrd Is Nothing Then
                Exit Sub
            End If

            ' Switching the state from Normal back to Maximized makes the borderless form take the
            ' panel's new size; the form is hidden during the switch and shown again afterwards.
            objfrmOrd.Location = New Point(0, 0)
            objfrmOrd.Visible = False
            objfrmOrd.WindowState = FormWindowState.Normal
            objfrmOrd.WindowState = FormWindowState.Maximized
            objfrmOrd.Visible = True

        Catch excep As Exception

        End Try
    End Sub

    Private Sub pnlMW_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMW.Resize
        Try

            ' Uses mobjFrmMultiLegMW directly rather than mPnlFrmRel, since market watch forms are
            ' not placed through ShowFormInPnl.
            If IsNothing(mobjFrmMultiLegMW) Then
                Exit Sub
            End If

            mobjFrmMultiLegMW.Visible = False
            mobjFrmMultiLegMW.WindowState = FormWindowState.Normal
            mobjFrmMultiLegMW.WindowState = FormWindowState.Maximized
            mobjFrmMultiLegMW.Visible = True

        Catch excep As Exception

        End Try

    End Sub

    Private Sub pnlNet_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlNet.Resize
        Dim objfrmNet As GUI.cmpForm

        Try
            If mPnlFrmRel Is Nothing Then
                Exit Sub
            End If

            ' Same refit as pnlOrd_Resize for whatever form occupies pnlNet; its type follows slot
            ' 0, not the panel name.
            objfrmNet = mPnlFrmRel.Item(pnlNet.Name)

            If objfrmNet Is Nothing Then
                Exit Sub
            End If

            objfrmNet.Location = New Point(0, 0)
            objfrmNet.Visible = False
            objfrmNet.WindowState = FormWindowState.Normal
            objfrmNet.WindowState = FormWindowState.Maximized
            objfrmNet.Visible = True

        Catch excep As Exception

        End Try
    End Sub

    Private Sub pnlTrd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTrd.Resize
        Dim objfrmTrd As GUI.cmpForm

        Try
            If mPnlFrmRel Is Nothing Then
                Exit Sub
            End If

            ' Same refit for the slot 1 form in pnlTrd.
            objfrmTrd = mPnlFrmRel.Item(pnlTrd.Name)

            If objfrmTrd Is Nothing Then
                Exit Sub
            End If

            objfrmTrd.Location = New Point(0, 0)
            objfrmTrd.Visible = False
            objfrmTrd.WindowState = FormWindowState.Normal
            objfrmTrd.WindowState = FormWindowState.Maximized
            objfrmTrd.Visible = True

        Catch excep As Exception

        End Try

    End Sub

    Private Sub pnlMargin_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMargin.Resize
        Dim objfrmMargin As GUI.cmpForm

        Try
            If mPnlFrmRel Is Nothing Then
                Exit Sub
            End If

            ' Same refit for the slot 4 form in pnlMargin.
            objfrmMargin = mPnlFrmRel.Item(pnlMargin.Name)

            If objfrmMargin Is Nothing Then
                Exit Sub
            End If

            objfrmMargin.Location = New Point(0, 0)
            objfrmMargin.Visible = False
            objfrmMargin.WindowState = FormWindowState.Normal
            objfrmMargin.WindowState = FormWindowState.Maximized
            objfrmMargin.Visible = True

        Catch excep As Exception

        End Try

    End Sub

    Private Sub pnlDP_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlDP.Resize
        Dim objfrmDP As GUI.cmpForm

        Try
            If mPnlFrmRel Is Nothing Then
                Exit Sub
            End If

            ' Same refit for the slot 3 form in pnlDP.
            objfrmDP = mPnlFrmRel.Item(pnlDP.Name)

            If objfrmDP Is Nothing Then
                Exit Sub
            End If

            objfrmDP.Location = New Point(0, 0)
            objfrmDP.Visible = False
            objfrmDP.WindowState = FormWindowState.Normal
            objfrmDP.WindowState = FormWindowState.Maximized
            objfrmDP.Visible = True

        Catch excep As Exception

        End Try


    End Sub

#End Region

    ''' <summary>
    ''' Attached to this form and to every hosted child, so sender may be any of them and must be a
    ''' GUI.cmpForm for the cast below. Escape from a market watch form is dropped. Other keys go
    ''' first to the MDI key map and, if that returns False, to the MDI form's own KeyDown.
    ''' </summary>
    Private Sub frmMasters_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape AndAlso sender.GetType Is GetType(frmMultiLegMW) Then
            Exit Sub
        End If
        If Not gfrmMDIMain.CallKeyMappedFunction(e, CType(sender, GUI.cmpForm)) Then gfrmMDIMain.frmMDI_KeyDown(sender, e)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        Call RefreshForms()

    End Sub

    Public Overloads Sub MenuOnClick(ByRef e As System.EventArgs, ByRef pobjActiveFrm As GUI.cmpForm)
        ' Key-mapped menu actions run only while this form is an MDI child.
        If Not Me.MdiParent Is Nothing Then
            gfrmMDIMain.CallKeyMappedFunction(e, pobjActiveFrm)
        End If

    End Sub

    Private Sub RefreshForms()

        ' A back office account must be chosen; without one nothing is reloaded and focus returns
        ' to the selector.
        If Me.ctlBackOffice.SubUserLoginId = "" Then
            MessageBox.Show("User BackOffice Id is mandatory", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.ctlBackOffice.Focus()
            Exit Sub
        End If

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Each present book form gets the same filters and then a full reload. The filters are
            ' the exchange and market ids looked up from the combo texts, the chosen account and
            ' the typed symbol.
            If Not mobjfrmNet Is Nothing Then

                mobjfrmNet.RefreshControls()
                mobjfrmNet.scNetPosition.SelectedExchangeId = gobjUtilityEMS.GetExchangeId(Me.cmbExchanges.Text)
                mobjfrmNet.scNetPosition.SelectedMarketId = gobjUtilityEMS.GetMarketId(Me.cmbMarket.Text)
                mobjfrmNet.scNetPosition.SelectedAccount = Me.ctlBackOffice.SubUserLoginId
                mobjfrmNet.scNetPosition.SelectedSymbol = Me.txtSymbol.Text
                mobjfrmNet.ListNetPosition(True, True, "", "", "", Nothing, "")

            End If

            If Not mobjfrmTrd Is Nothing Then

                mobjfrmTrd.RefreshControls()
                mobjfrmTrd.ctlSearchControl.SelectedExchangeId = gobjUtilityEMS.GetExchangeId(Me.cmbExchanges.Text)
                mobjfrmTrd.ctlSearchControl.SelectedMarketId = gobjUtilityEMS.GetMarketId(Me.cmbMarket.Text)
                mobjfrmTrd.ctlSearchControl.SelectedAccount = Me.ctlBackOffice.SubUserLoginId
                mobjfrmTrd.ctlSearchControl.SelectedSymbol = Me.txtSymbol.Text
                mobjfrmTrd.FindTrades(True, True, "", "", "", "", "", Nothing)

            End If

            If Not mobjfrmOrd Is Nothing Then
                mobjfrmOrd.RefreshControls()
                mobjfrmOrd.ctlSearchControl.SelectedExchangeId = gobjUtilityEMS.GetExchangeId(Me.cmbExchanges.Text)
                mobjfrmOrd.ctlSearchControl.SelectedMarketId = gobjUtilityEMS.GetMarketId(Me.cmbMarket.Text)
                mobjfrmOrd.ctlSearchControl.SelectedAccount = Me.ctlBackOffice.SubUserLoginId
                mobjfrmOrd.ctlSearchControl.SelectedSymbol = Me.txtSymbol.Text
                mobjfrmOrd.ListOrders(True, True, "", "", "", "", "", "", Nothing)
            End If


            ' User stocks and margin are loaded by back office id and login id instead of search
            ' filters.
            If Not mobjfrmDP Is Nothing Then

                mobjfrmDP.ctlBackOffice.SetTxtBackOfficeId = Me.ctlBackOffice.SubUserBackOfficeId
                mobjfrmDP.OpenDP(Me.ctlBackOffice.SubUserBackOfficeId, Me.ctlBackOffice.SubUserLoginId)

            End If

            If Not mobjfrmRms Is Nothing Then

                mobjfrmRms.OpenMargin(Me.ctlBackOffice.SubUserBackOfficeId, Me.ctlBackOffice.SubUserLoginId)
                mobjfrmRms.ctlBackOffice.SetTxtBackOfficeId = Me.ctlBackOffice.SubUserBackOfficeId

            End If

        Catch excep As Exception
            System.Diagnostics.Debug.WriteLine("Error: in RefreshForms() in My HomePage " & excep.Message.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Public Shared Sub CallMethodFromKeyMap(ByVal pobjFrm As IBaseForm, ByVal pstrKey As String, ByVal pType As Type, ByVal pstrFuncName As String, ByVal pintBindingsFlg As Integer, ByVal ppramValues() As Object)


        Try
            ' The form under pstrKey is shown, then the named member is invoked on it by
            ' reflection with the caller's binding flags and arguments. A missing key leaves
            ' Nothing, so Show throws and the general Catch rethrows it.
            CType(gfrmMstrChilds.Item(pstrKey), GUI.cmpForm).Show()

            CType(gfrmMstrChilds.Item(pstrKey), GUI.cmpForm).GetType.InvokeMember(pstrFuncName, pintBindingsFlg, Nothing, CType(gfrmMstrChilds.Item(pstrKey), GUI.cmpForm), ppramValues)

        Catch excep As MissingMethodException
            Throw New MissingMethodException(excep.Message.ToString)
        Catch excep As Exception
            Throw New Exception(excep.Message.ToString)
        End Try

    End Sub

    Public Overloads Sub GetRefreshData(ByVal pstrBookType As String, Optional ByVal pstrUsid As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrMkt As String = "", Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing, Optional ByVal pstrdata As String = "")

        Try
            ' pstrBookType is trimmed and upper-cased, so " o " selects the order case; unknown
            ' types do nothing.
            Select Case pstrBookType.Trim.ToUpper
                Case "O"
                    If Not mobjfrmOrd Is Nothing Then mobjfrmOrd.ListOrders(False, True, pstrOrdNum, pstrUsid, pstrExch, pstrToken, "", pstrOrdTrnsCd, pobjRecordHelper)
                ' "T" refreshes the order book with the same order number, then the trade book
                ' with the trade number. Net positions are relisted only when both gblnLDBSelf and
                ' gblnLDBAll are False.
                Case "T"
                    If Not mobjfrmOrd Is Nothing Then mobjfrmOrd.ListOrders(False, True, pstrOrdNum, pstrUsid, pstrExch, pstrToken, "", pstrOrdTrnsCd, pobjRecordHelper)
                    If Not mobjfrmTrd Is Nothing Then mobjfrmTrd.FindTrades(False, True, pstrTrdNum, pstrUsid, pstrExch, pstrToken, pstrOrdNum, pobjRecordHelper)
                    If Not gblnLDBSelf Then
                        If Not gblnLDBAll Then
                            If Not mobjfrmNet Is Nothing Then mobjfrmNet.ListNetPosition(False, True, "", "", "", Nothing, "")
                        End If
                    End If
                ' "N" passes the raw broadcast data to the net position form's incremental update
                ' instead of relisting.
                Case "N"
                    If Not mobjfrmNet Is Nothing Then mobjfrmNet.AutoRefreshNetBook(pstrUsid, pstrExch, pstrToken, pobjRecordHelper, pstrdata)
            End Select

        Catch excep As Exception
            System.Diagnostics.Debug.WriteLine("Error:in master form while refreshing BookType : " & pstrBookType & " on broad cast" & excep.Message.ToString)
        End Try
    End Sub

    Public Sub ActivateChildForm(ByVal pstrBookType As String)
        Try
            ' Letters O, T, N, D and M pick the order, trade, net position, user stocks and margin
            ' forms. Each is reloaded without identifiers, and an absent form or unknown letter
            ' does nothing.
            Select Case pstrBookType.Trim.ToUpper
                Case "O"
                    If Not mobjfrmOrd Is Nothing Then mobjfrmOrd.ListOrders(False, True, "", "", "", "", "", "", Nothing)
                Case "T"
                    If Not mobjfrmTrd Is Nothing Then mobjfrmTrd.FindTrades(False, True, "", "", "", "", "", Nothing)
                Case "N"
                    If Not mobjfrmNet Is Nothing Then mobjfrmNet.ListNetPosition(False, True, "", "", "", Nothing, "")
                Case "D"
                    If Not mobjfrmDP Is Nothing Then mobjfrmDP.OpenDP(Me.ctlBackOffice.SubUserBackOfficeId, Me.ctlBackOffice.SubUserLoginId)
                Case "M"
                    If Not mobjfrmRms Is Nothing Then mobjfrmRms.OpenMargin(Me.ctlBackOffice.SubUserBackOfficeId, Me.ctlBackOffice.SubUserLoginId)
            End Select
        Catch excep As Exception

        End Try

    End Sub

    Public Sub EditOrder()

        ' Forwards to the order book form when the layout has one; otherwise nothing happens.
        If Not mobjfrmOrd Is Nothing Then
            mobjfrmOrd.EditOrder(True)
        End If


    End Sub

    Public Sub SetFocus()

        If Not mobjfrmOrd Is Nothing Then
            mobjfrmOrd.SetFocus(True)
        End If

    End Sub

    Public Sub RefreshMTMInNetPostion(ByVal pstrMessage As String)
        Try

            ' Passes the message to the net position form; any exception from the update is
            ' swallowed.
            If Not mobjfrmNet Is Nothing Then
                mobjfrmNet.UpdateMTM(pstrMessage)
            End If

        Catch
        End Try
    End Sub

    Private Sub btnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfig.Click
        Dim objConfig As New frmMstrScreenConfig
        With objConfig
            ' mstrFormSeqArr must hold five entries, as OpenForms leaves it; each entry goes to
            ' the matching slot of the dialog.
            .Pnl1Form = mstrFormSeqArr(0)
            .Pnl2Form = mstrFormSeqArr(1)
            .Pnl3Form = mstrFormSeqArr(2)
            .Pnl4Form = mstrFormSeqArr(3)
            .Pnl5Form = mstrFormSeqArr(4)
            ' OpenForms rebuilds the layout from the sequence file, not from the dialog's
            ' properties, so a Yes result changes the layout only through what that file holds
            ' afterwards.
            If objConfig.ShowDialog() = Windows.Forms.DialogResult.Yes Then
                OpenForms()
            End If
        End With
    End Sub

    Private Sub cmbMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMarket.SelectedIndexChanged
        Try
            ' Symbol choices follow the chosen exchange and market; an error leaves the previous
            ' list in place.
            Dim llngExchID As Long = gobjUtilityEMS.GetExchangeId(Me.cmbExchanges.Text)
            Dim lintMarketID As Int32 = gobjUtilityEMS.GetMarketId(Me.cmbMarket.Text)
            Me.txtSymbol.Choices = gobjUtilityScript.GetScriptSymbols(llngExchID, lintMarketID, "", "")
        Catch ex As Exception

        End Try
    End Sub


End Class
