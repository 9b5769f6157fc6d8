Imports ApplicationFileCache
Imports CacheBuilder
Imports QSort

''' <summary>
''' FileCache makes its records by the type "assembly.class" named in FilesForCache.txt. The four
''' folders of 023 build as one assembly, QSort, so no such name reaches KeyMappings.KeyMappings;
''' this class in the test assembly is that record under a name the cache can load.
''' </summary>
Public Class KeyMappingRecord
    Inherits Global.KeyMappings.KeyMappings
End Class

Public Class QSortTests
    Implements IDisposable

    Private ReadOnly mstrFolder As String = Path.Combine(Path.GetTempPath(), "QSort_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mstrOldFolder As String = Environment.CurrentDirectory

    ' Alt~Ctrl~Shift~key, sorted: three plain keys, then four Ctrl keys that run over into the
    ' second leaf of four, then one Alt key.
    Private Shared ReadOnly marrMappings() As String = {
        "8|N|N|N|112", "9|N|N|N|113", "10|N|N|N|114",
        "0|N|Y|N|65", "1|N|Y|N|66", "2|N|Y|N|67", "3|N|Y|N|68", "12|Y|N|N|65"}

    Public Sub New()
        Directory.CreateDirectory(mstrFolder)
        Environment.CurrentDirectory = mstrFolder
        ' FilesForCache.txt: a comment, the count, then file|path|assembly|class|indices.
        File.WriteAllText("FilesForCache.txt", "# cached files" & vbLf & "1" & vbLf &
                          "KeyMappings|$User$\KeyMappings.txt|Tests|KeyMappingRecord|KeyStroke~Id" & vbLf)
        File.WriteAllText("KeyMappings.txt", "20240101000000|1|8" & vbLf & String.Join(vbLf, marrMappings) & vbLf)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = mstrOldFolder
        Directory.Delete(mstrFolder, True)
    End Sub

    Private Shared Function IdNode(pintId As Integer) As SortNode
        Dim lobjNode As New SortNode()
        lobjNode.IntegerKeyValue = pintId
        Return lobjNode
    End Function

    Private Shared Function KeystrokeNode(pstrKeystroke As String) As SortNode
        Dim lobjNode As New SortNode()
        lobjNode.StringKeyValue = pstrKeystroke
        Return lobjNode
    End Function

    <Fact>
    Public Sub NewUserGetsTheDefaultKeyMappingsFoundByIdAndKeystroke()
        Dim lobjCaches As New FileCaches("u7", "1", "20240101000000")

        Assert.True(File.Exists(Path.Combine("u7", "KeyMappings.txt")))
        Assert.Equal(8, lobjCaches.getNumberOfRecords("KEYMAPPINGS"))
        Dim lobjMapping As Global.KeyMappings.KeyMappings = lobjCaches.getData("keymappings", IdNode(12), "id")
        Assert.True(lobjMapping.Alt AndAlso Not lobjMapping.Ctrl AndAlso Not lobjMapping.Shift)
        Assert.Equal(65, lobjMapping.KeyValue)
        Assert.Equal("View Activity Log", lobjMapping.Action)
        Assert.Null(lobjCaches.getData("KeyMappings", IdNode(99), "ID"))

        ' Every Ctrl mapping, though they span two leaves of the keystroke index.
        Dim larrCtrl() As ISortable = lobjCaches.findStartsWith("KeyMappings", KeystrokeNode("N~Y~"), "KeyStroke")
        Assert.Equal({0, 1, 2, 3}, larrCtrl.Select(Function(r) CType(r, Global.KeyMappings.KeyMappings).Id).OrderBy(Function(i) i).ToArray())
    End Sub

    <Fact>
    Public Sub AddedMappingIsFoundAfterRebuildAndReadBackAfterSave()
        Dim lobjCaches As New FileCaches("u7", "1", "20240101000000")
        lobjCaches.addRecord("KeyMappings", New KeyMappingRecord With {.Id = 20, .Shift = True, .KeyValue = 116})
        lobjCaches.rebuildIndices("KeyMappings")
        Assert.Equal(20, CType(lobjCaches.getData("KeyMappings", KeystrokeNode("N~N~Y~116"), "KeyStroke"), Global.KeyMappings.KeyMappings).Id)
        lobjCaches.save("KeyMappings")

        ' save stamps the file with the time of saving, so the next load asks for no update time.
        Dim lobjReloaded As New FileCaches("u7", "1", Nothing)
        Assert.Equal(9, lobjReloaded.getNumberOfRecords("KeyMappings"))
        Dim lobjMapping As Global.KeyMappings.KeyMappings = lobjReloaded.getData("KeyMappings", IdNode(20), "ID")
        Assert.True(lobjMapping.Shift AndAlso Not lobjMapping.Ctrl AndAlso Not lobjMapping.Alt)
        Assert.Equal(116, lobjMapping.KeyValue)
    End Sub

    <Fact>
    Public Sub CacheRefusesAStaleFileAndSkipsBadLines()
        Assert.Throws(Of CacheException)(Function() New FileCaches("u7", "1", "20990101000000"))

        File.WriteAllText("Bad.txt", "20240101000000|1|3" & vbLf & "5|N|Y|N|70" & vbLf & "not a mapping" & vbLf & "6|N|Y|N|71" & vbLf)
        Dim lobjCache As New FileCache("Bad", "Bad.txt", "Tests", "KeyMappingRecord", Nothing, "1", {"ID"})
        Assert.Equal(1, lobjCache.InvalidRecords)
        Assert.Equal(2, lobjCache.ValidRecords)
        Assert.Equal(70, CType(lobjCache.getData(IdNode(5), "ID"), Global.KeyMappings.KeyMappings).KeyValue)
        Assert.Equal(71, CType(lobjCache.getData(IdNode(6), "ID"), Global.KeyMappings.KeyMappings).KeyValue)
        ' The count is that of the lines read, so the cache saves without the rejected line.
        Assert.Equal(2, lobjCache.NumberOfRecords)
        lobjCache.save()
        Assert.Equal(2, New FileCache("Bad", "Bad.txt", "Tests", "KeyMappingRecord", Nothing, "1", {"ID"}).ValidRecords)

        Assert.True(New FileCache("Bad", "Bad.txt", "Tests", "KeyMappingRecord", Nothing, "2", {"ID"}).VersionMismatch)
        Assert.Throws(Of CacheException)(Function() New FileCache("Missing", "Missing.txt", "Tests", "KeyMappingRecord", Nothing, "1", {"ID"}))
        File.WriteAllText("Empty.txt", "20240101000000|1|0" & vbLf)
        Assert.Null(New FileCache("Empty", "Empty.txt", "Tests", "KeyMappingRecord", Nothing, "1", {"ID"}).getData(IdNode(5), "ID"))
    End Sub

    <Fact>
    Public Sub NodeWithoutKeysSortsBeforeAStringKey()
        Assert.True(New SortNode() < KeystrokeNode("N~N~N~112"))
        Assert.False(New SortNode() > KeystrokeNode("N~N~N~112"))
    End Sub

    <Fact>
    Public Sub MessageFillsItsPlaceholders()
        Assert.Equal("Order A1 filled at 100", New Global.KeyMappings.Message("4|Order $0$ filled at $1$").GetCompleteMessage({"A1", "100"}))
        Assert.Equal("Order  cancelled", New Global.KeyMappings.Message("5|Order $3$ cancelled").GetCompleteMessage({"A1"}))
        Assert.Equal("Market closed", New Global.KeyMappings.Message("6|Market closed").GetCompleteMessage({"A1"}))
    End Sub

End Class
