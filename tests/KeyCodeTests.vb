' Tests the key-mapping box by feeding key events straight to OnKeyDown and watching its two
' events: KeyDataChanged for an accepted key, ShowMessage for a refusal.
Imports KeyCode

Public Class KeyCodeTests

    ''' <summary>The key-mapping screen's box; Press hands it a key as Windows Forms does.</summary>
    Private Class KeyBox
        Inherits txtKeycode
        ''' <summary>
        ''' -1 means no KeyDataChanged has been raised.
        ''' </summary>
        Public KeyData As Long = -1
        Public Message As String

        Public Sub New()
            ' The handlers copy each event's value so the tests can read it after Press.
            AddHandler Me.KeyDataChanged, Sub(plngKeyData) Me.KeyData = plngKeyData
            AddHandler Me.ShowMessage, Sub(pstrMessage) Me.Message = pstrMessage
        End Sub

        Public Function Press(penmKeyData As Keys) As Boolean
            Dim lobjArgs As New KeyEventArgs(penmKeyData)
            OnKeyDown(lobjArgs)
            ' Handled tells whether the box consumed the key.
            Return lobjArgs.Handled
        End Function
    End Class

    <Fact>
    Public Sub CapturesAnAllowedKeyCombination()
        Using lobjBox As New KeyBox()
            Assert.True(lobjBox.Press(Keys.Shift Or Keys.F5))
            Assert.Equal(CLng(Keys.Shift Or Keys.F5), lobjBox.KeyData)
            ' The text is the Keys value's own name list for the combination, key before modifier.
            Assert.Equal("F5, Shift", lobjBox.Text)
            Assert.Equal("", lobjBox.Message)
        End Using
    End Sub

    <Fact>
    Public Sub RefusesKeysThatCannotBeMapped()
        ' Letters alone or with Shift, editing shortcuts, Alt+F1 and Control with only a modifier
        ' key are all refused.
        For Each lenmKey As Keys In {Keys.A, Keys.Shift Or Keys.A, Keys.Control Or Keys.C, Keys.Control Or Keys.V, Keys.Control Or Keys.S, Keys.Alt Or Keys.F1, Keys.Control Or Keys.ControlKey}
            Using lobjBox As New KeyBox()
                ' Refused keys are reported handled too, and the box keeps its empty text.
                Assert.True(lobjBox.Press(lenmKey))
                Assert.Equal(-1L, lobjBox.KeyData)
                Assert.StartsWith("You can not set", lobjBox.Message)
                Assert.Equal("", lobjBox.Text)
            End Using
        Next
    End Sub

End Class
