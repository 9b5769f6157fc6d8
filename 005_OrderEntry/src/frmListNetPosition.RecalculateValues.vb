' Turns one delimited net-position message into display-ready figures for the net position grid,
' and maps each grid column caption to the field index it shows. ReCalculateValues wraps the
' message in a RecordHelper and reads record 0. It adjusts the quantities and values by the
' start-of-day position for the same user, exchange, market and token, scales them for the market,
' and writes the results back into the same record. The arithmetic runs through form-level fields
' shared across the partial class, so clearGlobals must reset them before each record.
Imports System.Windows.Forms
Imports GUI
Imports LDB.MarginPosition
Imports CommonFunctions
Imports Utilities.General
Imports SQLite.NET
Imports Constants
Imports LDB
Imports RecordSplitter
Imports MediatorPackage

Partial Public Class frmListNetPosition
    Inherits cmpForm
    Implements IBaseForm

#Region " Member Variables "





#End Region

    ''' <summary>
    ''' Each key is a grid column caption and each value is the record field behind it. For example,
    ''' "C/F QTY" maps to 29, the field ReCalculateValues fills from mlngCfQty. Captions mapped to
    ''' -1 have no record field here. A duplicate key makes Hashtable.Add throw, and the empty Catch
    ''' then stops the fill at that key.
    ''' </summary>
    Private Sub PopulateNetPosColMap()
        Try
            ' A new Hashtable is built on each call, so calling again replaces the map rather than
            ' adding to it.
            mobjNetPosLocationMap = New Hashtable

            mobjNetPosLocationMap.Add("CLIENT", 5)
            mobjNetPosLocationMap.Add("EXCHANGE", 9)

            mobjNetPosLocationMap.Add("SEGMENT", 47)

            mobjNetPosLocationMap.Add("INST NAME", 48)

            mobjNetPosLocationMap.Add("SYMBOL", 49)
            mobjNetPosLocationMap.Add("SER", 50)
            mobjNetPosLocationMap.Add("EXPIRY DATE", 51)
            mobjNetPosLocationMap.Add("STRIKE PRICE", 52)
            mobjNetPosLocationMap.Add("OPT.TYPE", 53)
            ' Fields 21 to 24 and 10 and 11 are overwritten by ReCalculateValues with recomputed
            ' figures. BUY VALUE (42) and SELL VALUE (43) receive copies of the buy and sell
            ' values.
            mobjNetPosLocationMap.Add("B. QTY", 21)
            mobjNetPosLocationMap.Add("BUY VALUE", 42)
            mobjNetPosLocationMap.Add("S. QTY.", 23)
            mobjNetPosLocationMap.Add("S. VAL", 24)
            mobjNetPosLocationMap.Add("AV B. PR", 10)
            mobjNetPosLocationMap.Add("AV S. PR", 11)
            mobjNetPosLocationMap.Add("SELECT", 7)
            mobjNetPosLocationMap.Add("EXCH", 3)
            mobjNetPosLocationMap.Add("USERID", 4)
            mobjNetPosLocationMap.Add("SEG", 8)
            mobjNetPosLocationMap.Add("B/F VAL", -1)
            mobjNetPosLocationMap.Add("DELV/INTRA DAY", 25)
            mobjNetPosLocationMap.Add("C/F QTY", 29)
            mobjNetPosLocationMap.Add("C/F AV PR", 30)
            mobjNetPosLocationMap.Add("C/F VAL", 31)
            mobjNetPosLocationMap.Add("CMP", -1)
            mobjNetPosLocationMap.Add("M2M", -1)

            mobjNetPosLocationMap.Add("M2M+PL", -1)

            mobjNetPosLocationMap.Add("B. VAL", 22)

            mobjNetPosLocationMap.Add("SELL VALUE", 43)

            mobjNetPosLocationMap.Add("B/F QTY", -1)


            mobjNetPosLocationMap.Add("B/F AV PR", -1)
            mobjNetPosLocationMap.Add("P/L", 33)

            ' Both delivery/intraday captions point at fields set together in ReCalculateValues:
            ' 25 gets the "Y"/"N" flag and 20 gets the "Del"/"Intra" text.
            mobjNetPosLocationMap.Add("DEL/INTRA DAY", 20)
            mobjNetPosLocationMap.Add("MKT", 6)

            ''Margin Positions
            mobjNetPosLocationMap.Add("CONTRACT NAME", MarginPositionMessage.MPINSERTSYMBOL)

        Catch objException As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ReCalculateValues calls this first, so numeric totals from the previous message cannot carry
    ''' into the next calculation.
    ''' </summary>
    Private Sub clearGlobals()
        mlngBuyQty = 0
        mlngSellQty = 0
        mdblBuyVal = 0
        mdblSellVal = 0
        mdblAvgBprice = 0
        mdblAvgSPrice = 0
        mlngBroadLot = 0
        mlngBuytrdlmtQty = 0
        mlngSelltrdlmtQty = 0
        mdblPL = 0
        ''start of day positions variables.

        mSdNetAmnt = 0
        mSdNetQty = 0

        ' end of start of dayPosition Msg
        mdblCFVal = 0
        mdblCfApr = 0
        mlngCfQty = 0
    End Sub

    ''' <summary>
    ''' Recomputes record 0 of pstrMsg and returns the edited RecordHelper. When pblnCreateIntra is
    ''' True, the intraday fields are always used. Otherwise the code in field 8 chooses the branch.
    ''' pintTotalRecinData is reset and counted only on that path, and only case 1 increments it.
    ''' </summary>
    Private Function ReCalculateValues(ByVal pstrMsg As String, ByVal pblnCreateIntra As Boolean, ByRef pintTotalRecinData As Int16) As RecordSplitter.RecordHelper

        clearGlobals()
        Dim dblAvgPrice As Double = 0

        Dim rchRecHandler As New RecordHelper(pstrMsg)
        Try

            ' Exchange, market, token and user id key the start-of-day lookup at 124. Field 8 must
            ' convert to Short, or the Catch ends the calculation.
            mintExchId = rchRecHandler.getField(0, 3)
            mintMktId = rchRecHandler.getField(0, 6)

            mstrTokenVal = rchRecHandler.getField(0, 7)
            mMPCnid = CShort(rchRecHandler.getField(0, 8))
            mstruserID = rchRecHandler.getField(0, 4)
            mstrSegName = rchRecHandler.getField(0, 47)
            ' Fields 47 and 9 are replaced with display strings, so the grid shows names rather
            ' than codes.
            mstrSegName = gobjUtilityEMS.GetSegmentString(mstrSegName)
            rchRecHandler.setField(0, 47, mstrSegName)
            rchRecHandler.setField(0, 9, gobjUtilityEMS.GetExchangeString(mintExchId))

            mdblPL = CDbl(rchRecHandler.getField(0, 33))

            mSDvalue = StartOfDayPositions.getSDBSQtyNAmnt(mstruserID, mintExchId, mintMktId, mstrTokenVal)

            ' Amount is sell minus buy while quantity is buy minus sell, matching the
            ' carry-forward signs below. A start-of-day buy of 5 for 500 gives mSdNetQty 5 and
            ' mSdNetAmnt -500.
            mSdNetAmnt = mSDvalue.SDSellAmount - mSDvalue.SDBuyAmount
            mSdNetQty = mSDvalue.SDBuyQuantity - mSDvalue.SDSellQuantity

            If pblnCreateIntra = False Then
                'Handle the case where CF record and only Inta day rec or delv rec
                pintTotalRecinData = 0
                Select Case mMPCnid
                    Case 1

                        Dim blnIsDelvFound As Boolean = False

                        ' Fields 21 to 24 hold total quantities and values. Fields 17 to 20 hold
                        ' the set used by the intraday paths.
                        mlngBuyQty = CLng(rchRecHandler.getField(0, 21))
                        mlngSellQty = CLng(rchRecHandler.getField(0, 23))
                        mdblBuyVal = CDbl(rchRecHandler.getField(0, 22))
                        mdblSellVal = CDbl(rchRecHandler.getField(0, 24))

                        mlngBuytrdlmtQty = CLng(rchRecHandler.getField(0, 17))
                        mlngSelltrdlmtQty = CLng(rchRecHandler.getField(0, 19))


                        ' check for late message
                        If mlngBuyQty > 0 Or mlngSellQty > 0 Then
                            If mSDvalue.SDBuyQuantity > 0 Then
                                mdblCFVal = mdblSellVal - mdblBuyVal + mSdNetAmnt
                                mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty
                                mstrDelIntra = "Y" 'Delv day
                                mstrDelIntraDescp = "Del"
                                blnIsDelvFound = True
                                pintTotalRecinData += 1

                            ElseIf mSDvalue.SDSellQuantity > 0 Then
                                mdblCFVal = mdblSellVal - mdblBuyVal + mSdNetAmnt
                                mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty
                                mstrDelIntra = "Y"  'Delv day
                                mstrDelIntraDescp = "Del"
                                blnIsDelvFound = True
                                pintTotalRecinData += 1
                            End If
                        End If
                        ' A delivery match adds 1 and non-zero intraday quantities add 1, so a
                        ' count of 2 means both kinds exist.
                        If mlngBuytrdlmtQty > 0 Or mlngSelltrdlmtQty > 0 Then
                            pintTotalRecinData += 1
                        End If
                        ' Without a delivery match, the intraday fields replace the totals read
                        ' above, and start-of-day figures are left out.
                        If blnIsDelvFound = False Then
                            mlngBuyQty = CLng(rchRecHandler.getField(0, 17))
                            mlngSellQty = CLng(rchRecHandler.getField(0, 19))
                            mdblBuyVal = CDbl(rchRecHandler.getField(0, 18))
                            mdblSellVal = CDbl(rchRecHandler.getField(0, 20))
                            mdblCFVal = mdblSellVal - mdblBuyVal
                            mlngCfQty = mlngBuyQty - mlngSellQty
                            mstrDelIntra = "N" 'Intra day
                            mstrDelIntraDescp = "Intra"

                        End If

                    Case 3, 4, 6
                        mlngBuyQty = CLng(rchRecHandler.getField(0, 21))
                        mlngSellQty = CLng(rchRecHandler.getField(0, 23))
                        mdblBuyVal = CDbl(rchRecHandler.getField(0, 22))
                        mdblSellVal = CDbl(rchRecHandler.getField(0, 24))

                        ' Start-of-day trades are subtracted to leave today's activity, then the
                        ' net start-of-day quantity is added back into the quantity only. Example:
                        ' a total buy of 15 for 1500 with a start-of-day buy of 5 for 500 gives
                        ' buy 10/1000, CfQty 15 and CFVal -1000.
                        mlngBuyQty = mlngBuyQty - mSDvalue.SDBuyQuantity
                        mdblBuyVal = mdblBuyVal - mSDvalue.SDBuyAmount
                        mlngSellQty = mlngSellQty - mSDvalue.SDSellQuantity
                        mdblSellVal = mdblSellVal - mSDvalue.SDSellAmount

                        mdblCFVal = mdblSellVal - mdblBuyVal
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty
                        mstrDelIntra = "Y" 'Delv day
                        mstrDelIntraDescp = "Del"


                    Case 2, 5
                        mlngBuyQty = CLng(rchRecHandler.getField(0, 17))
                        mlngSellQty = CLng(rchRecHandler.getField(0, 19))
                        mdblBuyVal = CDbl(rchRecHandler.getField(0, 18))
                        mdblSellVal = CDbl(rchRecHandler.getField(0, 20))

                        mlngBuyQty = mlngBuyQty - mSDvalue.SDBuyQuantity
                        mdblBuyVal = mdblBuyVal - mSDvalue.SDBuyAmount
                        mlngSellQty = mlngSellQty - mSDvalue.SDSellQuantity
                        mdblSellVal = mdblSellVal - mSDvalue.SDSellAmount
                        mdblCFVal = mdblSellVal - mdblBuyVal
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty
                        mstrDelIntra = "N" 'Intra day
                        mstrDelIntraDescp = "Intra"

                End Select
            Else
                ' Creating an intraday row ignores start-of-day figures entirely.
                mlngBuyQty = CLng(rchRecHandler.getField(0, 17))
                mlngSellQty = CLng(rchRecHandler.getField(0, 19))
                mdblBuyVal = CDbl(rchRecHandler.getField(0, 18))
                mdblSellVal = CDbl(rchRecHandler.getField(0, 20))
                mdblCFVal = mdblSellVal - mdblBuyVal
                mlngCfQty = mlngBuyQty - mlngSellQty
                mstrDelIntra = "N" 'Intra day
                mstrDelIntraDescp = "Intra"
            End If

            ' Field 20 was read as the intraday sell value above, so these writes must come after
            ' every read of it.
            rchRecHandler.setField(0, 25, mstrDelIntra)
            rchRecHandler.setField(0, 20, mstrDelIntraDescp)

            '-------For zero qty if value is displayed.-------------
            If mlngCfQty = 0 Then
                mdblCFVal = 0
            End If


            mdblAvgBprice = 0
            mdblAvgSPrice = 0
            ' The average is |CFVal / CfQty|, so -1500 over 15 gives 100. IIf evaluates both
            ' arguments, but "/" is floating-point, so a zero quantity yields NaN rather than an
            ' exception, and 0 is chosen.
            mdblCfApr = CDbl(Math.Abs(IIf(mlngCfQty <> 0, mdblCFVal / mlngCfQty, 0)))
            dblAvgPrice = mdblCfApr
            ' Field 54 is the lot size that divides every average below. In the currency market it
            ' becomes 1000 for EX_NORVEVO_VALUE.
            mlngBroadLot = CLng(rchRecHandler.getField(0, 54))
            ' In the currency market, buy and sell values scale by 0.00001 on MCX and by 0.0001
            ' elsewhere, rounded to 4 places. A non-MCX buy value of 12345000 becomes 1234.5.
            If mintMktId = General.MKT_CURRENCY_VALUE Then
                Dim FormattedValue As String
                If mintExchId = General.EX_NORVEVO_VALUE Then
                    mlngBroadLot = 1000
                End If
                If mintExchId = General.EX_MCX_VALUE Then
                    FormattedValue = "0.0001"
                    mdblBuyVal = CDbl(FormatNumber(mdblBuyVal * 0.00001, 4, TriState.True))
                    mdblSellVal = CDbl(FormatNumber(mdblSellVal * 0.00001, 4, TriState.True))
                Else
                    FormattedValue = "0.0001"
                    mdblBuyVal = CDbl(FormatNumber(mdblBuyVal * 0.0001, 4, TriState.True))
                    mdblSellVal = CDbl(FormatNumber(mdblSellVal * 0.0001, 4, TriState.True))
                End If
                ' FormattedValue is "0.0001" on both exchange branches. The carry-forward average
                ' is also divided by the lot size, but the carry-forward value is not.
                mdblCfApr = CDbl(mdblCfApr * CDbl(FormattedValue) / mlngBroadLot)
                dblAvgPrice = CDbl(FormatNumber(CDbl(dblAvgPrice * CDbl(FormattedValue) / mlngBroadLot), 4, TriState.True))
                mdblCFVal = CDbl(FormatNumber(mdblCFVal * CDbl(FormattedValue), 4, TriState.True))
                ' Averages stay 0, as set at 233, unless the matching value is positive.
                If mdblBuyVal > 0 Then
                    mdblAvgBprice = CDbl(FormatNumber(CDbl(mdblBuyVal / mlngBuyQty / mlngBroadLot), 4, TriState.True))
                End If
                If mdblSellVal > 0 Then
                    mdblAvgSPrice = CDbl(FormatNumber(CDbl(mdblSellVal / mlngSellQty / mlngBroadLot), 4, TriState.True))
                End If
                ' MCX averages take a further 0.0001 factor after the lot division.
                If mintExchId = General.EX_MCX_VALUE Then
                    mdblAvgBprice = FormatNumber(mdblAvgBprice * CDbl("0.0001"), 4, TriState.True)
                    mdblAvgSPrice = FormatNumber(mdblAvgSPrice * CDbl("0.0001"), 4, TriState.True)
                End If
                ' P/L is scaled only in the currency market. Other markets keep the raw field 33.
                mdblPL = mdblPL * CDbl(FormattedValue)
            Else
                ' Other markets scale by 0.0001 and round to 2 places. mdblCfApr stays unrounded,
                ' while dblAvgPrice is rounded for display: -1500000 becomes -150.00.
                mdblBuyVal = FormatNumber(mdblBuyVal * 0.0001, 2)
                mdblSellVal = FormatNumber(mdblSellVal * 0.0001, 2)
                mdblCfApr = CDbl(dblAvgPrice * 0.0001)
                dblAvgPrice = CDbl(FormatNumber(CDbl(dblAvgPrice * 0.0001), 2))
                mdblCFVal = FormatNumber(mdblCFVal * 0.0001, 2)
                If mdblBuyVal > 0 Then
                    mdblAvgBprice = CDbl(FormatNumber(CDbl(mdblBuyVal / mlngBuyQty / mlngBroadLot), 2))
                End If
                If mdblSellVal > 0 Then
                    mdblAvgSPrice = CDbl(FormatNumber(CDbl(mdblSellVal / mlngSellQty / mlngBroadLot), 2))
                End If
            End If

            ' The carry-forward value is written unsigned, so only the quantity's sign shows
            ' direction. Fields 42 and 43 repeat the buy and sell values.
            rchRecHandler.setField(0, 29, CStr(mlngCfQty))
            rchRecHandler.setField(0, 31, CStr(Math.Abs(mdblCFVal)))
            rchRecHandler.setField(0, 30, CStr(dblAvgPrice))
            rchRecHandler.setField(0, 33, CStr(mdblPL))
            rchRecHandler.setField(0, 21, CStr(mlngBuyQty))
            rchRecHandler.setField(0, 22, CStr(mdblBuyVal))
            rchRecHandler.setField(0, 23, CStr(mlngSellQty))
            rchRecHandler.setField(0, 24, CStr(mdblSellVal))
            rchRecHandler.setField(0, 43, CStr(mdblSellVal))
            rchRecHandler.setField(0, 42, CStr(mdblBuyVal))
            rchRecHandler.setField(0, 10, CStr(mdblAvgBprice))
            rchRecHandler.setField(0, 11, CStr(mdblAvgSPrice))

        Catch objException As Exception
            ' A failure is only logged, and the caller still receives the record with whatever
            ' fields were set before it.
            Debug.WriteLine("Error in Recalculate Values" & objException.Message)
        End Try
        Return rchRecHandler
    End Function

    ''' <summary>
    ''' Marks the column layout as changed; the flag is read outside this method.
    ''' </summary>
    Private Sub onColoPositonsChanged()
        'Set the Dirty Flag
        mblnIsColResized = True
    End Sub

End Class
