' Runs the login form: it checks the typed credentials, makes sure a server connection is
' configured, asks "/ParametersServlet" for server dates and the current version, opens the local
' script databases, and then posts the credentials with the local maximum sequence ids to
' "/LoginServlet". The reply is a multi-record string read through RecordHelper by fixed and
' computed record positions. From it the form fills many globals: login details, permissions,
' market watches, connection overrides, the exchange/market/segment tables, indices and
' exchange-limit flags. It then opens the toolbar and the LDB sync and closes itself. While that
' runs, a background thread animates the owner's progress bar. frmLogin_Load must fill the
' parameter names before a login click, because the click sizes and sends the values against them.
' The form also has a settings tab and a forgot-password tab.
#Region "Imports"

Imports commonUtilities.SortableString
Imports System.IO
Imports System.IO.StringWriter
Imports System.Math


Imports Gui
Imports System.Threading
Imports System.Configuration

Imports RecordSplitter
Imports Constants
Imports Utilities
Imports Utilities.ContractUtilities
Imports System.Runtime.Serialization.Formatters.Binary
Imports KeyMaps


Imports LDB


#End Region
Public Class frmLogin

#Region "Enumerations"

    ''' <summary>
    ''' Index into mstrParameterNames and mstrParameterValues, so each name and its value share one
    ''' position when both arrays go to the server. SIZE equals 14, the count of real parameters.
    ''' The arrays have 17 slots, so positions 14 to 16 keep Nothing in both.
    ''' </summary>
    Public Enum LOGIN_PARAMETERS
        BackOfficeId
        LoginId
        Password
        TransactionPassword
        Version
        SecuritiesMaxSequenceId
        NORVEVOContractsMaxSequenceId
        NCDEXContractsMaxSequenceId
        NMCEContractsMaxSequenceId
        MCXContractsMaxSequenceId
        BSEContractsMaxSequenceId
        BSECurrencyContractsMaxSequenceId
        NORVEVOCurrencyContractsMaxSequenceId
        GBOTContractsMaxSequenceId
        SIZE
    End Enum


    ''' <summary>
    ''' Field positions inside the LOGIN_DETAILS record (record 1) of the "/LoginServlet" reply, for
    ''' example getField(1, LOGIN_DETAILS_RECD.UserType) reads field 5.
    ''' </summary>
    Public Enum LOGIN_DETAILS_RECD
        UserId
        LoginKeyValue
        UserFirstName
        UserLastName
        UserBackOfficeId
        UserType
        AllowDownload
        LDBAll
        LDBSelf
        Speculative
        ProOrders
        BrokerId
        InstitutionalOrders
        DownloadScripts
        TransactionPassword

    End Enum

    ''' <summary>
    ''' Order of the eight per-field records that describe indices, matching the order in which the
    ''' click handler reads them from its computed start record onward: ids, sources, segments,
    ''' labels, names, display positions, values and change values.
    ''' </summary>
    Public Enum IndiceInfoSequence
        Id
        Source
        Segment
        Label
        Name
        DisplayInfo
        Value
        ChangeValue
    End Enum


    ''' <summary>
    ''' Fixed record numbers in the "/LoginServlet" reply. Record 0 holds the result flag, the
    ''' message and, from field 3 on, connection overrides. Record 3 field 0 is the default market
    ''' watch id, record 4 carries the sub-user flag and the downloader code, and record 5 the
    ''' optional password-expiry notice. The EMS block starts at record 5 or 6 depending on that
    ''' notice, and indices follow it at an offset worked out at run time.
    ''' </summary>
    Public Enum LOGIN_RESPONSE
        LOGIN_RESULT = 0
        LOGIN_DETAILS = 1
        MARKET_WATCH_DETAILS = 2
        THREE = 3
        SUBUSER_DETAILS = 4
        PASSWORD_EXPIRY = 5
        EMS = 6
        INDICES = 7
    End Enum

    ''' <summary>
    ''' The values 3 to 28 match the record-0 field positions that the Select Case in cmdLogin_Click
    ''' applies, for example 9 for the broadcast receive port and 27 for the interactive socket pool
    ''' frequency. Value 29 has no case there.
    ''' </summary>
    Public Enum UserSettingsEnum
        onemember = 0
        Server = 3
        ConnectionMode = 4
        BroadcastMode = 5
        InteractiveIP = 6
        BroadcastServerIP = 7
        BroadcastReceiveIP = 8
        BroadcastReceivePort = 9
        FtpServer = 10
        FtpUserName = 11
        FtpPassword = 12
        FtpPath = 13
        FtpMastersFileName = 14
        FtpScreensFileName = 15
        HttpCompressed = 16
        SocketCompressed = 17
        MarketWatchMaxOpenLimit = 23
        MarketWatchTokenLimitPerMW = 24
        TickerBSEVisible = 25
        TickerNORVEVOVisible = 26
        SockPoolInteractive = 27
        SockPoolBroadcast = 28
        HttpScripFileLocation = 29
    End Enum


#End Region

#Region "Fields"

    ' Local fields

    Private mstrParameterValues(16) As String
    ''' <summary>
    ''' Filled once in frmLogin_Load and never changed. mstrParameterValues is re-dimensioned to
    ''' this array's length on every login click, which also drops the values of an earlier attempt.
    ''' </summary>
    Private mstrParameterNames(16) As String
    Private WindowAnimater As New WindowAnimator


#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Methods"

#Region "Form Methods"

    ''' <summary>
    ''' Runs on gobjLoginStatusThread as an endless busy indicator. With Step 1 and Maximum 100 and
    ''' a 10 ms sleep per step, one sweep takes about a second, and then the bar is reset to 0. The
    ''' loop has no exit. It ends only when cmdLogin_Click calls Abort on the thread. If the form
    ''' has no owner, the method returns at once and nothing is animated.
    ''' </summary>
    Private Sub LoginStatus()
        If Not Me.Owner Is Nothing Then
            With CType(Me.Owner, frmMDI).prgbarLoginStatus
                OnProgressBar(Sub() .Step = 1)
                OnProgressBar(Sub() .Maximum = 100)
                ' Abort raises ThreadAbortException inside this loop. The Catch below cannot keep
                ' it, because the runtime raises it again at the end of the handler, so the thread
                ' ends. Other exceptions are swallowed and the loop continues.
                While (True)
                    Try
                    OnProgressBar(AddressOf .PerformStep)
                    System.Threading.Thread.Sleep(10)
                    ' Value is read directly from this worker thread. Only the writes go through
                    ' OnProgressBar.
                    If .Value = .Maximum Then
                        OnProgressBar(Sub() .Value = 0)
                        ForceDoEvent()
                    End If
                    Catch ex As Exception
                        ' The bar went with its window before the thread's abort.
                    End Try
                End While
            End With
        End If
    End Sub


    ''' <summary>
    ''' A change of the login's progress bar from its thread. Windows makes the change on the window's
    ''' own thread; Mono makes it on the calling one, where its redraw can meet the window's own and
    ''' corrupt the bar's region, so there it is handed to the window's thread.
    ''' </summary>
    Private Sub OnProgressBar(ByVal pobjChange As MethodInvoker)
        ' Type.GetType returns Nothing for "Mono.Runtime" when not running on Mono, so the change
        ' runs directly. Invoke blocks this worker thread until the window's thread has run the
        ' change.
        If Type.GetType("Mono.Runtime") Is Nothing Then pobjChange() Else CType(Me.Owner, frmMDI).prgbarLoginStatus.Invoke(pobjChange)
    End Sub

    ''' <summary>
    ''' Drives the whole login in one pass: validate input, ensure connection values, query
    ''' parameters and version, open local stores, start the progress thread, send credentials, and
    ''' then unpack every part of the reply into globals before showing the main windows. The button
    ''' is disabled at entry so a second click cannot start a parallel attempt. The early-return and
    ''' failure paths re-enable it.
    ''' </summary>
    Private Sub cmdLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogin.Click
        Dim mblnLoggedIn As Boolean
        Dim mblnAllConnectionValues As Boolean
        Try
            cmdLogin.Enabled = False
            Dim blnGetUserObject As Boolean
            Dim mstrError As String
            Dim mintLoginRecordToProcess As Integer
            Dim mblnDynamicMenuFlag As Boolean
            Dim mblnTransactionPwd As Boolean
            Dim mblnSubUserStatus As Boolean
            Dim mintCounter As Integer
            mblnSubUserStatus = False
            ' Clears the values left from a previous attempt. The length follows
            ' mstrParameterNames (17 slots), which frmLogin_Load filled.
            ReDim mstrParameterValues(mstrParameterNames.Length - 1)
            ' Set True only after the LDB summary dialog returns, near the end of a successful
            ' login.
            gblnLDBSummary_DownloadComplete = False
            Cursor = Cursors.WaitCursor
            'First check if UserID and Password text has been entered and also the connection parameters has been setup
            Dim mstrCheckConnectionString As String
            ' Trim means a blank entry made only of spaces also counts as empty.
            If txtUserId.Text.Trim.Length = 0 Then
                MessageBox.Show("Please Enter UserId", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Cursor = Cursors.Default
                txtUserId.Focus()
                cmdLogin.Enabled = True
                Return


            ElseIf txtPassword.Text.Trim.Length = 0 Then
                MessageBox.Show("Please Enter Password", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPassword.Focus()
                Cursor = Cursors.Default
                cmdLogin.Enabled = True
                Return
            End If

            ' The server name counts as present only when it is neither Nothing nor blank. The
            ' result steers whether the connection dialog is opened below.
            If gobjUtilityConnParameters.SERVER Is Nothing Then
                mblnLoggedIn = False
            ElseIf gobjUtilityConnParameters.SERVER.Trim.Length = 0 Then
                mblnLoggedIn = False
            Else : mblnLoggedIn = True
            End If

            ' A non-empty string from AllConnectionValuesAvaiable is taken as "something is
            ' missing". Either that or a missing server opens frmSetConnection modally so the user
            ' can complete the values.
            mstrCheckConnectionString = AllConnectionValuesAvaiable()

            If (Not mstrCheckConnectionString.Length = 0) Or (Not mblnLoggedIn) Then
                Dim mfrmSetConnection As New frmSetConnection
                mfrmSetConnection.ShowDialog()
            End If

            ' The same check is repeated after the dialog, because the user may have closed it
            ' without filling everything in.
            If gobjUtilityConnParameters.SERVER Is Nothing Then
                mblnAllConnectionValues = False
            ElseIf gobjUtilityConnParameters.SERVER.Trim.Length = 0 Then
                mblnAllConnectionValues = False
            Else : mblnAllConnectionValues = True
            End If
            mstrCheckConnectionString = AllConnectionValuesAvaiable()

            ' End stops the whole program at once. No Closing handler or Finally block on this
            ' path runs afterwards.
            If (Not mstrCheckConnectionString.Length = 0) Or (Not mblnAllConnectionValues) Then
                MessageBox.Show("Not all parameters specified. Please specify all parameters and try again", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End
            End If

            ' The client version literal is sent here, compared numerically when the upgrade check
            ' runs, and sent again to "/LoginServlet". All three uses must stay equal.
            mstrParameterValues(LOGIN_PARAMETERS.Version) = "3.55"

            ' The reply is read as records and fields. A record-0 field-0 value above zero means
            ' an error, with the text in field 1. The attempt then returns before any progress
            ' thread starts, and Finally restores the cursor.
            mstrError = GetDataFromServer("/ParametersServlet", mstrParameterNames, mstrParameterValues, False, Nothing, False, "")
            Dim objRecordHelper As New RecordHelper(mstrError)
            mstrError = Nothing


            If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                MessageBox.Show(objRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cmdLogin.Enabled = True
                Return
            End If

            ' Record 1 holds, in order, the server date, two exchange dates, the current version
            ' and a force-upgrade flag. A blank exchange date falls back to the server date, so
            ' gdteNORVEVODate and gdteBSEDate are always set.
            gdteServerDate = CDate(objRecordHelper.getField(1, 0))
            If objRecordHelper.getField(1, 1).Trim.Length > 0 Then
                gdteNORVEVODate = CDate(objRecordHelper.getField(1, 1))
            Else
                gdteNORVEVODate = gdteServerDate
            End If
            If objRecordHelper.getField(1, 2).Trim.Length > 0 Then
                gdteBSEDate = CDate(objRecordHelper.getField(1, 2))
            Else
                gdteBSEDate = gdteServerDate
            End If
            gstrVersion = objRecordHelper.getField(1, 3)

            Dim mstrForceUpgrade As String
            ' The upgrade check runs only when field 4 exists. A server version such as "3.56" is
            ' greater than 3.55, so an upgrade is offered, and a flag of "1" upgrades without
            ' asking. A version that CDbl cannot parse throws and lands in the outer Catch.
            If Not objRecordHelper.getField(1, 4) Is Nothing Then
                mstrForceUpgrade = CStr(objRecordHelper.getField(1, 4))
                If CDbl(gstrVersion) > CDbl("3.55") Then
                    If mstrForceUpgrade.Trim = "1" Then
                        gfrmMDIMain.UpgradeVersion()
                    Else
                        If MessageBox.Show("New version is released." & vbCrLf & _
                        "Do you want to download new version?", _
                        gstrMyTitle, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                            gfrmMDIMain.UpgradeVersion()
                        End If

                    End If
                End If

            End If

            ' The local masters and screens stores are opened before the login request, because
            ' GetMaxSeqIdForScript below reads them. A failed IsSQLiteWorking check is only
            ' written to Debug, and the login continues.
            ConnectToSQLLiteMasters()
            ConnectToSQLLiteScreens()
            Dim mstrIsSQLiteWorking As String
            UserSettings.OpenGlobalTable(gobjGlobalUserScreeFieldsConnection)

            If IsSQLiteWorking(mstrIsSQLiteWorking) = False Then
                If (Not (mstrIsSQLiteWorking Is Nothing) AndAlso mstrIsSQLiteWorking.Trim.Length > 0) Then
                    mstrIsSQLiteWorking &= vbCrLf & "Please Download the Latest Files."
                    Debug.WriteLine(mstrIsSQLiteWorking)
                End If
            End If

            ' The business layer gets the same script and connection objects that this method
            ' keeps using, so later changes to them are shared.
            gobjBusinessLogic.ScriptDetails = gobjUtilityScript
            gobjBusinessLogic.ConnectionParameters = gobjUtilityConnParameters

            ' The wait cursor is dropped here because the progress bar takes over as the busy
            ' signal for the rest of the login.
            Cursor = Cursors.Default

            blnGetUserObject = False
            ' Record 5 is the default start of the EMS block. It becomes 6 further down when
            ' record 5 turns out to be a password-expiry notice.
            mintLoginRecordToProcess = 5
            Dim mblnDownloadScripts As Boolean = False
            Dim mhshClientGroup As New Hashtable
            mblnDynamicMenuFlag = False
            mblnTransactionPwd = False

            CType(Me.Owner, frmMDI).prgbarLoginStatus.Visible = True
            ' Any progress thread left over from an earlier attempt is aborted first, so at most
            ' one thread drives the bar.
            If Not gobjLoginStatusThread Is Nothing Then
                gobjLoginStatusThread.Abort()
                gobjLoginStatusThread = Nothing
            End If

            gobjLoginStatusThread = New Thread(AddressOf LoginStatus)
            gobjLoginStatusThread.Priority = ThreadPriority.Lowest
            gobjLoginStatusThread.Name = "Progress Bar"
            gobjLoginStatusThread.Start()
            ' The back-office id is sent only when the broker panel is shown, which frmLogin_Load
            ' allows only in the multiple-broker edition. Otherwise an empty value is sent under
            ' the same name.
            If pnlBrokerId.Visible = True Then
                mstrParameterValues(LOGIN_PARAMETERS.BackOfficeId) = txtBrokerId.Text
            Else : mstrParameterValues(LOGIN_PARAMETERS.BackOfficeId) = ""
            End If

            ' The login id is upper-cased and trimmed. The same form is stored later as
            ' UserLoginId and compared with the exchange-limit member code, so these must stay
            ' consistent.
            mstrParameterValues(LOGIN_PARAMETERS.LoginId) = UCase(Trim(txtUserId.Text))
            mstrParameterValues(LOGIN_PARAMETERS.Password) = txtPassword.Text.Trim
            mstrParameterValues(LOGIN_PARAMETERS.TransactionPassword) = txtTranPassword.Text.Trim
            mstrParameterValues(LOGIN_PARAMETERS.Version) = "3.55"
            Dim lngMaxSeqId As Integer

            ' For each exchange and market pair, the highest sequence id in the local script store
            ' goes out under its own parameter name. The Integer turns into a string when it is
            ' stored in the String array.
            lngMaxSeqId = gobjUtilityScript.GetMaxSeqIdForScript(Constants.General.EX_BSE_VALUE, Constants.General.MKT_EQUITY_VALUE)
            mstrParameterValues(LOGIN_PARAMETERS.SecuritiesMaxSequenceId) = lngMaxSeqId

            lngMaxSeqId = gobjUtilityScript.GetMaxSeqIdForScript(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
            mstrParameterValues(LOGIN_PARAMETERS.NORVEVOContractsMaxSequenceId) = lngMaxSeqId

            lngMaxSeqId = gobjUtilityScript.GetMaxSeqIdForScript(Constants.General.EX_NCDEX_VALUE, Constants.General.MKT_COMMODITIES_VALUE)
            mstrParameterValues(LOGIN_PARAMETERS.NCDEXContractsMaxSequenceId) = lngMaxSeqId

            lngMaxSeqId = gobjUtilityScript.GetMaxSeqIdForScript(Constants.General.EX_NMCE_VALUE, Constants.General.MKT_COMMODITIES_VALUE)
            mstrParameterValues(LOGIN_PARAMETERS.NMCEContractsMaxSequenceId) = lngMaxSeqId

            lngMaxSeqId = gobjUtilityScript.GetMaxSeqIdForScript(Constants.General.EX_MCX_VALUE, Constants.General.MKT_COMMODITIES_VALUE)
            mstrParameterValues(LOGIN_PARAMETERS.MCXContractsMaxSequenceId) = lngMaxSeqId

            lngMaxSeqId = gobjUtilityScript.GetMaxSeqIdForScript(Constants.General.EX_BSE_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
            mstrParameterValues(LOGIN_PARAMETERS.BSEContractsMaxSequenceId) = lngMaxSeqId

            lngMaxSeqId = gobjUtilityScript.GetMaxSeqIdForScript(Constants.General.EX_BSE_VALUE, Constants.General.MKT_CURRENCY_VALUE)
            mstrParameterValues(LOGIN_PARAMETERS.BSECurrencyContractsMaxSequenceId) = lngMaxSeqId

            lngMaxSeqId = gobjUtilityScript.GetMaxSeqIdForScript(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_CURRENCY_VALUE)
            mstrParameterValues(LOGIN_PARAMETERS.NORVEVOCurrencyContractsMaxSequenceId) = lngMaxSeqId

            lngMaxSeqId = gobjUtilityScript.GetMaxSeqIdForScript(Constants.General.EX_GBOT_VALUE, Constants.General.MKT_COMMODITIES_VALUE)
            mstrParameterValues(LOGIN_PARAMETERS.GBOTContractsMaxSequenceId) = lngMaxSeqId

            ' The same name array is reused, now with all 14 values filled in. The reply is parsed
            ' into objLoginObj, which every later step reads by record and field position.
            Dim mstrLoginResponse As String = GetDataFromServer("/LoginServlet", mstrParameterNames, mstrParameterValues, False, Nothing, False, "")

            Dim objLoginObj As New RecordHelper(mstrLoginResponse)

            ' Record 0 field 0 is compared with SUCCESS_FLAG. On success, a non-blank field 1 is a
            ' licence-expiry date shown as a notice. On failure, field 1 is the error text shown
            ' in the Else branch.
            If CInt(objLoginObj.getField(0, 0)) = CDbl(Constants.General.SUCCESS_FLAG) Then
                If objLoginObj.getField(0, 1).ToString.Trim <> "" Then
                    MessageBox.Show("RenmeRio License is getting expired on " & _
                    objLoginObj.getField(0, 1).ToString & vbCrLf & _
                   "Please contact your vendor to extend your license", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                ' The user id and login key are copied into both the login-details singleton and
                ' the connection parameters. Setting LoginDone here is what later lets
                ' frmLogin_Closing allow the form to close.
                gobjUtilityLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
                gobjUtilityLoginDetails.UserId = Long.Parse(objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.UserId))
                gobjUtilityConnParameters.UserId = Long.Parse(objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.UserId))
                gobjUtilityConnParameters.LoginKeyValue = objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.LoginKeyValue)
                gobjUtilityLoginDetails.LoginKeyValue = objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.LoginKeyValue)
                gobjUtilityLoginDetails.LoginDone = True
                gobjUtilityLoginDetails.UserFirstName = objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.UserFirstName)
                gobjUtilityLoginDetails.UserLastName = objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.UserLastName)
                gobjUtilityLoginDetails.UserBackOfficeId = objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.UserBackOfficeId).Trim().ToUpper
                gobjUtilityLoginDetails.UserType = objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.UserType)
                gblnLDBAll = CBool(objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.LDBAll))
                gblnLDBSelf = CBool(objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.LDBSelf))
                ' Script files are fetched over HTTP from the "/Masters" path of the configured
                ' server host.
                gstrHttpScriptFileLocation = "http://" + gobjUtilityConnParameters.SERVER + "/Masters"

                ' A "Y" flag in DownloadScripts offers the script download, but only when
                ' gblnShowDownloadScriptsWarningOnLogin is set. The progress bar is hidden during
                ' the question. Any exception in this block is ignored, and the login continues.
                Try
                    Dim mstrDownloadScripts As String = objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.DownloadScripts)
                    If (Not mstrDownloadScripts Is Nothing) AndAlso (mstrDownloadScripts.Trim.ToUpper = Constants.General.YESNO_Y) Then
                        mblnDownloadScripts = True
                    End If
                    If mblnDownloadScripts = True Then
                        If gblnShowDownloadScriptsWarningOnLogin Then
                            CType(Me.Owner, frmMDI).prgbarLoginStatus.Visible = False
                            If MessageBox.Show("The Script Files need updation. Do you wish to Download the script files ? ", _
                            gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                Application.DoEvents()
                                Application.DoEvents()
                                DownloadScriptMaster()
                            End If
                            Application.DoEvents()
                            Application.DoEvents()
                            CType(Me.Owner, frmMDI).prgbarLoginStatus.Visible = True
                        End If
                    End If
                Catch ex As Exception
                End Try


                ' LDB users, self or all, get the local masters, screens and user-screen-field
                ' data copied into the express databases before connecting to them. StateChange
                ' handlers are attached only to the connections that exist, and the colour
                ' settings record whether this is an LDB session.
                If gblnLDBSelf OrElse gblnLDBAll Then
                    gfrmMDIMain.CopyDataBases("Masters_Express", "Masters", gobjSQLMastersConn, True, -1, True)
                    gfrmMDIMain.CopyDataBases("Screens_Express", "Screens", gobjSQLScreensConn, False, -1, True)
                    gfrmMDIMain.CopyDataBases("UserScreenFields_Express", "UserScreenFields", gobjSQLGlobalUserScreensConn, False, -1, True)


                    ConnectToSQLExpressMasters()
                    ConnectToSQLExpressScreens()
                    If Not gobjSQLMastersConn Is Nothing Then
                        AddHandler gobjSQLMastersConn.StateChange, AddressOf OnSQLMastersConnStateChanged
                    End If
                    If Not gobjSQLScreensConn Is Nothing Then
                        AddHandler gobjSQLScreensConn.StateChange, AddressOf OnSQLScreensConnStateChanged
                    End If
                    If Not gobjSQLGlobalUserScreensConn Is Nothing Then
                        AddHandler gobjSQLGlobalUserScreensConn.StateChange, AddressOf OnSQLGlobalUserScreensConnStateChanged
                    End If
                    MyColorConfiguration.ColorSettingInfo.IS_LDB = True
                Else
                    MyColorConfiguration.ColorSettingInfo.IS_LDB = False
                End If

                ' An administrator flagged for LDB is refused. The fields are cleared, the
                ' progress thread is stopped, and the method returns before any further reply data
                ' is applied.
                If CDbl(gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
                    If gblnLDBAll = True OrElse gblnLDBSelf = True Then
                        MessageBox.Show("Admin ID Cant be LDB. Please Change and Relogin.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtUserId.Text = ""
                        txtPassword.Text = ""
                        txtTranPassword.Text = ""
                        CType(Me.Owner, frmMDI).prgbarLoginStatus.Visible = False
                        gobjLoginStatusThread.Abort()
                        gobjLoginStatusThread = Nothing
                        Return
                    End If
                End If


                ' The flags are read in order inside one Try. A conversion failure, for example
                ' CBool on a blank ProOrders field, skips the remaining ones and leaves their
                ' previous values. Speculative alone is guarded against blanks.
                Try
                    If Not objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.Speculative).Trim = "" Then
                        gblnSpeculative = CBool(objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.Speculative))
                        OrderEntry.BuySellCashControl.SpeculativeUser = gblnSpeculative
                    End If
                    gblnProOrders = CBool(objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.ProOrders))
                    OrderEntry.BuySellFuturesControl.PRO_CLIENT_INDICATOR = gblnProOrders
                    OrderEntry.BuySellCashControl.DefaultProClient = gblnProOrders
                    If Not (objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.BrokerId) Is Nothing) Then
                        If objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.BrokerId).Trim.Length > 0 Then
                            BROKER_ID = objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.BrokerId).Trim
                        End If
                    End If
                    gblnInstitutionalOrders = CBool(objLoginObj.getField(LOGIN_RESPONSE.LOGIN_DETAILS, LOGIN_DETAILS_RECD.InstitutionalOrders))
                Catch ex As Exception

                End Try


                ' A key missing from app.config makes GetValue throw. Both flags then stay False,
                ' and if DynamicMenu fails, ValidateTransPwd is not read at all.
                Dim mAppSettingReader As AppSettingsReader
                Try
                    mAppSettingReader = New System.Configuration.AppSettingsReader

                    mblnDynamicMenuFlag = CBool(mAppSettingReader.GetValue("DynamicMenu", GetType(Boolean)))
                    mblnTransactionPwd = CBool(mAppSettingReader.GetValue("ValidateTransPwd", GetType(Boolean)))

                    mAppSettingReader = Nothing
                Catch ex As Exception
                    Debug.Write("Error in Fetching the Permission form App.config file.")
                End Try

                ' With dynamic menus on, "/GetActionsForUser" returns one record per group after
                ' the header. A field 0 of 1 sends fields 1 to numberOfFields−2 to the denied set,
                ' and any other value sends them to the granted set. For example, with
                ' numberOfFields 4, fields 1 and 2 are added. Both sets are cleared first, so a
                ' repeated login starts empty, and a failure here is shown but does not stop the
                ' login.
                If mblnDynamicMenuFlag Then
                    Try
                        Dim mstrError2 As String = GetDataFromServer("/GetActionsForUser", mhshClientGroup, False)
                        objRecordHelper = New RecordSplitter.RecordHelper(mstrError2)
                        mstrError2 = Nothing
                        Dim mintCount As Integer
                        Dim mintCount1 As Integer
                        gobjDeniedHash.Clear()
                        gobjGrantHash.Clear()
                        If CInt(objLoginObj.getField(0, 0)) = CDbl(Constants.General.SUCCESS_FLAG) Then
                            For mintCount = 1 To objRecordHelper.numberOfRecords - 1
                                If CDbl(objRecordHelper.getField(mintCount, 0)) = 1 Then
                                    For mintCount1 = 1 To objRecordHelper.numberOfFields(mintCount) - 2
                                        gobjDeniedHash.Add(CInt(objRecordHelper.getField(mintCount, mintCount1)))
                                    Next
                                Else
                                    For mintCount1 = 1 To objRecordHelper.numberOfFields(mintCount) - 2
                                        gobjGrantHash.Add(CInt(objRecordHelper.getField(mintCount, mintCount1)))
                                    Next
                                End If
                            Next

                        End If
                    Catch ex As Exception
                        CType(Me.Owner, frmMDI).prgbarLoginStatus.Visible = False
                        MessageBox.Show("Error In Fetching The Grant And Denied Actions " & ex.Message)
                    Finally
                        objRecordHelper = Nothing
                    End Try

                End If

                gobjUtilityLoginDetails.InstitutionalClient = gblnInstitutionalOrders

                ' When ValidateTransPwd is off, the typed transaction password is replaced with a
                ' fixed literal, so later requests always carry the same value.
                gstrPassword = txtPassword.Text.Trim
                gstrTransactionPwd = txtTranPassword.Text.Trim


                If mblnTransactionPwd = False Then
                    gstrTransactionPwd = "PASSWORD"
                End If

                ' Record 5 exists only when the server sends a password notice. An intimation is
                ' just shown. For an expired password or a first login, the user must change it
                ' through the modal dialog. Cancelling that dialog logs out inside
                ' OpenChangePasswordDialog, and the method then leaves. The form is hidden first
                ' so the dialog stands alone.
                If objLoginObj.numberOfRecords > LOGIN_RESPONSE.PASSWORD_EXPIRY Then
                    Me.Hide()
                    If objLoginObj.getField(LOGIN_RESPONSE.PASSWORD_EXPIRY, 0) = Constants.General.PasswordExpiryIntimation Then
                        blnGetUserObject = True
                        MessageBox.Show(objLoginObj.getField(LOGIN_RESPONSE.PASSWORD_EXPIRY, 1).ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf objLoginObj.getField(LOGIN_RESPONSE.PASSWORD_EXPIRY, 0) = Constants.General.PasswordExpired Then
                        CType(Me.Owner, frmMDI).prgbarLoginStatus.Visible = False
                        MessageBox.Show(objLoginObj.getField(LOGIN_RESPONSE.PASSWORD_EXPIRY, 1).ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        If Not OpenChangePasswordDialog() Then
                            blnGetUserObject = False
                            Exit Sub
                        End If

                        blnGetUserObject = True
                    ElseIf objLoginObj.getField(LOGIN_RESPONSE.PASSWORD_EXPIRY, 0) = Constants.General.FirstTimeLogIn Then
                        CType(Me.Owner, frmMDI).prgbarLoginStatus.Visible = False
                        MessageBox.Show(objLoginObj.getField(LOGIN_RESPONSE.PASSWORD_EXPIRY, 1).ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        If Not OpenChangePasswordDialog() Then
                            blnGetUserObject = False
                            Exit Sub
                        End If
                        blnGetUserObject = True
                    Else
                        blnGetUserObject = True
                    End If
                Else
                    blnGetUserObject = True
                End If

                ' Record 4 field 0 "Y" marks an account with sub-users. The local flag is passed
                ' to ShowHideMTMBlockedUsers near the end.
                gobjUtilityLoginDetails.HasSubUsers = False
                If objLoginObj.getField(LOGIN_RESPONSE.SUBUSER_DETAILS, 0).Trim = "Y" Then
                    gobjUtilityLoginDetails.HasSubUsers = True
                    mblnSubUserStatus = True
                End If

                gobjUtilityLoginDetails.UserLoginId = UCase(Trim(txtUserId.Text))
                ' A non-blank record-0 field 23 sets the cap on market watches that can be
                ' created. VB compares Nothing as equal to "", so a missing field also leaves the
                ' cap unchanged.
                If objLoginObj.getField(0, 23) <> "" Then gintMaxNoOfMWsCreatable = CInt(objLoginObj.getField(0, 23))

                ' For server-kept market watches, record 2 holds a count N and then one triplet
                ' per watch: Id, Type and Name at fields 3i+1 to 3i+3. Only Type 1 is kept, and
                ' each other type lowers the count. For example, N=3 with types 1, 2, 1 keeps two
                ' watches, with ids at array slots 0 and 2. The count is then capped at
                ' gintMaxNoOfMWsCreatable, and the id array is trimmed with Preserve.
                If Not gblnMarketWatchLocal Then
                    If objLoginObj.numberOfRecords > LOGIN_RESPONSE.MARKET_WATCH_DETAILS Then
                        gintNumberOfMarketWatch = CInt(objLoginObj.getField(LOGIN_RESPONSE.MARKET_WATCH_DETAILS, 0))
                        'now holds the number of markey watches.
                        gobjMarketWatchColl = New LocalMarketWatch.MarketWatchCollection
                        Dim marrMarketWatchIds(gintNumberOfMarketWatch) As String
                        For mintCounter = 0 To gintNumberOfMarketWatch - 1
                            Dim objMarketWatch As New LocalMarketWatch.MarketWatch

                            objMarketWatch.Id = CInt(objLoginObj.getField(LOGIN_RESPONSE.MARKET_WATCH_DETAILS, (mintCounter * 3) + 1))
                            objMarketWatch.Type = objLoginObj.getField(LOGIN_RESPONSE.MARKET_WATCH_DETAILS, (mintCounter * 3) + 2)
                            objMarketWatch.Name = objLoginObj.getField(LOGIN_RESPONSE.MARKET_WATCH_DETAILS, (mintCounter * 3) + 3)
                            If CDbl(objMarketWatch.Type) = 1 Then
                                gobjMarketWatchColl.Add(objMarketWatch)
                                marrMarketWatchIds(mintCounter) = objMarketWatch.Id
                            Else
                                gintNumberOfMarketWatch -= 1
                            End If
                            ForceDoEvent()
                        Next mintCounter
                        If gintNumberOfMarketWatch > gintMaxNoOfMWsCreatable Then
                            gintNumberOfMarketWatch = gintMaxNoOfMWsCreatable
                        End If
                        ReDim Preserve marrMarketWatchIds(gintNumberOfMarketWatch)
                        ' The server list and the locally stored list for this user are both
                        ' handed to ServerMWToLDBMWController, so it can work with the two sets.
                        LDB.ServerMWToLDBMWController.mobjServerMWCollection = gobjMarketWatchColl
                        Dim objMarketWatchController As New LDB.LocalMarketWatch.MarketWatchController( _
                        gobjUtilityLoginDetails.UserId, gobjSQLLiteUserScreenFieldsCon, 0)
                        LDB.ServerMWToLDBMWController.mobjLDBMWCollection = objMarketWatchController.MarketWatchCollection

                        ' Arbitrage data follows the triplets when the record length is above 3N+1
                        ' but not above 5N+1, using the already reduced N. For watch i, the
                        ' percentage and the type sit at fields 3N+2i+1 and 3N+2i+2. For example,
                        ' with N=2 the triplets fill fields 1 to 6, the pairs fill 7 to 10, and a
                        ' length of 11 qualifies.
                        If (objLoginObj.getRecord(LOGIN_RESPONSE.MARKET_WATCH_DETAILS).Length > gintNumberOfMarketWatch * 3 + 1) AndAlso (objLoginObj.getRecord(LOGIN_RESPONSE.MARKET_WATCH_DETAILS).Length <= gintNumberOfMarketWatch * 5 + 1) Then
                            gblnShowArbitrage = True
                            Dim lintBase As Integer = gintNumberOfMarketWatch * 3
                            For mintCounter = 0 To gintNumberOfMarketWatch - 1
                                Dim mobjServerMW As LDB.LocalMarketWatch.MarketWatch = gobjMarketWatchColl.MarketWatch(CInt(marrMarketWatchIds(mintCounter)))
                                If Not mobjServerMW Is Nothing Then
                                    mobjServerMW.ArbitragePercentage = objLoginObj.getField(LOGIN_RESPONSE.MARKET_WATCH_DETAILS, (lintBase + (mintCounter * 2) + 1))
                                    mobjServerMW.ArbitrageMWType = objLoginObj.getField(LOGIN_RESPONSE.MARKET_WATCH_DETAILS, (lintBase + (mintCounter * 2) + 2))
                                End If
                            Next mintCounter
                        Else
                            gblnShowArbitrage = False
                        End If
                    End If
                End If

                Dim mobjMDI As frmMDI
                mobjMDI = Me.Owner


                ' Fields 3 onward of record 0 override connection settings by position, matching
                ' UserSettingsEnum. A blank field keeps the current value. Each field has its own
                ' Try, so a bad value is only logged and the next field is still applied.
                If objLoginObj.getRecord(0).Length > 3 Then 'as 4th element onwards we are getting the connection values for that user
                    'stor all the values in the connection object
                    For mintCnt As Integer = 3 To objLoginObj.getRecord(0).Length - 1
                        Try
                            Dim mstrCnt As String
                            mstrCnt = ""
                            mstrCnt = objLoginObj.getField(0, mintCnt).Trim
                            If mstrCnt <> "" Then
                                Select Case mintCnt
                                    Case 3 'server name
                                        gobjUtilityConnParameters.SERVER = mstrCnt
                                    Case 4 'Connection mode
                                        gstrConnectionMode = mstrCnt
                                    Case 5 'broadcast mode
                                        gstrBroadcastMode = mstrCnt
                                    Case 7 'broadcast server ip
                                        gstrBroadcastServerIP = mstrCnt
                                    Case 6 'interactive server ip
                                        gstrInteractiveIP = mstrCnt
                                    Case 8 'brdcast receive IP
                                        gstrBroadcastReceiveIP = mstrCnt
                                    Case 9 'brdcast receive port
                                        ' The port is appended as "host:port" only when the
                                        ' receive IP set by field 8 has no comma or colon after
                                        ' its first character. This relies on the loop visiting
                                        ' field 8 before field 9.
                                        If Not gstrBroadcastReceiveIP Is Nothing Then
                                            If gstrBroadcastReceiveIP.IndexOf(",") <= 0 AndAlso gstrBroadcastReceiveIP.IndexOf(":") <= 0 Then
                                                gstrBroadcastReceiveIP &= ":" & mstrCnt
                                            End If
                                        End If
                                    Case 10 'FTP server
                                        gstrFtpServer = mstrCnt
                                    Case 11 'FTP user name
                                        gstrFtpUserName = mstrCnt
                                    Case 12 'FTP password
                                        gstrFtpPassword = mstrCnt
                                    Case 13 'FTP path
                                        gstrFtpPath = mstrCnt
                                    Case 14 'masters flle
                                        gstrFtpMastersFileName = mstrCnt
                                    Case 15 'screens file
                                        gstrFtpScreensFileName = mstrCnt
                                    Case 16 'HTTP compressed
                                        If mstrCnt = Constants.General.YESNO_Y Then
                                            gblnHTTPCompressed = True
                                        Else : gblnHTTPCompressed = False
                                        End If
                                    Case 17 'socket compressed
                                        gstrSocketCompression = mstrCnt
                                    Case 23
                                        MAX_NO_OF_MARKET_WATCHES_OPEN = CInt(mstrCnt)
                                    Case 24
                                        MAX_MARKET_WATCH_TOKENS_PER_MW = CInt(mstrCnt)
                                    ' "Y" shows the ticker with the default name, group, exchange
                                    ' and segment. Any other value longer than one character is
                                    ' split on "^", and two or more parts show the ticker and
                                    ' overwrite Name, GroupId, ExchangeId and SegmentId in that
                                    ' order. For example, "X^7" sets Name X and GroupId 7 and
                                    ' keeps the default exchange and segment. A single character
                                    ' other than "Y" hides it.
                                    Case 25
                                        gobjTickerBSE.Name = Constants.General.EX_BSE
                                        gobjTickerBSE.GroupId = "16"
                                        gobjTickerBSE.ExchangeId = Constants.General.EX_BSE_VALUE
                                        gobjTickerBSE.SegmentId = Constants.General.SGT_EQUITY_VALUE
                                        gobjTickerBSE.Visible = False
                                        If mstrCnt = Constants.General.YESNO_Y Then
                                            gobjTickerBSE.Visible = True
                                        Else
                                            gobjTickerBSE.Visible = False
                                            If mstrCnt.Length > 1 Then
                                                Dim TickerDetailBSE() As String
                                                TickerDetailBSE = mstrCnt.Split("^"c)
                                                If Not TickerDetailBSE Is Nothing AndAlso TickerDetailBSE.Length > 1 Then
                                                    gobjTickerBSE.Visible = True
                                                    For i As Integer = 0 To TickerDetailBSE.Length - 1
                                                        Select Case i
                                                            Case 0
                                                                gobjTickerBSE.Name = TickerDetailBSE(i)
                                                            Case 1
                                                                gobjTickerBSE.GroupId = TickerDetailBSE(i)
                                                            Case 2
                                                                gobjTickerBSE.ExchangeId = TickerDetailBSE(i)
                                                            Case 3
                                                                gobjTickerBSE.SegmentId = TickerDetailBSE(i)
                                                        End Select
                                                    Next
                                                End If
                                            End If
                                        End If

                                    ' Same rules as the other ticker, applied to
                                    ' gobjTickerNORVEVO.
                                    Case 26
                                        gobjTickerNORVEVO.Name = Constants.General.EX_NORVEVO
                                        gobjTickerNORVEVO.GroupId = "16"
                                        gobjTickerNORVEVO.ExchangeId = Constants.General.EX_NORVEVO_VALUE
                                        gobjTickerNORVEVO.SegmentId = Constants.General.SGT_EQUITY_VALUE
                                        gobjTickerNORVEVO.Visible = False
                                        If mstrCnt = Constants.General.YESNO_Y Then
                                            gobjTickerNORVEVO.Visible = True
                                        Else
                                            gobjTickerNORVEVO.Visible = False
                                            If mstrCnt.Length > 1 Then
                                                Dim TickerDetailNORVEVO() As String
                                                TickerDetailNORVEVO = mstrCnt.Split("^"c)
                                                If Not TickerDetailNORVEVO Is Nothing AndAlso TickerDetailNORVEVO.Length > 1 Then
                                                    gobjTickerNORVEVO.Visible = True
                                                    For i As Integer = 0 To TickerDetailNORVEVO.Length - 1
                                                        Select Case i
                                                            Case 0
                                                                gobjTickerNORVEVO.Name = TickerDetailNORVEVO(i)
                                                            Case 1
                                                                gobjTickerNORVEVO.GroupId = TickerDetailNORVEVO(i)
                                                            Case 2
                                                                gobjTickerNORVEVO.ExchangeId = TickerDetailNORVEVO(i)
                                                            Case 3
                                                                gobjTickerNORVEVO.SegmentId = TickerDetailNORVEVO(i)
                                                        End Select
                                                    Next
                                                End If
                                            End If
                                        End If

                                    Case 27
                                        ' Only a positive number replaces the socket pool
                                        ' frequency. Zero, a negative value or text leaves the
                                        ' current value.
                                        If IsNumeric(mstrCnt) AndAlso CInt(mstrCnt) > 0 Then gintSocketPoolFreqInteractive = CInt(mstrCnt)
                                    Case 28
                                        If IsNumeric(mstrCnt) AndAlso CInt(mstrCnt) > 0 Then gintSocketPoolFreqBroadcast = CInt(mstrCnt)
                                End Select
                            End If
                        Catch ex As Exception
                            Debug.WriteLine("Login_click : Error in User Values id=" & mintCnt)
                        End Try
                    Next
                End If

                ' A password notice in record 5 pushes the EMS block to record 6. Otherwise it
                ' starts at 5.
                If objLoginObj.numberOfRecords >= 5 Then
                    If objLoginObj.getField(5, 0) = Constants.General.PasswordExpiryIntimation OrElse _
                    objLoginObj.getField(5, 0) = Constants.General.PasswordExpired OrElse _
                        objLoginObj.getField(5, 0) = Constants.General.FirstTimeLogIn Then
                        mintLoginRecordToProcess = 6
                    Else : mintLoginRecordToProcess = 5
                    End If
                End If
                Dim mintMaxExchange As Integer
                ' The EMS header record gives the exchange count E in field 0 and the largest
                ' exchange, market and segment ids in fields 1 to 3. ReDim bounds are inclusive,
                ' so each array dimension gets id+1 slots. The E exchange records are read only if
                ' the reply is long enough to hold all of them. mintMaxExchange stays 0 when the
                ' header is absent.
                If objLoginObj.numberOfRecords >= mintLoginRecordToProcess Then
                    'EMS parsing started here
                    Dim mintMaxMarket As Integer
                    Dim mintMaxSegment As Integer, mintExchangeId As Integer
                    Dim marrMarketSegment() As String, mintExchCount As Integer
                    Dim mintMktCount As Integer, mintSegCount As Integer
                    Dim mintExchangeMarketSegments() As Integer
                    Dim mintMarketSegments(,) As Integer
                    Dim mintSegments(,,) As Integer
                    mintMaxExchange = CInt(objLoginObj.getField(mintLoginRecordToProcess, 0))
                    ReDim mintExchangeMarketSegments(CInt(objLoginObj.getField(mintLoginRecordToProcess, 1)))
                    ReDim mintMarketSegments(CInt(objLoginObj.getField(mintLoginRecordToProcess, 1)), CInt(objLoginObj.getField(mintLoginRecordToProcess, 2)))
                    ReDim mintSegments(CInt(objLoginObj.getField(mintLoginRecordToProcess, 1)), CInt(objLoginObj.getField(mintLoginRecordToProcess, 2)), CInt(objLoginObj.getField(mintLoginRecordToProcess, 3)))
                    mintMaxMarket = CInt(objLoginObj.getField(mintLoginRecordToProcess, 2))
                    mintMaxSegment = CInt(objLoginObj.getField(mintLoginRecordToProcess, 3))
                    gobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
                    gobjUtilityEMS.InitializeEMS(mintExchangeMarketSegments, mintMarketSegments, mintSegments, mintMaxMarket, mintMaxSegment)
                    If objLoginObj.numberOfRecords >= CDbl(objLoginObj.getField(mintLoginRecordToProcess, 0)) + mintLoginRecordToProcess Then

                        ' Each exchange record has its id in field 0 and then one
                        ' "market^segment^segment…" entry per market. For example, "2^1^3" under
                        ' exchange 4 marks market (4,2) and segments (4,2,1) and (4,2,3), each
                        ' slot holding its own id. The ids are used directly as array indices.
                        For mintExchCount = mintLoginRecordToProcess + 1 To CDbl(objLoginObj.getField(mintLoginRecordToProcess, 0)) + mintLoginRecordToProcess
                            mintExchangeId = CInt(objLoginObj.getField(mintExchCount, 0))
                            gobjUtilityEMS.ValidExhangeIDs(mintExchangeId) = mintExchangeId
                            For mintMktCount = 1 To objLoginObj.numberOfFields(mintExchCount) - 1
                                marrMarketSegment = objLoginObj.getField(mintExchCount, mintMktCount).Split("^"c)
                                gobjUtilityEMS.ValidMarketIDs(mintExchangeId, CInt(marrMarketSegment(0))) = CInt(marrMarketSegment(0))
                                For mintSegCount = 1 To marrMarketSegment.Length - 1
                                    gobjUtilityEMS.ValidSegmentIDs(mintExchangeId, CInt(marrMarketSegment(0)), CInt(marrMarketSegment(mintSegCount))) = CInt(marrMarketSegment(mintSegCount))
                                Next
                            Next

                        Next
                    End If

                End If

                ' get all exchanges
                If objLoginObj.numberOfRecords >= mintLoginRecordToProcess + mintMaxExchange + 1 Then
                    ' Record EMS-start+E+1 lists exchange names. The array gets one more slot than
                    ' there are fields, so slot 0 is "ALL" and field k goes to slot k+1. For
                    ' example, fields "A" and "B" become {"ALL","A","B"}. The next two records
                    ' build the market and segment lists the same way.
                    Dim marrEMSInfo() As String
                    ReDim marrEMSInfo(objLoginObj.numberOfFields(mintLoginRecordToProcess + mintMaxExchange + 1))
                    gobjUtilityEMS.EXCHANGES = marrEMSInfo
                    gobjUtilityEMS.EXCHANGES(0) = "ALL"
                    For mintCtr As Integer = 0 To objLoginObj.numberOfFields(mintLoginRecordToProcess + mintMaxExchange + 1) - 1
                        gobjUtilityEMS.EXCHANGES(mintCtr + 1) = objLoginObj.getField(mintLoginRecordToProcess + mintMaxExchange + 1, mintCtr).Trim
                    Next

                End If
                ' get all markets
                If objLoginObj.numberOfRecords >= mintLoginRecordToProcess + mintMaxExchange + 2 Then
                    Dim marrEMSInfo() As String
                    ReDim marrEMSInfo(objLoginObj.numberOfFields(mintLoginRecordToProcess + mintMaxExchange + 2))
                    gobjUtilityEMS.MARKETS = marrEMSInfo
                    gobjUtilityEMS.MARKETS(0) = "ALL"
                    For mintCtr As Integer = 0 To objLoginObj.numberOfFields(mintLoginRecordToProcess + mintMaxExchange + 2) - 1
                        gobjUtilityEMS.MARKETS(mintCtr + 1) = objLoginObj.getField(mintLoginRecordToProcess + mintMaxExchange + 2, mintCtr).Trim
                    Next

                End If
                ' get all segments
                If objLoginObj.numberOfRecords >= mintLoginRecordToProcess + mintMaxExchange + 3 Then
                    Dim marrEMSInfo() As String
                    ReDim marrEMSInfo(objLoginObj.numberOfFields(mintLoginRecordToProcess + mintMaxExchange + 3))
                    gobjUtilityEMS.SEGMENTS = marrEMSInfo
                    gobjUtilityEMS.SEGMENTS(0) = "ALL"
                    For mintCtr As Integer = 0 To objLoginObj.numberOfFields(mintLoginRecordToProcess + mintMaxExchange + 3) - 1
                        gobjUtilityEMS.SEGMENTS(mintCtr + 1) = objLoginObj.getField(mintLoginRecordToProcess + mintMaxExchange + 3, mintCtr).Trim
                    Next

                End If
                ' Getting the indices
                Dim marrIndicesId() As String
                ' Indices come as eight parallel records starting right after the segment list, at
                ' EMS-start+E+4. Each record holds one field per index, in IndiceInfoSequence
                ' order. mintCurrentSetNo starts at 1 and counts each record found.
                Dim marrIndicesSource() As String
                Dim marrIndicesSegment() As String
                Dim marrIndicesLabel() As String
                Dim marrIndicesName() As String
                Dim marrIndicesDisplayPosition() As String
                Dim marrIndicesValue() As String
                Dim marrIndicesChange() As String
                Dim mintIndicesCount As Integer = 0
                Dim mintCurrentSetNo As Integer = 1
                Dim mintIndicesRecNo As Integer = mintLoginRecordToProcess + mintMaxExchange + 4
                gobjIndicesByName = Nothing
                gobjIndicesById = Nothing

                If objLoginObj.numberOfRecords > mintIndicesRecNo Then
                    gobjIndicesByName = New Hashtable
                    gobjIndicesById = New Hashtable
                    gobjSortedIndicesByName = New ArrayList
                End If

                If objLoginObj.numberOfRecords > mintIndicesRecNo + 0 Then marrIndicesId = objLoginObj.getRecord(mintIndicesRecNo + 0) : mintCurrentSetNo = mintCurrentSetNo + 1
                If objLoginObj.numberOfRecords > mintIndicesRecNo + 1 Then marrIndicesSource = objLoginObj.getRecord(mintIndicesRecNo + 1) : mintCurrentSetNo = mintCurrentSetNo + 1
                If objLoginObj.numberOfRecords > mintIndicesRecNo + 2 Then marrIndicesSegment = objLoginObj.getRecord(mintIndicesRecNo + 2) : mintCurrentSetNo = mintCurrentSetNo + 1
                If objLoginObj.numberOfRecords > mintIndicesRecNo + 3 Then marrIndicesLabel = objLoginObj.getRecord(mintIndicesRecNo + 3) : mintCurrentSetNo = mintCurrentSetNo + 1
                If objLoginObj.numberOfRecords > mintIndicesRecNo + 4 Then marrIndicesName = objLoginObj.getRecord(mintIndicesRecNo + 4) : mintCurrentSetNo = mintCurrentSetNo + 1
                If objLoginObj.numberOfRecords > mintIndicesRecNo + 5 Then marrIndicesDisplayPosition = objLoginObj.getRecord(mintIndicesRecNo + 5) : mintCurrentSetNo = mintCurrentSetNo + 1
                If objLoginObj.numberOfRecords > mintIndicesRecNo + 6 Then marrIndicesValue = objLoginObj.getRecord(mintIndicesRecNo + 6) : mintCurrentSetNo = mintCurrentSetNo + 1
                If objLoginObj.numberOfRecords > mintIndicesRecNo + 7 Then
                    marrIndicesChange = objLoginObj.getRecord(mintIndicesRecNo + 7) : mintCurrentSetNo = mintCurrentSetNo + 1
                Else
                    ' Without the change record, the value record is dropped as well, so values
                    ' and changes are either both used or both left out.
                    marrIndicesValue = Nothing : marrIndicesChange = Nothing
                End If

                ' With all eight records present this gives the index start plus 9. For example,
                ' with EMS start 5 and E=2, the indices span records 11 to 18 and the last-login
                ' time is read from record 20.
                mintCurrentSetNo = mintCurrentSetNo + mintIndicesRecNo

                If objLoginObj.numberOfRecords >= mintCurrentSetNo Then
                    gstrLastLogin = objLoginObj.getField(mintCurrentSetNo, 0)
                    ' Only the text before the first period is kept, which drops a trailing
                    ' fractional part.
                    If gstrLastLogin.Trim <> "" Then gstrLastLogin = gstrLastLogin.Split("."c)(0)
                End If

                ' If the value or change record does not have one field per index name, both are
                ' discarded, so no index gets a half-matched value.
                If Not marrIndicesName Is Nothing AndAlso marrIndicesName.Length > 0 Then
                    If Not marrIndicesValue Is Nothing AndAlso (marrIndicesName.Length <> marrIndicesValue.Length) Then
                        marrIndicesValue = Nothing
                        marrIndicesChange = Nothing
                    ElseIf Not marrIndicesChange Is Nothing AndAlso (marrIndicesName.Length <> marrIndicesChange.Length) Then
                        marrIndicesValue = Nothing
                        marrIndicesChange = Nothing
                    End If
                End If

                ' The index records are walked by name position. A name already seen, compared
                ' trimmed and upper-cased, is skipped, so the first one wins. The id table also
                ' keeps only the first entry per id. Display codes "R", "L" and "N" set the
                ' position, and any other code leaves the default. The plain name list is sorted
                ' afterwards for display order.
                If objLoginObj.numberOfRecords > mintIndicesRecNo Then
                    mintIndicesCount = marrIndicesName.Length
                    For mintCounter = 0 To mintIndicesCount - 1

                        If Not gobjIndicesByName.Contains(marrIndicesName(mintCounter).Trim.ToUpper) Then
                            Dim objIndices As New Indices

                            objIndices.Id = marrIndicesId(mintCounter).Trim
                            objIndices.Source = marrIndicesSource(mintCounter).Trim
                            objIndices.Segment = marrIndicesSegment(mintCounter).Trim
                            objIndices.Name = marrIndicesName(mintCounter).Trim
                            objIndices.Label = marrIndicesLabel(mintCounter).Trim
                            If Not marrIndicesValue Is Nothing Then objIndices.Value = marrIndicesValue(mintCounter).Trim
                            If Not marrIndicesChange Is Nothing Then objIndices.ChangeValue = marrIndicesChange(mintCounter).Trim

                            If marrIndicesDisplayPosition(mintCounter).Trim = "R" Then
                                objIndices.DisplayPosition = Indices.IndicePosition.Right
                            ElseIf marrIndicesDisplayPosition(mintCounter).Trim = "L" Then
                                objIndices.DisplayPosition = Indices.IndicePosition.Left
                            ElseIf marrIndicesDisplayPosition(mintCounter).Trim = "N" Then
                                objIndices.DisplayPosition = Indices.IndicePosition.Hide
                            End If

                            gobjIndicesByName.Add(objIndices.Name.Trim.ToUpper, objIndices)
                            gobjSortedIndicesByName.Add((objIndices.Name.Trim.ToUpper))
                            If Not gobjIndicesById.Contains(objIndices.Id.Trim.ToString) Then
                                gobjIndicesById.Add(objIndices.Id.Trim.ToString, objIndices)
                            End If

                        End If

                    Next

                    If Not gobjSortedIndicesByName Is Nothing AndAlso gobjSortedIndicesByName.Count > 0 Then
                        gobjSortedIndicesByName.Sort()
                    End If

                End If

                ' The last record carries the member type in field 0, the trading code in field 1
                ' and the square-off flag in field 2. For example, type "C", code "123" and login
                ' "C123" block self order entry. If field 2 is also "N", square-off is blocked for
                ' the clearing member too. A missing field 2 only writes to Debug.
                If Not objLoginObj.getField(objLoginObj.numberOfRecords - 1, 1) Is Nothing Then
                    gstrExchLimitTrdCd = objLoginObj.getField(objLoginObj.numberOfRecords - 1, 1)
                    gstrExchLimitMemType = objLoginObj.getField(objLoginObj.numberOfRecords - 1, 0)
                    If gobjUtilityLoginDetails.UserLoginId = gstrExchLimitMemType & "" & gstrExchLimitTrdCd Then
                        gblnDisallowOrderEntryForSelfFOR_C_OR_T = True
                    Else : gblnDisallowOrderEntryForSelfFOR_C_OR_T = False
                    End If

                    Try
                        Dim mstrDissallowSquareOFF As String = objLoginObj.getField(objLoginObj.numberOfRecords - 1, 2)

                        If gstrExchLimitMemType.Trim.ToUpper = "C" AndAlso mstrDissallowSquareOFF.Trim.ToUpper = "N" AndAlso gobjUtilityLoginDetails.UserLoginId = gstrExchLimitMemType & "" & gstrExchLimitTrdCd Then
                            gblnDisallowSquareOFFForClearingMember = True
                        Else : gblnDisallowSquareOFFForClearingMember = False
                        End If
                    Catch ex As Exception
                        Debug.WriteLine("Most Probably The Server Is Not Sending Dissallow Flag For Clearing Member Order Entry " & ex.Message)
                    End Try

                End If
                ForceDoEvent()

                'First Get Last Login User's screen User Settings
                If gblnLDBAll OrElse gblnLDBSelf Then
                    CopyUserScreenFieldsToExpress()
                    GetUserSettingsSQL()
                    If Not gobjUserScreenFieldsConn Is Nothing Then
                        AddHandler gobjUserScreenFieldsConn.StateChange, AddressOf OnUserScreenFieldsConnStateChanged
                    End If
                Else : GetUserSettings()
                End If

                ' The toolbar is owned by the main window, so it follows that window's minimising
                ' and closing.
                frmtb = New frmtoolbar
                gfrmMDIMain.AddOwnedForm(frmtb)
                frmtb.Show()


                Dim mobjContractSearch As New Utilities.ContractSearchController
                mobjMDI.InitializeAfterLogin()
                ForceDoEvent()
                ' The progress thread is stopped only after InitializeAfterLogin, so the bar keeps
                ' moving during main-window setup.
                gobjLoginStatusThread.Abort()
                gobjLoginStatusThread = Nothing
                CType(Me.Owner, frmMDI).prgbarLoginStatus.Visible = False
                Me.Hide()

                LDB.User.LoginDetails = gobjUtilityLoginDetails
                'Open Local/Ldb Summary Connection here, after First Sync Is Called, Then Open PortfolioTransaction DB Connection
                If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId) Then
                    Try
                        Dim objLDB As New LDB.frmLDBSummary(gobjTransactionConn, gobjUserTransConn, gblnLDBSelf, gdteServerDate, gobjUtilityLoginDetails.UserId, Application.StartupPath, gstrLDBInstanceName)
                        AddHandler objLDB.LDBSelfChanged, AddressOf HandleLDBFlag
                        AddHandler objLDB.InitializeAdminJuniors, AddressOf InitializeAdminJunior
                        objLDB.PerformFixClick()
                        gobjFrmLDBSummary = objLDB
                        objLDB.ShowDialog()
                        gblnLDBSummary_DownloadComplete = True
                    Catch ex As Exception
                        Trace.WriteLine("Error in Sync LDB : " & ex.Message)
                    End Try
                    If gobjTransactionConn Is Nothing Then
                        LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
                    End If
                    AddHandler gobjTransactionConn.StateChange, AddressOf OnTransactionConnStateChange
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjOrdTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTrdTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjLTPUpdConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
                    AddHandler gobjOrdTransactionConn.StateChange, AddressOf OnOrdTransactionConnStateChanged
                    AddHandler gobjTrdTransactionConn.StateChange, AddressOf OnTrdTransactionConnStateChanged
                    AddHandler gobjNetTransactionConn.StateChange, AddressOf OnNetTransactionConnStateChanged
                    AddHandler gobjLTPUpdConn.StateChange, AddressOf OnLTPUpdConnStateChanged

                End If

                ' For server-kept watches, the default id comes from record 3 field 0, and that
                ' watch opens only if the login was not cut short and the id is not "0". For
                ' locally kept watches, every server triplet is copied without the Type filter, up
                ' to the creation cap, and the local list drives the count and the default watch.
                If Not gblnMarketWatchLocal Then
                    gobjUtilityLoginDetails.DefaultMWID = objLoginObj.getField(3, 0)
                    If blnGetUserObject AndAlso gobjUtilityLoginDetails.DefaultMWID <> "0" Then
                        OpenMarketWatch(CInt(gobjUtilityLoginDetails.DefaultMWID))
                    End If
                Else
                    Dim objMarketWatchController As New LDB.LocalMarketWatch.MarketWatchController( _
                                           gobjUtilityLoginDetails.UserId, gobjSQLLiteUserScreenFieldsCon, 0)
                    gobjMarketWatchColl = objMarketWatchController.MarketWatchCollection
                    LDB.ServerMWToLDBMWController.mobjLDBMWCollection = gobjMarketWatchColl
                    LDB.ServerMWToLDBMWController.mobjServerMWCollection = New LDB.LocalMarketWatch.MarketWatchCollection
                    Dim mintMarketWatchCount As Integer = CInt(objLoginObj.getField(LOGIN_RESPONSE.MARKET_WATCH_DETAILS, 0))
                    If mintMarketWatchCount > gintMaxNoOfMWsCreatable Then mintMarketWatchCount = gintMaxNoOfMWsCreatable
                    Dim marrMarketWatchIds(mintMarketWatchCount) As String
                    For mintCounter = 0 To mintMarketWatchCount - 1
                        Dim objMarketWatch As New LDB.LocalMarketWatch.MarketWatch
                        objMarketWatch.Id = CInt(objLoginObj.getField(LOGIN_RESPONSE.MARKET_WATCH_DETAILS, (mintCounter * 3) + 1))
                        objMarketWatch.Type = objLoginObj.getField(LOGIN_RESPONSE.MARKET_WATCH_DETAILS, (mintCounter * 3) + 2)
                        objMarketWatch.Name = objLoginObj.getField(LOGIN_RESPONSE.MARKET_WATCH_DETAILS, (mintCounter * 3) + 3)
                        marrMarketWatchIds(mintCounter) = objMarketWatch.Id
                        LDB.ServerMWToLDBMWController.mobjServerMWCollection.Add(objMarketWatch)
                    Next mintCounter
                    If Not gobjMarketWatchColl Is Nothing AndAlso gobjMarketWatchColl.Count > 0 Then
                        gintNumberOfMarketWatch = gobjMarketWatchColl.Count
                        If gintNumberOfMarketWatch > gintMaxNoOfMWsCreatable Then
                            gintNumberOfMarketWatch = gintMaxNoOfMWsCreatable
                        End If
                        If gobjUtilityLoginDetails.DefaultMWID <> "" AndAlso gobjUtilityLoginDetails.DefaultMWID <> "0" Then
                            OpenMarketWatch(CInt(gobjUtilityLoginDetails.DefaultMWID))
                        End If
                    End If
                End If

                ' Index tags are applied only after the index tables were rebuilt above.
                mobjMDI.SetIndiceByTag()
                ' A record-4 code of "21" means the user must run the downloader. The message is
                ' shown, DownloaderApp.exe is started with the program name, login id and login
                ' key joined by spaces, and the session is logged out. Shell with Wait False
                ' returns without waiting for the downloader.
                If objLoginObj.numberOfRecords > 4 AndAlso objLoginObj.getField(4, 0) = "21" Then
                    MessageBox.Show(objLoginObj.getField(4, 1).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Dim marrDownloaderArgs(5) As String
                    marrDownloaderArgs(0) = "DownloaderApp.exe "
                    marrDownloaderArgs(1) = GetExeName()
                    marrDownloaderArgs(2) = " "
                    marrDownloaderArgs(3) = gobjUtilityLoginDetails.UserLoginId
                    marrDownloaderArgs(4) = " "
                    marrDownloaderArgs(5) = gobjUtilityLoginDetails.LoginKeyValue
                    Shell(String.Concat(marrDownloaderArgs), AppWinStyle.MinimizedFocus, False, -1)
                    gfrmMDIMain.LogOut(LOG_OUT.AFTER_LOGIN_EXIT, "", False)
                    blnGetUserObject = False
                End If

                gfrmMDIMain.ShowHideExchLimitMenu()
                gfrmMDIMain.ShowHideExchangeReportMenu()
                gfrmMDIMain.ShowHideMTMBlockedUsers(mblnSubUserStatus)

                If gblnOnlineMTMPL Then
                    gfrmOnlineMTMPL = New frmMTMPL
                    gfrmMDIMain.AddOwnedForm(gfrmOnlineMTMPL)
                    gfrmOnlineMTMPL.Show()
                End If

                gfrmMDIMain.SetLockTerminal()

                ' Closing is allowed now because LoginDone was set, which frmLogin_Closing checks.
                Me.Close()
            Else
                ' A refused login stops the progress thread, shows the server's text from field 1,
                ' and returns focus to the first input field for another try.
                CType(Me.Owner, frmMDI).prgbarLoginStatus.Visible = False
                gobjLoginStatusThread.Abort()
                gobjLoginStatusThread = Nothing
                MessageBox.Show(objLoginObj.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

                If pnlBrokerId.Visible Then
                    txtBrokerId.Focus()
                Else
                    txtUserId.Focus()
                End If


                cmdLogin.Enabled = True
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            MessageBox.Show("Error : " & ex.Message & " posting data to /LoginServlet", _
          Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cmdLogin.Enabled = True
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Blocks closing until a login has succeeded, unless the main window itself is shutting down.
    ''' AndAlso stops the check at gblnMDIClosing, so the login details are not read once shutdown
    ''' has begun.
    ''' </summary>
    Private Sub frmLogin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If gblnMDIClosing = False AndAlso gobjUtilityLoginDetails.LoginDone = False Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Prepares the form before any login: it reads optional display settings, loads global and
    ''' port settings, fills the parameter names that cmdLogin_Click sends, hides panels that this
    ''' edition does not use, and pre-fills the last user. The release date is optional, and a
    ''' missing key is ignored.
    ''' </summary>
    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mAppSettingReader As New System.Configuration.AppSettingsReader
        Try
            sbpreleasedt.Text = CStr(mAppSettingReader.GetValue("ReleaseDate", GetType(String)))

        Catch exc As Exception
        End Try

        If gblnIS_USE Then
            pnlTransactionPassword.Visible = False
        End If

        'Set the focus on the application
        txtUserId.Select()

        If System.IO.File.Exists(Application.StartupPath & "\Login.JPG") Then
            ' The image file is loaded and then copied at the panel's current display size, so it
            ' fills the panel without tiling.
            pnlImage.BackgroundImage = New Bitmap(New Bitmap(IO.Path.Combine(Application.StartupPath, "Login.JPG")), pnlImage.DisplayRectangle.Width, pnlImage.DisplayRectangle.Height)
        End If

        Me.lblDescription.BackColor = Me.BackColor
        SetBold()
        StartDebuging()
        StartTracing()
        ReadSettingsInGlobalVars()
        ReadPortsInGlobalVar()
        ' The names are set by LOGIN_PARAMETERS position so that each one lines up with its value
        ' in mstrParameterValues.
        mstrParameterNames(LOGIN_PARAMETERS.BackOfficeId) = UserBean.f_BackOfficeId
        mstrParameterNames(LOGIN_PARAMETERS.LoginId) = UserBean.f_LoginId
        mstrParameterNames(LOGIN_PARAMETERS.Password) = UserBean.f_Password
        mstrParameterNames(LOGIN_PARAMETERS.TransactionPassword) = UserBean.f_TransactionPassword
        mstrParameterNames(LOGIN_PARAMETERS.Version) = General.VERSION
        mstrParameterNames(LOGIN_PARAMETERS.SecuritiesMaxSequenceId) = "SecuritiesMaxSequenceId"
        mstrParameterNames(LOGIN_PARAMETERS.NORVEVOContractsMaxSequenceId) = "NORVEVOContractsMaxSequenceId"
        mstrParameterNames(LOGIN_PARAMETERS.NCDEXContractsMaxSequenceId) = "NcdexContractsMaxSequenceId"
        mstrParameterNames(LOGIN_PARAMETERS.NMCEContractsMaxSequenceId) = "NMCEContractsMaxSequenceId"
        mstrParameterNames(LOGIN_PARAMETERS.MCXContractsMaxSequenceId) = "MCXContractsMaxSequenceId"
        mstrParameterNames(LOGIN_PARAMETERS.BSEContractsMaxSequenceId) = "BSEContractsMaxSequenceId"
        mstrParameterNames(LOGIN_PARAMETERS.BSECurrencyContractsMaxSequenceId) = "BSECurrencyContractsMaxSequenceId"
        mstrParameterNames(LOGIN_PARAMETERS.NORVEVOCurrencyContractsMaxSequenceId) = "NORVEVOCurrencyContractsMaxSequenceId"
        mstrParameterNames(LOGIN_PARAMETERS.GBOTContractsMaxSequenceId) = "GBOTContractsMaxSequenceId"

        ' Without the multiple-broker edition, the broker panel is hidden and the form is
        ' shortened. A hidden panel also makes cmdLogin_Click send an empty back-office id.
        If Not gblnMultipleBrokerEdition Then
            pnlBrokerId.Visible = False
            Me.Height = 300
        End If

        txtUserId.Text = getLastLoggedUser()
        txtUserId.Focus()
        Application.DoEvents()


    End Sub


    ''' <summary>
    ''' Shows the change-password dialog. An Abort result clears the login details, marks the main
    ''' window as closing and logs out, then returns False so the caller leaves. Any other result
    ''' shows the progress bar again and returns True.
    ''' </summary>
    Private Function OpenChangePasswordDialog(Optional ByVal pblnForcePasswordChange As Boolean = True) As Boolean
        Dim mobjDialogResult As System.Windows.Forms.DialogResult
        mobjDialogResult = ShowPasswordDialog(pblnForcePasswordChange)
        If mobjDialogResult = Windows.Forms.DialogResult.Abort Then
            ForceDoEvent()
            gobjUtilityLoginDetails = Nothing
            gblnMDIClosing = True
            gfrmMDIMain.LogOut(LOG_OUT.BEFORE_LOGIN, "", False)
            Return False
        End If
        CType(Me.Owner, frmMDI).prgbarLoginStatus.Visible = True
        Return True
    End Function

    ''' <summary>
    ''' Created on first use and then reused, so every password prompt in this form shares one
    ''' dialog instance.
    ''' </summary>
    Private mobjFrmChangePwd As frmChangePwd
    ''' <summary>
    ''' The flag passed in is stored on the dialog before showing it. The progress bar is hidden,
    ''' and the dialog opens modally with the main window as owner.
    ''' </summary>
    Private Function ShowPasswordDialog(Optional ByVal pblnForcePasswordChange As Boolean = True) As System.Windows.Forms.DialogResult
        If mobjFrmChangePwd Is Nothing Then
            mobjFrmChangePwd = New frmChangePwd
        End If


        mobjFrmChangePwd.IsOpenAsDialog = pblnForcePasswordChange


        CType(Me.Owner, frmMDI).prgbarLoginStatus.Visible = False
        Return mobjFrmChangePwd.ShowDialog(Me.Owner)
    End Function
    ''' <summary>
    ''' The local masters and screens connections, and the express masters connection for LDB users,
    ''' are closed before downloading so the files can be replaced. Then they are reopened. LDB
    ''' users also get masters and screens copied again into the express databases before
    ''' reconnecting.
    ''' </summary>
    Private Shared Sub DownloadScriptMaster()
        Dim mobjDownloader As New Downloads.Downloader
        DisConnectSQLLiteMasters()
        DisConnectSQLLiteScreens()
        If gblnLDBSelf = True OrElse gblnLDBAll = True Then
            DisConnectSQLExpressMasters()
        End If
        mobjDownloader.SetDownloadParameters(gstrFtpMastersFileName, gstrFtpScreensFileName, gstrFtpServer, gstrFtpPath, gstrFtpUserName, gstrFtpPassword, gstrHttpScriptFileLocation, gobjUtilityConnParameters.PROXYPASSWORD, gobjUtilityConnParameters.PROXYUSER)
        mobjDownloader.DownloadScripts(gobjGetDataForStocks)
        ConnectToSQLLiteMasters()
        ConnectToSQLLiteScreens()
        If gblnLDBSelf = True OrElse gblnLDBAll = True Then
            gfrmMDIMain.CopyDataBases("Masters_Express", "Masters", gobjSQLMastersConn, True, -1, True)
            gfrmMDIMain.CopyDataBases("Screens_Express", "Screens", gobjSQLScreensConn, False, -1, True)
            ConnectToSQLExpressMasters()
            ConnectToSQLExpressScreens()
        End If
    End Sub


    ''' <summary>
    ''' Each label gets a new bold Font built from the form's own font, so size and family follow
    ''' the form.
    ''' </summary>
    Private Sub SetBold()
        Me.lblBrokerId.Font = New Font(Me.Font, FontStyle.Bold)
        Me.lblUserId.Font = New Font(Me.Font, FontStyle.Bold)
        Me.lblPassword.Font = New Font(Me.Font, FontStyle.Bold)
        Me.lblTransPassword.Font = New Font(Me.Font, FontStyle.Bold)
        Me.lblDeclaration.Font = New Font(Me.Font, FontStyle.Bold)
    End Sub
    ''' <summary>
    ''' Callback that only records the download status in gblnDownloadStatus.
    ''' </summary>
    Public Shared Sub DownloadStausHandler(ByVal pblnDownLoadStaus As Boolean)
        gblnDownloadStatus = pblnDownLoadStaus
    End Sub
    ''' <summary>
    ''' Attached to the LDB summary's LDBSelfChanged event, so a change made during the sync updates
    ''' the global LDB-self flag.
    ''' </summary>
    Public Shared Sub HandleLDBFlag(ByVal pblnLDBFlag As Boolean)
        gblnLDBSelf = pblnLDBFlag
    End Sub

    ''' <summary>
    ''' Saves whatever the embedded connection-settings control holds, so the next login reads the
    ''' new values.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ctlConnectionSetting.SaveConnectionSettings()

    End Sub

    ''' <summary>
    ''' Resizes the form to fit the chosen tab and sets AcceptButton, so Enter triggers that tab's
    ''' main action. The settings tab is 496×530 with Save, the login tab ends at 380×270 with
    ''' Login, and the other tab is 380×170 with Fetch and the "sent" label hidden.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        If tabMain.SelectedTab Is tabSettings Then
            Me.Size = New Size(496, 530)
            Me.tabMain.Height = 450
            Me.tabSettings.Height = 450
            Me.ctlConnectionSetting.Height = 450
            Me.btnSave.Location = New Point(392, 451)
            Me.AcceptButton = Me.btnSave
        ElseIf tabMain.SelectedTab Is tabLogin Then
            If Not pnlBrokerId.Visible Then
                Me.Size = New Size(380, 300)
            End If
            Me.Size = New Size(380, 270)
            Me.AcceptButton = Me.cmdLogin
        Else
            Me.Size = New Size(380, 170)
            Me.AcceptButton = Me.btnFetch
            Me.lblPasswordSend.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' gblnMDIClosing is set before logging out so that frmLogin_Closing does not cancel the close.
    ''' </summary>
    Private Sub btnExit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit1.Click, btnexit3.Click
        gblnMDIClosing = True
        gfrmMDIMain.LogOut(LOG_OUT.BEFORE_LOGIN, "", False)
    End Sub

    ''' <summary>
    ''' Forgot-password request. Only slot 0 of each three-slot array is used: marrPReq holds the
    ''' parameter name and marrPRes the login id. The reply is "flag|message~…". A flag of "1" shows
    ''' the message as an error. Otherwise it is shown as information and the "sent" label appears.
    ''' For example, "0|text~more" shows "text".
    ''' </summary>
    Private Sub btnFetch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetch.Click
        Dim marrPRes(2) As String
        Dim marrPReq(2) As String
        If txtFPBackOfficeId.Text = "" Then
            MessageBox.Show("Please Enter Your LoginID. ", "Forgot Password", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        marrPReq(0) = Constants.UserConstants.PARAMLoginID
        marrPRes(0) = txtFPBackOfficeId.Text
        Dim mstrActivation As String = GetDataFromServer(Constants.UserConstants.SERVLET_ForgotPassword, marrPReq, marrPRes, False, Nothing, False, "")
        Dim marrResFromServer() As String = mstrActivation.Split("|"c)
        Dim marrResponse() As String = marrResFromServer(1).Split("~"c)

        If marrResFromServer(0) = "1" Then
            MessageBox.Show(marrResponse(0), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Cursor = Cursors.Default
        Else
            MessageBox.Show(marrResponse(0), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Cursor = Cursors.Default
            lblPasswordSend.Visible = True
        End If
    End Sub

#End Region

#End Region

End Class
