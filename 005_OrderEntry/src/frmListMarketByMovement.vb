' Lets the user choose an exchange, market, segment and instrument, then requests a
' market-movement list for that instrument's token from the server and shows the raw reply in the
' inherited list control. The combos are filled when the form is built. The instrument comes from
' one of two places: the script search window, which calls back into ReceiveSelectedScript, or the
' globally selected instrument, through FillControlsUsingCurrentlySelectedScript. Find, Load and
' column resizing all go through FillListView. Closing only hides and resets the form, so the same
' instance is shown again later with empty inputs.
Option Strict Off
Option Explicit On

Imports GUI
Imports Constants
Imports Constants.General
Imports Utilities.UtilitiesHelper
Imports RecordSplitter.RecordHelper
Imports Utilities.Contract
Imports Utilities.ScriptCollection
Imports Utilities.DateTimeHelper

Public Class frmListMarketByMovement
    Implements IBaseForm

    ''' <summary>
    ''' Set when Go opens the script search. Cleared in ReceiveSelectedScript's Finally block,
    ''' however the search ends.
    ''' </summary>
    Dim mblnClickBtnGo As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitializeComponent_Custom()

    End Sub
    ''' <summary>
    ''' Indexes into the field and value arrays in FillListView, so the order must match the slots
    ''' filled there: ExchangeId 0, SegmentId 1, Token 2, Market 3. SIZE is 4.
    ''' </summary>
    Enum Parameters
        ExchangeId
        SegmentId
        Token
        Market
        SIZE
    End Enum

    Private Sub InitializeComponent_Custom()
        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, False)
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
        txtSeries.MaxLength = 2
        ctlContractSelector.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange), "")
    End Sub

    ''' <summary>
    ''' Reads the first field of the reply as a status. Zero means success, and the whole reply
    ''' string goes to the list control. Any other value shows field 1 of the reply as an error
    ''' message. A blank token skips the server call entirely.
    ''' </summary>
    Public Sub FillListView()
        ' Upper bound 6 gives seven slots, but only slots 0 to 3 are filled, so slots 4 to 6 are
        ' sent unset.
        Dim mastrFields(6) As String
        Dim mastrValues(6) As String
        Dim mstrResult As String
        Dim mobjRecord As RecordSplitter.RecordHelper
        Cursor = Cursors.WaitCursor
        mastrFields(0) = SecurityByQuarterBean.F_EXID
        mastrValues(0) = gobjUtilityEMS.GetExchangeId(cboExchange)
        mastrFields(1) = SecurityByQuarterBean.F_SEGMENTID
        mastrValues(1) = gobjUtilityEMS.GetSegmentId(cboSegment)
        mastrFields(2) = SecurityByQuarterBean.F_TOKEN
        mastrValues(2) = txtToken.Text
        mastrFields(3) = SecurityByQuarterBean.F_MARKET
        mastrValues(3) = gobjUtilityEMS.GetMarketId(cboMarket)
        ' For example, an empty token box or a token of "-1" clears the list and returns without
        ' contacting the server. The cursor is restored first, because the normal reset at the end
        ' is skipped.
        If mastrValues(Parameters.Token) = "" OrElse mastrValues(Parameters.Token) = CStr(-1) Then
            Cursor = Cursors.Default
            ctlInheritedList.Items.Clear()
            Exit Sub
        End If
        ' Lets the wait cursor appear before the blocking server call.
        Application.DoEvents()
        Try
            mstrResult = GetDataFromServer(SecurityByQuarterBean.SERVELET_NAME_LIST_SECURITY_BY_QUARTER, mastrFields, mastrValues, False, Nothing, False, "")
            mobjRecord = New RecordSplitter.RecordHelper(mstrResult)
            ' If the status field is not numeric, CInt throws and the Catch below shows the
            ' exception text instead.
            If CInt(mobjRecord.getField(0, 0)) = 0 Then
                ctlInheritedList.AutoAdjustSize = False
                ctlInheritedList.SetMessage(mstrResult)
            Else
                MessageBox.Show(mobjRecord.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch exp As Exception
            MessageBox.Show(exp.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A current segment equal to the equity value uses the cash-market globals. A greater value
    ''' uses the F&amp;O globals, with the segment derived from the instrument name. A smaller value
    ''' leaves every local at zero or Nothing, so the combos are set to "0" and the token box to
    ''' "0".
    ''' </summary>
    Public Sub FillControlsUsingCurrentlySelectedScript()
        'fill exchange, market, segment according to the currently selected instrument
        Dim lngToken As Long
        Dim intSegment As Long
        Dim lngExchangeId As Long
        Dim lngSegmentId As Long
        Dim strSymbol As String

        Try
            intSegment = gintCurrentSegment
            If intSegment = MKT_EQUITY_VALUE Then
                strSymbol = gstrCMSymbol
                lngToken = glngCMToken
                lngSegmentId = SGT_EQUITY_VALUE
                lngExchangeId = CLng(gobjUtilityEMS.GetExchangeId(gstrCMExchange))
            ElseIf intSegment > MKT_EQUITY_VALUE Then
                strSymbol = gstrFNOSymbol
                lngToken = glngFNOToken
                lngExchangeId = CLng(gobjUtilityEMS.GetExchangeId(gstrFNOExchange))
                lngSegmentId = Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(gstrFNOInstrumentName)
            End If
            ' The exchange is selected first because its SelectedIndexChanged handler passes the
            ' market and segment combos to OnExchangesChanged. Selecting market and segment
            ' afterwards leaves them with the intended values.
            gobjUtilityEMS.SetExchangeId(cboExchange, CStr(lngExchangeId))
            gobjUtilityEMS.SetMarketId(cboMarket, CStr(intSegment))
            gobjUtilityEMS.SetSegmentId(cboSegment, CStr(lngSegmentId))
            txtSymbol.Text = strSymbol
            txtToken.Text = CStr(lngToken)

        Catch ex As Exception
            Debug.WriteLine("Error in frmListMarketByMovement_Activated : " & ex.Message)
        End Try
        ' Outside the Try, so the list is refreshed through btnFind_Click even if filling the
        ' controls failed.
        btnFind.PerformClick()
    End Sub
    ''' <summary>
    ''' Matches controls by their exact runtime type name, so only controls whose type string equals
    ''' one of the constants are reset. Panels are walked recursively. Each recursive call also
    ''' clears the list.
    ''' </summary>
    Private Sub ResetControls(ByRef pobjControls As Control.ControlCollection)
        Dim objControl As Control
        For Each objControl In pobjControls
            'if textbox then set text to ""
            If objControl.GetType().ToString() = TYPE_TEXT_BOX Then
                objControl.Text = ""
            End If
            If objControl.GetType().ToString() = TYPE_COMBO_BOX Then
                CType(objControl, ComboBox).SelectedIndex = -1
            End If
            'if panel then call ResetControls custom function recursively
            If objControl.GetType().ToString() = TYPE_PANEL Then
                ResetControls(objControl.Controls)
            End If
        Next objControl
        ctlInheritedList.Items.Clear()
    End Sub
    Public Sub ResetControls()
        ResetControls(Me.Controls)
    End Sub
    ''' <summary>
    ''' Blanks the symbol and series boxes and every field of the contract selector, leaving the
    ''' combos untouched.
    ''' </summary>
    Private Sub ClearSegmentBasedControls()
        txtSymbol.Text = ""
        txtSeries.Text = ""
        ctlContractSelector.InstrumentName = ""
        ctlContractSelector.Symbol = ""
        ctlContractSelector.ExpiryDate = ""
        ctlContractSelector.DisplayStrikePrice = ""
        ctlContractSelector.OptionType = ""
    End Sub
#Region "ScripSearch Member Declarations"
    ''' <summary>
    ''' Handed to ShowScripSearchForm on every search.
    ''' </summary>
    Private mobjSearchedScriptSearchForm As Search.ISearchedScriptSearchForm
#End Region
#Region "Script Searching"
    ''' <summary>
    ''' The callback is named by the string "ReceiveSelectedScript", so that method's name must stay
    ''' in step with this argument.
    ''' </summary>
    Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Try
            ShowScripSearchForm(pintExchangeId, pintMarketId, _
                mobjSearchedScriptSearchForm, Me, Me.ParentForm, "ReceiveSelectedScript", "", "", "", "", "", True)
        Catch exp As Exception
            Cursor = Cursors.Default
            MessageBox.Show(exp.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' ScreenId is set before the first fill. On a fresh form the token box is empty, so
    ''' FillListView only clears the list.
    ''' </summary>
    Private Sub frmListMarketByMovement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlContractSelector.BackColor = BackColor
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_MARKETMOVEMENT
        FillListView()
    End Sub
    ''' <summary>
    ''' Acts only when the search was started by this form, judged by comparing window handle hash
    ''' codes. Only the first returned script is used. Whatever happens, the Finally block hides the
    ''' search window, brings this form back to the front and clears the Go flag.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Try
            If Not e Is Nothing Then
                If ((Not e.Caller Is Nothing) AndAlso _
                        CType(e.Caller, Form).Handle.GetHashCode.Equals(Me.Handle.GetHashCode)) Then
                    Dim objScript As Utilities.IScript
                    Dim objScripts As Utilities.ScriptCollection
                    Dim strExchangeId As String
                    Dim strMarketId As String
                    ' Stays at the equity segment unless the derivative branch below replaces it.
                    Dim strSegmentId As String = SGT_EQUITY_VALUE
                    objScripts = e.Script
                    If objScripts.Count > 0 Then
                        objScript = objScripts.Item(0)
                        strExchangeId = CStr(objScript.ExchangeId)
                        strMarketId = CStr(objScript.MarketId)
                        txtSymbol.Text = objScript.Symbol
                        txtToken.Text = CStr(objScript.Token)
                        ' With Option Strict Off, the string market id is converted to a number
                        ' for this comparison, so any id at or above the derivative constant takes
                        ' the contract branch.
                        If strMarketId >= MKT_DERIVATIVE_VALUE Then
                            Dim objContract As Utilities.Contract
                            ' A runtime cast under Option Strict Off. A script that is not a
                            ' Contract throws here and reaches the Catch below.
                            objContract = objScript
                            ctlContractSelector.SetExchangeMarket(strExchangeId, strMarketId)
                            ctlContractSelector.InstrumentName = objContract.InstrumentName
                            ctlContractSelector.Symbol = objContract.Symbol
                            ' For contracts, the token box is overwritten with the script's Id,
                            ' replacing the Token written a few lines above.
                            txtToken.Text = CStr(objScript.Id)
                            ctlContractSelector.ExpiryDate = CStr(objContract.ExpiryDate)
                            ctlContractSelector.DisplayStrikePrice = CStr(objContract.StrikePrice)
                            ctlContractSelector.OptionType = objContract.OptionType
                            strSegmentId = CStr(Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(objContract.InstrumentName))
                        End If
                        ' Same order as in FillControlsUsingCurrentlySelectedScript: exchange
                        ' first, so its change handler runs before market and segment are set.
                        gobjUtilityEMS.SetExchangeId(cboExchange, strExchangeId)
                        gobjUtilityEMS.SetMarketId(cboMarket, strMarketId)
                        gobjUtilityEMS.SetSegmentId(cboSegment, strSegmentId)
                    End If
                End If
            End If
        Catch exp As Exception
            Cursor = Cursors.Default
            MessageBox.Show(exp.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not sender Is Nothing Then
                ' A late-bound call on the sender object, allowed because Option Strict is Off.
                sender.Hide() 'hide ScriptSearch object
            End If
            Me.Show()
            Me.Activate()
            mblnClickBtnGo = False
        End Try
    End Sub
    Private Sub btnGo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGo.Click
        mblnClickBtnGo = True
        ' Ids are looked up from the trimmed, upper-cased combo text rather than from the selected
        ' item.
        Dim lngExchangeId As Integer = CInt(gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim.ToUpper))
        Dim lngMarketId As Integer = CInt(gobjUtilityEMS.GetMarketId(cboMarket.Text.Trim.ToUpper))
        ScriptSearch(lngExchangeId, lngMarketId)
    End Sub
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
    ''' <summary>
    ''' Cancelling the close and hiding keeps this instance alive for reuse. The reset clears every
    ''' input and the list before the form is next shown.
    ''' </summary>
    Private Sub frmListMarketByMovement_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Hide()
        e.Cancel = True
        ResetControls(Me.Controls)
        Try
        Catch exp As Exception
        End Try
    End Sub
    Private Sub frmListMarketByMovement_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Records this form as the active popup, by name, in a shared global.
        gstrActivePopupWin = "frmListMarketByMovement"
    End Sub
    Private Sub frmListMarketByMovement_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes (that is, hides) the form and switches to another popup. Delete is caught
        ' here but does nothing. Ctrl+Tab switches popups. Every other key is forwarded to the MDI
        ' main window's handler.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape Then
                Close()
                ShiftBetweenPopupWindows(True)
            End If
        Else
            If e.Control = True AndAlso e.KeyCode = Keys.Tab Then
                ShiftBetweenPopupWindows(True)
            Else
                gfrmMDIMain.frmMDI_KeyDown(sender, e)
            End If
        End If
    End Sub
    Private Sub cboSegment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSegment.SelectedIndexChanged
        ' Case-insensitive match on the segment name. Equity uses the symbol/series panel, while
        ' any other segment uses the contract selector and its find button.
        If cboSegment.Text.ToUpper = SGT_EQUITY.ToUpper Then
            ctlContractSelector.Enabled = False
            pnlSymbolSeries.Enabled = True
            btnFindContract.Enabled = False
        Else
            pnlSymbolSeries.Enabled = False
            ctlContractSelector.Enabled = True
            btnFindContract.Enabled = True
        End If
    End Sub

    Private Sub btnClearContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearContract.Click
        ClearContract(ctlContractSelector)
    End Sub

    ''' <summary>
    ''' Reloads the list after a column resize by re-running Find.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind.PerformClick()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' All three combos are passed, so a change of exchange can update the market and segment
        ' lists.
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, True, Nothing)
    End Sub

#Region " Viper Member Function "
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

    End Function
#End Region
End Class
