Imports Finisar.SQLite
Imports Utilities.UtilitiesHelper

' The contract picker (003) over a Masters.db built from the shipped Masters.sql plus three ACME
' stock options: a user picks OPTSTK, types ACME and tabs on; the expiries of ACME come up, and
' after an expiry is picked and left, its strikes and option types and the contract's token.
Public Class ContractSelectorTests

    <Fact>
    Public Sub ListsTheExpiriesAndThenTheStrikesOfASymbol()
        Dim lstrDatabase As String = Path.Combine(Path.GetTempPath(), "Masters_" & Guid.NewGuid().ToString("N") & ".db")
        Using lobjConnection As New SQLiteConnection("Data Source=" & lstrDatabase & ";New=True;Compress=True;Synchronous=False")
            lobjConnection.Open()
            Dim lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
            lobjCommand.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "005_OrderEntry", "data", "Masters.sql")) &
                "INSERT INTO Contracts VALUES (36001, 36001, 'OPTSTK', 'ACME', 1608940800, '26-Dec-2030', 100000, 'CA', 500, 5, 'ACME 26DEC2030 1000 CA', '', '', 1001, 3);" &
                "INSERT INTO Contracts VALUES (36002, 36002, 'OPTSTK', 'ACME', 1608940800, '26-Dec-2030', 105000, 'PA', 500, 5, 'ACME 26DEC2030 1050 PA', '', '', 1001, 4);" &
                "INSERT INTO Contracts VALUES (36003, 36003, 'OPTSTK', 'ACME', 1611964800, '30-Jan-2031', 110000, 'CA', 500, 5, 'ACME 30JAN2031 1100 CA', '', '', 1001, 5);"
            lobjCommand.ExecuteNonQuery()
            ' As the program does after login: the masters connection, then each exchange and market.
            UtilityScript.MastersConnection = lobjConnection
            UtilityScript.GetInstance.InitializeUtilityScrip()
            UtilityScript.GetInstance.Initialize(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)
            Try
                Using lobjForm As New Form(), lobjSelector As New ContractSelector.ContractSelector(), lobjNext As New TextBox()
                    lobjForm.Controls.Add(lobjSelector)
                    lobjNext.Top = 60
                    lobjForm.Controls.Add(lobjNext)
                    lobjForm.Show()
                    lobjSelector.SetExchangeMarket(Constants.General.EX_NORVEVO_VALUE, Constants.General.MKT_DERIVATIVE_VALUE)

                    lobjSelector.InstrumentName = "OPTSTK"
                    lobjSelector.SetFocusToSymbol()
                    lobjSelector.Symbol = "ACME"
                    lobjNext.Focus()
                    Application.DoEvents()
                    Assert.Equal({"26-Dec-2030", "30-Jan-2031"}, lobjSelector.ExpiryDates)

                    lobjSelector.ExpiryDate = "26-Dec-2030"
                    lobjSelector.SetFocusToSymbol()
                    lobjSelector.SelectNextControl(lobjSelector.ActiveControl, True, True, True, False)
                    lobjNext.Focus()
                    Application.DoEvents()
                    Assert.Equal({"1000", "1050"}, lobjSelector.StrikePrices)
                    Assert.Equal("CA", lobjSelector.OptionType)
                    Assert.Equal(36001, lobjSelector.CurrentToken)
                End Using
            Finally
                UtilityScript.GetInstance.DisConnectSQLLiteMasters()
                File.Delete(lstrDatabase)
            End Try
        End Using
    End Sub

End Class
