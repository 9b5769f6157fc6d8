' Declares a profile form that inherits cmpForm and holds add and edit flags, a profile id, a
' profile name and a RecordHelper, plus the panels, buttons, labels, text boxes, check boxes,
' group boxes, list view and user configuration control it hosts. Construction runs
' InitializeComponent and then InitializeComponent_Custom, in that order. Disposal releases the
' components container and then hands off to the base form's Dispose.
Option Strict Off
Option Explicit On

Imports MyColorConfiguration
Imports GUI
Imports Utilities
Imports RecordSplitter

Partial Public Class frmProfile
    Inherits cmpForm

    Private flgAdd As Boolean
    Private flgEdit As Boolean
    Private mstrProfileId As String ' maintain the profile id for screens like Contract Margin,Trading Rights and mark to market

    Private mobjRecordHelper As RecordHelper

    Private mstrProfileName As String

    Public Sub New()
        InitializeComponent()
        InitializeComponent_Custom()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is released only when disposing is True, following the standard
        ' .NET dispose pattern; on a False call only the base class runs.
        If disposing Then
            ' The container can be Nothing, so it is checked before Dispose is called on it.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form's Dispose is called on both paths, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

#Region "Component Designer generated code - it was pasted and created Dispose subroutine after Main()"
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents CmpCombobox1 As GUI.cmpCombobox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpTextbox1 As GUI.cmpTextbox
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpTextbox2 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox3 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox4 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox5 As GUI.cmpTextbox
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents lstProfiles As System.Windows.Forms.ListView
    Friend WithEvents pnlProfileSearch As GUI.cmpPanel
    Friend WithEvents pnlProfileActions As GUI.cmpPanel
    Friend WithEvents btnGetProfileDetails As GUI.cmpButton
    Friend WithEvents btnFindProfiles As GUI.cmpButton
    Friend WithEvents lblProfileName As GUI.cmpLabel
    Friend WithEvents txtProfileName As GUI.cmpTextbox
    Friend WithEvents pnlUserConfiguration As GUI.cmpPanel
    Friend WithEvents ctlUserConfigurationDetails As UserConfiguration.UserConfigurationDetails
    Friend WithEvents CmpCheckbox1 As GUI.cmpCheckbox
    Friend WithEvents CmpGroupBox1 As GUI.cmpGroupBox
    Friend WithEvents CmpCheckbox2 As GUI.cmpCheckbox
    Friend WithEvents useraction As GUI.cmpGroupBox
    ''' <summary>
    ''' This container is the one released in Dispose above.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
#End Region

End Class
