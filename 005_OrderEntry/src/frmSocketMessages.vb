' Shows socket messages grouped by message code, with one tab page and one details-mode ListView
' per code, and lets the user copy a selected row or export a tab's rows to a text file. Loading
' the form reads the code-to-name table. The Get Keys button then rebuilds the tabs from the
' arrived-message codes, loads the message lists and column header tables, and fills each
' ListView. Tab pages are named "tpg" plus the code and their list views "lvw" plus the code, and
' the fill step parses the code back out of the page name. Each message is a pipe-delimited string
' whose fields become the row's cells.
Imports System.IO

Imports GUI
Imports SocketConnection

Public Class frmSocketMessages

#Region "Private Declarations"

    ''' <summary>
    ''' Maps a message code to an ArrayList of pipe-delimited message strings; CreateAndLoadListView
    ''' reads it, so it must be loaded before GetValuesFromHashAndCreateListView runs.
    ''' </summary>
    Private mobjSocketHash As Hashtable
    Private mobjArrayList As ArrayList
    ''' <summary>
    ''' Maps a message code to an inner Hashtable from 1-based column position to header text;
    ''' InitializeListviewHeaders reads its Count, so it must be set before any list view is filled.
    ''' </summary>
    Private mobjColumnHeaderHash As Hashtable
    ''' <summary>
    ''' Maps a message code to a display name, loaded once in the Load handler; while it is Nothing,
    ''' GetMessageCodes creates no tab pages.
    ''' </summary>
    Private mobjMessageCodesHash As Hashtable
    ''' <summary>
    ''' Only the keys of this table are used, and they decide which codes get a tab page.
    ''' </summary>
    Private mobjArrivedMessagesHash As Hashtable

#End Region

    Public Event Selected()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region "Tabpages and Listview Controls Generation"

    Public Sub GetMessageCodes()

        mobjArrivedMessagesHash = SocketConnection.SocketMessagesCollection.ReadArrivedMessages()
        Dim lintMessageCode As Integer
        Dim lstrMessageName As String

        ' The tab set is rebuilt only when the arrived-message table is not Nothing; otherwise the
        ' existing tabs stay as they are.
        If Not mobjArrivedMessagesHash Is Nothing Then
            Dim lcolKeys As ICollection

            lcolKeys = mobjArrivedMessagesHash.Keys
            ' GenerateTab disposes the previous TabControl, so each call starts from no pages and
            ' adds one per key, in the Hashtable's own enumeration order.
            GenerateTab()
            For Each lintMessageCode In lcolKeys

                If Not mobjMessageCodesHash Is Nothing Then
                    If mobjMessageCodesHash.ContainsKey(lintMessageCode) Then
                        lstrMessageName = CStr(mobjMessageCodesHash(lintMessageCode))
                    Else
                        ' A code with no known name still gets a tab page, just with an empty
                        ' caption.
                        lstrMessageName = ""
                    End If

                    GenerateTabPage(lintMessageCode, lstrMessageName)

                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Finds the ListView on the selected tab page and shows its name, e.g. "lvw101" for code 101;
    ''' nothing is shown when no tab is selected.
    ''' </summary>
    Public Sub SelectedListview()
        Dim objListView As ListView
        Dim lobjctrl As Control
        Dim lobjctrlChild As Control
        For Each lobjctrl In pnlTabs.Controls
            If TypeOf (lobjctrl) Is TabControl AndAlso Not CType(lobjctrl, TabControl).SelectedTab Is Nothing Then
                For Each lobjctrlChild In CType(lobjctrl, TabControl).SelectedTab.Controls
                    If TypeOf (lobjctrlChild) Is ListView Then
                        objListView = CType(lobjctrlChild, ListView)
                    End If
                Next
            End If
        Next
        If Not objListView Is Nothing Then
            MessageBox.Show(objListView.Name.ToString)
        End If
    End Sub

    Public Sub GenerateTab()

        Dim objctrlTab As New TabControl

        If pnlTabs.Controls.Count > 0 Then
            ' The controls are copied to an array first because disposing a control removes it
            ' from its parent's collection, which would change the collection during enumeration;
            ' Clear alone removes them without disposing them.
            Dim lobjOldControls(pnlTabs.Controls.Count - 1) As Control
            Dim lobjOldControl As Control
            pnlTabs.Controls.CopyTo(lobjOldControls, 0)
            pnlTabs.Controls.Clear()
            For Each lobjOldControl In lobjOldControls
                lobjOldControl.Dispose()
            Next
        End If

        ' After this only one TabControl lives in pnlTabs, so the loops elsewhere that search
        ' pnlTabs for a TabControl find just this one.
        pnlTabs.Controls.Add(objctrlTab)
        objctrlTab.Name = "tabMessages"
        objctrlTab.Parent = pnlTabs
        objctrlTab.Width = pnlTabs.Width
        objctrlTab.Height = pnlTabs.Height
        objctrlTab.Multiline = True
        AddHandler objctrlTab.Click, AddressOf lobjctrlTab_Click

    End Sub

    ''' <summary>
    ''' Shows the row count of the ListView on the page just selected, e.g. a page holding 12
    ''' messages sets the label to "Total Number Of Messages Is 12".
    ''' </summary>
    Private Sub lobjctrlTab_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lobjctrlTab As TabControl
        Dim lobjctrlControl As Control
        Dim lobjListView As ListView

        lobjctrlTab = CType(sender, TabControl)
        Dim lobjctrlTabPage As TabPage

        lobjctrlTabPage = lobjctrlTab.SelectedTab
        For Each lobjctrlControl In lobjctrlTabPage.Controls

            If TypeOf (lobjctrlControl) Is ListView Then
                lobjListView = CType(lobjctrlControl, ListView)
                lblMessageCount.Text = "Total Number Of Messages Is " & CStr(lobjListView.Items.Count)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Adds one page per TabControl found in pnlTabs. The "tpg" plus code naming must stay in step
    ''' with CreateAndLoadListView, which strips "tpg" and parses the rest as the code.
    ''' </summary>
    Public Sub GenerateTabPage(ByVal pintKey As Integer, ByVal pstrMessageName As String)
        Dim objControl As Control
        Dim objTabControl As TabControl

        For Each objControl In pnlTabs.Controls

            If TypeOf (objControl) Is TabControl Then

                objTabControl = CType(objControl, TabControl)
                Dim lobjctrlTabPage As New TabPage

                objTabControl.TabPages.Add(lobjctrlTabPage)
                lobjctrlTabPage.Name = "tpg" & CStr(pintKey)
                lobjctrlTabPage.Text = pstrMessageName
                lobjctrlTabPage.Height = 1000
                lobjctrlTabPage.Width = 1000
                lobjctrlTabPage.Parent = objTabControl
                ' The page size is set before this call because GenerateListView copies the page's
                ' width and height to its ListView.
                GenerateListView(objTabControl, lobjctrlTabPage)

            End If

        Next

    End Sub

    Public Sub GenerateListView(ByVal pobjctrlTab As TabControl, ByVal pobjctrlTabPage As TabPage)

        Dim lintCount As Integer
        With pobjctrlTabPage

            Dim lobjListView As New ListView
            .Controls.Add(lobjListView)

            ' Replacing "tpg" with "lvw" gives the list view the same code suffix as its page,
            ' e.g. tpg101 becomes lvw101.
            lobjListView.Name = .Name.ToString.Replace("tpg", "lvw")
            lobjListView.Width = pobjctrlTabPage.Width
            lobjListView.Height = pobjctrlTabPage.Height
            lobjListView.View = View.Details
            lobjListView.GridLines = True
            lobjListView.FullRowSelect = True
            lobjListView.Scrollable = True
            lobjListView.Parent = pobjctrlTabPage

            ' Every generated list view shares this handler, which finds the view through sender.
            AddHandler lobjListView.SelectedIndexChanged, AddressOf lvwMessages_SelectedIndexChanged
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the selected row as a pipe-delimited string from the item text and each trimmed
    ''' subitem, e.g. item "101" with subitems " A " and "B" gives "101|A|B"; with several rows
    ''' selected, the text box ends up holding the last one.
    ''' </summary>
    Private Sub lvwMessages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lintCount As Integer
        Dim lobjListView As ListView

        lobjListView = CType(sender, ListView)
        Dim listViewItem As ListViewItem
        Dim lstrSelectedString As String
        For Each listViewItem In lobjListView.SelectedItems
            lstrSelectedString = listViewItem.Text.ToString & "|"

            ' Subitem 0 is the item text itself, so the loop starts at 1, and every row has one
            ' subitem per column because AddMessageToListview pads it. With a single column the
            ' loop does not run and the result keeps a trailing pipe, e.g. "101|".
            For lintCount = 1 To lobjListView.Columns.Count - 1
                If lintCount < lobjListView.Columns.Count - 1 Then
                    lstrSelectedString += listViewItem.SubItems(lintCount).Text.Trim & "|"
                Else
                    lstrSelectedString += listViewItem.SubItems(lintCount).Text.Trim
                End If
            Next
            txtSelectedMessage.Text = lstrSelectedString
        Next

    End Sub
#End Region

#Region "Initialize HashTables"

    Public Sub InitializeSocketHashTable()
        'Get the Socket Messages 
        'Key = Message Code
        'Value = Array of delimited Socket Messages
        mobjSocketHash = SocketConnection.SocketMessagesCollection.GetSocketMessages()
    End Sub

    Public Sub InitializeMessageCodesHash()

        mobjMessageCodesHash = SocketConnection.SocketMessagesCollection.ReadMessageCodeFiles()

    End Sub

    Public Sub InitializeColumnHeaderHashTable()

        mobjColumnHeaderHash = SocketConnection.SocketMessagesCollection.ReadColumnHeaderFiles()

    End Sub
#End Region

#Region "Fille Listviews Functions"

    ''' <summary>
    ''' Adds columns in one of two ways: one per entry of the code's header table, in position
    ''' order, or, when the code has no table, one per field of the first message, named COLUMN1,
    ''' COLUMN2 and so on. When the header hash is empty, no columns are added at all.
    ''' </summary>
    Public Sub InitializeListviewHeaders(ByVal pobjListView As ListView, ByVal pintMessageCode As Integer, ByVal pobjArrayList As ArrayList)

        If mobjColumnHeaderHash.Count > 0 Then
            If mobjColumnHeaderHash.ContainsKey(pintMessageCode) Then

                Dim lhasColumnHeader As Hashtable
                Dim lstrColumnHeader As String

                lhasColumnHeader = CType(mobjColumnHeaderHash(pintMessageCode), Hashtable)
                If lhasColumnHeader.Count > 0 Then
                    Dim lintCount As Integer

                    For lintCount = 1 To lhasColumnHeader.Count
                        ' Positions are looked up as Integer keys 1 to Count; a missing position
                        ' gives an empty header through CStr of Nothing.
                        lstrColumnHeader = CStr(lhasColumnHeader(lintCount))
                        pobjListView.Columns.Add(lstrColumnHeader, 100, HorizontalAlignment.Center)

                    Next
                End If
            Else

                'Updates the Columns dynamically
                'Use First record in the Array
                'So pass the pars-list array to fill the columns
                Dim lintCount As Integer
                Dim larrValues() As String
                Dim lstrValue As String

                If pobjArrayList.Count > 0 Then
                    lstrValue = CStr(pobjArrayList.Item(0))

                    larrValues = lstrValue.Split(CChar("|"))
                    ' E.g. a first message "101|A|B" splits into three fields and gives COLUMN1 to
                    ' COLUMN3; later messages with more fields lose the extras in
                    ' AddMessageToListview.
                    For lintCount = 1 To larrValues.Length
                        pobjListView.Columns.Add("COLUMN" & CStr(lintCount), 100, HorizontalAlignment.Center)
                    Next
                End If


            End If
        End If

    End Sub

    Public Sub SplitMessage(ByVal pobjListView As ListView, ByVal pstrMessage As String)

        Dim larrMessage() As String

        larrMessage = pstrMessage.Split(CChar("|"))

        ' String.Split returns at least one element for any non-null string, so every message,
        ' even an empty one, becomes a row.
        If larrMessage.Length > 0 Then
            AddMessageToListview(pobjListView, larrMessage)
        End If

    End Sub

    ''' <summary>
    ''' The first field becomes the item text, and fields 1 onward fill subitems up to the column
    ''' count. A shorter message is padded with empty strings and fields past the last column are
    ''' dropped, e.g. with three columns "101|A" gives 101, A and an empty cell.
    ''' </summary>
    Public Sub AddMessageToListview(ByVal pobjListView As ListView, ByVal parrstrMessage() As String)
        Dim lintCount As Integer
        Dim litem As ListViewItem

        ' With no columns the loop below does not run and only the first field is kept.
        litem = pobjListView.Items.Add(parrstrMessage(0).ToString)
        For lintCount = 1 To pobjListView.Columns.Count - 1

            If lintCount < parrstrMessage.Length Then
                litem.SubItems.Add(parrstrMessage(lintCount))
            Else
                litem.SubItems.Add("")
            End If

        Next

    End Sub

#End Region

#Region "Export To Text File"
    ''' <summary>
    ''' Writes the ListView as comma-separated lines, a header line from the column texts and then
    ''' one line per item, with every value trimmed. Any exception is shown in an error box instead
    ''' of being raised.
    ''' </summary>
    Public Sub ExportToTextFile(ByVal pstrFileName As String, ByVal pobjListView As ListView)

        Dim lintCount As Integer
        Dim lobjFile As StreamWriter
        Dim lstrString As String
        Try
            'Delete file if it already exists.

            If File.Exists(pstrFileName) Then
                ' Deleting first makes AppendText start from an empty file rather than add to an
                ' old one.
                File.Delete(pstrFileName)
            End If

            lobjFile = File.AppendText(pstrFileName)

            ' E.g. columns CODE and NAME give the line "CODE,NAME"; when there are no columns, no
            ' header line is written.
            For lintCount = 0 To pobjListView.Columns.Count - 1
                lstrString = pobjListView.Columns(lintCount).Text.ToString.Trim
                If lintCount < pobjListView.Columns.Count - 1 Then
                    lobjFile.Write(lstrString & ",")
                Else
                    lobjFile.Write(lstrString & vbCrLf)
                End If
            Next

            Dim litem As ListViewItem
            For Each litem In pobjListView.Items

                lstrString = litem.Text.Trim
                ' SubItems counts the item text as entry 0, so a count of 1 means the row ends
                ' after its first value.
                If litem.SubItems.Count > 1 Then
                    lobjFile.Write(lstrString & ",")
                Else
                    lobjFile.Write(lstrString & vbCrLf)
                End If
                For lintCount = 1 To litem.SubItems.Count - 1

                    lstrString = ""
                    lstrString = litem.SubItems(lintCount).Text.Trim

                    If lintCount < litem.SubItems.Count - 1 Then
                        lobjFile.Write(lstrString & ",")
                    Else
                        lobjFile.Write(lstrString & vbCrLf)
                    End If
                Next
            Next
            MessageBox.Show("Message Successfully stored In The Path " & pstrFileName.Trim, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch lobjException As Exception
            MessageBox.Show(lobjException.Message.ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' lobjFile is still Nothing when the delete or AppendText threw, so it is closed only
            ' if it was opened.
            If Not lobjFile Is Nothing Then
                lobjFile.Close()
            End If
        End Try
    End Sub
#End Region

#Region "Event Routines"

    Private Sub btnGetKeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetKeys.Click
        ' The order matters: GetMessageCodes rebuilds the tabs, and both the socket and column
        ' header tables must be loaded before GetValuesFromHashAndCreateListView reads them. A
        ' failure at any step is reported here, and pnlSelectedMessages is made visible only when
        ' every step finished.
        Try

            GetMessageCodes()

            'Initialize the Socket HashTable
            InitializeSocketHashTable()

            'Initialize the Column Header Names for Producing Grids
            InitializeColumnHeaderHashTable()

            'Clear values from listviews
            ClearValuesFromListView()

            'Generate Listview control Dynamically  and Loads the Socketmessages into the indivudual ListViews
            GetValuesFromHashAndCreateListView()

            pnlSelectedMessages.Visible = True
        Catch lobjException As Exception
            MessageBox.Show(lobjException.Message.ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only the list view on the selected tab page is exported; when no tab is selected or its list
    ''' view has no rows, an information box is shown instead of the save dialog.
    ''' </summary>
    Private Sub btnExporttoTextFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExporttoTextFile.Click
        Dim lobjctrl As Control
        Dim ltabctrl As TabControl
        Dim ltabctrlPage As TabPage
        Dim lobjctrlChild As Control
        Dim lobjListView As ListView

        For Each lobjctrl In pnlTabs.Controls

            If TypeOf (lobjctrl) Is TabControl Then
                ltabctrl = CType(lobjctrl, TabControl)
                ltabctrlPage = ltabctrl.SelectedTab

                If Not ltabctrlPage Is Nothing Then
                    For Each lobjctrlChild In ltabctrlPage.Controls
                        If TypeOf (lobjctrlChild) Is ListView Then
                            lobjListView = CType(lobjctrlChild, ListView)
                        End If
                    Next
                End If

            End If

        Next

        If Not lobjListView Is Nothing AndAlso lobjListView.Items.Count > 0 Then
            dlgSave.Filter = "Text files (*.txt)|*.txt"

            If dlgSave.ShowDialog() = DialogResult.OK Then
                Dim lsrtFileName As String

                lsrtFileName = dlgSave.FileName.ToString.Trim
                ExportToTextFile(lsrtFileName, lobjListView)

            End If
        Else
            MessageBox.Show("There are No Messages In the Listview", Me.Text.Trim, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' The code-to-name table is read here, ahead of any Get Keys click, because GetMessageCodes
    ''' builds tab pages only once it is loaded.
    ''' </summary>
    Private Sub frmSocketMessages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Get the Messagename from key
        InitializeMessageCodesHash()
        pnlSelectedMessages.Visible = False
    End Sub
#End Region

#Region "Clear Values from Listview"
    ''' <summary>
    ''' ListView.Clear removes both the rows and the columns, so the headers are added again by
    ''' InitializeListviewHeaders when the views are filled.
    ''' </summary>
    Public Sub ClearValuesFromListView()
        Dim lobjctrl As Control
        Dim lobjctrlTab As TabControl
        Dim lobjctrlTabPage As TabPage
        Dim lobjctrlTabPageControl As Control
        Dim lobjctrllstViewControl As Control
        Dim lobjctrllstView As ListView

        For Each lobjctrl In pnlTabs.Controls

            If TypeOf (lobjctrl) Is TabControl Then
                lobjctrlTab = CType(lobjctrl, TabControl)
                'Loop through the TabPage control to get the ListView Control
                For Each lobjctrlTabPageControl In lobjctrlTab.Controls
                    If TypeOf (lobjctrlTabPageControl) Is TabPage Then
                        lobjctrlTabPage = CType(lobjctrlTabPageControl, TabPage)
                        For Each lobjctrllstViewControl In lobjctrlTabPage.Controls
                            If TypeOf (lobjctrllstViewControl) Is ListView Then
                                lobjctrllstView = CType(lobjctrllstViewControl, ListView)
                                lobjctrllstView.Clear()
                            End If
                        Next
                    End If
                Next
            End If
        Next

    End Sub
#End Region

    ''' <summary>
    ''' Visits every tab page built earlier by GetMessageCodes and fills its list view.
    ''' </summary>
    Public Sub GetValuesFromHashAndCreateListView()
        Dim lobjctrl As Control
        Dim lobjctrlTab As TabControl
        Dim lobjctrlTabPage As TabPage
        Dim lobjctrlTabPageControl As Control

        For Each lobjctrl In pnlTabs.Controls

            If TypeOf (lobjctrl) Is TabControl Then

                lobjctrlTab = CType(lobjctrl, TabControl)
                'Loop through the TabPage control to get the ListView Control
                For Each lobjctrlTabPageControl In lobjctrlTab.Controls
                    If TypeOf (lobjctrlTabPageControl) Is TabPage Then

                        lobjctrlTabPage = CType(lobjctrlTabPageControl, TabPage)
                        CreateAndLoadListView(lobjctrlTabPage)
                    End If
                Next

            End If

        Next

    End Sub

    ''' <summary>
    ''' Fills the list view on one tab page with that code's messages, one row per message in list
    ''' order; nothing is loaded while the socket table is Nothing.
    ''' </summary>
    Public Sub CreateAndLoadListView(ByVal pobjctrlTabPage As TabPage)

        Dim lobjctrllstView As New ListView
        Dim lobjctrl As Control
        Dim lintCount As Integer
        Dim lintCount1 As Integer
        Dim larrFirstRow() As String
        Dim larrStrValues As ArrayList

        Dim lstrMessageValue As String

        If Not mobjSocketHash Is Nothing Then
            For Each lobjctrl In pobjctrlTabPage.Controls

                If TypeOf (lobjctrl) Is ListView Then
                    lobjctrllstView = CType(lobjctrl, ListView)
                    ' The code comes from the page name, e.g. "tpg101" gives 101, which keys into
                    ' mobjSocketHash. Convert.ToInt16 accepts only -32768 to 32767 and throws for
                    ' anything that is not a number after "tpg".
                    lintCount = CInt(Convert.ToInt16(pobjctrlTabPage.Name.ToString.Replace("tpg", "")))

                    larrStrValues = CType(mobjSocketHash(lintCount), ArrayList)
                    ' A code with no entry in the socket table leaves its list view without rows.
                    If Not larrStrValues Is Nothing Then

                        For lintCount1 = 0 To larrStrValues.Count - 1

                            lstrMessageValue = CType(larrStrValues(lintCount1), String)

                            ' The first entry also chooses and sizes the column headers before it
                            ' is added as a row. Its first field, not the tab's code, selects the
                            ' header set, and CInt throws if that field is not numeric.
                            If lintCount1 = 0 Then
                                larrFirstRow = lstrMessageValue.Split(CChar("|"))
                                'Initialize the Listview 
                                InitializeListviewHeaders(lobjctrllstView, CInt(larrFirstRow(0)), larrStrValues)
                                SplitMessage(lobjctrllstView, lstrMessageValue)

                            Else
                                SplitMessage(lobjctrllstView, lstrMessageValue)
                            End If
                        Next

                    End If

                End If
            Next
        End If
    End Sub

End Class
