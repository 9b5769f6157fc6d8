Partial Public Class frmContractMCXCurrency
    Inherits GUI.cmpForm

    Friend WithEvents txtMCLimitPerOwn As GUI.cmpTextbox
    Friend WithEvents chkMCDeleted As GUI.cmpCheckbox
    Friend WithEvents lblMCRemarks As GUI.cmpLabel
    Friend WithEvents txtMCRemarks As GUI.cmpTextbox
    Friend WithEvents txtMCID As GUI.cmpTextbox
    Friend WithEvents txtMCSequenceId As GUI.cmpTextbox
    Friend WithEvents txtMCCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtMCCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtMCRowState As GUI.cmpTextbox
    Friend WithEvents txtMCField4 As GUI.cmpTextbox
    Friend WithEvents txtMCField3 As GUI.cmpTextbox
    Friend WithEvents txtMCField2 As GUI.cmpTextbox
    Friend WithEvents txtMCField1 As GUI.cmpTextbox
    Friend WithEvents txtMCLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtMCLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents lblMaxOrderSize As GUI.cmpLabel
    Friend WithEvents lblMaxOrderValue As GUI.cmpLabel
    Friend WithEvents lblDPR As GUI.cmpLabel
    Friend WithEvents txtMCSpecification As GUI.cmpTextbox
    Friend WithEvents txtMCDailyPriceRange As GUI.cmpTextbox
    Friend WithEvents txtMCMaxOrderQuantity As GUI.cmpTextbox
    Friend WithEvents lblSpecification As GUI.cmpLabel
    Friend WithEvents txtMCMaxOrderValue As GUI.cmpTextbox
    Friend WithEvents txtMCGeneralNumerator As GUI.cmpTextbox
    Friend WithEvents txtMCGeneralDenominator As GUI.cmpTextbox
    Friend WithEvents lblGeneralNumerator As GUI.cmpLabel
    Friend WithEvents txtMCPriceDenominator As GUI.cmpTextbox
    Friend WithEvents lblGeneralDenominator As GUI.cmpLabel
    Friend WithEvents txtMCPriceNumerator As GUI.cmpTextbox
    Friend WithEvents lblPriceNumerator As GUI.cmpLabel
    Friend WithEvents lblMCBandhaniRange As GUI.cmpLabel
    Friend WithEvents lblPriceDenominator As GUI.cmpLabel
    Friend WithEvents txtMCBandhaniRange As GUI.cmpTextbox
    Friend WithEvents tapMCXCurrencyContract As GUI.cmpTabPage
End Class
