' Keeps a per-user Users table in a local SQLite database and the sub-user data read from it.
' OpenTable opens the user-specific database and creates the table, with indexes on login id and
' back office id, the first time it is missing. SetUser turns a delimited user stream into INSERT
' or UPDATE statements, choosing by the sub-user ids in the shared login details, which
' ClearAllUsers resets after deleting every row. CheckForUsersWithOwnerId fills four instance
' lists, one entry per row, and FetchUsersForSmartSearch runs a prefix search returning
' UserDetails. GetMAXUserIdUnderThisOwner reports the highest stored id.
Option Strict Off
Option Explicit On 
Imports Constants.UserBean
Imports Constants.UserSettings
Imports Utilities
Imports System.Text
Public Class User

    ''' <summary>
    ''' Set only in SetUser's Catch block and never reset, so after a later successful call it still
    ''' holds the last failure message.
    ''' </summary>
    Private mstrErrorMessage As String
    ''' <summary>
    ''' Shared by every User instance and assigned through LoginDetails; SetUser reads its
    ''' SubUserIds and ClearAllUsers sets them to Nothing, so it must be assigned before either is
    ''' called or the member access raises an exception inside their Try blocks.
    ''' </summary>
    Private Shared mobjUserLoginDetails As UtilitiesHelper.UtilityLoginDetails
    ''' <summary>
    ''' CheckForUsersWithOwnerId appends to this list and the three below together for each row, so
    ''' the same index in each list refers to the same Users row as long as they are only filled
    ''' there.
    ''' </summary>
    Private mobjSubUsersBackOfficeIds As New ArrayList
    ' Store the Login Ids of the sub users.
    'This is required to identify the orders which did not originate in this application.
    'Will be used by the Grid Order book and the Grid Position Book to display the 
    ' The Login Id for Such Orders.
    Private mobjSubUsersLoginIds As New ArrayList

    'Maintain seperate variable to fill the array for Login Id.

    Private mobjSubUsersSmartDetailWithName As New ArrayList
    'This is an array list of type UserDetails.
    'This will be used by the highly dynamic Smart control.
    'This holds the name, the Login Id,the BackOffice Id.
    Private mobjSubUsersIds As New ArrayList

    ''' <summary>
    ''' Nothing to initialise here; the four lists are created by their field initialisers.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' The getter returns the live list, so a caller holding it sees rows that
    ''' CheckForUsersWithOwnerId adds later; the setter swaps the list that later loads append to.
    ''' </summary>
    Public Property SubUsersBackOfficeIds() As ArrayList
        Get
            Return mobjSubUsersBackOfficeIds
        End Get
        Set(ByVal Value As ArrayList)
            mobjSubUsersBackOfficeIds = Value
        End Set
    End Property
    Public Property SubUsersLoginIds() As ArrayList
        Get
            Return mobjSubUsersLoginIds
        End Get
        Set(ByVal Value As ArrayList)
            mobjSubUsersLoginIds = Value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other lists, this one holds UserDetails objects rather than single values.
    ''' </summary>
    Public Property SubUserDetailsForSmartSearch() As ArrayList
        Get
            Return mobjSubUsersSmartDetailWithName
        End Get
        Set(ByVal Value As ArrayList)
            mobjSubUsersSmartDetailWithName = Value
        End Set
    End Property
    ''' <summary>
    ''' Ids are stored as strings because CheckForUsersWithOwnerId converts each with CStr before
    ''' adding it.
    ''' </summary>
    Public Property SubUsersIds() As ArrayList
        Get
            Return mobjSubUsersIds
        End Get
        Set(ByVal Value As ArrayList)
            mobjSubUsersIds = Value
        End Set
    End Property
    ''' <summary>
    ''' Shared, so assigning it changes the login details seen by every instance and by the shared
    ''' ClearAllUsers.
    ''' </summary>
    Public Shared Property LoginDetails() As UtilitiesHelper.UtilityLoginDetails
        Get
            Return mobjUserLoginDetails
        End Get
        Set(ByVal pobjValue As UtilitiesHelper.UtilityLoginDetails)
            mobjUserLoginDetails = pobjValue

        End Set
    End Property
    ''' <summary>
    ''' Returns Nothing until a SetUser call has failed.
    ''' </summary>
    Public ReadOnly Property ErrorMessage() As String
        Get
            Return mstrErrorMessage
        End Get
    End Property
    ''' <summary>
    ''' Zero-based column positions, with size giving the count of nine columns; the builders store
    ''' each column at its value plus one, for example USLoginId 1 goes to slot 2 and
    ''' USIs_InstitutionClient 8 to slot 9, leaving slot 0 empty.
    ''' </summary>
    Enum USERS
        USId
        USLoginId
        USBackOfficeID
        USFirstName
        USLastName
        USStatus
        UsType
        USCreatedAt
        USIs_InstitutionClient
        size
    End Enum

    ''' <summary>
    ''' The order here matches the field order that SetUser reads from a user stream: 0 id, 1 first
    ''' name, 2 last name, 3 login id, 4 back office id.
    ''' </summary>
    Private Enum UserMsg
        UsId
        FirstName
        LastName
        LoginId
        BackOfficeId
        USStatus
        UsType
        USCreatedAt
        USIs_InstitutionClient
        SIZE
    End Enum
    ''' <summary>
    ''' pobjConnection is ByRef so the connection opened for the given user id goes back to the
    ''' caller. True means the Users table already existed or was just created; False means no
    ''' connection was opened, creation failed or an exception was caught.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, False)
            If Not pobjConnection Is Nothing Then
                If LocalDbUtility.DoesTableExist(Constants.General.TABLE_USERS, pobjConnection) = False Then
                    ' The table, and its indexes, are created only on the first open that finds it
                    ' missing.
                    Return CreateTable(pobjConnection, plngUserIdForConnection)
                Else
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Debug.WriteLine("Error in CreateTable : " + ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the nine column definitions, asks LocalDbUtility for the CREATE statement and creates
    ''' the table, then adds indexes on the login id and back office id columns that
    ''' FetchUsersForSmartSearch filters on.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        ' Bounds 0 to 9 give ten slots; slot 0 stays unset because every definition is written at
        ' its USERS value plus one.
        Dim pstrColNames(9) As String
        pstrColNames(USERS.USId + 1) = Constants.UserBean.f_Id & " long NOT  NULL"
        pstrColNames(USERS.USLoginId + 1) = Constants.UserBean.f_LoginId & " varchar(30) NOT  NULL"
        pstrColNames(USERS.USBackOfficeID + 1) = Constants.UserBean.f_BackOfficeId & " varchar(30) NOT  NULL"
        pstrColNames(USERS.USFirstName + 1) = Constants.UserBean.f_FirstName & " varchar(30) NOT  NULL"
        ' Last name is the only name column allowed to be NULL, which is why readers pass it
        ' through GetStringValue while the other names are assigned directly.
        pstrColNames(USERS.USLastName + 1) = Constants.UserBean.f_LastName & " varchar(30) "


        pstrColNames(USERS.USStatus + 1) = Constants.UserBean.f_Status & " varchar(30) "
        pstrColNames(USERS.UsType + 1) = Constants.UserBean.f_Type & " varchar(30)"
        pstrColNames(USERS.USCreatedAt + 1) = Constants.UserBean.f_CreatedAt & " varchar(30)"

        ' Named by a literal rather than a UserBean constant; the insert and update builders use
        ' the same literal, and the smart search compares this single-character column with 'Y' or
        ' 'N'.
        pstrColNames(USERS.USIs_InstitutionClient + 1) = " IS_InstitutionClient varchar(1)"

        Dim pobjCommand As Finisar.SQLite.SQLiteCommand
        Try
            Dim strCreateQuery As String = LocalDbUtility.GetCreateQuery(Constants.General.TABLE_USERS, pstrColNames, USERS.size)
            ' An empty statement means no CREATE query could be built, so False is returned
            ' without touching the database.
            If Not strCreateQuery = "" Then
                ' Indexes are created only once the table creation reports success; if an index
                ' statement throws, the Catch returns False even though the table now exists.
                If LocalDbUtility.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strCreateQuery, Constants.General.DATABASE_TRANSACTION, Constants.General.TABLE_USERS) Then
                    pobjCommand = pobjConnection.CreateCommand()
                    pobjCommand.CommandText = "CREATE INDEX IDX_USLOGINID ON " & Constants.General.TABLE_USERS & "(" & Constants.UserBean.f_LoginId & ")"
                    pobjCommand.ExecuteNonQuery()
                    pobjCommand.CommandText = "CREATE INDEX IDX_USBACKOFFICEID ON " & Constants.General.TABLE_USERS & "(" & Constants.UserBean.f_BackOfficeId & ")"
                    pobjCommand.ExecuteNonQuery()
                    Return True
                Else
                    Return False
                End If
            End If
            Return False
        Catch ex As Exception
            Debug.WriteLine("Error in CreateTable : " + ex.Message)
            Return False
        Finally
            If Not pobjCommand Is Nothing Then pobjCommand = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies the caller's values, indexed by USERS position from 0, into slots shifted by one
    ''' beside their column names and lets LocalDbUtility build the INSERT; for example
    ''' pstrValues(2), the back office id, lands in slot 3 next to f_BackOfficeId.
    ''' </summary>
    Private Shared Function GetInsertQuery(ByRef pstrValues() As String) As String
        Dim pstrColnames(9) As String
        Dim pstrValueList(9) As String

        pstrColnames(USERS.USId + 1) = Constants.UserBean.f_Id
        pstrColnames(USERS.USLoginId + 1) = Constants.UserBean.f_LoginId
        pstrColnames(USERS.USBackOfficeID + 1) = Constants.UserBean.f_BackOfficeId
        pstrColnames(USERS.USFirstName + 1) = Constants.UserBean.f_FirstName
        pstrColnames(USERS.USLastName + 1) = Constants.UserBean.f_LastName
        pstrColnames(USERS.USStatus + 1) = Constants.UserBean.f_Status
        pstrColnames(USERS.UsType + 1) = Constants.UserBean.f_Type

        pstrColnames(USERS.USCreatedAt + 1) = Constants.UserBean.f_CreatedAt
        pstrColnames(USERS.USIs_InstitutionClient + 1) = "IS_InstitutionClient"
        ' The id is written as a numeric literal to match its long column type, while every other
        ' field goes through GetSQLStringValue for the varchar columns.
        pstrValueList(USERS.USId + 1) = LocalDbUtility.GetSQLNumericValue(pstrValues(USERS.USId))
        pstrValueList(USERS.USLoginId + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USLoginId))
        pstrValueList(USERS.USBackOfficeID + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USBackOfficeID))
        pstrValueList(USERS.USFirstName + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USFirstName))
        pstrValueList(USERS.USLastName + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USLastName))
        pstrValueList(USERS.USStatus + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USStatus))
        pstrValueList(USERS.UsType + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.UsType))

        pstrValueList(USERS.USCreatedAt + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USCreatedAt))
        pstrValueList(USERS.USIs_InstitutionClient + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USIs_InstitutionClient))
        Return LocalDbUtility.GetInsertQuery(Constants.General.TABLE_USERS, pstrColnames, pstrValueList, USERS.size)
    End Function

    ''' <summary>
    ''' Same mapping as GetInsertQuery, but builds an UPDATE for the row chosen by the id column.
    ''' </summary>
    Private Shared Function GetUpdateQuery(ByRef pstrValues() As String) As String
        Dim pstrColnames(9) As String
        Dim pstrValueList(9) As String

        pstrColnames(USERS.USId + 1) = Constants.UserBean.f_Id
        pstrColnames(USERS.USLoginId + 1) = Constants.UserBean.f_LoginId
        pstrColnames(USERS.USBackOfficeID + 1) = Constants.UserBean.f_BackOfficeId
        pstrColnames(USERS.USFirstName + 1) = Constants.UserBean.f_FirstName
        pstrColnames(USERS.USLastName + 1) = Constants.UserBean.f_LastName
        pstrColnames(USERS.USStatus + 1) = Constants.UserBean.f_Status
        pstrColnames(USERS.UsType + 1) = Constants.UserBean.f_Type


        pstrColnames(USERS.USCreatedAt + 1) = Constants.UserBean.f_CreatedAt
        pstrColnames(USERS.USIs_InstitutionClient + 1) = "IS_InstitutionClient"
        pstrValueList(USERS.USId + 1) = LocalDbUtility.GetSQLNumericValue(pstrValues(USERS.USId))
        pstrValueList(USERS.USLoginId + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USLoginId))
        pstrValueList(USERS.USBackOfficeID + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USBackOfficeID))
        pstrValueList(USERS.USFirstName + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USFirstName))
        pstrValueList(USERS.USLastName + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USLastName))
        pstrValueList(USERS.USStatus + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USStatus))
        pstrValueList(USERS.UsType + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.UsType))

        pstrValueList(USERS.USCreatedAt + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USCreatedAt))
        pstrValueList(USERS.USIs_InstitutionClient + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USIs_InstitutionClient))
        ' USERS.USId + 1 is slot 1, which marks the id column as the one that selects the row to
        ' update.
        Return LocalDbUtility.GetUpdateQuery(Constants.General.TABLE_USERS, pstrColnames, pstrValueList, USERS.USId + 1, USERS.size)
    End Function

    ''' <summary>
    ''' Empties the Users table on the given connection and clears the shared sub-user ids, so the
    ''' next SetUser inserts every row instead of updating; the instance lists are not touched and
    ''' errors are only written to the debug output.
    ''' </summary>
    Public Shared Sub ClearAllUsers(ByVal pobjConnection As Finisar.SQLite.SQLiteConnection)
        Try
            Dim pobjDeleteCommand As New Finisar.SQLite.SQLiteCommand
            pobjDeleteCommand = pobjConnection.CreateCommand()
            pobjDeleteCommand.CommandText = "Delete from Users"
            pobjDeleteCommand.ExecuteNonQuery()
            ' Runs after the delete, so if the login details are Nothing the rows are already gone
            ' when the exception is caught.
            mobjUserLoginDetails.SubUserIds = Nothing
        Catch ex As Exception
            Debug.WriteLine("Error while Clearing users")
        End Try
    End Sub

    ''' <summary>
    ''' This function would return data from Users table associated the owner
    ''' </summary>
    ''' <param name="pobjConnection">Connection to the LocalData.db file</param>
    ''' <returns>True, if the data request is processed without any exception.
    '''          False, if thre is any exception during the process. </returns>
    Public Function CheckForUsersWithOwnerId(ByVal pobjConnection As Finisar.SQLite.SQLiteConnection) As Boolean
        ' Declared outside the Try so the Finally block can still close the reader.
        Dim pDblreader As Finisar.SQLite.SQLiteDataReader
        ' Becomes True only once a row has been read, so an empty or missing table both give
        ' False.
        Dim pblnSubUsersCreated As Boolean = False
        Try
            If LocalDbUtility.DoesTableExist(Constants.General.TABLE_USERS, pobjConnection) Then
                Dim s As String
                ' The Item(0) to Item(4) reads below depend on this column order: id, login id,
                ' back office id, first name, last name.
                s = "SELECT UsId,USLOGINID,USBackOfficeId,USFirstName,USLastName FROM " & Constants.General.TABLE_USERS
                Dim pobjCommand As Finisar.SQLite.SQLiteCommand
                pobjCommand = pobjConnection.CreateCommand()
                pobjCommand.CommandText = s
                pDblreader = pobjCommand.ExecuteReader()
                ' The local variable is declared again to create a new object.
                ' So that instead of storing a reference to the same object.
                ' In clear all Lists the local variable would be assigned a null value.
                ' And if there is a refernce in local list that veriable also would be cleared
                ' Since is refered in the clear all list.
                ' Hence declare it again to instantiate a new object.
                Dim lobjTemporaryUserDetails As UserDetails
                ' The lists are never cleared first, so calling this twice on the same instance
                ' adds every row a second time.
                While pDblreader.Read
                    lobjTemporaryUserDetails = New UserDetails
                    ' Option Strict Off lets reader values be assigned without explicit
                    ' conversion.
                    lobjTemporaryUserDetails.UserId = pDblreader.Item(0)
                    lobjTemporaryUserDetails.LoginId = pDblreader.Item(1)
                    lobjTemporaryUserDetails.BackOfficeId = pDblreader.Item(2)
                    lobjTemporaryUserDetails.FirstName = pDblreader.Item(3)
                    lobjTemporaryUserDetails.LastName = LocalDbUtility.GetStringValue(pDblreader.Item(4))
                    'This configuration has been added to test the Smart Control with the same constraints and a 
                    'global object is available for that
                    mobjSubUsersIds.Add(CStr(pDblreader.Item(0)))
                    ' Back office and login ids are added as the reader returns them, while the id
                    ' list gets CStr of the id.
                    mobjSubUsersBackOfficeIds.Add(pDblreader.Item(2))
                    mobjSubUsersSmartDetailWithName.Add(lobjTemporaryUserDetails)
                    mobjSubUsersLoginIds.Add(pDblreader.Item(1))
                    pblnSubUsersCreated = True
                End While
            End If
            ' On success the result only says whether any row was found.
            Return pblnSubUsersCreated
        Catch ex As Exception
            Debug.WriteLine("Error while fetching users from the database.. ")
            ' Rows read before the exception stay in the lists, and the result still says whether
            ' at least one was read.
            Return pblnSubUsersCreated
        Finally
            ' Reads any remaining rows before Close, both after success and after an exception.
            If Not pDblreader Is Nothing AndAlso Not pDblreader.IsClosed Then
                While pDblreader.Read
                End While
                pDblreader.Close()
            End If
            pDblreader = Nothing
        End Try
    End Function


    ''' <summary>
    ''' This function would give a query to fetch user details. And it would be used by 
    ''' the Smart control to establish the connection.
    ''' </summary>
    ''' <param name="pobjConnection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FetchUsersForSmartSearch( _
    ByVal pobjConnection As Finisar.SQLite.SQLiteConnection, _
    ByVal pstrCharactersPressed As String, _
    Optional ByVal pblnSearch_InstitutionalClients As Boolean = False, _
    Optional ByVal pblnCheckInstitutionalFlag As Boolean = False) As UserDetails()

        ' Reader and command live outside the Try so the Finally block can reach the reader.
        Dim pDblreader As Finisar.SQLite.SQLiteDataReader
        Dim pobjCommand As Finisar.SQLite.SQLiteCommand
        Dim larrUserListDetails As New ArrayList
        ' Keys are UserDetails.ToString text; a row whose text matches one already kept is
        ' skipped, so what counts as a duplicate depends on that ToString.
        Dim lhashUserList As New Hashtable
        Dim lstrTempString As String

        Dim lobjTemporaryUserDetails As UserDetails
        Try
            Dim lstrQuery As New StringBuilder
            If LocalDbUtility.DoesTableExist(Constants.General.TABLE_USERS, pobjConnection) Then

                ' Doubling single quotes lets the typed text sit inside a quoted SQL literal; for
                ' example O'N becomes O''N and the filter reads like 'O''N%'.
                lstrTempString = Replace(pstrCharactersPressed, "'", "''")

                ' The trailing % makes this a prefix match: typing AB finds back office ids
                ' starting with AB.
                lstrQuery.Append(" Select UsId,USLOGINID,USBackOfficeId,USFirstName,USLastName  from Users where UsBackOfficeId like   " & _
                                "'" & lstrTempString + "%' ")


                ' The institutional filter is added only when pblnCheckInstitutionalFlag is True;
                ' then pblnSearch_InstitutionalClients picks 'Y' or 'N', and rows whose flag is
                ' NULL match neither.
                If pblnCheckInstitutionalFlag Then

                    If (pblnSearch_InstitutionalClients) Then
                        lstrQuery.Append(" and  IS_InstitutionClient = 'Y' ")
                    Else
                        lstrQuery.Append(" and  IS_InstitutionClient = 'N' ")
                    End If
                End If

                ' Each of the four branches selects the same five columns, so UNION can merge them
                ' and drops identical rows, such as a user whose login id and back office id both
                ' match.
                lstrQuery.Append(" Union ")

                lstrQuery.Append(" Select UsId,USLOGINID,USBackOfficeId,USFirstName,USLastName  from Users where USLOGINID like   " & _
                               "'" & lstrTempString + "%' ")

                If pblnCheckInstitutionalFlag Then

                    If (pblnSearch_InstitutionalClients) Then
                        lstrQuery.Append(" and  IS_InstitutionClient = 'Y' ")
                    Else
                        lstrQuery.Append(" and  IS_InstitutionClient = 'N' ")
                    End If
                End If

                lstrQuery.Append(" Union ")

                lstrQuery.Append(" Select UsId,USLOGINID,USBackOfficeId,USFirstName,USLastName  from Users where UsFirstName like   " & _
                               "'" & lstrTempString + "%' ")

                If pblnCheckInstitutionalFlag Then

                    If (pblnSearch_InstitutionalClients) Then
                        lstrQuery.Append(" and  IS_InstitutionClient = 'Y' ")
                    Else
                        lstrQuery.Append(" and  IS_InstitutionClient = 'N' ")
                    End If
                End If

                lstrQuery.Append(" Union ")

                lstrQuery.Append(" Select UsId,USLOGINID,USBackOfficeId,USFirstName,USLastName  from Users where  USLastName like   " & _
                              "'" & lstrTempString + "%' ")

                If pblnCheckInstitutionalFlag Then

                    If (pblnSearch_InstitutionalClients) Then
                        lstrQuery.Append(" and  IS_InstitutionClient = 'Y' ")
                    Else
                        lstrQuery.Append(" and  IS_InstitutionClient = 'N' ")
                    End If
                End If


                ' The ORDER BY applies to the whole union result, sorting matches by back office
                ' id.
                lstrQuery.Append(" ORDER BY USBackOfficeid ")

                pobjCommand = pobjConnection.CreateCommand()
                pobjCommand.CommandText = lstrQuery.ToString
                pDblreader = pobjCommand.ExecuteReader()
                ' The local variable is declared again to create a new object.
                ' So that instead of storing a reference to the same object.
                ' In clear all Lists the local variable would be assigned a null value.
                ' And if there is a refernce in local list that veriable also would be cleared
                ' Since is refered in the clear all list.
                ' Hence declare it again to instantiate a new object.

                While pDblreader.Read
                    ' A new object per row keeps each list entry separate instead of several
                    ' entries sharing one reference.
                    lobjTemporaryUserDetails = New UserDetails
                    lobjTemporaryUserDetails.UserId = pDblreader.Item(0)
                    lobjTemporaryUserDetails.LoginId = pDblreader.Item(1)
                    lobjTemporaryUserDetails.BackOfficeId = pDblreader.Item(2)
                    lobjTemporaryUserDetails.FirstName = pDblreader.Item(3)
                    lobjTemporaryUserDetails.LastName = LocalDbUtility.GetStringValue(pDblreader.Item(4))
                    ' Hashtable.Contains checks keys, so this tests the ToString text only.
                    If Not lhashUserList.Contains(lobjTemporaryUserDetails.ToString()) Then
                        lhashUserList.Add(lobjTemporaryUserDetails.ToString, lobjTemporaryUserDetails)
                        larrUserListDetails.Add(lobjTemporaryUserDetails)
                    End If
                End While

            End If

            ' Returns a typed UserDetails array, empty when the table is missing or nothing
            ' matches.
            Return larrUserListDetails.ToArray(GetType(UserDetails))
        Catch ex As Exception
            ' No value is returned on this path, so after an exception the caller gets Nothing
            ' rather than an empty array.
            Debug.WriteLine("Error while fetching users from the database.. ")
        Finally
            ' Same draining and closing as in CheckForUsersWithOwnerId, done on every exit path.
            If Not pDblreader Is Nothing AndAlso Not pDblreader.IsClosed Then
                While pDblreader.Read
                End While
                pDblreader.Close()
            End If
            pDblreader = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the largest id in the Users table, for example 12 when the ids are 3, 7 and 12; it
    ''' returns 0 for an empty table or when the query throws.
    ''' </summary>
    Public Shared Function GetMAXUserIdUnderThisOwner(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection) As Long
        Dim pobjCommand As Finisar.SQLite.SQLiteCommand
        Dim pobjResult As Object
        Dim strMaxUserId As String
        Dim plstrQuery As New StringBuilder

        Try
            plstrQuery.Append("SELECT MAX(").Append(Constants.UserBean.f_Id).Append(") FROM ").Append(Constants.General.TABLE_USERS)
            pobjCommand = pobjConnection.CreateCommand()
            pobjCommand.CommandText = plstrQuery.ToString()
            pobjResult = pobjCommand.ExecuteScalar()
            ' MAX over zero rows yields NULL, which the reader returns as DBNull.Value.
            If pobjResult Is DBNull.Value Then
                strMaxUserId = CStr(0)
            Else
                strMaxUserId = CStr(pobjResult)
            End If
        Catch ex As Exception
            strMaxUserId = CStr(0)
        Finally
            ' The command is disposed here, whatever the outcome of the query.
            If Not (pobjCommand Is Nothing) Then pobjCommand.Dispose()
            pobjCommand = Nothing
        End Try
        Return Long.Parse(strMaxUserId)
    End Function

    ''' <summary>
    ''' Splits the stream with RecordHelper and writes each record through the caller's command as
    ''' an UPDATE when its id is already among the shared SubUserIds, otherwise as an INSERT.
    ''' </summary>
    Public Function SetUser(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrUserStream As String, ByRef pobjCommand As Finisar.SQLite.SQLiteCommand) As Boolean
        Dim objRecordSplitter As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(pstrUserStream)
        ' Nine slots, one per USERS position; only slots 0 to 4 are filled from each record, so
        ' status, type, created-at and institution flag reach the query builders as Nothing for
        ' every row.
        Dim pstrValues(8) As String
        Dim plngRowCount As Integer
        Dim pstrSubUserTableInsertStatement As String
        Try
            ' Starting at 1 means record 0 is never written; a stream with only one record writes
            ' nothing and still returns True.
            For plngRowCount = 1 To objRecordSplitter.getRecords.Length - 1
                ' Records whose length is 1 or less are skipped without being written.
                If objRecordSplitter.getRecord(plngRowCount).Length > 1 Then
                    ' Stream fields are reordered into USERS positions; fields 0 to 4 of
                    ' "5","F","L","lg5","BO5" become id 5, login lg5, back office BO5, first name
                    ' F and last name L.
                    pstrValues(0) = objRecordSplitter.getField(plngRowCount, 0)
                    pstrValues(1) = objRecordSplitter.getField(plngRowCount, 3)
                    pstrValues(2) = objRecordSplitter.getField(plngRowCount, 4)
                    pstrValues(3) = objRecordSplitter.getField(plngRowCount, 1)
                    pstrValues(4) = objRecordSplitter.getField(plngRowCount, 2)

                    ' The trimmed id is looked up while the stored value stays untrimmed; when
                    ' SubUserIds is Nothing or empty every record is inserted.
                    If Not mobjUserLoginDetails.SubUserIds Is Nothing AndAlso mobjUserLoginDetails.SubUserIds.Length > 0 AndAlso Array.IndexOf(mobjUserLoginDetails.SubUserIds, pstrValues(0).Trim) >= 0 Then
                        pstrSubUserTableInsertStatement = GetUpdateQuery(pstrValues)
                        ' A record whose query comes back empty is reported on the console and
                        ' skipped while the loop continues.
                        If pstrSubUserTableInsertStatement.Trim.Length > 0 Then
                            LocalDbUtility.ExecuteUpdateQuery(pobjConnection, pstrSubUserTableInsertStatement, pobjCommand)
                        Else
                            Console.WriteLine("Unable to save data to DB. Update query not formed.")
                        End If
                    Else
                        pstrSubUserTableInsertStatement = GetInsertQuery(pstrValues)
                        If pstrSubUserTableInsertStatement.Trim.Length > 0 Then
                            LocalDbUtility.ExecuteInsertQuery(pobjConnection, pstrSubUserTableInsertStatement, pobjCommand)
                        Else
                            Console.WriteLine("Unable to save data to DB Insertate query not formed.")
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' Records already executed stay written; the remaining records are not processed.
            mstrErrorMessage = ex.Message
            Return False
        End Try
        ' True comes back when the loop finished; after a caught exception False is returned and
        ' its message is left in mstrErrorMessage.
        Return True
    End Function

End Class
