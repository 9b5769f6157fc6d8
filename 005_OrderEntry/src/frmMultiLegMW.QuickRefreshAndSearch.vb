' Builds pipe-joined records for a multi-leg market watch form and adds new rows to it, either
' from scrips picked on the search screen or as blank rows. The builders cover the market watch,
' its columns, its tokens and a placeholder quote row. When the watch is local or temporary, new
' tokens are grouped into token collections, handed to mobjMarketWatchController, saved, and the
' row text comes back from GetAddedTokenForLocal or GetAddedTokensForLocal. Otherwise parallel
' name and value lists are posted to "/AddArbitrageMarketWatchTokens" through GetDataFromServer.
' Several methods share form state: mobjSearchedScript is set to the scrip being checked, and
' mobjMWTokenCollection, mintMaxRowEver and mlngBlankRowIndex carry over between calls.
Imports Utilities
Imports MultiLegMW
Imports Search
Imports RecordSplitter
Imports Constants.MessageIdentifiers
Imports Constants.General

Partial Public Class frmMultiLegMW
  Inherits GUI.cmpForm
  Implements IBaseForm

#Region "iBaseForm Interface"

#End Region

#Region " Functions for Quick Refresh Concept "

  ''' <summary>
  ''' Array bound 19 gives twenty slots (0 to 19). Slots 0 to 18 are filled by index, so the
  ''' assignment order does not matter, while slot 19 stays Nothing and Join writes it as an empty
  ''' last field. Any exception is swallowed and the function returns Nothing.
  ''' </summary>
  Private Shared Function GetMarketWatchInfo(ByRef pobjMarketWatch As LDB.LocalMarketWatch.MarketWatch) As String

    Try

      Dim len = 19
      Dim lstrMsg(len) As String

      lstrMsg(0) = pobjMarketWatch.Id
      lstrMsg(1) = pobjMarketWatch.UserId
      lstrMsg(2) = pobjMarketWatch.Name
      lstrMsg(3) = pobjMarketWatch.SegmentId
      lstrMsg(4) = pobjMarketWatch.Format
      lstrMsg(16) = pobjMarketWatch.NoOfLegs
      lstrMsg(17) = pobjMarketWatch.SortType
      lstrMsg(18) = pobjMarketWatch.SortFrequency
      lstrMsg(5) = pobjMarketWatch.CreatedBy
      lstrMsg(6) = pobjMarketWatch.CreatedAt
      lstrMsg(7) = pobjMarketWatch.LastUpdatedBy
      lstrMsg(8) = pobjMarketWatch.LastUpdatedAt
      lstrMsg(9) = pobjMarketWatch.Field1
      lstrMsg(10) = pobjMarketWatch.Field2
      lstrMsg(11) = pobjMarketWatch.Field3
      lstrMsg(12) = pobjMarketWatch.Field4
      lstrMsg(13) = pobjMarketWatch.RowState
      lstrMsg(14) = pobjMarketWatch.Type
      lstrMsg(15) = pobjMarketWatch.Admin

      Return Join(lstrMsg, "|")

    Catch ex As Exception
    End Try

  End Function

  ''' <summary>
  ''' Fifteen slots (0 to 14) are all preset to "", so a slot that is never assigned, such as 14 or
  ''' the formula slots when no formula matches, joins as an empty field instead of Nothing.
  ''' </summary>
  Private Function GetColumnInfo(ByRef pobjMWField As LDB.LocalMarketWatch.MarketWatchField, _
                                    ByRef pobjScreenField As InheritedList.LocalDb.Screen.ScreenField, _
                                    ByVal pintPosition As Integer) As String

    Try

      Dim len = 14
      Dim i As Integer
      Dim lstrMsg(len) As String

      For i = 0 To lstrMsg.Length - 1
        lstrMsg(i) = ""
      Next

      lstrMsg(0) = pobjMWField.Id
      lstrMsg(1) = pobjMWField.FieldId
      lstrMsg(2) = pobjMWField.LegId
      lstrMsg(3) = pintPosition

      ' A positive FormulaID is looked up in MarketWatchUserFormulas by Id. Every match overwrites
      ' slots 4 and 5 with the formula name and text and sets Selected on the passed field object,
      ' so the call changes its argument. If nothing matches, both slots stay "".
      If pobjMWField.FormulaID > 0 Then 'formula
        Dim colFormulas As ArrayList = mobjMarketWatchController.MarketWatchUserFormulas
        Dim intIndex As Integer
        For intIndex = 0 To colFormulas.Count - 1
          If CType(colFormulas(intIndex), FormulaData).Id = CInt(pobjMWField.FormulaID) Then
            lstrMsg(4) = CType(colFormulas(intIndex), FormulaData).FormulaName
            lstrMsg(5) = CType(colFormulas(intIndex), FormulaData).Formula
            pobjMWField.Selected = True
          End If
        Next
      Else
        lstrMsg(4) = pobjMWField.DisplayName
        lstrMsg(5) = ""
      End If

      lstrMsg(6) = pobjMWField.Field3
      lstrMsg(7) = pobjScreenField.Alignment
      lstrMsg(8) = "0"
      lstrMsg(9) = pobjScreenField.DataType
      lstrMsg(10) = pobjScreenField.Position
      lstrMsg(11) = pobjMWField.SortOrder
      lstrMsg(12) = pobjMWField.SortSequence
      lstrMsg(13) = pobjMWField.RowState

      Return Join(lstrMsg, "|")

    Catch ex As Exception
    End Try

  End Function

  ''' <summary>
  ''' Builds a quote row for one token: screen field positions get type-based placeholders, slots 0
  ''' to 4 carry the header, and script details fill fixed slots only up to the largest screen field
  ''' position.
  ''' </summary>
  Private Function Get61MessageFromLocal(ByRef pobjMWToken As LDB.LocalMarketWatch.MarketWatchToken, Optional ByVal pblnAddBlankRow As Boolean = False) As String

    'Need to find the maximum position
    Dim i As Integer
    Dim llngMaxPosition As Integer
    ' The array is sized from ScreenFieldsHash.Count but filled from ScreenFieldsArray. Sorting it
    ' puts the largest position last. These steps run before the Try, so an exception here reaches
    ' the caller instead of the debug log.
    Dim lintPositionArray(mobjMarketWatchController.ScreenFieldsHash.Count - 1) As Integer
    Dim lobjScreenField As InheritedList.LocalDb.Screen.ScreenField

    For i = 0 To mobjMarketWatchController.ScreenFieldsArray.Count - 1
      lobjScreenField = mobjMarketWatchController.ScreenFieldsArray(i)
      lintPositionArray(i) = lobjScreenField.Position
    Next
    Array.Sort(lintPositionArray)
    llngMaxPosition = lintPositionArray(lintPositionArray.Length - 1)
    ' Bound 58 gives slots 0 to 58, which is why positions are only accepted in the range 1 to 58
    ' below.
    Dim lstrMsg(58) As String

    Try
      ' A negative token marks a blank row: SendInfoOnAddRowFromSearchScript gives blank rows
      ' tokens taken from a decreasing mlngBlankRowIndex. Such a row gets no placeholder values
      ' even if the caller did not ask for a blank row.
      If pobjMWToken.Token < 0 Then
        pblnAddBlankRow = True
      End If
      For i = 0 To mobjMarketWatchController.ScreenFieldsArray.Count - 1
        lobjScreenField = mobjMarketWatchController.ScreenFieldsArray(i)
        If pblnAddBlankRow = True Then
          lstrMsg(lobjScreenField.Position) = ""
        Else
          If lobjScreenField.Position > 0 AndAlso lobjScreenField.Position <= 58 Then
            ' Data types 1 and 6 get "", type 2 gets "0" and type 3 gets "0.00". Any other type
            ' leaves the slot Nothing, which joins as empty.
            If lobjScreenField.DataType = 1 OrElse lobjScreenField.DataType = 6 Then
              lstrMsg(lobjScreenField.Position) = ""
            ElseIf lobjScreenField.DataType = 2 Then
              lstrMsg(lobjScreenField.Position) = "0"
            ElseIf lobjScreenField.DataType = 3 Then
              lstrMsg(lobjScreenField.Position) = "0.00"
            End If
          End If
        End If
      Next

      ' The header is written after the placeholder loop, so slots 0 to 4 always hold the message
      ' id, an empty base id, the exchange, the segment and the token, even if a screen field uses
      ' one of those positions.
      lstrMsg(0) = MESSAGE_MARKET_WATCH_TEXT
      lstrMsg(1) = ""   'Send SCBase Id
      lstrMsg(2) = pobjMWToken.ExchangeId
      lstrMsg(3) = pobjMWToken.SegmentId
      lstrMsg(4) = pobjMWToken.Token

      Dim lobjIScript As Utilities.IScript = gobjUtilityScript.GetScript(pobjMWToken.ExchangeId, pobjMWToken.Token, pobjMWToken.SegmentId)

      If lobjIScript IsNot Nothing Then
        ' Each detail slot is written only when the screen has a field at or beyond that index.
        ' For example, if the largest position is 45, slot 37 gets the name but slots 48, 49 and
        ' 57 keep their placeholders.
        If 37 <= llngMaxPosition Then lstrMsg(37) = lobjIScript.Name
        If 48 <= llngMaxPosition Then lstrMsg(48) = gobjUtilityEMS.GetExchangeString(lobjIScript.ExchangeId)
        If 49 <= llngMaxPosition Then lstrMsg(49) = gobjUtilityEMS.GetMarketString(lobjIScript.MarketId)
        ' Token^ExchangeId^MarketId is the same key shape used with GetRowPositionOfKey to find an
        ' existing row.
        If 57 <= llngMaxPosition Then lstrMsg(57) = lobjIScript.Token & "^" & lobjIScript.ExchangeId & "^" & lobjIScript.MarketId

        ' An exact GetType comparison is used, so a subclass of Security or Contract matches
        ' neither branch and only the common slots are filled.
        If lobjIScript.GetType().Equals(GetType(Utilities.Security)) Then
          Dim lobjSec As Utilities.Security = DirectCast(lobjIScript, Utilities.Security)

          If 38 <= llngMaxPosition Then lstrMsg(38) = lobjSec.Series
          If 44 <= llngMaxPosition Then lstrMsg(44) = lobjSec.BSEGroupName
          If 45 <= llngMaxPosition Then lstrMsg(45) = lobjSec.BSEScriptName

        ElseIf lobjIScript.GetType().Equals(GetType(Utilities.Contract)) Then
          Dim lobjContract As Utilities.Contract = DirectCast(lobjIScript, Utilities.Contract)

          If 39 <= llngMaxPosition Then lstrMsg(39) = lobjContract.InstrumentName
          If 40 <= llngMaxPosition Then lstrMsg(40) = lobjContract.ExpiryDate
          If 41 <= llngMaxPosition Then lstrMsg(41) = lobjContract.StrikePrice
          If 42 <= llngMaxPosition Then lstrMsg(42) = lobjContract.OptionType
          If 46 <= llngMaxPosition Then lstrMsg(46) = lobjContract.BoardLotQuantity

          If 53 <= llngMaxPosition Then lstrMsg(53) = lobjContract.DisplayExpiryDate
          If 51 <= llngMaxPosition Then lstrMsg(51) = lobjContract.PQFactor
          If 52 <= llngMaxPosition Then lstrMsg(52) = lobjContract.TradingUnit

        End If
      End If

      Get61MessageFromLocal = Join(lstrMsg, "|")

    Catch ex As Exception
      ' On failure only a debug line is written and the function returns Nothing.
      Debug.WriteLine("Error in Get61MessageFromLocal ")
    End Try

  End Function

  ''' <summary>
  ''' Five fields in the order Id, ExchangeId, SegmentId, Token, RowState. On an exception the
  ''' message is logged and Nothing is returned.
  ''' </summary>
  Private Shared Function GetTokenInfo(ByRef pobjMWToken As LDB.LocalMarketWatch.MarketWatchToken) As String
    Try
      Dim i As Integer
      Dim lstrMsg(4) As String

      For i = 0 To lstrMsg.Length - 1
        lstrMsg(i) = ""
      Next

      lstrMsg(0) = pobjMWToken.Id
      lstrMsg(1) = pobjMWToken.ExchangeId
      lstrMsg(2) = pobjMWToken.SegmentId
      lstrMsg(3) = pobjMWToken.Token
      lstrMsg(4) = pobjMWToken.RowState
      GetTokenInfo = Join(lstrMsg, "|")
    Catch ex As Exception
      Debug.WriteLine("GetTokenInfo : " & ex.Message)
    End Try
  End Function

#End Region

#Region "Send information on add row"

  ''' <summary>
  ''' Adds one row holding all legs chosen in the script add control. Each leg becomes a token, and
  ''' all of them share one row number and go into a single collection.
  ''' </summary>
  Public Sub SendInfoOnRowAdd(ByRef pstrReturnInfo As String)

    Dim lintMaxRow As Integer

    Dim lblnStatus As Boolean
    Dim lobjMWTokenCollection As New LDB.LocalMarketWatch.MarketWatchTokensCollection
    Dim lobjMWToken As LDB.LocalMarketWatch.MarketWatchToken

    lblnStatus = True
    ' RowNo is set to the current MaxRow first, so the new row is appended at the end. That value
    ' is kept to fetch the saved row afterwards.
    gfrmScripAdd.getctlScript.RowNo = ctlMarketWatchControl.MaxRow
    lintMaxRow = gfrmScripAdd.getctlScript.RowNo

    For i As Integer = 0 To gfrmScripAdd.getctlScript.NumberOfLegs - 1

      lobjMWToken = New LDB.LocalMarketWatch.MarketWatchToken
      lobjMWToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
      lobjMWToken.LegId = i
      ' The control supplies exchange and market names, which are converted to ids here. LegId is
      ' the loop index, so leg 0 comes first.
      lobjMWToken.ExchangeId = gobjUtilityEMS.GetExchangeId(gfrmScripAdd.getctlScript.GetExchange(i))
      lobjMWToken.SegmentId = gobjUtilityEMS.GetMarketId(gfrmScripAdd.getctlScript.GetMarket(i))
      lobjMWToken.Token = gfrmScripAdd.getctlScript.GetToken(i)
      lobjMWToken.RowNumber = gfrmScripAdd.getctlScript.RowNo
      lobjMWTokenCollection.Add(lobjMWToken)

    Next

    If lblnStatus Then

      mobjMarketWatchController.MarketWatchTokens.Add(lobjMWTokenCollection)

    End If

    mobjMarketWatchController.SaveMarketWatchTokens()
    ' The row text is read back only after SaveMarketWatchTokens has run.
    pstrReturnInfo = GetAddedTokenForLocal(lintMaxRow, False)

  End Sub

  ''' <summary>
  ''' For a single-leg watch, a scrip already in MW_Datahash is rejected and the message text is
  ''' returned. Otherwise a leg-0 token is appended to mobjMWTokenCollection, and the ByRef row
  ''' number moves forward, so repeated calls use consecutive rows: passing 5 stores row 5 and
  ''' leaves 6.
  ''' </summary>
  Private Function SendInfoOnAddRowFromSearchScriptNew(ByRef lintRowNo As Integer) As String

    Dim lblnStatus As Boolean
    lblnStatus = True
    Dim lobjMWToken As New LDB.LocalMarketWatch.MarketWatchToken
    Dim strMsg As String

    strMsg = ""
    If mobjMarketWatchHelper.MaxLegs = 1 Then
      If Not mobjSearchedScript Is Nothing Then
        If mobjMarketWatchHelper.MW_Datahash.Contains(mobjSearchedScript.Id & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId) Then
          strMsg = "Script " & mobjSearchedScript.Symbol & " for Exchange  " & gobjUtilityEMS.GetExchangeString(mobjSearchedScript.ExchangeId) & " is already present in leg 1 " & vbCrLf
          Return strMsg
        End If
      End If
    End If

    lobjMWToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
    lobjMWToken.LegId = 0
    lobjMWToken.ExchangeId = mobjSearchedScript.ExchangeId
    lobjMWToken.SegmentId = mobjSearchedScript.MarketId
    lobjMWToken.Token = mobjSearchedScript.Id
    lobjMWToken.RowNumber = lintRowNo
    mobjMWTokenCollection.Add(lobjMWToken)
    lintRowNo = lintRowNo + 1

  End Function

  ''' <summary>
  ''' Adds a single leg-0 row at MaxRow, either for mobjSearchedScript or as a blank row, saves it
  ''' through the controller and returns its row text.
  ''' </summary>
  Private Sub SendInfoOnAddRowFromSearchScript(ByRef pstrReturnInfo As String, Optional ByVal pblnAddBlankRow As Boolean = False)

    Dim lblnStatus As Boolean
    Dim lintMaxRow As Integer
    Dim lobjMWToken As LDB.LocalMarketWatch.MarketWatchToken

    Dim lobjMWTokens As New LDB.LocalMarketWatch.MarketWatchTokensCollection

    lblnStatus = True
    lobjMWToken = New LDB.LocalMarketWatch.MarketWatchToken
    lintMaxRow = ctlMarketWatchControl.MaxRow

    If pblnAddBlankRow Then
      lobjMWToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
      lobjMWToken.LegId = 0
      ' A blank row uses -1 for exchange and segment. Each call lowers mlngBlankRowIndex by one,
      ' so successive blank rows get distinct tokens.
      lobjMWToken.ExchangeId = -1
      lobjMWToken.SegmentId = -1
      mlngBlankRowIndex -= 1
      lobjMWToken.Token = mlngBlankRowIndex
      lobjMWToken.RowNumber = lintMaxRow
    Else
      lobjMWToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
      lobjMWToken.LegId = 0
      lobjMWToken.ExchangeId = mobjSearchedScript.ExchangeId
      lobjMWToken.SegmentId = mobjSearchedScript.MarketId
      lobjMWToken.Token = mobjSearchedScript.Id
      lobjMWToken.RowNumber = lintMaxRow
    End If

    lobjMWTokens.Add(lobjMWToken)

    If lblnStatus Then
      mobjMarketWatchController.MarketWatchTokens.Add(lobjMWTokens)
    End If

    mobjMarketWatchController.SaveMarketWatchTokens()

    pstrReturnInfo = GetAddedTokenForLocal(lintMaxRow, pblnAddBlankRow)

  End Sub

#End Region

#Region "Recieve Selected Script from the search screen"

  ''' <summary>
  ''' Handles the event only when the calling form's handle hash equals this form's, so selections
  ''' made for other forms are ignored. The Finally block still makes this form visible and resets
  ''' the cursor on every call.
  ''' </summary>
  Public Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As ISearchEventArgs)

    Try
      ' try to find the control in the list of collected objects
      If Not e Is Nothing AndAlso Not e.Caller Is Nothing Then
        Dim lintControlHandle As Integer = CType(e.Caller, Form).Handle.GetHashCode()
        If lintControlHandle.Equals(Me.Handle.GetHashCode) Then
          If Not e.Script Is Nothing Then

            AddSearchedScrips(e, Nothing)

          End If
        End If
      End If
    Catch ex As Exception
      Cursor = Cursors.Default
      MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
      Me.Visible = True
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  ''' <summary>
  ''' Adds every scrip in the collection, skipping duplicates and anything over the token limit. It
  ''' then stores the accepted scrips locally or posts them to the server, and passes the resulting
  ''' status text to AddRow.
  ''' </summary>
  Public Sub AddSearchedScrips(ByVal e As ISearchEventArgs, Optional ByVal pobjContracts As ScriptCollection = Nothing)

    Dim lblnMaxTokensLimitReached As Boolean
    Dim lintArrayCounter As Integer
    Dim lintCounter As Integer
    Dim lobjAL As New ArrayList
    Dim lintMaxRow As Integer
    Dim lobjScriptCol As ScriptCollection
    Dim lstrTokenStatus As String
    Dim lintTempCounter As Integer
    Dim lobjMWToken As LDB.LocalMarketWatch.MarketWatchToken
    Dim lintSelectedRowPosition As Integer
    Dim lobjRows As New ArrayList
    Dim lobjMWTokens As New LDB.LocalMarketWatch.MarketWatchTokensCollection


    ' Contracts passed in take priority over the scrips carried by the event, so callers can reuse
    ' this method without a search event.
    If Not pobjContracts Is Nothing Then
      lobjScriptCol = pobjContracts
    Else
      lobjScriptCol = e.Script
    End If

    ' An empty collection does nothing: no save, no request and no row change.
    If lobjScriptCol.Count > 0 Then
      Dim lstrErrMessage As String = ""

      ' Local and temporary watches number new rows from the visible MaxRow. Server watches use
      ' mintMaxRowEver, which keeps growing across additions.
      If (gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch = True) Then
        ' set new marketwatchtokens collection for updation in database
        mobjMWTokenCollection = New LDB.LocalMarketWatch.MarketWatchTokensCollection
        lintTempCounter = ctlMarketWatchControl.MaxRow
      Else
        lintTempCounter = mintMaxRowEver
      End If

      For lintArrayCounter = 0 To lobjScriptCol.Count - 1
        mobjSearchedScript = lobjScriptCol.Item(lintArrayCounter)
        If mobjMarketWatchHelper.MaxLegs = 1 Then
          If Not mobjSearchedScript Is Nothing Then
            ' For a single-leg watch, a duplicate shows an error and selects the existing row,
            ' found by its Token^ExchangeId^MarketId key in column 1. It then clears
            ' mobjSearchedScript and moves on to the next scrip.
            If mobjMarketWatchHelper.MW_Datahash.Contains(mobjSearchedScript.Id & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId) Then
              MessageBox.Show("Scrip " + mobjSearchedScript.Symbol + " for Exchange  " + gobjUtilityEMS.GetExchangeString(mobjSearchedScript.ExchangeId) + " is already present in leg 1 ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
              lintSelectedRowPosition = ctlMarketWatchControl.GetRowPositionOfKey(mobjSearchedScript.Token & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId, 1)
              ctlMarketWatchControl.OnItemClicked(lintSelectedRowPosition, ctlMarketWatchControl.CurCol)
              mobjSearchedScript = Nothing
              Continue For
            End If
          End If
        End If

        ' Scrips are accepted only while the row counter is below MAX_MARKET_WATCH_TOKENS_PER_MW.
        ' The flag makes the limit message appear once per call. For example, with a limit of 100,
        ' a counter of 98 and five scrips, rows 98 and 99 are added and one message covers the
        ' other three.
        If MAX_MARKET_WATCH_TOKENS_PER_MW > lintTempCounter Then

          If (gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch = True) Then
            lobjMWToken = New LDB.LocalMarketWatch.MarketWatchToken
            lobjMWToken.MarketWatchId = (mobjMarketWatchController.MarketWatch.Id)
            lobjMWToken.LegId = 0
            lobjMWToken.ExchangeId = mobjSearchedScript.ExchangeId
            lobjMWToken.SegmentId = mobjSearchedScript.MarketId
            lobjMWToken.Token = mobjSearchedScript.Id
            lobjMWToken.RowNumber = lintTempCounter
            lobjMWToken.RowState = 1
            lobjMWTokens.Add(lobjMWToken)
          Else
            ' On the server path each accepted scrip adds a group of names suffixed with
            ' lintCounter (0, 1, 2, ...) and its leg-0 values for row lintTempCounter, built in
            ' step.
            lobjAL.AddRange(GetNamesArray(lintCounter))
            lobjRows.AddRange(GetValueArray(0, False, lintTempCounter))
            lintCounter += 1
          End If

          lintTempCounter += 1
          mintMaxRowEver += 1
          ' lintMaxRow starts at zero, so it ends as the number of accepted scrips and is sent as
          ' "rowcount".
          lintMaxRow += 1
        Else
          If lblnMaxTokensLimitReached = False Then
            If MessageBox.Show("Maximum Limit of Scrips Cant Be Greater Than  " & MAX_MARKET_WATCH_TOKENS_PER_MW, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information) = DialogResult.OK Then
              lblnMaxTokensLimitReached = True
            End If
          End If
        End If

        mobjSearchedScript = Nothing

      Next

      If (gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch = True) Then
        mobjMarketWatchController.MarketWatchTokens.Add(lobjMWTokens)
        mobjMarketWatchController.SaveMarketWatchTokens()
        ' The status text covers the rows starting at the visible MaxRow.
        lstrTokenStatus = GetAddedTokensForLocal(ctlMarketWatchControl.MaxRow)
        ' Update new marketwatchtokens collection in screen database
        LDB.LocalMarketWatch.MarketWatchToken.AddTokens(gobjSQLLiteUserScreenFieldsCon, mobjMWTokenCollection)
      Else
        ' Adding rowcount to the input array
        lobjAL.Add("rowcount")
        lobjRows.Add(CStr(lintMaxRow))

        lobjAL.Add("MultiSelect")
        lobjRows.Add("Y")

        ' Two empty name/value pairs end both lists, the same as in SetData, so the lists stay the
        ' same length.
        lobjAL.Add("")
        lobjRows.Add("")
        lobjAL.Add("")
        lobjRows.Add("")
        lstrTokenStatus = GetDataFromServer("/AddArbitrageMarketWatchTokens", CType(lobjAL.ToArray(GetType(String)), String()), CType(lobjRows.ToArray(GetType(String)), String()), False, Nothing, False, "")
      End If

      ' After a multi-scrip add the selection moves to the last row. A single add keeps the
      ' current row selected.
      If lobjScriptCol.Count > 1 Then
        mobjMarketWatchHelper.AddRow(lstrTokenStatus, True)
        ctlMarketWatchControl.OnItemClicked(ctlMarketWatchControl.MaxRow - 1, ctlMarketWatchControl.CurCol)
      Else
        mobjMarketWatchHelper.AddRow(lstrTokenStatus, False)
        ctlMarketWatchControl.OnItemClicked(ctlMarketWatchControl.CurRow, ctlMarketWatchControl.CurCol)
      End If


    End If

  End Sub

#End Region

#Region "Common Functions"

  ''' <summary>
  ''' Adds one row, searched or blank, through the local or server path. It returns True only when a
  ''' response exists, its first field equals SUCCESS_FLAG and AddRowsToMW has applied it.
  ''' </summary>
  Private Function SetData(Optional ByVal pblnAddBlankRow As Boolean = False) As Boolean

    Try
      Dim lblnStatus As Boolean = False
      Dim lintLegCount As Integer = 0
      Dim lobjAL As New ArrayList
      Dim lobjRows As New ArrayList
      Dim lstrDatacheck As String
      Dim lobjRecordHelper As RecordHelper

      ' Blank rows skip the duplicate check because they carry no scrip.
      If Not pblnAddBlankRow Then
        If mobjMarketWatchHelper.MaxLegs = 1 Then
          If Not mobjSearchedScript Is Nothing Then
            If mobjMarketWatchHelper.MW_Datahash.Contains(mobjSearchedScript.Id & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId) Then
              MessageBox.Show("Scrip " + mobjSearchedScript.Symbol + " for Exchange  " + gobjUtilityEMS.GetExchangeString(mobjSearchedScript.ExchangeId) + " is already present in leg 1 ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
              Dim lintPosition As Integer = ctlMarketWatchControl.GetRowPositionOfKey(mobjSearchedScript.Token & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId, 1)
              ctlMarketWatchControl.OnItemClicked(lintPosition, ctlMarketWatchControl.CurCol)
              Return False
            End If
          End If
        End If
      End If

      If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch = True Then
        SendInfoOnAddRowFromSearchScript(lstrDatacheck, pblnAddBlankRow)
      Else
        ' Adding rowcount to the input array
        lobjAL.Add("rowcount")
        ' Here "rowcount" is the leg count, with one name/value group per leg suffixed by the leg
        ' number. In AddSearchedScrips it is the number of rows instead.
        lobjRows.Add(mobjMarketWatchHelper.MaxLegs.ToString)
        For lintLegCount = 0 To mobjMarketWatchHelper.MaxLegs - 1
          lobjAL.AddRange(GetNamesArray(lintLegCount))
          lobjRows.AddRange(GetValueArray(lintLegCount, pblnAddBlankRow, Nothing))
        Next
        lobjAL.Add("")
        lobjRows.Add("")
        lobjAL.Add("")
        lobjRows.Add("")
        lstrDatacheck = GetDataFromServer("/AddArbitrageMarketWatchTokens", CType(lobjAL.ToArray(GetType(String)), String()), CType(lobjRows.ToArray(GetType(String)), String()), False, Nothing, False, "")
      End If

      ' No response, including when the local path leaves lstrDatacheck unset, returns False
      ' without touching the grid.
      If Not lstrDatacheck Is Nothing Then

        lobjRecordHelper = New RecordHelper(lstrDatacheck)

        If lobjRecordHelper.getField(0, 0) <> SUCCESS_FLAG Then
          Return False
        End If
        AddRowsToMW(lstrDatacheck)
        Return True

      Else
        Return False
      End If

    Catch ex As Exception
      ' Any failure is rethrown with the original exception kept as the inner exception.
      Throw New Exception("Error while Addding Row in ScriptAddMultiLeggedControl ", ex)
    End Try

  End Function

  ''' <summary>
  ''' Returns twelve column names, each ending in the leg id; for leg 1 they run from "MWTMWID1" to
  ''' "MWTLegId1". Inserting at consecutive indexes is the same as appending. Callers add this list
  ''' together with GetValueArray's result, one call of each per leg or row.
  ''' </summary>
  Private Shared Function GetNamesArray(ByVal pintLegId As Integer) As ArrayList

    Dim aryColumnNames As New ArrayList

    aryColumnNames.Insert(0, "MWTMWID" & pintLegId)
    aryColumnNames.Insert(1, "MWTSegmentId" & pintLegId)
    aryColumnNames.Insert(2, "MWTEXID" & pintLegId)
    aryColumnNames.Insert(3, "MWTToken" & pintLegId)
    aryColumnNames.Insert(4, "SCSymbol" & pintLegId)
    aryColumnNames.Insert(5, "SCSeries" & pintLegId)
    aryColumnNames.Insert(6, "NCNInstrumentName" & pintLegId)
    aryColumnNames.Insert(7, "NCNExpiryDate" & pintLegId)
    aryColumnNames.Insert(8, "NCNStrikePrice" & pintLegId)
    aryColumnNames.Insert(9, "NCNOptionType" & pintLegId)
    aryColumnNames.Insert(10, "MWTRowNo" & pintLegId)
    aryColumnNames.Insert(11, "MWTLegId" & pintLegId)

    Return aryColumnNames

  End Function

#End Region

End Class
