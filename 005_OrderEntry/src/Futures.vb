Public Class Futures

    ''' <summary>
    ''' Rates are percentages and time is days over 365. S=100, r=8, q=2, 73 days gives
    ''' 100*exp(0.06*0.2) = 101.21.
    ''' </summary>
    Public Shared Function CalculateFuturesPrice(ByVal pSpotPrice As Double, ByVal pInterestRate As Double, ByVal pDivYield As Double, ByVal pDaysToExpire As Long) As Double
        'F dash = S dash e
        '        = S dash exp(ņ - q) (t)

        'Calculated the theoritical futures price
        CalculateFuturesPrice = Math.Round(pSpotPrice * System.Math.Exp((pInterestRate - pDivYield) / 100 * (pDaysToExpire / 365)), 2)

    End Function

    Public Shared Function CalculateDelta() As Double
        Return 1
    End Function

    ''' <summary>
    ''' Example: (101.21-100)/73 = 0.0166. Zero days divides a Double by zero and gives Infinity or
    ''' NaN, not an exception.
    ''' </summary>
    Public Shared Function CalculateTheta(ByVal pFuturesPrice As Double, ByVal pSpotPrice As Double, ByVal pDaysToExpire As Long) As Double
        'Theta = (Futures Price - Spot Price)/Days in Future
        Return Math.Round((pFuturesPrice - pSpotPrice) / pDaysToExpire, 4)
    End Function

End Class
