' Each test sets up what one LDB area needs and calls it directly. LocalDatabase gives every test
' a new SQLite file in the temp folder. On Dispose it removes both that file and the user folder
' the database layer creates under the start-up folder. Start-of-day values and trade messages
' need no database. The user, market-watch and formula tests pass the connection to LDB's own
' calls, and the formula calls keep it after it has been given once.
Imports Finisar.SQLite
Imports Utilities.UtilitiesHelper

' The parts of 024_LDB that run outside LDB mode, over SQLite: the sub-users of the user's
' Transaction database, the start-of-day positions of the net position and MTM screens, and the
' local market watches and formulas (LoadMWFromLocalDb).
Public Class LDBTests

    ''' <summary>A fresh SQLite file, and the user folder the database layer makes beside the runner.</summary>
    Private Class LocalDatabase
        Implements IDisposable
        ''' <summary>
        ''' Mod binds tighter than +, so the id is 800000 plus the process id's last five digits:
        ''' process 123456 gives 823456, below the 900000000 ids of the screen tests.
        ''' </summary>
        Public ReadOnly UserId As Long = 800000 + Process.GetCurrentProcess().Id Mod 100000
        Public Connection As SQLiteConnection
        ''' <summary>
        ''' A GUID in the name keeps each instance's file apart.
        ''' </summary>
        Private ReadOnly mstrFile As String = Path.Combine(Path.GetTempPath(), "LDB_" & Guid.NewGuid().ToString("N") & ".db")

        Public Sub New()
            Connection = New SQLiteConnection("Data Source=" & mstrFile & ";New=True;Compress=True;Synchronous=False")
            Connection.Open()
        End Sub

        Public Sub Execute(ByVal pstrSql As String)
            Dim lobjCommand As SQLiteCommand = Connection.CreateCommand()
            lobjCommand.CommandText = pstrSql
            ' The text is run as given; the tests pass whole scripts or single statements.
            lobjCommand.ExecuteNonQuery()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Connection.Close()
            File.Delete(mstrFile)
            Dim lstrUserFolder As String = System.Windows.Forms.Application.StartupPath & "\" & UserId
            ' The user folder is removed only if the calls under test created it.
            If Directory.Exists(lstrUserFolder) Then Directory.Delete(lstrUserFolder, True)
        End Sub
    End Class

    <Fact>
    Public Sub TradeConfirmationNoticeGivesTheTradeTime()
        ' A stored trade row as SetTrade passes it on: slot 35 is the trade time.
        Dim lstrTrade(51) As String
        ' The expected notice takes 5001 from slot 27 and the time from slot 35; the unfilled
        ' slots stay Nothing.
        lstrTrade(1) = "101" : lstrTrade(2) = "2" : lstrTrade(3) = "1" : lstrTrade(4) = "1" : lstrTrade(11) = "ACME" : lstrTrade(12) = "EQ"
        lstrTrade(19) = CStr(Constants.StockConstants.TRADE_CONFIRMATION) : lstrTrade(22) = "TRADER1" : lstrTrade(23) = "9001" : lstrTrade(24) = "1"
        lstrTrade(25) = "10" : lstrTrade(26) = "123.45" : lstrTrade(27) = "5001" : lstrTrade(30) = "10" : lstrTrade(34) = "10" : lstrTrade(35) = "10:15:02"
        ' The processor's global EMS instance is set before the message is built.
        LDB.PoplulateGlobal.Ems = UtilityEMS.GetInstance
        Dim lobjProcessor As New LDB.TradeMessageProcessor
        lobjProcessor.SetTradeMessage(lstrTrade)
        Assert.Contains("Ord No. : 5001 placed at 10:15:02 Traded : 10", lobjProcessor.GetMessage())
    End Sub

    <Fact>
    Public Sub ClientMasterGivesSubUsersInstitutionalClientsAndUserIds()
        Using lobjDatabase As New LocalDatabase()
            LDB.User.LoginDetails = UtilityLoginDetails.GETInstance()
            ' OpenTable prepares the Users table for this user in the given connection.
            Assert.True(LDB.User.OpenTable(lobjDatabase.Connection, lobjDatabase.UserId, "", True))
            ' A client master reply: id|first name|last name|login id|back-office id.
            Assert.True(New LDB.User().SetUser(lobjDatabase.Connection, lobjDatabase.UserId, "0||2~7|Asha|Rao|asha|ab12~9|Ravi|Iyer|ravi|cd34", 2L, False))
            ' Only user 9 is marked institutional, so exactly one institutional client comes back.
            lobjDatabase.Execute("UPDATE Users SET IS_InstitutionClient = 'Y' WHERE USID = 9")

            Dim lobjUser As New LDB.User
            Assert.True(lobjUser.CheckForUsersWithOwnerId(lobjDatabase.Connection))
            ' SubUsersIds holds the ids as strings in an Object list, in the order 7, 9.
            Assert.Equal(New Object() {"7", "9"}, lobjUser.SubUsersIds.ToArray())
            ' The back-office id was sent as cd34 and comes back upper-cased.
            Assert.Equal("CD34", Assert.Single(lobjUser.InstitutionalClients).BackOfficeId)
            ' Lookup by back-office id is exact: cd34 finds user 9, while the prefix cd3 gives 0
            ' rather than an error.
            Assert.Equal(9L, LDB.User.GetUserId(lobjDatabase.Connection, lobjDatabase.UserId, "cd34"))
            Assert.Equal(0L, LDB.User.GetUserId(lobjDatabase.Connection, lobjDatabase.UserId, "cd3"))
        End Using
    End Sub

    <Fact>
    Public Sub StartOfDayValuesAreKeptPerUserExchangeMarketAndToken()
        ' As a net position row passes them: buy quantity, buy amount, sell amount, sell quantity.
        LDB.StartOfDayPositions.storeSDBSQtyNAmnt("7", "2", "1", "22", 100, 5000, 2100, 40)
        ' Values are stored with string exchange and market ids and read with integers, and both
        ' forms reach the same entry: net quantity 100 - 40 = 60, net amount 2100 - 5000 = -2900.
        Dim lobjValues As LDB.StartOfDayPositions.SDvalues = LDB.StartOfDayPositions.getSDBSQtyNAmnt("7", 2, 1, "22")
        Assert.Equal(60L, lobjValues.SDBuyQuantity - lobjValues.SDSellQuantity)
        Assert.Equal(-2900L, lobjValues.SDSellAmount - lobjValues.SDBuyAmount)
        ' A token never stored gives zero values rather than failing.
        Assert.Equal(0L, LDB.StartOfDayPositions.getSDBSQtyNAmnt("7", 2, 1, "23").SDBuyQuantity)
    End Sub

    <Fact>
    Public Sub LocalMarketWatchIsStoredWithItsTokens()
        Using lobjDatabase As New LocalDatabase()
            ' Both market-watch tables are created here with the full column lists the LDB calls
            ' use.
            lobjDatabase.Execute("CREATE TABLE MarketWatch (MWID int, MWUSID bigint, MWName varchar(50), MWSegmentId int, MWFormat int, MWNoOfLegs int, " &
                "MWSortType int, MWSortFrequency int, MWCreatedBy bigint, MWCreatedAt datetime, MWLastUpdatedBy bigint, MWLastUpdatedAt datetime, " &
                "MWFIELD1 bigint, MWFIELD2 datetime, MWFIELD3 varchar(30), MWFIELD4 varchar(254), MWROWSTATE int, MWType varchar(10), MWAdmin varchar(10))")
            lobjDatabase.Execute("CREATE TABLE MarketWatchTokens (MWTID int, MWTMWID int, MWTRowNo int, MWTLegId int, MWTEXID int, MWTSegmentId int, MWTToken bigint, " &
                "MWNSEToken bigint, MWBSEToken bigint, MWTCreatedBy bigint, MWTCreatedAt datetime, MWTLastUpdatedBy bigint, MWTLastUpdatedAt datetime, " &
                "MWTFIELD1 bigint, MWTFIELD2 datetime, MWTFIELD3 varchar(30), MWTFIELD4 varchar(254), MWTROWSTATE int)")

            Dim lobjMarketWatch As New LDB.LocalMarketWatch.MarketWatch With {.UserId = 7, .Name = "Banks", .NoOfLegs = 2}
            ' AddMarketWatch fills in the watch's Id, which the token then refers to.
            Assert.True(LDB.LocalMarketWatch.MarketWatch.AddMarketWatch(lobjDatabase.Connection, lobjMarketWatch))
            Dim lobjTokens As New LDB.LocalMarketWatch.MarketWatchTokensCollection
            lobjTokens.Add(New LDB.LocalMarketWatch.MarketWatchToken With {.MarketWatchId = lobjMarketWatch.Id, .RowNumber = 0, .LegId = 1, .ExchangeId = 2, .SegmentId = 1, .Token = 22})
            Assert.True(LDB.LocalMarketWatch.MarketWatchToken.AddTokens(lobjDatabase.Connection, lobjTokens))

            Dim lobjStored As LDB.LocalMarketWatch.MarketWatch = LDB.LocalMarketWatch.MarketWatch.GetMarketWatches(lobjDatabase.Connection, 7)(lobjMarketWatch.Id)
            ' The name comes back upper-cased.
            Assert.Equal("BANKS", lobjStored.Name)
            Assert.Equal(2, lobjStored.NoOfLegs)
            ' The token is looked up by the values it was added with: leg 1, token 22 and row 0.
            Dim lobjToken As LDB.LocalMarketWatch.MarketWatchToken = LDB.LocalMarketWatch.MarketWatchToken.GetTokens(lobjDatabase.Connection, lobjStored.Id)(1, 22, 0)
            Assert.Equal(2, lobjToken.ExchangeId)
        End Using
    End Sub

    <Fact>
    Public Sub FormulasAreAddedEditedAndDeletedPerBackOfficeId()
        Using lobjDatabase As New LocalDatabase()
            ' Making a FormulaLocal with the connection and user id is what lets the later
            ' EditFormula and GetFormulas calls run with no connection given.
            Dim lobjFormulaLocal As New LDB.FormulaLocal(lobjDatabase.Connection, lobjDatabase.UserId)
            Dim lobjFormula As New MultiLegMW.FormulaData With {.Id = -1, .BackOfficeId = "ab12", .FormulaName = "Spread", .Formula = "L1 - L2", .NoOfLegs = 3, .CreatedBy = 7}
            Assert.True(LDB.FormulaLocal.ADDFormula(lobjDatabase.Connection, lobjFormula))
            ' The Id goes from -1 to 1: the add assigns the first id.
            Assert.Equal(1, lobjFormula.Id)

            lobjFormula.Formula = "L2 - L1"
            Assert.True(LDB.FormulaLocal.EditFormula(Nothing, lobjFormula))
            ' Stored as ab12, found as AB12.
            Dim lobjStored As MultiLegMW.FormulaData = CType(Assert.Single(LDB.FormulaLocal.GetFormulas(, "AB12")), MultiLegMW.FormulaData)
            Assert.Equal("Spread", lobjStored.FormulaName)
            Assert.Equal("L2 - L1", lobjStored.Formula)
            Assert.Equal(3, lobjStored.NoOfLegs)
            ' Another back-office id sees none of the formulas.
            Assert.Empty(LDB.FormulaLocal.GetFormulas(lobjDatabase.Connection, "CD34"))

            ' Deletion is by formula id.
            Assert.True(LDB.FormulaLocal.DeleteFormula(lobjDatabase.Connection, 1))
            Assert.Empty(LDB.FormulaLocal.GetFormulas(lobjDatabase.Connection, "AB12"))
        End Using
    End Sub

    <Fact>
    Public Sub LocalWatchWithAnOddTokenCountKeepsTheTokenOfItsLastRow()
        Using lobjDatabase As New LocalDatabase()
            ' The user-screen script supplies the market-watch tables, which this test does not
            ' create itself.
            lobjDatabase.Execute(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "005_OrderEntry", "data", "UserScreenFields.sql")))
            Dim lobjMarketWatch As New LDB.LocalMarketWatch.MarketWatch With {.UserId = 7, .Name = "Pairs", .NoOfLegs = 2}
            Assert.True(LDB.LocalMarketWatch.MarketWatch.AddMarketWatch(lobjDatabase.Connection, lobjMarketWatch))
            ' Five tokens over two legs: rows 0 and 1 full, row 2 with its first leg only.
            Dim lobjTokens As New LDB.LocalMarketWatch.MarketWatchTokensCollection
            For lintIndex As Integer = 0 To 4
                ' Row is the index \ 2 and leg the index Mod 2, so tokens 21 to 25 land at (0,0),
                ' (0,1), (1,0), (1,1) and (2,0).
                lobjTokens.Add(New LDB.LocalMarketWatch.MarketWatchToken With {.MarketWatchId = lobjMarketWatch.Id, .RowNumber = lintIndex \ 2, .LegId = lintIndex Mod 2, .ExchangeId = 2, .SegmentId = 1, .Token = 21 + lintIndex})
            Next
            Assert.True(LDB.LocalMarketWatch.MarketWatchToken.AddTokens(lobjDatabase.Connection, lobjTokens))

            Dim lobjController As New LDB.LocalMarketWatch.MarketWatchController(lobjDatabase.UserId, lobjDatabase.Connection, lobjMarketWatch.Id)
            ' Three rows: the odd fifth token still makes a row of its own.
            Assert.Equal(3, lobjController.MWTokensRowWise.Length)
            ' Row 2 has only its first leg, token 25.
            Assert.Equal(25, lobjController.MWTokensRowWise(2)(0).Token)
        End Using
    End Sub

End Class
