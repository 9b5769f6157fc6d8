' Plain stand-in for the trading server: the table of servlet name to handler, and the reply forms
' the client parses. A new servlet is one more line in Register.
Imports System.Globalization
Imports Constants

Public Module Servlets
    Public Delegate Function ServletHandler(ByVal pobjRequest As ServletRequest) As String

    Private mobjHandlers As New Dictionary(Of String, ServletHandler)(StringComparer.OrdinalIgnoreCase)
    Private mobjOpenServlets As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' The names come from Constants where a constant exists; "/X" and "X" are the same servlet.
    ''' </summary>
    Public Sub Register()
        Add("/ParametersServlet", AddressOf Accounts.Parameters, False)
        Add("/LoginServlet", AddressOf Accounts.Login, False)
        Masters.Register()
        Add("/GetActionsForUser", AddressOf Accounts.ActionsForUser)
        Add(AlertsConstants.URL_LIST_USER_LOGIN_MESSAGE, AddressOf Accounts.LoginMessages)
        Add("Logout", AddressOf Accounts.Logout)
        Add("ListPendingOrders", AddressOf Trading.PendingOrdersAndPositions)

        Add(MarketwatchConstants.URL_LIST_ARBITRAGE_MARKET_WATCH, AddressOf MarketWatchServlets.List)
        Add(MarketwatchConstants.URL_PRE_ADD_ARBITRAGE_MARKET_WATCH, AddressOf MarketWatchServlets.PreAdd)
        Add(MarketwatchConstants.URL_PRE_EDIT_ARBITRAGE_MARKET_WATCH, AddressOf MarketWatchServlets.PreEdit)
        Add(MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH, AddressOf MarketWatchServlets.Save)
        Add(MarketwatchConstants.URL_EDIT_ARBITRAGE_MARKET_WATCH, AddressOf MarketWatchServlets.Save)
        Add("/AddArbitrageMarketWatchTokens", AddressOf MarketWatchServlets.AddTokens)
        Add(MarketwatchConstants.URL_EDIT_ARBITRAGE_MARKET_WATCH_TOKENS, AddressOf MarketWatchServlets.MoveTokens)
        Add(MarketwatchConstants.URL_DELETE_ARBITRAGE_MARKET_WATCH_TOKENS, AddressOf MarketWatchServlets.DeleteTokens)
        Add(MarketwatchConstants.URL_DELETE_MARKET_WATCH, AddressOf MarketWatchServlets.Delete)
        Add(MarketwatchConstants.URL_SAVE_DEFAULT_MARKET_WATCH, AddressOf MarketWatchServlets.SaveDefault)

        Add(OrderConstants.URL_ADD_ORDER, AddressOf Trading.AddOrder)
        Add(OrderConstants.URL_EDIT_ORDER, AddressOf Trading.EditOrder)
        Add(Orders.SERVLET_NAME_PRE_EDIT_ORDER, AddressOf Trading.PreEditOrder)
        Add(Orders.SERVLET_NAME_DELETE_ORDER, AddressOf Trading.DeleteOrder)
        Add(OrderConstants.URL_LIST_ORDER, AddressOf Trading.ListOrders)
        Add(OrderConstants.URL_LIST_TRADE, AddressOf Trading.ListTrades)
        Add("ListNetPosition", AddressOf Trading.ListNetPosition)
        Add("SquareOff", AddressOf Trading.SquareOff)
        Add("PartialSquareOff", AddressOf Trading.SquareOff)
        Money.Register()

        Add("DataForFinChart", AddressOf Charts.DataForFinChart, False)
        Add("GetPatchesToDownload", AddressOf Patches.PatchesToDownload, False)
        Add("UpdatePatchUploadStatus", AddressOf Patches.UpdateStatus, False)
        Add(Patches.FILES_PATH & "*", AddressOf Patches.SendFile, False)
        Add("ForeinExhReaderWS/ForeignExchIndices.asmx", AddressOf Charts.ForeignIndices, False)
        MarketData.Register()
        SessionServlets.Register()
        Admin.Register()
        OrderScreens.Register()
        Portfolios.Register()
    End Sub

    ''' <summary>
    ''' A servlet that needs a login answers the error form unless LoginKey names a live session.
    ''' A name ending in "*" takes every path that starts with the rest.
    ''' </summary>
    Public Sub Add(ByVal pstrName As String, ByVal pobjHandler As ServletHandler, Optional ByVal pblnNeedsLogin As Boolean = True)
        Dim lstrName As String = pstrName.TrimStart("/"c)
        mobjHandlers(lstrName) = pobjHandler
        If Not pblnNeedsLogin Then mobjOpenServlets.Add(lstrName)
    End Sub

    Public Function [Call](ByVal pobjRequest As ServletRequest) As String
        Dim lstrName As String = pobjRequest.Name
        If Not mobjHandlers.ContainsKey(lstrName) Then
            lstrName = mobjHandlers.Keys.FirstOrDefault(Function(n) n.EndsWith("*") AndAlso pobjRequest.Name.StartsWith(n.TrimEnd("*"c), StringComparison.OrdinalIgnoreCase))
            If lstrName Is Nothing Then
                pobjRequest.StatusCode = 404
                Return Failure("Servlet " & pobjRequest.Name & " is not served")
            End If
        End If
        pobjRequest.Session = Store.FindSession(pobjRequest(LOGIN_KEY_NAME))
        If pobjRequest.Session Is Nothing AndAlso Not mobjOpenServlets.Contains(lstrName) Then Return Failure("Session expired. Please login again")
        Return SessionServlets.ChosenColumns(pobjRequest, mobjHandlers(lstrName)(pobjRequest))
    End Function

    ''' <summary>
    ''' The reply of a servlet's own handler, as it is before Call gives a list the user's columns.
    ''' </summary>
    Public Function HandlerReply(ByVal pstrName As String, ByVal pobjRequest As ServletRequest) As String
        Return mobjHandlers(pstrName.TrimStart("/"c))(pobjRequest)
    End Function

    ''' <summary>
    ''' The error form: status 1, the text in field 1 (the form the client's own HTTP failures take).
    ''' </summary>
    Public Function Failure(ByVal pstrMessage As String) As String
        Return "1|" & Clean(pstrMessage) & "|0"
    End Function

    Public Function Success(ByVal pstrMessage As String) As String
        Return General.SUCCESS_FLAG & "|" & Clean(pstrMessage)
    End Function

    ''' <summary>
    ''' The view form read with getFieldByName(ROW_DATA_START, name): "0|~1|~names~values", the
    ''' status, the number of value rows, the names in record ROW_COLUMN_NAME and the values in
    ''' record ROW_DATA_START.
    ''' </summary>
    Public Function View(ByVal pobjValues As IDictionary(Of String, String)) As String
        Dim lstrRecords(General.ROW_DATA_START) As String
        lstrRecords(0) = General.SUCCESS_FLAG & "|"
        lstrRecords(1) = "1|"
        lstrRecords(General.ROW_COLUMN_NAME) = String.Join("|", pobjValues.Keys.Select(AddressOf Clean))
        lstrRecords(General.ROW_DATA_START) = String.Join("|", pobjValues.Values.Select(AddressOf Clean))
        Return String.Join("~", lstrRecords)
    End Function

    ''' <summary>
    ''' Separators inside a value would split the record, so they become spaces.
    ''' </summary>
    Public Function Clean(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then Return ""
        Return pstrValue.Replace("|"c, " "c).Replace("~"c, " "c).Replace(vbCr, " ").Replace(vbLf, " ")
    End Function

    Public Function Number(ByVal pdblValue As Double, Optional ByVal pintDecimals As Integer = 2) As String
        Return pdblValue.ToString("F" & pintDecimals, CultureInfo.InvariantCulture)
    End Function

    Public Function ToDouble(ByVal pstrValue As String) As Double
        Dim ldblValue As Double
        Double.TryParse(pstrValue, NumberStyles.Float, CultureInfo.InvariantCulture, ldblValue)
        Return ldblValue
    End Function

    Public Function ToLong(ByVal pstrValue As String) As Long
        Return CLng(Math.Round(ToDouble(pstrValue)))
    End Function

End Module

''' <summary>
''' A list reply as the list screens read it (021 InheritedList.SetMessage):
''' "0||rows|columns|totals row~names~type codes~widths~positions~row~row...". A type code is
''' H(idden) or S(hown), L(eft) or R(ight), A(lpha) or N(umeric), then O.
''' </summary>
Public Class ListReply
    Public Const TEXT As String = "SLAO"
    Public Const NUMBER As String = "SRNO"
    Public Const HIDDEN As String = "HRNO"

    Private mobjNames As New List(Of String)
    Private mobjTypes As New List(Of String)
    Private mobjWidths As New List(Of String)
    Private mobjRows As New List(Of String())

    Public Sub New(ByVal ParamArray pstrColumns() As String)
        For Each lstrColumn As String In pstrColumns
            Dim lstrParts() As String = lstrColumn.Split(":"c)
            mobjNames.Add(lstrParts(0))
            mobjTypes.Add(If(lstrParts.Length > 1, lstrParts(1), TEXT))
            mobjWidths.Add(If(lstrParts.Length > 1 AndAlso lstrParts(1) = HIDDEN, "0", "80"))
        Next
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return mobjRows.Count
        End Get
    End Property

    ''' <summary>
    ''' Values by column name; a column not named stays empty.
    ''' </summary>
    Public Sub AddRow(ByVal pobjValues As Dictionary(Of String, String))
        mobjRows.Add(mobjNames.Select(Function(n) If(pobjValues.ContainsKey(n), Servlets.Clean(pobjValues(n)), "")).ToArray)
    End Sub

    ''' <summary>
    ''' With pblnTotals the last row is marked as the totals row (drawn bold, left out of sorts).
    ''' </summary>
    Public Function Reply(Optional ByVal pblnTotals As Boolean = False) As String
        Dim lobjText As New System.Text.StringBuilder
        lobjText.Append(General.SUCCESS_FLAG & "||" & mobjRows.Count & "|" & mobjNames.Count & "|" & If(pblnTotals AndAlso mobjRows.Count > 0, mobjRows.Count - 1, -1))
        lobjText.Append("~" & String.Join("|", mobjNames))
        lobjText.Append("~" & String.Join("|", mobjTypes))
        lobjText.Append("~" & String.Join("|", mobjWidths))
        lobjText.Append("~" & String.Join("|", Enumerable.Range(1, mobjNames.Count)))
        For Each lstrRow As String() In mobjRows
            lobjText.Append("~" & String.Join("|", lstrRow))
        Next
        Return lobjText.ToString
    End Function
End Class
