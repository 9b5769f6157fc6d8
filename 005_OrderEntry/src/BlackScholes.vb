''' <summary>
''' Prices options with the closed-form Black-Scholes formula with a continuous dividend yield,
''' computes the Greeks, and searches for the volatility that reproduces a quoted price. Rates,
''' yields and volatilities are taken in percent, and time to expiry in days; each is divided by 100
''' or 365 before use. CalculateOptionPrice builds d1 and d2, picks CalculateCall or CalculatePut,
''' then calls CalculateGreeks, which stores delta, gamma, theta, vega and rho in fields read
''' through the Get properties. The four implied-volatility searches differ only in how they move
''' the trial volatility. Each reprices through CalculateOptionPrice, so the stored Greeks always
''' belong to the last volatility priced or passed to CalculateGreeks.
''' </summary>
Public Class BlackScholes
    ''' <summary>
    ''' Supplies the cumulative normal used by CalculateCall, CalculatePut and CalculateGreeks,
    ''' while the density in CalculateGreeks is called on the Formula type itself.
    ''' </summary>
    Private mobjFormula As New Formula

    ''' <summary>
    ''' These hold the Greeks from the most recent CalculateGreeks call and are overwritten on every
    ''' price evaluation, so after an implied-volatility search they hold the values at the final
    ''' trial volatility.
    ''' </summary>
    Private mdblDelta As Double
    Private mdblTheta As Double
    Private mdblGamma As Double
    Private mdblVega As Double
    Private mdblRho As Double

    ''' <summary>
    ''' Brackets and then bisects. The lower bound starts at 1 percent and the upper at 100 percent,
    ''' the upper is doubled until its price reaches the quote, and the interval is then halved up
    ''' to pintMaxIterations + 1 times. pEuropeanAmericanFlag goes through CInt, so it must hold a
    ''' numeric string.
    ''' </summary>
    Public Function CalculateImpliedVolatalityOld(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As String, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pOptionPrice As Double, ByVal pDelta As Double, ByVal pintMaxIterations As Integer) As Double
        Dim dblImpliedVolatility As Double
        Dim dblTickSize As Double
        Dim dblMaximumVolatility As Double
        Dim dblMinimumVolatility As Double
        Dim intTempI As Integer
        Dim dblOptionValue As Double
        Dim dblVolatilityTop As Double
        Dim dblVolatilityMid As Double
        Dim dblVolatilitybottom As Double

        dblVolatilitybottom = 1
        dblVolatilityTop = 100
        dblTickSize = 0.00001   'Accuracy level
        dblMaximumVolatility = 100 * 1 'Maximum volatility level allowed
        ' Acts as the ceiling for the doubling loop below: once the upper bound exceeds it, the
        ' method returns the large negative sentinel.
        dblMinimumVolatility = 10000000000.0# 'A very large positive number
        dblImpliedVolatility = -1 * 10 ^ 40   'A very large negative number

        ' Is the regular price within the threshold?
        dblOptionValue = CalculateOptionPrice(pCallPutFlag, CInt(pEuropeanAmericanFlag), pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblVolatilityTop)

        ' If even 100 percent volatility prices above the quote, the search stops at once, the
        ' Greeks are recomputed at zero volatility and 0 is returned; the -1 arguments make
        ' CalculateGreeks rebuild d1 and d2 itself.
        If dblOptionValue > pOptionPrice Then
            'Stop processing
            CalculateGreeks(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, 0, -1, -1)
            Return 0
        End If

        ' find an upper volatility boundary for the root finding algorithm.
        dblOptionValue = CalculateOptionPrice(pCallPutFlag, CInt(pEuropeanAmericanFlag), pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblVolatilityTop)

        ' The upper bound grows 100, 200, 400 and so on; the 27th doubling passes the 1e10
        ' ceiling, and the sentinel -1e40 then signals that no bracket was found.
        While (dblOptionValue < pOptionPrice)
            dblVolatilityTop = dblVolatilityTop * 2
            dblOptionValue = CalculateOptionPrice(pCallPutFlag, CInt(pEuropeanAmericanFlag), pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblVolatilityTop)

            If (dblVolatilityTop > dblMinimumVolatility) Then
                Return dblImpliedVolatility
            End If
        End While
        ' Each pass prices the midpoint and keeps the half that still straddles the quote, because
        ' a higher volatility gives a higher price. With bottom 1 and top 200 the first midpoint
        ' is 100.5, and if that prices too low it becomes the new bottom. The last midpoint is
        ' returned even if it never came within the tolerance.
        For intTempI = 0 To pintMaxIterations
            dblVolatilityMid = (dblVolatilitybottom + dblVolatilityTop) * 0.5
            dblOptionValue = CalculateOptionPrice(pCallPutFlag, CInt(pEuropeanAmericanFlag), pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblVolatilityMid)
            Dim objTemp As Object
            ' The difference is held in an Object, so the Math.Abs call and the comparison with 0
            ' below rely on late binding back to Double.
            objTemp = dblOptionValue - pOptionPrice
            If (Math.Abs(objTemp) < dblTickSize) Then
                ' On a hit the Greeks are recomputed at the accepted volatility before it is
                ' returned.
                CalculateGreeks(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblVolatilityMid, -1, -1)
                Return dblVolatilityMid
            ElseIf (objTemp < 0) Then
                dblVolatilitybottom = dblVolatilityMid
            Else
                dblVolatilityTop = dblVolatilityMid
            End If
        Next
        Return dblVolatilityMid
    End Function

    ''' <summary>
    ''' Keeps two trial volatilities, H from 100 and L from 50, and remembers each one's previous
    ''' value in T1H and T1L, so a bound can step back instead of repeatedly halving or doubling.
    ''' Only the side that moved is repriced; the other keeps its last price. The search ends when
    ''' either price is within pDelta of the quote or after pMaxIterations passes.
    ''' </summary>
    Public Function CalculateImpliedVolatality1(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Int32, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pOptionsPrice As Double, ByVal pDelta As Double, ByVal pMaxIterations As Long) As Double
        Dim dblImpliedVolatility As Double = 0
        Dim dblOptionPriceVH As Double = 0
        Dim dblOptionPriceVL As Double = 0
        Dim dblVolatilityH As Double = 0
        Dim dblVolatilityL As Double = 0
        Dim dblVolatilityT1 As Double = 0
        Dim dblVolatilityOptionPriceT As Double
        Dim dblVolatilityT1H As Double
        Dim dblVolatilityT1L As Double
        Dim blnIsConvergance As Boolean = False
        Dim blnComputeT1H As Boolean = True
        Dim blnComputeT1L As Boolean = True
        Dim lngIterationIndex As Long

        dblVolatilityH = 100
        dblVolatilityL = 50
        dblVolatilityT1H = dblVolatilityH
        dblVolatilityT1L = dblVolatilityL

        For lngIterationIndex = 0 To pMaxIterations
            ' The index test lets the body run at most pMaxIterations times. With pMaxIterations
            ' of 0 nothing is priced, both prices stay 0, and the final comparison returns L, 50.
            If blnIsConvergance Or Not (blnComputeT1H Or blnComputeT1L) Or (lngIterationIndex >= pMaxIterations) Then
                Exit For
            End If
            ' Writes a trace of the pass number and both bounds to the console on every pass.
            Console.WriteLine(lngIterationIndex.ToString & " H " & dblVolatilityH.ToString & " L " & dblVolatilityL.ToString)

            If blnComputeT1H Then
                dblOptionPriceVH = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblVolatilityH)
            End If
            If blnComputeT1L Then
                dblOptionPriceVL = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblVolatilityL)
            End If

            ' H is tested after L, so when both prices are within pDelta the H volatility is the
            ' one returned.
            If (Math.Abs(dblOptionPriceVL - pOptionsPrice) <= pDelta) Then
                dblImpliedVolatility = dblVolatilityL
                blnIsConvergance = True
            End If
            If (Math.Abs(dblOptionPriceVH - pOptionsPrice) <= pDelta) Then
                dblImpliedVolatility = dblVolatilityH
                blnIsConvergance = True
            End If

            If Not blnIsConvergance Then
                ' Both prices are above the quote, so both volatilities are too high. When H
                ' prices higher, H moves down to L, and L either halves or steps back to its
                ' remembered value. For example, H=100 and L=50 become H=50 and L=25 on the first
                ' pass.
                If dblOptionPriceVH > pOptionsPrice And dblOptionPriceVL > pOptionsPrice Then
                    If dblOptionPriceVH > dblOptionPriceVL Then
                        dblVolatilityT1H = dblVolatilityH
                        dblVolatilityH = dblVolatilityL
                        dblOptionPriceVH = dblOptionPriceVL
                        If dblVolatilityT1L = dblVolatilityL Or dblVolatilityT1L = dblVolatilityH Or dblVolatilityT1L > dblVolatilityH Then
                            dblVolatilityT1L = dblVolatilityL
                            dblVolatilityL = dblVolatilityL / 2
                        Else
                            dblVolatilityL = dblVolatilityT1L
                        End If
                        blnComputeT1H = False
                        blnComputeT1L = True
                    Else
                        ' Here L priced at least as high as H, so L takes H's place and H moves
                        ' up. It doubles unless T1H holds a remembered value above it, in which
                        ' case it returns to that.
                        dblVolatilityT1L = dblVolatilityL
                        dblVolatilityL = dblVolatilityH
                        dblOptionPriceVL = dblOptionPriceVH
                        If dblVolatilityH = dblVolatilityT1H Or dblVolatilityL = dblVolatilityT1H Or (dblVolatilityL > dblVolatilityT1H) Then
                            dblVolatilityT1H = dblVolatilityH
                            dblVolatilityH = dblVolatilityH * 2
                        Else
                            dblVolatilityH = dblVolatilityT1H
                        End If
                        blnComputeT1H = True
                        blnComputeT1L = False
                    End If
                ElseIf dblOptionPriceVH > pOptionsPrice And dblOptionPriceVL < pOptionsPrice Then
                    ' The quote lies between the two prices, so H is pulled halfway toward L:
                    ' H=100 and L=50 give H=75, and only H is repriced next.
                    dblVolatilityT1H = dblVolatilityH
                    dblVolatilityH = dblVolatilityH - ((dblVolatilityH - dblVolatilityL) / 2)
                    blnComputeT1H = True
                    blnComputeT1L = False
                ElseIf dblOptionPriceVH < pOptionsPrice And dblOptionPriceVL > pOptionsPrice Then
                    ' This is the mirror case where L is the higher-priced side, so L moves
                    ' halfway toward H and only L is repriced.
                    dblVolatilityT1L = dblVolatilityL
                    dblVolatilityL = dblVolatilityL + ((dblVolatilityH - dblVolatilityL) / 2)
                    blnComputeT1H = False
                    blnComputeT1L = True
                ElseIf dblOptionPriceVH < pOptionsPrice And dblOptionPriceVL < pOptionsPrice Then
                    ' Both prices are below the quote. When L priced lower, L takes H's value and
                    ' H doubles or returns to T1H. Otherwise H takes L's value and L halves or
                    ' returns to T1L.
                    If dblOptionPriceVL < dblOptionPriceVH Then
                        dblVolatilityT1L = dblVolatilityL
                        dblVolatilityL = dblVolatilityH
                        dblOptionPriceVL = dblOptionPriceVH
                        If dblVolatilityH = dblVolatilityT1H Or dblVolatilityL = dblVolatilityT1H Or (dblVolatilityL > dblVolatilityT1H) Then
                            dblVolatilityT1H = dblVolatilityH
                            dblVolatilityH = dblVolatilityH * 2
                        Else
                            dblVolatilityH = dblVolatilityT1H
                        End If
                        blnComputeT1H = True
                        blnComputeT1L = False
                    Else
                        dblVolatilityT1H = dblVolatilityH
                        dblVolatilityH = dblVolatilityL
                        dblOptionPriceVH = dblOptionPriceVL
                        If dblVolatilityT1L = dblVolatilityL Or dblVolatilityT1L = dblVolatilityH Or dblVolatilityT1L > dblVolatilityH Then
                            dblVolatilityT1L = dblVolatilityL
                            dblVolatilityL = dblVolatilityL / 2
                        Else
                            dblVolatilityL = dblVolatilityT1L
                        End If
                        blnComputeT1H = False
                        blnComputeT1L = True
                    End If
                End If
            End If
        Next
        ' Without convergence the result is whichever trial volatility priced closer to the quote,
        ' with L winning a tie.
        If Not blnIsConvergance Then
            If Math.Abs(dblOptionPriceVL - pOptionsPrice) <= Math.Abs(dblOptionPriceVH - pOptionsPrice) Then
                dblImpliedVolatility = dblVolatilityL
            Else
                dblImpliedVolatility = dblVolatilityH
            End If
        End If
        Return dblImpliedVolatility
    End Function

    ''' <summary>
    ''' Computes d1 = (ln(S/K) + (r − q + σ²/2)·t) / (σ·√t) after the percent and day conversions.
    ''' For S=K=100, r=q=0, σ=20 and 365 days, the log term is 0, σ²/2 is 0.02, t is 1 and the
    ''' divider is 0.2, so d1 = 0.1. Zero days or zero volatility make the divider zero, which in
    ''' Double arithmetic gives an infinite or NaN d1.
    ''' </summary>
    Private Shared Function CalculateDistribution1(ByVal pStockPrice As Double, ByVal pStrikePrice As Double, ByVal pContinousRate As Double, ByVal pDividendYield As Double, ByVal pAnnualVolatility As Double, ByVal pDaysToMatuirty As Long) As Double
        Dim dblLnPrice As Double
        Dim dblCostOfCarry As Double
        Dim dblVariance As Double
        Dim dblTimeYear As Double
        Dim dblDivider As Double

        dblLnPrice = Math.Log(pStockPrice / pStrikePrice)
        dblCostOfCarry = pContinousRate / 100 - pDividendYield / 100
        dblVariance = Math.Pow(pAnnualVolatility / 100, 2) / 2
        dblTimeYear = pDaysToMatuirty / 365
        dblDivider = pAnnualVolatility / 100 * Math.Sqrt(pDaysToMatuirty / 365)

        Return ((dblLnPrice + ((dblCostOfCarry + dblVariance) * dblTimeYear)) / dblDivider)
    End Function

    ''' <summary>
    ''' Computes d2 = d1 − σ·√t, so the example above gives 0.1 − 0.2 = −0.1.
    ''' </summary>
    Private Shared Function CalculateDistribution2(ByVal pDistribution1 As Double, ByVal pAnnualVolatiltiy As Double, ByVal pDayToMatuirty As Long) As Double
        Return (pDistribution1 - (pAnnualVolatiltiy / 100) * Math.Sqrt(pDayToMatuirty / 365))
    End Function

    ''' <summary>
    ''' CLng rounds the days to the nearest whole number for d1, d2 and the price, while
    ''' CalculateGreeks receives the unrounded pTimeToExpiry. Every call also refreshes all stored
    ''' Greeks at pVolatility.
    ''' </summary>
    Public Function CalculateOptionPrice(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Int32, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pVolatility As Double) As Double
        Dim dblOptionPrice As Double
        Dim dblDistribution1 As Double
        Dim dblDistribution2 As Double

        dblDistribution1 = CalculateDistribution1(pUnderlyingAssetPrice, pStrikePrice, pRiskFreeInterest, pDividendYield, pVolatility, CLng(pTimeToExpiry))
        dblDistribution2 = CalculateDistribution2(dblDistribution1, pVolatility, CLng(pTimeToExpiry))
        ' Only the exact, case-sensitive string "Call" prices a call; any other value prices a
        ' put, and a Nothing flag throws a NullReferenceException.
        If pCallPutFlag.Equals("Call") Then
            dblOptionPrice = CalculateCall(pUnderlyingAssetPrice, CLng(pTimeToExpiry), pStrikePrice, pRiskFreeInterest, pDividendYield, pVolatility, dblDistribution1, dblDistribution2)
        Else
            dblOptionPrice = CalculatePut(pUnderlyingAssetPrice, CLng(pTimeToExpiry), pStrikePrice, pRiskFreeInterest, pDividendYield, pVolatility, dblDistribution1, dblDistribution2)
        End If
        CalculateGreeks(pCallPutFlag, CStr(pEuropeanAmericanFlag), pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, pVolatility, dblDistribution1, dblDistribution2)
        Return dblOptionPrice
    End Function

    ''' <summary>
    ''' Computes Call = S·e^(−qt)·N(d1) − K·e^(−rt)·N(d2). In the worked example, N(0.1) ≈ 0.5398
    ''' and N(−0.1) ≈ 0.4602, giving about 100·0.0796 = 7.97.
    ''' </summary>
    Private Function CalculateCall(ByVal pStockPrice As Double, ByVal pDaysToMaturity As Long, ByVal pStrikePrice As Double, ByVal pContinousRate As Double, ByVal pDividendYield As Double, ByVal pAnnualVolatility As Double, ByVal pDistribution1 As Double, ByVal pDistribution2 As Double) As Double
        Dim dblNid1, dblNid2 As Double
        Dim dblNegativeDividenYield, dblNegativeContinousRateYield As Double

        dblNid1 = mobjFormula.StandardNormalCumulativeDistribution(pDistribution1)
        dblNid2 = mobjFormula.StandardNormalCumulativeDistribution(pDistribution2)
        dblNegativeDividenYield = Math.Exp(-1 * (pDividendYield / 100) * (pDaysToMaturity / 365))
        dblNegativeContinousRateYield = Math.Exp(-1 * (pContinousRate / 100) * (pDaysToMaturity / 365))

        Return (((pStockPrice) * dblNegativeDividenYield * dblNid1) - ((pStrikePrice) * dblNegativeContinousRateYield * dblNid2))
    End Function

    ''' <summary>
    ''' Computes Put = K·e^(−rt)·N(−d2) − S·e^(−qt)·N(−d1). In the worked example this is
    ''' 100·(0.5398 − 0.4602) ≈ 7.97, equal to the call, as put–call parity gives when r = q = 0 and
    ''' S = K.
    ''' </summary>
    Private Function CalculatePut(ByVal pStockPrice As Double, ByVal pDaysToMaturity As Long, ByVal pStrikePrice As Double, ByVal pContinousRate As Double, ByVal pDividendYield As Double, ByVal pAnnualVolatility As Double, ByVal pDistribution1 As Double, ByVal pDistribution2 As Double) As Double
        Dim dblNid1, dblNid2 As Double
        Dim dblNegativeDividenYield, dblNegativeContinousRateYield As Double

        ' Calculate CDF(-d(1)) and CDF(-d(2))
        dblNid1 = mobjFormula.StandardNormalCumulativeDistribution(-pDistribution1)
        dblNid2 = mobjFormula.StandardNormalCumulativeDistribution(-pDistribution2)

        ' Rearrange for Put formulae
        Return ((pStrikePrice * Math.Exp((-1 * (pContinousRate / 100) * pDaysToMaturity) / 365) * dblNid2) - ((pStockPrice) * Math.Exp((-1 * (pDividendYield / 100) * pDaysToMaturity) / 365) * dblNid1))
    End Function

    ''' <summary>
    ''' Fills the five Greek fields for one set of inputs; results are read through the Get
    ''' properties, not the return value. A d1 or d2 passed as a negative number is recomputed from
    ''' the other arguments, which is how callers passing −1 request it. A genuinely negative d1 is
    ''' simply recomputed to the same value.
    ''' </summary>
    Public Function CalculateGreeks(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As String, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pVolatality As Double, ByVal pDistribution1 As Double, ByVal pDistribution2 As Double) As Double
        Dim dblTheta1 As Double
        Dim dblTheta2 As Double

        If pDistribution1 < 0 Then
            pDistribution1 = CalculateDistribution1(pUnderlyingAssetPrice, pStrikePrice, pRiskFreeInterest, pDividendYield, pVolatality, CLng(pTimeToExpiry))
        End If
        If pDistribution2 < 0 Then
            pDistribution2 = CalculateDistribution2(pDistribution1, pVolatality, CLng(pTimeToExpiry))
        End If
        ' Gamma = e^(−qt)·φ(d1) / (S·σ·√t).
        mdblGamma = Formula.StandardNormalProbabilityDensity(pDistribution1) * Math.Exp(-1 * (pDividendYield / 100) * (pTimeToExpiry / 365)) / (pUnderlyingAssetPrice * (pVolatality / 100) * Math.Sqrt(pTimeToExpiry / 365))

        ' This first theta term is shared by calls and puts: −S·φ(d1)·σ·e^(−qt) / (2√t).
        dblTheta1 = (-1 * pUnderlyingAssetPrice * Formula.StandardNormalProbabilityDensity(pDistribution1) * (pVolatality / 100) * Math.Exp(-1 * (pDividendYield / 100) * (pTimeToExpiry / 365))) / (2 * Math.Sqrt(pTimeToExpiry / 365))
        If pCallPutFlag.Equals("Call") Then
            ' Call delta is e^(−qt)·N(d1). The second theta term adds q·S·e^(−qt)·N(d1) and
            ' subtracts r·K·e^(−rt)·N(d2).
            mdblDelta = mobjFormula.StandardNormalCumulativeDistribution(pDistribution1) * Math.Exp(-1 * (pDividendYield / 100) * (pTimeToExpiry / 365))
            dblTheta2 = ((pDividendYield / 100) * pUnderlyingAssetPrice * mobjFormula.StandardNormalCumulativeDistribution(pDistribution1) * Math.Exp(-1 * (pDividendYield / 100) * (pTimeToExpiry / 365))) - (pRiskFreeInterest / 100 * pStrikePrice * Math.Exp(-1 * (pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(pDistribution2))
            mdblTheta = dblTheta1 + dblTheta2
            mdblRho = pStrikePrice * (pTimeToExpiry / 365) * Math.Exp(pTimeToExpiry / 365) * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution2)
            ' Call rho is K·t·e^(−rt)·N(d2), per unit of decimal rate.
            mdblRho = pStrikePrice * (pTimeToExpiry / 365) * Math.Exp(-1 * (pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(pDistribution2)

        Else
            ' Put delta is −e^(−qt)·N(−d1). The put theta term reverses the call's signs and uses
            ' N(−d1) and N(−d2).
            mdblDelta = -1 * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution1) * Math.Exp(-1 * (pDividendYield / 100) * (pTimeToExpiry / 365))
            dblTheta2 = -(pDividendYield / 100) * pUnderlyingAssetPrice * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution1) * Math.Exp(-1 * (pDividendYield / 100) * (pTimeToExpiry / 365)) + (pRiskFreeInterest / 100) * pStrikePrice * Math.Exp(-1 * (pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution2)
            mdblTheta = dblTheta1 + dblTheta2
            mdblRho = -1 * pStrikePrice * (pTimeToExpiry / 365) * Math.Exp(pTimeToExpiry / 365) * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution2)
            ' Put rho is −K·t·e^(−rt)·N(−d2).
            mdblRho = -1 * pStrikePrice * (pTimeToExpiry / 365) * Math.Exp(-1 * (pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * mobjFormula.StandardNormalCumulativeDistribution(-pDistribution2)
        End If
        ' Theta is an annual figure up to this point; dividing by 365 turns it into the change per
        ' calendar day.
        mdblTheta /= 365
        ' Vega S·√t·φ(d1)·e^(−qt) is per unit of decimal volatility, so a one-point move in the
        ' percent input changes the price by about a hundredth of it.
        mdblVega = (pUnderlyingAssetPrice * Math.Sqrt(pTimeToExpiry / 365) * Formula.StandardNormalProbabilityDensity(pDistribution1) * Math.Exp(-1 * (pDividendYield / 100) * (pTimeToExpiry / 365)))

        Return Nothing
    End Function

    ''' <summary>
    ''' These read-only values change only through CalculateGreeks, whether it is called directly or
    ''' via CalculateOptionPrice.
    ''' </summary>
    Public ReadOnly Property GetGamma() As Double
        Get
            Return mdblGamma
        End Get
    End Property

    Public ReadOnly Property GetTheta() As Double
        Get
            Return mdblTheta
        End Get
    End Property

    Public ReadOnly Property GetDelta() As Double
        Get
            Return mdblDelta
        End Get
    End Property

    Public ReadOnly Property GetVega() As Double
        Get
            Return mdblVega
        End Get
    End Property

    Public ReadOnly Property GetRho() As Double
        Get
            Return mdblRho
        End Get
    End Property

    ''' <summary>
    ''' Walks volatility down from 100 in steps of 10 while the price stays above the quote. On an
    ''' overshoot it returns to the last value above the quote and divides the step by 10, giving
    ''' steps of 10, 1, 0.1 and so on. It stops on a price within pDelta, after pMaxIterations
    ''' passes, or once the step reaches 0.0001, and returns 0 via Nothing when it has not
    ''' converged.
    ''' </summary>
    Public Function CalculateImpliedVolatalityDown(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Int32, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pOptionsPrice As Double, ByVal pDelta As Double, ByVal pMaxIterations As Long) As Double
        Dim dblOptionPrice As Double
        Dim blnIsConvergance As Boolean
        Dim dblImpliedVol As Double = 10
        Dim dblUpperIV As Double = 100
        Dim dblLowerIV As Double = 100
        For uIterationIndex As Integer = 0 To pMaxIterations
            If blnIsConvergance Then
                Exit For
            ElseIf uIterationIndex >= pMaxIterations Then
                Exit For
            ElseIf dblImpliedVol <= 0.0001 Then
                Exit For
            End If
            dblOptionPrice = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblUpperIV)
            Console.WriteLine(uIterationIndex.ToString + " Down IV " + dblUpperIV.ToString + " OP " + dblOptionPrice.ToString)
            If Math.Abs(dblOptionPrice - pOptionsPrice) <= pDelta Then
                blnIsConvergance = True
            End If

            If dblOptionPrice > pOptionsPrice And Not blnIsConvergance Then
                ' A step that would land exactly on zero volatility is refined instead of taken,
                ' so at 10 with a step of 10 the step becomes 1.
                If dblUpperIV - dblImpliedVol <> 0 Then
                    dblLowerIV = dblUpperIV
                    dblUpperIV -= dblImpliedVol
                Else
                    dblImpliedVol /= 10
                End If
            Else
                If Not blnIsConvergance Then
                    ' Returns to the last volatility that priced above the quote. For example,
                    ' 100, 90, … 40 then 30 pricing below goes back to 40 and continues 39, 38. If
                    ' 100 already prices at or below the quote, the volatility stays at 100 while
                    ' the step shrinks, and the search ends unconverged.
                    dblUpperIV = dblLowerIV
                    dblImpliedVol /= 10
                End If

            End If
        Next
        If blnIsConvergance Then Return dblUpperIV
        Return Nothing
    End Function


    ''' <summary>
    ''' Mirrors the downward search. It starts at 0.1 and climbs by 10 while the price is below the
    ''' quote (0.1, 10.1, 20.1 …), steps back and divides the step by 10 on an overshoot, and has
    ''' the same exits and 0 result.
    ''' </summary>
    Public Function CalculateImpliedVolatalityUp(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Int32, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pOptionsPrice As Double, ByVal pDelta As Double, ByVal pMaxIterations As Long) As Double
        Dim dblOptionPrice As Double
        Dim blnIsConvergance As Boolean
        Dim dblImpliedVol As Double = 10
        Dim dblUpperIV As Double = 0.1
        Dim dblLowerIV As Double = 0.1
        For uIterationIndex As Integer = 0 To pMaxIterations
            If blnIsConvergance Then
                Exit For
            ElseIf uIterationIndex >= pMaxIterations Then
                Exit For
            ElseIf dblImpliedVol <= 0.0001 Then
                Exit For
            End If
            dblOptionPrice = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, dblUpperIV)
            Console.WriteLine(uIterationIndex.ToString + " UP IV " + dblUpperIV.ToString + " OP " + dblOptionPrice.ToString)
            If Math.Abs(dblOptionPrice - pOptionsPrice) <= pDelta Then
                blnIsConvergance = True
            End If

            If dblOptionPrice < pOptionsPrice And Not blnIsConvergance Then
                ' When the current volatility equals the step, the step is divided by 10 instead
                ' of being added.
                If dblUpperIV - dblImpliedVol <> 0 Then
                    dblLowerIV = dblUpperIV
                    dblUpperIV += dblImpliedVol
                Else
                    dblImpliedVol /= 10
                End If
            Else
                If Not blnIsConvergance Then
                    dblUpperIV = dblLowerIV
                    dblImpliedVol /= 10
                End If

            End If
        Next
        If blnIsConvergance Then Return dblUpperIV
        Return Nothing
    End Function

End Class
