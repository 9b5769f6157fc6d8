' Keeps market watch formulas in a local SQLite table and reads and writes them. Constructing a
' FormulaLocal records the user id, hands the table definition to CreateUserSpecificTable and
' keeps the connection in a shared field. The shared methods fall back to that field whenever
' their caller passes Nothing, so a construction has to come first for those calls to find a
' connection. Reads return only rows whose RowState is above 0, in id order. Adds take the next
' id, edits rewrite a row found by id, and deletes remove the row outright. Failures go to Debug
' output and come back as False or an empty list.
Imports Finisar.SQLite
Imports Utilities.LocalDbUtility

Namespace LDB
''' <summary>
''' The market watch formulas kept in the user's UserScreenFields database (table FormulaMaster)
''' when market watches are local. Building one opens that database and the table for the shared
''' methods, which use the connection given to them or, when none is given, the one opened here.
''' </summary>
Public Class FormulaLocal

    Private Const TABLE_FORMULA_MASTER As String = "FormulaMaster"

    ''' <summary>
    ''' Shared by all instances, so the most recent construction decides which connection every
    ''' later call without its own connection uses.
    ''' </summary>
    Private Shared mobjConnection As SQLiteConnection
    ''' <summary>
    ''' Overwritten by each construction and read only by EditFormula as LastUpdatedBy, so it is 0
    ''' when the constructor's default was taken.
    ''' </summary>
    Private Shared mlngUserId As Long

    Public Sub New(Optional ByRef pobjConnection As SQLiteConnection = Nothing, Optional ByVal plngUserId As Long = 0)
        Dim lstrCreateQuery As String
        mlngUserId = plngUserId
        ' ByRef, so a caller that passes Nothing gets the stored shared connection back in its own
        ' variable.
        If pobjConnection Is Nothing Then pobjConnection = mobjConnection
        ' LastUpdatedBy is written only by EditFormula and CreatedAt only by ADDFormula; the other
        ' columns are written by both.
        lstrCreateQuery = "CREATE TABLE " & TABLE_FORMULA_MASTER & " (" & _
            Constants.Formula.f_Id & " int NOT NULL, " & Constants.Formula.f_UsBackOfficeid & " varchar(30), " & _
            Constants.Formula.f_Name & " varchar(50), " & Constants.Formula.f_FormuLa & " varchar(500), " & _
            Constants.Formula.f_NoofleGs & " int, " & Constants.Formula.f_CreatedBy & " bigint, " & _
            Constants.Formula.f_CreatedAt & " datetime, " & Constants.Formula.f_LastUpdatedBy & " bigint, " & _
            Constants.Formula.f_RowState & " int)"
        CreateUserSpecificTable(pobjConnection, plngUserId, lstrCreateQuery, Constants.General.DATABASE_USER_SCREEN_FIELDS, TABLE_FORMULA_MASTER)
        ' Stored after the table step, so later shared calls that pass no connection use this one.
        mobjConnection = pobjConnection
    End Sub

    ''' <summary>
    ''' ArrayList of MultiLegMW.FormulaData, the formulas of one back-office id.
    ''' </summary>
    Public Shared Function GetFormulas(Optional ByRef pobjConnection As SQLiteConnection = Nothing, Optional ByVal pstrBackOfficeId As String = "") As ArrayList
        Dim lobjFormulas As New ArrayList
        Dim lobjFormulaData As MultiLegMW.FormulaData
        Dim lobjCommand As SQLiteCommand
        Dim lobjReader As SQLiteDataReader
        If pobjConnection Is Nothing Then pobjConnection = mobjConnection
        Try
            lobjCommand = pobjConnection.CreateCommand
            ' RowState above 0 selects the rows that ADDFormula and EditFormula mark with 1.
            ' Because ids come from max plus one, ordering by id gives creation order.
            lobjCommand.CommandText = "SELECT * FROM " & TABLE_FORMULA_MASTER & " WHERE " & Constants.Formula.f_UsBackOfficeid & " = " & GetSQLStringValue(pstrBackOfficeId) & _
                                      " AND " & Constants.Formula.f_RowState & " > 0 ORDER BY " & Constants.Formula.f_Id
            lobjReader = lobjCommand.ExecuteReader
            While lobjReader.Read
                lobjFormulaData = New MultiLegMW.FormulaData
                ' Each value passes through GetStringValue before CInt or CLng. A value that
                ' cannot convert jumps to the Catch, so the list holds only the rows read before
                ' it.
                lobjFormulaData.Id = CInt(GetStringValue(lobjReader.Item(Constants.Formula.f_Id)))
                lobjFormulaData.BackOfficeId = GetStringValue(lobjReader.Item(Constants.Formula.f_UsBackOfficeid))
                lobjFormulaData.FormulaName = GetStringValue(lobjReader.Item(Constants.Formula.f_Name))
                lobjFormulaData.Formula = GetStringValue(lobjReader.Item(Constants.Formula.f_FormuLa))
                lobjFormulaData.NoOfLegs = CInt(GetStringValue(lobjReader.Item(Constants.Formula.f_NoofleGs)))
                lobjFormulaData.CreatedBy = CLng(GetStringValue(lobjReader.Item(Constants.Formula.f_CreatedBy)))
                lobjFormulas.Add(lobjFormulaData)
            End While
            lobjReader.Close()
        Catch ex As Exception
            Debug.WriteLine("Error in FormulaLocal.GetFormulas : " & ex.Message)
        End Try
        ' Returns an empty list, never Nothing, both when nothing matches and when the query fails
        ' at the start.
        Return lobjFormulas
    End Function

    ''' <summary>
    ''' Stores a new formula under the next free id, which is written back to the formula.
    ''' </summary>
    Public Shared Function ADDFormula(ByRef pobjConnection As SQLiteConnection, ByVal pobjFormulaData As MultiLegMW.FormulaData) As Boolean
        ' VB sizes these arrays with SIZE as the upper bound. Each FormulaMaster member is the
        ' slot shared by a column name and its value.
        Dim lstrCols(FormulaMaster.SIZE) As String
        Dim lstrValues(FormulaMaster.SIZE) As String
        If pobjConnection Is Nothing Then pobjConnection = mobjConnection
        Try
            ' The id is the table's current maximum plus one, for example stored ids 1, 2 and 5
            ' give 6. It is set on the caller's object before the insert runs, so the object
            ' carries it even when the insert fails.
            pobjFormulaData.Id = GetMaxId(pobjConnection, TABLE_FORMULA_MASTER, Constants.Formula.f_Id) + 1
            lstrCols(FormulaMaster.ID) = Constants.Formula.f_Id
            lstrCols(FormulaMaster.BackOfficeId) = Constants.Formula.f_UsBackOfficeid
            lstrCols(FormulaMaster.FormulaName) = Constants.Formula.f_Name
            lstrCols(FormulaMaster.Formula) = Constants.Formula.f_FormuLa
            lstrCols(FormulaMaster.NoOfLegs) = Constants.Formula.f_NoofleGs
            lstrCols(FormulaMaster.CreatedBy) = Constants.Formula.f_CreatedBy
            lstrCols(FormulaMaster.CreatedAt) = Constants.Formula.f_CreatedAt
            lstrCols(FormulaMaster.RowState) = Constants.Formula.f_RowState
            lstrValues(FormulaMaster.ID) = GetSQLNumericValue(pobjFormulaData.Id)
            lstrValues(FormulaMaster.BackOfficeId) = GetSQLStringValue(pobjFormulaData.BackOfficeId)
            ' The name and formula text go through GetSQLStringValue1, while the back-office id
            ' goes through GetSQLStringValue.
            lstrValues(FormulaMaster.FormulaName) = GetSQLStringValue1(pobjFormulaData.FormulaName)
            lstrValues(FormulaMaster.Formula) = GetSQLStringValue1(pobjFormulaData.Formula)
            lstrValues(FormulaMaster.NoOfLegs) = GetSQLNumericValue(pobjFormulaData.NoOfLegs)
            lstrValues(FormulaMaster.CreatedBy) = GetSQLNumericValue(pobjFormulaData.CreatedBy)
            ' CreatedAt takes the local clock at the moment of insertion.
            lstrValues(FormulaMaster.CreatedAt) = GetSQLDateValue(Now)
            ' A RowState of 1 is what makes the new row visible to GetFormulas.
            lstrValues(FormulaMaster.RowState) = GetSQLNumericValue("1")
            Return ExecuteInsertQuery(pobjConnection, GetInsertQuery(TABLE_FORMULA_MASTER, lstrCols, lstrValues, FormulaMaster.SIZE, True))
        Catch ex As Exception
            Debug.WriteLine("Error in FormulaLocal.ADDFormula : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the stored formula of the same id; the user who built this FormulaLocal is recorded
    ''' as the one who changed it.
    ''' </summary>
    Public Shared Function EditFormula(ByRef pobjConnection As SQLiteConnection, ByVal pobjFormulaData As MultiLegMW.FormulaData) As Boolean
        ' The EditFormulaMaster slots include no CreatedBy or CreatedAt, so an edit does not
        ' supply those columns.
        Dim lstrCols(EditFormulaMaster.SIZE) As String
        Dim lstrValues(EditFormulaMaster.SIZE) As String
        If pobjConnection Is Nothing Then pobjConnection = mobjConnection
        Try
            lstrCols(EditFormulaMaster.Id) = Constants.Formula.f_Id
            lstrCols(EditFormulaMaster.BackOfficeId) = Constants.Formula.f_UsBackOfficeid
            lstrCols(EditFormulaMaster.FormulaName) = Constants.Formula.f_Name
            lstrCols(EditFormulaMaster.Formula) = Constants.Formula.f_FormuLa
            lstrCols(EditFormulaMaster.NoOfLegs) = Constants.Formula.f_NoofleGs
            lstrCols(EditFormulaMaster.LastUpdatedBy) = Constants.Formula.f_LastUpdatedBy
            lstrCols(EditFormulaMaster.RowState) = Constants.Formula.f_RowState
            lstrValues(EditFormulaMaster.Id) = GetSQLNumericValue(pobjFormulaData.Id)
            lstrValues(EditFormulaMaster.BackOfficeId) = GetSQLStringValue(pobjFormulaData.BackOfficeId)
            lstrValues(EditFormulaMaster.FormulaName) = GetSQLStringValue1(pobjFormulaData.FormulaName)
            lstrValues(EditFormulaMaster.Formula) = GetSQLStringValue1(pobjFormulaData.Formula)
            lstrValues(EditFormulaMaster.NoOfLegs) = GetSQLNumericValue(pobjFormulaData.NoOfLegs)
            ' The user comes from the latest construction, not from the formula object, whose
            ' CreatedBy is ignored here.
            lstrValues(EditFormulaMaster.LastUpdatedBy) = GetSQLNumericValue(mlngUserId)
            lstrValues(EditFormulaMaster.RowState) = GetSQLNumericValue("1")
            ' EditFormulaMaster.Id is passed to GetUpdateQuery as the key slot, which ties the
            ' rewrite to the formula's id.
            Return ExecuteUpdateQuery(pobjConnection, GetUpdateQuery(TABLE_FORMULA_MASTER, lstrCols, lstrValues, EditFormulaMaster.Id, EditFormulaMaster.SIZE, True), Nothing)
        Catch ex As Exception
            Debug.WriteLine("Error in FormulaLocal.EditFormula : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes the row instead of setting its RowState. It returns True even when no row has that
    ''' id, because the affected count is not checked.
    ''' </summary>
    Public Shared Function DeleteFormula(ByRef pobjConnection As SQLiteConnection, ByVal pintFormulaId As Integer) As Boolean
        Dim lobjCommand As SQLiteCommand
        If pobjConnection Is Nothing Then pobjConnection = mobjConnection
        Try
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandText = "DELETE FROM " & TABLE_FORMULA_MASTER & " WHERE " & Constants.Formula.f_Id & " = " & pintFormulaId
            lobjCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Debug.WriteLine("Error in FormulaLocal.DeleteFormula : " & ex.Message)
            Return False
        End Try
    End Function

End Class
End Namespace
