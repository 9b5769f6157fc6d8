Partial Public Class ContractMargin
    Inherits GUI.cmpUserControl

    Public Sub New()
        InitializeComponent()
        InitializeComponent_Custom()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboCMEXID As GUI.cmpCombobox
    Friend WithEvents cboCMSegmentId As GUI.cmpCombobox
    Friend WithEvents cboCMMarginType As GUI.cmpCombobox
    Friend WithEvents cboCMSpecialMarginType As GUI.cmpCombobox
    Friend WithEvents cboCMLienMarginType As GUI.cmpCombobox
    Friend WithEvents txtCMSpecialValue As GUI.cmpTextbox
    Friend WithEvents txtCMValue As GUI.cmpTextbox
    Friend WithEvents txtCMFIELD2 As GUI.cmpTextbox
    Friend WithEvents txtCMLienValue As GUI.cmpTextbox
    Friend WithEvents txtCMFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtCMUSID As GUI.cmpTextbox
    Friend WithEvents lblCMMarginType As GUI.cmpLabel
    Friend WithEvents lblCMSpecialMarginType As GUI.cmpLabel
    Friend WithEvents lblCMLienMarginType As GUI.cmpLabel
    Friend WithEvents lblCMLienValue As GUI.cmpLabel
    Friend WithEvents lblSpecialValue As GUI.cmpLabel
    Friend WithEvents lblCmValue As GUI.cmpLabel
    Friend WithEvents lblCMUSID As GUI.cmpLabel
    Friend WithEvents lblCMEXID As GUI.cmpLabel
    Friend WithEvents txtCMCNID As GUI.cmpTextbox
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents txtCMSGId As GUI.cmpTextbox
    Friend WithEvents txtCMGroup As GUI.cmpTextbox
    Friend WithEvents btnFindUserId As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents lblCMLoginId As GUI.cmpLabel
    Friend WithEvents btnSelectContract As GUI.cmpButton
    Friend WithEvents btnSelectSecurity As GUI.cmpButton
    Friend WithEvents txtCMExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtCMOptionType As GUI.cmpTextbox
    Friend WithEvents txtCMStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtCMInstrumentName As GUI.cmpTextbox
    Friend WithEvents pnlSymbolSeries As GUI.cmpPanel
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtCMSymbol As GUI.cmpTextbox
    Friend WithEvents txtCMSeries As GUI.cmpTextbox
    Friend WithEvents lblCMSeries As GUI.cmpLabel
    Friend WithEvents txtUSLOGINID As GUI.cmpTextbox
    Friend WithEvents btnClearContract As GUI.cmpButton
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents lblCMSegmentId As GUI.cmpLabel
    Friend WithEvents lblCMMarket As GUI.cmpLabel
    Friend WithEvents dtpCMValidTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbxCMOrderType As System.Windows.Forms.ListBox
    Friend WithEvents txtCMPFID As GUI.cmpTextbox
    Friend WithEvents cboCMMarketId As GUI.cmpCombobox
    Friend WithEvents txtUSProfileId As GUI.cmpTextbox
    Friend WithEvents lblPFName As GUI.cmpLabel
    Friend WithEvents btnProfileSearch As GUI.cmpButton
    Friend WithEvents cboUserProfilelevel As GUI.cmpCombobox
    Friend WithEvents pnlProfile As GUI.cmpPanel
    Friend WithEvents lblCMField3 As GUI.cmpLabel
    Friend WithEvents txtCMFIELD1 As GUI.cmpTextbox
    Friend WithEvents cboCMFIELD3 As GUI.cmpCombobox
    Friend WithEvents lblCMField1 As GUI.cmpLabel
    Friend WithEvents lblUserProfileLevel As GUI.cmpLabel

    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    Private mobjGetControlParent As System.Windows.Forms.Form
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    Private mobjUtilityScript As Utilities.UtilitiesHelper.UtilityScript
    Private mblnMDIChild As Boolean
    Private mobjCallingForm As System.Windows.Forms.Form
    Private mobjListContractMargin As ListContractMargin
    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mstrToken As String
    Private mblnFillingOnEdit As Boolean
    Private mblnProfileVisible As Boolean = True
    Private mintPreviousIndex As Integer = -1
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True
    Private mobjSearchedScriptSearchForm As Search.ISearchedScriptSearchForm
    Private mlngId As Long = -1
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mobjFrmUserSearch As Search.frmUserSearch
    Private mobjFrmProfileSearch As Search.frmProfileSearch
    Private mblnFillingFromSearch As Boolean
    Private mblnLoading As Boolean
End Class
