' Stand-in for Crownwood.Magic.Docking.DockingManager (DotNetMagic is not to be had): each
' content's control shows in a panel docked to a side of the container, in a strip at that side
' when auto-hidden, or in a floating form. Docked panels go between OuterControl and InnerControl.
Imports System.ComponentModel

Namespace Docking
    Public Class DockingManager

        Public Delegate Sub ContentHidingHandler(ByVal c As Content, ByVal cea As CancelEventArgs)
        Public Delegate Sub ContextMenuHandler(ByVal pm As Menus.PopupMenu, ByVal cea As CancelEventArgs)

        ''' <summary>Raised before a content is hidden; Cancel keeps it shown.</summary>
        Public Event ContentHiding As ContentHidingHandler
        ''' <summary>The stand-in has no docking menu, so this is never raised.</summary>
        Public Event ContextMenu As ContextMenuHandler

        Private mobjContainer As ContainerControl
        Private mobjContents As ContentCollection
        Private mobjInnerControl As Control
        Private mobjOuterControl As Control
        Private mobjBackColor As Color
        Private mblnAutoResize As Boolean = True

        Public Sub New(ByVal pobjContainer As ContainerControl, ByVal penmVisualStyle As Common.VisualStyle)
            mobjContainer = pobjContainer
            mobjBackColor = pobjContainer.BackColor
            mobjContents = New ContentCollection(Me)
        End Sub

        Public ReadOnly Property Container() As ContainerControl
            Get
                Return mobjContainer
            End Get
        End Property

        Public ReadOnly Property Contents() As ContentCollection
            Get
                Return mobjContents
            End Get
        End Property

        Public Property InnerControl() As Control
            Get
                Return mobjInnerControl
            End Get
            Set(ByVal Value As Control)
                mobjInnerControl = Value
            End Set
        End Property

        Public Property OuterControl() As Control
            Get
                Return mobjOuterControl
            End Get
            Set(ByVal Value As Control)
                mobjOuterControl = Value
            End Set
        End Property

        Public Property BackColor() As Color
            Get
                Return mobjBackColor
            End Get
            Set(ByVal Value As Color)
                mobjBackColor = Value
            End Set
        End Property

        ''' <summary>Kept only: docked panels keep their size as the container resizes.</summary>
        Public Property AutoResize() As Boolean
            Get
                Return mblnAutoResize
            End Get
            Set(ByVal Value As Boolean)
                mblnAutoResize = Value
            End Set
        End Property

        Public Function AddContentWithState(ByVal pobjContent As Content, ByVal penmState As State) As WindowContent
            If Not mobjContents.Contains(pobjContent) Then mobjContents.Add(pobjContent)
            pobjContent.ShowInState(penmState, False)
            Return pobjContent.ParentWindowContent
        End Function

        ''' <summary>
        ''' Each content has a window of its own here; the code only passes the window that
        ''' AddContentWithState gave the same content, where it already is.
        ''' </summary>
        Public Function AddContentToWindowContent(ByVal pobjContent As Content, ByVal pobjWindowContent As WindowContent) As WindowContent
            Return pobjWindowContent
        End Function

        Public Sub ShowAllContents()
            For Each lobjContent As Content In mobjContents.ToArray
                lobjContent.ShowWindows(True)
            Next
        End Sub

        Public Sub HideAllContents()
            For Each lobjContent As Content In mobjContents.ToArray
                HideContent(lobjContent)
            Next
        End Sub

        Friend Sub HideContent(ByVal pobjContent As Content)
            Dim lobjArgs As New CancelEventArgs
            RaiseEvent ContentHiding(pobjContent, lobjArgs)
            If Not lobjArgs.Cancel Then pobjContent.ShowWindows(False)
        End Sub

        ''' <summary>
        ''' Docking lays out the container's last child first, so a window goes just inside the
        ''' outer control, or else just outside the inner control; pobjInside puts it just
        ''' outside that window instead.
        ''' </summary>
        Friend Sub AddToContainer(ByVal pobjWindow As Control, ByVal pobjInside As Control)
            Dim lobjControls As Control.ControlCollection = mobjContainer.Controls
            lobjControls.Add(pobjWindow)
            If Not pobjInside Is Nothing Then
                lobjControls.SetChildIndex(pobjWindow, lobjControls.GetChildIndex(pobjInside) + 1)
            ElseIf Not mobjOuterControl Is Nothing AndAlso mobjOuterControl.Parent Is mobjContainer Then
                lobjControls.SetChildIndex(pobjWindow, lobjControls.GetChildIndex(mobjOuterControl))
            ElseIf Not mobjInnerControl Is Nothing AndAlso mobjInnerControl.Parent Is mobjContainer Then
                lobjControls.SetChildIndex(pobjWindow, lobjControls.GetChildIndex(mobjInnerControl) + 1)
            End If
        End Sub

    End Class
End Namespace
