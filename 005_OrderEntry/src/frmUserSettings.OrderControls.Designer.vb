Partial Class frmUserSettings
    Inherits GUI.cmpForm

    Friend WithEvents lblMinOrderQuantity As GUI.cmpLabel
    Friend WithEvents txtMinOrderQuantity As GUI.cmpTextbox
    Friend WithEvents grpDefaultValues As GUI.cmpGroupBox
    Friend WithEvents txtDefaultDQ As GUI.cmpTextbox
    Friend WithEvents txtDefaultPrice As GUI.cmpTextbox
    Friend WithEvents txtDefaultQty As GUI.cmpTextbox
    Friend WithEvents grpOrderBounds As GUI.cmpGroupBox
    Friend WithEvents grpOrderConfirmation As GUI.cmpGroupBox
    Friend WithEvents chkConfirmationPopups As GUI.cmpCheckbox
    Friend WithEvents chkDefaultSelectProClient As GUI.cmpCheckbox
    Friend WithEvents chkRefreshMTM As GUI.cmpCheckbox
    Friend WithEvents chkFloatingIndices As GUI.cmpCheckbox
    Friend WithEvents chkSinglelinebroadcast As GUI.cmpCheckbox
    Friend WithEvents chkUseOrderDefaultDQ As GUI.cmpCheckbox
    Friend WithEvents chkUseOrderDefaultQuantity As GUI.cmpCheckbox
    Friend WithEvents chkUseOrderDefaultPrice As GUI.cmpCheckbox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOrdKey1 As GUI.cmpTextbox
    Friend WithEvents lblOrdKey1 As GUI.cmpLabel
    Friend WithEvents txtOrdKey2 As GUI.cmpTextbox
    Friend WithEvents lblOrdKey2 As GUI.cmpLabel
    Friend WithEvents chkCustomOrdKeys As GUI.cmpCheckbox
    Friend WithEvents txtOrdAccPrefix As GUI.cmpTextbox
    Friend WithEvents chkOrdAccPrefix As GUI.cmpCheckbox
    Friend WithEvents chkOnlineMTM As GUI.cmpCheckbox
    Friend WithEvents chkUserDefaultProtectionPercentage As GUI.cmpCheckbox
    Friend WithEvents txtDefaultProtectionPrice As GUI.cmpTextbox
    Friend WithEvents txtHighlightedDecimal As GUI.cmpTextbox
    Friend WithEvents lblCurrDecimal As GUI.cmpLabel
    Friend WithEvents chkImprovePerformace As GUI.cmpCheckbox
    Friend WithEvents chkLockBooks As GUI.cmpCheckbox
    Friend WithEvents btnScripWise As GUI.cmpButton
    Friend WithEvents chkDQInpercentage As GUI.cmpCheckbox
    Friend WithEvents txtDQPercentage As GUI.cmpTextbox
    Friend WithEvents chkShowSquareOffButtons As GUI.cmpCheckbox
End Class
