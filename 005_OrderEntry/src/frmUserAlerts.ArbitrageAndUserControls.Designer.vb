Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

    Friend WithEvents lblRemarks As GUI.cmpLabel
    Friend WithEvents txtUAREMARKS As System.Windows.Forms.RichTextBox
    Friend WithEvents lblUAID As GUI.cmpLabel
    Friend WithEvents lblUserId As GUI.cmpLabel
    Friend WithEvents lblIndexId As GUI.cmpLabel
    Friend WithEvents txtCINID As GUI.cmpTextbox
    Friend WithEvents cboTradeValue As GUI.cmpCombobox
    Friend WithEvents txtTradeValue As GUI.cmpTextbox
    Friend WithEvents chkTradeValue As GUI.cmpCheckbox
    Friend WithEvents chkArbitrage As GUI.cmpCheckbox
    Friend WithEvents pnlArbitrage As GUI.cmpPanel
    Friend WithEvents txtArbitrage As GUI.cmpTextbox
    Friend WithEvents cboArbitrage As GUI.cmpCombobox
    Friend WithEvents btnSearchUser As GUI.cmpButton
    Friend WithEvents txtUserID As GUI.cmpTextbox
    Friend WithEvents lblUSer As GUI.cmpLabel
    Friend WithEvents pnlUALTPChange As GUI.cmpPanel
End Class
