''' <summary>
''' Groups shared read-only strings so that code can refer to one member instead of repeating a
''' literal. Most values equal the member's name in upper case, but six differ. PROFITLOSS is "P/L"
''' and MTMPL is "M2M+PL". TOTALQTY, TOTALPENDINGQTY and TOTALVALUE contain spaces, and TOTALPRICE
''' and MARKETLOT use mixed case. Exact-match comparisons must therefore use the member and not a
''' literal spelled from its name.
''' </summary>
Public Class KeyMapConstants

    Public Shared ReadOnly TOKEN As String = "TOKEN"
    Public Shared ReadOnly EXCHANGE As String = "EXCHANGE"
    Public Shared ReadOnly MARKET As String = "MARKET"
    Public Shared ReadOnly SEGMENT As String = "SEGMENT"
    Public Shared ReadOnly ORDERNUMBER As String = "ORDERNUMBER"
    Public Shared ReadOnly TRADENUMBER As String = "TRADENUMBER"
    Public Shared ReadOnly ID As String = "ID"
    Public Shared ReadOnly KEY As String = "KEY"
    Public Shared ReadOnly DELINTRA As String = "DELINTRA"
    Public Shared ReadOnly USERID As String = "USERID"
    Public Shared ReadOnly MPID As String = "MPID"
    Public Shared ReadOnly BQTY As String = "BQTY"
    Public Shared ReadOnly BVAL As String = "BVAL"
    Public Shared ReadOnly SQTY As String = "SQTY"
    Public Shared ReadOnly SVAL As String = "SVAL"
    Public Shared ReadOnly CFQTY As String = "CFQTY"
    Public Shared ReadOnly CFVAL As String = "CFVAL"
    Public Shared ReadOnly CFAVPR As String = "CFAVPR"
    Public Shared ReadOnly BFVAL As String = "BFVAL"
    Public Shared ReadOnly BFQTY As String = "BFQTY"
    Public Shared ReadOnly BFAVPR As String = "BFAVPR"
    Public Shared ReadOnly CMP As String = "CMP"
    Public Shared ReadOnly M2M As String = "M2M"
    Public Shared ReadOnly PROFITLOSS As String = "P/L"
    Public Shared ReadOnly MTMPL As String = "M2M+PL"
    Public Shared ReadOnly TOTALQTY As String = "TOTAL QUANTITY"
    Public Shared ReadOnly TOTALPENDINGQTY As String = "TOTAL PENDING QTY"
    Public Shared ReadOnly TOTALVALUE As String = "TOTAL VALUE"
    Public Shared ReadOnly TOTALPRICE As String = "Total Price"
    Public Shared ReadOnly MARKETLOT As String = "MarketLot"
End Class
