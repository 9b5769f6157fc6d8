Option Strict On

Imports GUI
Imports System.Windows.Forms

Public Class frmCharts

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private mstrTokenKey As String = ""
    ''' <summary>
    ''' TokenKey is stored as given. Unlike frmChart.Key, setting it parses nothing and leaves the
    ''' caption unchanged.
    ''' </summary>
    Public Property TokenKey() As String
        Get
            Return mstrTokenKey
        End Get
        Set(ByVal Value As String)
            mstrTokenKey = Value

        End Set
    End Property
    Private mctlWebBrowser As AxSHDocVw.AxWebBrowser
    Private Sub frmCharts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The browser made here is only added and sized to fill the form. Nothing else in this file
        ' navigates it.
        mctlWebBrowser = New AxSHDocVw.AxWebBrowser
        mctlWebBrowser.Dock = DockStyle.Fill
        Me.Controls.Add(mctlWebBrowser)
    End Sub

    Public Function BroadcastMessageReceived(ByVal pstrBroadcastMessage As String) As Boolean

    End Function
End Class
