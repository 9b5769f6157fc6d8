''' <summary>
''' Declares module-wide public values: two pairs of codes numbered 1 and 2, and three numeric
''' limits, all writable at run time.
''' </summary>
Module GlobalsModule
    Public AMERICAN As Integer = 1
    Public EURPOEAN As Integer = 2
    Public BLACK_SCHOLES As Integer = 1
    Public COX_ROSS As Integer = 2
    Public ITERATION_LIMIT As Double = 0.0001
    Public COX_ROSS_IMPL_VOLATALITY_DELTA As Double = 0.0001
    Public COX_ROSS_IMPL_VOLATALITY_ITERATIONS As Double = 1000
End Module
