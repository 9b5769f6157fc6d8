' Provides two shared request wrappers, one listing arbitrage transactions for a portfolio and one
' fetching cash and future prices for a set of tokens. Each builds its own name and value lists
' and calls getRecordHelperShared, so it shares no parameter state with Portfolio instances. The
' instance fields are set only by the constructor and are not read anywhere in this class.
Imports RecordSplitter

Public Class ArbitrageTransaction
    Inherits Portfolio

    Private mintATID As Integer
    Private mintATPrimaryPortfolioID As Integer
    Private mintATSecondaryPortfolioID As Integer
    ''' <summary>
    ''' Declared as Double, unlike the Integer fields around it.
    ''' </summary>
    Private mintATAmount As Double
    Private mintATLotSize As Integer

    Private Const f_Tokens As String = "Tokens"

    Private Const URL_List_ArbitrageTransaction As String = "ListArbitrageTransaction"
    Private Const URL_List_Cash_And_FuturePrice As String = "ListCashAndFuturePrice"

    Public Sub New()

    End Sub

    Public Sub New(ByVal pintATID As Integer, ByVal pintATPrimaryPortfolioID As Integer, ByVal pintATSecondaryPortfolioID As Integer, ByVal pintATAmount As Double, ByVal pintATLotSize As Integer)
        Me.mintATID = pintATID
        Me.mintATPrimaryPortfolioID = pintATPrimaryPortfolioID
        Me.mintATSecondaryPortfolioID = pintATSecondaryPortfolioID
        Me.mintATAmount = pintATAmount
        Me.mintATLotSize = pintATLotSize

    End Sub

    ''' <summary>
    ''' Sends pstrId under the detail class's APDAPID name, unchanged and without a numeric check.
    ''' </summary>
    Public Shared Function List(ByVal pstrId As String) As RecordHelper
        Try

            Dim strAllnames As New ArrayList
            Dim strAllValues As New ArrayList
            strAllnames.Add(ArbitragePortfolioDetails.f_ApId)
            strAllValues.Add(pstrId)
            Return getRecordHelperShared(URL_List_ArbitrageTransaction, strAllnames, strAllValues)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The whole comma-separated token string goes as one value under "Tokens".
    ''' </summary>
    Public Shared Function GetListOfCashAndFuturePrice(ByVal pstrCSVTokens As String) As RecordHelper
        Try

            Dim strAllnames As New ArrayList
            Dim strAllValues As New ArrayList
            strAllnames.Add(f_Tokens)
            strAllValues.Add(pstrCSVTokens)
            Return getRecordHelperShared(URL_List_Cash_And_FuturePrice, strAllnames, strAllValues)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
