' Runs a tool window that wraps a ScripAddMultiLeggedDummy control for adding multi-leg scrips and
' relays that control's events to the multi-leg market watch form set through setActiveMW. The
' flag mblnIsEvntRaised links the control's events to the Enter key: after a validation or error
' event, the next Enter is swallowed instead of validating again. Closing only hides the form and
' hands focus back to the market watch, so one instance is reused. Its screen location is restored
' from, and saved to, a SQL or SQLite settings store, depending on the gblnLDBSelf and gblnLDBAll
' flags.
Imports System.ComponentModel

Public Class frmScripAdd

    Dim mfrmActiveMW As frmMultiLegMW
    Dim mCurrFormLocation As Point
    Dim mblnIsEvntRaised As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Event InvalidSelection(ByVal pStrError As String)
    Event GetInfoOnRowAdd(ByRef pstrReturnInfo As String)
    Event AddRow(ByVal pstrMessage As String)
    Event ValidationFinished()

    ''' <summary>
    ''' Win32 SetFocus, used when the form hides to give keyboard focus back to the market watch
    ''' window.
    ''' </summary>
    Private Declare Function Putfocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As Long

    Public WriteOnly Property setActiveMW() As frmMultiLegMW
        Set(ByVal Value As frmMultiLegMW)
            mfrmActiveMW = Value
        End Set
    End Property

    Public ReadOnly Property getctlScript() As ScripAddMultiLeggedDummy
        Get
            Return ctlScriptAdd
        End Get
    End Property

    Private Sub frmScripAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' setActiveMW must be called before these events fire, since every handler uses
        ' mfrmActiveMW.
        AddHandler ctlScriptAdd.ValidationFinished, AddressOf OnValidationFinished
        AddHandler ctlScriptAdd.AddRow, AddressOf AddRowToMW
        AddHandler ctlScriptAdd.ErrorOccured, AddressOf OnErrorOccured
        AddHandler ctlScriptAdd.InvalidSelection, AddressOf OnErrorOccured
        AddHandler ctlScriptAdd.GetInfoOnRowAdd, AddressOf OnSendInfoOnRowAdd
        setSizeNLocation()
    End Sub

    ''' <summary>
    ''' When the active market watch is no longer the global gfrmActiveMarketWatch, the form closes,
    ''' which only hides it. Otherwise completion is passed on to the market watch.
    ''' </summary>
    Public Sub OnValidationFinished()
        Dim lntPtrMW As Int64
        mblnIsEvntRaised = True
        lntPtrMW = mfrmActiveMW.Handle.ToInt64
        If lntPtrMW <> gfrmActiveMarketWatch.Handle.ToInt64 Then
            Me.Close()
        Else
            mfrmActiveMW.OnValidationFinished()
        End If
    End Sub

    ''' <summary>
    ''' Clearing the flag after a row is added lets the next Enter validate again.
    ''' </summary>
    Public Sub AddRowToMW(ByVal pstrMessage As String)
        mfrmActiveMW.AddRowToMW(pstrMessage)
        mblnIsEvntRaised = False
    End Sub

    Public Sub OnErrorOccured(ByVal pStrError As String)
        mblnIsEvntRaised = True
        MessageBox.Show(pStrError, "Error While Add Row", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    Public Sub OnSendInfoOnRowAdd(ByRef pstrReturnInfo As String)
        If gblnMarketWatchLocal Then
            mfrmActiveMW.SendInfoOnRowAdd(pstrReturnInfo)
        End If
    End Sub

    ''' <summary>
    ''' Height grows by 35 pixels per leg plus 25. For example 3 legs give 130. The height is set
    ''' while the border is sizable and the border is then fixed.
    ''' </summary>
    Public Sub setInitialInfo(ByVal pintNoOfLegs As Short, ByVal pobjExchList As ArrayList, ByVal pobjMktList As ArrayList, ByVal pobjLegNames As ArrayList, ByVal plngMWID As Long)
        ctlScriptAdd.NumberOfLegs = pintNoOfLegs
        ctlScriptAdd.Exchanges = pobjExchList
        ctlScriptAdd.Markets = pobjMktList
        ctlScriptAdd.LegNames = pobjLegNames
        ctlScriptAdd.MarketWatchId = plngMWID
        ctlScriptAdd.BussinessLogic = gobjBusinessLogic
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Height = 35 * pintNoOfLegs + 25
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    End Sub

    Public Sub AddScript(ByVal pstrMarket As String)
        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        mblnIsEvntRaised = False
        ctlScriptAdd.ClearControls(True)
        ctlScriptAdd.AddLegs()
        Me.ctlScriptAdd.Focus()
        ' The focus step casts the last child control to ScriptAddControl, so AddLegs must leave a
        ' ScriptAddControl last or the cast throws.
        CType(ctlScriptAdd.Controls(ctlScriptAdd.Controls.Count - 1), ScriptAddControl).cboExchange.Focus()
    End Sub

    ''' <summary>
    ''' Cancelling the close keeps the instance alive. The location is saved first so that
    ''' saveSizeNLocation can store it while the form is hidden.
    ''' </summary>
    Private Sub frmScripAdd_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mCurrFormLocation = Me.Location
        Me.Hide()
        If Not mfrmActiveMW.IsDisposed Then
            Putfocus(mfrmActiveMW.Handle)
        End If
        e.Cancel = True
    End Sub

    Private Sub setSizeNLocation()
        Dim objWindowLocationList As Hashtable
        ' Only the location is restored, not the size. If the store returns nothing or has no
        ' FRMSCRIPTADD entry, the form goes to (2, 70).
        If gblnLDBSelf OrElse gblnLDBAll Then
            objWindowLocationList = UserWindowSettingsSQL.GetWindowsLocationAndSize(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
        Else
            objWindowLocationList = UserWindowSettings.GetWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        End If
        If Not objWindowLocationList Is Nothing Then
            If objWindowLocationList.ContainsKey("FRMSCRIPTADD") Then
                Dim objLocationAndSize As GUI.WindowLocationAndSize = CType(objWindowLocationList.Item("FRMSCRIPTADD"), GUI.WindowLocationAndSize)
                Me.Location = objLocationAndSize.Location
                objLocationAndSize = Nothing
                objWindowLocationList.Clear()
                objWindowLocationList = Nothing
            Else
                Me.Location = New System.Drawing.Point(2, 70)
            End If
        Else
            Me.Location = New System.Drawing.Point(2, 70)
        End If

    End Sub

    Public Sub saveSizeNLocation()
        Try
            Dim objWindowLocationList As New Hashtable
            ' An X of 0 is read as "never closed", so the current location is used. A form
            ' actually closed at X 0 also takes this path.
            If (mCurrFormLocation.X = 0) Then
                mCurrFormLocation = Me.Location

            End If
            Dim objLocationAndSize As New GUI.WindowLocationAndSize("FRMSCRIPTADD", mCurrFormLocation.X, mCurrFormLocation.Y, Me.Size.Width, Me.Size.Height)
            objWindowLocationList.Add("FRMSCRIPTADD", objLocationAndSize)
            If gblnLDBSelf OrElse gblnLDBAll Then
                UserWindowSettingsSQL.SaveWindowsLocationAndSize(gobjUserScreenFieldsConn, objWindowLocationList, False)
            Else
                UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, objWindowLocationList, False)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If keyData = Keys.Enter Then

            ' While the flag is set, this Enter only clears it. Either way the key still goes on
            ' to the base handler.
            If Not mblnIsEvntRaised Then
                ctlScriptAdd.validateNReturn()
            Else
                mblnIsEvntRaised = False
            End If
        ElseIf keyData = Keys.Escape Then
            Me.Close()
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class
