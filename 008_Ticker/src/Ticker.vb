' Scrolls a row of price items across the control on a background thread. Callers hand in an array
' through TickerData, which sets a flag; the moving thread calls LoadNewData to copy that array
' into the one it draws, then redraws every item at a shifting X position until the whole row has
' passed. TickerStart and TickerStop begin and end that thread, and Slower and Faster change the
' step per frame. The color properties set the brushes, chosen per item by its PlusMinus sign.
' Drawing uses one Graphics that is created in Load and recreated on Resize, with a shared lock
' around it.
Imports Constants
Public Class Ticker

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private bgColor As SolidBrush
    Private bgUpColor As SolidBrush
    Private foreUpColor As SolidBrush
    Private bgDownColor As SolidBrush
    Private foreDownColor As SolidBrush
    Private bgNoChangeColor As SolidBrush
    Private foreNoChangeColor As SolidBrush
    Private foreScriptpColor As SolidBrush
    Private foreLTPColor As SolidBrush
    Private foreCPColor As SolidBrush
    Private forelineColor As SolidBrush
    ''' <summary>
    ''' Array that MoveTicker draws. Only LoadNewData replaces it, with a copy of mclsDataBuffer, so
    ''' an array set through TickerData during a pass doesn't change the pass in progress.
    ''' </summary>
    Private mclsData() As clsTickerData
    Private mclsDataBuffer() As clsTickerData
    Private mobjFont As Font
    ''' <summary>
    ''' Set by the TickerData setter. LoadNewData copies the buffer only while this is True.
    ''' </summary>
    Private mblnDataArrived As Boolean = False
    Private mintTextTop As Integer = 0
    ''' <summary>
    ''' Height of every item's background fill, taken once when the object is constructed.
    ''' </summary>
    Private mintTextBottom As Integer = Me.Height
    Private mobjGraphics As Graphics
    ''' <summary>
    ''' Held while MoveTicker draws a frame and while Resize disposes and recreates mobjGraphics, so
    ''' a frame doesn't run against a Graphics being replaced.
    ''' </summary>
    Private ReadOnly mobjGraphicsLock As New Object
    ''' <summary>
    ''' mlngDelay is the sleep between frames in milliseconds. mlngXDelta is the pixels the row
    ''' moves left per frame, and a negative value moves it right. mlngCurrentX is the row's left
    ''' edge.
    ''' </summary>
    Private mlngDelay As Long
    Private mlngXDelta As Long
    Private mlngCurrentX As Long
    ''' <summary>
    ''' Read by both loops in MoveTicker; clearing it ends the thread after its current frame or
    ''' sleep.
    ''' </summary>
    Private mblnMove As Boolean
    Private mobjMoveThread As System.Threading.Thread
    Private mobjArrowFont As New Font("arial", 8, FontStyle.Regular, GraphicsUnit.Pixel)
    ''' <summary>
    ''' Width of the up-arrow glyph, measured once in Load and used as the advance for every item's
    ''' arrow.
    ''' </summary>
    Private mobjArrowSize As SizeF
    Private mData As String
    Public Sub TickerStart()
        mblnMove = True


        If mobjMoveThread Is Nothing Then
            mobjMoveThread = New System.Threading.Thread(AddressOf MoveTicker)
            mobjMoveThread.IsBackground = True
            mobjMoveThread.Start()

        End If

        ' A thread that has finished cannot be started again, so Start throws here and the catch
        ' builds a fresh thread on MoveTicker.
        If mobjMoveThread.ThreadState = Threading.ThreadState.Aborted Or mobjMoveThread.ThreadState = Threading.ThreadState.Stopped Or mobjMoveThread.ThreadState = Threading.ThreadState.Suspended Then
            Try
                mobjMoveThread.Start()
            Catch ex As Exception
                mobjMoveThread = Nothing
                mobjMoveThread = New System.Threading.Thread(AddressOf MoveTicker)
                mobjMoveThread.IsBackground = True
                mobjMoveThread.Start()
            End Try
        End If
        ' Uses mobjGraphics, so Load must have run before TickerStart is called.
        If Not bgUpColor Is Nothing Then
            mobjGraphics.FillRectangle(bgUpColor, 0, 0, Me.Width, Me.Height)
        End If
    End Sub
    Public Sub TickerStop()
        ' Clearing the flag alone would end the loops at their next check; Abort ends the thread
        ' without waiting for that check.
        mblnMove = False
        If Not mobjMoveThread Is Nothing Then
            mobjMoveThread.Abort()
        End If
    End Sub
    ''' <summary>
    ''' Keeps mlngXDelta within -10..10. For example, three calls starting from 1 give -2, and the
    ''' row then moves right by 2 pixels per frame.
    ''' </summary>
    Public Sub Slower()
        mlngXDelta -= 1
        If mlngXDelta < -10 Then
            mlngXDelta = -10
        End If
    End Sub
    Public Sub Faster()
        mlngXDelta += 1
        If mlngXDelta > 10 Then
            mlngXDelta = 10
        End If
    End Sub


    Private Sub MoveTicker()
        Dim intRightBoundary As Integer
        Dim sizei As SizeF
        Dim sizeLTP As SizeF
        Dim sizeLTQ As SizeF
        ' Each pass loads new data if any has arrived and scrolls it once, then sleeps. Any
        ' exception ends the pass quietly, so the thread keeps running.
        While mblnMove

            Try

                mData = LoadNewData()

                ' LoadNewData's Boolean result becomes the string "True" or "False" in mData; this
                ' If converts it back.
                If mData Then

                    ' intRightBoundary holds the row width measured in the previous frame; it
                    ' starts at 0, so the first frame is always drawn. For example, with a width
                    ' of 500 and a step of 2, X=-500 is still drawn, and X=-502 ends the loop.
                    While (Not ((-1 * mlngCurrentX) > intRightBoundary) And mblnMove)

                        intRightBoundary = 0
                        Dim i As Integer
                        ' The lambda shares i and intRightBoundary with this method, so the width
                        ' it accumulates is what the While condition reads next.
                        DrawFrame(Sub()
                        SyncLock mobjGraphicsLock
                        For i = 0 To mclsData.Length - 1

                            sizei = mobjGraphics.MeasureString(mclsData(i).DisplaySymbol, mobjFont)
                            sizeLTP = mobjGraphics.MeasureString(mclsData(i).DisplayLTP, mobjFont)
                            sizeLTQ = mobjGraphics.MeasureString(mclsData(i).DisplayLTQ, mobjFont)


                            ' The fill width is the item's advance without the two fixed gaps
                            ' (9+8=17), plus the step size. For example, symbol 60, LTQ 20, LTP
                            ' 30, arrow 10 and step 2 give 139.
                            mobjGraphics.FillRectangle(GetBGColor(i), mlngCurrentX + intRightBoundary, mintTextTop, sizei.Width + sizeLTQ.Width + sizeLTP.Width + mobjArrowSize.Width + 17 + mlngXDelta, mintTextBottom)

                            mobjGraphics.DrawString(mclsData(i).DisplaySymbol, TextFont, GetScriptColor(i), mlngCurrentX + intRightBoundary, 0)
                            ' Each piece is drawn at the running boundary and then advances it.
                            ' With the widths above, one item advances 60+30+10+20+9+8=137 pixels.
                            intRightBoundary += sizei.Width
                            mobjGraphics.DrawString(mclsData(i).DisplayLTP, TextFont, GetLTPColor(i), mlngCurrentX + intRightBoundary, 0)
                            intRightBoundary += sizeLTP.Width
                            mobjGraphics.DrawString(mclsData(i).DisplayArrow, mobjArrowFont, GetFGColor(i), mlngCurrentX + intRightBoundary, 0)
                            intRightBoundary += mobjArrowSize.Width
                            mobjGraphics.DrawString("(" + mclsData(i).DisplayLTQ + ") ", TextFont, GetCPColor(i), mlngCurrentX + intRightBoundary, 0)
                            ' The 9 extra pixels follow the measured LTQ width, which doesn't
                            ' include the parentheses and trailing space drawn around it.
                            intRightBoundary += sizeLTQ.Width + 9
                            mobjGraphics.DrawString("| ", TextFont, GetScriptColor(i), mlngCurrentX + intRightBoundary, 0)
                            intRightBoundary += 8

                        Next
                        End SyncLock
                        End Sub)
                        ' A positive step moves the row left and a negative one moves it right.
                        mlngCurrentX = mlngCurrentX - mlngXDelta
                        System.Threading.Thread.Sleep(mlngDelay)
                    End While
                End If
                ' Only a left-moving row restarts from the right edge. Otherwise X keeps its value
                ' for the next pass.
                If mlngXDelta > 0 Then
                    mlngCurrentX = Me.Width
                End If
            Catch ex As Exception
            End Try
            ' Also the polling interval while no new data has arrived.
            System.Threading.Thread.Sleep(3000)
        End While
    End Sub
    ''' <summary>
    ''' Draws a frame of the moving text. Windows draws it on the ticker's own thread; under Mono the
    ''' text drawing shares a font cache with the window's thread that is not safe across threads,
    ''' so there the frame is drawn on the window's thread.
    ''' </summary>
    Private Sub DrawFrame(ByVal pobjFrame As MethodInvoker)
        ' Invoke runs the frame synchronously, so the moving thread still waits for each frame
        ' before changing X.
        If Type.GetType("Mono.Runtime") Is Nothing Then pobjFrame() Else Me.Invoke(pobjFrame)
    End Sub
    Public Function LoadNewData() As String
        If mblnDataArrived And Not mclsDataBuffer Is Nothing Then
            ' Clone makes a new array of the same item references, so later assignments to
            ' TickerData don't replace what is being drawn.
            mclsData = mclsDataBuffer.Clone
            mblnDataArrived = True
            Return (True)
        Else
            Return (False)
        End If
    End Function
    Public Property TextFont() As Font
        Get
            Return (mobjFont)
        End Get
        Set(ByVal Value As Font)
            mobjFont = Value
        End Set
    End Property
    Public WriteOnly Property ScriptColor() As Color
        Set(ByVal Value As Color)
            foreScriptpColor = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property LTPColor() As Color
        Set(ByVal Value As Color)
            foreLTPColor = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property CPColor() As Color
        Set(ByVal Value As Color)
            foreCPColor = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property LineColor() As Color
        Set(ByVal Value As Color)
            forelineColor = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property TickerBGColor() As Color
        Set(ByVal Value As Color)
            bgColor = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property UpFGColor() As Color
        Set(ByVal Value As Color)
            foreUpColor = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property UpBGColor() As Color
        Set(ByVal Value As Color)
            bgUpColor = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property DownBGColor() As Color
        Set(ByVal Value As Color)
            bgDownColor = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property DownFGColor() As Color
        Set(ByVal Value As Color)
            foreDownColor = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property NoChangeBGColor() As Color
        Set(ByVal Value As Color)
            bgNoChangeColor = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property NoChangeFGColor() As Color
        Set(ByVal Value As Color)
            foreNoChangeColor = New SolidBrush(Value)
        End Set
    End Property
    ''' <summary>
    ''' Setting a new array marks it for pickup by the next LoadNewData. The getter returns the
    ''' buffer, not the array being drawn.
    ''' </summary>
    Public Property TickerData() As clsTickerData()
        Get
            Return (mclsDataBuffer)
        End Get
        Set(ByVal value() As clsTickerData)
            mclsDataBuffer = value
            mblnDataArrived = True
        End Set
    End Property
    ''' <summary>
    ''' These text brushes ignore the index; only background and arrow colors depend on the item.
    ''' </summary>
    Private Function GetScriptColor(ByVal index As Integer) As SolidBrush
        Return (foreScriptpColor)
    End Function
    Private Function GetLTPColor(ByVal index As Integer) As SolidBrush
        Return (foreLTPColor)
    End Function
    Private Function GetCPColor(ByVal index As Integer) As SolidBrush
        Return (foreCPColor)
    End Function
    Private Function GetLineColor(ByVal index As Integer) As SolidBrush
        Return (forelineColor)
    End Function
    ''' <summary>
    ''' "+" picks the up brush and "-" the down brush; any other value, including an empty string,
    ''' picks the no-change brush.
    ''' </summary>
    Private Function GetBGColor(ByVal index As Integer) As SolidBrush
        Select Case mclsData(index).PlusMinus
            Case "+"
                Return (bgUpColor)
            Case "-"
                Return (bgDownColor)
            Case Else
                Return (bgNoChangeColor)
        End Select

    End Function
    Private Function GetFGColor(ByVal index As Integer) As SolidBrush
        Select Case mclsData(index).PlusMinus
            Case "+"
                Return (foreUpColor)
            Case "-"
                Return (foreDownColor)
            Case Else
                Return (foreNoChangeColor)
        End Select
    End Function

    Private Sub Ticker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Creates the Graphics that TickerStart and MoveTicker draw with and loads the step and
        ' delay defaults from Constants. The arrow width is measured here, so it needs the
        ' Graphics first.
        mobjGraphics = Me.CreateGraphics()
        mblnMove = False
        mlngCurrentX = 0
        mlngXDelta = DELTA_X
        mlngDelay = TICKER_MOVE_DELAY
        mobjArrowSize = mobjGraphics.MeasureString(ChrW(UP_CHAR_INTERGER), mobjArrowFont)
    End Sub

    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        Me.Slower()
    End Sub

    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
        Me.Faster()
    End Sub

    Private Sub Ticker_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Disposes the old Graphics and creates a new one for the new size under the drawing lock,
        ' then repaints the background if a color has been set.
        SyncLock mobjGraphicsLock
            If Not mobjGraphics Is Nothing Then
                mobjGraphics.Dispose()
            End If
            mobjGraphics = Nothing
            mobjGraphics = Me.CreateGraphics()
            If Not bgColor Is Nothing Then
                mobjGraphics.FillRectangle(bgColor, 0, 0, Me.Width, Me.Height)
            End If
        End SyncLock
    End Sub

End Class
