Imports System.Data.SqlClient
Imports Constants
Namespace LDB
    Partial Public Class FrmServerMWtoLDBMW
        '''<Summary>
        ''' mobjServerMWToLDBMWController is the controller of the Form "FrmServerMWtoLDBMW"
        ''' To handle operations performed in the form.
        '''</Summary>
        Dim mobjServerMWToLDBMWController As ServerMWToLDBMWController = New ServerMWToLDBMWController
        '''<Summary>
        ''' mintNoOfCreatableLocalMW holds the current number of market watches in Local DB
        '''</Summary>
        Dim mintNoOfCreatableLocalMW As Integer
        '''<Summary>
        ''' mintMaxNoOfMWAllowed holds the maximum number of market watches allowed in Local DB
        '''</Summary>
        Dim mintMaxNoOfMWAllowed As Integer
        '''<Summary>
        ''' mobjGetDataForStocks Object Stores Object GetDataForStocks
        '''</Summary>
        Dim mobjGetDataForStocks As DataForStocks.GetDataForStocks
        ''' <summary>
        ''' Raised with the ID of a deleted market watch whenever the controller reports one.
        ''' </summary>
        Public Delegate Sub MarketWatchDeletedEventHandler(ByVal pintMarketWatchId As Integer)
        Public Event MarketWatchDeleted As MarketWatchDeletedEventHandler

#Region "Constructor"
        '''<summary>
        '''FrmServerMWtoLDBMW constructor performs the folllowing.
        '''initializes all the components.
        ''' pintNumberOfMarketWatch holds current total number of market watches in Local DB
        ''' pintMaxNoOfMarketWatchCreated holds the maximum number of market watches allowed in Local DB
        ''' Reviewed on 11/19/2004
        '''</summary>
        Public Sub New(ByRef pintNumberOfMarketWatch As Integer, ByVal pintMaxNoOfMarketWatchCreated As Integer, ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks)

            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()
            ' From here on the form keeps its own count, raising it on each copy and lowering it
            ' on each delete.
            mintNoOfCreatableLocalMW = pintNumberOfMarketWatch
            mintMaxNoOfMWAllowed = pintMaxNoOfMarketWatchCreated
            mobjGetDataForStocks = pobjGetDataForStocks
        End Sub
#End Region 'End of region Constructor
#Region "FrmMarketWatchDeletion_Load"
        '''<Summary>
        ''' FrmServerMWtoLDBMW_Load loads both market watch lists
        ''' and listens for market watch deletions when Load is fired
        ''' Reviewed on 12/03/2004
        '''</Summary>
        Private Sub FrmServerMWtoLDBMW_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            'To Load the CheckedListBox with the ServerMarketWatch Names
            LoadServerMWList()
            'To Load the CheckedListBox with the LDB MarketWatch Names
            LoadLDBMWList()
            ' Attached after both lists are loaded. From then on the controller's MWDeleted is
            ' passed on as MarketWatchDeleted.
            AddHandler mobjServerMWToLDBMWController.MWDeleted, AddressOf HandleDeleteEvent
        End Sub
#End Region 'End of region FrmMarketWatchDeletion_Load
#Region "LoadServerMWList"
        '''<summary>
        '''LoadServerMWList Function binds the CheckListBox with the MarketWatchNames 
        '''Stored in the MarketWatchName Collection
        '''Reviewed on 10/11/2004
        '''</summary>
        Public Sub LoadServerMWList()
            Dim ldtbServerMW As DataTable
            ldtbServerMW = mobjServerMWToLDBMWController.GetMarketWatches(ServerMWToLDBMWController.mobjServerMWCollection)
            mobjServerMWToLDBMWController.ConstructServerMWHash()
            ' When no table comes back, the list keeps whatever it already shows.
            If Not ldtbServerMW Is Nothing Then
                lstServerMW.DataSource = ldtbServerMW
                ' The table must have "Name" and "ID" columns. A missing column makes Columns()
                ' return Nothing, and reading ColumnName then throws.
                lstServerMW.DisplayMember = ldtbServerMW.Columns("Name").ColumnName
                lstServerMW.ValueMember = ldtbServerMW.Columns("ID").ColumnName
            End If
        End Sub
#End Region 'End of region LoadServerMWList
#Region "LoadLDBMWList"
        '''<summary>
        '''LoadLDBMWList Function binds the CheckListBox with the MarketWatchNames 
        '''Stored in the MarketWatchName Collection
        '''Reviewed on 11/11/2004
        '''</summary>
        Public Sub LoadLDBMWList()
            Dim ldtbLDBMW As DataTable
            ldtbLDBMW = mobjServerMWToLDBMWController.GetMarketWatches(ServerMWToLDBMWController.mobjLDBMWCollection)
            mobjServerMWToLDBMWController.ConstructLDBMWHash()
            If Not ldtbLDBMW Is Nothing Then
                ' Clearing the source first makes the list rebind even when the same DataTable
                ' instance comes back.
                lstLDBMW.DataSource = Nothing
                lstLDBMW.DataSource = ldtbLDBMW
                lstLDBMW.DisplayMember = ldtbLDBMW.Columns("Name").ColumnName
                lstLDBMW.ValueMember = ldtbLDBMW.Columns("ID").ColumnName
            End If
        End Sub
#End Region 'End of region LoadLDBMWList
#Region "btn_add_Click"
        '''<Summary>
        ''' btn_add_Click Event copies the checked server marketwatches to the Local DB
        ''' Developed on 11/17/2004
        ''' Reviewed on 11/19/2004
        '''</Summary>
        Private Sub btn_add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_add.Click
            Dim llngMarketWatchId As Integer
            Dim lEnumerator As IEnumerator
            Dim lstrMarketWatchName As String
            Dim ldrSelectedText As DataRowView
            Dim lMarketWatch As LocalMarketWatch.MarketWatch

            lEnumerator = lstServerMW.CheckedItems.GetEnumerator()
            While lEnumerator.MoveNext()
                ' Items of a list bound to a DataTable are DataRowView rows, and ID must convert
                ' to Int32.
                ldrSelectedText = CType(lEnumerator.Current, DataRowView)
                llngMarketWatchId = CType(ldrSelectedText("ID"), System.Int32)

                lstrMarketWatchName = CStr(ldrSelectedText("Name"))
                ' The limit is checked before each ticked list, not once for the batch. With a
                ' maximum of 10 and 9 local lists, two ticked lists copy the first (count 10) and
                ' then stop at the second with the limit message.
                If mintNoOfCreatableLocalMW < mintMaxNoOfMWAllowed Then
                    For Each lMarketWatch In ServerMWToLDBMWController.mobjLDBMWCollection
                        ' Names match without regard to case, and only the server name is trimmed.
                        ' A clash ends the whole pass, so lists copied earlier stay, later ones
                        ' are skipped, and the ticks are kept.
                        If lMarketWatch.Name.ToUpper = lstrMarketWatchName.Trim.ToUpper Then
                            MessageBox.Show(lstrMarketWatchName & " Name already exists : Please change the Marketwatch Name", "ServerMW Convertion ", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' Selects the clashing local list so the user can see which one blocks
                            ' the copy.
                            lstLDBMW.SelectedValue = lMarketWatch.Id


                            Exit Sub
                        End If
                    Next
                    If Not mobjServerMWToLDBMWController.CompareMarketWatchID(llngMarketWatchId) Then
                        ' A failed copy ends the pass without reloading the local list or clearing
                        ' the ticks.
                        If mobjServerMWToLDBMWController.AddServerMWToLDBMW(llngMarketWatchId, mobjGetDataForStocks) Then
                            mintNoOfCreatableLocalMW += 1
                            mintNoOfCreatableLocalMW = mintNoOfCreatableLocalMW
                        Else
                            Exit Sub
                        End If

                    Else
                        ' On No, this list is skipped and the loop moves to the next ticked list.
                        If MessageBox.Show("Market Watch With Same Id Is Present in Local DataBase Do you want to overwrite it", _
                                    "", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                            ' The existing entry is deleted before the add, so if the add below
                            ' fails, no local list with this ID remains.
                            mobjServerMWToLDBMWController.DeleteEntryFromLDBMW(llngMarketWatchId)
                            mintNoOfCreatableLocalMW -= 1
                            If mobjServerMWToLDBMWController.AddServerMWToLDBMW(llngMarketWatchId, mobjGetDataForStocks) Then
                                mintNoOfCreatableLocalMW += 1
                                mintNoOfCreatableLocalMW = mintNoOfCreatableLocalMW
                            Else
                                Exit Sub
                            End If
                        End If

                    End If
                    ' The local list is rebound after each ticked server list, so each copy shows
                    ' as soon as it is made.
                    LoadLDBMWList()
                Else
                    MessageBox.Show("Number of Market Watches exceed the Max Limit of " & mintMaxNoOfMWAllowed & " Delete Market Watch From Local Data Base", _
                    "ServerMW Convertion ", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit Sub
                End If
            End While
            ' Reached only when every ticked list was handled without an early exit.
            ClearListBoxes(lstServerMW)

        End Sub
#End Region 'End of region btn_add_Click
#Region "ClearListBoxes"
        '''<Summary>
        ''' ClearListBoxes Method clears the selected records in CheckListBox
        ''' Reviewed on 10/03/2004
        '''</Summary>
        Public Sub ClearListBoxes(ByRef plstBox As CheckedListBox)

            Dim llngIndex As Integer
            Dim lIEnum As IEnumerator
            lIEnum = plstBox.CheckedItems.GetEnumerator()
            ' Unchecking by index avoids changing check states while enumerating CheckedItems,
            ' which would invalidate that enumerator.
            For llngIndex = 0 To plstBox.Items.Count - 1
                plstBox.SetItemCheckState(llngIndex, CheckState.Unchecked)
            Next
        End Sub
#End Region 'End of region ClearListBoxes
#Region "btn_delete_Click"
        '''<Summary>
        ''' DeleteLDBMW Deletes the checked marketwatches from the Local DB
        ''' Developed on 11/17/2004
        ''' Reviewed on 11/19/2004
        '''</Summary>
        Public Sub DeleteLDBMW()
            Dim ldrSelectedText As DataRowView
            Dim lEnumerator As IEnumerator
            Dim lintMarketWatchId As Int32

            ' With nothing ticked there is no prompt and no reload.
            If lstLDBMW.CheckedItems.Count > 0 Then
                lEnumerator = lstLDBMW.CheckedItems.GetEnumerator()
                If MessageBox.Show("Are you sure you want to delete Checked marketwatch(es) ", _
                             "ServerMW Convertion ", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    While lEnumerator.MoveNext()
                        ldrSelectedText = CType(lEnumerator.Current, DataRowView)
                        lintMarketWatchId = CType(ldrSelectedText("ID"), System.Int32)
                        mobjServerMWToLDBMWController.DeleteEntryFromLDBMW(lintMarketWatchId)
                        ' One is taken off the count for each ticked list.
                        mintNoOfCreatableLocalMW -= 1
                    End While
                End If
                LoadLDBMWList()
            End If
            ' Ticks are cleared whatever the answer to the prompt.
            ClearListBoxes(lstLDBMW)
        End Sub
#End Region 'End of region btn_delete_Click
        Private Sub Btn_delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_delete.Click
            DeleteLDBMW()
        End Sub

        Private Sub HandleDeleteEvent(ByVal pintMarketWatchId As Integer)
            RaiseEvent MarketWatchDeleted(pintMarketWatchId)
        End Sub


    End Class
End Namespace
