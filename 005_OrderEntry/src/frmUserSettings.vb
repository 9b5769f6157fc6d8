' Declares the controls and private state of a user-settings form whose class is split across
' partial declarations. Option Strict On makes the compiler reject implicit narrowing conversions
' and late binding in this part. The controls sit on a tab control with general, order, arbitrage
' and message-colour pages. Each control is declared WithEvents so that handlers in the class can
' bind to it with Handles clauses. Below the designer region are a load-complete flag, a record
' helper, two strings, two colour-kind tags, a default colour string and a colour collection.
Option Strict On

Imports GUI
Imports RecordSplitter
Imports MyColorConfiguration

Partial Public Class frmUserSettings
    Inherits cmpForm


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets any method of this class attach to a control's events through a Handles
    ''' clause, and assigning a new instance to the field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents chkRetainClient As GUI.cmpCheckbox
    Friend WithEvents lblTickerSellColor As System.Windows.Forms.Label
    Friend WithEvents chkShowMWTitleBar As GUI.cmpCheckbox
    Friend WithEvents chkShowMWHeader As GUI.cmpCheckbox
    Friend WithEvents chkMBPConsise As GUI.cmpCheckbox
    Friend WithEvents lblFast As GUI.cmpLabel
    ''' <summary>
    ''' Being Public, this event can be subscribed to by any code holding a reference to the form,
    ''' and its handler signature is fixed by the ColorSettingChangedEventHandler delegate.
    ''' </summary>
    Public Event ColorSettingChanged As ColorSettingChangedEventHandler
    Friend WithEvents lblSlow As GUI.cmpLabel
    ''' <summary>
    ''' Keeping the dialog as a field lets one instance serve every font pick instead of one per
    ''' use.
    ''' </summary>
    Friend WithEvents fdlgFontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents lblSETInteractiveFont As System.Windows.Forms.Label
    Friend WithEvents lblInteractiveFont As GUI.cmpLabel
    Friend WithEvents lblArbitrageOrderFixedOrder As System.Windows.Forms.Label
    Friend WithEvents cboArbitrageOrderPrice As GUI.cmpCombobox
    Friend WithEvents cboArbitrageOrderVolume As GUI.cmpCombobox
    Friend WithEvents lblArbitrageOrderPrice As GUI.cmpLabel
    Friend WithEvents lblArbitrageOrderValue As System.Windows.Forms.Label
    Friend WithEvents txtArbitrageOrderFixedVolumeValue As GUI.cmpTextbox
    Friend WithEvents cboDefaultExchnage As GUI.cmpCombobox
    Friend WithEvents chkShowAdminPopUp As GUI.cmpCheckbox
    Friend WithEvents trkScripSearchSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents txtMaxOrderValue As GUI.cmpTextbox
    Friend WithEvents lblDefaultExchange As System.Windows.Forms.Label
    Friend WithEvents lblMaxOrderQty As GUI.cmpLabel
    Friend WithEvents lblMaxOrderValue As GUI.cmpLabel
    Friend WithEvents chkDoNotCloseMWonLock As GUI.cmpCheckbox
    Friend WithEvents chkSaveWindowsLocationAndState As GUI.cmpCheckbox
    Friend WithEvents txtMaxOrderQuantity As GUI.cmpTextbox
    Friend WithEvents chkShowDownloadScriptsWarningOnLogin As GUI.cmpCheckbox
    Friend WithEvents tabUserSettings As GUI.cmpTabControl
    Friend WithEvents tapOrderSettings As GUI.cmpTabPage
    Friend WithEvents tapGeneral As GUI.cmpTabPage
    Friend WithEvents tapArbitrage As GUI.cmpTabPage
    Friend WithEvents tapMessageColor As GUI.cmpTabPage
    Friend WithEvents chkControlOnOrderEntry As GUI.cmpCheckbox
    Friend WithEvents lblOrdRetentionStatus As GUI.cmpLabel
    Friend WithEvents cboOrdRetentionStatus As GUI.cmpCombobox
    Friend WithEvents chkDisplaySelectedContractInAdd As GUI.cmpCheckbox
    Friend WithEvents lblSellForeColor As GUI.cmpLabel
    Friend WithEvents lblBuyForeColor As GUI.cmpLabel
    Friend WithEvents lblBuyBackColor As GUI.cmpLabel
    Friend WithEvents lblSellColor As GUI.cmpLabel
    Friend WithEvents lblMBPBuy As System.Windows.Forms.Label
    Friend WithEvents lblMBPSellBack As System.Windows.Forms.Label
    Friend WithEvents txtAccountPrefix As GUI.cmpTextbox
    Friend WithEvents lblMBPBuyBack As System.Windows.Forms.Label
    Friend WithEvents lblTimeForeColorLabel As GUI.cmpLabel
    Friend WithEvents lblTimeForeColor As System.Windows.Forms.Label
    Friend WithEvents lblTimeBackColor As System.Windows.Forms.Label
    Friend WithEvents lblTimeBackColorLabel As GUI.cmpLabel
    Friend WithEvents chkDefaultColorForTime As GUI.cmpCheckbox
    Friend WithEvents lblMBPSell As System.Windows.Forms.Label
    ''' <summary>
    ''' Like the font dialog, this colour dialog is a single form-level instance that can serve
    ''' every colour label.
    ''' </summary>
    Friend WithEvents cdlgColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents chkDownloadClientMaster As GUI.cmpCheckbox
    Friend WithEvents chkBlankBackOfficeId As GUI.cmpCheckbox
    Friend WithEvents chkRefreshBooksOnBroadcast As GUI.cmpCheckbox
    Friend WithEvents lblSellConfirmMsgColor As System.Windows.Forms.Label
    Friend WithEvents lblBuyConfirmMsgColor As System.Windows.Forms.Label
    Friend WithEvents lblBuyTradeMsgColor As System.Windows.Forms.Label
    Friend WithEvents lblSELLTradeMsgColorLabel As GUI.cmpLabel
    Friend WithEvents lblSellConfirmMsgColorLabel As GUI.cmpLabel
    Friend WithEvents lblBuyConfirmMsgColorLabel As GUI.cmpLabel
    Friend WithEvents lblBUYTradeMsgColorLabel As GUI.cmpLabel
    Friend WithEvents lblSellTradeMsgColor As System.Windows.Forms.Label
    Friend WithEvents chkAlwaysUseDefaultEx As GUI.cmpCheckbox
    Friend WithEvents chkAccountPrefix As GUI.cmpCheckbox

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

    'Form Level Variables
    Private mblnLoadComplete As Boolean
    Private mobjRecordHelper As RecordHelper
    Private mstrNames As String
    Private mstrValues As String
    ''' <summary>
    ''' Fixed tags for the two colour kinds, so any comparison against them uses one spelling.
    ''' </summary>
    Private Const BACK_GROUND_COLOR As String = "BACKGROUND"
    Private Const FORE_GROUND_COLOR As String = "FOREGROUND"
    ''' <summary>
    ''' Splitting on tildes gives four segments, and the third and fourth hold nineteen
    ''' pipe-separated entries each that line up by position. The third name, CellDownFontColor,
    ''' pairs with the third value, -1, GridFont pairs with Arial,14.25,0,0, and CellSelectBGColor
    ''' pairs with -256. Adding or removing a name without the matching value shifts every later
    ''' pair.
    ''' </summary>
    Private Const DEFAULT_COLORS As String = "0||~0|~||CellDownFontColor|CellDownFillFGColor|CellDownFillBGColor|CellNoChangeFontColor|" & _
            "CellNochangeFillFGColor|CellNochangeFillBGColor|CellUpFontColor|CellUpFillFGColor|CellUpFillBGColor|GridLines|" & _
            "GridFGColor|GridBGColor|RowSelectBGColor||GridFont|MWTickStyle|CellSelectBGColor~False|True|-1|-1|" & _
            "-65536|-1|-1|-16777216|-1|-1|-16776961|-16777216|-1|-16777216|-1|-65536|Arial,14.25,0,0|2|-256"
    ''' <summary>
    ''' The type is written with its full namespace even though MyColorConfiguration is imported,
    ''' and both forms resolve to the same type.
    ''' </summary>
    Private mobjColorInfoCollection As MyColorConfiguration.ColorInfoCollection

End Class
