' A RichTextBox for streaming messages that scrolls to the bottom after each added line and, when
' a line limit is set, caps its contents. The last lines before the limit are archived with their
' font and color. Once the count passes the limit, the box is cleared and only that archive is
' replayed under a green header.
Imports System.Drawing
Imports System.Runtime.InteropServices

'''This classs gets implementation of RichTextBox with addition functionality of cutoffline etc
Public Class MyRichTextBox : Inherits System.Windows.Forms.RichTextBox

  ' constants

  Const WM_VSCROLL As Integer = &H115&
  Const SB_BOTTOM As Integer = 7

  ' api determinations

  <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function SendMessage( _
    ByVal hwnd As IntPtr, _
    ByVal wMsg As Integer, _
    ByVal wParam As Integer, _
    ByVal lParam As Integer) _
    As Integer
  End Function

    Public Sub New()
        MyBase.new()
    End Sub


  ''' <summary>
  ''' Zero or less turns the cap off, so lines are appended without archiving.
  ''' </summary>
  Public Property MaxLineCount() As Integer

    Get
      Return mintMaxLineCount
    End Get

    Set(ByVal pintValue As Integer)
      mintMaxLineCount = pintValue
    End Set

  End Property


  Public Sub AddLineToRichTextBox(ByVal pstrText As String)
    Try
      SyncLock Me
        With Me
          If mintMaxLineCount > 0 Then
            ' With MaxLineCount 100, calls made while the count is 81 to 101 are archived, and the
            ' call at 101 trims, replaying those 21 lines.
            If mintCurrentLineCount > mintMaxLineCount - 20 Then
              mobjMessageArchieve.Add(pstrText + ControlChars.CrLf)
              mobjMessageFont.Add(.SelectionFont)
              mobjMessageColor.Add(.SelectionColor)
            End If
            ' The line that triggers the trim is not appended here; it is already the last
            ' archived entry, so the replay shows it.
            If mintCurrentLineCount > mintMaxLineCount Then

              AddArchiveMessages()

              mobjMessageArchieve.Clear()
              mobjMessageColor.Clear()
              mobjMessageFont.Clear()
              ' Set to 20 and then incremented below, the count again matches the 21 replayed
              ' lines.
              mintCurrentLineCount = 20
            Else
              .AppendText(pstrText)
            End If
          Else
            .AppendText(pstrText)
          End If
          mintCurrentLineCount += 1
          ' Sends WM_VSCROLL with SB_BOTTOM so the newest text stays in view.
          SendMessage(Handle, WM_VSCROLL, SB_BOTTOM, 0)
        End With
      End SyncLock
    Catch ex As Exception
      Debug.WriteLine("Error in AddLineToRichTextBox ")
    End Try
  End Sub

  Private Sub AddArchiveMessages()
    With Me

      .Clear()
      .SelectionColor = Color.Green

      .SelectionFont = CType(mobjMessageFont.Item(0), Font)

      .AppendText("ALL THE PREVIOUS INTERACTIVE MESSAGES CAN BE SEEN IN ADMIN MESSAGES WINDOW.  " + ControlChars.CrLf)

      .SelectionColor = Color.Green

      .SelectionFont = CType(mobjMessageFont.Item(0), Font)
      .AppendText("---------------------------------------------------------------------------------------------------------------------------------------------------------------" + ControlChars.CrLf)

      Dim i As Integer

      For i = 0 To mobjMessageArchieve.Count - 1

        .SelectionFont = CType(mobjMessageFont.Item(i), Font)
        .SelectionColor = CType(mobjMessageColor.Item(i), Color)
        .AppendText(CType(mobjMessageArchieve.Item(i), String))
      Next

    End With
  End Sub

  Private mintMaxLineCount As Integer
  Private mintCurrentLineCount As Integer
  Private mobjMessageFont As New ArrayList
  Private mobjMessageColor As New ArrayList
  Private mobjMessageArchieve As New ArrayList

End Class
