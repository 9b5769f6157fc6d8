Option Strict On
Option Explicit On 

Imports GUI.GlobalsGUI
Imports UserConfiguration

Public Class frmRightsLimits

    Private mstrCallerName As String
    Private mobjListRightsLimits As ListRightLimits

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Property GetCallerName() As String
        Get
            Return mstrCallerName
        End Get
        Set(ByVal Value As String)
            mstrCallerName = Value
        End Set
    End Property

    Public ReadOnly Property RightsLimits() As RightsLimits
        Get
            Return Me.ctlRightsLimits
        End Get
    End Property

    Public WriteOnly Property ListRightsLimits() As ListRightLimits
        Set(ByVal Value As ListRightLimits)
            mobjListRightsLimits = Value
            ' The hosted control edits the list, so it gets the same reference.
            ctlRightsLimits.ListRightLimits = mobjListRightsLimits
        End Set
    End Property

#Region "Form Load"
    Private Sub frmRightsLimits_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ctlRightsLimits.GetParentForm = Me
        ctlRightsLimits.IsMdiChild = True
        ' Profile fields stay hidden, as the designer sets them, unless gblnProfiles is on when
        ' the form loads.
        ctlRightsLimits.ProfileVisible = gblnProfiles
        ' A limit menu names the level here (the list's add and edit set the control themselves);
        ' as the list does, a calling form opens the user fields and CheckMode builds the record.
        If Not mstrCallerName Is Nothing Then
            ctlRightsLimits.GetCallerName = mstrCallerName
            ctlRightsLimits.CallingForm = Me
            ctlRightsLimits.CheckMode()
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Lets the parent form close this window.
    ''' </summary>
    Public Sub ParentFormClosing()
        Me.Close()
    End Sub

End Class
