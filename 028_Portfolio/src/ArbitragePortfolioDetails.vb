' Holds one detail line of an arbitrage portfolio as public fields: its parent portfolio,
' instrument identifiers and weightage. The class maps these fields to add, pre-edit, edit, delete
' and list requests. Each instance request first clears the inherited parameter lists, then adds
' named values and calls getRecordHelper. Add, Edit and List return the raw RecordHelper to the
' caller, while PreEdit loads the fields from the response. Weightage is sent multiplied by 100
' and read back divided by 100, so the field holds a fraction: 0.25 is sent as "25".
Imports RecordSplitter
Public Class ArbitragePortfolioDetails
    Inherits Portfolio

    Private mobjRecordHelper As RecordHelper
    Public mintID As Int32
    ''' <summary>
    ''' The parent portfolio ID, sent as APDAPID by Add and Edit.
    ''' </summary>
    Public mintAPID As Int32
    Public mintIndexStockFlag As Int32
    Public mintIDExchange As Int32
    Public mintIDmarket As Int32
    Public mintIDSegment As Int32
    Public mintToken As Int32
    Public mstrSysmbolIndex As String
    Public mstrSeries As String
    Public mintStrikeprice As Int32
    Public mstrOptiontype As String
    ''' <summary>
    ''' Kept as a fraction. Add and Edit send it times 100, and PreEdit divides by 100.
    ''' </summary>
    Public mdblWeightage As Double
    ''' <summary>
    ''' Set from the constructor's pintFutureLeg argument and sent as APDFILED1.
    ''' </summary>
    Public mFiled1 As Int32
    Public mintRowstate As Int32

    Private Const URL_Add_ArbitragePortfolioDetail As String = "AddArbitragePortfolioDetail"
    Private Const URL_Delete_ArbitragePortfolioDetail As String = "DeleteArbitragePortfolioDetail"
    Private Const URL_Edit_ArbitragePortfolioDetail As String = "EditArbitragePortfolioDetail"
    Private Const URL_List_ArbitragePortfolioDetail As String = "ListArbitragePortfolioDetail"
    Private Const URL_preEdit_ArbitragePortfolioDetail As String = "PreEditArbitragePortfolioDetail"

    Private Const f_Id As String = "APDID"
    ''' <summary>
    ''' Public so ArbitrageTransaction.List can send its portfolio ID under the same parameter name.
    ''' </summary>
    Public Const f_ApId As String = "APDAPID"
    Private Const f_IndexStockFlag As String = "APDINDEXSTOCKFLAG"
    Private Const f_Exchange As String = "APDEXCHANGE"
    Private Const f_Market As String = "APDMARKET"
    Private Const f_Segment As String = "APDSEGMENT"
    Private Const f_SysmbolIndex As String = "APDSYSMBOLINDEX"
    Private Const f_Series As String = "APDSERIES"
    Private Const f_Weightage As String = "APDWEIGHTAGE"
    Private Const f_Filed1 As String = "APDFILED1"
    Private Const f_RowState As String = "APDROWSTATE"

    Public Sub New()


    End Sub


    ''' <summary>
    ''' Enough for Delete, which sends only mintID. List instead sends mintID as the
    ''' parent-portfolio filter.
    ''' </summary>
    Public Sub New(ByVal pintID As Int32)
        Me.mintID = pintID
    End Sub

    ''' <summary>
    ''' The detail ID is the fifth argument, after market. Strike price and option type are not set
    ''' here and keep their defaults.
    ''' </summary>
    Public Sub New(ByVal pintAPID As Int32, ByVal pintIndexStockFlag As Int32, ByVal pintIDExchange As Int32, ByVal pintIDMARKET As Int32, ByVal pintID As Int32, ByVal pintIDSegment As Int32, ByVal pintToken As Int32, ByVal pstrSysmbolIndex As String, ByVal pstrSeries As String, ByVal pdblWeightage As Double, ByVal pintRowstate As Int32, ByVal pintFutureLeg As Integer)
        mintAPID = pintAPID
        mintIndexStockFlag = pintIndexStockFlag
        mintIDExchange = pintIDExchange
        mintIDmarket = pintIDMARKET
        mintID = pintID
        mintIDSegment = pintIDSegment
        mintToken = pintToken
        mstrSysmbolIndex = pstrSysmbolIndex
        mstrSeries = pstrSeries
        mdblWeightage = pdblWeightage
        mintRowstate = pintRowstate
        mFiled1 = pintFutureLeg

    End Sub

    ''' <summary>
    ''' Sends only the parent ID, index/stock flag, symbol, series, leg and weightage. Exchange,
    ''' market, segment and token are not sent on add.
    ''' </summary>
    Public Function Add() As RecordHelper
        Try

            ClearParamerer()
            AddParamerer(f_ApId, CStr(mintAPID))
            AddParamerer(f_IndexStockFlag, CStr(mintIndexStockFlag))
            AddParamerer(f_SysmbolIndex, mstrSysmbolIndex)
            AddParamerer(f_Series, mstrSeries)
            AddParamerer(f_Filed1, CStr(mFiled1))
            ' For example, 0.125 becomes "12.5". CStr formats with the current culture.
            AddParamerer(f_Weightage, CStr(mdblWeightage * 100))
            Return getRecordHelper(URL_Add_ArbitragePortfolioDetail)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Looks up by the pintID argument, not by mintID. It fills the fields from row 3, columns 0 to
    ''' 11, 16 and 20; other columns are ignored.
    ''' </summary>
    Public Sub PreEdit(ByVal pintID As Int32)
        Try

            ClearParamerer()
            AddParamerer(f_Id, CStr(pintID))

            Dim lobjRecordhelper As RecordHelper = getRecordHelper(URL_preEdit_ArbitragePortfolioDetail)
            mintID = CInt(lobjRecordhelper.getField(3, 0))
            mintAPID = CInt(lobjRecordhelper.getField(3, 1))
            mintIndexStockFlag = CInt(lobjRecordhelper.getField(3, 2))
            mintIDExchange = CInt(lobjRecordhelper.getField(3, 3))
            mintIDmarket = CInt(lobjRecordhelper.getField(3, 4))
            mintIDSegment = CInt(lobjRecordhelper.getField(3, 5))
            mintToken = CInt(lobjRecordhelper.getField(3, 6))
            mstrSysmbolIndex = lobjRecordhelper.getField(3, 7)
            mstrSeries = lobjRecordhelper.getField(3, 8)
            ' A non-numeric strike price, such as blank text, becomes 0.
            mintStrikeprice = CInt(IIf(Not IsNumeric(lobjRecordhelper.getField(3, 9)), 0, lobjRecordhelper.getField(3, 9)))
            mstrOptiontype = lobjRecordhelper.getField(3, 10)
            ' The inverse of Add and Edit: "25" becomes 0.25.
            mdblWeightage = CDbl(lobjRecordhelper.getField(3, 11)) / 100
            mFiled1 = CInt(lobjRecordhelper.getField(3, 16))
            mintRowstate = CInt(lobjRecordhelper.getField(3, 20))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Add, this sends the detail ID together with exchange, market, segment and row state.
    ''' Token, strike price and option type are not sent.
    ''' </summary>
    Public Function Edit() As RecordHelper
        Try
            ClearParamerer()
            AddParamerer(f_Id, CStr(mintID))
            AddParamerer(f_ApId, CStr(mintAPID))
            AddParamerer(f_IndexStockFlag, CStr(mintIndexStockFlag))
            AddParamerer(f_SysmbolIndex, mstrSysmbolIndex)
            AddParamerer(f_Series, mstrSeries)
            AddParamerer(f_Weightage, CStr(mdblWeightage * 100))
            AddParamerer(f_Exchange, CStr(mintIDExchange))
            AddParamerer(f_Market, CStr(mintIDmarket))
            AddParamerer(f_Segment, CStr(mintIDSegment))
            AddParamerer(f_Filed1, CStr(mFiled1))
            AddParamerer(f_RowState, CStr(mintRowstate))
            Return getRecordHelper(URL_Edit_ArbitragePortfolioDetail)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Delete(ByRef pstrResponse As String) As Boolean
        Try
            ClearParamerer()
            AddParamerer(f_Id, CStr(mintID))

            mobjRecordHelper = getRecordHelper(URL_Delete_ArbitragePortfolioDetail)
            ' The response text from row 0, field 2 is passed back to the caller. The method
            ' returns True or throws.
            pstrResponse = mobjRecordHelper.getField(0, 2)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Here mintID is sent as the parent-portfolio filter (APDAPID), not as a detail ID. A value of
    ''' 0 or less sends no filter, so the request lists all details.
    ''' </summary>
    Public Function List() As RecordHelper
        Try
            ClearParamerer()
            If mintID > 0 Then
                AddParamerer(f_ApId, CStr(mintID))
            End If
            Return getRecordHelper(URL_List_ArbitragePortfolioDetail)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends no parameters, so the unfiltered list comes back.
    ''' </summary>
    Public Shared Function ListShared() As RecordHelper
        Try

            Return getRecordHelperShared(URL_List_ArbitragePortfolioDetail)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' A non-empty string goes through CInt, which throws on non-numeric text. The result is stored
    ''' in mintID so that List sends it as the filter. "0" therefore lists everything, the same as
    ''' an empty string.
    ''' </summary>
    Public Shared Function ListPortfolioDetails(Optional ByVal lstrAPID As String = "") As RecordHelper
        Try
            If lstrAPID.Length > 0 Then
                Dim lobjArbitragePortfolioDetails As New ArbitragePortfolioDetails
                lobjArbitragePortfolioDetails.mintID = CInt(lstrAPID)
                Return lobjArbitragePortfolioDetails.List
            Else
                Return ListShared()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
