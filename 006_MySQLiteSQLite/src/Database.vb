REM a class to handle all communications with the database.

Imports System
Imports System.Reflection
Imports System.Data
Imports System.IO
Imports Finisar.SQLite
Imports MySQLite.SQLite.Database.Table.Field

''' <summary>
''' Each instance wraps one SQLite connection and is shared per database name through GetDB.
''' </summary>
Public Class Database

#Region "class level variables"
    Private Shared mConnHash As New Hashtable    'so we can hold reference to alread opened dbs
    Shared mintUserId As Int32
#End Region

#Region "Properties"
    Private m_db As SQLiteConnection
    Private m_tsStart As TimeSpan = DateTime.Now.TimeOfDay
    Private m_tsEnd As TimeSpan = DateTime.Now.TimeOfDay
    Private _intVersion As Integer = 2

    Public Shared Property UserId() As Int32
        Get
            Return mintUserId
        End Get
        Set(ByVal Value As Int32)
            mintUserId = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts at 2. NewDB sets it before opening and CreateConnection flips it after a failed open,
    ''' so once open it reports the driver version that succeeded.
    ''' </summary>
    ReadOnly Property SqliteMajorVersion() As Integer
        Get
            Return _intVersion
        End Get
    End Property

#End Region


#Region "Construstors"
    ''' <summary>
    ''' Both constructors are private, so instances come only from GetDB, which keeps one per name.
    ''' </summary>
    Private Sub New()

    End Sub
    Private Sub New(ByVal strDatabase As String)
        If (Not m_db Is Nothing) AndAlso (m_db.State = ConnectionState.Open) Then
            '  * If a database is already open, this command is ignored. */
        Else
            OpenDB(strDatabase)
        End If
    End Sub

#End Region

#Region "database interaction"
    REM /// <summary>
    REM /// open a database
    REM /// </summary>
    REM /// <param name="strDatabase">database to open.  '*' or ":memory:" creates/opens a memory-resident database. An empty file name (“”) causes SQLite to create a temporary database. Temporary databases are automatically deleted when the database connection is closed.</param>
    REM /// <returns>true / false indicating database status</returns>
    Public Function OpenDB(ByVal strDatabase As String) As Boolean
        Return Me.AccessDatabase(strDatabase, False)
    End Function

    REM /// <summary>
    REM /// Open an existing database, or create a database if it does not exist.
    REM /// </summary>
    REM /// <param name="strDatabase">database to create: '*' or ":memory:" creates a memory-resident database. An empty file name (“”) causes SQLite to create a temporary database. Temporary databases are automatically deleted when the database connection is closed.</param>
    REM /// <returns>true / false indicating database status</returns>
    Public Function NewDB(ByVal strDatabase As String, ByVal intVersion As Integer) As Boolean
        _intVersion = intVersion
        Return Me.AccessDatabase(strDatabase, True)
    End Function

    REM /// <summary>
    REM /// close access to the currently open database
    REM /// </summary>
    Public Sub CloseDB()
        Try
            If Not m_db Is Nothing Then
                ' A connection that is not Open is left as is and m_db is kept. Errors while
                ' closing only go to the debug output.
                If m_db.State = ConnectionState.Open Then
                    m_db.Close()
                    m_db.Dispose()
                    m_db = Nothing
                End If
            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error in Database.CloseDB : " & ex.Message)
        End Try
    End Sub

    REM /// <summary>
    REM /// execute a select statement to generate a dataset.  <see cref="System.Data.DataSet"/>  
    REM /// </summary>
    REM /// <param name="strQuery">select statement to be executed</param>
    REM /// <returns>System.Data.DataSet object containing a selected table from the database or nothing</returns>
    Public Function SelectDataTable(ByVal strQuery As String) As DataTable
        ' Passing "" lets the table keep the name Fill gave it.
        Return Me.SelectDataTable(strQuery, "")
    End Function

    Public Function SelectDataTable(ByVal strQuery As String, ByVal strTableName As String) As DataTable
        If Not Me.IsDbOpen Then Return Nothing
        Dim dt As DataTable = Nothing
        Try
            Me.StartTimer()
            Dim dc As SQLiteCommand = New SQLiteCommand(strQuery, m_db)
            Dim da As SQLiteDataAdapter = New SQLiteDataAdapter
            da.SelectCommand = dc
            Dim ds As DataSet = New DataSet
            Dim res As Integer = da.Fill(ds)
            ' The first result table is returned, and a non-blank name renames it.
            dt = ds.Tables(0)
            If strTableName.Trim.Length > 0 Then dt.TableName = strTableName
            Me.StopTimer()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Throw ex
        End Try
        Return dt
    End Function

    REM /// <summary>
    REM /// execute a select statement to generate a dataset.  <see cref="System.Data.DataSet"/>  
    REM /// </summary>
    REM /// <param name="strQuery">select statement to be executed</param>
    REM /// <returns>System.Data.DataSet object containing a selected table from the database or nothing</returns>
    Public Function SelectDataSet(ByVal strQuery As String) As DataSet
        If Not Me.IsDbOpen Then Return Nothing
        Dim ds As DataSet = Nothing
        Try
            Me.StartTimer()
            Dim cmd As SQLiteCommand = New SQLiteCommand(strQuery, m_db)
            Dim da As SQLiteDataAdapter = New SQLiteDataAdapter
            da.SelectCommand = cmd
            ds = New DataSet
            Dim res As Integer = da.Fill(ds)
            Me.StopTimer()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Throw ex
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' The caller owns the returned reader and must close it, since it stays open on the shared
    ''' connection.
    ''' </summary>
    Public Function SelectDataReader(ByVal strQuery As String) As SQLiteDataReader
        If Not Me.IsDbOpen Then Return Nothing
        Dim dtr As SQLiteDataReader = Nothing
        Try
            Me.StartTimer()
            Dim cmd As SQLiteCommand = New SQLiteCommand(strQuery, m_db)
            dtr = cmd.ExecuteReader
            Me.StopTimer()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Throw ex
        End Try
        Return dtr
    End Function

    Public Function ExecuteQuery(ByVal strQuery As String) As Integer
        ' Returns 0 without running anything when no database is open, otherwise the rows
        ' affected. Errors are rethrown.
        If Not Me.IsDbOpen Then Return 0
        Dim i As Integer = 0
        Try
            Dim cmd As SQLiteCommand = New SQLiteCommand(strQuery, m_db)
            Me.StartTimer()
            i = cmd.ExecuteNonQuery
            Me.StopTimer()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            i = 0
            Throw ex
        End Try
        Return i
    End Function

    REM /// <summary>
    REM /// Compact the database
    REM /// </summary>
    REM /// <returns>true / false</returns>
    Public Function CompactDB() As Boolean
        Dim res As Boolean = True
        Try
            ' VACUUM rebuilds the database file. The result is False only when no database is
            ' open, and errors are rethrown.
            If Me.IsDbOpen Then
                Dim cmd As SQLiteCommand = m_db.CreateCommand
                cmd.CommandText = "vacuum;"
                cmd.ExecuteNonQuery()
                cmd.Dispose()
                cmd = Nothing
            Else
                res = False
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Throw ex
        End Try
        Return res
    End Function

    REM /// <summary>
    REM /// test if a database is open
    REM /// </summary>
    REM /// <returns>true / false indicating db status</returns>
    Public ReadOnly Property IsDbOpen() As Boolean
        Get
            Dim bRtn As Boolean = False
            Try
                If Not m_db Is Nothing Then
                    If m_db.State = ConnectionState.Open Then
                        bRtn = True
                    End If
                End If
            Catch ex As Exception
                System.Console.WriteLine(ex.Message)
            End Try
            Return bRtn
        End Get
    End Property

#End Region

#Region "statics"
    ''' <summary>
    ''' Keys are class names and values their Types, and each key becomes a table name. Only tables
    ''' not yet in the database are created. An existing table is never altered, so properties added
    ''' later gain no column.
    ''' </summary>
    Public Shared Function LoadTabelsWithClassHash(ByVal pClassesTypeHash As Hashtable, Optional ByVal pstrDatabaseName As String = Nothing) As Database

        If pstrDatabaseName Is Nothing OrElse pstrDatabaseName.Length <= 0 Then
            pstrDatabaseName = "KeyMap"
        End If
        Dim blnIsTableCreated As Boolean = False
        Dim objClassType As System.Type
        Dim db As Database = Database.GetDB(pstrDatabaseName)
        db.LoadTableList()


        Dim lstrProps As PropertyInfo()

        For Each strClassName As String In pClassesTypeHash.Keys

            If Not db.mTableHash.Contains(strClassName) Then
                objClassType = CType(pClassesTypeHash(strClassName), System.Type)
                lstrProps = objClassType.GetProperties
                Dim objTable As Database.Table = New Database.Table(strClassName)
                Dim objIndexAttributes As Database.Table.Field.Index
                For Each objprp As PropertyInfo In lstrProps
                    objIndexAttributes = New Database.Table.Field.Index
                    ' Any property carrying Index becomes a column, whatever IsDBField says. The
                    ' column type is the .NET type name, such as Int32 or String.
                    If objprp.IsDefined(GetType(Database.Table.Field.Index), False) Then
                        objIndexAttributes = CType(objprp.GetCustomAttributes(GetType(Database.Table.Field.Index), False)(0), Database.Table.Field.Index)
                        objTable.AddColumn(objprp.Name, objprp.PropertyType.Name, objIndexAttributes.IsPrimary, objIndexAttributes.IsUnique)
                    End If
                    objIndexAttributes = Nothing
                Next
                ' A class with no Index property makes getCreateQuery throw.
                Dim strSQL As String = objTable.getCreateQuery
                Dim Res As Integer = db.ExecuteQuery(strSQL)
                db.mTableHash.Add(objTable.Name, objTable)
                blnIsTableCreated = True
            End If
        Next

        ' Reloading replaces the hand-built Table objects with ones read back from the database,
        ' whose fields carry no key flags.
        If blnIsTableCreated Then
            db.LoadTableList()
        End If

        Return db

    End Function

    ''' <summary>
    ''' Closes every cached connection but keeps the entries, so a later GetDB reopens the same
    ''' instance.
    ''' </summary>
    Public Shared Sub CloseAllDatabases()
        If Not mConnHash Is Nothing Then
            Dim lobjEnumerator As IDictionaryEnumerator = mConnHash.GetEnumerator
            While lobjEnumerator.MoveNext
                CType(lobjEnumerator.Value, Database).CloseDB()
            End While
        End If
    End Sub

    REM /// <summary>
    REM /// get a reference to a <see cref="Database"/> object 
    REM /// </summary>
    REM /// <param name="pstrName"></param>
    REM /// <returns></returns>
    Public Shared Function GetDB(ByVal pstrName As String) As Database
        ' Instances are cached in the shared table by name alone, so after UserId changes, a name
        ' already cached keeps its earlier connection.
        Dim lobjDatab As Database = CType(mConnHash(pstrName), Database)
        Try
            If lobjDatab Is Nothing Then

                REM    /* if we do not have an entry for a group of databases in our hash table */
                REM    /* create a link to an instance of a particular database */
                lobjDatab = New Database

                REM    /* create a database if it does not already exist */
                REM    /* otherwise, just open it */
                Dim lstrPath As String = [Assembly].GetEntryAssembly.Location()
                ' Drops the file name but keeps the final backslash. CType of "\" to Char() gives
                ' a one-character array.
                lstrPath = lstrPath.Remove(lstrPath.LastIndexOfAny(CType("\", Char())) + 1, lstrPath.Length - (lstrPath.LastIndexOfAny(CType("\", Char())) + 1))
                ' The path is the entry program's folder, then UserId, then the name plus ".db".
                ' C:\App\Keys.exe with UserId 7 and "KeyMap" gives C:\App\7\KeyMap.db. UserId must
                ' be set before the first call for a name.
                lstrPath = lstrPath & mintUserId & "\" & pstrName & ".db"

                If Not File.Exists(lstrPath) Then
                    '    /* create the database and table */
                    '    /* if database does not exist, create database and populate with SQL commands */
                    lobjDatab.NewDB(lstrPath, 3)

                Else
                    lobjDatab.OpenDB(lstrPath)
                End If
                ' Only reached when opening did not throw, so a failed open leaves nothing cached.
                mConnHash.Add(pstrName, lobjDatab)

            Else
                ' Entries closed by CloseDB or CloseAllDatabases stay cached and are reopened
                ' here. The bare name is enough because CreateConnection builds the full path
                ' itself.
                If Not lobjDatab.IsDbOpen Then
                    REM    /* if we do have an entry for a group of databases in our hash table */
                    REM    /* but the database is closed, open it again */
                    If Not lobjDatab.OpenDB(pstrName) Then
                        Debug.WriteLine("Prob with open database")
                    End If
                End If

            End If
            Return lobjDatab
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function GetValues(ByVal pobjType As Type, Optional ByVal psql As String = Nothing) As ArrayList

        Dim lGenericList As New ArrayList
        lGenericList.Add(pobjType)

        If psql Is Nothing Then
            ' Without a query, every row of the table named after the class is read.
            Return (GetValues(lGenericList, "select * from " & pobjType.Name))
        Else
            Return (GetValues(lGenericList, psql))
        End If

    End Function
    ''' <summary>
    ''' Makes one object per type for every row, in list order: 3 rows with types A and B give A, B,
    ''' A, B, A, B. Always reads the KeyMap database, and an empty result gives an empty list.
    ''' </summary>
    Public Shared Function GetValues(ByVal pobjTypeList As ArrayList, ByVal psql As String) As ArrayList

        Dim liRowCount As Integer

        If pobjTypeList.Count = 0 Then
            Throw New Exception("Please give at list one type of class")
        End If

        Dim lstrProps As PropertyInfo()
        Dim lobjOut As Object

        ' Instances are created from the first type's assembly, so every type must live there and
        ' have a public parameterless constructor.
        Dim objAssembly As [Assembly] = [Assembly].GetAssembly(CType(pobjTypeList(0), Type))
        Dim lobjDb As Database = Database.GetDB("KeyMap")
        Dim lobjSheetToProcess As Data.DataTable = lobjDb.SelectDataTable(psql)

        Dim liPropNameCount As Integer
        Dim liTotal As Integer
        Dim lblnIsError As Boolean

        Dim lGenericList As New ArrayList

        For liRowCount = 0 To lobjSheetToProcess.Rows.Count - 1

            For Each lobjType As Type In pobjTypeList


                liPropNameCount = 0
                lblnIsError = False
                lobjOut = objAssembly.CreateInstance(lobjType.FullName) ' Create a new object of the Type that is passed in
                lstrProps = lobjType.GetProperties() ' Get the array of propertis from the object
                For Each prp As PropertyInfo In lstrProps

                    If prp.CanWrite Then

                        Dim lColl As DataColumnCollection = lobjSheetToProcess.Columns
                        ' Only properties whose names match a result column are set. Properties of
                        ' types other than Int16, Int32, Int64 and String keep their defaults.
                        If lColl.Contains(prp.Name) Then

                            ' DirectCast needs the cell to hold exactly that type. DBNull or a
                            ' differently typed value throws InvalidCastException.
                            If System.Type.GetTypeCode(prp.PropertyType) = TypeCode.Int16 Then
                                prp.SetValue(lobjOut, DirectCast(lobjSheetToProcess.Rows(liRowCount).Item(prp.Name), Short), Nothing)
                            ElseIf System.Type.GetTypeCode(prp.PropertyType) = TypeCode.Int32 Then
                                prp.SetValue(lobjOut, DirectCast(lobjSheetToProcess.Rows(liRowCount).Item(prp.Name), Integer), Nothing)
                            ElseIf System.Type.GetTypeCode(prp.PropertyType) = TypeCode.Int64 Then
                                prp.SetValue(lobjOut, DirectCast(lobjSheetToProcess.Rows(liRowCount).Item(prp.Name), Long), Nothing)
                            ElseIf System.Type.GetTypeCode(prp.PropertyType) = TypeCode.String Then
                                prp.SetValue(lobjOut, DirectCast(lobjSheetToProcess.Rows(liRowCount).Item(prp.Name), String), Nothing)

                            End If
                        End If

                    End If
                    liPropNameCount += 1

                Next

                lGenericList.Add(lobjOut)
            Next

        Next


        Return lGenericList ' Return the collection

    End Function

#End Region

#Region "load information about a database"
    REM /// <summary>
    REM /// retreive a list of all tables in the current database.
    REM /// </summary>
    REM /// <remarks>
    REM ///   loads data into the <see cref="mTableHash"/> hash table.
    REM /// </remarks>
    REM /// <returns>v true / false indicating db status</returns>
    Public Function LoadTableList() As Boolean
        REM /* only if a database is currently open... */
        If Not Me.IsDbOpen Then Return False
        Dim sqlr As SQLiteDataReader
        REM    /* create and run a query to return a list of all tables in database */
        Dim strQuery As String
        ' Temporary tables are listed too. The union works because sqlite_master and
        ' sqlite_temp_master share one layout.
        strQuery = "SELECT name FROM (SELECT * FROM sqlite_master UNION ALL "
        strQuery &= "SELECT * FROM sqlite_temp_master) WHERE type ='table'"
        strQuery &= "ORDER BY name"

        sqlr = Me.SelectDataReader(strQuery)

        REM /* load data into tables to hash tables - only retreive fields that we want*/
        Dim objTable As Database.Table
        REM /* clear list before reload of data */
        mTableHash.Clear()
        ' On a read error the reader is drained and closed, and the tables read so far stay in
        ' mTableHash.
        Try
            While sqlr.Read()
                objTable = New Database.Table(sqlr.GetString(0))
                mTableHash.Add(objTable.Name, objTable)
            End While
        Catch ex As Exception
            While sqlr.Read()
            End While
            sqlr.Close()
            sqlr = Nothing
        End Try
        If Not sqlr Is Nothing Then sqlr.Close()
        ' Fields are read back for every table from the result columns' .NET types, with no key
        ' flags.
        For Each strTableName As String In mTableHash.Keys
            LoadTableFields(CType(mTableHash(strTableName), Table))
        Next
        Return True
    End Function


    Private Function LoadTableFields(ByVal pstrTableName As String) As Table
        Dim objTable As New Table(pstrTableName)
        LoadTableFields(objTable)
        Return objTable
    End Function

    Private Function LoadTableFields(ByRef pobjTable As Table) As Boolean
        If Not Me.IsDbOpen Then Return False
        Dim strQuery As String
        Dim dt As DataTable

        Try
            ' The brackets quote the table name, and LIMIT 1 keeps the read small since only the
            ' column layout is used. Errors are rethrown with the original message inside.
            strQuery = System.String.Format("select * from [{0}] LIMIT 1", pobjTable.Name)
            dt = Me.SelectDataTable(strQuery)
            For Each dc As DataColumn In dt.Columns
                pobjTable.AddColumn(dc.ColumnName, dc.DataType.ToString, False)
            Next
        Catch ex As Exception
            Throw New Exception("Some fields in this table may not play well with .NET because [" + ex.Message + "]")
        End Try

        Return True
    End Function

#End Region

#Region "reads and update object table"

    ''' <summary>
    ''' Builds one UPDATE from every writable property carrying an Index attribute. Primary-key
    ''' properties go to WHERE joined by And, and the rest go to SET joined by commas. For class Foo
    ''' with Id=5 (primary) and Name="O'Neil" the result is "Update Foo set Name = 'O''Neil' Where
    ''' Id = 5".
    ''' </summary>
    Public Function UpdateTable(ByRef pobjTable As Object) As Integer

        Dim lstrSQLUpdate As String = "Update " & pobjTable.GetType.Name & " set "
        Dim lstrSQLWhere As String = " Where "


        Dim lblnIsKeyCodeZeroed As Boolean = False
        ' For FormKeyMappings only, an empty KeyCode forces KeyData to be written as 0. Class and
        ' property names are matched ignoring case.
        For Each prp As PropertyInfo In pobjTable.GetType.GetProperties()

            If (pobjTable.GetType.Name.Trim.ToUpper = "FormKeyMappings".Trim.ToUpper) Then
                If (prp.Name.Trim.ToUpper = "KeyCode".Trim.ToUpper() AndAlso (prp.GetValue(pobjTable, prp.GetIndexParameters()) = "")) Then
                    lblnIsKeyCodeZeroed = True
                End If
            End If
        Next

        For Each lprpinfo As PropertyInfo In pobjTable.GetType.GetProperties()

            Dim indexAttributes As Database.Table.Field.Index() = _
                                CType( _
                                    lprpinfo.GetCustomAttributes( _
                                        GetType(Database.Table.Field.Index), _
                                        False), Database.Table.Field.Index())

            'if index attribute defined, set the value
            If indexAttributes.Length > 0 AndAlso (lprpinfo.CanWrite) Then
                Dim lstrSQLSet As String = lprpinfo.Name & " = "

                ' A property that returns Nothing makes GetType below throw
                ' NullReferenceException.
                Dim lobjValue As Object = lprpinfo.GetValue(pobjTable, lprpinfo.GetIndexParameters())
                If (pobjTable.GetType.Name.Trim.ToUpper = "FormKeyMappings".Trim.ToUpper) Then
                    If (lprpinfo.Name.Trim.ToUpper = "KeyData".Trim.ToUpper() AndAlso (lblnIsKeyCodeZeroed)) Then
                        lobjValue = 0
                    End If
                End If

                ' Strings, chars and dates are quoted, with single quotes doubled. Everything else
                ' goes in through CStr unquoted.
                If lobjValue.GetType Is GetType(String) Or lobjValue.GetType Is GetType(Char) Or lobjValue.GetType Is GetType(DateTime) Then
                    lstrSQLSet &= "'" & Replace(CStr(lobjValue), "'", "''") & "'"
                Else
                    lstrSQLSet &= CStr(lobjValue)
                End If

                ' Only the first Index attribute is read, even though several are allowed.
                If indexAttributes(0).IsPrimary Then
                    ' The '=' test tells whether an assignment was already appended, since neither
                    ' starting text contains one.
                    If lstrSQLWhere.IndexOf("=") > 0 Then
                        lstrSQLWhere &= " And "
                    End If
                    lstrSQLWhere &= lstrSQLSet
                Else
                    If lstrSQLUpdate.IndexOf("=") > 0 Then
                        lstrSQLUpdate &= " , "
                    End If
                    lstrSQLUpdate &= lstrSQLSet


                End If

            End If
        Next
        ' With no primary-key property the statement ends in a bare Where, and with no other
        ' property the SET list is empty. Either is invalid SQL and ExecuteQuery rethrows the
        ' error. Otherwise the result is the affected row count, or 0 when no row matched or no
        ' database is open.
        Return ExecuteQuery(lstrSQLUpdate & lstrSQLWhere)
    End Function


#End Region

#Region "open dbs with SQLite API"

    REM /// <summary>
    REM /// access an SQLite database.  
    REM /// </summary>
    REM /// <remarks>
    REM /// The intent here is to create a function that can be used to handle both creating and opening an SQLite database.  This is not yet complete.
    REM /// </remarks>
    REM /// <param name="strDatabase">databas to create or access</param>
    REM /// <param name="bNew">whether or not to open or create the database</param>
    REM /// <returns>true / false indicating status of database</returns>
    Private Function AccessDatabase(ByVal strDatabase As String, ByVal bNew As Boolean) As Boolean
        Dim bRtn As Boolean = False
        ' An empty name returns False without touching the current connection.
        If strDatabase.Length = 0 Then Return bRtn
        ' Any existing connection is closed first, so a failed open leaves IsDbOpen False.
        If Not m_db Is Nothing Then Me.CloseDB()
        Try
            REM /* get an instance of the SQLiteConnection object */
            m_db = CreateConnection(strDatabase, bNew)
            If m_db.State <> ConnectionState.Open Then
                System.Console.WriteLine("[" + strDatabase + "] could not be accessed.")
                bRtn = False
            Else
                bRtn = True
            End If
        Catch ex As Exception
            System.Console.WriteLine("Error accessing database " + strDatabase)
            System.Console.WriteLine(ex.Message)
            bRtn = False
            ' Errors are rethrown, so False only comes back when the connection opened without
            ' error but is not in the Open state.
            Throw ex
        End Try
        Return bRtn
    End Function
    Private Function CreateConnection(ByVal strDatabase As String, ByVal bNew As Boolean) As SQLiteConnection
        Dim sqliteConn As SQLiteConnection
        Try
            REM /* first try SQLite 2.x driver*/
            ' The file of the name passed (a full path, or the bare name GetDB reopens with) in the
            ' user's folder: "KeyMap" or "C:\App\7\KeyMap.db" both give KeyMap.db there.
            Dim lstrFile As String = Path.GetFileNameWithoutExtension(strDatabase.Replace("\", "/")) & ".db"
            strDatabase = System.AppDomain.CurrentDomain.BaseDirectory & CStr(mintUserId) & "\" & lstrFile

            ' A missing user file is seeded by copying the file of that name beside the program, so
            ' it is then opened as an existing file (New=False) rather than created empty. A name
            ' with no such file is created as NewDB asked.
            If Not File.Exists(strDatabase) AndAlso File.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "\" & lstrFile) Then
                File.Copy(System.AppDomain.CurrentDomain.BaseDirectory & "\" & lstrFile, strDatabase)
                bNew = False
            End If

            ' New is written as True or False, for example "Data
            ' Source=C:\App\7\KeyMap.db;New=False;Compress=False;Version=3".
            sqliteConn = New SQLiteConnection(String.Format("Data Source={0};New={1};Compress=False;Version={2}", strDatabase, bNew, _intVersion))
            sqliteConn.Open()
        Catch ex As Exception
            ' A failed open of an existing file is retried once with the other driver version (2
            ' becomes 3, 3 becomes 2). A second failure propagates, and a failed create is
            ' rethrown without a retry.
            If Not bNew Then
                REM /* File must be SQLite 3.x get a link to an instance of the SQLiteConnection class */
                REM /* try SQLite 3.x driver mayeb this is your db version 
                _intVersion = CType(IIf(_intVersion = 2, 3, 2), Integer)
                sqliteConn = Nothing
                sqliteConn = New SQLiteConnection(String.Format("Data Source={0};New={1};Compress=False;Version={2}", strDatabase, bNew, _intVersion))
                sqliteConn.Open()
            Else
                Throw ex
            End If
        End Try
        Return sqliteConn
    End Function

#End Region

#Region "timing functions"

    REM	/// <summary>
    REM	/// return time to execute last command in table
    REM	/// </summary>
    Public ReadOnly Property LastExecutionTime() As TimeSpan
        Get
            ' Holds the duration of the last successful timed command, not an end time. A failing
            ' command leaves the previous value.
            Return m_tsEnd
        End Get
    End Property

    REM	/// <summary>
    REM	/// start a timer.
    REM	/// </summary>
    Private Sub StartTimer()
        m_tsStart = DateTime.Now.TimeOfDay()
    End Sub

    REM	/// <summary>
    REM	/// stop the timer.
    REM	/// </summary>
    Private Sub StopTimer()
        Try
            ' Times of day are subtracted, so a command running across midnight gives a negative
            ' span: 23:59:59.9 to 00:00:00.1 yields -23:59:59.8.
            m_tsEnd = (DateTime.Now.TimeOfDay()).Subtract(m_tsStart)
        Catch
        End Try
    End Sub

#End Region

#Region "hashtables to keep track of things"
    Private mTableHash As New Hashtable  '/* hash table to store table names and fields */
#End Region


#Region "class definitions"
    REM	/// <summary>
    REM	/// class to store attributes about a table
    REM	/// </summary>
    Public Class Table

#Region "class defnition"
        REM	/// <summary>
        REM	/// class to store data about a particular field
        REM	/// </summary>
        Public Class Field
#Region "public constants"
            Public Const mstrPrimarykey As String = "primary key "
            Public Const mstrUniquekey As String = "UNIQUE "
            Public Const mstrNotNull As String = "NOT NULL "
            Public Const mstrDEFAULT As String = "DEFAULT "
            <AttributeUsage(AttributeTargets.Property, AllowMultiple:=True)> _
            Public Class Index
                Inherits Attribute
                Public mblnIsDBField As Boolean
                Public mblnIsUnique As Boolean
                Public mblnIsPrimary As Boolean
                ''' <summary>
                ''' Arguments are positional as (IsDBField, IsPrimary, IsUnique), so &lt;Index(True,
                ''' True)&gt; marks a primary key and &lt;Index(True, False, True)&gt; marks a
                ''' unique field.
                ''' </summary>
                Public Sub New(Optional ByVal pblnIsDBField As Boolean = False, Optional ByVal pblnIsPrimary As Boolean = False, Optional ByVal pblnIsUnique As Boolean = False)
                    Me.mblnIsDBField = pblnIsDBField
                    Me.mblnIsUnique = pblnIsUnique
                    Me.mblnIsPrimary = pblnIsPrimary
                End Sub
                Public ReadOnly Property IsDBField() As Boolean
                    Get
                        Return mblnIsDBField
                    End Get
                End Property
                Public ReadOnly Property IsUnique() As Boolean
                    Get
                        Return mblnIsUnique
                    End Get
                End Property
                Public ReadOnly Property IsPrimary() As Boolean
                    Get
                        Return mblnIsPrimary
                    End Get
                End Property
            End Class

#End Region

#Region "class definition"
            REM	/// <summary>
            REM	/// create a new <see cref="Field"/>
            REM	/// </summary>
            REM	/// <param name="pstrName">name of a particular field</param>
            REM	/// <param name="pstrDataType">the data type for the given field</param>
            Public Sub New(ByVal pstrName As String, ByVal pstrDataType As String, Optional ByVal pblnPrimaryIndex As Boolean = False, Optional ByVal pblnUniqueIndex As Boolean = False)
                mstrName = pstrName
                mstrDataType = pstrDataType
                mblnPrimaryIndex = pblnPrimaryIndex
                mblnUniqueIndex = pblnUniqueIndex
            End Sub

#End Region

#Region "Properties"
            REM	/// <summary>
            REM	/// get / set the primary key property for this field
            REM	/// </summary>
            Public Property IsPrimary() As Boolean
                Get
                    Return mblnPrimaryIndex
                End Get
                Set(ByVal Value As Boolean)
                    mblnPrimaryIndex = Value
                End Set

            End Property

            REM	/// <summary>
            REM	/// get / set the unique key property for this field
            REM	/// </summary>
            Public Property IsUnique() As Boolean
                Get
                    Return mblnUniqueIndex
                End Get
                Set(ByVal Value As Boolean)
                    mblnUniqueIndex = Value
                End Set
            End Property
            REM	/// <summary>
            REM	/// get / set the name of this field
            REM	/// </summary>
            Public Property Name() As String
                Get
                    Return mstrName
                End Get
                Set(ByVal Value As String)
                    mstrName = Value
                End Set
            End Property
            REM	/// <summary>
            REM	/// the data type of this field
            REM	/// </summary>
            Public Property Type() As String
                Get
                    Return mstrDataType
                End Get
                Set(ByVal Value As String)
                    mstrDataType = Value
                End Set
            End Property

#End Region

#Region "class level variables"
            Private mstrName As String
            Private mstrDataType As String
            Private mblnPrimaryIndex As Boolean
            Private mblnUniqueIndex As Boolean
#End Region
        End Class ' Field
#End Region

#Region "class level variables"
        Private mstrName As String
        Private mFieldList As New ArrayList
#End Region

#Region "class definition"

        Public Sub New(ByVal pstrName As String)
            mstrName = pstrName
        End Sub

        ''' <summary>
        ''' Keeps the list passed in rather than a copy, so later changes to it show here. The
        ''' ColumnList setter behaves the same.
        ''' </summary>
        Public Sub New(ByVal pstrName As String, ByVal pFieldList As ArrayList)
            mstrName = pstrName
            mFieldList = pFieldList
        End Sub
#End Region

#Region "methods"
        Public Sub AddColumn(ByVal pobjField As Database.Table.Field)
            Me.mFieldList.Add(pobjField)
        End Sub
        Public Sub AddColumn(ByVal pstrName As String, ByVal pstrDataType As String, Optional ByVal pblnPrimaryIndex As Boolean = False, Optional ByVal pblnUniqueIndex As Boolean = False)
            Dim lobjField As New Database.Table.Field(pstrName, pstrDataType, pblnPrimaryIndex, pblnUniqueIndex)
            Me.AddColumn(lobjField)
        End Sub
#End Region

#Region "properties"
        Public Property ColumnList() As ArrayList
            Get
                Return mFieldList
            End Get
            Set(ByVal Value As ArrayList)
                mFieldList = Value
            End Set

        End Property
        Property Name() As String
            Get
                Return mstrName
            End Get
            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property
        ''' <summary>
        ''' Columns come first in list order. All primary fields then form one composite key, and
        ''' all unique fields form one combined UNIQUE constraint. Foo with Id (Int32, primary) and
        ''' Name (String, unique) gives " CREATE TABLE Foo ( Id Int32 ,Name String ,primary key
        ''' (Id),UNIQUE (Name));".
        ''' </summary>
        Public Function getCreateQuery() As String

            ' A blank name or an empty field list throws before any SQL is built.
            If (mstrName.Trim = "") Then
                Throw New Exception("Table name is not specify.")
            End If

            If (mFieldList.Count = 0) Then
                Throw New Exception("No field found in given table.")
            End If

            Dim lstrSQL As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim lstrPrimaryKey As String = ""
            Dim lstrUniqueKey As String = ""

            lstrSQL.Append(" CREATE TABLE " & mstrName & " ( ")

            Dim liCounter As Integer
            Dim lobjField As Field
            For liCounter = 0 To mFieldList.Count - 1

                lobjField = CType(mFieldList(liCounter), Field)
                lstrSQL.Append(lobjField.Name & " ")
                lstrSQL.Append(lobjField.Type & " ")
                If lobjField.IsPrimary Then
                    If lstrPrimaryKey.Length > 0 Then lstrPrimaryKey &= ","
                    lstrPrimaryKey &= lobjField.Name
                End If

                If lobjField.IsUnique Then
                    If lstrUniqueKey.Length > 0 Then lstrUniqueKey &= ","
                    lstrUniqueKey &= lobjField.Name
                End If


                ' The key clauses follow the last column, which is why the trailing comma depends
                ' on them.
                If liCounter <> mFieldList.Count - 1 Then
                    lstrSQL.Append(",")
                Else

                    If lstrPrimaryKey.Length > 0 Or lstrUniqueKey.Length > 0 Then
                        lstrSQL.Append(",")
                    End If
                    If lstrPrimaryKey.Length > 0 Then
                        lstrSQL.Append("primary key (" & lstrPrimaryKey & ")")
                    End If
                    If lstrUniqueKey.Length > 0 Then
                        If lstrPrimaryKey.Length > 0 Then lstrSQL.Append(",")
                        lstrSQL.Append("UNIQUE (" & lstrUniqueKey & ")")
                    End If
                    lstrSQL.Append(");")

                End If

            Next

            Return lstrSQL.ToString()

        End Function

#End Region

    End Class

#End Region


End Class
