' Declares the fields of a form class derived from GUI.cmpForm: the controls it shows and the
' private state that goes with them. The controls are Friend WithEvents fields, so any code in the
' same assembly can reach them, and event handlers can attach to them through Handles clauses. The
' private fields include integer and string slots, Boolean flag pairs, several
' RecordSplitter.RecordHelper references and three control arrays. All of this state starts at the
' language defaults: False, 0 or Nothing.
Imports Utilities
Imports Constants
Imports System.Data.SqlClient
Imports Search
Imports GUI
Imports GUI.clsDesign
Imports SocketConnection
Imports UserConfiguration
Imports System.Drawing
Imports MyToolTip
Imports Portfolio

Partial Public Class frmUser
  Inherits GUI.cmpForm

  ''' <summary>
  ''' Friend gives every class in this assembly access to these controls, not just this form, so
  ''' renaming or retyping one can break code outside this class.
  ''' </summary>
  Friend WithEvents lblownerId As GUI.cmpLabel
  Friend WithEvents chkAllowFetchFromServer As GUI.cmpCheckbox
  Friend WithEvents chkEnableLDB As GUI.cmpCheckbox
  Friend WithEvents chkSendAllData As GUI.cmpCheckbox
  Friend WithEvents tapMarkToMarket As GUI.cmpTabPage
  Friend WithEvents tapRightsLimits As GUI.cmpTabPage
  Friend WithEvents tapTradingRights As GUI.cmpTabPage
  Friend WithEvents tapContractMargin As GUI.cmpTabPage
  Friend WithEvents cboUserStatus As GUI.cmpCombobox
  ''' <summary>
  ''' Some fields use an unqualified type name, such as cmpButton here. The Imports list resolves it
  ''' to the same kind of control that other fields name with the GUI prefix.
  ''' </summary>
  Friend WithEvents btnSetDefaultMW As cmpButton
  Friend WithEvents chkSeperateDepost As cmpCheckbox
  Friend WithEvents lblMandatory3 As cmpLabel
  Friend WithEvents lblMandatory2 As cmpLabel
  Friend WithEvents lblMandatory1 As cmpLabel
  Friend WithEvents btnCloseAddress1 As GUI.cmpButton
  Friend WithEvents btnCloseAddress As GUI.cmpButton
  Friend WithEvents lblLogin As GUI.cmpLabel
  Friend WithEvents lblName As GUI.cmpLabel
  Friend WithEvents txtUSOWNERLOGINID As GUI.cmpTextbox
  Friend WithEvents lblOwnerLoginId As GUI.cmpLabel
  Friend WithEvents lblADEntityId1 As cmpLabel
  Friend WithEvents chkCheckGroupMargin As cmpCheckbox
  Friend WithEvents chkInstitutional As cmpCheckbox
  ''' <summary>
  ''' These fields hold composite controls from the UserConfiguration namespace rather than simple
  ''' GUI wrappers. Each one is Nothing until an instance is assigned to it.
  ''' </summary>
  Friend WithEvents ctlUserConfigurationDetails As UserConfiguration.UserConfigurationDetails
  Friend WithEvents chkUseVarMargin As cmpCheckbox
  Friend WithEvents btnSearchUser As GUI.cmpButton
  Friend WithEvents btnCancelUserAddress1 As cmpButton
  Friend WithEvents btnCancelUserAddress As cmpButton
  Friend WithEvents txtADPhoneNumber1 As GUI.cmpTextbox
  Friend WithEvents btnFind As GUI.cmpButton
  Friend WithEvents txtADFaxNumber1 As GUI.cmpTextbox
  Friend WithEvents txtADEmail1 As cmpTextbox
  Friend WithEvents pnlFind As GUI.cmpPanel
  Friend WithEvents txtADLastUpdateBy1 As GUI.cmpTextbox
  Friend WithEvents txtUSID As GUI.cmpTextbox
  Friend WithEvents chkUseUserMargin As cmpCheckbox
  Friend WithEvents chkUseHighestMargin As cmpCheckbox
  Friend WithEvents chkEnforceTradingRights As cmpCheckbox
  Friend WithEvents tapUserProfiles As GUI.cmpTabPage
  Friend WithEvents btnSaveUserProfiles As GUI.cmpButton
  Friend WithEvents btnEditUserProfiles As GUI.cmpButton
  Friend WithEvents btnCancelUserProfiles As GUI.cmpButton
  Friend WithEvents tapUserConfiguration As GUI.cmpTabPage
  Friend WithEvents ctlListContractMargin As UserConfiguration.ListContractMargin
  Friend WithEvents chkAutoSquareOff As GUI.cmpCheckbox
  Friend WithEvents chkBlockTradingOnMTMCutOff As GUI.cmpCheckbox
  Friend WithEvents chkUseSpanMargin As GUI.cmpCheckbox
  Friend WithEvents chkUseSpanExposure As GUI.cmpCheckbox
  Friend WithEvents lblUSFIELD4 As GUI.cmpLabel
  Friend WithEvents chkAllowTradeModify As GUI.cmpCheckbox
  ''' <summary>
  ''' This field is a plain Windows Forms ListView rather than a GUI wrapper, so it has only the
  ''' standard ListView members and events.
  ''' </summary>
  Friend WithEvents lstUsers As System.Windows.Forms.ListView
  Friend WithEvents chkDontCheckDepositForUser As GUI.cmpCheckbox
  Friend WithEvents txtTrdCode As GUI.cmpTextbox
  Friend WithEvents txtUSMobileNumber As GUI.cmpTextbox
  Friend WithEvents lblAccessControl As GUI.cmpLabel
  Friend WithEvents txtUSLOGINID As GUI.cmpTextbox
  Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
  Friend WithEvents lblUSMobileNumber As GUI.cmpLabel
  Friend WithEvents lblUSEmail As GUI.cmpLabel
  Friend WithEvents lblUSBackOfficeId As GUI.cmpLabel
  Friend WithEvents lblUSCreatedBy As GUI.cmpLabel
  Friend WithEvents lblUSLastUpdatedBy As GUI.cmpLabel
  Friend WithEvents lblUSLastUpdatedAt As GUI.cmpLabel
  Friend WithEvents lblUSFIELD1 As GUI.cmpLabel
  Friend WithEvents lblUSFIELD2 As GUI.cmpLabel
  Friend WithEvents lblUSFIELD3 As GUI.cmpLabel
  Friend WithEvents lblUSROWSTATE As GUI.cmpLabel
  Friend WithEvents txtUSBrokerId As GUI.cmpTextbox
  Friend WithEvents txtUSOWNERID As GUI.cmpTextbox
  Friend WithEvents cboAccessMode As GUI.cmpCombobox
  Friend WithEvents lblLoginId As GUI.cmpLabel
  Friend WithEvents txtUSPassword As GUI.cmpTextbox
  Friend WithEvents chkInstitutionClient As GUI.cmpCheckbox
  Friend WithEvents btnCancel As GUI.cmpButton
  Friend WithEvents txtLoginId As GUI.cmpTextbox
  Friend WithEvents txtUSMobilePassword As GUI.cmpTextbox
  Friend WithEvents txtFirstName As GUI.cmpTextbox
  Friend WithEvents lblStatus As GUI.cmpLabel
  Friend WithEvents lblUSCreatedAt As GUI.cmpLabel
  Friend WithEvents txtUSTransactionPassword As GUI.cmpTextbox
  Friend WithEvents ctlListMarkToMarket As UserConfiguration.ListMarkToMarket
  Friend WithEvents chkProClient As GUI.cmpCheckbox
  Friend WithEvents btnClose As GUI.cmpButton
  Friend WithEvents txtUSSalutation As GUI.cmpTextbox
  Friend WithEvents ctlListTradingRights As UserConfiguration.ListTradingRights
  Friend WithEvents pnlAllControls As GUI.cmpPanel
  Friend WithEvents pnlUserSearch As GUI.cmpPanel
  Friend WithEvents txtUSFirstName As GUI.cmpTextbox
  ''' <summary>
  ''' A standard Windows Forms Splitter. It lets the user resize the docked control next to it at
  ''' run time.
  ''' </summary>
  Friend WithEvents splUserSearch As System.Windows.Forms.Splitter
  Friend WithEvents tabUserDetails As GUI.cmpTabControl
  Friend WithEvents txtUSMiddleName As GUI.cmpTextbox
  Friend WithEvents tapUser As GUI.cmpTabPage
  Friend WithEvents tapAddress As GUI.cmpTabPage
  Friend WithEvents txtUSLastName As GUI.cmpTextbox
  Friend WithEvents btnGetSelectedUser As GUI.cmpButton
  Friend WithEvents txtADEntityId As GUI.cmpTextbox
  Friend WithEvents lblADEntityId As GUI.cmpLabel
  Friend WithEvents lblADEntityType As GUI.cmpLabel
  Friend WithEvents lblADType As GUI.cmpLabel
  Friend WithEvents txtADLine3 As GUI.cmpTextbox
  Friend WithEvents txtUSEmail As GUI.cmpTextbox
  Friend WithEvents txtADLine1 As GUI.cmpTextbox
  Friend WithEvents txtADLine2 As GUI.cmpTextbox
  Friend WithEvents lblADLine3 As GUI.cmpLabel
  Friend WithEvents lblADLine1 As GUI.cmpLabel
  Friend WithEvents lblADLine2 As GUI.cmpLabel
  Friend WithEvents txtADEmail As GUI.cmpTextbox
  Friend WithEvents ctlListRightLimits As UserConfiguration.ListRightLimits
  Friend WithEvents txtADFaxNumber As GUI.cmpTextbox
  Friend WithEvents txtADPinCode As GUI.cmpTextbox
  Friend WithEvents txtADState As GUI.cmpTextbox
  Friend WithEvents txtADPhoneNumber As GUI.cmpTextbox
  Friend WithEvents txtADCountry As GUI.cmpTextbox
  Friend WithEvents txtUSCreatedBy As GUI.cmpTextbox
  Friend WithEvents txtADCity As GUI.cmpTextbox
  Friend WithEvents lblADEmail As GUI.cmpLabel
  Friend WithEvents lblADFaxNumber As GUI.cmpLabel
  Friend WithEvents lblADPinCode As GUI.cmpLabel
  Friend WithEvents lblADState As GUI.cmpLabel
  Friend WithEvents lblADPhoneNumber As GUI.cmpLabel
  Friend WithEvents lblADCountry As GUI.cmpLabel
  Friend WithEvents lblADCity As GUI.cmpLabel
  Friend WithEvents txtADFIELD4 As GUI.cmpTextbox
  Friend WithEvents txtADCreatedBy As GUI.cmpTextbox
  Friend WithEvents txtADCreatedAt As GUI.cmpTextbox
  Friend WithEvents txtADFIELD1 As GUI.cmpTextbox
  Friend WithEvents txtUSLastUpdatedBy As GUI.cmpTextbox
  Friend WithEvents txtADLastUpdatedAt As GUI.cmpTextbox
  Friend WithEvents txtADID As GUI.cmpTextbox
  Friend WithEvents txtADFIELD3 As GUI.cmpTextbox
  Friend WithEvents txtADFIELD2 As GUI.cmpTextbox
  Friend WithEvents txtADLastUpdateBy As GUI.cmpTextbox
  ''' <summary>
  ''' A standard Windows Forms DateTimePicker. Unlike the text boxes around it, its Value is a Date,
  ''' not a String.
  ''' </summary>
  Friend WithEvents dtpUSCreatedAt As System.Windows.Forms.DateTimePicker
  Friend WithEvents txtUSROWSTATE As GUI.cmpTextbox
  Friend WithEvents txtUSFIELD4 As GUI.cmpTextbox
  Friend WithEvents txtUSFIELD3 As GUI.cmpTextbox
  Friend WithEvents txtUSFIELD1 As GUI.cmpTextbox
  Friend WithEvents txtOwnerLoginId As GUI.cmpTextbox

#Region " Variables "
  ''' <summary>
  ''' Long is a 64-bit integer that starts at 0 until it is assigned.
  ''' </summary>
  Private mlngUserId As Long
  ''' <summary>
  ''' Two separate RecordHelper references. Both are Nothing until assigned, and each can hold its
  ''' own record set.
  ''' </summary>
  Private mobjRecordHelper As RecordSplitter.RecordHelper
  Private mobjRecordHelper1 As RecordSplitter.RecordHelper

  ''' <summary>
  ''' flgAdd and flgEdit are independent Booleans, and both start False. Nothing in their
  ''' declarations stops both from being True at once.
  ''' </summary>
  Private flgAdd As Boolean
  Private flgEdit As Boolean

  ''' <summary>
  ''' This flag pair is declared separately from the pair on the next group, which carries the "1"
  ''' suffix. That matches the two sets of address controls declared above, one plain and one ending
  ''' in 1.
  ''' </summary>
  Private flgAddUserAddress As Boolean
  Private flgEditUserAddress As Boolean

  Private flgAddUserAddress1 As Boolean
  Private flgEditUserAddress1 As Boolean

  ''' <summary>
  ''' String fields start as Nothing, not as an empty string. Calling instance methods on them
  ''' before they are assigned throws a NullReferenceException.
  ''' </summary>
  Private mstrButtonName As String
  Private mstrLoginId As String
  Private mstrUSID As String
  Private mintselectedcol As Integer

  ''' <summary>
  ''' Private Const makes this value fixed at compile time; it cannot be changed at run time.
  ''' </summary>
  Private Const ROW_COUNT As Integer = 17

  Private mstrUSBackofficeId As String
  Private mstrUSLOGINID As String
  ''' <summary>
  ''' These Boolean fields all default to False until they are set.
  ''' </summary>
  Private mblnContractMargin As Boolean
  Private mblnTradingRights As Boolean
  Private mblnRightLimits As Boolean
  Private mblnMarkToMarket As Boolean
  Private mblnUserProfiles As Boolean
  Private mblnUserConfiguration As Boolean

  ''' <summary>
  ''' This RecordHelper is kept apart from the two declared earlier and is also Nothing until
  ''' assigned.
  ''' </summary>
  Private mobjUserProfileRecords As RecordSplitter.RecordHelper
  ''' <summary>
  ''' These arrays are declared without bounds, so each is Nothing until it is sized or assigned.
  ''' Indexing one before that throws a NullReferenceException. Code that walks them together needs
  ''' them all to have the same length.
  ''' </summary>
  Private mlblProfileType() As cmpLabel
  Private mtxtProfileName() As cmpTextbox
  Private mbtnProfileSearch() As cmpButton

  ''' <summary>
  ''' This holds a single reference to a frmProfileSearch form, which is Nothing until one is
  ''' assigned.
  ''' </summary>
  Private mobjFrmProfileSearch As frmProfileSearch
  ''' <summary>
  ''' The index starts at 0. Since 0 is also the first valid array index, its default value cannot
  ''' mean "no selection" on its own.
  ''' </summary>
  Private mintSelectedProfileIndex As Integer

  ''' <summary>
  ''' An IContainer field. In Windows Forms this type holds components owned by the form. It is
  ''' Nothing until assigned.
  ''' </summary>
  Private components As System.ComponentModel.IContainer
#End Region

End Class
