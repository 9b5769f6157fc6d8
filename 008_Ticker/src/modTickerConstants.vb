''' <summary>
''' Drawing values of the ticker: the arrow characters drawn after each price (Arial holds all
''' three), the pixels the text moves per step and the milliseconds between steps.
''' </summary>
Module modTickerConstants
    Public Const UP_CHAR_INTERGER As Integer = &H25B2        ' ▲
    Public Const DOWN_CHAR_INTEGER As Integer = &H25BC       ' ▼
    Public Const NOCHANGE_CHAR_INTEGER As Integer = &H25CF   ' ●
    Public Const DELTA_X As Long = 2
    Public Const TICKER_MOVE_DELAY As Long = 30
End Module
