' Builds clsTickerData from the fields of a ticker reply and checks the symbol, line, price and
' arrow text the ticker shows for them.
Imports Ticker

Public Class TickerTests

    ''' <summary>One record of the ticker servlet's reply, as the main window's poll assigns it.</summary>
    Private Shared Function Item(ParamArray parrFields() As String) As clsTickerData
        Dim lobjItem As New clsTickerData()
        ' AssignData takes the fields in reply order, as listed in the test below.
        lobjItem.AssignData = parrFields
        Return lobjItem
    End Function

    <Fact>
    Public Sub ReplyRecordBecomesTheTickerText()
        ' LogTime|Symbol|Series|InstName|StrikePrice|ExpDate|OptionType|LTQ|LTP|PlusMinus
        Dim lobjOption As clsTickerData = Item("10:15", "NIFTY", "", "OPTIDX", "5000", "29MAR2012", "CE", "50", "101.5", "+")
        ' An option's symbol is InstName, Symbol, ExpDate, StrikePrice and OptionType;
        ' DisplayString adds LTQ and LTP.
        Assert.Equal("OPTIDX NIFTY 29MAR2012 5000 CE", lobjOption.DisplaySymbol)
        Assert.Equal("OPTIDX NIFTY 29MAR2012 5000 CE 50 101.5", lobjOption.DisplayString)
        Assert.Equal(" 101.5", lobjOption.DisplayLTP)
        Assert.Equal(ChrW(&H25B2) & " ", lobjOption.DisplayArrow)

        ' With no instrument fields, the symbol is just Symbol and Series.
        Dim lobjEquity As clsTickerData = Item("10:15", "ACC", "EQ", "", "", "", "", "10", "990", "-")
        Assert.Equal("ACC EQ", lobjEquity.DisplaySymbol)
        Assert.Equal(ChrW(&H25BC) & " ", lobjEquity.DisplayArrow)
        ' "+" gives an up triangle, "-" a down triangle and an empty field a circle, each followed
        ' by a space.
        Assert.Equal(ChrW(&H25CF) & " ", Item("10:15", "ACC", "EQ", "", "", "", "", "10", "990", "").DisplayArrow)
    End Sub

End Class
