' Windows form that takes search criteria from a search control, sends them to the server's bhav
' copy list URL and shows the returned records in an inherited list control. Load fills the
' parameter-name array once, and each search fills the value slots at the same BhavCopy enum
' indexes, so names and values line up by position when passed to GetDataFromServer. A search
' starts from the Find button, a finished column resize in the list, or activation of the form.
' The mblnSearchFailed flag is cleared only after a successful reply, and activation does not
' re-query while it is set.
Option Explicit On 
Imports RecordSplitter


Public Class frmBhavCopy

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub


    ''' <summary>
    ''' Parallel arrays indexed by BhavCopy members; names are filled in Load and values on each
    ''' search.
    ''' </summary>
    Private mstrParameterNames(9) As String
    Private mstrParameterValues(9) As String
    ''' <summary>
    ''' True from the start of each search until the server returns status 0. It defaults to False,
    ''' so activation can search before Find is ever pressed.
    ''' </summary>
    Private mblnSearchFailed As Boolean
    Public Enum BhavCopy
        Exchange
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        Size
    End Enum


    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click

        FindBhavCopy()

    End Sub
    Public Function FindBhavCopy()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Set before any check so that validation failures, server errors and exceptions all
            ' leave the flag raised.
            mblnSearchFailed = True

            mstrParameterValues(BhavCopy.Exchange) = ctlSearchControl.SelectedExchangeId()
            mstrParameterValues(BhavCopy.Market) = ctlSearchControl.SelectedMarketId()

            ' In VB, comparing a String with Nothing treats an empty string as equal, so this
            ' rejects a missing, empty or "0" exchange; the market test below works the same way.
            If Not mstrParameterValues(BhavCopy.Exchange) = Nothing AndAlso _
                Not mstrParameterValues(BhavCopy.Exchange) = "0" Then
                If Not mstrParameterValues(BhavCopy.Market) = Nothing AndAlso _
                    Not mstrParameterValues(BhavCopy.Market) = "0" Then
                    mstrParameterValues(BhavCopy.InstrumentType) = ctlSearchControl.SelectedInstrumentName()
                    mstrParameterValues(BhavCopy.OptionType) = ctlSearchControl.SelectedOptionType()
                    mstrParameterValues(BhavCopy.Segment) = ctlSearchControl.SelectedSegmentId()
                    mstrParameterValues(BhavCopy.Series) = ctlSearchControl.SelectedSeries()
                    mstrParameterValues(BhavCopy.Symbol) = ctlSearchControl.SelectedSymbol()
                    mstrParameterValues(BhavCopy.Market) = ctlSearchControl.SelectedMarketId()
                    ' Both arrays are passed whole, and each value sits at the same enum index as
                    ' its parameter name.
                    Dim strResult As String = GetDataFromServer(Constants.OrderConstants.URL_LIST_BHAVCOPY, mstrParameterNames, mstrParameterValues, False, Nothing, False, "")
                    Dim objRecHelper As RecordSplitter.RecordHelper

                    objRecHelper = New RecordSplitter.RecordHelper(strResult)
                    ' Record 0 holds the status: field 0 is a numeric code where 0 means success,
                    ' and field 1 carries the message shown on failure. A code that is not a
                    ' number throws here and is reported through the Catch.
                    If Convert.ToInt16(objRecHelper.getField(0, 0)) = 0 Then
                        ctlInheritedList.SetMessage(objRecHelper)
                        mblnSearchFailed = False
                    Else
                        MessageBox.Show(objRecHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show("Please enter correct  Exchange/Market Combination", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Please enter correct  Exchange/Market Combination", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch excp As Exception
            ' The label names the button handler even when the search came from a resize or an
            ' activation.
            ExceptionHandler(gstrMyTitle, "btnFind_Click", excp)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Load runs before any search, so the parameter names are in place when FindBhavCopy first
    ''' runs.
    ''' </summary>
    Private Sub frmListActivityLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mstrParameterNames(BhavCopy.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        mstrParameterNames(BhavCopy.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrParameterNames(BhavCopy.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrParameterNames(BhavCopy.Segment) = Constants.SearchConstants.PARAMSEGMENT
        mstrParameterNames(BhavCopy.Series) = Constants.SearchConstants.PARAMSERIES
        mstrParameterNames(BhavCopy.Symbol) = Constants.SearchConstants.PARAMSYMBOL
        mstrParameterNames(BhavCopy.Market) = Constants.SearchConstants.PARAMMARKET

        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_BhavCopy
        ShowDockableMsgPnl(Me, pnlSearch, "BhavCopy Search.", 3, ctlInheritedList, dockmanger)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch excp As Exception
            ExceptionHandler(gstrMyTitle, "cmd_Close", excp)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' Re-runs the search with the current selections, so the list is refilled after a column
        ' resize finishes.
        btnFind_Click(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Re-fetches on activation while an account is selected and the last search did not fail.
    ''' </summary>
    Private Sub frmListActivityLog_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If ctlSearchControl.SelectedAccount <> "" AndAlso Not mblnSearchFailed Then
            btnFind_Click(Me, New EventArgs)
        End If
    End Sub


End Class
