' Assigns fixed integer ids to menu positions and to the labelled menu entries used by the
' application.
#Region "General Constants"

Friend Enum MenuIndexes As Integer
    View = 3
    Admin = 4
    Employee = 5
    Tools = 6
    Window = 7
End Enum

Friend Enum LabelMenusIds As Integer
    Buy = 11
    Sell = 12
    Order = 44
    MBP = 58
    NetPosition = 46
    Trade = 45
    Margin = 43
    DP = 47
    DPTransfer = 157
    Bank = 124
    Help = 8
End Enum

#End Region
