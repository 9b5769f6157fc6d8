' Hosts a vertical stack of cash and futures order-entry child controls and coordinates them as a
' single order or a multi-leg arbitrage order. AddOrder, EditOrder and AddBuySellControl create or
' reuse children and add them to Controls. Each addition runs OnControlAdded, which rewires child
' events, marks multi-child orders as mode 3 and resizes this control and its parent to the
' children's total height. Shared settings are pushed down to both child classes when set and
' pulled back when a child is removed. Child events such as quantity and back-office id changes
' are rebroadcast to the sibling children or re-raised to this control's subscribers.
Imports System.text
Imports System.Windows.Forms
Imports Utilities
Imports System.Diagnostics.Debug

Namespace OrderEntry
Partial Public Class BuySellControl

#Region "Member Variables" '======================================================================================================'
    ''' <summary>
    ''' Raised with True from OnVisibleChanged whenever this container becomes hidden.
    ''' </summary>
    Event OrderSent(ByVal pblnOrderSent As Boolean)
    Private mobjBusinessLogic As BusinessLogic
    ''' <summary>
    ''' Re-raised unchanged from ReturnOrderValues, which is wired to each child's ReturnOrderValues
    ''' event in OnControlAdded.
    ''' </summary>
    Event OnOrderAdded(ByVal pstrOrdValues() As String)
    ''' <summary>
    ''' Cleared on every child addition and set by SaveArbitrageOrder to the outcome of validating
    ''' the children.
    ''' </summary>
    Private mblnValidatedAllOrders As Boolean
    ''' <summary>
    ''' This and the following shared fields mirror settings that the property setters copy into the
    ''' matching shared members of both child control classes.
    ''' </summary>
    Private Shared mblnRETAIN_CLIENT As Boolean
    Private Shared mblnControlOnOrderEntry As Boolean
    Private Shared mblnAlwaysUseDefaultExchange As Boolean
    Private Shared mstrDefaultExchange As String
    Private Shared mstrSegmentValue As String
    ''' <summary>
    ''' Starts as an empty string so the getter never returns Nothing before the first assignment.
    ''' </summary>
    Private Shared mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
#End Region '====================================================================================================================='

    ' Event for the ForceFullOrderSent
    Public Event ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    Public Event SetFocusToOrderBook()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Properties" ' ======================================================================================================================================================'
    ''' <summary>
    ''' Children that exist when the value is set receive it here; children added later receive it
    ''' from OnControlAdded.
    ''' </summary>
    Public Property BusinessLogic() As BusinessLogic
        Set(ByVal Value As BusinessLogic)
            mobjBusinessLogic = Value
            For Each lobjControl As Control In Me.Controls
                ' The exact type is compared, so only these two child classes are updated and
                ' subclasses of them would be skipped.
                If lobjControl.GetType Is GetType(BuySellCashControl) Then
                    CType(lobjControl, BuySellCashControl).BusinessLogic = mobjBusinessLogic
                ElseIf lobjControl.GetType Is GetType(BuySellFuturesControl) Then
                    CType(lobjControl, BuySellFuturesControl).BusinessLogic = mobjBusinessLogic
                End If
            Next
        End Set
        Get
            Return mobjBusinessLogic
        End Get
    End Property

    ''' <summary>
    ''' Setting the value pushes it to both child classes, and OnControlRemoved writes the child
    ''' class's value back, so an id changed inside a child survives that child's removal.
    ''' </summary>
    Public Shared Property BACKOFFICE_ID_OF_PREVIOUS_ORDER() As String
        Get
            Return mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER
        End Get
        Set(Value As String)
            mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER = Value
            BuySellCashControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER
            BuySellFuturesControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER
        End Set
    End Property

    ''' <summary>
    ''' Kept in step with both child classes in the same way as BACKOFFICE_ID_OF_PREVIOUS_ORDER,
    ''' including the write-back in OnControlRemoved.
    ''' </summary>
    Public Shared Property RETAIN_CLIENT() As Boolean
        Get
            Return mblnRETAIN_CLIENT
        End Get
        Set(ByVal Value As Boolean)
            mblnRETAIN_CLIENT = Value
            BuySellCashControl.RETAIN_CLIENT = mblnRETAIN_CLIENT
            BuySellFuturesControl.RETAIN_CLIENT = mblnRETAIN_CLIENT
        End Set
    End Property

    ''' <summary>
    ''' The setter copies the flag into both child classes; OnControlAdded copies it again whenever
    ''' a child is added.
    ''' </summary>
    Public Shared Property CONTROL_ON_ORDER_ENTRY() As Boolean
        Get
            Return mblnControlOnOrderEntry
        End Get
        Set(ByVal Value As Boolean)
            mblnControlOnOrderEntry = Value
            BuySellCashControl.CONTROL_ON_ORDER_ENTRY = mblnControlOnOrderEntry
            BuySellFuturesControl.CONTROL_ON_ORDER_ENTRY = mblnControlOnOrderEntry
        End Set
    End Property

    ''' <summary>
    ''' The setter copies the flag into both child classes so every order-entry child reads the same
    ''' value.
    ''' </summary>
    Public Shared Property ALWAYS_USE_DEFAULT_EXCHANGE() As Boolean
        Get
            Return mblnAlwaysUseDefaultExchange
        End Get
        Set(ByVal Value As Boolean)
            mblnAlwaysUseDefaultExchange = Value
            BuySellCashControl.ALWAYS_USE_DEFAULT_EXCHANGE = mblnAlwaysUseDefaultExchange
            BuySellFuturesControl.ALWAYS_USE_DEFAULT_EXCHANGE = mblnAlwaysUseDefaultExchange
        End Set
    End Property

    ''' <summary>
    ''' The setter copies the exchange into both child classes so every order-entry child reads the
    ''' same value.
    ''' </summary>
    Public Shared Property DEFAULT_EXCHANGE() As String
        Get
            Return mstrDefaultExchange
        End Get
        Set(ByVal Value As String)
            mstrDefaultExchange = Value
            BuySellCashControl.DEFAULT_EXCHANGE = mstrDefaultExchange
            BuySellFuturesControl.DEFAULT_EXCHANGE = mstrDefaultExchange
        End Set
    End Property

    ''' <summary>
    ''' A Nothing value is stored as an empty string, and the value is passed only to the cash child
    ''' class.
    ''' </summary>
    Public Shared Property SEGMENTVALUES() As String
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrSegmentValue = Value
            BuySellCashControl.SEGMENT_VALUES = mstrSegmentValue
        End Set
        Get
            Return mstrSegmentValue
        End Get
    End Property
#End Region ' ==============================================================================================================================================================='

#Region " Public Functions "' =============================================================================================================================================='

    ''' <summary>
    ''' Wraps one order in a one-element list so it takes the single-order path of the list
    ''' overload.
    ''' </summary>
    Public Sub AddOrder(ByVal pobjOrderInfo As OrderInfo)
        Dim lalObj As New ArrayList
        lalObj.Add(pobjOrderInfo)
        AddOrder(lalObj)
    End Sub

    ''' <summary>
    ''' Rebuilds the children only when their count differs from the order count; otherwise it
    ''' reuses existing children of the right kind through ActivateSpecificControl. More than one
    ''' order loads each child as an arbitrage leg. Exceptions are written to debug output and not
    ''' rethrown.
    ''' </summary>
    Public Sub AddOrder(ByVal pobjOrdersDetails As ArrayList)
        Dim lblnMultiOrder As Boolean
        Try
            ' Disposing a child removes it from Controls, so the index is reset to 0 once it runs
            ' past the shrinking collection. With three children: indexes 0 and 1 dispose two,
            ' index 2 resets to 0, disposes the last, and the loop exits on an empty collection.
            If Me.Controls.Count <> pobjOrdersDetails.Count Then
                For llngCtrlCount As Integer = 0 To Me.Controls.Count - 1
                    If llngCtrlCount > Me.Controls.Count - 1 Then
                        llngCtrlCount = 0
                    End If
                    If Me.Controls.Item(llngCtrlCount) IsNot Nothing Then
                        Me.Controls.Item(llngCtrlCount).Dispose()
                    End If
                    If Me.Controls.Count = 0 Then
                        Exit For
                    End If
                Next
            End If

            ' An empty Tag marks a child as not yet used; ActivateSpecificControl sets it to "Y"
            ' once it loads an order into it.
            For Each lobjCtrl As Control In Me.Controls
                lobjCtrl.Tag = ""
            Next
            ' For example, two orders set this flag, so each child is loaded with
            ' AddArbitrageOrder instead of AddOrder.
            If pobjOrdersDetails.Count > 1 Then
                lblnMultiOrder = True
            End If
            If pobjOrdersDetails IsNot Nothing Then
                Dim lobjCtrl As Control = Nothing
                ' Orders that are Nothing or of a type other than the two order info classes are
                ' skipped, so no child is created for them.
                For llngOrdIndex As Integer = 0 To pobjOrdersDetails.Count - 1
                    Dim lobjOrdDetails As OrderInfo = CType(pobjOrdersDetails.Item(llngOrdIndex), OrderInfo)
                    If Not lobjOrdDetails Is Nothing Then
                        If lobjOrdDetails.GetType Is GetType(DerivativesOrderInfo) Then
                            ' The count is checked again for each order because each added child
                            ' raises Controls.Count. For example, with two orders and no children
                            ' the first order runs with 0 and the second with 1, and both create a
                            ' new child.
                            If Me.Controls.Count <> pobjOrdersDetails.Count Then
                                lobjCtrl = New BuySellFuturesControl
                                CType(lobjCtrl, BuySellFuturesControl).BusinessLogic = mobjBusinessLogic
                                If lblnMultiOrder = True Then ' already exists another OE
                                    CType(lobjCtrl, BuySellFuturesControl).AddArbitrageOrder(CType(lobjOrdDetails, DerivativesOrderInfo), "")
                                Else
                                    CType(lobjCtrl, BuySellFuturesControl).AddOrder(CType(lobjOrdDetails, DerivativesOrderInfo), "", False)
                                End If
                            Else
                                'loop through controls and activate the one which is created already
                                ActivateSpecificControl(lobjOrdDetails, "FNO", lblnMultiOrder)
                            End If
                        ElseIf lobjOrdDetails.GetType Is GetType(CashOrderInfo) Then
                            If Me.Controls.Count <> pobjOrdersDetails.Count Then
                                lobjCtrl = New BuySellCashControl
                                CType(lobjCtrl, BuySellCashControl).BusinessLogic = mobjBusinessLogic
                                If lblnMultiOrder = True Then ' already exists another OE
                                    CType(lobjCtrl, BuySellCashControl).AddArbitrageOrder(CType(lobjOrdDetails, CashOrderInfo), "")
                                Else
                                    CType(lobjCtrl, BuySellCashControl).AddOrder(CType(lobjOrdDetails, CashOrderInfo), "", False)
                                End If
                            Else
                                'loop through controls and activate the one which is created already
                                ActivateSpecificControl(lobjOrdDetails, "CASH", lblnMultiOrder)
                            End If
                        End If
                        ' Adding the child runs OnControlAdded, which wires its events and resizes
                        ' the stack. Resetting the variable stops a later order of an unhandled
                        ' type from adding the same control again.
                        If lobjCtrl IsNot Nothing Then
                            lobjCtrl.Dock = DockStyle.Top
                            Me.Controls.Add(lobjCtrl)
                            lobjCtrl = Nothing
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in Order Control : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' First looks for an untagged child of the requested kind, "FNO" or "CASH", loads the order
    ''' into it and tags it "Y". If there is none, the first untagged child of the other kind is
    ''' disposed and replaced by a new child of the requested kind, which is appended at the bottom
    ''' of the stack.
    ''' </summary>
    Private Sub ActivateSpecificControl(ByVal lobjOrdDtls As OrderInfo, ByVal lstrOrdCtl As String, ByVal lblnArbtageOrd As Boolean)
        Dim lblnUnusedControlFound As Boolean = False
        For Each ctrl As Control In Me.Controls
            ' Tag is compared as a string, so only children cleared to "" by AddOrder are
            ' candidates.
            If Not ctrl Is Nothing AndAlso ctrl.Tag = "" Then
                If lstrOrdCtl = "FNO" AndAlso ctrl.GetType Is GetType(BuySellFuturesControl) Then
                    CType(ctrl, BuySellFuturesControl).Visible = True
                    If lblnArbtageOrd = True Then ' already exists another OE
                        CType(ctrl, BuySellFuturesControl).AddArbitrageOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "")
                    Else
                        CType(ctrl, BuySellFuturesControl).AddOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "", False)
                    End If
                    ctrl.Tag = "Y"
                    lblnUnusedControlFound = True
                    Exit For
                ElseIf lstrOrdCtl = "CASH" AndAlso ctrl.GetType Is GetType(BuySellCashControl) Then
                    CType(ctrl, BuySellCashControl).Visible = True
                    If lblnArbtageOrd = True Then ' already exists another OE
                        CType(ctrl, BuySellCashControl).AddArbitrageOrder(CType(lobjOrdDtls, CashOrderInfo), "")
                    Else
                        CType(ctrl, BuySellCashControl).AddOrder(CType(lobjOrdDtls, CashOrderInfo), "", False)
                    End If
                    ctrl.Tag = "Y"
                    lblnUnusedControlFound = True
                    Exit For
                End If
            End If
        Next
        ' Some order type is not activated yet so active its control
        If lblnUnusedControlFound = False Then
            Dim lobjCtrl As Control
            Dim lobjCashOE As BuySellCashControl
            Dim lobjDerivativesOE As BuySellFuturesControl
            For Each lobjCtrl In Me.Controls
                If lstrOrdCtl = "CASH" AndAlso lobjCtrl.Tag = "" AndAlso Not lobjCtrl.GetType Is GetType(BuySellCashControl) Then
                    ' Disposing removes the old child from Controls. The loop exits right after
                    ' the new child is added, so the enumeration does not continue over the
                    ' changed collection.
                    lobjCtrl.Dispose()
                    lobjCashOE = New BuySellCashControl
                    lobjCashOE.BusinessLogic = mobjBusinessLogic
                    If lblnArbtageOrd = True Then ' already exists another OE
                        lobjCashOE.AddArbitrageOrder(CType(lobjOrdDtls, CashOrderInfo), "")
                    Else
                        lobjCashOE.AddOrder(CType(lobjOrdDtls, CashOrderInfo), "", False)
                    End If
                    lobjCashOE.Dock = DockStyle.Top
                    lobjCashOE.Tag = "Y"
                    Me.Controls.Add(lobjCashOE)
                    lobjCashOE = Nothing
                    Exit For
                ElseIf lstrOrdCtl = "FNO" AndAlso lobjCtrl.Tag = "" AndAlso Not lobjCtrl.GetType Is GetType(BuySellFuturesControl) Then
                    lobjCtrl.Dispose()
                    lobjDerivativesOE = New BuySellFuturesControl
                    lobjDerivativesOE.BusinessLogic = mobjBusinessLogic
                    If lblnArbtageOrd = True Then ' already exists another OE
                        lobjDerivativesOE.AddArbitrageOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "")
                    Else
                        lobjDerivativesOE.AddOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "", False)
                    End If
                    lobjDerivativesOE.Dock = DockStyle.Top
                    lobjDerivativesOE.Tag = "Y"
                    Me.Controls.Add(lobjDerivativesOE)
                    lobjDerivativesOE = Nothing
                    Exit For
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Each cash child contributes its key followed by "|", each futures child its bare key, and
    ''' "~" follows every child. The final character is then dropped. For example, a cash child with
    ''' key A followed by a futures child with key B give "A|~B~", which becomes "A|~B"; with no
    ''' children the result is an empty string.
    ''' </summary>
    Public Function CurrentKey() As String
        Dim strbKey As New StringBuilder
        For Each lobjCtrl As Control In Me.Controls
            If Not lobjCtrl Is Nothing Then
                If lobjCtrl.GetType Is GetType(BuySellCashControl) Then
                    strbKey.Append(CType(lobjCtrl, BuySellCashControl).CurrentKey)
                    strbKey.Append("|")
                End If
                If lobjCtrl.GetType Is GetType(BuySellFuturesControl) Then
                    strbKey.Append(CType(lobjCtrl, BuySellFuturesControl).CurrentKey)
                End If
            End If
            ' Appended for every child, including any that is neither order type, so the separator
            ' count matches Controls.Count.
            strbKey.Append("~")
        Next
        If strbKey.Length > 0 Then
            strbKey.Remove(strbKey.Length - 1, 1)
        End If
        Return strbKey.ToString
    End Function

    ''' <summary>
    ''' Forwards the request to every order child in collection order; an exception is written to
    ''' debug output and swallowed.
    ''' </summary>
    Public Sub SetFocusOnControl()
        Dim lobjCtrl As Windows.Forms.Control
        Try
            For Each lobjCtrl In Me.Controls
                If Not lobjCtrl Is Nothing AndAlso lobjCtrl.GetType Is GetType(BuySellCashControl) Then
                    CType(lobjCtrl, BuySellCashControl).setFocusOnControl()
                End If
                If Not lobjCtrl Is Nothing AndAlso lobjCtrl.GetType Is GetType(BuySellFuturesControl) Then
                    CType(lobjCtrl, BuySellFuturesControl).setFocusOnControl()
                End If
            Next
        Catch lobjExp As Exception
            Debug.WriteLine("Error while calling setFocusOnControl() from buysellcontrol " + lobjExp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears all children with the same reset-to-zero disposal loop as AddOrder, then shows a
    ''' single child in edit mode for the order's type. The new child gets its BusinessLogic from
    ''' OnControlAdded when it is added. An order of any other type leaves the container empty and
    ''' unchanged in visibility.
    ''' </summary>
    Public Sub EditOrder(ByVal pobjOrderInfo As OrderInfo)
        Try
            For llngCtrlCount As Integer = 0 To Me.Controls.Count - 1
                If llngCtrlCount > Me.Controls.Count - 1 Then
                    llngCtrlCount = 0
                End If
                Try
                    ' A failure while disposing one child is ignored so the clearing loop can go
                    ' on to the rest.
                    If Not Me.Controls(llngCtrlCount) Is Nothing AndAlso Not Me.Controls(llngCtrlCount).IsDisposed Then
                        Me.Controls(llngCtrlCount).Dispose()
                    End If
                Catch lobjExp As Exception
                End Try

                If Me.Controls.Count = 0 Then
                    Exit For
                End If
            Next
            If pobjOrderInfo.GetType Is GetType(CashOrderInfo) Then
                Dim lobjOrd As New BuySellCashControl
                lobjOrd.EditOrder(CType(pobjOrderInfo, CashOrderInfo), "")
                lobjOrd.Dock = DockStyle.Top
                Me.Controls.Add(lobjOrd)
                Me.Visible = True
                Me.Focus()
            ElseIf pobjOrderInfo.GetType Is GetType(DerivativesOrderInfo) Then
                Dim lobjOrd As New BuySellFuturesControl
                lobjOrd.EditOrder(CType(pobjOrderInfo, DerivativesOrderInfo), "")
                lobjOrd.Dock = DockStyle.Top
                Me.Controls.Add(lobjOrd)
                Me.Visible = True
                Me.Focus()
            End If

        Catch ex As Exception
            Debug.WriteLine("Error in Order Control : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Calls SaveOrder on every order child in collection order without checking its result.
    ''' </summary>
    Public Sub SendOrder()
        For Each lcntCtrl As Control In Me.Controls
            If lcntCtrl.GetType Is GetType(BuySellCashControl) Then
                CType(lcntCtrl, BuySellCashControl).SaveOrder()
            ElseIf lcntCtrl.GetType Is GetType(BuySellFuturesControl) Then
                CType(lcntCtrl, BuySellFuturesControl).SaveOrder()
            End If
        Next
    End Sub

    Public Sub ReturnOrderValues(ByVal pstrOrdValues As String())
        RaiseEvent OnOrderAdded(pstrOrdValues)
    End Sub

    ''' <summary>
    ''' Iterates from the last index down because each Dispose removes the child from Controls and
    ''' shifts the later indexes.
    ''' </summary>
    Public Sub ClearControls()
        For llngCtrlCount As Integer = Me.Controls.Count - 1 To 0 Step -1
            Me.Controls.Item(llngCtrlCount).Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Runs after every child addition. It counts the order children, rewires each child's events
    ''' and sums all children's heights. Each RemoveHandler before an AddHandler on the same method
    ''' keeps a child from being subscribed twice, since this runs once for every child added. The
    ''' new total height is applied to this control and to its parent, so a parent must be set
    ''' before children are added.
    ''' </summary>
    Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
        Dim lintControlCount As Integer = 0
        Dim lintTotalControlHeight As Integer
        mblnValidatedAllOrders = False
        For Each lobjCtrl As Control In Me.Controls
            If lobjCtrl.GetType Is GetType(BuySellCashControl) Then
                lintControlCount += 1
            ElseIf lobjCtrl.GetType Is GetType(BuySellFuturesControl) Then
                lintControlCount += 1
            End If
        Next
        ' Each child's quantity, back-office id, order-values, force-full and order-book-focus
        ' events are routed to handlers in this class that rebroadcast them to siblings or
        ' re-raise them.
        For Each lobjCtrl As Control In Me.Controls
            If lobjCtrl.GetType Is GetType(BuySellCashControl) Then
                RemoveHandler CType(lobjCtrl, BuySellCashControl).BackOfficeIdChanged, New IBuySellControl.BackOfficeIdChangedEventHandler(AddressOf BackOfficeIdChanged)
                AddHandler CType(lobjCtrl, BuySellCashControl).BackOfficeIdChanged, New IBuySellControl.BackOfficeIdChangedEventHandler(AddressOf BackOfficeIdChanged)

                RemoveHandler CType(lobjCtrl, BuySellCashControl).QuantityChanged, New IBuySellControl.QuantityChangedEventHandler(AddressOf QuantityChanged)
                AddHandler CType(lobjCtrl, BuySellCashControl).QuantityChanged, New IBuySellControl.QuantityChangedEventHandler(AddressOf QuantityChanged)

                RemoveHandler CType(lobjCtrl, BuySellCashControl).ReturnOrderValues, New BuySellCashControl.ReturnOrderValuesEventHandler(AddressOf Me.ReturnOrderValues)
                AddHandler CType(lobjCtrl, BuySellCashControl).ReturnOrderValues, New BuySellCashControl.ReturnOrderValuesEventHandler(AddressOf Me.ReturnOrderValues)

                RemoveHandler CType(lobjCtrl, BuySellCashControl).ForceFullOrderSent, New BuySellCashControl.ForceFullOrderSentEventHandler(AddressOf RaiseForceFullOrderSent)
                AddHandler CType(lobjCtrl, BuySellCashControl).ForceFullOrderSent, New BuySellCashControl.ForceFullOrderSentEventHandler(AddressOf RaiseForceFullOrderSent)

                'SetFocusToOrderBook event functionality was implemented to set the focus when tab button is pressed
                RemoveHandler CType(lobjCtrl, BuySellCashControl).SetFocusToOrderBook, New BuySellCashControl.SetFocusToOrderBookEventHandler(AddressOf HandleOrderBookFocus)
                AddHandler CType(lobjCtrl, BuySellCashControl).SetFocusToOrderBook, New BuySellCashControl.SetFocusToOrderBookEventHandler(AddressOf HandleOrderBookFocus)
            ElseIf lobjCtrl.GetType Is GetType(BuySellFuturesControl) Then
                RemoveHandler CType(lobjCtrl, BuySellFuturesControl).BackOfficeIdChanged, New IBuySellControl.BackOfficeIdChangedEventHandler(AddressOf BackOfficeIdChanged)
                AddHandler CType(lobjCtrl, BuySellFuturesControl).BackOfficeIdChanged, New IBuySellControl.BackOfficeIdChangedEventHandler(AddressOf BackOfficeIdChanged)

                RemoveHandler CType(lobjCtrl, BuySellFuturesControl).QuantityChanged, New IBuySellControl.QuantityChangedEventHandler(AddressOf QuantityChanged)
                AddHandler CType(lobjCtrl, BuySellFuturesControl).QuantityChanged, New IBuySellControl.QuantityChangedEventHandler(AddressOf QuantityChanged)

                RemoveHandler CType(lobjCtrl, BuySellFuturesControl).ReturnOrderValues, New BuySellFuturesControl.ReturnOrderValuesEventHandler(AddressOf Me.ReturnOrderValues)
                AddHandler CType(lobjCtrl, BuySellFuturesControl).ReturnOrderValues, New BuySellFuturesControl.ReturnOrderValuesEventHandler(AddressOf Me.ReturnOrderValues)

                RemoveHandler CType(lobjCtrl, BuySellFuturesControl).ForceFullOrderSent, New BuySellFuturesControl.ForceFullOrderSentEventHandler(AddressOf RaiseForceFullOrderSent)
                AddHandler CType(lobjCtrl, BuySellFuturesControl).ForceFullOrderSent, New BuySellFuturesControl.ForceFullOrderSentEventHandler(AddressOf RaiseForceFullOrderSent)

                'SetFocusToOrderBook event functionality was implemented to set the focus when tab button is pressed
                RemoveHandler CType(lobjCtrl, BuySellFuturesControl).SetFocusToOrderBook, New BuySellFuturesControl.SetFocusToOrderBookEventHandler(AddressOf HandleOrderBookFocus)
                AddHandler CType(lobjCtrl, BuySellFuturesControl).SetFocusToOrderBook, New BuySellFuturesControl.SetFocusToOrderBookEventHandler(AddressOf HandleOrderBookFocus)
            End If
        Next
        Dim lobjControl As Control
        For Each lobjControl In Me.Controls
            lintTotalControlHeight += lobjControl.Height
            If lobjControl.GetType Is GetType(BuySellCashControl) Then
                CType(lobjControl, BuySellCashControl).BusinessLogic = mobjBusinessLogic
                RemoveHandler CType(lobjControl, BuySellCashControl).SaveArbitrageOrder, New BuySellCashControl.SaveArbitrageOrderEventHandler(AddressOf SaveArbitrageOrder)
                ' With two or more order children, each one is switched to mode 3 and its
                ' SaveArbitrageOrder event is wired, so saving any leg validates and saves all
                ' legs together. With a single child the handler stays removed.
                If lintControlCount > 1 Then
                    AddHandler CType(lobjControl, BuySellCashControl).SaveArbitrageOrder, New BuySellCashControl.SaveArbitrageOrderEventHandler(AddressOf SaveArbitrageOrder)
                    CType(lobjControl, BuySellCashControl).OrderInfo.Mode = 3
                End If
                ' The current shared settings are pushed into the child classes each time, so a
                ' newly added child sees the container's values.
                BuySellCashControl.RETAIN_CLIENT = Me.RETAIN_CLIENT
                BuySellCashControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = Me.BACKOFFICE_ID_OF_PREVIOUS_ORDER
                BuySellCashControl.CONTROL_ON_ORDER_ENTRY = Me.CONTROL_ON_ORDER_ENTRY
            ElseIf lobjControl.GetType Is GetType(BuySellFuturesControl) Then
                CType(lobjControl, BuySellFuturesControl).BusinessLogic = mobjBusinessLogic
                RemoveHandler CType(lobjControl, BuySellFuturesControl).SaveArbitrageOrder, New BuySellFuturesControl.SaveArbitrageOrderEventHandler(AddressOf SaveArbitrageOrder)
                If lintControlCount > 1 Then
                    AddHandler CType(lobjControl, BuySellFuturesControl).SaveArbitrageOrder, New BuySellFuturesControl.SaveArbitrageOrderEventHandler(AddressOf SaveArbitrageOrder)
                    CType(lobjControl, BuySellFuturesControl).OrderInfo.Mode = 3
                End If
                BuySellFuturesControl.RETAIN_CLIENT = Me.RETAIN_CLIENT
                BuySellFuturesControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = Me.BACKOFFICE_ID_OF_PREVIOUS_ORDER
                BuySellFuturesControl.CONTROL_ON_ORDER_ENTRY = Me.CONTROL_ON_ORDER_ENTRY
            End If
            ' Every child is cast to BuySellControlBase here, so only controls of that base type
            ' may be added to this container.
            RemoveHandler CType(lobjControl, BuySellControlBase).AddBuySellControl, New BuySellControlBase.AddBuySellControlEventHandler(AddressOf AddBuySellControl)
            RemoveHandler CType(lobjControl, BuySellControlBase).RemoveBuySellControl, New BuySellControlBase.RemoveBuySellControlEventHandler(AddressOf RemoveBuySellControl)
            AddHandler CType(lobjControl, BuySellControlBase).AddBuySellControl, New BuySellControlBase.AddBuySellControlEventHandler(AddressOf AddBuySellControl)
            AddHandler CType(lobjControl, BuySellControlBase).RemoveBuySellControl, New BuySellControlBase.RemoveBuySellControlEventHandler(AddressOf RemoveBuySellControl)
            lobjControl.Parent = Me
        Next lobjControl
        Me.Height = lintTotalControlHeight
        Me.Parent.Height = lintTotalControlHeight
        MyBase.OnControlAdded(e)
    End Sub

    ''' <summary>
    ''' Copies the removed child class's RETAIN_CLIENT and back-office id into this class's shared
    ''' properties, whose setters push them to both child classes again. It then shrinks this
    ''' control and its parent to the remaining children's total height.
    ''' </summary>
    Protected Overrides Sub OnControlRemoved(ByVal e As System.Windows.Forms.ControlEventArgs)
        If Not e Is Nothing AndAlso Not e.Control Is Nothing Then
            If e.Control.GetType Is GetType(BuySellCashControl) Then
                RETAIN_CLIENT = BuySellCashControl.RETAIN_CLIENT
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = BuySellCashControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER
            ElseIf e.Control.GetType Is GetType(BuySellFuturesControl) Then
                RETAIN_CLIENT = BuySellFuturesControl.RETAIN_CLIENT
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = BuySellFuturesControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER
            End If
        End If

        Dim lintTotalControlHeight As Integer
        For Each lObjCtrl As Control In Me.Controls
            lintTotalControlHeight += lObjCtrl.Height
        Next

        Me.Height = lintTotalControlHeight
        Me.Parent.Height = lintTotalControlHeight
        MyBase.OnControlRemoved(e)
    End Sub

    ''' <summary>
    ''' Validates children in collection order and stops at the first failure. Only if all pass are
    ''' all of them saved. With no order children the result stays True and nothing is saved.
    ''' </summary>
    Private Sub SaveArbitrageOrder(ByVal KeyPressed As Keys)
        Dim lblnResult As Boolean = True
        'firstly validating all orders
        For Each lcntCtrl As Control In Me.Controls
            If lcntCtrl.GetType Is GetType(BuySellCashControl) Then
                lblnResult = CType(lcntCtrl, BuySellCashControl).ValidateOrder()
            ElseIf lcntCtrl.GetType Is GetType(BuySellFuturesControl) Then
                lblnResult = CType(lcntCtrl, BuySellFuturesControl).ValidateOrder()
            End If
            If Not lblnResult Then
                Exit For
            End If
        Next
        mblnValidatedAllOrders = lblnResult
        'if all are validated then save it into the orderinfo
        If mblnValidatedAllOrders Then
            For Each lobjCtrl As Control In Me.Controls
                If lobjCtrl.GetType Is GetType(BuySellFuturesControl) Then
                    lblnResult = CType(lobjCtrl, BuySellFuturesControl).SaveOrder()
                ElseIf lobjCtrl.GetType Is GetType(BuySellCashControl) Then
                    lblnResult = CType(lobjCtrl, BuySellCashControl).SaveOrder()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Flattens every child's order name/value pairs into one table, with the child's position
    ''' appended to each name so legs stay apart; for example, a name Qty becomes Qty0 for the first
    ''' child and Qty1 for the second. The pairs are sent to the arbitrage servlet. A positive
    ''' response code shows the server's message, and any other code hides this control, which
    ''' raises OrderSent through OnVisibleChanged.
    ''' </summary>
    Private Sub SendArbitrageOrder()
        Dim llngArbOrdCount As Integer = 0
        Dim lhstOrdDtls As New Hashtable
        Dim lstrNames() As String
        Dim lstrValues() As String
        For Each lobjCtrl As Control In Me.Controls
            If lobjCtrl.GetType Is GetType(BuySellCashControl) Then
                lstrNames = CType(CType(lobjCtrl, BuySellCashControl).OrderInfo, CashOrderEntry).GetNames
                lstrValues = CType(CType(lobjCtrl, BuySellCashControl).OrderInfo, CashOrderEntry).GetValues
            ElseIf lobjCtrl.GetType Is GetType(BuySellFuturesControl) Then
                lstrNames = CType(CType(lobjCtrl, BuySellFuturesControl).OrderInfo, DerivativesOrderEntry).GetNames
                lstrValues = CType(CType(lobjCtrl, BuySellFuturesControl).OrderInfo, DerivativesOrderEntry).GetValues
            End If
            ' Names that are Nothing or blank are skipped. A name repeated within one child would
            ' make Hashtable.Add throw, since the suffixed key would already exist.
            If lstrNames IsNot Nothing AndAlso lstrValues IsNot Nothing AndAlso lstrNames.Length > 0 AndAlso lstrValues.Length > 0 Then
                Dim lintArrSize As Integer = lstrNames.Length
                For llngOrderIndex As Integer = 0 To lintArrSize - 1
                    If lstrNames(llngOrderIndex) IsNot Nothing AndAlso lstrNames(llngOrderIndex).Trim() <> "" Then
                        lhstOrdDtls.Add(lstrNames(llngOrderIndex) + CStr(llngArbOrdCount), lstrValues(llngOrderIndex))
                    End If
                Next
            End If
            ' The position suffix counts every child, so a child that is not an order control
            ' still uses up a number.
            llngArbOrdCount += 1
        Next

        'Creating Array from hashtable
        Dim lstrArrKeys(lhstOrdDtls.Count + 3) As String
        Dim lstrArrValues(lhstOrdDtls.Count + 3) As String
        lhstOrdDtls.Keys.CopyTo(lstrArrKeys, 0)
        lhstOrdDtls.Values.CopyTo(lstrArrValues, 0)

        Dim lstrData As String = modMDI.GetDataFromServer(Constants.Orders.SERVLET_NAME_ARBITRAGE_ORDER_ENTRY, lstrArrKeys, lstrArrValues, False, Nothing, False, "")
        Dim mobjRecvHelper As New RecordSplitter.RecordHelper(lstrData)
        Dim lintresponse As Int16
        ' Field 0 of the first record is read as the response code and field 1 as the message to
        ' show when that code is positive.
        lintresponse = Convert.ToInt16(mobjRecvHelper.getField(0, 0))
        If lintresponse > 0 Then
            lstrData = mobjRecvHelper.getField(0, 1)
            MessageBox.Show(lstrData, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Me.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Collects each order child's OrderInfo in collection order. Assigning it back through the
    ''' cast requires a cash child to hold a CashOrderInfo and a futures child a
    ''' DerivativesOrderInfo.
    ''' </summary>
    Public Function GetOrdersInfo() As OrderInfoCollection
        Dim objOrdInfoCol As New OrderInfoCollection
        Dim lobjOrderinfo As OrderInfo
        For Each lobjControl As Control In Me.Controls
            If lobjControl.GetType Is GetType(BuySellCashControl) Then
                With CType(lobjControl, BuySellCashControl)
                    lobjOrderinfo = .OrderInfo
                    objOrdInfoCol.Add(lobjOrderinfo)
                    .OrderInfo = CType(lobjOrderinfo, CashOrderInfo)
                End With
            ElseIf lobjControl.GetType Is GetType(BuySellFuturesControl) Then
                With CType(lobjControl, BuySellFuturesControl)
                    lobjOrderinfo = .OrderInfo
                    objOrdInfoCol.Add(lobjOrderinfo)
                    .OrderInfo = CType(lobjOrderinfo, DerivativesOrderInfo)
                End With
            End If

        Next
        Return objOrdInfoCol
    End Function
    ''' <summary>
    ''' Any hide, whether requested by the caller or done by SendArbitrageOrder on success, is
    ''' reported as a sent order.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        If Not Me.Visible Then
            RaiseEvent OrderSent(True)
        End If
        MyBase.OnVisibleChanged(e)
    End Sub
    ''' <summary>
    ''' Type 1 adds a cash leg and type 2 a futures leg, each preset to buy and loaded as an
    ''' arbitrage order; any other value adds nothing. The addition runs OnControlAdded, which
    ''' switches all legs to mode 3 once there are two or more.
    ''' </summary>
    Public Sub AddBuySellControl(ByVal pintControltype As Integer)
        Dim lobjCtrl As Control
        If pintControltype = 1 Then
            Dim lobjOrdInfo As New CashOrderInfo
            lobjCtrl = New BuySellCashControl
            lobjOrdInfo.BuySellIndicator = Constants.General.BUY
            CType(lobjCtrl, BuySellCashControl).BusinessLogic = mobjBusinessLogic
            CType(lobjCtrl, BuySellCashControl).AddArbitrageOrder(lobjOrdInfo, "")
        ElseIf pintControltype = 2 Then
            Dim lobjOrdInfo As New DerivativesOrderInfo
            lobjCtrl = New BuySellFuturesControl
            lobjOrdInfo.BuySellIndicator = Constants.General.BUY
            CType(lobjCtrl, BuySellFuturesControl).BusinessLogic = mobjBusinessLogic
            CType(lobjCtrl, BuySellFuturesControl).AddArbitrageOrder(lobjOrdInfo, "")
        End If
        If pintControltype = 1 OrElse pintControltype = 2 Then
            If lobjCtrl IsNot Nothing Then
                lobjCtrl.Dock = DockStyle.Top
                Me.Controls.Add(lobjCtrl)
            End If
        End If
    End Sub
    ''' <summary>
    ''' When exactly two order children exist, removing one leaves a single order, so both are set
    ''' back to mode 1 and unhooked from SaveArbitrageOrder before the removal. The matching child
    ''' is found by comparing window handles, and removing it runs OnControlRemoved.
    ''' </summary>
    Public Sub RemoveBuySellControl(ByRef pobjControl As Control)
        Dim lintControlCount As Integer = 0
        For Each lcntCtrl As Control In Me.Controls
            If lcntCtrl.GetType Is GetType(BuySellCashControl) Then
                lintControlCount += 1
            ElseIf lcntCtrl.GetType Is GetType(BuySellFuturesControl) Then
                lintControlCount += 1
            End If
        Next
        For Each lcntCtrl As Control In Me.Controls
            'removing the handler in case only one order is there
            If lintControlCount = 2 Then
                If lcntCtrl.GetType Is GetType(BuySellCashControl) Then
                    CType(lcntCtrl, BuySellCashControl).OrderInfo.Mode = 1
                    RemoveHandler CType(lcntCtrl, BuySellCashControl).SaveArbitrageOrder, New BuySellCashControl.SaveArbitrageOrderEventHandler(AddressOf SaveArbitrageOrder)
                ElseIf lcntCtrl.GetType Is GetType(BuySellFuturesControl) Then
                    CType(lcntCtrl, BuySellFuturesControl).OrderInfo.Mode = 1
                    RemoveHandler CType(lcntCtrl, BuySellFuturesControl).SaveArbitrageOrder, New BuySellFuturesControl.SaveArbitrageOrderEventHandler(AddressOf SaveArbitrageOrder)
                End If
            End If
            Dim ptr As IntPtr
            ptr = pobjControl.Handle
            ' Reading Handle creates the window handle if a child does not have one yet; equal
            ' handle hash codes identify the same control.
            If ptr.GetHashCode = lcntCtrl.Handle.GetHashCode Then
                Me.Controls.Remove(pobjControl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sends the new back-office id to every order child except the one that raised the change; for
    ''' example, with legs A, B and C, a change in A reaches B and C. The sender is recognised by
    ''' its window handle, and a Nothing sender is ignored.
    ''' </summary>
    Public Sub BackOfficeIdChanged(ByRef pobjBuySellControl As BuySellControlBase, ByVal pstrBackOfficeId As String)
        Dim lobjPtr1 As IntPtr
        Dim lobjPtr2 As IntPtr
        If Not pobjBuySellControl Is Nothing Then
            For Each lobjCtrl As Control In Me.Controls
                If lobjCtrl.GetType Is GetType(BuySellCashControl) Then
                    lobjPtr1 = CType(pobjBuySellControl, Control).Handle
                    lobjPtr2 = lobjCtrl.Handle
                    If lobjPtr1.GetHashCode <> lobjPtr2.GetHashCode Then
                        CType(lobjCtrl, IBuySellControl).ReceiveBackOfficeIdChange(pstrBackOfficeId)
                    End If
                ElseIf lobjCtrl.GetType Is GetType(BuySellFuturesControl) Then
                    lobjPtr1 = CType(pobjBuySellControl, Control).Handle
                    lobjPtr2 = lobjCtrl.Handle
                    If lobjPtr1.GetHashCode <> lobjPtr2.GetHashCode Then
                        CType(lobjCtrl, IBuySellControl).ReceiveBackOfficeIdChange(pstrBackOfficeId)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Passes a quantity entered in one leg to every other order child, recognising the sender by
    ''' window handle in the same way as BackOfficeIdChanged.
    ''' </summary>
    Public Sub QuantityChanged(ByRef pobjBuySellControl As BuySellControlBase, ByVal pstrQuantity As String)
        Dim lobjPtr1 As IntPtr
        Dim lobjPtr2 As IntPtr
        If Not pobjBuySellControl Is Nothing Then
            For Each lobjCtrl As Control In Me.Controls
                If lobjCtrl.GetType Is GetType(BuySellCashControl) Then
                    lobjPtr1 = CType(pobjBuySellControl, Control).Handle
                    lobjPtr2 = lobjCtrl.Handle
                    If lobjPtr1.GetHashCode <> lobjPtr2.GetHashCode Then
                        CType(lobjCtrl, IBuySellControl).ReceiveQuantityChange(pstrQuantity)
                    End If
                ElseIf lobjCtrl.GetType Is GetType(BuySellFuturesControl) Then
                    lobjPtr1 = CType(pobjBuySellControl, Control).Handle
                    lobjPtr2 = lobjCtrl.Handle
                    If lobjPtr1.GetHashCode <> lobjPtr2.GetHashCode Then
                        CType(lobjCtrl, IBuySellControl).ReceiveQuantityChange(pstrQuantity)
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Passes focus to the first child in Controls, which is docked at the top.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        ' This code is added to set the focus on the controls in order book of this container.
        If Me.Controls.Count > 0 Then Me.Controls.Item(0).Focus()
    End Sub
#End Region ' =============================================================================================================================================================='

#Region "MultiOrderEntry_ForceFullOrderSent"
    ''' <summary>
    ''' Re-raises a child's force-full event with its message and buy/sell indicator unchanged, for
    ''' this control's subscribers.
    ''' </summary>
    Private Sub RaiseForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub

#End Region

    ''' <summary>
    ''' Re-raises a child's request for the order book to take focus; it is wired to every child in
    ''' OnControlAdded.
    ''' </summary>
    Private Sub HandleOrderBookFocus()
        RaiseEvent SetFocusToOrderBook()
    End Sub

End Class
End Namespace
