Partial Public Class frmListMTM

    Public Event FormClosing1()
    Public Event FormClosing2()

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        InitializeCustomComponent()
    End Sub

    ''' <summary>
    ''' Joins the list to the edit form it opens on Add and Edit; FormClosing1 lets that form close
    ''' for good and FormClosing2 closes it.
    ''' </summary>
    Private Sub InitializeCustomComponent()
        Dim lfrmMarkToMarket As New frmMarkToMarket
        lfrmMarkToMarket.ListMarkToMarket = ctlListMarkToMarket
        ctlListMarkToMarket.GetParentForm = Me
        ctlListMarkToMarket.IsMdiChild = gblnMDIChild
        ctlListMarkToMarket.CalledForm = lfrmMarkToMarket
        ctlListMarkToMarket.MarkToMarket = lfrmMarkToMarket.MarkToMarket
        ctlListMarkToMarket.ProfileVisible = gblnProfiles
        AddHandler FormClosing1, AddressOf ctlListMarkToMarket.MainFormIsActuallyClosed
        AddHandler FormClosing2, AddressOf lfrmMarkToMarket.ParentFormClosing
    End Sub

    ''' <summary>
    ''' Both events are raised in order, FormClosing1 first, before the form closes.
    ''' </summary>
    Private Sub frmListMTM_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()
    End Sub

End Class
