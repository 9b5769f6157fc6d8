' Prices European and American calls and puts on a Cox-Ross-Rubinstein binomial tree, and backs
' out an implied volatility from a market premium by calling that pricer repeatedly.
' CalculateOptionsPrice is the only place a price is produced. The three implied-volatility
' searches differ only in how they choose the next volatility to try. Each search stops when a
' computed price lies within pDelta of pOptionsPrice or when pMaxIterations passes are spent, and
' returns 0 when nothing matched. Their step decisions treat a price below the target as meaning a
' higher volatility is needed.
Imports GlobalsModule

Public Class CoxRubinstien

    ''' <summary>
    ''' Searches upward from a volatility of 0.1 with a step that starts at 10 and is cut tenfold
    ''' each time a price overshoots; the loop also ends once the step falls to 0.0001 or less.
    ''' </summary>
    Public Function CalculateImpliedVolatalityUp(ByVal pCallPutFlag As String, _
                                                 ByVal pEuropeanAmericanFlag As Integer, _
                                                 ByVal pUnderlyingAssetPrice As Double, _
                                                 ByVal pStrikePrice As Double, _
                                                 ByVal pTimeToExpiry As Double, _
                                                 ByVal pRiskFreeInterest As Double, _
                                                 ByVal pDividendYield As Double, _
                                                 ByVal pOptionsPrice As Double, _
                                                 ByVal pDelta As Double, _
                                                 ByVal pMaxIterations As Long, _
                                                 ByVal pTimeSteps As Integer) As Double

        Dim lsngCount As Integer
        Dim lblnFound As Boolean
        Dim ldblCurrentOptionsPrice As Double

        Dim ldblImpliedVolatility As Double
        Dim ldblVolatility As Double

        ' ldblCurrentVol is the last volatility known to price below the target, and an overshoot
        ' falls back to it.
        Dim ldblCurrentVol As Double
        ' ldblImpliedVolatility is the step size, not a result.
        ldblImpliedVolatility = 10
        ldblVolatility = 0.1

        ldblCurrentVol = 0.1

        'Perform a binary search
        While lblnFound = False And lsngCount < pMaxIterations And ldblImpliedVolatility > 0.0001

            'Calculate the options price using the current volatility
            ldblCurrentOptionsPrice = CalculateOptionsPrice(pCallPutFlag, _
                                                            pEuropeanAmericanFlag, _
                                                            pUnderlyingAssetPrice, _
                                                            pStrikePrice, _
                                                            pTimeToExpiry, _
                                                            pRiskFreeInterest, _
                                                            pDividendYield, _
                                                            ldblVolatility, _
                                                            pTimeSteps)


            'Determine if the implied volatility has been found
            If Math.Abs(ldblCurrentOptionsPrice - pOptionsPrice) <= pDelta Then lblnFound = True


            'Repeat the binary search as necessary
            If ldblCurrentOptionsPrice < pOptionsPrice And lblnFound = False Then
                ' Price is still too low. When the volatility equals the step, the step is cut
                ' tenfold and the same volatility is repriced on the next pass, e.g. at 0.1 with
                ' step 0.1 the step becomes 0.01 and the next tries are 0.11, 0.12 and so on.
                If (ldblVolatility - ldblImpliedVolatility) <> 0 Then
                    ldblCurrentVol = ldblVolatility
                    ldblVolatility = ldblVolatility + ldblImpliedVolatility
                Else
                    ldblImpliedVolatility = ldblImpliedVolatility / 10
                End If
            ElseIf lblnFound = False Then
                ' Overshoot: return to the last volatility that priced too low and retry with a
                ' tenth of the step, e.g. 0.1 first steps to 10.1; if that prices too high the
                ' search returns to 0.1 and tries 1.1 next.
                ldblVolatility = ldblCurrentVol
                ldblImpliedVolatility = ldblImpliedVolatility / 10
            End If

            lsngCount = lsngCount + 1
        End While

        'Assign the result as necessary
        If lblnFound = True Then
            ' lblnFound is set only by the pDelta check, so ldblVolatility is the volatility that
            ' produced the matching price.
            Return ldblVolatility
        Else
            Return 0
        End If

    End Function
    ''' <summary>
    ''' Works the same way but downward, starting at a volatility of 100 with a step of 10, and
    ''' falls back and cuts the step tenfold when a price drops below the target.
    ''' </summary>
    Public Function CalculateImpliedVolatalityDown(ByVal pCallPutFlag As String, _
                                                   ByVal pEuropeanAmericanFlag As Integer, _
                                                   ByVal pUnderlyingAssetPrice As Double, _
                                                   ByVal pStrikePrice As Double, _
                                                   ByVal pTimeToExpiry As Double, _
                                                   ByVal pRiskFreeInterest As Double, _
                                                   ByVal pDividendYield As Double, _
                                                   ByVal pOptionsPrice As Double, _
                                                   ByVal pDelta As Double, _
                                                   ByVal pMaxIterations As Long, _
                                                   ByVal pTimeSteps As Integer) As Double

        'CalculateImpliedVolatality
        Dim lsngCount As Integer
        Dim lblnFound As Boolean
        Dim ldblCurrentOptionsPrice As Double

        Dim ldblImpliedVolatility As Double
        Dim ldblVolatility As Double

        ' ldblCurrentVol is the last volatility that priced above the target.
        Dim ldblCurrentVol As Double
        ldblImpliedVolatility = 10
        ldblVolatility = 100

        ldblCurrentVol = 100

        While lblnFound = False And lsngCount < pMaxIterations And ldblImpliedVolatility > 0.0001

            'Calculate the options price using the current volatility
            ldblCurrentOptionsPrice = CalculateOptionsPrice(pCallPutFlag, _
                                                             pEuropeanAmericanFlag, _
                                                             pUnderlyingAssetPrice, _
                                                             pStrikePrice, _
                                                             pTimeToExpiry, _
                                                             pRiskFreeInterest, _
                                                             pDividendYield, _
                                                             ldblVolatility, _
                                                             pTimeSteps)


            'Determine if the implied volatility has been found
            If Math.Abs(ldblCurrentOptionsPrice - pOptionsPrice) <= pDelta Then lblnFound = True


            'Repeat the binary search as necessary
            If ldblCurrentOptionsPrice > pOptionsPrice And lblnFound = False Then
                ' When the volatility equals the step, subtracting would reach zero, so the step
                ' is cut tenfold instead: pricing 100, 90 down to 10 takes ten passes, then the
                ' step becomes 1 and the next tries are 9, 8 and so on, so pMaxIterations needs
                ' roughly ten passes per decade of volatility searched.
                If (ldblVolatility - ldblImpliedVolatility) <> 0 Then
                    ldblCurrentVol = ldblVolatility
                    ldblVolatility = ldblVolatility - ldblImpliedVolatility
                Else
                    ldblImpliedVolatility = ldblImpliedVolatility / 10
                End If
            ElseIf lblnFound = False Then
                ' Undershoot: go back to the last volatility that priced too high and continue
                ' with a tenth of the step.
                ldblVolatility = ldblCurrentVol
                ldblImpliedVolatility = ldblImpliedVolatility / 10
            End If

            lsngCount = lsngCount + 1
        End While

        'Assign the result as necessary
        If lblnFound = True Then
            Return ldblVolatility
        Else
            Return 0
        End If

    End Function
    ' Description : Modified function to include call/put and amer/euro flags.
    Public Function CalculateImpliedVolatality(ByVal pCallPutFlag As String, _
                                               ByVal pEuropeanAmericanFlag As Integer, _
                                               ByVal pUnderlyingAssetPrice As Double, _
                                               ByVal pStrikePrice As Double, _
                                               ByVal pTimeToExpiry As Double, _
                                               ByVal pRiskFreeInterest As Double, _
                                               ByVal pDividendYield As Double, _
                                               ByVal pOptionsPrice As Double, _
                                               ByVal pDelta As Double, _
                                               ByVal pMaxIterations As Long, _
                                               ByVal pTimeSteps As Integer) As Double


        ' Bracketing search with two probes: ldblVolatility is the upper probe and its price is
        ' cached in ldblHighVol, ldblUpVol is the lower probe and its price is cached in
        ' ldblDownPremium; ldblLow and ldblLowVol remember earlier upper and lower probes.
        Dim ldblImpliedVolatality As Double
        Dim lsngCount As Long
        Dim lblnFound As Boolean
        Dim lblnUp As Boolean
        Dim lblnDown As Boolean
        Dim ldblLowVol As Double
        Dim ldblCurrentOptionsPrice As Double
        Dim ldblHighVol As Double
        Dim ldblVolatility As Double
        Dim ldblUpVol As Double
        Dim ldblUpPremium As Double
        Dim ldblDownPremium As Double
        Dim ldblHigh As Double
        Dim ldblLow As Double

        ldblImpliedVolatality = 0
        ldblVolatility = 0
        ldblUpVol = 0
        ldblHigh = 0
        ldblHighVol = 0
        ldblDownPremium = 0
        lblnFound = False
        ' Both flags start True so the first pass prices both probes, at 1 and 0.5; after that
        ' each pass reprices only the probe whose flag is set and reuses the other probe's cached
        ' price.
        lblnUp = True
        lblnDown = True
        ldblVolatility = 1
        ldblUpVol = 0.5
        ldblLow = ldblVolatility
        ldblLowVol = ldblUpVol

        ' ldblImpliedVolatality stays 0 when the loop ends without a match.
        While lblnFound = False And (lblnUp = True Or lblnDown = True) And lsngCount < pMaxIterations

            If lblnUp = True Then ldblHighVol = CalculateOptionsPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, ldblVolatility, pTimeSteps)
            If lblnDown = True Then ldblDownPremium = CalculateOptionsPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, ldblUpVol, pTimeSteps)
            'If one of the options is found... then we're done!

            If Math.Abs(ldblDownPremium - pOptionsPrice) <= pDelta Then
                ldblImpliedVolatality = ldblUpVol
                lblnFound = True
            End If

            ' Checked after the lower probe, so if both prices are within pDelta the upper probe's
            ' volatility is returned.
            If Math.Abs(ldblHighVol - pOptionsPrice) <= pDelta Then
                ldblImpliedVolatality = ldblVolatility
                lblnFound = True
            End If

            'Otherwise, refine the volatility estimate
            If lblnFound = False Then
                ' Both prices are too high, so both probes move lower.
                If ldblHighVol > pOptionsPrice And ldblDownPremium > pOptionsPrice Then
                    'Adjust the high value
                    If ldblHighVol > ldblDownPremium Then
                        ' The upper probe takes over the lower probe's volatility and cached
                        ' price; the lower probe halves when ldblLowVol still equals it, e.g. on
                        ' the first pass upper becomes 0.5 and lower 0.25, and otherwise returns
                        ' to ldblLowVol.
                        ldblLow = ldblVolatility
                        ldblVolatility = ldblUpVol

                        ldblHighVol = ldblDownPremium
                        If ldblLowVol = ldblUpVol Then
                            ldblLowVol = ldblUpVol
                            ldblUpVol = ldblUpVol / 2
                        Else
                            ldblUpVol = ldblLowVol
                        End If
                        lblnUp = False
                        lblnDown = True
                        'Adjust the low value
                    Else
                        ' The lower probe priced at least as high as the upper one, so the roles
                        ' swap the other way and the upper probe doubles or returns to ldblLow.
                        ldblLowVol = ldblUpVol
                        ldblUpVol = ldblVolatility

                        ldblDownPremium = ldblHighVol
                        If ldblVolatility = ldblLow Then
                            ldblLow = ldblVolatility
                            ldblVolatility = ldblVolatility * 2
                        Else
                            ldblVolatility = ldblLow
                        End If
                        lblnUp = True
                        lblnDown = False
                    End If

                ElseIf ldblHighVol > pOptionsPrice And ldblDownPremium < pOptionsPrice Then

                    ' Prices bracket the target: keep the lower probe and move the upper probe
                    ' halfway toward it, e.g. 1 and 0.5 give a new upper probe of 0.75; only the
                    ' upper probe is repriced next.
                    ldblLow = ldblVolatility
                    ldblVolatility = ldblVolatility - (ldblVolatility - ldblUpVol) / 2
                    lblnUp = True
                    lblnDown = False
                ElseIf ldblHighVol < pOptionsPrice And ldblDownPremium > pOptionsPrice Then

                    ' Reverse bracket: keep the upper probe and move the lower probe halfway
                    ' toward it, e.g. 0.5 and 1 give 0.75.
                    ldblLowVol = ldblUpVol
                    ldblUpVol = ldblUpVol + (ldblVolatility - ldblUpVol) / 2
                    lblnUp = False
                    lblnDown = True
                ElseIf ldblHighVol < pOptionsPrice And ldblDownPremium < pOptionsPrice Then
                    'Adjust the high value
                    If ldblDownPremium < ldblHighVol Then
                        ' Both prices too low: the lower probe takes the upper probe's volatility
                        ' and price, and the upper probe doubles when it still equals ldblLow,
                        ' e.g. on the first pass lower becomes 1 and upper 2.
                        ldblLowVol = ldblUpVol
                        ldblUpVol = ldblVolatility

                        ldblDownPremium = ldblHighVol
                        If ldblVolatility = ldblLow Then
                            ldblLow = ldblVolatility
                            ldblVolatility = ldblVolatility * 2
                        Else
                            ldblVolatility = ldblLow
                        End If
                        lblnUp = True
                        lblnDown = False
                        'Adjust the low value
                    Else
                        ' The upper probe priced no higher than the lower one, so the roles swap
                        ' the other way and the lower probe halves or returns to ldblLowVol.
                        ldblLow = ldblVolatility
                        ldblVolatility = ldblUpVol

                        ldblHighVol = ldblDownPremium
                        If ldblUpVol = ldblLowVol Then
                            ldblLowVol = ldblUpVol
                            ldblUpVol = ldblUpVol / 2
                        Else
                            ldblUpVol = ldblLowVol
                        End If
                        lblnUp = False
                        lblnDown = True
                    End If
                End If
            End If
            lsngCount = lsngCount + 1
        End While

        Return ldblImpliedVolatality
    End Function


    ' Description : Modified to include function for European and Ameican Calls and puts.
    Public Function CalculateOptionsPrice(ByVal pCallPutFlag As String, _
                                          ByVal pEuropeanAmericanFlag As Integer, _
                                          ByVal pUnderlyingAssetPrice As Double, _
                                          ByVal pStrikePrice As Double, _
                                          ByVal pTimeToExpiry As Double, _
                                          ByVal pRiskFreeInterest As Double, _
                                          ByVal pDividendYield As Double, _
                                          ByVal pVolatility As Double, _
                                          ByVal pTimeSteps As Integer) As Double

        ' Fills expiry payoffs into one array and folds it back one step at a time; the root node
        ' is the price.
        Dim ldblOptionPrice As Double
        Dim ldblCallPutMultiplier As Double
        ' One slot per node of the final step, indices 0 to pTimeSteps, plus one spare; the
        ' backward pass overwrites it in place.
        Dim ldblOptionsPriceArray(0 To pTimeSteps + 1) As Double
        Dim lintAssetSteps As Integer
        Dim lsngCount As Integer
        Dim ldblEarlyExercisePremium As Double
        Dim ldblHoldExercisePremium As Double

        ' Worked figures: with pTimeToExpiry 1, pTimeSteps 4, volatility 0.2, rate 0.05 and no
        ' dividend, each step is 0.25, the up factor is exp(0.1) ≈ 1.1052, the down factor ≈
        ' 0.9048, and the up probability is (1.01258 − 0.9048) / 0.2004 ≈ 0.538.
        Dim ldblTimeSteps As Double
        Dim ldblUpFactor As Double
        Dim ldblDownFactor As Double
        Dim ldblPerFaceProbability As Double
        Dim ldblPerFaceDiscount As Double


        ' Any flag other than "Call" prices a put; the multiplier turns the payoff S − K into K −
        ' S.
        If pCallPutFlag = "Call" Then
            ldblCallPutMultiplier = 1
        Else 'Put is the default
            ldblCallPutMultiplier = -1
        End If

        'Calculate how much time there is per step
        ldblTimeSteps = pTimeToExpiry / pTimeSteps

        'Calculate the up factor per step
        ldblUpFactor = Math.Exp(pVolatility * Math.Sqrt(ldblTimeSteps))

        'Calculate the down factor per step
        ldblDownFactor = 1 / ldblUpFactor

        'Calculate the perface probability of an up price step
        ldblPerFaceProbability = (Math.Exp((pRiskFreeInterest - pDividendYield) * ldblTimeSteps) - ldblDownFactor) / (ldblUpFactor - ldblDownFactor)

        'Calculate the perface discount for the time value
        ldblPerFaceDiscount = Math.Exp(-pRiskFreeInterest * ldblTimeSteps)

        'Initialise the price array
        For lintAssetSteps = 0 To pTimeSteps
            ' Node j at expiry has j up moves and pTimeSteps − j down moves; with the figures
            ' above, S 100 and K 100, node 4 is 100 × 1.1052^4 ≈ 149.18, so a call pays 49.18.
            ldblOptionsPriceArray(lintAssetSteps) = Math.Max(0, (ldblCallPutMultiplier) * (pUnderlyingAssetPrice * Math.Pow(ldblUpFactor, lintAssetSteps) * Math.Pow(ldblDownFactor, pTimeSteps - lintAssetSteps) - pStrikePrice))
        Next lintAssetSteps

        ' After step i is processed, slots 0 to i hold that step's values, so slot 0 finally holds
        ' today's price.
        For lsngCount = pTimeSteps - 1 To 0 Step -1

            ' Ascending j is required: slot j is rebuilt from slots j and j+1, and slot j+1 still
            ' holds the later step's value when it is read.
            For lintAssetSteps = 0 To lsngCount
                ' EURPOEAN comes from GlobalsModule; any other flag value is valued with early
                ' exercise.
                If pEuropeanAmericanFlag = EURPOEAN Then
                    ldblOptionsPriceArray(lintAssetSteps) = (ldblPerFaceProbability * ldblOptionsPriceArray(lintAssetSteps + 1) + (1 - ldblPerFaceProbability) * ldblOptionsPriceArray(lintAssetSteps)) * ldblPerFaceDiscount
                Else
                    ' Intrinsic value at node j of step i, which has j up moves and i − j down
                    ' moves; the node keeps the larger of this and the discounted hold value.
                    ldblEarlyExercisePremium = (ldblCallPutMultiplier) * (pUnderlyingAssetPrice * Math.Pow(ldblUpFactor, lintAssetSteps) * Math.Pow(ldblDownFactor, Math.Abs(lintAssetSteps - lsngCount)) - pStrikePrice)
                    ldblHoldExercisePremium = (ldblPerFaceProbability * ldblOptionsPriceArray(lintAssetSteps + 1) + (1 - ldblPerFaceProbability) * ldblOptionsPriceArray(lintAssetSteps)) * ldblPerFaceDiscount

                    'Set the price of the option to the maximum of the two
                    ldblOptionsPriceArray(lintAssetSteps) = Math.Max(ldblEarlyExercisePremium, ldblHoldExercisePremium)
                End If
            Next lintAssetSteps
        Next lsngCount

        Return ldblOptionsPriceArray(0)

    End Function

End Class
