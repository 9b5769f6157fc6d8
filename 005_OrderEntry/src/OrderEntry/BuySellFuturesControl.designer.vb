Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    Friend WithEvents txtDisclosedVolume As System.Windows.Forms.TextBox
    Friend WithEvents lblOrderRetention As GUI.cmpLabel
    Friend WithEvents pnlOrderRetention As GUI.cmpPanel
    Friend WithEvents pnlGoogTill As GUI.cmpPanel
    Friend WithEvents dtpGoodTillDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtGTD As System.Windows.Forms.TextBox
    Friend WithEvents pnlContractSelector As GUI.cmpPanel
    Friend WithEvents pnlUserRemarks As GUI.cmpPanel
    Friend WithEvents lblUserRemarks As GUI.cmpLabel
    Friend WithEvents txtUserRemarks As GUI.cmpTextbox
    Friend WithEvents pnlDisclosedVolume As GUI.cmpPanel
    Friend WithEvents lblDisclosedVolume As GUI.cmpLabel
    Friend WithEvents pnlControlToConfirm As GUI.cmpPanel
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents pnlBackOfficeId As GUI.cmpPanel
    Friend WithEvents chkRetainClient As GUI.cmpCheckbox
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel

End Class
End Namespace
