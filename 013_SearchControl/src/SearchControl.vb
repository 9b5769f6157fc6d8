' Builds its rows in code: InitializeComponent adds each field through AddRow into mobjRows, and
' ArrangeRows lays them out from the Show* flags, running again on every flag change through
' SetShow and on every resize. Choosing an exchange drives the rest: its handler refills markets
' and segments through mobjEMS, then the contract combos, then the enabled state that
' DisableFields and DisableBuyIntra govern. The account box and mstrLoginId are kept in step by
' the user search, by the login lock of ApplyLoginDetails and by TextChanged, which clears the
' login id on any edit. SkipOverride is read only when ApplyLoginDetails runs, so it must be set
' before LoginDetails, or be followed by RefreshControls, to take effect.
Imports Constants.General
Imports Utilities.UtilitiesHelper

''' <summary>
''' The filter panel of the list screens: exchange, market, segment, account (back-office id, with
''' the user search), profile (with the profile search), record id, contract fields, buy/sell,
''' intraday/delivery, group or individual and aggregate. Each Show* flag shows or hides its row;
''' the Selected* properties hand the chosen values to the caller's servlet parameters or SQL,
''' with "0" for no exchange, market, segment or buy/sell and "" for the rest.
''' The combos are direct children of the control, since callers walk Controls for them by name.
''' </summary>
Public Class SearchControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Each shown row moves the next one down by this many pixels; hidden rows take no space.
    ''' </summary>
    Private Const ROW_HEIGHT As Integer = 24
    ''' <summary>
    ''' Width of every caption label, and the indent of the input in every captioned row (plus a
    ''' 4-pixel gap).
    ''' </summary>
    Private Const LABEL_WIDTH As Integer = 86
    ''' <summary>
    ''' Width of a search button; an input that has a shown button gives up this width plus a
    ''' 2-pixel gap.
    ''' </summary>
    Private Const BUTTON_WIDTH As Integer = 26

    ''' <summary>
    ''' rdoIndividual has no row of its own: it sits in the button slot of the group row, and
    ''' ArrangeRows places it by hand.
    ''' </summary>
    Private rdoGroup As New RadioButton
    Private rdoIndividual As New RadioButton
    ''' <summary>
    ''' Exchange and market raise events so that the lists below them can follow the choice; the
    ''' segment combo only follows.
    ''' </summary>
    Private WithEvents cboExchange As New ComboBox
    Private WithEvents cboMarket As New ComboBox
    Private cboSegment As New ComboBox
    ''' <summary>
    ''' Events on the account box clear a picked login id whenever its text changes.
    ''' </summary>
    Private WithEvents txtAccount As New TextBox
    Private WithEvents btnAccountSearch As New Button
    Private txtProfile As New TextBox
    Private WithEvents btnProfileSearch As New Button
    Private txtId As New TextBox
    Private txtSymbol As New TextBox
    Private txtSeries As New TextBox
    ''' <summary>
    ''' These three combos complete typed text through the KeyUp and Leave handlers and get their
    ''' lists from FillContractCombos.
    ''' </summary>
    Private WithEvents cboInstrumentType As New ComboBox
    Private WithEvents cboOptionType As New ComboBox
    Private WithEvents cboExpiryDate As New ComboBox
    Private cboBuySell As New ComboBox
    Private cboIntraDay As New ComboBox
    Private chkAggregate As New CheckBox

    ''' <summary>One row per field: label, input, optional search button; ArrangeRows stacks the shown ones.</summary>
    Private mobjRows As New List(Of Control())

    ''' <summary>
    ''' Most rows start shown. The profile, id, expiry date and aggregate rows start hidden, because
    ''' their flags default to False.
    ''' </summary>
    Private mblnShowUserTypeSelection As Boolean = True
    Private mblnShowExchange As Boolean = True
    Private mblnShowSegment As Boolean = True
    Private mblnShowAccount As Boolean = True
    Private mblnShowBackOfficeNProfile As Boolean = True
    Private mblnShowProfile As Boolean
    Private mblnShowId As Boolean
    Private mblnShowSymbol As Boolean = True
    Private mblnShowSeries As Boolean = True
    Private mblnShowInstrumentType As Boolean = True
    Private mblnShowOptionType As Boolean = True
    Private mblnShowExpiryDate As Boolean
    Private mblnShowBuySell As Boolean = True
    Private mblnShowIntraDay As Boolean = True
    Private mblnShowIntraDayBuySell As Boolean = True
    Private mblnShowAggregate As Boolean
    ''' <summary>
    ''' Both disable flags only take effect through EnableFields, which runs when they are set and
    ''' on each change of exchange.
    ''' </summary>
    Private mblnDisableFields As Boolean
    Private mblnDisableBuyIntra As Boolean
    Private mblnSkipOverride As Boolean

    ''' <summary>
    ''' mstrLoginId is filled by the user search or by the own-account lock; SelectedLoginId falls
    ''' back to the account text while it is empty.
    ''' </summary>
    Private mstrAccount As String = ""
    Private mstrLoginId As String = ""
    Private mobjLoginDetails As UtilityLoginDetails
    ''' <summary>
    ''' Every exchange, market, segment, instrument and option list is filled through this object,
    ''' and the id getters and setters use it too.
    ''' </summary>
    Private mobjEMS As UtilityEMS = UtilityEMS.GetInstance
    ''' <summary>
    ''' Both search forms are made when first needed and then reused. They are non-modal, so results
    ''' come back through their SelectionFinished events.
    ''' </summary>
    Private WithEvents mobjFrmUserSearch As Search.frmUserSearch
    Private WithEvents mobjFrmProfileSearch As Search.frmProfileSearch

    ''' <summary>
    ''' The first FillEMSCombos can find the login's lists still unknown; OnLoad then fills the
    ''' combos when the control is first shown.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        FillEMSCombos()
    End Sub

    Private Sub InitializeComponent()
        rdoGroup.Text = "Group"
        rdoGroup.Name = "rdoGroup"
        rdoGroup.Checked = True
        rdoIndividual.Text = "Individual"
        rdoIndividual.Name = "rdoIndividual"
        cboExchange.Name = "cboExchange"
        cboMarket.Name = "cboMarket"
        cboSegment.Name = "cboSegment"
        cboExchange.DropDownStyle = ComboBoxStyle.DropDownList
        cboMarket.DropDownStyle = ComboBoxStyle.DropDownList
        cboSegment.DropDownStyle = ComboBoxStyle.DropDownList
        txtAccount.Name = "txtAccount"
        btnAccountSearch.Name = "btnAccountSearch"
        btnAccountSearch.Text = "..."
        txtProfile.Name = "txtProfile"
        btnProfileSearch.Name = "btnProfileSearch"
        btnProfileSearch.Text = "..."
        txtId.Name = "txtId"
        txtSymbol.Name = "txtSymbol"
        txtSymbol.CharacterCasing = CharacterCasing.Upper
        txtSeries.Name = "txtSeries"
        txtSeries.CharacterCasing = CharacterCasing.Upper
        cboInstrumentType.Name = "cboInstrumentType"
        cboOptionType.Name = "cboOptionType"
        cboExpiryDate.Name = "cboExpiryDate"
        cboBuySell.Name = "cboBuySell"
        cboBuySell.DropDownStyle = ComboBoxStyle.DropDownList
        cboBuySell.Items.AddRange(New Object() {"All", BUY, SELL})
        cboBuySell.SelectedIndex = 0
        cboIntraDay.Name = "cboIntraDay"
        cboIntraDay.DropDownStyle = ComboBoxStyle.DropDownList
        cboIntraDay.Items.AddRange(New Object() {"All", ORDER_TYPE_INTRADAY, ORDER_TYPE_DELIVERY})
        cboIntraDay.SelectedIndex = 0
        chkAggregate.Name = "chkAggregate"
        chkAggregate.Text = "Aggregate"

        AddRow(Nothing, rdoGroup, rdoIndividual)
        AddRow("Exchange", cboExchange)
        AddRow("Market", cboMarket)
        AddRow("Segment", cboSegment)
        AddRow("Account", txtAccount, btnAccountSearch)
        AddRow("Profile", txtProfile, btnProfileSearch)
        AddRow("Id", txtId)
        AddRow("Symbol", txtSymbol)
        AddRow("Series", txtSeries)
        AddRow("Instrument", cboInstrumentType)
        AddRow("Option Type", cboOptionType)
        AddRow("Expiry Date", cboExpiryDate)
        AddRow("Buy/Sell", cboBuySell)
        AddRow("Intraday", cboIntraDay)
        AddRow(Nothing, chkAggregate)
        Me.Size = New Size(245, 262)
        ArrangeRows()
    End Sub

    ''' <summary>
    ''' A Nothing caption makes a row with no label. Row arrays always hold three slots, so a row
    ''' without a button keeps Nothing in the third slot, which ArrangeRows tests for.
    ''' </summary>
    Private Sub AddRow(ByVal pstrCaption As String, ByVal pobjInput As Control, Optional ByVal pobjButton As Control = Nothing)
        Dim lobjLabel As New Label
        lobjLabel.Text = pstrCaption
        lobjLabel.Visible = pstrCaption IsNot Nothing
        lobjLabel.Width = LABEL_WIDTH
        Me.Controls.Add(lobjLabel)
        Me.Controls.Add(pobjInput)
        If pobjButton IsNot Nothing Then Me.Controls.Add(pobjButton)
        ' Slot 1, the input, is what IsRowShown keys on; slot 0 is the label and slot 2 the button
        ' or rdoIndividual.
        mobjRows.Add(New Control() {lobjLabel, pobjInput, pobjButton})
    End Sub

#Region "Layout"

    ''' <summary>
    ''' The row is matched by its input's Name, so each input needs a distinct Name. Exchange and
    ''' market share one flag, and buy/sell and intraday each need the pair flag as well.
    ''' </summary>
    Private Function IsRowShown(ByVal pobjInput As Control) As Boolean
        Select Case pobjInput.Name
            Case rdoGroup.Name : Return mblnShowUserTypeSelection
            Case cboExchange.Name, cboMarket.Name : Return mblnShowExchange
            Case cboSegment.Name : Return mblnShowSegment
            Case txtAccount.Name : Return mblnShowAccount
            Case txtProfile.Name : Return mblnShowProfile
            Case txtId.Name : Return mblnShowId
            Case txtSymbol.Name : Return mblnShowSymbol
            Case txtSeries.Name : Return mblnShowSeries
            Case cboInstrumentType.Name : Return mblnShowInstrumentType
            Case cboOptionType.Name : Return mblnShowOptionType
            Case cboExpiryDate.Name : Return mblnShowExpiryDate
            Case cboBuySell.Name : Return mblnShowIntraDayBuySell AndAlso mblnShowBuySell
            Case cboIntraDay.Name : Return mblnShowIntraDayBuySell AndAlso mblnShowIntraDay
            Case chkAggregate.Name : Return mblnShowAggregate
        End Select
        ' An input with no case here is always shown.
        Return True
    End Function

    ''' <summary>Stacks the shown rows from the top; the search buttons show with ShowBackOfficeNProfile.</summary>
    Private Sub ArrangeRows()
        ' Rows are placed top-down from a 4-pixel margin. A hidden row is still moved to the
        ' current top, but it is invisible and does not advance lintTop.
        Dim lintTop As Integer = 4
        Dim lintInputLeft As Integer
        For Each lobjRow As Control() In mobjRows
            Dim lblnShown As Boolean = IsRowShown(lobjRow(1))
            ' The space for a button is kept only for real search buttons and only while
            ' ShowBackOfficeNProfile is on; rdoIndividual never counts as one.
            Dim lblnButton As Boolean = lobjRow(2) IsNot Nothing AndAlso lobjRow(2) IsNot rdoIndividual AndAlso mblnShowBackOfficeNProfile
            ' In VB a Nothing caption compares equal to "", so caption-less rows never show their
            ' label.
            lobjRow(0).Visible = lblnShown AndAlso lobjRow(0).Text <> ""
            lobjRow(1).Visible = lblnShown
            lintInputLeft = If(lobjRow(0).Text <> "", LABEL_WIDTH + 4, 4)
            lobjRow(0).Location = New Point(4, lintTop + 3)
            lobjRow(1).Location = New Point(lintInputLeft, lintTop)
            ' With the default width of 245, a captioned row with a button gets 245 − 90 − 6 − 28
            ' = 121 pixels, one without a button 149, and a caption-less row 235. The width never
            ' goes below 40.
            lobjRow(1).Width = Math.Max(40, Me.Width - lintInputLeft - 6 - If(lblnButton, BUTTON_WIDTH + 2, 0))
            ' The group row overrides the computed width: rdoGroup is 100 pixels wide and
            ' rdoIndividual starts at x = 110 on the same line.
            If lobjRow(2) Is rdoIndividual Then
                lobjRow(1).Width = 100
                rdoIndividual.Location = New Point(110, lintTop)
                rdoIndividual.Visible = lblnShown
            ElseIf lobjRow(2) IsNot Nothing Then
                ' When buttons are off, the input already spans the full width, so the hidden
                ' button is simply placed past its right edge.
                lobjRow(2).Visible = lblnShown AndAlso lblnButton
                lobjRow(2).Bounds = New Rectangle(lobjRow(1).Right + 2, lintTop, BUTTON_WIDTH, 21)
            End If
            If lblnShown Then lintTop += ROW_HEIGHT
        Next
    End Sub

    ''' <summary>A control made before the login's EMS lists were known fills its combos when first shown.</summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' An empty exchange list means the constructor's fill found no lists yet, or failed;
        ' otherwise the fill is not repeated.
        If cboExchange.Items.Count = 0 Then FillEMSCombos()
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' The base resize runs first so that Me.Width is current when the row widths are computed from
    ''' it.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        ArrangeRows()
    End Sub

    ''' <summary>
    ''' With DisableFields the contract fields, and with DisableBuyIntra the buy/sell and intraday
    ''' combos, take input only once an exchange is chosen.
    ''' </summary>
    Private Sub EnableFields()
        ' "0" covers both the "All" entry and no selection at all.
        Dim lblnExchangeChosen As Boolean = SelectedExchangeId <> "0"
        For Each lobjControl As Control In New Control() {txtSymbol, txtSeries, cboInstrumentType, cboOptionType, cboExpiryDate}
            ' For example, with DisableFields on and "All" chosen, all five contract inputs are
            ' disabled; with the flag off they stay enabled whatever the exchange.
            lobjControl.Enabled = lblnExchangeChosen OrElse Not mblnDisableFields
        Next
        cboBuySell.Enabled = lblnExchangeChosen OrElse Not mblnDisableBuyIntra
        ' Intraday always shares the enabled state of buy/sell.
        cboIntraDay.Enabled = cboBuySell.Enabled
    End Sub

#End Region

#Region "Show and behaviour flags"

    ''' <summary>
    ''' The field is passed by reference, so every Show* setter stores its flag and re-lays the rows
    ''' in one call.
    ''' </summary>
    Private Sub SetShow(ByRef pblnField As Boolean, ByVal pblnValue As Boolean)
        pblnField = pblnValue
        ArrangeRows()
    End Sub

    ''' <summary>
    ''' Shows the Group/Individual radio row.
    ''' </summary>
    Public Property ShowUserTypeSelection() As Boolean
        Get
            Return mblnShowUserTypeSelection
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowUserTypeSelection, value)
        End Set
    End Property

    ''' <summary>Shows the exchange and market rows.</summary>
    Public Property ShowExchange() As Boolean
        Get
            Return mblnShowExchange
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowExchange, value)
        End Set
    End Property

    Public Property ShowSegment() As Boolean
        Get
            Return mblnShowSegment
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowSegment, value)
        End Set
    End Property

    Public Property ShowAccount() As Boolean
        Get
            Return mblnShowAccount
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowAccount, value)
        End Set
    End Property

    ''' <summary>Shows the buttons that open the user (back-office id) and profile searches.</summary>
    Public Property ShowBackOfficeNProfile() As Boolean
        Get
            Return mblnShowBackOfficeNProfile
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowBackOfficeNProfile, value)
        End Set
    End Property

    ''' <summary>
    ''' Off by default; the profile search button also needs ShowBackOfficeNProfile.
    ''' </summary>
    Public Property ShowProfile() As Boolean
        Get
            Return mblnShowProfile
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowProfile, value)
        End Set
    End Property

    ''' <summary>
    ''' Off by default.
    ''' </summary>
    Public Property ShowId() As Boolean
        Get
            Return mblnShowId
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowId, value)
        End Set
    End Property

    Public Property ShowSymbol() As Boolean
        Get
            Return mblnShowSymbol
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowSymbol, value)
        End Set
    End Property

    Public Property ShowSeries() As Boolean
        Get
            Return mblnShowSeries
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowSeries, value)
        End Set
    End Property

    Public Property ShowInstrumentType() As Boolean
        Get
            Return mblnShowInstrumentType
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowInstrumentType, value)
        End Set
    End Property

    Public Property ShowOptionType() As Boolean
        Get
            Return mblnShowOptionType
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowOptionType, value)
        End Set
    End Property

    ''' <summary>
    ''' Off by default; its list comes only from the ExpiryDates setter.
    ''' </summary>
    Public Property ShowExpiryDate() As Boolean
        Get
            Return mblnShowExpiryDate
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowExpiryDate, value)
        End Set
    End Property

    ''' <summary>
    ''' Needs ShowIntraDayBuySell as well to be shown.
    ''' </summary>
    Public Property ShowBuySell() As Boolean
        Get
            Return mblnShowBuySell
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowBuySell, value)
        End Set
    End Property

    ''' <summary>
    ''' Needs ShowIntraDayBuySell as well to be shown.
    ''' </summary>
    Public Property ShowIntraDay() As Boolean
        Get
            Return mblnShowIntraDay
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowIntraDay, value)
        End Set
    End Property

    ''' <summary>The row pair of buy/sell and intraday; each of the two also needs its own flag.</summary>
    Public Property ShowIntraDayBuySell() As Boolean
        Get
            Return mblnShowIntraDayBuySell
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowIntraDayBuySell, value)
        End Set
    End Property

    ''' <summary>
    ''' Off by default.
    ''' </summary>
    Public Property ShowAggregate() As Boolean
        Get
            Return mblnShowAggregate
        End Get
        Set(ByVal value As Boolean)
            SetShow(mblnShowAggregate, value)
        End Set
    End Property

    ''' <summary>
    ''' Setting it applies at once to the current exchange choice.
    ''' </summary>
    Public Property DisableFields() As Boolean
        Get
            Return mblnDisableFields
        End Get
        Set(ByVal value As Boolean)
            mblnDisableFields = value
            EnableFields()
        End Set
    End Property

    Public Property DisableBuyIntra() As Boolean
        Get
            Return mblnDisableBuyIntra
        End Get
        Set(ByVal value As Boolean)
            mblnDisableBuyIntra = value
            EnableFields()
        End Set
    End Property

    ''' <summary>True keeps the account free for a user whom LoginDetails would hold to his own id.</summary>
    Public Property SkipOverride() As Boolean
        Get
            Return mblnSkipOverride
        End Get
        Set(ByVal value As Boolean)
            mblnSkipOverride = value
        End Set
    End Property

#End Region

#Region "Defaults"

    ''' <summary>The account RefreshControls puts back.</summary>
    Public Property Account() As String
        Get
            Return mstrAccount
        End Get
        Set(ByVal value As String)
            ' Nothing is stored as "". The account box is not changed until RefreshControls.
            mstrAccount = If(value, "")
        End Set
    End Property

    Public Property Aggregate() As Boolean
        Get
            Return chkAggregate.Checked
        End Get
        Set(ByVal value As Boolean)
            chkAggregate.Checked = value
        End Set
    End Property

    Public Property Group() As Boolean
        Get
            Return rdoGroup.Checked
        End Get
        Set(ByVal value As Boolean)
            ' Both radio buttons sit directly in this control, so checking one unchecks the other;
            ' setting False only unchecks Group and leaves Individual as it is.
            rdoGroup.Checked = value
        End Set
    End Property

    Public Property Individual() As Boolean
        Get
            Return rdoIndividual.Checked
        End Get
        Set(ByVal value As Boolean)
            rdoIndividual.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' The logged-in user. A normal or NRI user without sub-users can list only his own account,
    ''' so it is filled in and locked unless SkipOverride is set.
    ''' </summary>
    Public Property LoginDetails() As UtilityLoginDetails
        Get
            Return mobjLoginDetails
        End Get
        Set(ByVal value As UtilityLoginDetails)
            mobjLoginDetails = value
            ApplyLoginDetails()
        End Set
    End Property

    ''' <summary>
    ''' The account is locked only when a login is known, SkipOverride is off, UserType is numeric
    ''' and equals the normal or NRI type, and the user has no sub-users. In every other case the
    ''' box and the button are re-enabled, but their text is kept.
    ''' </summary>
    Private Sub ApplyLoginDetails()
        Dim lblnOwnAccountOnly As Boolean = False
        ' IsNumeric guards the CInt below, so a non-numeric user type leaves the account free
        ' instead of throwing.
        If mobjLoginDetails IsNot Nothing AndAlso Not mblnSkipOverride AndAlso IsNumeric(mobjLoginDetails.UserType) Then
            lblnOwnAccountOnly = (CInt(mobjLoginDetails.UserType) = Constants.UserBean.USER_TYPE_NORMAL OrElse _
                CInt(mobjLoginDetails.UserType) = Constants.UserBean.USER_TYPE_NRI) AndAlso Not mobjLoginDetails.HasSubUsers
        End If
        If lblnOwnAccountOnly Then
            ' The text is set before the login id because the TextChanged handler clears
            ' mstrLoginId; in the other order the id would be lost.
            txtAccount.Text = mobjLoginDetails.UserBackOfficeId
            mstrLoginId = mobjLoginDetails.UserLoginId
        End If
        txtAccount.Enabled = Not lblnOwnAccountOnly
        btnAccountSearch.Enabled = Not lblnOwnAccountOnly
    End Sub

    ''' <summary>Fills the exchange, market and segment combos from the login's EMS lists (once they are known).</summary>
    Private Sub FillEMSCombos()
        Try
            ' With no known exchange ids the combo stays empty, which lets OnLoad try again.
            If mobjEMS.ValidExhangeIDs Is Nothing Then Exit Sub
            mobjEMS.FillExchangeCombo(cboExchange)
            ' An empty list makes this line throw, and the catch below only logs the error. A
            ' change of index raises SelectedIndexChanged, which refills markets, segments and
            ' contract lists.
            cboExchange.SelectedIndex = 0
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in FillEMSCombos : " & ex.Message)
        End Try
    End Sub

    ''' <summary>Puts every field back to its default, ready for the caller's new filter.</summary>
    Public Sub RefreshControls()
        ' Refilling the exchanges resets the market and segment through the exchange handler. The
        ' group/individual choice and the aggregate box are left as they are.
        FillEMSCombos()
        ' This raises TextChanged and clears any picked login id; the ApplyLoginDetails call at
        ' the end puts the locked user's account and id back over it.
        txtAccount.Text = mstrAccount
        txtProfile.Text = ""
        txtId.Text = ""
        txtSymbol.Text = ""
        txtSeries.Text = ""
        cboInstrumentType.Text = ""
        cboOptionType.Text = ""
        cboExpiryDate.Text = ""
        cboBuySell.SelectedIndex = 0
        cboIntraDay.SelectedIndex = 0
        ApplyLoginDetails()
    End Sub

    Public Sub setFocusOnExchange()
        cboExchange.Focus()
    End Sub

#End Region

#Region "Exchange, market and segment"

    ''' <summary>
    ''' The shown names; the Selected*Id properties give the ids instead.
    ''' </summary>
    Public Property selectedExchange() As String
        Get
            Return cboExchange.Text
        End Get
        Set(ByVal value As String)
            cboExchange.Text = value
        End Set
    End Property

    Public Property selectedMarket() As String
        Get
            Return cboMarket.Text
        End Get
        Set(ByVal value As String)
            cboMarket.Text = value
        End Set
    End Property

    Public Property selectedSegment() As String
        Get
            Return cboSegment.Text
        End Get
        Set(ByVal value As String)
            cboSegment.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The setter hands the id to mobjEMS to select the matching entry.
    ''' </summary>
    Public Property SelectedExchangeId() As String
        Get
            ' Index 0 is "All".
            If cboExchange.SelectedIndex <= 0 Then Return "0"
            Return mobjEMS.GetExchangeId(cboExchange)
        End Get
        Set(ByVal value As String)
            mobjEMS.SetExchangeId(cboExchange, value)
        End Set
    End Property

    Public Property SelectedMarketId() As String
        Get
            ' Index 0 is "All".
            If cboMarket.SelectedIndex <= 0 Then Return "0"
            Return mobjEMS.GetMarketId(cboMarket)
        End Get
        Set(ByVal value As String)
            mobjEMS.SetMarketId(cboMarket, value)
        End Set
    End Property

    Public Property SelectedSegmentId() As String
        Get
            ' Index 0 is "All".
            If cboSegment.SelectedIndex <= 0 Then Return "0"
            Return mobjEMS.GetSegmentId(cboSegment)
        End Get
        Set(ByVal value As String)
            mobjEMS.SetSegmentId(cboSegment, value)
        End Set
    End Property

    ''' <summary>The markets and segments follow the exchange; "All" offers every one.</summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' The market and segment move back to their first entries whenever an exchange is chosen.
        Try
            mobjEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment)
            If cboMarket.Items.Count > 0 Then cboMarket.SelectedIndex = 0
            If cboSegment.Items.Count > 0 Then cboSegment.SelectedIndex = 0
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in cboExchange_SelectedIndexChanged : " & ex.Message)
        End Try
        ' These two calls run even after a failed cascade, so the contract lists and the enabled
        ' state always follow the new exchange.
        FillContractCombos()
        EnableFields()
    End Sub

    ''' <summary>
    ''' Changing the market narrows the instrument names as well, since they are filled for both the
    ''' exchange and the market.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        FillContractCombos()
    End Sub

    Private Sub cboInstrumentType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInstrumentType.SelectedIndexChanged
        Try
            ' The option types are narrowed to the chosen instrument here, while
            ' FillContractCombos fills them with no instrument.
            mobjEMS.FillOptionTypesBasedOnExchange(cboOptionType, SelectedExchangeId, cboInstrumentType.Text, True)
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in cboInstrumentType_SelectedIndexChanged : " & ex.Message)
        End Try
    End Sub

    ''' <summary>Instrument names and option types offered for the chosen exchange and market.</summary>
    Private Sub FillContractCombos()
        Try
            mobjEMS.FillInstrumentNamesBasedOnExchangeNMarket(cboInstrumentType, SelectedExchangeId, SelectedMarketId, True)
            ' The instrument is passed as "", so each exchange or market change resets the option
            ' types to the exchange-wide list.
            mobjEMS.FillOptionTypesBasedOnExchange(cboOptionType, SelectedExchangeId, "", True)
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in FillContractCombos : " & ex.Message)
        End Try
    End Sub

    ''' <summary>The typed instrument, option type or expiry date is completed from, and held to, the combo's list.</summary>
    Private Sub ContractCombo_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cboInstrumentType.KeyUp, cboOptionType.KeyUp, cboExpiryDate.KeyUp
        ' Shared by all three contract combos; the sender tells which combo to complete.
        AutoCompleteCombo_KeyUp(CType(sender, ComboBox), e)
    End Sub

    Private Sub ContractCombo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInstrumentType.Leave, cboOptionType.Leave, cboExpiryDate.Leave
        AutoCompleteCombo_Leave(CType(sender, ComboBox))
    End Sub

#End Region

#Region "Account and profile"

    Public Property SelectedAccount() As String
        Get
            ' The value is trimmed on reading only; the setter stores the text as given.
            Return txtAccount.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtAccount.Text = value
        End Set
    End Property

    ''' <summary>The login id of the user picked in the user search; a typed account is its own login id.</summary>
    Public ReadOnly Property SelectedLoginId() As String
        Get
            ' A typed account has no separate login id, so the trimmed account text stands in for
            ' it.
            If mstrLoginId <> "" Then Return mstrLoginId
            Return SelectedAccount
        End Get
    End Property

    Private Sub txtAccount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccount.TextChanged
        ' Fires on programmatic changes too, so callers setting the account text must set any
        ' login id after it, as the search handler and ApplyLoginDetails do.
        mstrLoginId = ""
    End Sub

    Public Property SelectedProfileName() As String
        Get
            Return txtProfile.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtProfile.Text = value
        End Set
    End Property

    Private Sub btnAccountSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccountSearch.Click
        ' A form closed by the user is disposed, so a new one is made; a hidden one is shown
        ' again.
        If mobjFrmUserSearch Is Nothing OrElse mobjFrmUserSearch.IsDisposed Then mobjFrmUserSearch = New Search.frmUserSearch
        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Show()
    End Sub

    Private Sub mobjFrmUserSearch_SelectionFinished(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs) Handles mobjFrmUserSearch.SelectionFinished
        If e.Users IsNot Nothing AndAlso e.Users.Count > 0 Then
            ' MultiSelect is off, so only a single picked user is read. Its account and login id
            ' are set in that order because of TextChanged.
            Dim lobjUser As Search.SearchedUser = CType(e.Users.Item(1), Search.SearchedUser)
            txtAccount.Text = lobjUser.BackOfficeId
            mstrLoginId = lobjUser.LoginId
        End If
        ' The form is hidden, not closed, so it can be reused, even when nothing was picked.
        mobjFrmUserSearch.Hide()
    End Sub

    Private Sub btnProfileSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProfileSearch.Click
        ' Works like the account search, but fills only the profile text.
        If mobjFrmProfileSearch Is Nothing OrElse mobjFrmProfileSearch.IsDisposed Then mobjFrmProfileSearch = New Search.frmProfileSearch
        mobjFrmProfileSearch.MultiSelect = False
        mobjFrmProfileSearch.Show()
    End Sub

    Private Sub mobjFrmProfileSearch_SelectionFinished(ByVal sender As Object, ByVal e As Search.ProfileSearchEventArgs) Handles mobjFrmProfileSearch.SelectionFinished
        If e.Profiles IsNot Nothing AndAlso e.Profiles.Count > 0 Then
            txtProfile.Text = CType(e.Profiles.Item(1), Search.SearchedProfile).ProfileName
        End If
        mobjFrmProfileSearch.Hide()
    End Sub

#End Region

#Region "Record and contract fields"

    Public Property SelectedId() As String
        Get
            Return txtId.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtId.Text = value
        End Set
    End Property

    Public Property SelectedSymbol() As String
        Get
            Return txtSymbol.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtSymbol.Text = value
        End Set
    End Property

    Public Property SelectedSeries() As String
        Get
            Return txtSeries.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtSeries.Text = value
        End Set
    End Property

    Public Property SelectedInstrumentName() As String
        Get
            Return cboInstrumentType.Text.Trim()
        End Get
        Set(ByVal value As String)
            cboInstrumentType.Text = value
        End Set
    End Property

    Public Property SelectedOptionType() As String
        Get
            Return cboOptionType.Text.Trim()
        End Get
        Set(ByVal value As String)
            cboOptionType.Text = value
        End Set
    End Property

    ''' <summary>The expiry dates offered, as shown (dd-MMM-yyyy).</summary>
    Public Property ExpiryDates() As String()
        Get
            ' An empty combo gives a zero-length array (upper bound −1). CopyTo into a String
            ' array needs string items, which is what the setter adds.
            Dim lstrDates(cboExpiryDate.Items.Count - 1) As String
            cboExpiryDate.Items.CopyTo(lstrDates, 0)
            Return lstrDates
        End Get
        Set(ByVal value As String())
            ' Replaces the whole list; Nothing leaves it empty.
            cboExpiryDate.Items.Clear()
            If value IsNot Nothing Then cboExpiryDate.Items.AddRange(value)
        End Set
    End Property

    Public Property SelectedDisplayExpiryDate() As String
        Get
            Return cboExpiryDate.Text.Trim()
        End Get
        Set(ByVal value As String)
            cboExpiryDate.Text = value
        End Set
    End Property

    ''' <summary>The chosen expiry date as the masters store it; "0" when none is chosen or it is unknown.</summary>
    Public ReadOnly Property SelectedLongExpiryDate() As String
        Get
            ' Nothing typed gives "0" without a lookup, and any failed lookup also gives "0", so
            ' callers never see an exception.
            If SelectedDisplayExpiryDate = "" Then Return "0"
            Try
                ' CInt is safe on the exchange id because SelectedExchangeId returns "0" when no
                ' exchange is chosen.
                Return UtilityScript.GetInstance.GetLongExpiryDateForScript(CInt(SelectedExchangeId), SelectedDisplayExpiryDate, SelectedMarketId)
            Catch ex As Exception
                System.Diagnostics.Debug.WriteLine("Error in SelectedLongExpiryDate : " & ex.Message)
                Return "0"
            End Try
        End Get
    End Property

    ''' <summary>Tokens of the masters' equity securities of the chosen exchange and symbol.</summary>
    Public ReadOnly Property SelectedSecurityTokens() As Long()
        Get
            Return GetTokens(True)
        End Get
    End Property

    ''' <summary>Tokens of the masters' contracts of the chosen exchange, market and symbol.</summary>
    Public ReadOnly Property SelectedContractTokens() As Long()
        Get
            Return GetTokens(False)
        End Get
    End Property

    Private Function GetTokens(ByVal pblnSecurities As Boolean) As Long()
        Dim lobjTokens As New List(Of Long)
        ' Tokens are fetched only when a symbol, an exchange and a market are all chosen, and the
        ' market's equity test matches the request. For example, an equity market asked for
        ' contract tokens gives an empty array.
        If SelectedSymbol <> "" AndAlso SelectedExchangeId <> "0" AndAlso SelectedMarketId <> "0" AndAlso _
            (SelectedMarketId = MKT_EQUITY_VALUE) = pblnSecurities Then
            Dim lobjScripts As Utilities.ScriptCollection = UtilityScript.GetInstance.GetScrips(CInt(SelectedExchangeId), CInt(SelectedMarketId), SelectedSymbol)
            For lintIndex As Integer = 0 To lobjScripts.Count - 1
                lobjTokens.Add(lobjScripts.Item(lintIndex).Token)
            Next
        End If
        ' Always returns an array, never Nothing; each property read queries the scripts again.
        Return lobjTokens.ToArray()
    End Function

#End Region

#Region "Buy/sell, intraday, group and aggregate"

    ''' <summary>"0" all, General.Buy "1", General.Sell "2".</summary>
    Public Property SelectedBuySell() As String
        Get
            ' The result is the index itself, so the item order set in InitializeComponent must
            ' stay "All", BUY, SELL.
            Return CStr(cboBuySell.SelectedIndex)
        End Get
        Set(ByVal value As String)
            ' The accepted value is used directly as the index; any other value, Nothing included,
            ' selects "All".
            cboBuySell.SelectedIndex = If(value = BUY_VALUE OrElse value = SELL_VALUE, CInt(value), 0)
        End Set
    End Property

    ''' <summary>"" all, General.ORDER_TYPE_INTRADAY_VALUE or ORDER_TYPE_DELIVERY_VALUE.</summary>
    Public ReadOnly Property SelectDay() As String
        Get
            ' Index 0 ("All") or no selection falls through to "".
            Select Case cboIntraDay.SelectedIndex
                Case 1 : Return ORDER_TYPE_INTRADAY_VALUE
                Case 2 : Return ORDER_TYPE_DELIVERY_VALUE
            End Select
            Return ""
        End Get
    End Property

    Public ReadOnly Property SelectedGroup() As String
        Get
            ' YESNO_N also results when neither radio button is checked.
            Return If(rdoGroup.Checked, YESNO_Y, YESNO_N)
        End Get
    End Property

    Public ReadOnly Property SelectedAggregate() As String
        Get
            Return If(chkAggregate.Checked, YESNO_Y, YESNO_N)
        End Get
    End Property

#End Region

End Class
