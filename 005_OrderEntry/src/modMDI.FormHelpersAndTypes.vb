Imports System.IO
Imports System.Reflection
Imports Constants

Partial Module modMDI

    'To set utility script which will be common for all the forms in application
    'Flag indicates for VB: whether Trade form start as Child of MDI
    'To hold reference of the MDI Parent form
    'flag indicates atleast one of the exchage is provide LDB Is it self OR
    'all(ACE/BSE/DGCX/NCDEX/NORVEVO/RCX)
    'flag indicates whether LDB is for SELF OR for ALL Exchanges(ACE/BSE/NCDEX/NORVEVO/RCX)

    ''' <summary>
    ''' Checks if the Child Form of Mdi Form is already open? 
    ''' </summary>
    ''' <param name="pobjType">Type of form to be checked</param>
    ''' <returns>Reference to the form if form is already open else nothing</returns>
    ''' <remarks></remarks>
    Public Function GetHandleFormAlreadyOpen(ByVal pobjType As Type) As Form
        Dim objchildForm As Form
        ' Forms of type frmMultiLegMW are always skipped, so passing that type always returns
        ' Nothing. Otherwise the first open child of exactly pobjType is returned, and subclasses
        ' do not match.
        For Each objchildForm In gfrmMDIMain.MdiChildren
            'to avoid casting Exceptions
            If objchildForm.GetType IsNot GetType(frmMultiLegMW) Then
                'If it is non- Trade form then it is treated as MDI Child so se it 
                If objchildForm.GetType Is pobjType Then
                    Return objchildForm
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' This will return Form reference from mdi children collection.
    ''' If form doesn't exists then it will return nothing.
    ''' </summary>
    ''' <param name="pstrFormTypeName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFormFromMdiChildrensByName(ByVal pstrFormTypeName As String) As Object
        Dim objChildForm As Form
        Dim objFormType As Type

        ' An unknown type name gives a Nothing type, which matches no child, so the result is
        ' Nothing.
        objFormType = Assembly.GetExecutingAssembly.GetType(pstrFormTypeName)
        For Each objChildForm In gfrmMDIMain.MdiChildren
            If objChildForm.GetType Is objFormType Then
                Return objChildForm
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' This is generic function which will return form from assembly using form name.
    ''' It will first check whether that form is already open under MDI then if it is
    ''' open then it will return reference to that form else it will return new reference
    ''' for form type creating without showing that form.
    ''' And if it failed then it will return nothing.
    ''' </summary>
    ''' <param name="pstrFormTypeName">It is the name of form to be instantiated</param>
    ''' <returns>reference to new instantiated form</returns>
    ''' <remarks></remarks>
    Public Function GetFormFromString(ByVal pstrFormTypeName As String) As Object
        Dim objChildForm As Form
        Dim objFormType As Type
        Dim objForm As Object

        ' GetType needs the namespace-qualified name and gives Nothing for an unknown name.
        ' CreateInstance then throws and the result stays Nothing. A type without a public
        ' parameterless constructor also ends as Nothing.
        objFormType = Assembly.GetExecutingAssembly.GetType(pstrFormTypeName)
        'First check whether form is open  under MDI
        For Each objChildForm In gfrmMDIMain.MdiChildren
            If objChildForm.GetType Is objFormType Then
                'If found then we get the match and return to caller
                Return objChildForm
            End If
        Next

        objForm = Nothing

        'If not already open then we create new instance of the form from executing assembly
        Try
            'This will create form instance
            objForm = Activator.CreateInstance(objFormType)
            ' The new form is not shown here; the caller must show it. It becomes an MDI child
            ' only when gblnMDIChild is set.
            If objForm IsNot Nothing Then
                'set form as MDI Child
                If gblnMDIChild = True Then
                    'And attach form as MDI Child
                    DirectCast(objForm, Form).MdiParent = gfrmMDIMain
                End If
            End If

        Catch ex As Exception
            ' Errors are only written to the debug output, so callers must test the result for
            ' Nothing.
            Debug.WriteLine("Error in GetFormFromString : " & ex.Message)
        End Try

        Return objForm

    End Function

    ''' <summary>
    ''' Get child form objects with same Name
    ''' </summary>
    ''' <param name="pobjType">Type of form to be checked</param>
    ''' <returns>Arraylist containing reference of the form if form is already open 
    ''' else nothing</returns>
    ''' <remarks></remarks>
    Public Function GetHandleFormsAlreadyOpen(ByVal pobjType As Type) As ArrayList
        Dim objchildForm As Form
        Dim listOfForms As ArrayList
        For Each objchildForm In gfrmMDIMain.MdiChildren
            If objchildForm.GetType Is pobjType Then
                ' The list is created on the first match, so the result is Nothing rather than an
                ' empty list when no form of that type is open.
                If listOfForms Is Nothing Then listOfForms = New ArrayList
                listOfForms.Add(objchildForm)
            End If
        Next
        Return listOfForms
    End Function

    ''' <summary>
    ''' Mono does not raise Activated when a top-level window is shown here, so a window that does
    ''' its work in Activated has pobjActivated run once when it is first shown, unless Activated
    ''' came first (as on Windows). Called from the window's Load.
    ''' </summary>
    Public Sub ActivatedWhenShown(ByVal pfrmForm As Form, ByVal pobjActivated As EventHandler)
        Dim lblnActivated As Boolean
        AddHandler pfrmForm.Activated, Sub() lblnActivated = True
        AddHandler pfrmForm.Shown, Sub(sender, e) If Not lblnActivated Then pobjActivated(sender, e)
    End Sub

    ''' <summary>
    ''' Gets the comma separated list of ports from a comma separated list of IP:Port entries
    ''' </summary>
    ''' <param name="pstrIPPorts">Comma separated IP:Port entries</param>
    ''' <param name="pstrDefaultValue">Value returned when no port is found</param>
    ''' <returns>Comma separated ports</returns>
    ''' <remarks></remarks>
    Public Function GetPortList(ByVal pstrIPPorts As String, ByVal pstrDefaultValue As String) As String
        Dim strPorts As String
        Dim strReturn As String
        Dim stryIPPorts() As String
        Dim i As Integer

        Try
            stryIPPorts = pstrIPPorts.Split(","c)
            For i = 0 To stryIPPorts.Length - 1
                ' strPorts starts as Nothing, so a comma is added only before the second and later
                ' ports.
                If stryIPPorts(i).Contains(":") Then
                    If strPorts IsNot Nothing Then strPorts &= ","
                    strPorts = strPorts & stryIPPorts(i).Split(":"c)(1)
                End If
            Next
            ' The default is returned only when the joined ports are blank, as for a single
            ' "host:" entry. "a:,b:" yields "," and is returned as is.
            If strPorts Is Nothing OrElse strPorts.Trim = "" Then
                Return pstrDefaultValue
            End If
            strReturn = strPorts
        Catch ex As Exception
            strReturn = ""
        End Try
        Return strReturn
    End Function

    ''' <summary>
    ''' Gets the file name of the executing assembly
    ''' </summary>
    ''' <returns>Name of the exe</returns>
    ''' <remarks></remarks>
    Public Function GetExeName() As String
        Dim strLocation As String = Assembly.GetExecutingAssembly.Location
        Dim stryLocation() As String

        ' Keeps the text after the last backslash, for example C:\App\Trade.exe gives Trade.exe.
        stryLocation = strLocation.Split("\"c)
        Return stryLocation(stryLocation.Length - 1).ToString
    End Function

    ''' <summary>
    ''' Makes all textboxes read only and sets their text as tooltip
    ''' </summary>
    ''' <param name="pobjctrlControlsCollection">Controls collection to be processed</param>
    ''' <remarks></remarks>
    Public Sub SetToolTipToTextBox(ByVal pobjctrlControlsCollection As Control.ControlCollection)
        Dim i As Integer
        Dim objToolTip As New ToolTip
        Dim objControl As Control
        Dim objTextBox As TextBox
        Dim objChildControls As Control.ControlCollection

        Try
            For i = 0 To pobjctrlControlsCollection.Count - 1
                objControl = pobjctrlControlsCollection(i)
                If TypeOf objControl Is TextBox Then
                    objTextBox = DirectCast(objControl, TextBox)
                    ' Enabled and read-only lets the user hover over the box and select its text
                    ' but not edit it.
                    objTextBox.Enabled = True
                    objTextBox.ReadOnly = True
                    objToolTip.SetToolTip(objTextBox, objTextBox.Text.Trim)
                End If
                ' Recurses into container controls so nested text boxes are covered. Each level
                ' creates its own ToolTip and catches its own errors, so an error stops only the
                ' rest of that level.
                If objControl.Controls.Count > 0 Then
                    objChildControls = objControl.Controls
                    SetToolTipToTextBox(objChildControls)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Tooltip", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the contract details of the contract selector
    ''' </summary>
    ''' <param name="pobjContractSelector">Contract selector to be cleared</param>
    ''' <remarks></remarks>
    Public Sub ClearContract(ByRef pobjContractSelector As ContractSelector.ContractSelector)
        pobjContractSelector.InstrumentName = ""
        pobjContractSelector.Symbol = ""
        pobjContractSelector.ExpiryDate = ""
        pobjContractSelector.DisplayStrikePrice = ""
        pobjContractSelector.OptionType = ""
    End Sub

    ''' <summary>
    ''' Handles SelectionDone for every search form opened below. It forwards the event to the
    ''' method named in e.ReceiveScripFuncName on e.Caller.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Dim objCaller As Object
        objCaller = e.Caller
        Dim strValues As Utilities.ScriptCollection
        strValues = e.Script

        Dim objParm(1) As Object
        Dim bindAttr As BindingFlags

        Try
            objParm(0) = sender
            objParm(1) = e

            ' NonPublic and Static allow the receiving method to be private or Shared on the
            ' caller.
            bindAttr = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.InvokeMethod Or BindingFlags.Static

            ' The callback is looked up by name on the caller's runtime type, so renaming the
            ' caller's method breaks this only at run time. It is invoked with (sender, e), so the
            ' target must take two parameters that accept these.
            objCaller.GetType.InvokeMember(e.ReceiveScripFuncName, bindAttr, _
                                           Nothing, objCaller, objParm)
        Catch er As MissingMethodException
            Debug.Write("Error while calling the ReceiveSelectedScript : " & er.Message)
        End Try
    End Sub

    '''' <summary>
    '''' Search for the Contracts and pass parameters to the ISearchedScriptSearchForm of Search Project 
    '''' To handle or get the selcted contracts 
    '''' </summary>
    '''' <param name="pintExchangeId">Id of the Exchange</param>
    '''' <param name="pintMarketId">Id of the Market</param>
    '''' <param name="pobjSearchFormObject">object of the Search Form Type-previously opened form object will be passed 
    '''' if the passed form object is null then new form will be created </param>
    '''' <param name="pobjCallerForm">Object of the calling form</param>
    '''' <param name="pobjMdiParent">currently set MdiParent Form</param>
    '''' <param name="pstrReceiveScripsFucnName">Name of the callback from where the contracts will be received</param>
    '''' <param name="pstrSymbol">particular Symbol to be selected-New parameters added To Find a particular symbol mentioned through this Method</param>
    '''' <param name="pstrInstrumentName">particular Instrument name to be selected</param>
    '''' <param name="pstrOptionType">particular OptionType to be selected</param>
    '''' <param name="pstrExpiryDate">particular ExpiryDate to be selected</param>
    '''' <param name="pstrSeries">particular Series to be selected</param>
    '''' <param name="pblnAutoRefresh">Whether to Perform a AutoRefresh option mentioned In Web.Config file or Not(For Price Alerts and Technical Chart set to False)</param>
    '''' <remarks>
    '''' If the Search Form is already created and present We are bringing the same Form
    '''' I Handle these conditions for PriceAlert Form and Technical Form of only DefaultView 
    '''' View I handle this in MultileFrom when multiple views are opened
    '''' </remarks> 
    Public Sub ShowScripSearchForm(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, _
                                   ByRef pobjSearchFormObject As Object, ByVal pobjCallerForm As Object, _
                                   ByVal pobjMdiParent As Form, ByVal pstrReceiveScripsFucnName As String, _
                                   Optional ByVal pstrSymbol As String = "", _
                                   Optional ByVal pstrInstrumentName As String = "", _
                                   Optional ByVal pstrOptionType As String = "", _
                                   Optional ByVal pstrExpiryDate As String = "", _
                                   Optional ByVal pstrSeries As String = "", _
                                   Optional ByVal pblnAutoRefresh As Boolean = True)

        Dim findSearchedScriptSearchForm As Search.ISearchedScriptSearchForm

        Try

            ' DirectCast of Nothing yields Nothing. A non-Nothing object that does not implement
            ' ISearchedScriptSearchForm throws, and the error is shown in the message box below.
            findSearchedScriptSearchForm = DirectCast(pobjSearchFormObject, _
                                                      Search.ISearchedScriptSearchForm)

            ' The existing search form is reused only when it was opened for the same exchange,
            ' market and caller. In every other case it is unhooked, closed and replaced by a new
            ' one.
            If Not findSearchedScriptSearchForm Is Nothing AndAlso _
                findSearchedScriptSearchForm.ExchangeId = pintExchangeId AndAlso _
                findSearchedScriptSearchForm.MarketId = pintMarketId AndAlso _
                findSearchedScriptSearchForm.Caller Is pobjCallerForm Then


                ' If form is already created and present 
                findSearchedScriptSearchForm.Show()
                findSearchedScriptSearchForm.Focus()

                ' ExchangeId and MarketId already match here. ReceiveFunctionName is rewritten so
                ' a new callback name takes effect on the reused form.
                findSearchedScriptSearchForm.ExchangeId = pintExchangeId
                findSearchedScriptSearchForm.MarketId = pintMarketId
                findSearchedScriptSearchForm.ReceiveFunctionName = pstrReceiveScripsFucnName

                ' ISLDB is recomputed on every call because both flags are public module fields
                ' that can change between calls.
                If (gblnLDBAll OrElse gblnLDBSelf) Then
                    findSearchedScriptSearchForm.ISLDB = True
                Else
                    findSearchedScriptSearchForm.ISLDB = False
                End If

                findSearchedScriptSearchForm.FindScrip(pstrSymbol, pstrInstrumentName, _
                                                   pstrOptionType, pstrExpiryDate, pstrSeries, pblnAutoRefresh)

            Else

                'If not yet created then
                If pobjSearchFormObject IsNot Nothing Then
                    'we perform remove of the EventHandler-If that method,which we are adding previously
                    RemoveHandler findSearchedScriptSearchForm.SelectionDone, AddressOf ReceiveSelectedScript
                    findSearchedScriptSearchForm.Close()
                    findSearchedScriptSearchForm = Nothing
                End If

                findSearchedScriptSearchForm = New Search.frmSearchContracts
                pobjSearchFormObject = findSearchedScriptSearchForm
                If Not pobjMdiParent Is Nothing Then
                    findSearchedScriptSearchForm.MdiParent = pobjMdiParent
                End If
                findSearchedScriptSearchForm.Caller = pobjCallerForm
                findSearchedScriptSearchForm.ReceiveFunctionName = pstrReceiveScripsFucnName
                If (gblnLDBAll OrElse gblnLDBSelf) Then
                    findSearchedScriptSearchForm.ISLDB = True
                Else
                    findSearchedScriptSearchForm.ISLDB = False
                End If
                findSearchedScriptSearchForm.MultiSelect = False

                If Not gobjUtilityScript Is Nothing Then
                    ' Expiry lists are loaded only when the utility script is set and the market
                    ' id is above General.MKT_EQUITY_VALUE, compared as Double.
                    If pintMarketId > CType(General.MKT_EQUITY_VALUE, Double) Then
                        'To send expiry dates collection to search form.

                        findSearchedScriptSearchForm.ExpiryDates = _
                        gobjUtilityScript.FetchScriptExpiryDates(CStr(pintExchangeId), CStr(pintMarketId))

                        'To send long expiry dates collection to search form.      

                        findSearchedScriptSearchForm.LongExpiryDates = _
                        gobjUtilityScript.FetchScriptLongExpiryDates(CStr(pintExchangeId), CStr(pintMarketId))
                    End If
                End If
                findSearchedScriptSearchForm.Show()
                findSearchedScriptSearchForm.Focus()

                findSearchedScriptSearchForm.ExchangeId = pintExchangeId
                findSearchedScriptSearchForm.MarketId = pintMarketId
                'Setting Default Exchange & Market in Multiple & Reachtext View
                If Not pobjCallerForm Is Nothing _
                AndAlso pobjCallerForm.GetType Is GetType(frmMultiLegMW) Then
                    Dim objMultiLeg As frmMultiLegMW
                    objMultiLeg = DirectCast(pobjCallerForm, frmMultiLegMW)
                    If Not objMultiLeg.MarketWatchHelper Is Nothing Then
                        'Checking whether any Exchange is selected and only one exchange is selected
                        If Not objMultiLeg.MarketWatchHelper.Exchanges Is Nothing _
                        AndAlso objMultiLeg.MarketWatchHelper.Exchanges.Count > 0 _
                        AndAlso objMultiLeg.MarketWatchHelper.Exchanges(0).ToString.Trim.Length > 0 _
                        AndAlso Integer.Parse(CStr(objMultiLeg.MarketWatchHelper.Exchanges(0))) > 0 Then

                            findSearchedScriptSearchForm.ExchangeId = Integer.Parse(CStr(objMultiLeg.MarketWatchHelper.Exchanges(0)))
                            findSearchedScriptSearchForm.FixExchange()
                        End If
                        'Checking whether any Market is selected and only one Market is selected
                        If Not objMultiLeg.MarketWatchHelper.Markets Is Nothing _
                       AndAlso objMultiLeg.MarketWatchHelper.Markets.Count > 0 _
                       AndAlso objMultiLeg.MarketWatchHelper.Markets(0).ToString.Trim.Length > 0 _
                       AndAlso Integer.Parse(CStr(objMultiLeg.MarketWatchHelper.Markets(0))) > 0 Then
                            findSearchedScriptSearchForm.MarketId = Integer.Parse(CStr(objMultiLeg.MarketWatchHelper.Markets(0)))
                            findSearchedScriptSearchForm.FixMarket()
                        End If
                    End If
                End If

                findSearchedScriptSearchForm.FindScrip(pstrSymbol, pstrInstrumentName, _
                                                   pstrOptionType, pstrExpiryDate, pstrSeries, pblnAutoRefresh)

                ' The SelectionDone handler is attached last. If any earlier step throws, the form
                ' stays shown but never reports a selection.
                DirectCast(findSearchedScriptSearchForm, Form).Activate()

                '' Adding an Event Handler For the Selection Done
                AddHandler findSearchedScriptSearchForm.SelectionDone, AddressOf ReceiveSelectedScript

            End If
        Catch ex As Exception
            ' pobjCallerForm is used late-bound here and in Finally. It must not be Nothing, or
            ' these lines throw out of the sub.
            pobjCallerForm.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, _
                            pobjCallerForm.Text, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        Finally
            ' The cursor is reset whether the search form opened or not.
            pobjCallerForm.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    '''Get all useful links in array list from .txt file
    ''' </summary>
    ''' <param name="pstrFileName">file name from where stored links will be read</param>
    ''' <returns>list of links</returns>
    ''' <remarks></remarks>
    Public Function ReadUsefullLinks(ByVal pstrFileName As String) As ArrayList
        Dim objStreamReader As StreamReader
        Dim arrLinks As ArrayList
        Dim stryLinks() As String
        Dim strLinks As String
        Dim i As Integer

        ' Returns Nothing when the file is missing. Returns an empty list when the file is blank
        ' or reading fails, because the list is created before the file is opened.
        If File.Exists(Application.StartupPath & "\" & pstrFileName) Then
            Try
                arrLinks = New ArrayList()
                objStreamReader = File.OpenText(Application.StartupPath & "\" & pstrFileName)
                strLinks = objStreamReader.ReadToEnd()
                If strLinks.Trim.Length > 0 Then
                    ' Split on CR only. The LF of each CRLF stays at the start of the next piece
                    ' and is removed by Trim, and blank pieces are dropped.
                    stryLinks = strLinks.Split(CChar(vbCr))
                    For i = 0 To stryLinks.Length - 1
                        If (stryLinks(i).Trim.Length > 0) Then
                            arrLinks.Add(stryLinks(i).Trim)
                        End If
                    Next
                End If

            Catch ex As Exception
                Debug.WriteLine("Error in ReadUsefullLinks" & ex.Message)
            Finally
                If Not objStreamReader Is Nothing Then
                    objStreamReader.Close()
                    objStreamReader = Nothing
                End If
            End Try
            Return arrLinks
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Will output to the given file 
    ''' </summary>
    ''' <param name="pstrFileName">Name of file</param>
    ''' <param name="pstrFileContent"></param>
    ''' <param name="pblnAppendToFile"></param>
    ''' <remarks></remarks>
    Public Sub WriteLinkToFile(ByVal pstrFileName As String, ByVal pstrFileContent As String, Optional ByVal pblnAppendToFile As Boolean = True)
        Dim objStreamWriter As StreamWriter

        Try
            ' The path is relative to the startup folder, and appending is the default.
            objStreamWriter = New StreamWriter(Application.StartupPath & "\" & pstrFileName, pblnAppendToFile)
            ' The CRLF goes before the content, not after, so the file starts with an empty line,
            ' which ReadUsefullLinks drops.
            objStreamWriter.Write(vbCrLf)
            objStreamWriter.Write(pstrFileContent)
            objStreamWriter.Flush()
        Catch ex As Exception
            Debug.WriteLine("Error in WriteLinkToFile" & ex.Message)
        Finally
            If Not objStreamWriter Is Nothing Then
                objStreamWriter.Close()
                objStreamWriter = Nothing
            End If
        End Try
    End Sub


    ''' <summary>
    '''Class would give initializing and saving of Ports 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ConnPorts

        ''' <summary>
        ''' FILENAME_PORTS and LAN_PORTS name the same file, so LAN and any unrecognised mode share
        ''' ports.txt.
        ''' </summary>
        Private Const FILENAME_PORTS As String = "ports.txt" 'Default
        Private Const LAN_PORTS As String = "ports.txt"
        Private Const INTERNET_PORTS As String = "Iports.txt"
        Private Const LEASE_PORTS As String = "Lports.txt"

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Standard TradePlus socket ports
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Private Const PORTS_CONNECTIONMODE As String = "CONNECTIONMODE"

        Private Const PORTS_BROADCASTMODE As String = "BROADCASTMODE"

        ''' <summary>
        ''' These are the keys of the KEY=VALUE lines in the ports files. Keys are compared after
        ''' trimming and upper-casing.
        ''' </summary>
        Private Const PORTS_BROADCAST_SERVERIP As String = "BROADCASTSERVERIP"
        Private Const PORTS_BROADCAST_RECEIVEIP As String = "BROADCASTRECEIVEIP"
        Private Const PORTS_INTERACTIVEIP As String = "INTERACTIVEIP"
        Private Const PORTS_BROADCAST_OVERHTTP As String = "BROADCASTOVERHTTP"

        Private mstrConnectionMode As String
        Private mstrBroadcastMode As String

        Private mstrBroadcastServerIP As String
        Private mstrBroadcastReceiveIP As String
        Private mstrInteractiveIP As String
        Private mstrBroadcastoverHTTP As Boolean

        Public Sub New()

        End Sub


        ''' <summary>
        ''' CONNECTIONMODE
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ConnectionMode() As String
            Get
                Return mstrConnectionMode
            End Get
            Set(ByVal value As String)
                mstrConnectionMode = value
            End Set
        End Property

        ''' <summary>
        ''' Broadcast Mode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BroadcastMode() As String
            Get
                Return mstrBroadcastMode
            End Get
            Set(ByVal value As String)
                mstrBroadcastMode = value
            End Set
        End Property

        ''' <summary>
        ''' Broadcast Server Port from Broadcast Device 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BroadcastServerIP() As String
            Get
                Return mstrBroadcastServerIP
            End Get
            Set(ByVal value As String)
                mstrBroadcastServerIP = value
            End Set
        End Property


        ''' <summary>
        ''' Broadcast Receive Port from Broadcast Server
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BroadcastReceiveIP() As String
            Get
                Return mstrBroadcastReceiveIP
            End Get
            Set(ByVal value As String)
                mstrBroadcastReceiveIP = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or set interactive port(Trade Rquest and Response)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property InteractiveIP() As String
            Get
                Return mstrInteractiveIP
            End Get
            Set(ByVal value As String)
                mstrInteractiveIP = value
            End Set
        End Property


        ''' <summary>
        ''' Flag to take Broadcast receive over HTTP
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BroadCastOverHTTP() As Boolean
            Get
                Return mstrBroadcastoverHTTP
            End Get
            Set(ByVal value As Boolean)
                mstrBroadcastoverHTTP = value
            End Set
        End Property

        ''' <summary>
        ''' Initialize all the values
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub InitializeValues()
            ' These empty strings and False are what remain for any key the file does not contain.
            mstrConnectionMode = ""
            mstrBroadcastReceiveIP = ""
            mstrBroadcastServerIP = ""
            mstrInteractiveIP = ""
            mstrBroadcastMode = ""
            mstrBroadcastoverHTTP = False
        End Sub

        ''' <summary>
        ''' Read all the ports from the ports.txt file in the application path
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ReadPorts(ByVal pstrFilename As String)
            Dim strContent As String
            Dim strSeparator As String
            Dim stryContent() As String
            Dim sr As StreamReader
            Dim pstrFilename1 As String

            ' Only the exact upper-case names LAN, INTERNET and LEASED LINE choose a file.
            ' Anything else, including Nothing, falls back to the default file.
            If pstrFilename = "LAN" Then
                pstrFilename1 = FILENAME_PORTS
            ElseIf pstrFilename = "INTERNET" Then
                pstrFilename1 = INTERNET_PORTS
            ElseIf pstrFilename = "LEASED LINE" Then
                pstrFilename1 = LEASE_PORTS
            Else
                pstrFilename1 = FILENAME_PORTS
            End If

            strSeparator = "="

            Try
                ' Reset first so a missing file, or keys absent from it, leave empty values rather
                ' than those from an earlier read.
                Call InitializeValues()
                If File.Exists(Application.StartupPath & "\" & pstrFilename1) Then
                    sr = New StreamReader(Application.StartupPath & "\" & pstrFilename1)
                    strContent = sr.ReadLine()
                    While Not strContent Is Nothing
                        ' A line with no '=' or with more than one '=' is ignored entirely. Values
                        ' are kept untrimmed, except CONNECTIONMODE, which is trimmed and
                        ' upper-cased.
                        stryContent = strContent.Split(CChar(strSeparator))
                        If stryContent.Length = 2 Then
                            stryContent(0) = stryContent(0).Trim.ToUpper

                            Select Case stryContent(0)
                                Case PORTS_CONNECTIONMODE
                                    mstrConnectionMode = stryContent(1).Trim.ToUpper

                                Case PORTS_BROADCAST_RECEIVEIP
                                    mstrBroadcastReceiveIP = stryContent(1)

                                Case PORTS_BROADCAST_SERVERIP
                                    mstrBroadcastServerIP = stryContent(1)

                                Case PORTS_INTERACTIVEIP
                                    mstrInteractiveIP = stryContent(1)

                                Case PORTS_BROADCASTMODE
                                    mstrBroadcastMode = stryContent(1)

                                Case PORTS_BROADCAST_OVERHTTP
                                    ' Only a value equal to General.YESNO_N after upper-casing
                                    ' turns the flag off. Any other text, including blank, turns
                                    ' it on.
                                    If stryContent(1).ToUpper = General.YESNO_N Then
                                        mstrBroadcastoverHTTP = False
                                    Else
                                        mstrBroadcastoverHTTP = True
                                    End If

                            End Select
                        End If

                        ' Get next.
                        strContent = sr.ReadLine()
                    End While
                Else
                    Debug.WriteLine("Error in Read Port. File not found." & Application.StartupPath & "\" & pstrFilename1)
                End If
            Catch ex As Exception
                Debug.WriteLine("Error in ReadPorts : " & ex.Message)
            Finally
                ' The reader is closed on every path, including a read that fails part way.
                If Not sr Is Nothing Then sr.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Saves all the ports in the ports.txt file. File will be savd in application directory.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SavePorts(ByVal pstrFilename As String)
            Dim sw As StreamWriter
            Dim pstrFilename1 As String

            If pstrFilename = "LAN" Then
                pstrFilename1 = FILENAME_PORTS
            ElseIf pstrFilename = "INTERNET" Then
                pstrFilename1 = INTERNET_PORTS
            ElseIf pstrFilename = "LEASED LINE" Then
                pstrFilename1 = LEASE_PORTS
            Else
                pstrFilename1 = FILENAME_PORTS
            End If

            Try
                If File.Exists(Application.StartupPath & "\" & pstrFilename1) Then
                    ' Resetting attributes to Normal clears a read-only flag so the overwrite
                    ' below can open the file.
                    File.SetAttributes(Application.StartupPath & "\" & pstrFilename1, FileAttributes.Normal)
                End If
                ' The whole file is overwritten, because append is off. Every key is written even
                ' when its value is empty.
                sw = New StreamWriter(Application.StartupPath & "\" & pstrFilename1)
                'Save CONN mode & Broadcast mode
                sw.WriteLine(PORTS_CONNECTIONMODE & "=" & mstrConnectionMode)
                sw.WriteLine(PORTS_BROADCAST_SERVERIP & "=" & mstrBroadcastServerIP)
                sw.WriteLine(PORTS_BROADCAST_RECEIVEIP & "=" & mstrBroadcastReceiveIP)
                sw.WriteLine(PORTS_INTERACTIVEIP & "=" & mstrInteractiveIP)
                sw.WriteLine(PORTS_BROADCASTMODE & "=" & mstrBroadcastMode)
                ' Written as General.YESNO_N or General.YESNO_Y so that ReadPorts maps it back to
                ' the same flag.
                If mstrBroadcastoverHTTP = False Then
                    sw.WriteLine(PORTS_BROADCAST_OVERHTTP & "=" & General.YESNO_N)
                Else
                    sw.WriteLine(PORTS_BROADCAST_OVERHTTP & "=" & General.YESNO_Y)
                End If
            Catch ex As Exception
                Debug.WriteLine("Error in SavePorts : " & ex.Message)
            Finally
                If Not sw Is Nothing Then sw.Close()
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Enumerators to indicate log out types
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum LOG_OUT
        ''' <summary>
        ''' Members start at 1 and run to 4, so a zero value of this enum is none of them.
        ''' </summary>
        BEFORE_LOGIN = 1
        AFTER_LOGIN_EXIT
        AFTER_LOGIN_SHOW_LOGIN
        AFTER_LOGIN_EXIT_ELSE_LOGIN
    End Enum

    Public Enum LinkLabelNames
        BuyDisplay
        SellDisplay
        OrderDisplay
        MBP
        Net
        Trade
        Margin
        Report
        DP
        Bank
        Help
        DpTransfer
        Portfolio
        Export
        KeyMap
    End Enum

    Public Structure Ticker
        Public Name As String
        Public GroupId As String
        Public ExchangeId As String
        Public SegmentId As String
        Public Visible As Boolean
    End Structure

    ''' <summary>
    ''' Indices 0 to 3 follow the field order of Ticker. Visible has no index.
    ''' </summary>
    Public Enum TickerData
        Name = 0
        GroupId = 1
        ExchangeId = 2
        SegmentId = 3
    End Enum

End Module
