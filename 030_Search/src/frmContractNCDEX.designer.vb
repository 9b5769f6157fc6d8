Imports GUI
Partial Class frmContractNCDEX
    Inherits GUI.cmpForm

    Friend WithEvents txtNCDEXstyle As GUI.cmpTextbox
    Friend WithEvents txtNCDMFAON As GUI.cmpTextbox
    Friend WithEvents txtNCDRightBonus As GUI.cmpTextbox
    Friend WithEvents txtNCDInterestDivident As GUI.cmpTextbox
    Friend WithEvents txtNCDEGMAGM As GUI.cmpTextbox
    Friend WithEvents txtNCDTickerSelection As GUI.cmpTextbox
    Friend WithEvents txtNCDInterestPayment As GUI.cmpTextbox
    Friend WithEvents txtNCDPriceUnit As GUI.cmpTextbox
    Friend WithEvents NCDPriceUnit As GUI.cmpLabel
    Friend WithEvents NCDQuantityUnit As GUI.cmpLabel
    Friend WithEvents txtNCDQuantityUnit As GUI.cmpTextbox
    Friend WithEvents txtNCDDeliveryUnit As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryUnit As GUI.cmpLabel
    Friend WithEvents txtNCDMarketName1 As GUI.cmpTextbox
    Friend WithEvents NCDMarketName1 As GUI.cmpLabel
    Friend WithEvents txtNCDDeliveryType As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryType As GUI.cmpLabel
    Friend WithEvents txtNCDDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents txtNCDDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents NCDDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents txtNCDAssetGradeSpec As GUI.cmpTextbox
    Friend WithEvents NCDAssetGradeSpec As GUI.cmpLabel
    Friend WithEvents NCDAssetLocation As GUI.cmpLabel
    Friend WithEvents NCDSalesTaxIncluded As GUI.cmpLabel
    Friend WithEvents txtNCDAssetLocation As GUI.cmpTextbox
    Friend WithEvents txtNCDSalesTaxIncluded As GUI.cmpTextbox
End Class
