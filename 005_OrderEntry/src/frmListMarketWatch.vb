' Lets the user pick a saved market watch and open, edit, delete or mark it as default, or open
' one of several server-built lists (top gainers, top losers, most active, the user's stocks, a
' feed list) as a temporary watch. Saved watches come either from a local store through
' MarketWatchController or from the global gobjMarketWatchColl, depending on gblnMarketWatchLocal.
' The same flag picks local or server calls for delete and for setting the default. Open windows
' live in the shared gfrmMarketWatch slot array. Opening, deleting, counting and refreshing all
' scan that array by MarketWatchId. Most actions close this form once they hand off.
Imports System.Configuration
Imports LDB.LocalMarketWatch
Imports Utilities
Imports Constants
Imports KeyMaps

Public Class frmListMarketWatch
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Created anew on each FillMarketWatchCombo call when watches are local. The local delete path
    ''' uses this instance, so it must have been filled before a delete.
    ''' </summary>
    Private mobjMWController As MarketWatchController
    ''' <summary>
    ''' Holds the temporary watch built by OpenReDefinedMarketWatch. Each list button clears it
    ''' first, so a failed attempt leaves it Nothing.
    ''' </summary>
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    ''' <summary>
    ''' Indexes into the request field and value arrays for the top gainers, top losers and most
    ''' active requests: slot 0 is the exchange and slot 1 the market.
    ''' </summary>
    Private Enum Parameters
        ExchangeId = 0
        Market = 1
        SIZE
    End Enum
    ''' <summary>
    ''' Scripts for the temporary watch. PopulateScripColl replaces it for each server list, and the
    ''' feed branch fills it straight from the contract lookup.
    ''' </summary>
    Private mobjScripColl As ScriptCollection

    ''' <summary>
    ''' Indexes for the My Stocks request arrays: slot 0 is the back office id and slot 1 the login
    ''' id.
    ''' </summary>
    Public Enum UserStock
        BackOfficeId = 0
        LoginId = 1
        SIZE
    End Enum

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Both combos are filled first, so the default exchange looked up from gstrDefaultExchange
        ' is set on a loaded list.
        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))

    End Sub

    Private Sub frmListMarketWatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Open and Save start disabled. FillMarketWatchCombo re-enables Open when at least one
        ' watch is listed, and Save follows the default check box.
        Me.cmdOpen.Enabled = False
        Me.btnSaveDefaultMW.Enabled = False
        chkSetDefault.Checked = False
        FillMarketWatchCombo()

        '/Checking the condition whether the reuters is available or not
        Dim readAppSettings As New AppSettingsReader
        ' AppSettingsReader throws if the NowModel key is missing from the config, so the key must
        ' exist. Its value alone decides whether the feed button shows.
        Dim strNowModel As Boolean = readAppSettings.GetValue("NowModel", GetType(System.Boolean))
        btnReaturesFeed.Visible = strNowModel
    End Sub
    ''' <summary>
    ''' Rebuilds the saved-watch list and selects the first entry; only watches whose Type converts
    ''' to 1 are listed. In the collection branch the counter rises for every entry, not only listed
    ''' ones, so only the first gintNumberOfMarketWatch entries are examined. For example, with a
    ''' limit of 3 and five entries, entries 4 and 5 are skipped even if they are of type 1.
    ''' </summary>
    Private Sub FillMarketWatchCombo()
        If Not IsNothing(cmbMarketWatch) Then
            cmbMarketWatch.Items.Clear()
        End If
        If gblnMarketWatchLocal Then
            ' A fresh controller for the current user is built each time, so the list reflects the
            ' local store as it is now. The delete path reuses this instance.
            mobjMWController = New MarketWatchController(gobjUtilityLoginDetails.UserId, gobjSQLLiteUserScreenFieldsCon, 0)
            GetLDBMarketWatchDetails()
            '   Call method to get data from ldb
        Else   'get data from collection
            Dim intCount As Integer
            For Each objMarketWatch As MarketWatch In gobjMarketWatchColl
                intCount += 1
                If intCount <= gintNumberOfMarketWatch Then
                    If CDbl(objMarketWatch.Type) = 1 Then
                        cmbMarketWatch.Items.Add(New ComboBoxItem(CStr(objMarketWatch.Id), objMarketWatch.Name))
                    End If
                End If
            Next
        End If
        ' Open stays disabled when nothing is listed. Selecting index 0 fires
        ' SelectedIndexChanged, which updates the default check box.
        If cmbMarketWatch.Items.Count > 0 Then
            cmdOpen.Enabled = True
        End If
        If cmbMarketWatch.Items.Count > 0 Then
            cmbMarketWatch.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' This form closes before the edit dialog is shown modally. MarketWatchUpdated stays
    ''' subscribed, so saving the watch refreshes its open window.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click

        Dim readAppSettings As New AppSettingsReader

        If cmbMarketWatch.SelectedIndex >= 0 Then
            Dim frmMarketWatch As New frmMaintainArbritrageMarketWatch
            ' The cast assumes every combo item is a ComboBoxItem, as FillMarketWatchCombo adds
            ' them.
            frmMarketWatch.MarketWatchId = CType(cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId
            AddHandler frmMarketWatch.MarketWatchUpdated, AddressOf MarketWatchUpdated

            Me.Close()
            frmMarketWatch.ShowDialog()
        Else
            MessageBox.Show("Please select the Market Watch to be edited", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Finds the first live window in gfrmMarketWatch showing the edited id and calls RefreshMe.
    ''' Null and disposed slots are skipped, and a watch with no open window is ignored.
    ''' </summary>
    Private Sub MarketWatchUpdated(ByVal pintMarketWatchId As Integer)
        Dim intCounter As Integer
        For intCounter = 0 To gfrmMarketWatch.Length - 1
            If Not gfrmMarketWatch(intCounter) Is Nothing Then
                If Not gfrmMarketWatch(intCounter).IsDisposed Then
                    If gfrmMarketWatch(intCounter).MarketWatchId = pintMarketWatchId Then
                        gfrmMarketWatch(intCounter).RefreshMe()
                        Exit For
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes the selected watch after confirmation. Local mode deletes through mobjMWController
    ''' and always updates the list. Server mode updates it only when the response status is 0, and
    ''' otherwise shows the server's message. On update, any open window for that id is closed, the
    ''' id is removed from gobjMarketWatchColl, and the count is lowered so cmdNew's limit frees a
    ''' slot. The list is then refilled.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim objComboBoxItem As ComboBoxItem
        Dim strPipeDelimitedOutput As String
        Dim strActualFields(3) As String
        Dim strActualValues(3) As String
        objComboBoxItem = cmbMarketWatch.SelectedItem
        ' An id of 0 passes this check; a negative id gets the selection message below.
        If objComboBoxItem IsNot Nothing AndAlso objComboBoxItem.MarketWatchId >= 0 Then
            If MessageBox.Show("Are you sure you want to delete marketwatch " & objComboBoxItem.MarketWatchName, gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Call the method
                If gblnMarketWatchLocal Then
                    mobjMWController.DeleteMarketWatch(objComboBoxItem.MarketWatchId)
                    Dim intCounter As Integer
                    For intCounter = 0 To gfrmMarketWatch.Length - 1
                        If Not gfrmMarketWatch(intCounter) Is Nothing Then
                            If Not gfrmMarketWatch(intCounter).IsDisposed Then
                                If gfrmMarketWatch(intCounter).MarketWatchId = objComboBoxItem.MarketWatchId Then
                                    Dim objExist As frmMultiLegMW = gfrmMarketWatch(intCounter)
                                    ' The slot is cleared before Close, so the array no longer
                                    ' references the form while it closes and OpenMarketWatch can
                                    ' reuse the slot.
                                    gfrmMarketWatch(intCounter) = Nothing
                                    objExist.Close()
                                    objExist = Nothing
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    gobjMarketWatchColl.Remove(objComboBoxItem.MarketWatchId)
                    gintNumberOfMarketWatch = gintNumberOfMarketWatch - 1
                    FillMarketWatchCombo()
                Else
                    strActualFields(0) = MarketWatchBean.f_Id
                    strActualValues(0) = objComboBoxItem.MarketWatchId
                    strPipeDelimitedOutput = GetDataFromServer(MarketwatchConstants.URL_DELETE_MARKET_WATCH, strActualFields, strActualValues, False, Nothing, False, "")
                    ' When the deleted watch was the default, the default is reset to 0 on the
                    ' server before the delete response is checked. So this reset happens whatever
                    ' the delete status turns out to be.
                    If gobjUtilityLoginDetails.DefaultMWID = objComboBoxItem.MarketWatchId Then
                        Call SetDefaultMW(cmbMarketWatch, 0)
                        gobjUtilityLoginDetails.DefaultMWID = 0
                    End If
                    objRecordHelper = New RecordSplitter.RecordHelper(strPipeDelimitedOutput)
                    ' Status field (0,0) of the response is 0 on success; field (0,1) carries the
                    ' text shown on failure.
                    If objRecordHelper.getField(0, 0) = 0 Then
                        MessageBox.Show("Market watch is successfully deleted", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Dim intCounter As Integer
                        For intCounter = 0 To gfrmMarketWatch.Length - 1
                            If Not gfrmMarketWatch(intCounter) Is Nothing Then
                                If Not gfrmMarketWatch(intCounter).IsDisposed Then
                                    If gfrmMarketWatch(intCounter).MarketWatchId = objComboBoxItem.MarketWatchId Then
                                        Dim objExist As frmMultiLegMW = gfrmMarketWatch(intCounter)
                                        gfrmMarketWatch(intCounter) = Nothing
                                        objExist.Close()
                                        objExist = Nothing
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                        gobjMarketWatchColl.Remove(objComboBoxItem.MarketWatchId)
                        gintNumberOfMarketWatch = gintNumberOfMarketWatch - 1
                        FillMarketWatchCombo()
                    Else
                        MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If

            End If
            ' Runs whenever a valid item was selected, whether or not the deletion was confirmed.
            ' It refills the list combos on open frmMasters and frmMultipleMW forms, and any error
            ' there is ignored.
            Try
                'Get the Handle of the  books form  if it is already open to change the selected index to 0
                Dim myMasterFrm As frmMasters

                myMasterFrm = GetHandleFormAlreadyOpen(GetType(frmMasters))
                Dim frmMultiLegMWForm As frmMultipleMW
                frmMultiLegMWForm = GetHandleFormAlreadyOpen(GetType(frmMultipleMW))

                If Not myMasterFrm Is Nothing Then
                    myMasterFrm.FillMarketWatchCombo()
                End If
                If Not frmMultiLegMWForm Is Nothing Then
                    frmMultiLegMWForm.FillMarketWatchCombo()
                End If

                myMasterFrm = Nothing
                frmMultiLegMWForm = Nothing
            Catch ex As Exception
            End Try
        Else
            MessageBox.Show("Please select the Market Watch to Delete.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Checks the count of saved watches against gintMaxNoOfMWsCreatable: with a maximum of 10 and
    ''' 10 saved, creation is refused. Otherwise this form closes and the maintenance dialog opens
    ''' with no id set and no update handler attached.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        If gintNumberOfMarketWatch >= gintMaxNoOfMWsCreatable Then
            MessageBox.Show("User cannot create more than " & gintMaxNoOfMWsCreatable & " MarketWatchs", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            Dim readAppSettings As New AppSettingsReader

            Dim frmMarketWatch As New frmMaintainArbritrageMarketWatch
            Me.Close()
            frmMarketWatch.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Opens a saved watch in a slot of gfrmMarketWatch, or brings an existing window forward. A
    ''' live window already showing the id is usually activated, which ends the call without a new
    ''' window. If that window belongs to a host form through SetMultiFrmOnwer, the host's combo is
    ''' reset and the window is closed, so a standalone window replaces it. Disposed slots met on
    ''' the way are set to Nothing. The scan stops at the first match, so later slots are left as
    ''' they are.
    ''' </summary>
    Public Sub OpenMarketWatch(ByVal pintNewMarketwatchId As Integer, ByVal pstrNewMarketName As String)
        Dim canopenMW As Boolean = True
        For intCounter As Integer = 0 To gfrmMarketWatch.Length - 1
            If Not gfrmMarketWatch(intCounter) Is Nothing Then
                If Not gfrmMarketWatch(intCounter).IsDisposed Then
                    If gfrmMarketWatch(intCounter).MarketWatchId = pintNewMarketwatchId Then
                        If gfrmMarketWatch(intCounter).SetMultiFrmOnwer IsNot Nothing Then
                            Try
                                Dim objfrmType As Type = gfrmMarketWatch(intCounter).SetMultiFrmOnwer.GetType()
                                ' The host's type decides which combo reset runs. Errors here only
                                ' go to debug output, and CloseMW still runs afterwards.
                                Dim objfrm As Form = GetHandleFormAlreadyOpen(objfrmType)
                                If objfrmType Is GetType(frmMasters) AndAlso objfrm IsNot Nothing Then
                                    CType(objfrm, frmMasters).ResetMWComboSelInd()
                                    objfrmType = Nothing
                                    objfrm = Nothing
                                ElseIf objfrmType Is GetType(frmMultipleMW) Then
                                    CType(objfrm, frmMultipleMW).ResetMWComboSelInd(gfrmMarketWatch(intCounter).MarketWatchId)
                                    objfrmType = Nothing
                                    objfrm = Nothing
                                End If
                            Catch ex As Exception
                                Debug.WriteLine("Error while Closing MW opened in MyHomepage or in MultiMW screen " & ex.Message.ToString)
                            End Try
                            gfrmMarketWatch(intCounter).CloseMW()
                        Else
                            gfrmMarketWatch(intCounter).Activate()
                            canopenMW = False
                        End If
                        Exit For
                    End If
                Else
                    gfrmMarketWatch(intCounter) = Nothing
                End If
            End If
        Next
        ' The open-window limit is checked only when a new window is needed. On refusal this form
        ' stays open, because Exit Sub skips Me.Close.
        If canopenMW Then
            If IsMaxNoOfOpenMWsLimitReached() Then
                MessageBox.Show("Cannot open more than " & MAX_NO_OF_MARKET_WATCHES_OPEN & " Market Watches", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The first empty slot gets the new window as an MDI child of gfrmMDIMain. If every
            ' slot is taken, no window opens and this form still closes.
            For intCounter As Integer = 0 To gfrmMarketWatch.Length - 1
                If gfrmMarketWatch(intCounter) Is Nothing Then
                    gfrmMarketWatch(intCounter) = New frmMultiLegMW
                    gfrmMarketWatch(intCounter).MdiParent = gfrmMDIMain
                    Dim objMarketWatch As frmMultiLegMW = gfrmMarketWatch(intCounter)
                    objMarketWatch.MarketWatchId = pintNewMarketwatchId
                    objMarketWatch.Text = pstrNewMarketName
                    objMarketWatch.Show()
                    Exit For
                End If
            Next
        End If
        Me.Close()
    End Sub
    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
        Me.Cursor = Cursors.WaitCursor
        If cmbMarketWatch.SelectedIndex >= 0 Then
            ' The combo text becomes the caption of the window that opens.
            OpenMarketWatch(CType(cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId, cmbMarketWatch.Text)
        Else
            Me.Cursor = Cursors.Default
            MessageBox.Show("Please select the Market Watch to Open", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Empty or whitespace text counts as no selection; otherwise the selected item's id is saved
    ''' as the default.
    ''' </summary>
    Private Sub btnSaveDefaultMW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveDefaultMW.Click
        If cmbMarketWatch.Text.Trim = "" Then
            MessageBox.Show("Please select MarketWatch to make it your default MarketWatch", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            SetDefaultMW(cmbMarketWatch)
        End If
    End Sub
    ''' <summary>
    ''' Save is usable only while the box is checked. The box is checked automatically when the
    ''' selected watch is the current default (see ComboBoxes_SelectedIndexChanged).
    ''' </summary>
    Private Sub chkSetDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSetDefault.CheckedChanged
        If chkSetDefault.Checked Then
            btnSaveDefaultMW.Enabled = True
        Else
            btnSaveDefaultMW.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Stores a default watch id. The default argument of -1 means the id is taken from the combo's
    ''' selected item; any other value is used as given, such as 0 from the delete path. Server mode
    ''' always shows the response message, and updates DefaultMWID only when the status is 0. Local
    ''' mode updates it only when SaveUserSettings returns True. Exceptions are shown to the user
    ''' rather than raised.
    ''' </summary>
    Private Shared Sub SetDefaultMW(ByRef pcmbMW As ComboBox, Optional ByVal pintMarketWatchId As Integer = -1)
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim strPipeDelimitedOutput As String
        Dim strActualFields(3) As String
        Dim strActualValues(3) As String
        Dim strMarketWatchID As String
        If pintMarketWatchId = -1 Then
            strMarketWatchID = CStr(CType(pcmbMW.SelectedItem, ComboBoxItem).MarketWatchId)
        Else
            strMarketWatchID = pintMarketWatchId
        End If
        strActualFields(0) = MarketwatchConstants.MARKETWATCHID
        strActualValues(0) = strMarketWatchID
        Try
            If gblnMarketWatchLocal = False Then
                strPipeDelimitedOutput = GetDataFromServer(MarketwatchConstants.URL_SAVE_DEFAULT_MARKET_WATCH, strActualFields, strActualValues, False, Nothing, False, "")
                objRecordHelper = New RecordSplitter.RecordHelper(strPipeDelimitedOutput)
                MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                If objRecordHelper.getField(0, 0) = 0 Then
                    gobjUtilityLoginDetails.DefaultMWID = strMarketWatchID
                End If
            Else
                Dim blnBool As Boolean = False
                blnBool = SaveUserSettings()
                If blnBool Then
                    MessageBox.Show("Default MarketWatch Set Successfully.", "List Market Watch", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    gobjUtilityLoginDetails.DefaultMWID = strMarketWatchID

                Else
                    MessageBox.Show(" There was a problem while saving Default MarketWatch. ", "List Market Watch", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unchecks the default box, then rechecks it when the newly selected id equals DefaultMWID.
    ''' For example, with a stored default of "12", picking watch 12 checks the box and enables
    ''' Save. An empty stored default skips the CLng comparison.
    ''' </summary>
    Private Sub ComboBoxes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMarketWatch.SelectedIndexChanged
        chkSetDefault.Checked = False
        If gobjUtilityLoginDetails.DefaultMWID.Trim <> "" Then
            If CType(CType(sender, ComboBox).SelectedItem, ComboBoxItem).MarketWatchId = CLng(gobjUtilityLoginDetails.DefaultMWID) Then
                chkSetDefault.Checked = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Switching to tab 0, 1 or 2 clears the default box, which also disables Save.
    ''' </summary>
    Private Sub tbMarketwatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMarketwatch.Click
        If tbMarketwatch.SelectedIndex = 0 Or tbMarketwatch.SelectedIndex = 1 Or tbMarketwatch.SelectedIndex = 2 Then
            chkSetDefault.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Counts the slots of gfrmMarketWatch that hold a window that is not disposed; closed windows
    ''' left in their slot are not counted.
    ''' </summary>
    Private Shared Function GetNumberOfOpenMWs() As Integer
        Dim intNoOfOpenMarketWatches As Integer = 0
        Try
            Dim intCounter As Integer
            For intCounter = 0 To gfrmMarketWatch.Length - 1
                If Not gfrmMarketWatch(intCounter) Is Nothing Then
                    If Not gfrmMarketWatch(intCounter).IsDisposed Then
                        intNoOfOpenMarketWatches = intNoOfOpenMarketWatches + 1
                    End If
                End If
            Next
            Return intNoOfOpenMarketWatches
        Catch ex As Exception
            Debug.WriteLine(" Error in GetNumberOfOpenMWs : " & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' A limit of zero or less means there is no limit. Otherwise the limit is reached once the
    ''' open count equals or passes it: with a limit of 5, four open windows still allow one more,
    ''' but five do not.
    ''' </summary>
    Private Function IsMaxNoOfOpenMWsLimitReached() As Boolean
        Dim intNoOpenMarketWatches As Integer = GetNumberOfOpenMWs()
        If MAX_NO_OF_MARKET_WATCHES_OPEN <= 0 Then
            Return False
        Else
            If intNoOpenMarketWatches < MAX_NO_OF_MARKET_WATCHES_OPEN Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Adds each local watch of Type 1 from the controller's collection. Unlike the collection
    ''' branch of FillMarketWatchCombo there is no count cap, and a missing controller or collection
    ''' leaves the list empty.
    ''' </summary>
    Private Sub GetLDBMarketWatchDetails()
        If Me.mobjMWController IsNot Nothing Then
            If Me.mobjMWController.MarketWatchCollection IsNot Nothing Then
                For Each objMarketWatch As MarketWatch In Me.mobjMWController.MarketWatchCollection
                    If CDbl(objMarketWatch.Type) = 1 Then
                        cmbMarketWatch.Items.Add(New ComboBoxItem(CStr(objMarketWatch.Id), objMarketWatch.Name))
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each activation reselects the first watch, which also resets the default check box through
    ''' SelectedIndexChanged.
    ''' </summary>
    Private Sub frmListMarketWatch_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If cmbMarketWatch.Items.Count > 0 Then
            cmbMarketWatch.SelectedIndex = 0
        End If
    End Sub
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing)
    End Sub

    ''' <summary>
    ''' Builds a temporary watch from a named list, matching the name case-insensitively. Each
    ''' server branch fills two request fields, calls its endpoint and records a form name that
    ''' PopulateScripColl uses to find column names. The response needs status 0 and a row count
    ''' above pintMimDtRowCnt: with the default of 0 one row is enough. On success the scripts go
    ''' into a TemporaryMW held in mobjTempMW and this form closes.
    ''' </summary>
    Private Sub OpenReDefinedMarketWatch(ByVal pstrMWName As String, Optional ByVal pintMimDtRowCnt As Int16 = 0)
        ' The arrays have five slots, but each request fills only indexes 0 and 1.
        Dim strActualFields(4) As String
        Dim strActualValues(4) As String
        Dim strPipeDelimitedOutput As String = Nothing
        Dim strFormName As String = ""
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Try
            Me.Cursor = Cursors.WaitCursor
            If UCase(pstrMWName) = "MY STOCKS" Then
                strActualFields(UserStock.BackOfficeId) = UserBean.f_BackOfficeId
                strActualFields(UserStock.LoginId) = UserBean.f_LoginId

                strActualValues(UserStock.BackOfficeId) = gobjUtilityLoginDetails.UserBackOfficeId
                strActualValues(UserStock.LoginId) = gobjUtilityLoginDetails.UserLoginId

                strPipeDelimitedOutput = GetDataFromServer(UserConstants.URL_LIST_USER_STOCKS, strActualFields, strActualValues, False, Nothing, False, "")
                strFormName = "frmUserStocks"
            ElseIf UCase(pstrMWName) = "MOST ACTIVE BY VOLUME" Then

                strActualFields(Parameters.ExchangeId) = MostActiveByVolumeBean.f_ExId
                strActualFields(Parameters.Market) = MostActiveByVolumeBean.f_Market

                ' Exchange and market ids come from this form's combos, so the list follows
                ' whatever the user picked there.
                strActualValues(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId(cboExchange)
                strActualValues(Parameters.Market) = gobjUtilityEMS.GetMarketId(cboMarket)

                strPipeDelimitedOutput = GetDataFromServer(MostActiveByVolumeBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VOLUME, strActualFields, strActualValues, False, Nothing, False, "")
                strFormName = "frmListMostActiveByVolume"
            ElseIf UCase(pstrMWName) = "MOST ACTIVE BY VALUE" Then

                strActualFields(Parameters.ExchangeId) = MostActiveByValueBean.f_ExId
                strActualFields(Parameters.Market) = MostActiveByValueBean.f_Market

                strActualValues(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId(cboExchange)
                strActualValues(Parameters.Market) = gobjUtilityEMS.GetMarketId(cboMarket)

                strPipeDelimitedOutput = GetDataFromServer(MostActiveByValueBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VALUE, strActualFields, strActualValues, False, Nothing, False, "")
                strFormName = "frmListMostActiveByValue"
            ElseIf UCase(pstrMWName) = "TOP GAINERS" Then

                strActualFields(Parameters.ExchangeId) = TopGainerBean.f_ExId
                strActualFields(Parameters.Market) = TopGainerBean.f_Market

                strActualValues(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId(cboExchange)
                strActualValues(Parameters.Market) = gobjUtilityEMS.GetMarketId(cboMarket)

                strPipeDelimitedOutput = GetDataFromServer(TopGainerBean.SERVLET_NAME_LIST_TOP_GAINERS, strActualFields, strActualValues, False, Nothing, False, "")
                strFormName = "frmListTopGainers"
            ElseIf UCase(pstrMWName) = "TOP LOSERS" Then

                strActualFields(Parameters.ExchangeId) = TopLoserBean.f_ExId
                strActualFields(Parameters.Market) = TopLoserBean.f_Market

                strActualValues(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId(cboExchange)
                strActualValues(Parameters.Market) = gobjUtilityEMS.GetMarketId(cboMarket)

                strPipeDelimitedOutput = GetDataFromServer(TopLoserBean.SERVLET_NAME_LIST_TOP_LOSERS, strActualFields, strActualValues, False, Nothing, False, "")
                strFormName = "frmListTopLosers"
            ElseIf UCase(pstrMWName) = "REUTERS/NEWSWIRE FEED" Then

                ' The feed list needs no server call: contracts come from
                ' ScriptDetails.GetContracts with fixed arguments. The method returns here without
                ' reaching the response parsing below.
                mobjScripColl = gobjBusinessLogic.ScriptDetails.GetContracts(gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE), Constants.General.MKT_CURRENCY_VALUE, "31 Dec 1969", 10000000L)

                If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then
                    mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                    mobjTempMW = New TemporaryMW(pstrMWName, mobjSearchEventArg)
                    Me.Close()
                Else
                    MessageBox.Show("Unable to open MarketWatch", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Exit Sub
            End If

            objRecordHelper = New RecordSplitter.RecordHelper(strPipeDelimitedOutput)
            ' Field (0,0) is the status, (0,1) the error text and (0,2) the row count;
            ' PopulateScripColl reads the row count again.
            If Convert.ToInt16(objRecordHelper.getField(0, 0)) = 0 Then
                If CInt(objRecordHelper.getField(0, 2)) > pintMimDtRowCnt Then

                    PopulateScripColl(objRecordHelper, strFormName)

                    ' Rows may all be skipped in PopulateScripColl, so an empty collection is
                    ' reported as invalid data instead of being opened.
                    If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then
                        mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                        mobjTempMW = New TemporaryMW(pstrMWName, mobjSearchEventArg)
                        Me.Close()
                    Else
                        MessageBox.Show("Invalid data ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show("No data is available", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

            objRecordHelper = Nothing
            strActualFields = Nothing
            strActualValues = Nothing

        Catch ex As Exception
            ' Any failure, including a response value that does not convert, is only written to
            ' debug output. The Finally block still restores the cursor.
            Debug.WriteLine("Error while creating " & pstrMWName & " MW from MyMarket Watch " & ex.Message.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Replaces mobjScripColl with scripts built from the response rows. Data rows start at index
    ''' 5, so a row count of 3 reads rows 5, 6 and 7. For the market lists, the exchange, market and
    ''' token columns are found by name through the key map entry for the form name, and names are
    ''' turned into ids. For frmUserStocks, the exchange comes from cboExchange, the market from the
    ''' equity segment and the token from the Token column.
    ''' </summary>
    Private Sub PopulateScripColl(ByRef pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrFormName As String)
        Dim intRows As Integer = CInt(pobjRecordHelper.getField(0, 2))
        Const intFieldSTartIndex As Integer = 5
        Dim intCounter As Integer
        Dim strExchangeId As String
        Dim strToken As String
        Dim strScriptId As String
        Dim strSegmentId As String

        If mobjScripColl IsNot Nothing Then
            mobjScripColl.Clear()
            mobjScripColl = Nothing
        End If
        mobjScripColl = New ScriptCollection

        Try
            Dim objScript As IScript
            For intCounter = 0 To intRows - 1
                If UCase(pstrFormName) <> "FRMUSERSTOCKS" Then

                    strExchangeId = pobjRecordHelper.getFieldByName(intFieldSTartIndex + intCounter, DirectCast(GetValue(KeyMapConstants.EXCHANGE, pstrFormName), FormColumnMap).ActualColumnName, 1)
                    strExchangeId = gobjUtilityEMS.GetExchangeId(strExchangeId) '' get the code if it is a name

                    strSegmentId = pobjRecordHelper.getFieldByName(intFieldSTartIndex + intCounter, DirectCast(GetValue(KeyMapConstants.MARKET, pstrFormName), FormColumnMap).ActualColumnName, 1)
                    strSegmentId = gobjUtilityEMS.GetSegmentId(strSegmentId)  '' get the code if it is a name

                    ' The script id is derived from the segment rather than read from the row.
                    strScriptId = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentId(strSegmentId))

                    strToken = pobjRecordHelper.getFieldByName(intFieldSTartIndex + intCounter, DirectCast(GetValue(KeyMapConstants.TOKEN, pstrFormName), FormColumnMap).ActualColumnName, 1)

                Else

                    strExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
                    strScriptId = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentId(gobjUtilityEMS.GetSegmentId(Constants.General.MKT_EQUITY)))
                    strToken = pobjRecordHelper.getFieldByName(intFieldSTartIndex + intCounter, "Token", 1)

                End If

                ' A row is added only when all three ids exist and GetScript returns a script. A
                ' value that CInt or CLng cannot convert throws, which ends the loop with only the
                ' scripts added so far.
                If strExchangeId IsNot Nothing AndAlso strScriptId IsNot Nothing AndAlso strToken IsNot Nothing Then

                    Dim strCollectionKey As String = strToken & "^" & strExchangeId & "^" & strScriptId
                    objScript = gobjUtilityScript.GetScript(CInt(strExchangeId), CLng(strToken), CInt(strScriptId))

                    If objScript IsNot Nothing Then
                        mobjScripColl.Add(objScript)
                    End If

                End If

            Next
            objScript = Nothing

        Catch ex As Exception
            Debug.WriteLine("Error in PopulateScripColl in MyMarket Watch for " & pstrFormName & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Tab 1 shrinks the form to 168 and hides the default check box and Save. Any other tab
    ''' restores 195 and shows them.
    ''' </summary>
    Private Sub tbMarketwatch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbMarketwatch.SelectedIndexChanged
        If tbMarketwatch.SelectedIndex = 1 Then
            Me.Height = 168
            chkSetDefault.Visible = False
            btnSaveDefaultMW.Visible = False
        Else
            Me.Height = 195
            chkSetDefault.Visible = True
            btnSaveDefaultMW.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Each list button clears the previous temporary watch and its arguments first, so they stay
    ''' Nothing if this attempt fails.
    ''' </summary>
    Private Sub btnTopLosers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTopLosers.Click
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing
        OpenReDefinedMarketWatch("Top Losers")
    End Sub

    Private Sub btnTopGainers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTopGainers.Click
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing
        OpenReDefinedMarketWatch("Top Gainers")
    End Sub

    Private Sub btnActiveByVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActiveByVal.Click
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing
        OpenReDefinedMarketWatch("Most Active By Value")
    End Sub

    Private Sub btnActiveByVol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActiveByVol.Click
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing
        OpenReDefinedMarketWatch("Most Active By Volume")
    End Sub

    Private Sub btnMyStocks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMyStocks.Click
        ' My Stocks runs only for the exchanges matching EX_BSE_VALUE or EX_NORVEVO_VALUE. Any other
        ' exchange is ignored without a message.
        If gobjUtilityEMS.GetExchangeId(cboExchange.Text) <> Constants.General.EX_BSE_VALUE Then
            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) <> Constants.General.EX_NORVEVO_VALUE Then
                Exit Sub
            End If
        End If
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing
        ' A minimum of 1 means the response must report at least two rows before a watch opens.
        OpenReDefinedMarketWatch("My Stocks", 1)
    End Sub

    ''' <summary>
    ''' This button is visible only when NowModel is True in the config (see the Load handler).
    ''' </summary>
    Private Sub btnReaturesFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReaturesFeed.Click
        mobjTempMW = Nothing
        mobjSearchEventArg = Nothing
        OpenReDefinedMarketWatch("REUTERS/NEWSWIRE FEED")
    End Sub

End Class
