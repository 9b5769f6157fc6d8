' Stand-in for Crownwood.Magic.Docking.ContentCollection (DotNetMagic is not to be had): the
' contents of one docking manager.
Namespace Docking
    ''' <summary>
    ''' Keeps contents in a plain list in the order they were added. The string indexer returns the
    ''' first content whose Title matches. Remove and Clear close each content's windows before
    ''' dropping it from the list.
    ''' </summary>
    Public Class ContentCollection

        Private mobjDockingManager As DockingManager
        Private mobjContents As New List(Of Content)

        Friend Sub New(ByVal pobjDockingManager As DockingManager)
            mobjDockingManager = pobjDockingManager
        End Sub

        Public Function Add(ByVal pobjContent As Content) As Content
            mobjContents.Add(pobjContent)
            Return pobjContent
        End Function

        Public Function Add(ByVal pobjControl As Control, ByVal pstrTitle As String) As Content
            Dim lobjContent As New Content(mobjDockingManager)
            lobjContent.Control = pobjControl
            lobjContent.Title = pstrTitle
            lobjContent.FullTitle = pstrTitle
            Return Add(lobjContent)
        End Function

        Default Public ReadOnly Property Item(ByVal pintIndex As Integer) As Content
            Get
                Return mobjContents(pintIndex)
            End Get
        End Property

        ''' <summary>The content of that title, or Nothing.</summary>
        Default Public ReadOnly Property Item(ByVal pstrTitle As String) As Content
            Get
                For Each lobjContent As Content In mobjContents
                    If lobjContent.Title = pstrTitle Then Return lobjContent
                Next
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return mobjContents.Count
            End Get
        End Property

        ''' <summary>The content's windows go; its control is kept for the caller.</summary>
        Public Sub Remove(ByVal pobjContent As Content)
            pobjContent.RemoveWindows()
            mobjContents.Remove(pobjContent)
        End Sub

        Public Sub Clear()
            For Each lobjContent As Content In mobjContents
                lobjContent.RemoveWindows()
            Next
            mobjContents.Clear()
        End Sub

        Friend Function Contains(ByVal pobjContent As Content) As Boolean
            Return mobjContents.Contains(pobjContent)
        End Function

        Friend Function ToArray() As Content()
            Return mobjContents.ToArray
        End Function

    End Class
End Namespace
