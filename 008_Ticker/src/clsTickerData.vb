' Holds one ticker item as text fields and builds the strings the ticker draws from them.
' AssignData fills the fields from a string array by position, using DataPosition as the index
' map. The display properties pick between an option-style and a plain layout, and the arrow glyph
' comes from PlusMinus.
Imports Constants
Public Class clsTickerData
    ''' <summary>
    ''' Every field starts empty, so the display properties never join a missing value.
    ''' </summary>
    Public LogTime As String = ""
    Public Symbol As String = ""
    Public Series As String = ""
    Public InstName As String = ""
    Public ExpDate As String = ""
    Public StrickPrice As String = ""
    Public OptionType As String = ""
    Public LTQ As String = ""
    Public LTP As String = ""
    Public PlusMinus As String = ""
    Private UpChar As Char = ChrW(UP_CHAR_INTERGER)
    Private DownChar As Char = ChrW(DOWN_CHAR_INTEGER)
    Private NoChangeChar As Char = ChrW(NOCHANGE_CHAR_INTEGER)
    ''' <summary>
    ''' Returns one glyph followed by a space. Any PlusMinus value other than "+" or "-" gets the
    ''' no-change glyph.
    ''' </summary>
    Public ReadOnly Property DisplayArrow() As String
        Get
            Select Case PlusMinus
                Case "+"
                    Return (UpChar & " ")
                Case "-"
                    Return (DownChar & " ")
                Case Else
                    Return (NoChangeChar & " ")

            End Select
        End Get
    End Property
    Public ReadOnly Property DisplayString() As String
        Get
            Dim strData As String
            ' A non-empty InstName selects the option layout. Otherwise Symbol "ABC" with Series
            ' "EQ" gives "ABC EQ".
            If InstName <> "" Then
                ' strData starts as Nothing, which & treats as an empty string.
                strData = strData & InstName & " " & Symbol & " " & _
                                                ExpDate & " " & StrickPrice & " " & OptionType
            Else
                strData = strData & Symbol & " " & Series
            End If
            ' Adds quantity and then price to the symbol text.
            strData = strData & " " & LTQ & " " & LTP
            Return (strData)
        End Get
    End Property
    Public ReadOnly Property DisplaySymbol() As String
        Get
            Dim strData As String
            If InstName <> "" Then
                strData = strData & InstName & " " & Symbol & " " & _
                                                ExpDate & " " & StrickPrice & " " & OptionType
            Else
                strData = strData & Symbol & " " & Series
            End If
            Return (strData)
        End Get
    End Property
    Public ReadOnly Property DisplayLTQ() As String
        Get
            ' The leading space separates the value from the piece drawn before it.
            Return (" " & LTQ)
        End Get
    End Property
    Public ReadOnly Property DisplayLTP() As String
        Get
            Return (" " & LTP)
        End Get
    End Property
    ''' <summary>
    ''' Position i in the array fills the field whose DataPosition equals i. A three-element array
    ''' sets only LogTime, Symbol and Series, and leaves the other fields as they were. Elements
    ''' past index 9 are ignored.
    ''' </summary>
    Public WriteOnly Property AssignData() As String()
        Set(ByVal Value As String())
            Dim i As Integer
            If Not (Value Is Nothing) AndAlso Value.Length > 0 Then
                For i = 0 To Value.Length - 1
                    Select Case i
                        Case DataPosition.LogTime
                            LogTime = Value(DataPosition.LogTime)
                        Case DataPosition.Symbol
                            Symbol = Value(DataPosition.Symbol)
                        Case DataPosition.Series
                            Series = Value(DataPosition.Series)
                        Case DataPosition.InstName
                            InstName = Value(DataPosition.InstName)
                        Case DataPosition.StrickPrice
                            StrickPrice = Value(DataPosition.StrickPrice)
                        Case DataPosition.ExpDate
                            ExpDate = Value(DataPosition.ExpDate)
                        Case DataPosition.OptionType
                            OptionType = Value(DataPosition.OptionType)
                        Case DataPosition.LTQ
                            LTQ = Value(DataPosition.LTQ)
                        Case DataPosition.LTP
                            LTP = Value(DataPosition.LTP)
                        Case DataPosition.PlusMinus
                            PlusMinus = Value(DataPosition.PlusMinus)
                    End Select
                Next
            End If
        End Set
    End Property
    ''' <summary>
    ''' Order of fields in the incoming array. StrickPrice (4) comes before ExpDate (5).
    ''' </summary>
    Public Enum DataPosition
        LogTime = 0
        Symbol
        Series
        InstName
        StrickPrice
        ExpDate
        OptionType
        LTQ
        LTP
        PlusMinus
    End Enum
End Class
