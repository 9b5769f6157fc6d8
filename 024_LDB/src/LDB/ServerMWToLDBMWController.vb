' Copies one market watch definition from the server into the local SQLite store, and keeps a
' shared in-memory collection and Id-keyed hash of local market watches in step with it.
' AddServerMWToLDBMW requests the definition and splits the reply into master, field and token
' sections. Each pipe-separated row goes to a Fill function, which builds an object stamped with
' the current market watch Id; the objects are then saved and the master is registered in memory.
' The shared collections must be assigned, and ConstructLDBMWHash run, before the add, compare and
' delete calls use mobjLDBMWHash. GetMarketWatches flattens any collection into a Name/ID
' DataTable.
Namespace LDB
Public Class ServerMWToLDBMWController

#Region "Enumerations"

    ''' <summary>
    ''' All Fields of MarketWatch of General Table in SqlLite.
    ''' </summary>
    ''' <remarks></remarks>
    Enum FIELDS
        ''' <summary>
        ''' Each member's value is the position of its cell in a pipe-split master row: ID is cell
        ''' 0, Name is cell 2 and Field4 is cell 8.
        ''' </summary>
        ID
        USID
        Name
        SegmentId
        Format
        NoOfLegs
        SortType
        SortFrequency
        Field4
    End Enum

    ''' <summary>
    ''' All Fields of MarketWatch of MWFields Table in SqlLite.
    ''' </summary>
    ''' <remarks></remarks>
    Enum MWFIELDS
        ''' <summary>
        ''' Values give cell positions in a field row, so MWFFieldId is cell 1 and MWFLegId cell 2,
        ''' whatever order FillMarketWatchField reads them in.
        ''' </summary>
        MWFId
        MWFFieldId
        MWFLegId
        MWFFormulaId
        MWFSortSequence
        MWFSortOrder
        MWFPosition
        MWFField3
    End Enum

    ''' <summary>
    ''' All Fields of MarketWatch of MWTokens Table in SqlLite.
    ''' </summary>
    ''' <remarks></remarks>
    Enum MWToken
        ''' <summary>
        ''' Values give cell positions in a token row: MWTId is cell 0 and MWTMwBseToken is cell 7.
        ''' </summary>
        MWTId
        MWTRowNo
        MWFLegId
        MWTExId
        MWTSegmentId
        MWTToken
        MWTMwNorvevoToken
        MWTMwBseToken
    End Enum

    ''' <summary>
    ''' All Tables of MarketWatch in SqlLite.
    ''' </summary>
    ''' <remarks></remarks>
    Enum MWTables
        MWTable
        MWFieldTable
        MWTokenTable
    End Enum

#End Region

    ''' <summary>
    ''' Raised by DeleteEntryFromLDBMW after the SQLite rows and in-memory entries for the Id are
    ''' removed.
    ''' </summary>
    Public Event MWDeleted(ByVal pintMarketWatchId As Integer)

    'Needs to be removed....
    Private mobjMarketWatchColl As LDB.LocalMarketWatch.MarketWatchCollection

    ''' <summary>
    ''' Column names of the table built by GetMarketWatches; they are public so callers can read its
    ''' rows by these names.
    ''' </summary>
    Public Const MarketWatchID As String = "ID"
    Public Const MarketWatchName As String = "Name"

    ''' <summary>
    ''' Shared by every instance and keyed by MarketWatch.Id; rebuilt from scratch by the Construct
    ''' functions.
    ''' </summary>
    Public Shared mobjServerMWHash As Hashtable
    Public Shared mobjLDBMWHash As Hashtable

    ''' <summary>
    ''' Assigned outside this class; the Construct functions enumerate them, so they must be set
    ''' before those run.
    ''' </summary>
    Public Shared mobjLDBMWCollection As LocalMarketWatch.MarketWatchCollection
    Public Shared mobjServerMWCollection As LocalMarketWatch.MarketWatchCollection

    ''' <summary>
    ''' Each holds the last object built by its Fill function; AddServerMWToLDBMW reads it right
    ''' after the Fill call returns.
    ''' </summary>
    Private mobjMWField As LocalMarketWatch.MarketWatchField
    Private mobjMWToken As LocalMarketWatch.MarketWatchToken
    Private mobjMarketWatch As LocalMarketWatch.MarketWatch

    ''' <summary>
    ''' Replaced at the start of every AddServerMWToLDBMW call, so only rows from the current reply
    ''' are saved.
    ''' </summary>
    Private mobjMWFields As LocalMarketWatch.MarketWatchFieldsCollection = New LocalMarketWatch.MarketWatchFieldsCollection()
    Private mobjMWTokens As LocalMarketWatch.MarketWatchTokensCollection = New LocalMarketWatch.MarketWatchTokensCollection

    'Used to stire the current Id....
    Private mintCurrentMarketWatchId As Integer

#Region "Facade Functions..."
    'Selects all the market watch created by the server and returns as DataTable....
    Public Function GetMarketWatches(ByVal pobjCollection As LocalMarketWatch.MarketWatchCollection) As DataTable

        ' Nothing in gives Nothing out, while an empty collection gives a table with the two
        ' columns and no rows.
        If pobjCollection Is Nothing Then Return Nothing
        Dim objDataTable As DataTable = New DataTable
        Dim newRow As DataRow

        objDataTable.Columns.Add(MarketWatchName)
        objDataTable.Columns.Add(MarketWatchID)

        Dim objEnumerator As IEnumerator

        objEnumerator = CType(pobjCollection.GetEnumerator(), IEnumerator)
        Do While (objEnumerator.MoveNext() = True)

            Dim mobjMarketWatch As LocalMarketWatch.MarketWatch
            mobjMarketWatch = CType(objEnumerator.Current, LocalMarketWatch.MarketWatch)

            newRow = objDataTable.NewRow

            newRow.Item(ServerMWToLDBMWController.MarketWatchName) = mobjMarketWatch.Name
            newRow.Item(ServerMWToLDBMWController.MarketWatchID) = mobjMarketWatch.Id

            objDataTable.Rows.Add(newRow)
        Loop

        Return objDataTable

    End Function

    ''' <summary>
    ''' Returns True only when the server reply carries the success flag and the parsing, saving and
    ''' in-memory registration all finish without an exception.
    ''' </summary>
    Public Function AddServerMWToLDBMW(ByVal pintMarketWatchID As Integer, ByVal pobjGetDataFromStock As DataForStocks.GetDataForStocks) As Boolean
        Dim bRet As Boolean = False
        Dim intFieldCounter As Integer = 0

        mobjMWFields = New LocalMarketWatch.MarketWatchFieldsCollection()
        mobjMWTokens = New LocalMarketWatch.MarketWatchTokensCollection
        ' With the master cleared, an empty first section means no master row is saved or
        ' registered for this call.
        mobjMarketWatch = Nothing

        ' Must be set before any Fill call, because the field and token objects take their
        ' MarketWatchId from it.
        mintCurrentMarketWatchId = pintMarketWatchID

        Dim arrParameterNames As ArrayList = New ArrayList
        Dim arrParameterValues As ArrayList = New ArrayList
        Dim strResponse As String

        ' The name and value lists are matched by position, so both must hold the same count, four
        ' each here, when converted to arrays.
        arrParameterNames.Add("marketwatchusid")
        arrParameterValues.Add(modGlobal.gobjLDBUtilityLoginDetails.UserLoginId)

        arrParameterNames.Add("MWID")
        arrParameterValues.Add(pintMarketWatchID.ToString)

        arrParameterNames.Add(modGlobal.gobjLDBUtilityConnParameters.LoginKeyName)
        arrParameterNames.Add(modGlobal.gobjLDBUtilityConnParameters.LoginKeyValue)
        arrParameterValues.Add(modGlobal.gobjLDBUtilityConnParameters.ThickClientParameter)
        arrParameterValues.Add(modGlobal.gobjLDBUtilityConnParameters.ThickClientValue)

        Try

            strResponse = pobjGetDataFromStock.GetDataFromServer("/MigrateMarketWatchToLocal", CType(arrParameterNames.ToArray(GetType(String)), String()), CType(arrParameterValues.ToArray(GetType(String)), String()), False, Nothing)

            Dim objMHelper As New RecordSplitter.RecordHelper(strResponse)

            ' Cell (0,0) of the reply is compared with the success flag; on any other value cell
            ' (0,1) holds the text shown to the user.
            If objMHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                ' Drops the first two characters of the reply before the sections are split.
                strResponse = strResponse.Remove(0, 2)

                ' Section 0 is the master, 1 the fields and 2 the tokens; a reply with fewer than
                ' three sections throws on the index, and the Catch returns False.
                Dim arrStrTotalData() As String = strResponse.Split(New Char() {Constants.Characters.DOLLAR_CHAR})

                Dim arrStrMarketWatchArray() As String
                Dim arrStrMWFieldsRows() As String
                Dim arrStrMWFieldsArray() As String
                Dim arrStrMWTokensRows() As String
                Dim arrStrMWTokensArray() As String

                If Not IsNothing(arrStrTotalData(0)) Then
                    If arrStrTotalData(0).Trim().Length > 0 Then

                        ' Drops the section's leading character; a 10-character section keeps its
                        ' last 9.
                        arrStrTotalData(0) = Right(arrStrTotalData(0), arrStrTotalData(0).ToString.Length - 1)

                        arrStrMarketWatchArray = arrStrTotalData(0).Split(New Char() {Constants.Characters.PIPE_CHAR})

                        FillMarketWatch(arrStrMarketWatchArray)

                    End If
                End If

                If Not IsNothing(arrStrTotalData(1)) Then
                    If arrStrTotalData(1).Trim().Length > 0 Then

                        arrStrTotalData(1) = Right(arrStrTotalData(1), arrStrTotalData(1).ToString.Length - 1)

                        ' Rows are split on the tilde constant and cells on the pipe constant, so
                        ' a section with two tilde-separated rows yields two field objects.
                        arrStrMWFieldsRows = arrStrTotalData(1).Split(New Char() {Constants.Characters.TILDA_CHAR})

                        Dim intLoopVar As Integer
                        For intLoopVar = 0 To arrStrMWFieldsRows.Length - 1

                            arrStrMWFieldsArray = arrStrMWFieldsRows(intLoopVar).Split(New Char() {Constants.Characters.PIPE_CHAR})

                            FillMarketWatchField(arrStrMWFieldsArray)

                            ' Adds the object FillMarketWatchField just built; if a row fails to
                            ' parse, the Fill function throws and the loop stops, and the Catch
                            ' returns False.
                            mobjMWFields.Add(mobjMWField)
                        Next

                    End If
                End If

                If Not IsNothing(arrStrTotalData(2)) Then

                    If arrStrTotalData(2).Trim().Length > 0 Then

                        arrStrTotalData(2) = Right(arrStrTotalData(2), arrStrTotalData(2).ToString.Length - 1)

                        arrStrMWTokensRows = arrStrTotalData(2).Split(New Char() {Constants.Characters.TILDA_CHAR})

                        Dim intLoopVar1 As Integer
                        For intLoopVar1 = 0 To arrStrMWTokensRows.Length - 1

                            arrStrMWTokensArray = arrStrMWTokensRows(intLoopVar1).Split(New Char() {Constants.Characters.PIPE_CHAR})

                            FillMarketWatchToken(arrStrMWTokensArray)

                            mobjMWTokens.Add(mobjMWToken)

                        Next

                    End If
                End If

                ' The master is saved first, then its fields and then its tokens, all through the
                ' same SQLite connection.
                If Not IsNothing(mobjMarketWatch) Then LDB.LocalMarketWatch.MarketWatch.AddMarketWatch(gobjSQLLiteUserScreenFieldsCon, mobjMarketWatch)
                If Not IsNothing(mobjMWFields) Then LDB.LocalMarketWatch.MarketWatchField.AddFields(gobjSQLLiteUserScreenFieldsCon, mobjMWFields)
                If Not IsNothing(mobjMWTokens) Then LDB.LocalMarketWatch.MarketWatchToken.AddTokens(gobjSQLLiteUserScreenFieldsCon, mobjMWTokens)

                ' The collection and the hash are updated together so lookups by Id match the
                ' collection; Hashtable.Add throws when the Id is already a key, and the Catch
                ' then returns False.
                If Not IsNothing(mobjMarketWatch) Then mobjLDBMWCollection.Add(mobjMarketWatch)
                If Not IsNothing(mobjMarketWatch) Then mobjLDBMWHash.Add(mobjMarketWatch.Id, mobjMarketWatch)

                Return True
            Else
                ' The server's failure text is shown in a modal error box, and the caller gets
                ' False.
                MessageBox.Show(objMHelper.getField(0, 1), "ServerMW Convertion. ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As Exception
            ' Exceptions are written only to debug output, so the caller sees just the False
            ' result.
            Debug.WriteLine("There was some error in AddServerMWToLDBMW " & ex.Message)
            Return False
        End Try
    End Function

#End Region

    Public Sub New()

    End Sub

#Region "Private Functions..."

    ''' <summary>
    ''' Function to Fill the MarketWatch details.
    ''' </summary>
    ''' <param name="pStrMWArray"></param>
    ''' <returns></returns>
    ''' <remarks>Array should have 9 entries.</remarks>
    Private Function FillMarketWatch(ByVal pStrMWArray() As String) As Boolean
        ' A cell equal to NULL after trimming, in any letter case, is skipped and its property
        ' keeps the default of a new MarketWatch; every other cell except Name and Field4 must
        ' convert with CInt.
        Try
            mobjMarketWatch = New LocalMarketWatch.MarketWatch

            If pStrMWArray(FIELDS.ID).Trim.ToUpper <> "NULL" Then mobjMarketWatch.Id = CInt(pStrMWArray(FIELDS.ID))
            'This is not required in Local Ma.ma....
            If pStrMWArray(FIELDS.USID).Trim.ToUpper <> "NULL" Then mobjMarketWatch.UserId = CInt(pStrMWArray(FIELDS.USID))
            If pStrMWArray(FIELDS.Name).Trim.ToUpper <> "NULL" Then mobjMarketWatch.Name = pStrMWArray(FIELDS.Name)
            If pStrMWArray(FIELDS.SegmentId).Trim.ToUpper <> "NULL" Then mobjMarketWatch.SegmentId = CInt(pStrMWArray(FIELDS.SegmentId))
            If pStrMWArray(FIELDS.Format).Trim.ToUpper <> "NULL" Then mobjMarketWatch.Format = CInt(pStrMWArray(FIELDS.Format))
            If pStrMWArray(FIELDS.NoOfLegs).Trim.ToUpper <> "NULL" Then mobjMarketWatch.NoOfLegs = CInt(pStrMWArray(FIELDS.NoOfLegs))
            If pStrMWArray(FIELDS.SortType).Trim.ToUpper <> "NULL" Then mobjMarketWatch.SortType = CInt(pStrMWArray(FIELDS.SortType))
            If pStrMWArray(FIELDS.SortFrequency).Trim.ToUpper <> "NULL" Then mobjMarketWatch.SortFrequency = CInt(pStrMWArray(FIELDS.SortFrequency))
            If pStrMWArray(FIELDS.Field4).Trim.ToUpper <> "NULL" Then mobjMarketWatch.Field4 = pStrMWArray(FIELDS.Field4)

            Return True
        Catch objException As Exception
            ' The original exception is kept as the inner exception, so its type and stack survive
            ' the rewrap.
            Throw New Exception(objException.Message + ControlChars.CrLf + "Error in FillColumns: " + "Error is ", objException)
        End Try
    End Function

    ''' <summary>
    ''' Method to Fill the MarketWatchField details
    ''' </summary>
    ''' <param name="pStrMWArray"></param>
    ''' <returns></returns>
    ''' <remarks>Array should have 8 entries.</remarks>
    Private Function FillMarketWatchField(ByVal pStrMWArray() As String) As Boolean
        Try
            mobjMWField = New LocalMarketWatch.MarketWatchField

            ' The parent Id comes from mintCurrentMarketWatchId rather than from the row, tying
            ' every field to the market watch requested.
            mobjMWField.MarketWatchId = mintCurrentMarketWatchId

            ' The same NULL skipping applies here; only Field3 is kept as text, and the other
            ' cells go through CInt.
            If pStrMWArray(MWFIELDS.MWFId).Trim.ToUpper <> "NULL" Then mobjMWField.Id = CInt(pStrMWArray(MWFIELDS.MWFId))
            If pStrMWArray(MWFIELDS.MWFLegId).Trim.ToUpper <> "NULL" Then mobjMWField.LegId = CInt(pStrMWArray(MWFIELDS.MWFLegId))
            If pStrMWArray(MWFIELDS.MWFFieldId).Trim.ToUpper <> "NULL" Then mobjMWField.FieldId = CInt(pStrMWArray(MWFIELDS.MWFFieldId))
            If pStrMWArray(MWFIELDS.MWFFormulaId).Trim.ToUpper <> "NULL" Then mobjMWField.FormulaID = CInt(pStrMWArray(MWFIELDS.MWFFormulaId))
            If pStrMWArray(MWFIELDS.MWFSortSequence).Trim.ToUpper <> "NULL" Then mobjMWField.SortSequence = CInt(pStrMWArray(MWFIELDS.MWFSortSequence))
            If pStrMWArray(MWFIELDS.MWFSortOrder).Trim.ToUpper <> "NULL" Then mobjMWField.SortOrder = CInt(pStrMWArray(MWFIELDS.MWFSortOrder))
            If pStrMWArray(MWFIELDS.MWFPosition).Trim.ToUpper <> "NULL" Then mobjMWField.Position = CInt(pStrMWArray(MWFIELDS.MWFPosition))
            If pStrMWArray(MWFIELDS.MWFField3).Trim.ToUpper <> "NULL" Then mobjMWField.Field3 = pStrMWArray(MWFIELDS.MWFField3)

            Return True

        Catch objException As Exception
            Throw New Exception(objException.Message + ControlChars.CrLf + "Error in FillColumns: " + "Error is ", objException)
        End Try
    End Function

    ''' <summary>
    ''' Method to Fill the MarketWatchToken details
    ''' </summary>
    ''' <param name="pStrMWArray"></param>
    ''' <returns></returns>
    ''' <remarks>Array should have 8 entries.</remarks>
    Private Function FillMarketWatchToken(ByVal pStrMWArray() As String) As Boolean
        Try
            mobjMWToken = New LocalMarketWatch.MarketWatchToken()
            ' Tokens are tied to the requested market watch the same way fields are, through
            ' mintCurrentMarketWatchId.
            mobjMWToken.MarketWatchId = mintCurrentMarketWatchId

            If pStrMWArray(MWToken.MWTId).Trim.ToUpper <> "NULL" Then mobjMWToken.Id = CInt(pStrMWArray(MWToken.MWTId))
            If pStrMWArray(MWToken.MWTRowNo).Trim.ToUpper <> "NULL" Then mobjMWToken.RowNumber = CInt(pStrMWArray(MWToken.MWTRowNo))
            If pStrMWArray(MWToken.MWFLegId).Trim.ToUpper <> "NULL" Then mobjMWToken.LegId = CInt(pStrMWArray(MWToken.MWFLegId))
            If pStrMWArray(MWToken.MWTExId).Trim.ToUpper <> "NULL" Then mobjMWToken.ExchangeId = CInt(pStrMWArray(MWToken.MWTExId))
            If pStrMWArray(MWToken.MWTSegmentId).Trim.ToUpper <> "NULL" Then mobjMWToken.SegmentId = CInt(pStrMWArray(MWToken.MWTSegmentId))
            If pStrMWArray(MWToken.MWTToken).Trim.ToUpper <> "NULL" Then mobjMWToken.Token = CInt(pStrMWArray(MWToken.MWTToken))
            If pStrMWArray(MWToken.MWTMwNorvevoToken).Trim.ToUpper <> "NULL" Then mobjMWToken.NSETOKEN = CInt(pStrMWArray(MWToken.MWTMwNorvevoToken))
            If pStrMWArray(MWToken.MWTMwBseToken).Trim.ToUpper <> "NULL" Then mobjMWToken.BSETOKEN = CInt(pStrMWArray(MWToken.MWTMwBseToken))

            Return True
        Catch objException As Exception
            Throw New Exception(objException.Message + ControlChars.CrLf + "Error in FillColumns: " + "Error is ", objException)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Discards any previous hash and refills it from mobjServerMWCollection; a repeated Id makes
    ''' Hashtable.Add throw and stops the rebuild part way.
    ''' </summary>
    Public Function ConstructServerMWHash()
        'Filling the Hash.... whenever required just save the context and search between the servermw and ldbmw
        'make the later popaultead.... and save it in SQLLite....

        Dim objEnumerator As IEnumerator

        objEnumerator = CType(mobjServerMWCollection.GetEnumerator(), IEnumerator)

        mobjServerMWHash = New Hashtable

        Do While (objEnumerator.MoveNext() = True)
            Dim objMarketWatch As LocalMarketWatch.MarketWatch

            objMarketWatch = CType(objEnumerator.Current, LocalMarketWatch.MarketWatch)

            mobjServerMWHash.Add(objMarketWatch.Id, objMarketWatch)
        Loop
    End Function

    ''' <summary>
    ''' Must run after mobjLDBMWCollection is assigned and before CompareMarketWatchID,
    ''' AddServerMWToLDBMW or DeleteEntryFromLDBMW use mobjLDBMWHash; duplicate Ids throw as in the
    ''' server version.
    ''' </summary>
    Public Function ConstructLDBMWHash()
        Dim objEnumerator As IEnumerator

        objEnumerator = CType(mobjLDBMWCollection.GetEnumerator(), IEnumerator)

        mobjLDBMWHash = New Hashtable

        Do While (objEnumerator.MoveNext() = True)
            Dim objMarketWatch As LocalMarketWatch.MarketWatch

            objMarketWatch = CType(objEnumerator.Current, LocalMarketWatch.MarketWatch)

            mobjLDBMWHash.Add(objMarketWatch.Id, objMarketWatch)
        Loop
    End Function

    ''' <summary>
    ''' Tokens and fields are deleted before the master row, so child rows are gone before their
    ''' parent.
    ''' </summary>
    Public Function DeleteEntryFromLDBMW(ByVal pobjMarketWatchID As Integer)
        LDB.LocalMarketWatch.MarketWatchToken.DeleteTokens(gobjSQLLiteUserScreenFieldsCon, pobjMarketWatchID)

        LDB.LocalMarketWatch.MarketWatchField.DeleteFields(gobjSQLLiteUserScreenFieldsCon, pobjMarketWatchID)

        LDB.LocalMarketWatch.MarketWatch.DeleteMarketWatch(gobjSQLLiteUserScreenFieldsCon, pobjMarketWatchID)

        mobjLDBMWCollection.Remove(pobjMarketWatchID)
        ' Hashtable.Remove does nothing for a key that is absent, so deleting an Id not in the
        ' hash leaves it unchanged.
        mobjLDBMWHash.Remove(pobjMarketWatchID)

        'Right now no one cares about it's deletion....
        RaiseEvent MWDeleted(pobjMarketWatchID)
    End Function

    Public Function CompareMarketWatchID(ByVal pintServerMarketID As Integer) As Boolean
        ' True means the Id is already a key in the local hash, which reflects the collection only
        ' as of the last ConstructLDBMWHash call plus later adds and deletes made here.
        If mobjLDBMWHash.ContainsKey(pintServerMarketID) = False Then Return False Else Return True
    End Function

End Class
End Namespace
