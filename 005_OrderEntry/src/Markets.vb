' Two forms: one passes a mark-to-market list from its caller to an embedded control when it
' loads, and the other gathers alert text and hides instead of closing. ListMarkToMarket must be
' set before the form loads, because Load passes it on and sets ProfileVisible on it.
Option Strict Off
Option Explicit On 
Imports System.Runtime.Remoting
Imports System.ComponentModel
Imports Microsoft.Win32
Imports MyToolTip.cMyTooltip
Imports Utilities
Imports UserConfiguration

#Region " Market To Market "
Public Class frmMarkToMarket

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public ReadOnly Property MarkToMarket() As UserConfiguration.MarkToMarket
        Get
            MarkToMarket = ctlMarkToMarket
        End Get
    End Property
    ''' <summary>
    ''' Kept only until Load copies it onto the control.
    ''' </summary>
    Private mobjListMarkToMarket As UserConfiguration.ListMarkToMarket

    Public WriteOnly Property ListMarkToMarket() As UserConfiguration.ListMarkToMarket
        Set(ByVal Value As UserConfiguration.ListMarkToMarket)
            mobjListMarkToMarket = Value
        End Set
    End Property


    Private Sub frmMarkToMarket_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlMarkToMarket.GetParentForm = Me
        ctlMarkToMarket.IsMdiChild = True
        ctlMarkToMarket.ListMarkToMarket = mobjListMarkToMarket
        ' Set on the control's list after the assignment, so it takes the global gblnProfiles
        ' value at load time.
        ctlMarkToMarket.ListMarkToMarket.ProfileVisible = gblnProfiles

    End Sub


    Public Sub ParentFormClosing()
        Me.Close()
    End Sub

End Class
#End Region

#Region " MarketAlerts "
Public Class frmMarketAlerts

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub AddMessages(ByVal pstrText As String)
        ctlRichTextBox.AddLineToRichTextBox(pstrText)
        ' A separate CrLf after each message leaves a break between alerts.
        ctlRichTextBox.AddLineToRichTextBox(ControlChars.CrLf)
    End Sub

    Private Sub frmMarketAlerts_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Hide()
        ' Cancelling the close keeps the form and its messages alive, so AddMessages can keep
        ' writing while it is hidden.
        e.Cancel = True
    End Sub
End Class
#End Region
