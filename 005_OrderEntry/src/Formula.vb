''' <summary>
''' Normal distribution and rounding helpers for the option calculators (BlackScholes, frmCalculator).
''' </summary>
Public Class Formula

    ''' <summary>
    ''' N(x), the standard normal cumulative distribution (Abramowitz and Stegun 26.2.17, error below 7.5e-8).
    ''' </summary>
    Public Shared Function StandardNormalCumulativeDistribution(ByVal pdblValue As Double) As Double
        Dim ldblT As Double
        Dim ldblTail As Double

        ldblT = 1 / (1 + 0.2316419 * Math.Abs(pdblValue))
        ldblTail = StandardNormalProbabilityDensity(pdblValue) * ldblT * (0.31938153 + ldblT * (-0.356563782 + ldblT * (1.781477937 + ldblT * (-1.821255978 + ldblT * 1.330274429))))
        If pdblValue >= 0 Then
            Return 1 - ldblTail
        End If
        Return ldblTail
    End Function

    ''' <summary>
    ''' φ(x) = e^(−x²/2) / √(2π).
    ''' </summary>
    Public Shared Function StandardNormalProbabilityDensity(ByVal pdblValue As Double) As Double
        Return Math.Exp(-pdblValue * pdblValue / 2) / Math.Sqrt(2 * Math.PI)
    End Function

    Public Shared Function RoundOff(ByVal pdblValue As Double, ByVal pintDecimals As Integer) As Double
        Return Math.Round(pdblValue, pintDecimals, MidpointRounding.AwayFromZero)
    End Function

End Class
