' Keeps per-instrument default DQ, QTY, PRICE and PROTPER values in a user-specific SQL Server
' table and mirrors them in the shared Hashtable mobjScripWiseOrdSett, keyed by
' "token^exchange^market". readScripWiseOrdSetttings fills the cache, calling OpenTable first,
' which creates the table when it is missing. saveOrderSettings first writes new values into the
' cache through checkForExists, then issues an UPDATE for a known key or an INSERT for a new one,
' restoring the cache if the update throws. Every statement takes its values through addParameter.
Imports Utilities
Imports System.Data.SqlClient


Public Class DefaultOrderSettings
    Private Shared TABLE_NAME As String = "ScripWiseOrderValues"
    ''' <summary>
    ''' Set only by OpenTable, and only when it has to create the table.
    ''' </summary>
    Public Shared mblnIsTblExists As Boolean = False

    ''' <summary>
    ''' Values are boxed structOrdValues; keys are Token for equities or Id for contracts, then
    ''' ExchangeId and MarketId, joined by "^".
    ''' </summary>
    Public Shared mobjScripWiseOrdSett As New Hashtable
    ''' <summary>
    ''' One cached row; token holds the composite key and dispexpdt maps to the expirydate column.
    ''' </summary>
    Public Structure structOrdValues
        Public token As String
        Public symbol As String
        Public series As String
        Public scripname As String
        Public instName As String
        Public dispexpdt As String
        Public DQ As String
        Public QTY As String
        Public PRICE As String
        Public PROTPER As String
    End Structure
    ''' <summary>
    ''' Builds the CREATE TABLE text and hands it to LocalDbUtilitySQL; any exception is logged and
    ''' reported as False.
    ''' </summary>
    Public Shared Function createTable(ByRef pobjConnection As SqlClient.SqlConnection, ByRef plngUserIdForConnection As Long) As Boolean
        Try
            Dim objSBCreateTable As New System.Text.StringBuilder
            objSBCreateTable.Append("create table ").Append(TABLE_NAME).Append(" ( ")

            objSBCreateTable.Append("tokenkey varchar(50), ")
            objSBCreateTable.Append("symbol varchar(50), ")
            ' series and scripname are filled only for equity rows, and instName and expirydate
            ' only for contract rows, so these four columns allow NULL.
            objSBCreateTable.Append("series varchar(10) null, ")
            objSBCreateTable.Append("scripname varchar(100) null, ")

            ''F &O symbol  addition
            objSBCreateTable.Append("instName varchar(50) null, ")
            objSBCreateTable.Append("expirydate varchar(50) null, ")
            ''F &O symbol  addition

            objSBCreateTable.Append("defaultDQ varchar(10), ")
            objSBCreateTable.Append("defaultQTY varchar(10), ")
            objSBCreateTable.Append("defaultPrice varchar(20), ")
            objSBCreateTable.Append("defaultProtPer varchar(10) ) ")


            LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, objSBCreateTable.ToString(), _
                                                  "UserScreenFields_Express", TABLE_NAME)
            Return True
        Catch ex As System.Exception
            Debug.WriteLine("Error while creating ScripWiseOrderValues table " & ex.Message.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves defaults for one instrument: updates an existing cache entry and row, or inserts a new
    ''' row and cache entry.
    ''' </summary>
    Public Shared Function saveOrderSettings(ByRef pobjConnection As SqlClient.SqlConnection, ByVal pobjScript As IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, _
                                             ByVal pstrPrice As String, ByVal pstrProtPer As String) As Boolean
        Dim objPrevSett As Hashtable = Nothing
        ' The clone is taken before checkForExists because that call overwrites the cached entry;
        ' it stores a new boxed value under the key rather than changing the old one, so the
        ' shallow clone still holds the old values for the rollback below.
        If Not mobjScripWiseOrdSett Is Nothing Then objPrevSett = CType(mobjScripWiseOrdSett.Clone(), Hashtable)
        If checkForExists(pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer) = True Then
            Try
                updateOrderSettings(pobjConnection, pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer)
            Catch ex As System.Exception
                Debug.WriteLine("Error while updating ScripWiseOrderValues " & ex.Message)
                mobjScripWiseOrdSett = objPrevSett
                Return False
            End Try
            Return True
        End If

        Dim objCmd As SqlCommand
        Try

            Dim objRowValue As New structOrdValues

            Dim objsb As New System.Text.StringBuilder
            Dim key As String
            ' The equity branch casts to Security, keys on Token and inserts series and scripname;
            ' the other branch casts to Contract, keys on Id and inserts instName and expirydate.
            If pobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                Dim objSec As Security
                objSec = pobjScript
                key = objSec.Token & "^" & objSec.ExchangeId & "^" & objSec.MarketId
                objRowValue.token = key
                objRowValue.symbol = objSec.Symbol
                objRowValue.series = objSec.Series
                objRowValue.scripname = objSec.Name
                objRowValue.instName = ""
                objRowValue.dispexpdt = ""
                objsb.Append("insert into ").Append(TABLE_NAME).Append("( tokenkey,symbol,series,scripname,defaultDQ,defaultQTY,defaultPrice,defaultProtPer )")
                objsb.Append(" Values ( ")
                objsb.Append("@tokenkey").Append(" , ")
                objsb.Append("@symbol , @series").Append(" , @scripname , ")

                objsb.Append("@defaultDQ , @defaultQTY,")
                objsb.Append("@defaultPrice , @defaultProtPer )")
            Else
                Dim objCon As Contract
                objCon = pobjScript
                key = objCon.Id & "^" & objCon.ExchangeId & "^" & objCon.MarketId
                objRowValue.token = key
                objRowValue.symbol = objCon.Symbol
                objRowValue.series = ""
                objRowValue.scripname = ""
                objRowValue.instName = objCon.InstrumentName
                objRowValue.dispexpdt = objCon.DisplayExpiryDate
                objsb.Append("INSERT INTO ").Append(TABLE_NAME).Append("( tokenkey,symbol,instName,expirydate,defaultDQ,defaultQTY,defaultPrice,defaultProtPer )")
                objsb.Append(" Values ( ")
                objsb.Append("@tokenkey").Append(" , ")
                objsb.Append("@symbol").Append(" , @instName , @expirydate, ")

                objsb.Append("@defaultDQ,@defaultQTY,")
                objsb.Append("@defaultPrice,@defaultProtPer )")
            End If

            LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, "UserScreenFields_Express", Application.StartupPath, "")
            objCmd = pobjConnection.CreateCommand()
            objCmd.CommandText = objsb.ToString
            ' All ten parameters are added to either statement, though each names only eight of
            ' them.
            addParameter(objCmd, "@tokenkey", key)
            addParameter(objCmd, "@symbol", objRowValue.symbol)
            addParameter(objCmd, "@series", objRowValue.series)
            addParameter(objCmd, "@scripname", objRowValue.scripname)
            addParameter(objCmd, "@instName", objRowValue.instName)
            addParameter(objCmd, "@expirydate", objRowValue.dispexpdt)
            addParameter(objCmd, "@defaultDQ", pstrDQ)
            addParameter(objCmd, "@defaultQTY", pstrQTY)
            addParameter(objCmd, "@defaultPrice", pstrPrice)
            addParameter(objCmd, "@defaultProtPer", pstrProtPer)
            objCmd.ExecuteNonQuery()

            ' The cache gets the row only after ExecuteNonQuery succeeds, so a failed insert
            ' leaves it unchanged.
            If mobjScripWiseOrdSett IsNot Nothing Then
                objRowValue.DQ = pstrDQ
                objRowValue.QTY = pstrQTY
                objRowValue.PRICE = pstrPrice
                objRowValue.PROTPER = pstrProtPer

                If mobjScripWiseOrdSett.ContainsKey(key) = False Then mobjScripWiseOrdSett.Add(key, objRowValue)
            End If

        Catch ex As System.Exception
            Debug.WriteLine("Error while inserting into ScripWiseOrderValues " & ex.Message)
            Return False
        Finally
            ' objCmd is Nothing when the failure came before CreateCommand, hence the check.
            If Not objCmd Is Nothing Then
                objCmd.Dispose()
            End If
        End Try
        Return True

    End Function
    ''' <summary>
    ''' Rewrites only the four default columns of the row whose tokenkey matches; symbol and the
    ''' descriptive columns stay as inserted, and a key with no row updates nothing without raising
    ''' an error.
    ''' </summary>
    Private Shared Sub updateOrderSettings(ByRef pobjConnection As SqlClient.SqlConnection, ByVal pobjScript As IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, _
                                           ByVal pstrPrice As String, ByVal pstrProtPer As String)
        Dim objCmd As SqlCommand
        Try


            Dim objsb As New System.Text.StringBuilder
            Dim key As String
            If pobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                Dim objSec As Security
                objSec = pobjScript
                key = objSec.Token & "^" & objSec.ExchangeId & "^" & objSec.MarketId
            Else
                Dim objCon As Contract
                objCon = pobjScript
                key = objCon.Id & "^" & objCon.ExchangeId & "^" & objCon.MarketId

            End If

            objsb.Append("UPDATE ").Append(TABLE_NAME).Append(" SET ")
            objsb.Append("defaultDQ =").Append("@defaultDQ").Append(",")
            objsb.Append("defaultQTY =").Append("@defaultQTY").Append(",")
            objsb.Append("defaultPrice =").Append("@defaultPrice").Append(",")
            objsb.Append("defaultProtPer =").Append("@defaultProtPer")
            objsb.Append(" WHERE tokenkey =").Append("@tokenkey")

            LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, "UserScreenFields_Express", Application.StartupPath, "")
            objCmd = pobjConnection.CreateCommand()
            objCmd.CommandText = objsb.ToString
            addParameter(objCmd, "@defaultDQ", pstrDQ)
            addParameter(objCmd, "@defaultQTY", pstrQTY)
            addParameter(objCmd, "@defaultPrice", pstrPrice)
            addParameter(objCmd, "@defaultProtPer", pstrProtPer)
            addParameter(objCmd, "@tokenkey", key)
            objCmd.ExecuteNonQuery()


        Catch ex As System.Exception
            ' Rethrows so saveOrderSettings can restore its cache snapshot.
            Throw
        Finally
            If Not objCmd Is Nothing Then
                objCmd.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' pstrKey must use the same "token^exchange^market" form as the cache; the entry is removed
    ''' only after the DELETE runs, and an exception from either step is discarded.
    ''' </summary>
    Public Shared Sub deleteOrdsetttingForScrip(ByRef pobjcoon As SqlClient.SqlConnection, ByVal pstrKey As String)
        Dim objCmd As SqlCommand
        Try
            Dim objsb As New System.Text.StringBuilder
            objsb.Append("DELETE ").Append(" FROM ").Append(TABLE_NAME).Append(" WHERE tokenkey =").Append("@tokenkey")
            LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjcoon, gobjUtilityLoginDetails.UserId, "UserScreenFields_Express", Application.StartupPath, "")
            objCmd = pobjcoon.CreateCommand()
            objCmd.CommandText = objsb.ToString
            addParameter(objCmd, "@tokenkey", pstrKey)
            objCmd.ExecuteNonQuery()
            If mobjScripWiseOrdSett IsNot Nothing Then
                If mobjScripWiseOrdSett.ContainsKey(pstrKey) = True Then
                    mobjScripWiseOrdSett.Remove(pstrKey)
                End If
            End If

        Catch ex As System.Exception
        Finally
            If Not objCmd Is Nothing Then
                objCmd.Dispose()
            End If
        End Try

    End Sub

    Private Shared Sub addParameter(ByVal pobjCmd As SqlCommand, ByVal pstrName As String, ByVal pstrValue As String)
        ' Keeps every parameter a string, so columns receive "" rather than no value.
        If pstrValue Is Nothing Then pstrValue = ""
        pobjCmd.Parameters.AddWithValue(pstrName, pstrValue)
    End Sub

    ''' <summary>
    ''' Returns True when the key is cached, after storing the new values in that entry; returns
    ''' False when the key is absent or the lookup throws, and also when mobjScripWiseOrdSett is
    ''' Nothing, since the function then ends without a Return and yields the default False.
    ''' </summary>
    Private Shared Function checkForExists(ByVal pobjScript As IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, _
                                             ByVal pstrPrice As String, ByVal pstrProtPer As String) As Boolean
        Try
            Dim objRowValue As structOrdValues
            Dim key As String
            If pobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                Dim objSec As Security
                objSec = pobjScript
                key = objSec.Token & "^" & objSec.ExchangeId & "^" & objSec.MarketId
            Else
                Dim objCon As Contract
                objCon = pobjScript
                key = objCon.Id & "^" & objCon.ExchangeId & "^" & objCon.MarketId
            End If

            If mobjScripWiseOrdSett IsNot Nothing Then

                If mobjScripWiseOrdSett.ContainsKey(key) = True Then
                    objRowValue = mobjScripWiseOrdSett(key)
                    objRowValue.DQ = pstrDQ
                    objRowValue.QTY = pstrQTY
                    objRowValue.PRICE = pstrPrice
                    objRowValue.PROTPER = pstrProtPer
                    mobjScripWiseOrdSett(key) = objRowValue
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Returns True when the table already exists or was just created, and False when the
    ''' connection is Nothing after opening or an error is logged.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "UserScreenFields_Express", Application.StartupPath, "")

            If Not pobjConnection Is Nothing Then
                If LocalDbUtilitySQL.DoesTableExist(TABLE_NAME, pobjConnection) = False Then
                    'Creates table userSetting
                    mblnIsTblExists = createTable(pobjConnection, plngUserIdForConnection)
                    Return mblnIsTblExists
                Else
                    Return True
                End If
            End If
            Return False
        Catch ex As System.Exception
            Debug.WriteLine("Error in UserSetting.OpenTable : " & ex.Message)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Loads every row into the cache; the isnull wrappers turn the nullable columns into "" so
    ''' they can be stored as strings.
    ''' </summary>
    Public Shared Sub readScripWiseOrdSetttings(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long)
        Dim objReader As SqlDataReader
        Dim cmdToExecute As SqlClient.SqlCommand
        Dim objRowValue As DefaultOrderSettings.structOrdValues
        Try
            OpenTable(pobjConnection, gobjUtilityLoginDetails.UserId)
            cmdToExecute = pobjConnection.CreateCommand()

            cmdToExecute.CommandText = "SELECT tokenkey,symbol,isnull(series,'') series,isnull(scripname,'') scripname,isnull(instName,'') instName,isnull(expirydate,'') expirydate,defaultDQ,defaultQTY,defaultPrice,defaultProtPer FROM " & TABLE_NAME
            objReader = cmdToExecute.ExecuteReader()
            If objReader.HasRows = True Then
                While objReader.Read()
                    ' objRowValue is reused for each row; adding a structure to the Hashtable
                    ' boxes a copy, so later rows do not change earlier entries.
                    objRowValue.token = objReader.Item("tokenkey")
                    objRowValue.symbol = objReader.Item("symbol")
                    objRowValue.series = objReader.Item("series")
                    objRowValue.scripname = objReader.Item("scripname")
                    objRowValue.instName = objReader.Item("instName")
                    objRowValue.dispexpdt = objReader.Item("expirydate")
                    objRowValue.DQ = objReader.Item("defaultDQ")
                    objRowValue.QTY = objReader.Item("defaultQTY")
                    objRowValue.PRICE = objReader.Item("defaultPrice")
                    objRowValue.PROTPER = objReader.Item("defaultProtPer")

                    ' When a tokenkey repeats, the first row read is kept.
                    If mobjScripWiseOrdSett.ContainsKey(objRowValue.token) = False Then mobjScripWiseOrdSett.Add(objRowValue.token, objRowValue)
                End While

            End If

        Catch ex As Exception
            Debug.WriteLine("Error while reading ScripWiseOrderValues " & ex.Message)
        Finally
            ' The reader is closed even after a failure, and errors are only written to the debug
            ' output.
            If Not objReader Is Nothing Then
                objReader.Close()
            End If
        End Try
    End Sub


End Class
