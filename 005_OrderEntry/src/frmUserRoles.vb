' Declares the role and action management form: its WithEvents controls, a constructor that builds
' the designer controls and then applies custom setup, disposal of the component container, and
' private state fields. Field initializers run when an instance is constructed, so the user search
' form exists as soon as this form does. Every private state field starts as Nothing and stays so
' until something assigns it.
Imports SearchControl
Imports MagicLibrary
Imports SocketConnection
Imports System.Net.Sockets

Partial Public Class frmUserRoles
    Inherits GUI.cmpForm


#Region "Controls"
    ''' <summary>
    ''' Each control is declared WithEvents, so Handles clauses attach to whatever instance the
    ''' field holds, and assigning a new control to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents btnAddAllowActions As GUI.cmpButton
    Friend WithEvents btnGetRoleDetails As GUI.cmpButton
    Friend WithEvents btnRemAllAllowActions As GUI.cmpButton
    Friend WithEvents btnAddDisAllowActions As GUI.cmpButton
    Friend WithEvents btnAddDisAllowAction As GUI.cmpButton
    Friend WithEvents btnRemDisAllowAction As GUI.cmpButton
    Friend WithEvents btnRemDisAllowActions As GUI.cmpButton
    Friend WithEvents btnAddRole As GUI.cmpButton
    Friend WithEvents btnSearchUser As GUI.cmpButton
    Friend WithEvents btnEditRole As GUI.cmpButton
    Friend WithEvents btnDeleteRole As GUI.cmpButton
    Friend WithEvents lstRoles As System.Windows.Forms.ListView
    Friend WithEvents lstDisAllowedActions As System.Windows.Forms.ListView
    Friend WithEvents lstAllowedActions As System.Windows.Forms.ListView
    Friend WithEvents lblRoleName As GUI.cmpLabel
    Friend WithEvents lstActions As System.Windows.Forms.ListView
    Friend WithEvents btnRemAllowAction As GUI.cmpButton
    Friend WithEvents lblUserId As GUI.cmpLabel
    Friend WithEvents btnCancelUserRoles As GUI.cmpButton
    Friend WithEvents btnAddAllowAction As GUI.cmpButton
    Friend WithEvents lstUserRoles As System.Windows.Forms.ListView
    Friend WithEvents btnAddDisAllowUserAction As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnAddAssignRoles As GUI.cmpButton
    Friend WithEvents btnAddAssignRole As GUI.cmpButton
    Friend WithEvents btnAddDisAllowUserActions As GUI.cmpButton
    Friend WithEvents btnRemAllowUserActions As GUI.cmpButton
    Friend WithEvents btnRemAllowUserAction As GUI.cmpButton
    Friend WithEvents btnRemDisAllowUserAction As GUI.cmpButton
    Friend WithEvents btnRemAssignedRole As GUI.cmpButton
    Friend WithEvents btnRemAssignedRoles As GUI.cmpButton
    Friend WithEvents btnFindRoles As GUI.cmpButton
    Friend WithEvents btnGetUserRoleDetails As GUI.cmpButton
    Friend WithEvents lstAssignedUserRoles As System.Windows.Forms.ListView
    Friend WithEvents btnSaveUserRoles As GUI.cmpButton
    Friend WithEvents btnSaveRoleActions As GUI.cmpButton
    Friend WithEvents lstAllowedUserActions As System.Windows.Forms.ListView
    Friend WithEvents lstDisAllowedUserActions As System.Windows.Forms.ListView
    Friend WithEvents txtRoleName As GUI.cmpTextbox
    Friend WithEvents pnlUserActions As System.Windows.Forms.Panel
    Friend WithEvents btnCancelRole As GUI.cmpButton
    Friend WithEvents btnAddAllowUserAction As GUI.cmpButton
    Friend WithEvents pnlSaveCancel As System.Windows.Forms.Panel
    Friend WithEvents pnlAddRemove As System.Windows.Forms.Panel
    Friend WithEvents pnlActionGrantList As System.Windows.Forms.Panel
    Friend WithEvents TapRoles As GUI.cmpTabPage
    Friend WithEvents lblSelectRole As GUI.cmpLabel
    Friend WithEvents txtSelectRole As GUI.cmpTextbox
    Friend WithEvents tapUserRoles As GUI.cmpTabPage
    Friend WithEvents btnAddAllowUserActions As GUI.cmpButton
    Friend WithEvents tabUserRolesActions As GUI.cmpTabControl
    Friend WithEvents lstUserActions As System.Windows.Forms.ListView
    Friend WithEvents txtUserBackOfficeId As GUI.cmpTextbox
    Friend WithEvents tapUserActions As GUI.cmpTabPage
    Friend WithEvents btnRemDisAllowUserActions As GUI.cmpButton
    Friend WithEvents btnCancelUserActions As GUI.cmpButton
    Friend WithEvents btnSaveUserActions As GUI.cmpButton
    Friend WithEvents pnlRoles As GUI.cmpPanel
    Friend WithEvents txtRole As GUI.cmpTextbox
    Friend WithEvents lblRole As GUI.cmpLabel
    Friend WithEvents btnGetRoles As GUI.cmpButton
    Friend WithEvents lblUSBackOfficeId As GUI.cmpLabel
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents txtUserRole As GUI.cmpTextbox
    Friend WithEvents btnGetUserActionDetails As GUI.cmpButton
    Friend WithEvents lblUserRole As GUI.cmpLabel
    Friend WithEvents btnUserSearch As GUI.cmpButton
    ''' <summary>
    ''' Being an initialized instance field, this search form is created once for each frmUserRoles,
    ''' after MyBase.New and before InitializeComponent, whether or not it is ever shown.
    ''' </summary>
    Dim mobjFrmUserSearch As New Search.frmUserSearch
#End Region
    ''' <summary>
    ''' Holds the components that Dispose releases; it may be Nothing, which is why Dispose checks
    ''' it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The order matters: InitializeComponent creates the designer controls first, so the custom
    ''' initialization that follows works on controls that already exist.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose (disposing True); on the finalizer
        ' path (False) they are skipped, because managed objects may already be finalized.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class is disposed on both paths, so its own cleanup always runs.
        MyBase.Dispose(disposing)
    End Sub

#End Region

    ''' <summary>
    ''' These are untyped Visual Basic Collection objects: items are Object, indexing is 1-based,
    ''' and they are declared without New, so each must be created before use or it throws
    ''' NullReferenceException.
    ''' </summary>
    Private mobjActionCollection As Collection
    Private mobjUserActionCollection As Collection
    Private mobjRoleActionCollection As Collection
    Private mobjRoleIdCollection As Collection
    ''' <summary>
    ''' Declared without New, so it is Nothing until assigned and any member call before then fails.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mobjEditRole As Role
    ''' <summary>
    ''' These string fields start as Nothing.
    ''' </summary>
    Private mstrButtonName As String
    Private mstrUAUserId As String
    Private mstrURUserId As String
End Class
