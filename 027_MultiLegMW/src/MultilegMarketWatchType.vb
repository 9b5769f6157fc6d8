''' <summary>
''' Values of frmMultiLegMW.MarketWatchType. A fixed-row watch (type 2) shows each security once
''' with one leg per exchange, so its orders take the exchange from the leg.
''' </summary>
Public Enum MultilegMarketWatchType
    FixedRowMarketWatch = 2
End Enum
