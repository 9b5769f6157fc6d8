' Holds shared form helpers for the configuration screens. They convert between the codes a record
' stores and the text shown in list boxes and combo boxes for order type, category and margin
' type, and fill date and check controls from stored strings. They also clear and validate
' contract selectors, open the contract search form and send the chosen script back to the caller
' by method name, and show an undockable message panel through the docking library. The module
' fields dockmanger and wc hold the docking state from the latest ShowDockableMsgPnl call, and
' each call replaces them.
Imports System.ComponentModel
Imports Crownwood.Magic.Menus
Imports Crownwood.Magic.Docking
Imports Crownwood.Magic.Common




Module modGeneralUtility
#Region "Declaration Sections"
    Private dockmanger As DockingManager
    Private wc As WindowContent
#End Region

#Region "Order Type List Box Filling and Setting"
    Public Sub FillOrderType(ByRef pcboExchange As ComboBox, ByRef pcboMarket As ComboBox, ByRef pcboSegment As ComboBox, ByRef plbxOrderType As ListBox)
        ' Clear Items in List Box
        plbxOrderType.Items.Clear()
        ' Intraday must stay at index 0 and delivery at index 1, because SetOrderType selects by
        ' those positions.
        plbxOrderType.Items.Add(Constants.General.ORDER_TYPE_INTRADAY)
        plbxOrderType.Items.Add(Constants.General.ORDER_TYPE_DELIVERY)
    End Sub

    Public Function GetOrderTypes(ByRef plbxOrderType As ListBox) As String
        Dim stOrderTypes As String = ""
        Dim stCurrOrderType As String = ""
        Dim lngCount As Integer
        ' Walks every item in the list, selected or not, and joins their stored codes with commas
        ' and no trailing comma; for two items the result is "<intraday code>,<delivery code>".
        For lngCount = 0 To plbxOrderType.Items.Count - 1
            If plbxOrderType.GetItemText(plbxOrderType.Items.Item(lngCount)).ToUpper = Constants.General.ORDER_TYPE_INTRADAY.ToUpper Then stCurrOrderType = Constants.General.ORDER_TYPE_INTRADAY_VALUE
            If plbxOrderType.GetItemText(plbxOrderType.Items.Item(lngCount)).ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then stCurrOrderType = Constants.General.ORDER_TYPE_DELIVERY_VALUE
            If lngCount = plbxOrderType.Items.Count - 1 Then
                stOrderTypes = stOrderTypes & stCurrOrderType
            Else
                stOrderTypes = stOrderTypes & stCurrOrderType & ","
            End If
        Next
        Return stOrderTypes
    End Function

    Public Sub SetOrderType(ByVal pstrOrderTypeId As String, ByRef plbxOrderType As ListBox)
        ' A null code string leaves the current selection untouched.
        If pstrOrderTypeId Is Nothing Then
        Else
            Dim vOrderType() As String
            Dim lngCount As Integer

            ' Each comma-separated code is trimmed, so "A, B" matches as well as "A,B"; existing
            ' selections are never cleared, only added to.
            vOrderType = pstrOrderTypeId.Split(","c)
            For lngCount = 0 To vOrderType.Length - 1
                If vOrderType(lngCount).Trim = Constants.General.ORDER_TYPE_INTRADAY_VALUE Then plbxOrderType.SetSelected(0, True)
                If vOrderType(lngCount).Trim = Constants.General.ORDER_TYPE_DELIVERY_VALUE Then plbxOrderType.SetSelected(1, True)
            Next
        End If
    End Sub
#End Region

#Region "Category Type Mapping"
    ' This function returns the Security or Commodity values from the retrieved DB value
    ' That is that retrieved value is mapped with the corresponding Dropdown Value/Text 
    Public Function GetCategoryType(ByVal pstrCategory As String) As String
        Dim lstrCategory As String = ""
        Dim strTempCategory As String
        ' Matching is exact and untrimmed; a code that matches neither category gives "".
        If pstrCategory Is Nothing Then Return ""
        strTempCategory = pstrCategory
        Select Case strTempCategory
            Case Constants.General.CTGRY_SECURITIES_VALUE
                lstrCategory = Constants.General.CTGRY_SECURITIES
            Case Constants.General.CTGRY_COMMODITIES_VALUE
                lstrCategory = Constants.General.CTGRY_COMMODITIES
        End Select
        Return lstrCategory
    End Function

    ' This function returns the Security or Commodity values from the Dropdown Value/Text
    ' dropdown Value/Text is mapped with the value stored in the database
    Public Function GetCategoryTypeId(ByVal pstrCategory As String) As String
        Dim lstrCategory As String = ""
        Dim strTempCategory As String
        If pstrCategory Is Nothing Then Return ""
        ' Trimming and upper-casing let shown text in any case map to its stored code; unknown
        ' text gives "".
        strTempCategory = pstrCategory.Trim.ToUpper
        Select Case strTempCategory
            Case Constants.General.CTGRY_SECURITIES.ToUpper
                lstrCategory = Constants.General.CTGRY_SECURITIES_VALUE
            Case Constants.General.CTGRY_COMMODITIES.ToUpper
                lstrCategory = Constants.General.CTGRY_COMMODITIES_VALUE
        End Select
        Return lstrCategory
    End Function
#End Region

#Region "Date Setting in Controls"
    Public Sub SetDateControlValue(ByRef dtpControl As DateTimePicker, ByVal strData As String)
        ' Empty or unparseable text unchecks the picker and leaves its date as it was; a valid
        ' date sets Value and leaves Checked unchanged.
        If Trim(strData) = "" Or IsDate(strData) = False Then
            dtpControl.Checked = False
        Else
            dtpControl.Value = CDate(strData)
        End If
    End Sub

    Public Sub SetCheckControlValue(ByRef chkControl As CheckBox, ByVal strData As String)
        ' Only "1", after trimming, checks the box; any other text, including "true", unchecks it.
        If Trim(strData) = "1" Then
            chkControl.Checked = True
        Else
            chkControl.Checked = False
        End If
    End Sub
#End Region

#Region "Margin Type Mapping"
    Public Sub FillMarginType(ByRef pcboMarginType As ComboBox)
        pcboMarginType.Items.Clear()
        ' The blank first entry lets the user pick no margin type; GetMarginTypeId turns that
        ' blank into "-1".
        pcboMarginType.Items.Add("")
        pcboMarginType.Items.Add(Constants.General.MARGIN_TYPE_PERCENTAGE)
    End Sub

    Public Function GetMarginTypeId(ByRef pcboMarginType As ComboBox) As String
        Dim strTempMargin As String

        ' The shown text is upper-cased and then compared with the constants as they are, and
        ' anything unmatched gives "-1".
        strTempMargin = pcboMarginType.Text.ToUpper
        Select Case strTempMargin
            Case Constants.General.MARGIN_TYPE_BOARDLOTAMT
                GetMarginTypeId = Constants.General.MARGIN_TYPE_BOARDLOTAMT_VALUE
            Case Constants.General.MARGIN_TYPE_SINGLESECURITY
                GetMarginTypeId = Constants.General.MARGIN_TYPE_SINGLESECURITY_VALUE
            Case Constants.General.MARGIN_TYPE_PERCENTAGE
                GetMarginTypeId = Constants.General.MARGIN_TYPE_PERCENTAGE_VALUE
            Case Else
                GetMarginTypeId = "-1" ' Invalid Value
        End Select
    End Function

    Public Sub SetMarginTypeId(ByRef pcboMarginType As ComboBox, ByVal pstrValue As String)
        Dim strTempMargin As String

        ' An unknown stored code sets the combo text to "", which clears the shown choice.
        Select Case pstrValue
            Case Constants.General.MARGIN_TYPE_BOARDLOTAMT_VALUE
                strTempMargin = Constants.General.MARGIN_TYPE_BOARDLOTAMT.ToUpper
            Case Constants.General.MARGIN_TYPE_SINGLESECURITY_VALUE
                strTempMargin = Constants.General.MARGIN_TYPE_SINGLESECURITY.ToUpper
            Case Constants.General.MARGIN_TYPE_PERCENTAGE_VALUE
                strTempMargin = Constants.General.MARGIN_TYPE_PERCENTAGE.ToUpper
            Case Else
                strTempMargin = "" ' Invalid Value
        End Select
        pcboMarginType.Text = strTempMargin
    End Sub
#End Region

#Region "Contract Selector Clear"
    ''' <summary>
    ''' Blanks the five fields that make up a contract, leaving its exchange and market untouched.
    ''' </summary>
    Public Sub ClearContract(ByRef pobjContractSelector As ContractSelector.ContractSelector)
        pobjContractSelector.InstrumentName = ""
        pobjContractSelector.Symbol = ""
        pobjContractSelector.ExpiryDate = ""
        pobjContractSelector.DisplayStrikePrice = ""
        pobjContractSelector.OptionType = ""
    End Sub
#End Region

#Region "Contract Selector Validation based on Exchange"
    Public Function ValidateContractBasedOnExchange(ByVal pobjContractSelector As ContractSelector.ContractSelector, ByRef pobjUtilityScript As Utilities.UtilitiesHelper.UtilityScript, ByVal pstrExchangeId As String) As Boolean
        Dim stStrikePrice As String
        stStrikePrice = pobjContractSelector.DisplayStrikePrice
        ' A positive strike is scaled by 100 before validation, so "12.5" becomes "1250"; zero and
        ' negative strikes pass through unchanged.
        If CDbl(stStrikePrice) > 0 Then
            stStrikePrice = CStr(CDbl(stStrikePrice) * 100)
        End If
        'To validate the script has to change the Expiry Date into long date else 
        'The script validation will fail
        Return pobjUtilityScript.ValidateScript(CInt(pstrExchangeId), pobjContractSelector.MarketId, pobjContractSelector.InstrumentName, pobjUtilityScript.GetLongExpiryDateForScript(CInt(pstrExchangeId), pobjContractSelector.ExpiryDate, pobjContractSelector.MarketId), stStrikePrice, pobjContractSelector.OptionType, pobjContractSelector.Symbol)
    End Function
#End Region

#Region "Show DockableMessage Panel"

    ''' <summary>
    ''' Opens the contract search for the exchange and market, or brings back the one this caller
    ''' opened for them, and looks for the given contract. The chosen script goes to the caller's
    ''' method named pstrReceiveScripsFucnName through ReceiveSelectedScript; the form is handed
    ''' back in pobjSearchFormObject.
    ''' </summary>
    Public Sub ShowScripSearchForm(ByVal pobjUtilityScript As Utilities.UtilitiesHelper.UtilityScript, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, _
                                   ByRef pobjSearchFormObject As Object, ByVal pobjCallerForm As Object, _
                                   ByVal pobjMdiParent As Form, ByVal pstrReceiveScripsFucnName As String, _
                                   ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, _
                                   ByVal pstrOptionType As String, ByVal pstrExpiryDate As String, _
                                   ByVal pstrSeries As String, ByVal pblnAutoRefresh As Boolean)
        Dim lobjSearchForm As Search.ISearchedScriptSearchForm = DirectCast(pobjSearchFormObject, Search.ISearchedScriptSearchForm)

        ' An existing search form is reused only when exchange, market and caller all match;
        ' otherwise the old form is unhooked and closed so it cannot deliver a script to the wrong
        ' caller.
        If lobjSearchForm Is Nothing OrElse lobjSearchForm.ExchangeId <> pintExchangeId OrElse _
            lobjSearchForm.MarketId <> pintMarketId OrElse lobjSearchForm.Caller IsNot pobjCallerForm Then
            If lobjSearchForm IsNot Nothing Then
                RemoveHandler lobjSearchForm.SelectionDone, AddressOf ReceiveSelectedScript
                lobjSearchForm.Close()
            End If
            lobjSearchForm = New Search.frmSearchContracts
            If Not pobjMdiParent Is Nothing Then lobjSearchForm.MdiParent = pobjMdiParent
            lobjSearchForm.Caller = pobjCallerForm
            lobjSearchForm.MultiSelect = False
            ' Expiry lists are fetched only for markets whose id is above the equity id.
            If Not pobjUtilityScript Is Nothing AndAlso pintMarketId > CInt(Constants.General.MKT_EQUITY_VALUE) Then
                lobjSearchForm.ExpiryDates = pobjUtilityScript.FetchScriptExpiryDates(CStr(pintExchangeId), CStr(pintMarketId))
                lobjSearchForm.LongExpiryDates = pobjUtilityScript.FetchScriptLongExpiryDates(CStr(pintExchangeId), CStr(pintMarketId))
            End If
            AddHandler lobjSearchForm.SelectionDone, AddressOf ReceiveSelectedScript
        End If
        ' Set on every call, so a reused form sends its next selection to the method named this
        ' time.
        lobjSearchForm.ReceiveFunctionName = pstrReceiveScripsFucnName
        lobjSearchForm.Show()
        ' Exchange and market are set after Show and before FindScrip, so the search runs with the
        ' current pair.
        lobjSearchForm.ExchangeId = pintExchangeId
        lobjSearchForm.MarketId = pintMarketId
        lobjSearchForm.FindScrip(pstrSymbol, pstrInstrumentName, pstrOptionType, pstrExpiryDate, pstrSeries, pblnAutoRefresh)
        lobjSearchForm.Focus()
        ' Hands the form back so the caller passes it in next time and the reuse test above can
        ' apply.
        pobjSearchFormObject = lobjSearchForm
    End Sub

    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Dim objCallerForm As Object
        Dim allParams() As Object
        Dim mScripReceivedBack As Utilities.ScriptCollection
        objCallerForm = e.Caller
        mScripReceivedBack = e.Script
        ReDim allParams(1)
        Try
            allParams(0) = sender
            allParams(1) = e
            ' The caller's method named in the event is called with (sender, e); DeclaredOnly
            ' means it must be declared on the caller's own type, not inherited, and may be
            ' private or static.
            objCallerForm.GetType.InvokeMember(e.ReceiveScripFuncName, Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.DeclaredOnly Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic, Nothing, objCallerForm, allParams)
        Catch ex As MissingMethodException
            ' A missing method is only written to debug output; any other exception from the
            ' invoked method reaches the search form's event.
            Debug.Write("Error while calling the ReceiveSelectedScript : " & ex.Message)
            ' Method name has not been implemented
        End Try
    End Sub

#End Region

#Region "Show DockableMessage Panel"

    Public Sub ShowDockableMsgPnl(ByRef pobjContainerControl As ContainerControl, ByRef pobjControlOfInterest As Control, ByVal pstrTitle As String, ByVal dockstyle As Integer, Optional ByRef pobjInnerControl As Control = Nothing)

        ' A fresh docking manager is made on every call, replacing the one kept from any earlier
        ' call.
        dockmanger = New DockingManager(pobjContainerControl, Crownwood.Magic.Common.VisualStyle.Office2007)
        If Not pobjInnerControl Is Nothing Then
            dockmanger.InnerControl = pobjInnerControl
        End If

        Dim c1 As Content = New Content(dockmanger)
        c1.Control = pobjControlOfInterest
        c1.Title = pstrTitle
        c1.FullTitle = pstrTitle
        ' With no close button, and hiding cancelled in ContentHidden, the panel stays on screen.
        c1.CloseButton = False
        c1.Control.BackColor = pobjContainerControl.BackColor

        c1.AutoHideSize = New Size(250, 100)
        c1.DisplaySize = New Size(250, 100)
        c1.FloatingSize = New Size(250, 450)


        dockmanger.Contents.Add(c1)
        ' The integer dockstyle is cast straight to the docking library's State enum, so callers
        ' must pass one of its values.
        wc = dockmanger.AddContentWithState(c1, CType(dockstyle, State))
        dockmanger.AddContentToWindowContent(c1, wc)

        ' Turning AutoResize off keeps the 250 by 100 display size given above.
        dockmanger.AutoResize = False
        dockmanger.ShowAllContents()

        AddHandler dockmanger.ContentHiding, New DockingManager.ContentHidingHandler(AddressOf ContentHidden)
        AddHandler dockmanger.ContextMenu, New DockingManager.ContextMenuHandler(AddressOf OnContextMenu)

    End Sub

    Sub ContentHidden(ByVal c As Content, ByVal cea As CancelEventArgs)
        ' Cancelling every hide request keeps the message panel from being hidden.
        cea.Cancel = True
    End Sub

    Sub OnContextMenu(ByVal pm As PopupMenu, ByVal cea As CancelEventArgs)
        ' Cancelling suppresses the docking library's context menu on the panel.
        cea.Cancel = True
    End Sub

#End Region

#Region "Is Current Session executing in Designer Mode"
    ' Is Current Session executing in Designer Mode
    Public ReadOnly Property IsInDesignerMode() As Boolean
        Get
            ' Reports designer mode when the running process is named DEVENV, compared after
            ' trimming and upper-casing, so control Load handlers can skip work that fails at
            ' design time.
            If Process.GetCurrentProcess().ProcessName.Trim.ToUpper = "DEVENV" Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
#End Region

End Module
