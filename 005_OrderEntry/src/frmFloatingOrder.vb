''' <summary>
''' The floating order window that PlaceOrder and EditOrder of frmMDI open: one window, reused for
''' every order, holding an OrderEntry.BuySellControl that builds one cash or derivatives order
''' control per order and sends the order itself.
''' </summary>
Public Class frmFloatingOrder
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ctlBuySellControl.BusinessLogic = gobjBusinessLogic
        AddHandler ctlBuySellControl.OrderSent, AddressOf OrderSent
        AddHandler ctlBuySellControl.ForceFullOrderSent, AddressOf ForceFullOrderSent
        AddHandler ctlBuySellControl.SetFocusToOrderBook, AddressOf SetFocusToOrderBook
        SetSizeNLoc()
    End Sub

#End Region

#Region " Variables "
    Private Const WINDOW_KEY As String = "FLOATINGORDER"
    Private mintMaxScreenBounds As Integer
#End Region

#Region " Public Members "

    ''' <summary>
    ''' The screen width; the window is kept within it.
    ''' </summary>
    Public WriteOnly Property SetMaxScreenBounds() As Integer
        Set(ByVal Value As Integer)
            mintMaxScreenBounds = Value
            KeepWithinScreen()
        End Set
    End Property

    ''' <summary>
    ''' Shows the orders of the list (CashOrderInfo or DerivativesOrderInfo), one control each.
    ''' </summary>
    Public Sub Addorder(ByVal pobjOrderList As ArrayList)
        ctlBuySellControl.Visible = True
        ctlBuySellControl.AddOrder(pobjOrderList)
        ShowOrders()
    End Sub

    ''' <summary>
    ''' Shows one order of the order book for modification.
    ''' </summary>
    Public Sub EditOrder(ByVal pobjOrderInfo As OrderEntry.OrderInfo)
        ctlBuySellControl.Visible = True
        ctlBuySellControl.EditOrder(pobjOrderInfo)
        ShowOrders()
    End Sub

    Public Sub SaveWinSizenLoc()
        Try
            Dim lobjWindowLocationAndSizeColl As New Hashtable
            lobjWindowLocationAndSizeColl.Add(WINDOW_KEY, New GUI.WindowLocationAndSize(WINDOW_KEY, Me.Location.X, Me.Location.Y, Me.Size.Width, Me.Size.Height))
            UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, lobjWindowLocationAndSizeColl, False)
        Catch ex As Exception
            'continue
        End Try
    End Sub

#End Region

#Region " Private Procedures "

    Private Sub ShowOrders()
        If Not Me.Visible Then Me.Visible = True
        ClientSize = New System.Drawing.Size(ClientSize.Width, pnlOrders.Height)
        KeepWithinScreen()
        Me.Activate()
        ctlBuySellControl.SetFocusOnControl()
    End Sub

    ''' <summary>
    ''' Only the location is restored; the height follows the orders shown.
    ''' </summary>
    Private Sub SetSizeNLoc()
        Try
            Dim lobjWindowLocationAndSizeColl As Hashtable
            lobjWindowLocationAndSizeColl = UserWindowSettings.GetWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
            If Not lobjWindowLocationAndSizeColl Is Nothing AndAlso lobjWindowLocationAndSizeColl.ContainsKey(WINDOW_KEY) Then
                Me.Location = CType(lobjWindowLocationAndSizeColl(WINDOW_KEY), GUI.WindowLocationAndSize).Location
                Exit Sub
            End If
        Catch ex As Exception
            'continue
        End Try
        Me.Left = 0
        Me.Top = Screen.PrimaryScreen.WorkingArea.Height \ 2
    End Sub

    Private Sub KeepWithinScreen()
        If mintMaxScreenBounds <= 0 Then Exit Sub
        If Me.Width > mintMaxScreenBounds Then Me.Width = mintMaxScreenBounds
        If Me.Left + Me.Width > mintMaxScreenBounds Then Me.Left = mintMaxScreenBounds - Me.Width
        If Me.Left < 0 Then Me.Left = 0
    End Sub

    Private Sub OrderSent(ByVal pblnOrderSent As Boolean)
        If Me.Visible Then Me.Hide()
        gfrmMDIMain.HideOrderEntryControl(pblnOrderSent)
    End Sub

    Private Sub ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        gfrmMDIMain.OrderSentShowBroadCastMsg(pstrMessage, pstrBuySellIndicator)
    End Sub

    Private Sub SetFocusToOrderBook()
        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListOrders") Then
            Dim lfrmOrderBook As frmListOrders = CType(gfrmPopupWinColl.Item("frmListOrders"), frmListOrders)
            If Not lfrmOrderBook Is Nothing AndAlso lfrmOrderBook.Visible Then lfrmOrderBook.SetFocus(False)
        End If
    End Sub

#End Region

#Region " Control Events "

    Private Sub pnlOrders_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlOrders.SizeChanged
        ClientSize = New System.Drawing.Size(ClientSize.Width, pnlOrders.Height)
    End Sub

    ''' <summary>
    ''' Esc puts the order away; every other key goes to the main window, as it did while the order
    ''' panel stood in it.
    ''' </summary>
    Private Sub frmFloatingOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Hide()
            gfrmMDIMain.HideOrderEntryControl(False)
            e.Handled = True
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The window is reused, so closing it only hides it; the main window disposes it at log out.
    ''' </summary>
    Private Sub frmFloatingOrder_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

#End Region

End Class
