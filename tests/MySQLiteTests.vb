Imports System.Reflection
Imports MySQLite.SQLite
Imports MySQLite.SQLite.Database.Table.Field

' Records in the form 009_KeyMap keeps them: indexed properties become columns, primary ones the key.
Public Class ScreenMaster
    <Index(True, True)> Public Property ID As Long
    <Index(True)> Public Property Name As String
End Class

Public Class ScreenKey
    <Index(True, True)> Public Property ScreenId As Long
    <Index(True, True)> Public Property KeyData As Long
    <Index(True)> Public Property KeyCode As String
End Class

''' <summary>
''' The user's KeyMap.db under a user folder of its own. GetDB finds the program's folder through
''' the entry assembly, which the test runner has not got; so the instance GetDB keeps under
''' "KeyMap" is put in its table closed, and GetDB opens it as it reopens a closed one.
''' </summary>
Public Class KeyMapDatabase
    Implements IDisposable

    Private ReadOnly mstrUserFolder As String
    Private ReadOnly mstrSeed As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "KeyMap.db")
    Private ReadOnly mblnSeedMade As Boolean

    Public Sub New()
        Database.UserId = 900000 + Process.GetCurrentProcess().Id Mod 100000
        ' The user folder as the database layer names it: the base folder and the id, joined as they are.
        mstrUserFolder = AppDomain.CurrentDomain.BaseDirectory & CStr(Database.UserId)
        Directory.CreateDirectory(mstrUserFolder)
        ' A first run copies the KeyMap.db beside the program; an empty file is an empty database.
        If Not File.Exists(mstrSeed) Then
            File.WriteAllBytes(mstrSeed, New Byte() {})
            mblnSeedMade = True
        End If
        Dim lobjHash As Hashtable = CType(GetType(Database).GetField("mConnHash", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Hashtable)
        lobjHash("KeyMap") = Activator.CreateInstance(GetType(Database), True)
        Database.LoadTabelsWithClassHash(New Hashtable From {{"ScreenMaster", GetType(ScreenMaster)}, {"ScreenKey", GetType(ScreenKey)}})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Database.CloseAllDatabases()
        Directory.Delete(mstrUserFolder, True)
        If mblnSeedMade Then File.Delete(mstrSeed)
    End Sub
End Class

Public Class MySQLiteTests
    Implements IClassFixture(Of KeyMapDatabase)

    Private ReadOnly mobjDb As Database

    Public Sub New(pobjFixture As KeyMapDatabase)
        mobjDb = Database.GetDB("KeyMap")
        mobjDb.ExecuteQuery("DELETE FROM ScreenMaster; DELETE FROM ScreenKey;")
        mobjDb.ExecuteQuery("INSERT INTO ScreenMaster VALUES (1, 'frmOrder'); INSERT INTO ScreenMaster VALUES (2, 'frmTrades');")
        mobjDb.ExecuteQuery("INSERT INTO ScreenKey VALUES (1, 112, 'F1'); INSERT INTO ScreenKey VALUES (1, 113, 'F2'); INSERT INTO ScreenKey VALUES (2, 112, 'F1');")
    End Sub

    <Fact>
    Public Sub RowsComeBackAsRecordsInTypeOrderAfterReopening()
        Assert.ThrowsAny(Of Exception)(Sub() mobjDb.ExecuteQuery("INSERT INTO ScreenKey VALUES (1, 112, 'again')"))
        Database.CloseAllDatabases()

        Dim lobjRows As ArrayList = Database.GetValues(New ArrayList From {GetType(ScreenKey), GetType(ScreenMaster)},
            "SELECT k.*, m.* FROM ScreenKey k, ScreenMaster m WHERE m.ID = k.ScreenId AND m.ID = 1 ORDER BY k.KeyData")
        Assert.Equal(4, lobjRows.Count)
        Assert.Equal({"F1 frmOrder", "F2 frmOrder"},
                     {CType(lobjRows(0), ScreenKey).KeyCode & " " & CType(lobjRows(1), ScreenMaster).Name,
                      CType(lobjRows(2), ScreenKey).KeyCode & " " & CType(lobjRows(3), ScreenMaster).Name})
        Assert.Equal(113L, CType(lobjRows(2), ScreenKey).KeyData)
        Assert.Equal(2, Database.GetValues(GetType(ScreenMaster)).Count)
    End Sub

    <Fact>
    Public Sub UpdateTableSavesARecordByItsKey()
        Assert.Equal(1, mobjDb.UpdateTable(New ScreenKey With {.ScreenId = 1, .KeyData = 113, .KeyCode = "Ctrl'F2"}))
        Dim lobjKeys As ArrayList = Database.GetValues(GetType(ScreenKey), "SELECT * FROM ScreenKey ORDER BY ScreenId, KeyData")
        Assert.Equal({"F1", "Ctrl'F2", "F1"}, lobjKeys.Cast(Of ScreenKey).Select(Function(k) k.KeyCode).ToArray())
        Assert.Equal(0, mobjDb.UpdateTable(New ScreenKey With {.ScreenId = 3, .KeyData = 113, .KeyCode = "F9"}))
    End Sub

    <Fact>
    Public Sub ADatabaseOfAnotherNameKeepsTablesOfItsOwn()
        ' Notes.db in the user's folder, made afresh: its ScreenMaster has none of the KeyMap's screens.
        Dim lobjNotes As Database = Database.LoadTabelsWithClassHash(New Hashtable From {{"ScreenMaster", GetType(ScreenMaster)}}, "Notes")
        Assert.Empty(lobjNotes.SelectDataTable("SELECT * FROM ScreenMaster").Rows)
    End Sub

End Class
