' Lists formulas and lets the user add, edit and delete them, using either a server or a local
' database depending on gblnMarketWatchLocal. The Find button drives every load. On the server
' path it sends the parameter and value arrays to GetDataFromServer and gives the parsed reply to
' ctlInheritedList. On the local path it builds a WHERE clause from the same arrays and queries
' through a lazily created ScreenSQL. Add and Edit open a frmFormulaBuilder, hide this form and
' subscribe to the builder's SaveLocal and Cancel events. Those handlers write through
' LDB.FormulaLocal and then call RefreshList, which shows this form again and re-runs Find.
Imports System.Text
Imports Utilities.UtilitiesHelper
Imports RecordSplitter

Public Class frmListFormula
    Inherits GUI.cmpForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' AcceptButton makes Enter run Find. The column-properties handler is attached before the
    ''' PerformClick at the end, so it is already in place when the list is first filled.
    ''' </summary>
    Private Sub frmListFormula_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.AcceptButton = cmdFind
        ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_FORMULA
        ctlInheritedList.FetchNSaveToLDB = gblnMarketWatchLocal
        AddHandler ctlInheritedList.GetColumnProperties, AddressOf GenerateColumnProperties
        ctlBackOfficeId.Focus()
        cmdFind.PerformClick()
    End Sub

    ''' <summary>
    ''' Clones each current header into a throwaway ListView, so the list's own columns are never
    ''' changed. A clone with width 0 gets back its width from mintOriginalColumnWidths at the same
    ''' index when that entry is positive. The ByRef parameter then receives the clone collection.
    ''' If anything throws before that assignment, only a Debug line is written and pobjColHeader
    ''' keeps whatever the caller passed in.
    ''' </summary>
    Public Sub GenerateColumnProperties(ByRef pobjColHeader As ListView.ColumnHeaderCollection)
        Dim lobjTempListView As New ListView
        Try
            For Each lobjColumnHeader As ColumnHeader In Me.ctlInheritedList.Columns
                lobjTempListView.Columns.Add(CType(lobjColumnHeader.Clone, ColumnHeader))
            Next

            For Each lobjAddedColumnHeader As ColumnHeader In lobjTempListView.Columns
                If lobjAddedColumnHeader.Width = 0 Then
                    If mintOriginalColumnWidths(lobjAddedColumnHeader.Index) > 0 Then
                        lobjAddedColumnHeader.Width = mintOriginalColumnWidths(lobjAddedColumnHeader.Index)
                    End If
                End If
            Next

            pobjColHeader = lobjTempListView.Columns

            For Each lobjColHead As ColumnHeader In lobjTempListView.Columns
                Debug.WriteLine(lobjColHead.Text & " : " & lobjColHead.Width)
            Next
        Catch ex As Exception
            Debug.WriteLine("Error in GenerateColumnProperties.")
        End Try
    End Sub

    ''' <summary>
    ''' On the server path, field (0,0) of the reply is read as a status: a value above 0 (for
    ''' example 3) shows field (0,1) as an error message. A value of 0 passes the whole record set
    ''' to the list. A non-numeric status throws and is reported by the outer Catch. The Finally
    ''' resets the cursor on every path.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Dim lstrResult As String
        Dim lclsRecordHelper As RecordHelper
        Dim strData As String
        Try
            SetValueParametersFromControl()
            If gblnMarketWatchLocal = False Then
                Me.Cursor = Cursors.WaitCursor
                lstrResult = GetDataFromServer(Constants.UserConstants.URL_LIST_Formula, mstrListFormulaParameters, mstrListFormulaValues, False, Nothing, False, "")
                lclsRecordHelper = New RecordHelper(lstrResult)
                If Convert.ToInt16(lclsRecordHelper.getField(0, 0)) > 0 Then
                    Me.Cursor = Cursors.Default
                    MessageBox.Show(lclsRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ctlInheritedList.SetMessage(lclsRecordHelper)
                End If
            Else
                Try
                    ' The ScreenSQL is built only once, so the connection handler is attached a
                    ' single time. Later finds reuse the same instance.
                    If mobjFormulaScreen Is Nothing Then
                        mobjFormulaScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(Constants.ScreenConstants.SCREEN_LIST_FORMULA), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                        AddHandler mobjFormulaScreen.GetDatabaseConnection, AddressOf GetFormulasDbConnection
                    End If
                    mobjFormulaScreen.ProcessHeaderData(GetWhereClauseForLDB(), Nothing)
                    strData = mobjFormulaScreen.FullData
                    ' The list is emptied first and then filled with the full local result text.
                    ctlInheritedList.Clear()
                    ctlInheritedList.SetMessage(strData)
                Catch ex As Exception
                    Debug.WriteLine("Error in frmListFormula.Find : " & ex.Message)
                    MessageBox.Show("Error While Retrieving from Local Database : " & strData)
                End Try
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Error : " & ex.Message & " occured trying to get list of Formulas", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Only slots 0 and 1 are filled: the trimmed, upper-cased name filter and the sub-user back
    ''' office id. cmdDelete overwrites slot 0 with the id parameter, so Find must rebuild the
    ''' arrays here before every request.
    ''' </summary>
    Private Sub SetValueParametersFromControl()

        mstrListFormulaParameters(0) = Constants.Formula.f_Name
        mstrListFormulaParameters(1) = Constants.Formula.f_UsBackOfficeid

        mstrListFormulaValues(0) = txtFormulaName.Text.Trim.ToUpper
        mstrListFormulaValues(1) = ctlBackOfficeId.SubUserBackOfficeId
    End Sub

    ''' <summary>
    ''' Returns the body of a WHERE clause without the keyword itself. A filter is added only when
    ''' its value is neither blank nor "0", and the length check lets either filter come first with
    ''' " AND " between them. For example, name "ABC" with back office "" gives one name LIKE term.
    ''' Both set gives two terms joined by AND, and neither set gives "". Any exception returns "".
    ''' </summary>
    Private Function GetWhereClauseForLDB() As String
        Dim sb As StringBuilder = New StringBuilder
        Try
            sb.Append("")

            If mstrListFormulaValues(0).Trim <> "" AndAlso mstrListFormulaValues(0).Trim <> "0" Then
                If sb.Length > 0 Then
                    sb.Append(" AND ")
                End If
                sb.Append(mstrListFormulaParameters(0))
                sb.Append(" LIKE ")
                sb.Append(LocalDbUtility.GetSQLStringValue(mstrListFormulaValues(0).Trim.ToUpper))
            End If

            If mstrListFormulaValues(1).Trim <> "" AndAlso mstrListFormulaValues(1).Trim <> "0" Then
                If sb.Length > 0 Then
                    sb.Append(" AND ")
                End If
                sb.Append(mstrListFormulaParameters(1))
                sb.Append(" LIKE ")
                sb.Append(LocalDbUtility.GetSQLStringValue(mstrListFormulaValues(1).Trim.ToUpper))
            End If


            Return sb.ToString
        Catch ex As Exception
            Debug.Write("Error while constructing Where Clause in ListFormula .")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Handles ScreenSQL.GetDatabaseConnection by passing gobjTransactionConn back through the
    ''' ByRef parameter. The screen id argument is not consulted.
    ''' </summary>
    Private Sub GetFormulasDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        Dim lobjFormulaData As New LDB.FormulaLocal(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        pobjDatabaseConn = gobjTransactionConn
    End Sub
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' FormulaID -1 marks a new formula, and SaveTolocal tests for exactly that value to choose add
    ''' over edit. In local mode the builder also receives the formulas stored for the user's back
    ''' office. The handlers are attached after Show, and this form stays hidden until RefreshList
    ''' or a close.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            mobjFrmFormulaEvaluator = New MultiLegMW.frmFormulaBuilder
            If gblnMDIChild = True Then
                mobjFrmFormulaEvaluator.MdiParent = Me.MdiParent
            End If
            mobjFrmFormulaEvaluator.LoadFromLocal = gblnMarketWatchLocal
            mobjFrmFormulaEvaluator.FormulaID = -1
            If gblnMarketWatchLocal = True Then
                Dim lobjFormulaData As New LDB.FormulaLocal(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserId)
                Dim alTemFormulas As ArrayList = LDB.FormulaLocal.GetFormulas(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserBackOfficeId)
                mobjFrmFormulaEvaluator.FormulaCollection = alTemFormulas
            End If
            mobjFrmFormulaEvaluator.Show()
            AddHandler mobjFrmFormulaEvaluator.SaveLocal, AddressOf SaveTolocal
            AddHandler mobjFrmFormulaEvaluator.Cancel, AddressOf Cancel
            Me.Hide()
        Catch ex As Exception
            MessageBox.Show(ex.Message, " Error" & Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Needs a selected row. The builder is filled from that row by column caption: ID, Name,
    ''' Formula, No of Legs and User. A non-numeric ID or leg count makes CInt throw, which the
    ''' Catch reports.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            mobjFrmFormulaEvaluator = New MultiLegMW.frmFormulaBuilder
            If ctlInheritedList.SelectedIndices.Count > 0 Then
                Debug.WriteLine(ctlInheritedList.Items(ctlInheritedList.SelectedIndices.Item(0)).SubItems(1).Text)
                If gblnMDIChild = True Then
                    mobjFrmFormulaEvaluator.MdiParent = Me.MdiParent
                End If
                mobjFrmFormulaEvaluator.LoadFromLocal = gblnMarketWatchLocal
                mobjFrmFormulaEvaluator.FormulaID = CInt(ctlInheritedList.GetSelectedValue("ID"))
                mobjFrmFormulaEvaluator.FormulaName = ctlInheritedList.GetSelectedValue("Name")
                mobjFrmFormulaEvaluator.Formula = ctlInheritedList.GetSelectedValue("Formula")
                mobjFrmFormulaEvaluator.NoOfLegs = CInt(ctlInheritedList.GetSelectedValue("No of Legs"))
                mobjFrmFormulaEvaluator.BackOfficeId = ctlInheritedList.GetSelectedValue("User")

                If gblnMarketWatchLocal = True Then
                    Dim lobjFormulaData As New LDB.FormulaLocal(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserId)
                    Dim alTemFormulas As ArrayList = LDB.FormulaLocal.GetFormulas(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserBackOfficeId)
                    mobjFrmFormulaEvaluator.FormulaCollection = alTemFormulas
                End If

                mobjFrmFormulaEvaluator.Show()

                AddHandler mobjFrmFormulaEvaluator.SaveLocal, AddressOf SaveTolocal
                AddHandler mobjFrmFormulaEvaluator.Cancel, AddressOf Cancel
                Me.Hide()
            Else
                MessageBox.Show("Please select a Row to Edit", "FormulaMaster", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error " & Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Makes the hidden form visible again and reloads the list. It is called after every save,
    ''' failed save and cancel.
    ''' </summary>
    Public Sub RefreshList()
        Me.Visible = True
        cmdFind.PerformClick()

    End Sub
    ''' <summary>
    ''' A formula with Id -1 is added with CreatedBy set to the current user; any other Id is
    ''' edited. The builder is closed only after a successful save, so on failure the user stays in
    ''' it with the error shown. The list is refreshed in every case. The handlers are removed only
    ''' after success, so a retry from the same builder still reaches this method.
    ''' </summary>
    Private Sub SaveTolocal(ByVal lobjFormulaData As MultiLegMW.FormulaData)

        Dim lobjFormulaDataLocal As New LDB.FormulaLocal(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserId)
        Dim lblnSaved As Boolean = False
        Try
            If lobjFormulaData.Id = -1 Then
                lobjFormulaData.CreatedBy = gobjUtilityLoginDetails.UserId
                If LDB.FormulaLocal.ADDFormula(mobjFormulaMasterConn, lobjFormulaData) = False Then
                    MessageBox.Show("Error in AddingFormula", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Formula Successfully Added.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    lblnSaved = True
                    mobjFrmFormulaEvaluator.Close()
                End If
            Else
                If LDB.FormulaLocal.EditFormula(mobjFormulaMasterConn, lobjFormulaData) = False Then
                    MessageBox.Show("Error in EditingFormula", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Formula Successfully Edited.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    lblnSaved = True
                    mobjFrmFormulaEvaluator.Close()
                End If
            End If

            RefreshList()

        Catch ex As Exception
            Debug.Write("Error in SaveToLocal in ListFormulas .")
            MessageBox.Show("Error : " & ex.Message & " occured trying to save Formula", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            RefreshList()
        Finally
            If lblnSaved Then
                RemoveHandler mobjFrmFormulaEvaluator.SaveLocal, AddressOf SaveTolocal
                RemoveHandler mobjFrmFormulaEvaluator.Cancel, AddressOf Cancel
            End If
        End Try
    End Sub
    ''' <summary>
    ''' For an Integer, comparing with Nothing compares with 0, so an id of 0 is skipped without a
    ''' message.
    ''' </summary>
    Private Sub DeleteFromLocal(ByVal lintFormulaId As Integer)
        Try
            Dim lobjFormulaData As New LDB.FormulaLocal(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserId)
            If lintFormulaId <> Nothing Then
                If LDB.FormulaLocal.DeleteFormula(mobjFormulaMasterConn, lintFormulaId) = False Then
                    MessageBox.Show("Error in DeleteFormula", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Error : " & ex.Message & " occured trying to delete Formula", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Refreshes the list first, then detaches both handlers from the builder currently held in
    ''' mobjFrmFormulaEvaluator.
    ''' </summary>
    Private Sub Cancel()
        RefreshList()
        RemoveHandler mobjFrmFormulaEvaluator.SaveLocal, AddressOf SaveTolocal
        RemoveHandler mobjFrmFormulaEvaluator.Cancel, AddressOf Cancel
    End Sub

    ''' <summary>
    ''' Five slots (indices 0 to 4), of which only 0 and 1 are written. Find and Delete share these
    ''' arrays.
    ''' </summary>
    Private mstrListFormulaParameters(4) As String
    Private mstrListFormulaValues(4) As String

    ''' <summary>
    ''' Created on the first local Find and kept for the life of the form.
    ''' </summary>
    Private mobjFormulaScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' The connection passed to every LDB.FormulaLocal call in add, edit, save and delete.
    ''' </summary>
    Private mobjFormulaMasterConn As Finisar.SQLite.SQLiteConnection

    Public ReadOnly Property ScreenId() As String
        Get
            Return Constants.ScreenConstants.SCREEN_LIST_FORMULA
        End Get
    End Property
    ''' <summary>
    ''' Cancelling the close only hides the form. The instance keeps its cached ScreenSQL and
    ''' builder reference, and RefreshList can show it again; cmdClose therefore hides too.
    ''' </summary>
    Private Sub frmListFormula_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Hide()
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Read by column index in GenerateColumnProperties, where a positive entry restores a
    ''' zero-width column.
    ''' </summary>
    Private mintOriginalColumnWidths() As Integer

    ''' <summary>
    ''' Reloads the list once a column resize or move completes.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        cmdFind_Click(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' In server mode, slot 0 of the shared arrays is switched to the id parameter, while slot 1
    ''' still holds the back office id from the last Find. The Finally always re-runs Find, even
    ''' after an error. That rebuilds both slots from the controls and shows the list after the
    ''' delete.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim lstrResult As String
        Dim lclsRecordHelper As RecordHelper


        Try
            If gblnMarketWatchLocal = False Then
                Me.Cursor = Cursors.WaitCursor
                mstrListFormulaParameters(0) = Constants.Formula.f_Id
                ' The first column must hold the id. A non-numeric id raises an exception, reported
                ' by the Catch below. With
                ' no row selected, the index access throws and is reported the same way.
                mstrListFormulaValues(0) = CInt(Convert.ToInt32(ctlInheritedList.Items(ctlInheritedList.SelectedIndices.Item(0)).SubItems(0).Text))
                lstrResult = GetDataFromServer(Constants.UserConstants.URL_DELETE_Formula, mstrListFormulaParameters, mstrListFormulaValues, False, Nothing, False, "")
                lclsRecordHelper = New RecordHelper(lstrResult)
                If Convert.ToInt16(lclsRecordHelper.getField(0, 0)) > 0 Then
                    Me.Cursor = Cursors.Default
                    MessageBox.Show(lclsRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ctlInheritedList.SetMessage(lclsRecordHelper)
                End If
            Else
                ' Local mode reads the id from the selected row by its "ID" column caption.
                DeleteFromLocal(CInt(ctlInheritedList.GetSelectedValue("ID")))
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Error : " & ex.Message & " occured trying to get list of Formulas", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            cmdFind_Click(New Object, New EventArgs)
        End Try
    End Sub

    ''' <summary>
    ''' The builder most recently opened by Add or Edit, replaced each time. SaveTolocal and Cancel
    ''' close it or detach from it through this field.
    ''' </summary>
    Private mobjFrmFormulaEvaluator As MultiLegMW.frmFormulaBuilder
End Class
