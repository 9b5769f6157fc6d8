' Loads and searches user master records from a per-user SQLite copy of the transaction database.
' The constructor prepares the user's folder and database file, fills the shared status and type
' name tables, opens the shared connection and loads every row into the shared collection. The
' shared search and column-listing methods reuse that connection and those name tables, so a
' controller must be constructed before they return data. Rows are read column by column, with
' null columns left at their defaults. Results are keyed by user ID, and the first row of any
' duplicate ID is kept.
Imports LDB
Imports System.Text
Imports Finisar

Public Class ClientMastersController
    ''' <summary>
    ''' Shared by all instances and used by the shared query methods, which return Nothing while it
    ''' is Nothing; the constructor passes it to the database opener before the first load.
    ''' </summary>
    Private Shared mobjConnection As SQLite.SQLiteConnection
    ''' <summary>
    ''' Replaced with a new, empty hash on each call to GetclientMastersInfo, so a reference taken
    ''' from an earlier call keeps the old rows.
    ''' </summary>
    Public Shared mobjClientMastersCollection As ClientMastersHash

    Private mlngUserID As Long
    ''' <summary>
    ''' Index-to-name tables for user type and status codes. They are Shared but filled only by the
    ''' instance methods LoadTypeNames and LoadStatusNames, so until a controller exists,
    ''' code-to-name lookups throw inside the shared methods' Try blocks and those methods return
    ''' Nothing.
    ''' </summary>
    Private Shared mstrUserTypeArray() As String
    Private Shared mstrUserStatusArray() As String

    ''' <summary>
    ''' Order matters: the folder must exist before the template is copied, the file must exist
    ''' before it is opened, and the name tables are loaded before any lookup maps codes to names.
    ''' The template is copied only when the user's file is absent, so an existing per-user database
    ''' is kept.
    ''' </summary>
    Sub New(ByVal plngUserID As Long)
        mlngUserID = plngUserID
        If IO.Directory.Exists(Application.StartupPath & "\" & mlngUserID) = False Then
            IO.Directory.CreateDirectory(Application.StartupPath & "\" & mlngUserID)
        End If

        If IO.File.Exists(Application.StartupPath & "\" & mlngUserID & "\" & Constants.General.DATABASE_TRANSACTION & ".db") = False Then
            Dim lstrSourceFileName As String = Application.StartupPath & "\" & Constants.General.DATABASE_TRANSACTION & ".db"
            IO.File.Copy(lstrSourceFileName, Application.StartupPath & "\" & mlngUserID & "\" & Constants.General.DATABASE_TRANSACTION & ".db")
        End If
        LoadStatusNames()
        LoadTypeNames()

        LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUserID, Constants.General.DATABASE_TRANSACTION, False)

        ' The returned hash is discarded here; the rows stay reachable through the shared
        ' mobjClientMastersCollection.
        Call GetclientMastersInfo(mobjConnection)

    End Sub

    ''' <summary>
    ''' Reads every row of the users table into a fresh shared collection and returns it. It returns
    ''' Nothing without touching the collection when the connection is Nothing. It also returns
    ''' Nothing when the query fails, and the shared collection then keeps whatever rows were added
    ''' before the error. Status and type are stored as raw column text, not mapped to names as in
    ''' SearchClientMaster.
    ''' </summary>
    Public Shared Function GetclientMastersInfo(ByRef pobjConnection As SQLite.SQLiteConnection) As ClientMastersHash
        Dim lobjCommand As SQLite.SQLiteCommand
        Dim lobjReader As SQLite.SQLiteDataReader
        Dim lobjClientMastersInfo As ClientMastersInfo
        Dim lstrGetClientMastersInfoQuery As String

        If pobjConnection Is Nothing Then
            Exit Function
        Else

            Try
                ' Both branches end with a new empty hash, so rows from an earlier load do not
                ' survive a reload.
                If Not mobjClientMastersCollection Is Nothing Then
                    mobjClientMastersCollection = Nothing
                    mobjClientMastersCollection = New ClientMastersHash
                Else
                    mobjClientMastersCollection = New ClientMastersHash
                End If
                lobjCommand = pobjConnection.CreateCommand()
                lstrGetClientMastersInfoQuery = "Select * from " & Constants.General.TABLE_USERS
                lobjCommand.CommandText = lstrGetClientMastersInfoQuery
                lobjReader = lobjCommand.ExecuteReader()

                If Not (lobjReader Is Nothing) Then
                    While lobjReader.Read()
                        lobjClientMastersInfo = New ClientMastersInfo

                        ' A null column leaves the property at its default, so a row with a null
                        ' ID is stored under key 0.
                        If Not (lobjReader(Constants.UserBean.f_Id) Is System.DBNull.Value) Then
                            lobjClientMastersInfo.USID = CInt(lobjReader(Constants.UserBean.f_Id))
                        End If
                        If Not (lobjReader(Constants.UserBean.f_LoginId) Is System.DBNull.Value) Then
                            lobjClientMastersInfo.USLoginID = CStr(lobjReader(Constants.UserBean.f_LoginId))
                        End If
                        If Not (lobjReader(Constants.UserBean.f_BackOfficeId) Is System.DBNull.Value) Then
                            lobjClientMastersInfo.USBackOfficeID = CStr(lobjReader(Constants.UserBean.f_BackOfficeId))
                        End If
                        If Not (lobjReader(Constants.UserBean.f_FirstName) Is System.DBNull.Value) Then
                            lobjClientMastersInfo.FirstName = CStr(lobjReader(Constants.UserBean.f_FirstName))
                        End If
                        If Not (lobjReader(Constants.UserBean.f_LastName) Is System.DBNull.Value) Then
                            lobjClientMastersInfo.LastName = CStr(lobjReader(Constants.UserBean.f_LastName))
                        End If
                        If Not (lobjReader(Constants.UserBean.f_Status) Is System.DBNull.Value) Then
                            lobjClientMastersInfo.USstatus = CStr(lobjReader(Constants.UserBean.f_Status))
                        End If
                        If Not (lobjReader(Constants.UserBean.f_Type) Is System.DBNull.Value) Then
                            lobjClientMastersInfo.USType = CStr(lobjReader(Constants.UserBean.f_Type))
                        End If
                        If Not (lobjReader(Constants.UserBean.f_CreatedAt) Is System.DBNull.Value) Then
                            lobjClientMastersInfo.USCreatedAt = CStr(lobjReader(Constants.UserBean.f_CreatedAt))
                        End If

                        ' ClientMastersHash.Add throws on a key already present, so this check
                        ' keeps the first row for each ID and skips later ones.
                        If Not (mobjClientMastersCollection.ContainsKey(lobjClientMastersInfo.USID)) Then
                            mobjClientMastersCollection.Add(lobjClientMastersInfo.USID, lobjClientMastersInfo)
                        End If

                    End While
                End If
                Return mobjClientMastersCollection

            Catch e As Exception
                Debug.WriteLine("Error in ClientMasterForm forFunction GetClientMastersInfo: " & e.Message)
            Finally
                ' Runs on both the normal and the error path: reads past any unconsumed rows, then
                ' closes the reader.
                If Not (lobjReader) Is Nothing Then
                    While lobjReader.Read()
                    End While
                    lobjCommand = Nothing
                    lobjReader.Close()
                    lobjReader = Nothing
                End If
            End Try

        End If
    End Function

    ''' <summary>
    ''' Returns the distinct values of one users-table column in ascending order as display strings.
    ''' Status and type codes become names through the shared tables, other values go through CStr,
    ''' and a null becomes an empty string. Returns Nothing when the connection is Nothing, when the
    ''' table does not exist, or on any error, including a code outside a name table's range.
    ''' </summary>
    Public Shared Function GetColumnDetailsInArray(ByVal pstrColumnName As String) As String()

        Dim lobjCommand As SQLite.SQLiteCommand
        Dim lobjReader As SQLite.SQLiteDataReader
        Dim lstrGetQuery As String
        Dim lstrReturnArray() As String
        Dim lobjarrFilteredData As ArrayList

        If Not (mobjConnection Is Nothing) Then
            ' The column name is concatenated straight into the SQL and reused as the reader key,
            ' so it must be an exact column name. Sorting is on stored values, so status and type
            ' names come out in code order rather than alphabetical order, and SQLite sorts a null
            ' first, so its empty string leads the array.
            lstrGetQuery = "Select  DISTINCT " & pstrColumnName & " from " & Constants.General.TABLE_USERS & " ORDER BY " & pstrColumnName & " asc"
            Try

                If LocalDbUtility.DoesTableExist(Constants.General.TABLE_USERS, mobjConnection) = True Then
                    lobjCommand = mobjConnection.CreateCommand()
                    lobjCommand.CommandType = CommandType.Text
                    lobjCommand.CommandText = lstrGetQuery
                    lobjReader = lobjCommand.ExecuteReader()

                    lobjarrFilteredData = New ArrayList
                    While lobjReader.Read()
                        If Not lobjReader(pstrColumnName) Is System.DBNull.Value Then

                            ' The column name is compared case-insensitively with the status and
                            ' type column names.
                            If UCase(pstrColumnName) = UCase(Constants.UserBean.f_Status) Then
                                lobjarrFilteredData.Add(mstrUserStatusArray(CInt(lobjReader(pstrColumnName))))
                            Else
                                If UCase(pstrColumnName) = UCase(Constants.UserBean.f_Type) Then
                                    lobjarrFilteredData.Add(mstrUserTypeArray(CInt(lobjReader(pstrColumnName))))
                                Else
                                    lobjarrFilteredData.Add(CStr(lobjReader(pstrColumnName)))
                                End If
                            End If
                        Else
                            lobjarrFilteredData.Add("")
                        End If
                    End While
                    lstrReturnArray = lobjarrFilteredData.ToArray(GetType(System.String))
                    Return lstrReturnArray

                End If
            Catch e As Exception
                Debug.WriteLine("Error in ClientMasterForm forFunction GetColumnDetailsInArray: " & e.Message)
            Finally
                If Not (lobjReader) Is Nothing Then
                    While lobjReader.Read()
                    End While
                    lobjReader.Close()
                    lobjReader = Nothing
                End If
                lobjCommand = Nothing
            End Try
        End If
    End Function

    ''' <summary>
    ''' Builds a filtered SELECT on the users table and returns the matches in a new hash that is
    ''' not the shared collection. An argument that is Nothing, empty or only spaces adds no
    ''' condition, so all blanks returns every row. Every other argument adds a prefix LIKE
    ''' condition joined with AND. Status and type in the results are display names, and duplicate
    ''' IDs keep the first row.
    ''' </summary>
    Public Shared Function SearchClientMaster(ByVal pstrLoginId As String, ByVal pstrBackofficeId As String, ByVal pstrFirstName As String, ByVal pstrLastName As String, ByVal pstrUSstatus As String, ByVal pstrUSType As String, ByVal pstrUSCreatedAt As String) As ClientMastersHash
        Dim lobjCommand As SQLite.SQLiteCommand
        Dim lobjReader As SQLite.SQLiteDataReader
        Dim lobjClientMastersInfo As ClientMastersInfo
        Dim lobjClientMastersHash As ClientMastersHash
        Dim lobjstrBuilder As StringBuilder = New StringBuilder

        If Not (mobjConnection Is Nothing) Then
            lobjstrBuilder.Append("SELECT *  FROM ")
            lobjstrBuilder.Append(Constants.General.TABLE_USERS)
            ' The always-true 1 = 1 lets every filter start with AND without tracking whether it
            ' is the first condition.
            lobjstrBuilder.Append(" WHERE 1 = 1 ")

            If Not pstrLoginId Is Nothing AndAlso pstrLoginId.Trim.Length > 0 Then
                ' Single quotes are doubled so the value stays inside the SQL literal; a login of
                ' O'Br becomes LIKE 'O''Br%', which matches stored values starting with O'Br.
                lobjstrBuilder.Append(" AND " & Constants.UserBean.f_LoginId & " LIKE '" & pstrLoginId.Replace("'", "''") & "%' ")
            End If

            If Not pstrBackofficeId Is Nothing AndAlso pstrBackofficeId.Trim.Length > 0 Then
                lobjstrBuilder.Append(" AND " & Constants.UserBean.f_BackOfficeId & " LIKE '" & pstrBackofficeId.Replace("'", "''") & "%' ")
            End If

            If Not pstrFirstName Is Nothing AndAlso pstrFirstName.Trim.Length > 0 Then
                lobjstrBuilder.Append(" AND " & Constants.UserBean.f_FirstName & " LIKE '" & pstrFirstName.Replace("'", "''") & "%' ")
            End If

            If Not pstrLastName Is Nothing AndAlso pstrLastName.Trim.Length > 0 Then
                lobjstrBuilder.Append(" AND " & Constants.UserBean.f_LastName & " LIKE '" & pstrLastName.Replace("'", "''") & "%' ")
            End If

            If Not pstrUSstatus Is Nothing AndAlso pstrUSstatus.Trim.Length > 0 Then
                ' Status and type arrive as display names and are turned back into codes. An
                ' unrecognised name gives an empty code, which produces LIKE '%' and matches every
                ' non-null value in that column.
                lobjstrBuilder.Append(" AND " & Constants.UserBean.f_Status & " LIKE '" & GetUSstatusValue(pstrUSstatus) & "%' ")
            End If

            If Not pstrUSType Is Nothing AndAlso pstrUSType.Trim.Length > 0 Then
                lobjstrBuilder.Append(" AND " & Constants.UserBean.f_Type & " LIKE '" & GetUSTypeValue(pstrUSType) & "%' ")
            End If

            If Not pstrUSCreatedAt Is Nothing AndAlso pstrUSCreatedAt.Trim.Length > 0 Then
                lobjstrBuilder.Append(" AND " & Constants.UserBean.f_CreatedAt & " LIKE '" & pstrUSCreatedAt.Replace("'", "''") & "%' ")
            End If

            Try
                If LocalDbUtility.DoesTableExist(Constants.General.TABLE_USERS, mobjConnection) = True Then

                    lobjCommand = mobjConnection.CreateCommand()
                    lobjCommand.CommandType = CommandType.Text
                    lobjCommand.CommandText = lobjstrBuilder.ToString
                    lobjReader = lobjCommand.ExecuteReader()

                    lobjClientMastersHash = New ClientMastersHash

                    While lobjReader.Read()
                        lobjClientMastersInfo = New ClientMastersInfo

                        If Not (lobjReader(Constants.UserBean.f_Id) Is System.DBNull.Value) Then
                            lobjClientMastersInfo.USID = CInt(lobjReader(Constants.UserBean.f_Id))
                        End If
                        If Not (lobjReader(Constants.UserBean.f_LoginId) Is System.DBNull.Value) Then
                            lobjClientMastersInfo.USLoginID = CStr(lobjReader(Constants.UserBean.f_LoginId))
                        End If
                        If Not (lobjReader(Constants.UserBean.f_BackOfficeId) Is System.DBNull.Value) Then
                            lobjClientMastersInfo.USBackOfficeID = CStr(lobjReader(Constants.UserBean.f_BackOfficeId))
                        End If
                        If Not (lobjReader(Constants.UserBean.f_FirstName) Is System.DBNull.Value) Then
                            lobjClientMastersInfo.FirstName = CStr(lobjReader(Constants.UserBean.f_FirstName))
                        End If
                        If Not (lobjReader(Constants.UserBean.f_LastName) Is System.DBNull.Value) Then
                            lobjClientMastersInfo.LastName = CStr(lobjReader(Constants.UserBean.f_LastName))
                        End If
                        If Not (lobjReader(Constants.UserBean.f_Status) Is System.DBNull.Value) Then
                            ' Unlike GetclientMastersInfo, codes are mapped to names here. A code
                            ' beyond the table's upper bound therefore throws, and the Catch makes
                            ' the whole search return Nothing.
                            lobjClientMastersInfo.USstatus = mstrUserStatusArray(CInt(lobjReader(Constants.UserBean.f_Status)))
                        End If
                        If Not (lobjReader(Constants.UserBean.f_Type) Is System.DBNull.Value) Then
                            lobjClientMastersInfo.USType = mstrUserTypeArray(CInt(lobjReader(Constants.UserBean.f_Type)))
                        End If
                        If Not (lobjReader(Constants.UserBean.f_CreatedAt) Is System.DBNull.Value) Then
                            lobjClientMastersInfo.USCreatedAt = CStr(lobjReader(Constants.UserBean.f_CreatedAt))
                        End If
                        If Not (lobjClientMastersHash.ContainsKey(lobjClientMastersInfo.USID)) Then
                            lobjClientMastersHash.Add(CInt(lobjClientMastersInfo.USID), lobjClientMastersInfo)
                        End If

                    End While

                    Return lobjClientMastersHash
                End If
            Catch e As Exception
                Debug.WriteLine("Error in ClientMasterForm for Function SearchClientMaster: " & e.Message)
            Finally
                If Not (lobjReader) Is Nothing Then
                    While lobjReader.Read()
                    End While
                    lobjReader.Close()
                    lobjReader = Nothing
                End If
                lobjCommand = Nothing
            End Try
        End If
    End Function

    ''' <summary>
    ''' Sizes the table one past NO_OF_USER_STATUS, so indexes 0 through NO_OF_USER_STATUS + 1
    ''' exist, and slots not assigned below stay Nothing. The ReDim replaces the shared table each
    ''' time a controller is built.
    ''' </summary>
    Private Sub LoadStatusNames()
        ReDim mstrUserStatusArray(Constants.UserBean.NO_OF_USER_STATUS + 1)

        mstrUserStatusArray(Constants.UserBean.USER_Status_Active) = "ACTIVE"
        mstrUserStatusArray(Constants.UserBean.USER_Status_InActive) = "IN ACTIVE"
        mstrUserStatusArray(Constants.UserBean.USER_Status_Suspended) = "SUSPENDED"
    End Sub

    Private Sub LoadTypeNames()
        ReDim mstrUserTypeArray(Constants.UserBean.NO_OF_USER_TYPES + 1)

        mstrUserTypeArray(Constants.UserBean.USER_TYPE_NORMAL) = "NORMAL USER"
        mstrUserTypeArray(Constants.UserBean.USER_TYPE_EMPLOYEE) = "EMPLOYEE"
        mstrUserTypeArray(Constants.UserBean.USER_TYPE_ADMINISTRATOR) = "ADMIN"
        mstrUserTypeArray(Constants.UserBean.USER_TYPE_NRI) = "NRI"
    End Sub

    ''' <summary>
    ''' Reverse lookup that scans the status table from index 0 and returns, as text, the first
    ''' index whose name matches case-insensitively; "active" matches "ACTIVE" and returns
    ''' USER_Status_Active as a string. Nothing compares equal to String.Empty in Visual Basic, so
    ''' Nothing, empty input, no match, or any exception such as an unloaded table yields an empty
    ''' string.
    ''' </summary>
    Private Shared Function GetUSstatusValue(ByVal pstrUSstatusName As String) As String
        Dim lintIndex As Integer
        Try
            If pstrUSstatusName <> String.Empty Then
                For lintIndex = 0 To UBound(mstrUserStatusArray)
                    If UCase(mstrUserStatusArray(lintIndex)) = UCase(pstrUSstatusName) Then
                        Return CStr(lintIndex)
                    End If
                Next lintIndex
                Return ""
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Same reverse lookup as GetUSstatusValue, run over the type table; "admin" returns the
    ''' USER_TYPE_ADMINISTRATOR index as text.
    ''' </summary>
    Private Shared Function GetUSTypeValue(ByVal pstrUSTypeName As String) As String
        Dim lintIndex As Integer
        Try
            If pstrUSTypeName <> String.Empty Then
                For lintIndex = 0 To UBound(mstrUserTypeArray)
                    If UCase(mstrUserTypeArray(lintIndex)) = UCase(pstrUSTypeName) Then
                        Return CStr(lintIndex)
                    End If
                Next lintIndex
                Return ""
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class
