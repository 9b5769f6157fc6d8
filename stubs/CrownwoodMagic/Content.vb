' Stand-in for Crownwood.Magic.Docking.Content (DotNetMagic is not to be had): one control that
' its docking manager shows in a docked panel (at the container's side that the State names), in
' an auto-hide strip at that side, or in a floating form.
Namespace Docking
    ''' <summary>
    ''' ShowInState first tears down any earlier windows through RemoveWindows. It then wraps the
    ''' control in a fresh WindowContent and puts that either in an owned floating form or in a zone
    ''' panel that the docking manager places in the container. With auto-hide the zone starts
    ''' hidden at AutoHideSize behind a strip; otherwise it takes DisplaySize. RemoveWindows saves
    ''' the floating form's location and size, so the next float reopens there, and it detaches the
    ''' control before disposing the windows. A user closing the floating form is cancelled and
    ''' passed to DockingManager.HideContent, so ContentHiding can veto it.
    ''' </summary>
    Public Class Content

        Private mobjDockingManager As DockingManager
        Private mobjControl As Control
        Private mstrTitle As String = ""
        Private mstrFullTitle As String = ""
        Private mblnCloseButton As Boolean = True
        Private mblnHideButton As Boolean = True
        Private mblnDocked As Boolean = True
        Private mobjAutoHideSize As New Size(150, 150)
        Private mobjDisplaySize As New Size(150, 150)
        Private mobjFloatingSize As New Size(150, 150)
        Private mobjDisplayLocation As Point

        ' The windows that show it now.
        Private mobjWindowContent As WindowContent
        Private mobjZone As Panel
        Private mobjFloatingForm As Form
        Private mobjAutoHidePanel As AutoHidePanel

        Public Sub New(ByVal pobjDockingManager As DockingManager)
            mobjDockingManager = pobjDockingManager
        End Sub

        Public ReadOnly Property DockingManager() As DockingManager
            Get
                Return mobjDockingManager
            End Get
        End Property

        Public Property Control() As Control
            Get
                Return mobjControl
            End Get
            Set(ByVal Value As Control)
                mobjControl = Value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return mstrTitle
            End Get
            Set(ByVal Value As String)
                mstrTitle = Value
                If Not mobjFloatingForm Is Nothing Then mobjFloatingForm.Text = Value
            End Set
        End Property

        Public Property FullTitle() As String
            Get
                Return mstrFullTitle
            End Get
            Set(ByVal Value As String)
                mstrFullTitle = Value
            End Set
        End Property

        ''' <summary>False leaves the floating form without its close box.</summary>
        Public Property CloseButton() As Boolean
            Get
                Return mblnCloseButton
            End Get
            Set(ByVal Value As Boolean)
                mblnCloseButton = Value
                If Not mobjFloatingForm Is Nothing Then mobjFloatingForm.ControlBox = Value
            End Set
        End Property

        ''' <summary>Kept only: the stand-in's windows have no auto-hide button.</summary>
        Public Property HideButton() As Boolean
            Get
                Return mblnHideButton
            End Get
            Set(ByVal Value As Boolean)
                mblnHideButton = Value
            End Set
        End Property

        Public Property Docked() As Boolean
            Get
                Return mblnDocked
            End Get
            Set(ByVal Value As Boolean)
                mblnDocked = Value
            End Set
        End Property

        ''' <summary>Width (left, right) or height (top, bottom) when brought out of auto-hide.</summary>
        Public Property AutoHideSize() As Size
            Get
                Return mobjAutoHideSize
            End Get
            Set(ByVal Value As Size)
                mobjAutoHideSize = Value
            End Set
        End Property

        ''' <summary>Width (left, right) or height (top, bottom) when docked.</summary>
        Public Property DisplaySize() As Size
            Get
                Return mobjDisplaySize
            End Get
            Set(ByVal Value As Size)
                mobjDisplaySize = Value
                If Not mobjZone Is Nothing AndAlso mobjAutoHidePanel Is Nothing Then SetZoneSize(Value)
            End Set
        End Property

        Public Property FloatingSize() As Size
            Get
                If Not mobjFloatingForm Is Nothing Then Return mobjFloatingForm.Size
                Return mobjFloatingSize
            End Get
            Set(ByVal Value As Size)
                mobjFloatingSize = Value
                If Not mobjFloatingForm Is Nothing Then mobjFloatingForm.Size = Value
            End Set
        End Property

        ''' <summary>Screen location of the floating form.</summary>
        Public Property DisplayLocation() As Point
            Get
                If Not mobjFloatingForm Is Nothing Then Return mobjFloatingForm.Location
                Return mobjDisplayLocation
            End Get
            Set(ByVal Value As Point)
                mobjDisplayLocation = Value
                If Not mobjFloatingForm Is Nothing Then mobjFloatingForm.Location = Value
            End Set
        End Property

        ''' <summary>The strip that stands for the content while it is auto-hidden, else Nothing.</summary>
        Public ReadOnly Property AutoHidePanel() As AutoHidePanel
            Get
                If Not mobjAutoHidePanel Is Nothing AndAlso mobjAutoHidePanel.IsDisposed Then mobjAutoHidePanel = Nothing
                Return mobjAutoHidePanel
            End Get
        End Property

        Public ReadOnly Property ParentWindowContent() As WindowContent
            Get
                Return mobjWindowContent
            End Get
        End Property

        Friend ReadOnly Property IsInView() As Boolean
            Get
                Return Not mobjZone Is Nothing AndAlso mobjZone.Visible
            End Get
        End Property

        ''' <summary>
        ''' Shows the control in a new window for that state: a floating form, or a panel docked to
        ''' that side, which with pblnAutoHide stays collapsed into a strip beside it.
        ''' </summary>
        Friend Sub ShowInState(ByVal penmState As State, ByVal pblnAutoHide As Boolean)
            RemoveWindows()
            mobjWindowContent = New WindowContent
            mobjWindowContent.Dock = DockStyle.Fill
            If Not mobjControl Is Nothing Then
                mobjControl.Dock = DockStyle.Fill
                mobjWindowContent.Controls.Add(mobjControl)
                mobjControl.Visible = True
            End If
            If penmState = State.Floating Then
                mobjFloatingForm = New Form
                mobjFloatingForm.Text = mstrTitle
                mobjFloatingForm.FormBorderStyle = FormBorderStyle.SizableToolWindow
                mobjFloatingForm.ControlBox = mblnCloseButton
                mobjFloatingForm.ShowInTaskbar = False
                mobjFloatingForm.StartPosition = FormStartPosition.Manual
                mobjFloatingForm.Location = mobjDisplayLocation
                mobjFloatingForm.Size = mobjFloatingSize
                Dim lobjOwner As Form = mobjDockingManager.Container.FindForm
                If Not lobjOwner Is Nothing AndAlso lobjOwner.TopLevel Then mobjFloatingForm.Owner = lobjOwner
                mobjFloatingForm.Controls.Add(mobjWindowContent)
                AddHandler mobjFloatingForm.FormClosing, AddressOf FloatingForm_FormClosing
                mobjFloatingForm.Show()
            Else
                mobjZone = New Panel
                mobjZone.BackColor = mobjDockingManager.BackColor
                Select Case penmState
                    Case State.DockTop : mobjZone.Dock = DockStyle.Top
                    Case State.DockBottom : mobjZone.Dock = DockStyle.Bottom
                    Case State.DockRight : mobjZone.Dock = DockStyle.Right
                    Case Else : mobjZone.Dock = DockStyle.Left
                End Select
                mobjZone.Controls.Add(mobjWindowContent)
                mobjDockingManager.AddToContainer(mobjZone, Nothing)
                If pblnAutoHide Then
                    SetZoneSize(mobjAutoHideSize)
                    mobjZone.Visible = False
                    mobjAutoHidePanel = New AutoHidePanel(Me, mobjZone.Dock)
                    mobjDockingManager.AddToContainer(mobjAutoHidePanel, mobjZone)
                Else
                    SetZoneSize(mobjDisplaySize)
                End If
            End If
        End Sub

        ''' <summary>Brings an auto-hidden content out beside its strip, or back into it.</summary>
        Friend Sub ShowFromAutoHide(ByVal pblnInView As Boolean)
            If Not mobjZone Is Nothing Then mobjZone.Visible = pblnInView
        End Sub

        ''' <summary>
        ''' Shows or hides the content's windows; a content with no window yet is docked left. An
        ''' auto-hidden content shows as its strip.
        ''' </summary>
        Friend Sub ShowWindows(ByVal pblnVisible As Boolean)
            If pblnVisible AndAlso mobjWindowContent Is Nothing Then ShowInState(State.DockLeft, False)
            If pblnVisible AndAlso Not mobjControl Is Nothing Then mobjControl.Visible = True
            If Not mobjFloatingForm Is Nothing Then mobjFloatingForm.Visible = pblnVisible
            If Not Me.AutoHidePanel Is Nothing Then
                mobjAutoHidePanel.Visible = pblnVisible
                If Not pblnVisible Then mobjZone.Visible = False
            ElseIf Not mobjZone Is Nothing Then
                mobjZone.Visible = pblnVisible
            End If
        End Sub

        ''' <summary>Takes the control out of its windows and closes them.</summary>
        Friend Sub RemoveWindows()
            If Not mobjControl Is Nothing AndAlso Not mobjWindowContent Is Nothing AndAlso mobjControl.Parent Is mobjWindowContent Then
                mobjWindowContent.Controls.Remove(mobjControl)
            End If
            If Not mobjFloatingForm Is Nothing Then
                mobjDisplayLocation = mobjFloatingForm.Location
                mobjFloatingSize = mobjFloatingForm.Size
                RemoveHandler mobjFloatingForm.FormClosing, AddressOf FloatingForm_FormClosing
                mobjFloatingForm.Dispose()
            End If
            For Each lobjWindow As Control In New Control() {mobjAutoHidePanel, mobjZone, mobjWindowContent}
                If Not lobjWindow Is Nothing Then
                    If Not lobjWindow.Parent Is Nothing Then lobjWindow.Parent.Controls.Remove(lobjWindow)
                    lobjWindow.Dispose()
                End If
            Next
            mobjFloatingForm = Nothing
            mobjAutoHidePanel = Nothing
            mobjZone = Nothing
            mobjWindowContent = Nothing
        End Sub

        Private Sub SetZoneSize(ByVal pobjSize As Size)
            If mobjZone.Dock = DockStyle.Left OrElse mobjZone.Dock = DockStyle.Right Then
                mobjZone.Width = pobjSize.Width
            Else
                mobjZone.Height = pobjSize.Height
            End If
        End Sub

        ''' <summary>Closing the floating form by hand hides the content, unless ContentHiding cancels.</summary>
        Private Sub FloatingForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
            If e.CloseReason <> CloseReason.UserClosing Then Exit Sub
            e.Cancel = True
            mobjDockingManager.HideContent(Me)
        End Sub

    End Class
End Namespace
