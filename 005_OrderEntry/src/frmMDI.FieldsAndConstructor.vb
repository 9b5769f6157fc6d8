' Holds the shared state of the main MDI window: events raised after partial downloads, paired
' data and wrapper queues for screen refresh, net position, MTM toolbar and insert work, socket
' message queues, menu collections and display flags. The constructor builds the designer controls
' and then shows the dockable message panel. Dispose releases the designer component container
' before the base form.
Imports Constants.Members
Imports Constants.MessageType
Imports Constants.ScrollListConstants
Imports Constants.RejectReason
Imports Constants.StaticData
Imports Download.LoadDatatoANewLDBStructure
Imports Microsoft.Win32
Imports GUI.ProTrade.Utilities.ProTradeUtilities
Imports System.Drawing.Printing
Imports BaseForm
Imports RenmeRioLogger

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

#Region "Declaration"
    Private mintMaxSocketAttempts As Int32 = 5

#Region "Events Methods"

    Public Event RefreshOrderBookAfterPartialDownload As RefreshOrderBookAfterPartialDownloadEventHandler
    Public Event RefreshTradeBookAfterPartialDownload As RefreshTradeBookAfterPartialDownloadEventHandler
    Public Event RefreshActivityLogAfterPartialDownload As RefreshActivityLogAfterPartialDownloadEventHandler

#Region "DeleteFromScroll Events"
    Public Event LDBSummaryEvent As LDBSummaryEventEventHandler
    Public Event RefreshNetPositionBookAfterPartialDownload As RefreshNetPositionBookAfterPartialDownloadEventHandler
#End Region

#End Region

    ''' <summary>
    ''' Both arrays are declared with upper bound 1, so each holds two elements, at indices 0 and 1.
    ''' </summary>
    Private mstrParameterNames(1) As String
    Private mstrParameterValues(1) As String
    Private mobjHiddenAdminMenus As New ArrayList
#End Region

    ''' <summary>
    ''' These are non-generic System.Collections.Queue instances, so items are stored as Object and
    ''' must be cast when dequeued.
    ''' </summary>
    Private mstrRefreshData As New Queue                'For Refresh Screens
    Private mstrNetPositionRefreshData As New Queue     'For Refresh for Net Position Screens
    Private mstrNetPositionInsertData As New Queue
    Private mstrMTMToolbarRefreshData As New Queue
    Private mstrWrapperQueue As New Queue               'For Refresh Screen Data Base
    Private mstrNetPositionWrapperQueue As New Queue
    Private mstrNetPositionInsertWrapperQueue As New Queue
    Private mstrMTMToolBarWrapperQue As New Queue
    Private mstrInsertData As New Queue                 'For Insert Screen Data Base
    Private mstrWrapperInsertQueue As New Queue         'For Insert Screen Data Base
    Private mobjMainSocketMsgQueue As New Queue         'Used to get Messages From Socket
    Private mobjSocketMsgQueue As New Queue             'Used to get Messages From Socket
    Private mobjSocketBroadCastMsgQueue As New Queue    'Used to get Broadcast messages from Socket
    Private mobjSocketInteractiveMsgQueue As New Queue

#Region "AnonymousUser"
    Private mobjMenuCollection As New MyMenuCollection 'Contains All Menus
    Private mobjFlagMenuColl As New ArrayList
#End Region

#Region "menuMethods"
    Private mblnAdminMenuForUserWithSubUser As Boolean = True
#End Region

    Private mstrSequenceId As String = ""
    Private mlngTimeOutForHTTP As Long = 1800000
    Private hidepnlmsg As Boolean = False
    Private ShowHideMsgPnlState As Boolean = False
    Private mblnMsgPnfrmload As Boolean = False
    Private mblnOrderFromMW As Boolean = True
    Private mblnOrdPnlFromOrdBook As Boolean = False
    Private mblnTabSelectedAtLoad As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' This call comes after InitializeComponent, so it runs only once the designer-created
        ' controls exist.
        ShowDockableMsgPnl()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components stays Nothing when the designer created no disposable components, and
            ' this check keeps Dispose from throwing in that case.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs whether disposing is True or False, so the form's own cleanup
        ' happens on both paths.
        MyBase.Dispose(disposing)
    End Sub
End Class
