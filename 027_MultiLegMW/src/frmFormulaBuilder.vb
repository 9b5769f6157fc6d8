' Lets a user build an arithmetic formula from per-leg market-data columns and operators, check
' it, and then either send it to the server as an add or edit, or pass it back to the host through
' the SaveLocal event. Load fills the leg, operator and column combos. When FormulaID is not -1
' and LoadFromLocal is False, Load first fetches the stored formula with CallPreEdit, then copies
' values into the controls. Save runs ValidateFormula, which also finds the highest leg number
' used; that number plus one is stored as the leg count. FormulaID, LoadFromLocal and the other
' properties must be set before Load runs, because Load branches on them.
Imports Constants.UserConstants
Imports Constants.Formula
Imports System.Web
Imports GUI
Imports RecordSplitter
Imports DataForStocks
Imports Utilities.UtilitiesHelper
Imports LoginBackOfficeIdControl
Imports Search

Public Class frmFormulaBuilder

    ''' <summary>
    ''' Upper bound of the leg combo; the loop in Load adds 0 To 9, which is ten entries including
    ''' leg 0.
    ''' </summary>
    Private mintLegs As Integer = 9
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' The value -1 marks a new formula; any other value means edit, and Load,
    ''' PopulateControlWithValues and btnSave_Click all branch on it.
    ''' </summary>
    Private mIntFormulaID As Integer = -1
    Private mstrFormulaName As String
    Private mstrFormula As String
    ''' <summary>
    ''' When editing, this is used as the leg combo's selected index; btnSave_Click resets it to 0
    ''' and ValidateFormula raises it to the highest leg number in the formula.
    ''' </summary>
    Private mintNoOfLegs As Integer
    ''' <summary>
    ''' Row state read from the server in CallPreEdit and sent back unchanged with an edit request.
    ''' </summary>
    Private mintRowState As Integer
    Private mstrBackOfficeId As String
    Private mobjUtilityLoginDetails As UtilityLoginDetails
    Private mobjFrmUserSearch As frmUserSearch
    Private mblnLoadFromLocal As Boolean
    ''' <summary>
    ''' Read only in local mode when saving a new formula, to reject duplicate names, so the host
    ''' must set it before that save.
    ''' </summary>
    Private mobjFormulaColl As ArrayList
    ''' <summary>
    ''' Shared by every instance; ListColoumn reads it only the first time it builds its cached
    ''' column array.
    ''' </summary>
    Public Shared mblnIS_Use As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property FormulaID() As Integer
        Get
            Return mIntFormulaID
        End Get
        Set(ByVal Value As Integer)
            mIntFormulaID = Value
        End Set
    End Property

    Public Property FormulaName() As String
        Get
            Return mstrFormulaName
        End Get
        Set(ByVal Value As String)
            mstrFormulaName = Value
        End Set
    End Property

    Public Property Formula() As String
        Get
            Return mstrFormula
        End Get
        Set(ByVal Value As String)
            mstrFormula = Value
        End Set
    End Property

    Public Property NoOfLegs() As Integer
        Get
            Return mintNoOfLegs
        End Get
        Set(ByVal Value As Integer)
            mintNoOfLegs = Value
        End Set
    End Property

    Public Property RowState() As Integer
        Get
            Return mintRowState
        End Get
        Set(ByVal Value As Integer)
            mintRowState = Value
        End Set
    End Property

    Public Property LoadFromLocal() As Boolean
        Get
            Return mblnLoadFromLocal
        End Get
        Set(ByVal Value As Boolean)
            mblnLoadFromLocal = Value
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            mstrBackOfficeId = Value
        End Set
    End Property
    Public WriteOnly Property FormulaCollection() As ArrayList
        Set(ByVal Value As ArrayList)
            mobjFormulaColl = Value
        End Set
    End Property

    ''' <summary>
    ''' Raised in local mode instead of calling the server; the host receives the new or edited
    ''' FormulaData.
    ''' </summary>
    Public Event SaveLocal(ByVal lobjFormulaData As FormulaData)
    ''' <summary>
    ''' Raised by the Close button and again by the Closing handler, so one click on Close raises it
    ''' twice.
    ''' </summary>
    Public Event Cancel()

#Region "Page Level Load Event Handlers"

    Private Sub frmFormulaBuilder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGetDataForStocks = GetDataForStocks.GetInstance
        mobjUtilityLoginDetails = UtilityLoginDetails.GETInstance
        Me.BackOffice1.LoginDetails = mobjUtilityLoginDetails
        Dim lintCounter As Integer
        ' Items are the integers 0 to 9; a leg's combo text is what btnAdd_Click writes into the
        ' formula.
        For lintCounter = 0 To mintLegs
            Me.cboLegs.Items.Add(lintCounter)
        Next
        ' Edit in server mode: CallPreEdit fills the fields and may replace the leg list, and a
        ' False result closes the form before the other combos are filled.
        If Me.FormulaID <> -1 Then
            If Not mblnLoadFromLocal Then
                If Not Me.CallPreEdit() Then
                    Me.Close()
                    Exit Sub
                End If
            End If
        End If
        ' "text" binds to Column.text, so the combo shows the display label while SelectedItem
        ' stays the whole Column.
        Me.cboOperator.DisplayMember = "text"
        Dim i As Int16
        For i = 0 To ListOpretar.listOpretar.Length - 1
            Dim lobjColunm As Column
            lobjColunm = ListOpretar.listOpretar(i)
            Me.cboOperator.Items.Add(lobjColunm)
        Next
        Me.cboColoumns.DisplayMember = "text"
        Dim j As Int16
        For j = 0 To ListColoumn.listColumn.Length - 1
            Dim lobjColunm As Column
            lobjColunm = ListColoumn.listColumn(j)
            Me.cboColoumns.Items.Add(lobjColunm)
        Next
        ' Must come after the combos are filled, because for a new formula it sets SelectedIndex 0
        ' on each of them.
        Me.PopulateControlWithValues()
        If mobjFrmUserSearch Is Nothing Then
            mobjFrmUserSearch = New frmUserSearch()
        End If
        ' New formula with user type 3 enables picking another user; types 1 and 2 may type a
        ' name; editing, or any other type, locks user search, back office and name.
        If mIntFormulaID = -1 AndAlso mobjUtilityLoginDetails.UserType = 3 Then
            Me.btnUserSearch.Enabled = True
        ElseIf mIntFormulaID = -1 AndAlso _
              (mobjUtilityLoginDetails.UserType = 1 _
              OrElse mobjUtilityLoginDetails.UserType = 2) Then

            Me.txtFormulaName.Enabled = True
        Else
            Me.btnUserSearch.Enabled = False
            Me.BackOffice1.Enabled = False
            Me.txtFormulaName.Enabled = False
        End If
        ' Added on every Load and removed again in the Closing handler.
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
    End Sub

    ''' <summary>
    ''' Resets the inputs for a new formula or shows the stored values when editing; the back office
    ''' id comes from the login for new formulas and from the stored formula otherwise.
    ''' </summary>
    Private Sub PopulateControlWithValues()
        If mIntFormulaID = -1 Then
            Me.txtFormula.Text = ""
            Me.txtFormulaName.Text = ""
            Me.cboOperator.SelectedIndex = 0
            Me.cboColoumns.SelectedIndex = 0
            Me.cboLegs.SelectedIndex = 0
            Me.BackOffice1.SetTxtBackOfficeId = mobjUtilityLoginDetails.UserBackOfficeId
        Else
            Me.txtFormula.Text = mstrFormula
            Me.txtFormulaName.Text = mstrFormulaName
            ' Uses the value set through NoOfLegs as a list index, so it must be below the item
            ' count or the assignment throws.
            Me.cboLegs.SelectedIndex = mintNoOfLegs
            Me.BackOffice1.SetTxtBackOfficeId = mstrBackOfficeId
        End If
    End Sub

#End Region

#Region "Control Events Handling"

    ''' <summary>
    ''' Appends "leg.ColumnName" with no separator; for example, leg 2 with LastTradePrice appends
    ''' "2.LastTradePrice". ValidateFormula later splits exactly this shape on the dot.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCol.Click
        Dim objCol As Column = CType(Me.cboColoumns.SelectedItem, Column)
        Dim strFinal As String = Me.cboLegs.Text & "." & objCol.Name
        Me.txtFormula.Text = Me.txtFormula.Text & strFinal
    End Sub

    Private Sub btnAddOperator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddOperator.Click
        ' Appends the operator symbol as shown; spacing and order are left to the user.
        Me.txtFormula.Text = Me.txtFormula.Text & Me.cboOperator.Text
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Me.txtFormulaName.Text.Trim = "" Then
            MessageBox.Show("Please insert Formula Name", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' Cleared so ValidateFormula recomputes the highest leg from the current text rather
            ' than from the loaded value.
            mintNoOfLegs = 0
            If Me.ValidateFormula Then
                Try
                    If Not mblnLoadFromLocal Then
                        ' Nine slots, of which indexes 0 to 3 are filled for an add and 0 to 5 for
                        ' an edit.
                        Dim lstrParamName(8) As String
                        Dim lstrPassedData(8) As String
                        Dim lstrResponse As String
                        Dim lstrURL As String
                        Dim lrecResponse As RecordSplitter.RecordHelper
                        Me.Cursor = Cursors.WaitCursor

                        lstrParamName(0) = Constants.UserConstants.PARAMUSERBACKOFFICEID
                        lstrPassedData(0) = BackOffice1.SubUserBackOfficeId()

                        lstrParamName(1) = f_Name
                        lstrPassedData(1) = Me.txtFormulaName.Text
                        lstrParamName(2) = f_FormuLa
                        ' URL-encoded so operator characters such as + and / are escaped in the
                        ' request.
                        lstrPassedData(2) = HttpUtility.UrlEncode(Me.txtFormula.Text)

                        lstrParamName(3) = f_NoofleGs
                        ' Example: for "0.LastTradePrice-2.ClosePrice", ValidateFormula leaves
                        ' mintNoOfLegs at 2, so "3" is sent.
                        lstrPassedData(3) = CStr(Me.mintNoOfLegs + 1)


                        ' An add sends only the first four parameters; an edit also sends the row
                        ' state and id obtained in CallPreEdit.
                        If mIntFormulaID = -1 Then
                            lstrURL = URL_ADD_Formula
                        Else

                            lstrURL = URL_EDIT_FORMULA
                            lstrParamName(4) = f_RowState
                            lstrPassedData(4) = mintRowState
                            lstrParamName(5) = f_Id
                            lstrPassedData(5) = mIntFormulaID
                        End If
                        lstrResponse = mobjGetDataForStocks.GetDataFromServer(lstrURL, lstrParamName, lstrPassedData, False, Nothing)
                        lrecResponse = New RecordSplitter.RecordHelper(lstrResponse)


                        ' Field 0 of the first record is a status code, where a value above 0 is
                        ' an error, and field 1 holds the message; on success the form closes
                        ' through btnClose, which raises Cancel.
                        If Convert.ToInt16(lrecResponse.getField(0, 0)) > 0 Then
                            Me.Cursor = Cursors.Default
                            MessageBox.Show(lrecResponse.getField(0, 1), "Error" & Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show(lrecResponse.getField(0, 1), "FormulaBuilder", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.btnClose.PerformClick()
                        End If

                    Else
                        Dim i As Integer
                        If mIntFormulaID = -1 Then
                            ' Only new formulas are checked; names are compared trimmed and
                            ' upper-cased, so " abc" and "ABC" count as the same.
                            For i = 0 To (mobjFormulaColl.Count - 1)
                                If CType(mobjFormulaColl(i), FormulaData).FormulaName.Trim.ToUpper = Me.txtFormulaName.Text.Trim.ToUpper Then
                                    MessageBox.Show("Formula Name Already Exists.", "FormulaBuilder", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            Next
                        End If

                        Dim lobjFormulaData As New FormulaData
                        lobjFormulaData.Id = mIntFormulaID
                        lobjFormulaData.BackOfficeId = BackOffice1.SubUserBackOfficeId
                        lobjFormulaData.NoOfLegs = mintNoOfLegs + 1 '(+1 for selected Account)
                        lobjFormulaData.FormulaName = Me.txtFormulaName.Text
                        lobjFormulaData.Formula = Me.txtFormula.Text
                        RaiseEvent SaveLocal(lobjFormulaData)
                    End If
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MessageBox.Show("Error : " & ex.Message & " occured while saving the Formula", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.Close()
                Finally
                    Me.Cursor = Cursors.Default
                End Try

            Else
                ' Shown after ValidateFormula's own message box, so the user sees two messages.
                MessageBox.Show("Error While Saveing Form.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Requests the stored formula by id and loads it into fields and controls. From record 1 it
    ''' reads field 0 as the id, 2 as the name, 3 as the formula, 4 as the top leg index, 13 as the
    ''' row state and 14 as the back office id. It returns True only when all of that succeeds. On a
    ''' server error status it hides the form and returns False, and Load then closes it.
    ''' </summary>
    Private Function CallPreEdit() As Boolean
        Dim lblnFlag As Boolean = False
        Try
            Dim lstrResponse As String
            Dim lstrParamName(4) As String
            Dim lstrPassedData(4) As String
            Dim lrecResponse As RecordSplitter.RecordHelper
            Dim lintIndex As Integer
            Dim lstrRowData() As String
            Me.Cursor = Cursors.WaitCursor
            lstrParamName(0) = f_Id
            lstrPassedData(0) = mIntFormulaID
            lstrResponse = mobjGetDataForStocks.GetDataFromServer(URL_PRE_EDIT_Formula, lstrParamName, lstrPassedData, False, Nothing)
            lrecResponse = New RecordSplitter.RecordHelper(lstrResponse)
            If Convert.ToInt16(lrecResponse.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MessageBox.Show(lrecResponse.getField(0, 1), "ERROR " & Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Hide()
            Else
                lstrRowData = lrecResponse.getRecord(1)
                mstrFormula = lstrRowData(3)
                mstrFormulaName = lstrRowData(2)
                mstrBackOfficeId = lstrRowData(14)
                Me.txtFormula.Text = lstrRowData(3)
                Me.txtFormulaName.Text = lstrRowData(2)
                Me.cboLegs.Items.Clear()
                ' Rebuilds the leg list as 0 to the stored value, replacing the fixed 0 to 9 list
                ' added by Load.
                For lintIndex = 0 To CInt(lstrRowData(4))
                    Me.cboLegs.Items.Add(lintIndex)
                Next
                ' The Int16 conversion throws on row states outside its range. The catch then
                ' returns False and Load closes the form.
                mintRowState = Convert.ToInt16(lstrRowData(13))
                mIntFormulaID = Convert.ToInt32(lstrRowData(0))
                Me.BackOffice1.SetTxtBackOfficeId = lstrRowData(14)
                lblnFlag = True
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Error : " & ex.Message & " occured trying to get list of Formulas", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            lblnFlag = False
        Finally
            Me.Cursor = Cursors.Default
        End Try
        Return lblnFlag
    End Function

    ''' <summary>
    ''' Parses the text with Evaluator and checks every variable in its postfix elements. A variable
    ''' must have the form leg.column, its column must match a Name in the column combo, and the
    ''' largest leg seen is kept in mintNoOfLegs. Any failure shows the exception message and
    ''' returns False.
    ''' </summary>
    Private Function ValidateFormula() As Boolean
        Dim lstrArray(0) As String
        lstrArray(0) = Me.txtFormula.Text

        Try
            Dim objEval As Evaluator = New Evaluator(lstrArray)
            Dim inttemp As Integer = 0


            Dim rsltElemnts() As Element

            Dim lcolFormula() As Collections.ArrayList = objEval.PostFixElements
            Dim lint As Integer
            ' Grows rsltElemnts by each postfix list's count and fills it from the first list.
            For lint = 0 To lcolFormula.Length - 1
                If Not (IsNothing(rsltElemnts)) Then
                    inttemp = rsltElemnts.Length + lcolFormula(lint).Count - 1
                Else
                    inttemp = lcolFormula(lint).Count - 1
                End If
                ReDim Preserve rsltElemnts(inttemp)

                Dim lint1 As Integer
                For lint1 = 0 To lcolFormula(0).Count - 1
                    rsltElemnts(lint1) = lcolFormula(0)(lint1)
                Next

            Next
            Dim intLoop As Integer
            ' If Evaluator returned no lists, rsltElemnts is still Nothing, so Length throws and
            ' the Catch returns False.
            For intLoop = 0 To rsltElemnts.Length - 1
                ' Elements without a variable name are not checked.
                If Not (IsNothing(rsltElemnts(intLoop).VariableName)) Then
                    Dim lstrVariable As String = rsltElemnts(intLoop).VariableName
                    Dim lstrArrayVariables As Object = Split(lstrVariable, ".")
                    Dim lblnColumnUnique As Boolean = False
                    ' Exactly one dot is required: "2.LastTradePrice" splits into two parts with
                    ' UBound 1, while "LastTradePrice" or "1.a.b" goes to the throw below.
                    If UBound(lstrArrayVariables) = 1 Then
                        ' Late-bound comparison of an Integer with the leg text; a non-numeric leg
                        ' such as "x" fails conversion and ends in the Catch.
                        If mintNoOfLegs < lstrArrayVariables(0) Then
                            mintNoOfLegs = lstrArrayVariables(0)
                        End If
                        Dim counter As Integer
                        'if you find proper column then change the value of lblnColumnUnique = true
                        For counter = 0 To Me.cboColoumns.Items.Count - 1
                            Dim ObjcolColumn As Column
                            ObjcolColumn = CType(Me.cboColoumns.Items(counter), Column)
                            ' Matches the internal Name, not the display text; both sides are
                            ' trimmed and the comparison is case-sensitive.
                            If ObjcolColumn.Name.ToString.Trim = lstrArrayVariables(1).ToString.Trim Then
                                lblnColumnUnique = True
                                Exit For
                            End If
                        Next
                        If lblnColumnUnique = False Then 'If variable is not find in defined variable the throw an error
                            Throw New Exception("Column is not Proper " & lstrArrayVariables(1))
                        Else
                            lblnColumnUnique = False
                        End If

                    Else
                        Throw New Exception("Leg is not spicify in Column " & lstrVariable)
                    End If

                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Used both for market-data columns and for operators. It holds a broadcast position, the name
    ''' written into formulas and the label shown in combos. The properties are declared without a
    ''' type, so they return Object and callers convert with ToString or late binding.
    ''' </summary>
    Public Structure Column
        Private mPositionInBC As Integer
        Private mName As String
        Private mDisplay As String
        Sub New(ByVal pPositionInBroadCast As Integer, ByVal pName As String, ByVal pDisplay As String)
            mPositionInBC = pPositionInBroadCast
            mName = pName
            mDisplay = pDisplay
        End Sub
        ReadOnly Property text()
            Get
                Return mDisplay
            End Get
        End Property
        ReadOnly Property Name()
            Get
                Return mName
            End Get
        End Property
        ReadOnly Property PositionInBC()
            Get
                Return mPositionInBC
            End Get
        End Property

    End Structure

    ''' <summary>
    ''' Builds the 27 entries on first access and caches them in a shared field, so a later change
    ''' to mblnIS_Use does not affect an array already built. Positions run 7 to 30, then 39, 44 and
    ''' 45.
    ''' </summary>
    Public Class ListColoumn
        Shared mColumns() As Column
        Public Shared ReadOnly Property listColumn() As Column()
            Get
                If mColumns Is Nothing Then

                    ReDim mColumns(26)

                    mColumns(0) = New Column(7, "VolumeTradedToday", "Volume Traded Today")
                    mColumns(1) = New Column(8, "LastTradePrice", "Last Trade Price")
                    mColumns(2) = New Column(9, "NetChangeIndicator", "Net Change Indicator")
                    mColumns(3) = New Column(10, "NetChange", "Net Change")
                    mColumns(4) = New Column(11, "NetChangePercentage", "Net Change Percentage")
                    mColumns(5) = New Column(12, "LastTradeQuantity", "Last Trade Quantity")
                    mColumns(6) = New Column(13, "LastTradeTime", "Last Trade Time")
                    mColumns(7) = New Column(14, "AverageTradePrice", "Average Trade Price")

                    ' Switches entries 8, 9, 11 and 12 between Buy/Sell and Ask/Bid names, while
                    ' entry 10 stays the same, so a formula written with one set fails validation
                    ' when the other set was cached.
                    If Not mblnIS_Use Then
                        mColumns(8) = New Column(15, "BuyQuantity", "Buy Quantity")
                        mColumns(9) = New Column(16, "BuyPrice", "Buy Price ")
                        mColumns(10) = New Column(17, "TotalBuyQuantity", "Total Buy Quantity")
                        mColumns(11) = New Column(18, "SellQuantity", "Sell Quantity")
                        mColumns(12) = New Column(19, "SellPrice", "Sell Price")
                    Else
                        'Bid & Ask Fields
                        mColumns(8) = New Column(15, "AskQty", "Ask Qty")
                        mColumns(9) = New Column(16, "AskPrice", "Ask Price ")
                        mColumns(10) = New Column(17, "TotalBuyQuantity", "Total Buy Quantity")
                        mColumns(11) = New Column(18, "BidQuantity", "Bid Qty")
                        mColumns(12) = New Column(19, "BidPrice", "Bid Price")
                    End If


                    mColumns(13) = New Column(20, "TotalSellQuantity", "Total Sell Quantity")
                    mColumns(14) = New Column(21, "ClosePrice", "Close Price")
                    mColumns(15) = New Column(22, "OpenPrice", "Open Price")
                    mColumns(16) = New Column(23, "HighPrice", "High Price")
                    mColumns(17) = New Column(24, "LowPrice", "Low Price")
                    mColumns(18) = New Column(25, "YearlyLow", "Yearly Low")
                    mColumns(19) = New Column(26, "YearlyHigh", "Yearly High")
                    mColumns(20) = New Column(27, "ValueTradedToday", "Value Traded Today")
                    mColumns(21) = New Column(28, "NumberOfTradesToday", "Number Of Trades Today")
                    mColumns(22) = New Column(29, "UpperCircuit", "Upper Circuit")
                    mColumns(23) = New Column(30, "LowerCircuit", "Lower Circuit")

                    'Derivatives
                    mColumns(24) = New Column(39, "StrikePrice", "Strike Price")
                    mColumns(25) = New Column(44, "BoardLot", "Board Lot Quantity")
                    mColumns(26) = New Column(45, "DaysToExpire", "Days To Expire")

                End If
                Return mColumns
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Six operator entries whose position equals their index; the private constructor leaves the
    ''' shared property as the only way in.
    ''' </summary>
    Private Class ListOpretar
        Shared mOpretar() As Column
        Private Sub New()
            'published only thru a shared read only propery
        End Sub
        Public Shared ReadOnly Property listOpretar() As Column()
            Get
                If mOpretar Is Nothing Then

                    ReDim mOpretar(5)

                    mOpretar(0) = New Column(0, "+", "+")
                    mOpretar(1) = New Column(1, "-", "-")
                    mOpretar(2) = New Column(2, "*", "*")
                    mOpretar(3) = New Column(3, "/", "/")
                    mOpretar(4) = New Column(4, "(", "(")
                    mOpretar(5) = New Column(5, ")", ")")

                End If

                Return mOpretar
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Me.Close also runs the Closing handler, which raises Cancel again.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        RaiseEvent Cancel()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reuses the single search form in single-select mode, cleared before showing it as a child of
    ''' the same MDI parent.
    ''' </summary>
    Private Sub btnUserSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUserSearch.Click
        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Clear()
        mobjFrmUserSearch.MdiParent = Me.MdiParent
        mobjFrmUserSearch.Show()
    End Sub

    ''' <summary>
    ''' Takes the first user from the 1-based Collection and copies its back office id and id into
    ''' BackOffice1; an empty selection changes nothing. The sender is hidden in every case,
    ''' including after an error.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        Try
            If Not (e Is Nothing) AndAlso Not (e.Users Is Nothing) Then
                Dim mobjUsetmpColl As Collection = e.Users
                If (mobjUsetmpColl.Count > 0) Then
                    Dim objUser As SearchedUser = CType(mobjUsetmpColl(1), SearchedUser)
                    Me.BackOffice1.SetTxtBackOfficeId = objUser.BackOfficeId
                    Me.BackOffice1.UserId = CInt(objUser.Id)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not sender Is Nothing Then
                sender.Hide()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Raises Cancel and removes the handler added in Load, so the search form no longer calls into
    ''' this closed form.
    ''' </summary>
    Private Sub frmFormulaBuilder_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        RaiseEvent Cancel()
        If Not mobjFrmUserSearch Is Nothing Then
            RemoveHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If
    End Sub

#End Region

End Class
