''' <summary>
''' Stores each form's position and size in a per-user SQLite table with one row per window name,
''' and reads them back as a Hashtable of GUI.WindowLocationAndSize keyed by that name. OpenTable
''' opens the user's screen-fields database and creates the table on first use;
''' GetWindowsLocationAndSize calls it before selecting all rows. SaveWindowsLocationAndSize copies
''' one entry at a time into the shared CurrentUserSetting array, asks IsKeyPresent whether that
''' name already has a row, then runs the update or insert text built from the array. Both query
''' builders read only CurrentUserSetting, so it must hold the current window before either is
''' called.
''' </summary>
Public Class UserWindowSettings

    ''' <summary>
    ''' Values start at 1 and are used as array indexes. An array declared with upper bound
    ''' NUMBER_OF_COLUMNS (5) has six slots, so slot 0 stays empty and slots 1 to 5 hold the columns
    ''' in this order.
    ''' </summary>
    Private Enum UserWindowSettings
        WindowName = 1
        Width
        Height
        XPosition
        YPosition
    End Enum
    ''' <summary>
    ''' Row being saved at the moment, indexed by the enum. Integers land here as text, so a left
    ''' edge of 120 is held as "120".
    ''' </summary>
    Private Shared CurrentUserSetting() As String

    Private Shared NUMBER_OF_COLUMNS As Integer = 5
    Private Shared TABLE_NAME As String = "UserWindowSettings"

    ''' <summary>
    ''' Every column name used by this class comes from here, so the table definition, both queries,
    ''' the key lookup and the reader all agree on spelling.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim arrNames(NUMBER_OF_COLUMNS) As String

        arrNames(UserWindowSettings.WindowName) = "WindowName"
        arrNames(UserWindowSettings.Width) = "Width"
        arrNames(UserWindowSettings.Height) = "Height"
        arrNames(UserWindowSettings.XPosition) = "XPosition"
        arrNames(UserWindowSettings.YPosition) = "YPosition"

        Return arrNames
    End Function

    ''' <summary>
    ''' Pairs each name with its type, e.g. "WindowName varchar(30)" and "Width int", and lets
    ''' LocalDbUtility create the table in the user's screen-fields database. An empty create
    ''' statement or any exception gives False.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim arrTypes(NUMBER_OF_COLUMNS) As String
        Dim strCreate As String

        Try
            Dim arrNames() As String = GetNames()

            arrTypes(UserWindowSettings.WindowName) = arrNames(UserWindowSettings.WindowName) & " varchar(30)"
            arrTypes(UserWindowSettings.Width) = arrNames(UserWindowSettings.Width) & " int"
            arrTypes(UserWindowSettings.Height) = arrNames(UserWindowSettings.Height) & " int"
            arrTypes(UserWindowSettings.XPosition) = arrNames(UserWindowSettings.XPosition) & " int"
            arrTypes(UserWindowSettings.YPosition) = arrNames(UserWindowSettings.YPosition) & " int"

            strCreate = LocalDbUtility.GetCreateQuery(TABLE_NAME, arrTypes, NUMBER_OF_COLUMNS)

            If strCreate <> "" Then
                Return LocalDbUtility.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strCreate, Constants.General.DATABASE_USER_SCREEN_FIELDS, TABLE_NAME)
            Else
                Return False
            End If
        Catch Exp As Exception
            Debug.WriteLine("Error in UserWindowSettings.CreateTable : " & Exp.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the table already existed or was just created, and False when the open
    ''' leaves no connection or anything throws. The connection is ByRef, so the open may replace
    ''' it, and the Nothing test checks what it left.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)

            If Not pobjConnection Is Nothing Then
                If Not LocalDbUtility.DoesTableExist(TABLE_NAME, pobjConnection) Then
                    Return CreateTable(pobjConnection, plngUserIdForConnection)
                Else
                    Return True
                End If
            Else
                Return False
            End If
        Catch Exp As Exception
            Debug.WriteLine("Error in UserSetting.OpenTable : " & Exp.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The name goes through the string helper and the four numbers through the numeric helper
    ''' before LocalDbUtility assembles the INSERT. An exception, such as CurrentUserSetting not yet
    ''' dimensioned, gives an empty string.
    ''' </summary>
    Private Shared Function GetInsertQuery() As String
        Dim arrNames(NUMBER_OF_COLUMNS) As String
        Dim arrValues(NUMBER_OF_COLUMNS) As String

        arrNames = GetNames()

        Try
            arrValues(UserWindowSettings.WindowName) = LocalDbUtility.GetSQLStringValue(CurrentUserSetting(UserWindowSettings.WindowName))
            arrValues(UserWindowSettings.Width) = LocalDbUtility.GetSQLNumericValue(CurrentUserSetting(UserWindowSettings.Width))
            arrValues(UserWindowSettings.Height) = LocalDbUtility.GetSQLNumericValue(CurrentUserSetting(UserWindowSettings.Height))
            arrValues(UserWindowSettings.XPosition) = LocalDbUtility.GetSQLNumericValue(CurrentUserSetting(UserWindowSettings.XPosition))
            arrValues(UserWindowSettings.YPosition) = LocalDbUtility.GetSQLNumericValue(CurrentUserSetting(UserWindowSettings.YPosition))

            Return LocalDbUtility.GetInsertQuery(TABLE_NAME, arrNames, arrValues, NUMBER_OF_COLUMNS, True)
        Catch Exp As Exception
            Debug.WriteLine("Error in UserWindowSettings.GetInsertQuery : " & Exp.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' WindowName appears only in the WHERE, since it is the key. For a window Main at 10,20 sized
    ''' 800 by 600 the text is UPDATE UserWindowSettings SET Width = 800, Height = 600, XPosition =
    ''' 10, YPosition = 20 WHERE WindowName = 'Main'.
    ''' </summary>
    Private Shared Function GetUpdateQuery() As String
        Dim strUpdate As New System.Text.StringBuilder
        Dim arrColumns() As String

        Try
            arrColumns = GetNames()

            strUpdate.Append("UPDATE ")
            strUpdate.Append(TABLE_NAME)
            strUpdate.Append(" SET ")
            strUpdate.Append(arrColumns(UserWindowSettings.Width)).Append(" = ").Append(CurrentUserSetting(UserWindowSettings.Width)).Append(", ")
            strUpdate.Append(arrColumns(UserWindowSettings.Height)).Append(" = ").Append(CurrentUserSetting(UserWindowSettings.Height)).Append(", ")
            strUpdate.Append(arrColumns(UserWindowSettings.XPosition)).Append(" = ").Append(CurrentUserSetting(UserWindowSettings.XPosition)).Append(", ")
            strUpdate.Append(arrColumns(UserWindowSettings.YPosition)).Append(" = ").Append(CurrentUserSetting(UserWindowSettings.YPosition))

            strUpdate.Append(" WHERE ")
            ' Single quotes in the name are doubled so it stays one literal: Order's becomes
            ' 'Order''s'.
            strUpdate.Append(arrColumns(UserWindowSettings.WindowName)).Append(" = '").Append(Replace(CurrentUserSetting(UserWindowSettings.WindowName), "'", "''")).Append("'")

            Return strUpdate.ToString

        Catch Exp As Exception
            Debug.WriteLine("Error in UserSetting.GetUpdateQuery : " & Exp.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Decides update versus insert. Returns True only when a row for the key comes back with a
    ''' non-empty name. No row, an empty value or any exception gives False, which leads the caller
    ''' to insert.
    ''' </summary>
    Private Shared Function IsKeyPresent(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pstrKey As String) As Boolean
        Dim objCommand As Finisar.SQLite.SQLiteCommand
        Dim arrNames() As String
        Dim objReader As String

        Try
            arrNames = GetNames()

            objCommand = pobjConnection.CreateCommand

            objCommand.CommandText = _
                "SELECT " & _
                    arrNames(UserWindowSettings.WindowName) & _
                " FROM " & _
                    TABLE_NAME & _
                " WHERE " & _
                    arrNames(UserWindowSettings.WindowName) & _
                " = '" & Replace(pstrKey, "'", "''") & "'"

            ' ExecuteScalar gives the first column of the first row, or Nothing when no row
            ' matches.
            objReader = objCommand.ExecuteScalar

            If objReader Is Nothing Then
                Return False
            Else
                If objReader.ToString() <> "" Then
                    Return True
                Else
                    Return False
                End If

            End If
        Catch Exp As Exception
            Return False
        Finally
            If Not objCommand Is Nothing Then
                objCommand.Dispose()
            End If

            objCommand = Nothing
            objReader = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns Nothing, not an empty Hashtable, when there are no usable rows or anything fails, so
    ''' callers must test for Nothing. OpenTable runs first so a user with no table yet gets one
    ''' instead of a failing SELECT; its result is not checked.
    ''' </summary>
    Public Shared Function GetWindowsLocationAndSize(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Long) As Collections.Hashtable
        Dim objCommand As Finisar.SQLite.SQLiteCommand
        Dim objReader As Finisar.SQLite.SQLiteDataReader
        Dim arrNames() As String
        Dim htWindowLocationAndSizes As Collections.Hashtable
        Dim objWindowSetting As GUI.WindowLocationAndSize

        Try
            arrNames = GetNames()

            OpenTable(pobjConnection, plngUserIdForConnection)

            objCommand = pobjConnection.CreateCommand
            objCommand.CommandText = "SELECT * FROM " & TABLE_NAME

            objReader = objCommand.ExecuteReader()

            If Not objReader Is Nothing Then
                htWindowLocationAndSizes = New Collections.Hashtable()

                While objReader.Read
                    Try
                        objWindowSetting = New GUI.WindowLocationAndSize(objReader(arrNames(UserWindowSettings.WindowName)), _
                                                    objReader(arrNames(UserWindowSettings.XPosition)), objReader(arrNames(UserWindowSettings.YPosition)), _
                                                    objReader(arrNames(UserWindowSettings.Width)), objReader(arrNames(UserWindowSettings.Height)))
                        ' String keys compare case-sensitively here, so Main and main are separate
                        ' entries. When a name repeats, the later row replaces the earlier one.
                        If Not htWindowLocationAndSizes.Contains(objWindowSetting.Name) Then
                            htWindowLocationAndSizes.Add(objWindowSetting.Name, objWindowSetting)
                        Else
                            htWindowLocationAndSizes.Remove(objWindowSetting.Name)
                            htWindowLocationAndSizes.Add(objWindowSetting.Name, objWindowSetting)
                        End If
                    Catch Exp As Exception
                        ' A row that fails to convert is skipped and reading goes on with the
                        ' next.
                        Debug.WriteLine("Error in GetWindowsLocationAndSize Loop : " & Exp.Message)
                    End Try
                End While
            End If

            If Not htWindowLocationAndSizes Is Nothing AndAlso htWindowLocationAndSizes.Count <= 0 Then
                htWindowLocationAndSizes = Nothing
            End If

            Return htWindowLocationAndSizes
        Catch Exp As Exception

            Return Nothing
        Finally
            ' An open reader is read to the end before Close, on success and failure alike.
            If Not objReader Is Nothing Then
                If objReader.IsClosed = False Then
                    While objReader.Read()
                    End While

                    objReader.Close()
                End If
                objReader = Nothing
            End If

            If Not objCommand Is Nothing Then
                objCommand.Dispose()
                objCommand = Nothing
            End If

        End Try
    End Function

    ''' <summary>
    ''' With pblnCalledForAllForms False every entry is saved; with True only entries whose
    ''' StateChanged is set are saved. For each saved entry the database is reopened for the user in
    ''' gobjUtilityLoginDetails, not a user passed in. The row is then updated or inserted, so each
    ''' name keeps one row.
    ''' </summary>
    Public Shared Sub SaveWindowsLocationAndSize(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByRef pobjWindowLocationAndSize As Collections.Hashtable, Optional ByVal pblnCalledForAllForms As Boolean = False)
        Dim strSQL As String
        Dim objCommand As Finisar.SQLite.SQLiteCommand
        Dim objWindowSetting As GUI.WindowLocationAndSize

        Try
            If Not pobjWindowLocationAndSize Is Nothing AndAlso pobjWindowLocationAndSize.Count > 0 Then
                For Each objWindowSetting In pobjWindowLocationAndSize.Values
                    Try
                        If pblnCalledForAllForms AndAlso objWindowSetting.StateChanged Then
                            ' ReDim makes a fresh six-slot array, so no value from the previous
                            ' entry carries into this one's query.
                            ReDim CurrentUserSetting(NUMBER_OF_COLUMNS)
                            CurrentUserSetting(UserWindowSettings.WindowName) = objWindowSetting.Name
                            CurrentUserSetting(UserWindowSettings.XPosition) = objWindowSetting.Location.X
                            CurrentUserSetting(UserWindowSettings.YPosition) = objWindowSetting.Location.Y
                            CurrentUserSetting(UserWindowSettings.Width) = objWindowSetting.Size.Width
                            CurrentUserSetting(UserWindowSettings.Height) = objWindowSetting.Size.Height

                            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)

                            If IsKeyPresent(pobjConnection, objWindowSetting.Name) Then
                                strSQL = GetUpdateQuery()
                            Else
                                strSQL = GetInsertQuery()
                            End If

                            objCommand = pobjConnection.CreateCommand
                            objCommand.CommandText = strSQL
                            objCommand.ExecuteNonQuery()
                        ElseIf Not pblnCalledForAllForms Then
                            ReDim CurrentUserSetting(NUMBER_OF_COLUMNS)
                            CurrentUserSetting(UserWindowSettings.WindowName) = objWindowSetting.Name
                            CurrentUserSetting(UserWindowSettings.XPosition) = objWindowSetting.Location.X
                            CurrentUserSetting(UserWindowSettings.YPosition) = objWindowSetting.Location.Y
                            CurrentUserSetting(UserWindowSettings.Width) = objWindowSetting.Size.Width
                            CurrentUserSetting(UserWindowSettings.Height) = objWindowSetting.Size.Height

                            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)

                            If IsKeyPresent(pobjConnection, objWindowSetting.Name) Then
                                strSQL = GetUpdateQuery()
                            Else
                                strSQL = GetInsertQuery()
                            End If

                            objCommand = pobjConnection.CreateCommand
                            objCommand.CommandText = strSQL
                            objCommand.ExecuteNonQuery()
                        End If
                    Catch Exp As Exception
                        ' A failure on one entry is logged and the loop moves to the next; the
                        ' Finally still disposes that entry's command.
                        Debug.WriteLine("Error in SaveWindowsLoctionAndSize Loop : " & Exp.Message)
                    Finally
                        If Not objCommand Is Nothing Then
                            objCommand.Dispose()
                            objCommand = Nothing
                        End If
                    End Try
                Next
            End If
        Catch Exp As Exception
            Debug.WriteLine("Error in SaveWindowsLocationAndSize : " & Exp.Message)
        End Try
    End Sub
End Class
