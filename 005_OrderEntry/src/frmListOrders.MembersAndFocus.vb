' Builds a collection of scripts from the exchange, market and token values of the rows selected
' in ctlInheritedList, and tracks whether that list has focus. PopulateScripColl reads the three
' column value arrays and pairs them by index. It then replaces mobjScripColl with one script for
' each distinct token, exchange and market combination. The focus handlers keep mblnFocusOnOrdList
' in step with the list. When the form gets focus, it passes focus to the list.
Imports KeyMaps
Imports Constants.KeyConstants
Imports Constants
Imports Constants.ControlDataTypeConstants
Imports RecordSplitter
Imports System.Data.OleDb
Imports System.Linq
Imports LDB
Imports Utilities


Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Private Memebers"

    ''' <summary>
    ''' True while ctlInheritedList has focus; set only by the list's GotFocus and LostFocus
    ''' handlers below.
    ''' </summary>
    Private mblnFocusOnOrdList As Boolean

    Public Delegate Sub EditOrderEventEventHandler(ByVal plngOrderId As Long)

    Private Delegate Sub RefreshBook()

    ''' <summary>
    ''' SIZE comes after the last column, so its value equals the number of columns listed before
    ''' it.
    ''' </summary>
    Public Enum OrderList
        Exchange
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        BookType
        Aggregate
        Status
        Token
        ExpiryDate
        OrderNumber
        SIZE
    End Enum

    ''' <summary>
    ''' Same layout as OrderList but without Status and with TRNumber before SIZE, so the shared
    ''' names have different numeric values after BookType.
    ''' </summary>
    Public Enum TradeList
        Exchange
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        BookType
        Aggregate
        Token
        ExpiryDate
        OrderNumber
        TRNumber
        SIZE
    End Enum

#End Region

    'Wrapper Function for calling GetScript by passing Column Values Vector
    Private Function PopulateScripColl() As ScriptCollection

        Dim astrExchangesClient(), astrMarketsClient(), astrTokensClient() As String
        Dim lobjScript As IScript
        Dim strToken, strKey As String
        Dim strExchangeId, strMarketId As String
        Dim lintScriptCounter As Integer
        Dim lstrArrayList As New ArrayList

        ' Each array holds one column's values for the selected rows; the column name comes from
        ' the form's column map for that key.
        astrExchangesClient = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, ""), FormColumnMap).ActualColumnName)
        astrMarketsClient = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.MARKET, ""), FormColumnMap).ActualColumnName)
        astrTokensClient = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.TOKEN, ""), FormColumnMap).ActualColumnName)

        ' The collection is rebuilt on every call, so scripts from an earlier call are discarded.
        mobjScripColl = New ScriptCollection

        ' If any of the three arrays has Nothing at index 0, no scripts are added and the user is
        ' asked to choose those columns.
        If (Not astrExchangesClient(0) Is Nothing) AndAlso (Not astrMarketsClient(0) Is Nothing) AndAlso (Not astrTokensClient(0) Is Nothing) Then
            For lintScriptCounter = 0 To astrExchangesClient.Length - 1
                ' Rows with a blank exchange, market or token are skipped.
                If (astrExchangesClient(lintScriptCounter).Trim().Length > 0) AndAlso (astrMarketsClient(lintScriptCounter).Trim().Length > 0) AndAlso (astrTokensClient(lintScriptCounter).Trim().Length > 0) Then
                    strExchangeId = gobjUtilityEMS.GetExchangeId(astrExchangesClient(lintScriptCounter).Trim())
                    strMarketId = gobjUtilityEMS.GetMarketId(astrMarketsClient(lintScriptCounter).Trim())
                    strToken = astrTokensClient(lintScriptCounter).Trim()

                    ' Token 1234 with exchange id 1 and market id 2 gives "1234^1^2"; rows
                    ' repeating a key are looked up only once.
                    strKey = strToken & "^" & strExchangeId & "^" & strMarketId

                    If lstrArrayList.Contains(strKey) = False Then
                        lstrArrayList.Add(strKey)

                        lobjScript = gobjUtilityScript.GetScript(CInt(strExchangeId), CLng(strToken), CInt(strMarketId))
                        ' Lookups that return Nothing are left out of the collection.
                        If lobjScript IsNot Nothing Then
                            mobjScripColl.Add(lobjScript)
                        End If
                    End If
                End If
            Next
        Else
            MessageBox.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Function


    Private Sub ctlInheritedList_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.LostFocus
        mblnFocusOnOrdList = False
    End Sub

    Private Sub ctlInheritedList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.GotFocus
        mblnFocusOnOrdList = True
    End Sub


    Private Sub frmListOrders_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus

        ctlInheritedList.Focus()
        ' The first row is selected and focused only when the list has rows and none is selected
        ' yet.
        If ctlInheritedList.Items.Count > 0 AndAlso ctlInheritedList.SelectedItems.Count = 0 Then
            ctlInheritedList.Items(0).Selected = True
            ctlInheritedList.Items(0).Focused = True
        End If
    End Sub

    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordHelper)
End Class
