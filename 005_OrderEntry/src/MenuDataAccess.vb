' Builds a WinForms main menu from menu rows stored in a per-user SQLite KeyMap database, and then
' applies visibility and shortcut keys to it. The constructor that takes a user id prepares the
' user's folder and database copy. Present loads every row through MyMenuHandler into
' mobjMenuCollection, tears down the existing menu items, and rebuilds the tree from parent id 0
' downward through AddToMenu. Both SetMenuVisibility overloads read mobjMenuCollection, so Present
' must run first. AssignShortCuts reloads only the rows that have key data and matches them to
' menu items by label text.
Option Strict On
Option Explicit On
Imports Finisar.SQLite
Imports System.IO

Public Class MenuDataAccess
    ''' <summary>
    ''' Flat list of every loaded row, replaced on each MyMenuHandler call; GetChild selects the
    ''' rows under one parent id.
    ''' </summary>
    Private mobjMenuCollection As MyMenuCollection
    Private mobjKeyMapConn As SQLiteConnection
    ''' <summary>
    ''' Scratch list of menu items to dispose, filled by ClearMenu and Present and cleared after
    ''' use.
    ''' </summary>
    Private mobjMenuArrayList As ArrayList
    Private mobjTopCollection As New MyMenuCollection
    Private mobjDynamicMenu As DynamicMenu
    ''' <summary>
    ''' Lookup of shortcut rows keyed by label with ampersands removed and trimmed, filled by
    ''' AssignShortCuts.
    ''' </summary>
    Private mobjMenuColl As New Hashtable
    ReadOnly Property MenuCollection() As Object
        Get
            Return mobjMenuCollection
        End Get
    End Property
    Sub New()
        mobjMenuArrayList = New ArrayList
    End Sub
    Sub New(ByVal plngUserId As Long)
        mobjMenuArrayList = New ArrayList

        ' Each user gets a folder named by their id under the application startup path.
        If Not Directory.Exists((System.Windows.Forms.Application.StartupPath() & "\" & plngUserId)) Then
            Directory.CreateDirectory((System.Windows.Forms.Application.StartupPath() & "\" & plngUserId))
        End If

        ' The shared KeyMap.db is copied only when the user has no copy yet, so an existing user
        ' copy keeps its own key mappings.
        If Not File.Exists(System.Windows.Forms.Application.StartupPath() & "\" & plngUserId & "\KeyMap.db") Then
            If File.Exists(System.Windows.Forms.Application.StartupPath() & "\KeyMap.db") = True Then
                File.Copy((System.Windows.Forms.Application.StartupPath() & "\KeyMap.db"), (System.Windows.Forms.Application.StartupPath() & "\" & plngUserId & "\KeyMap.db"), True)
            End If
        End If

        ' Only this constructor opens a connection; the queries in MyMenuHandler and
        ' AssignShortCuts run on mobjKeyMapConn.
        LocalDbUtility.OpenUserSpecificDatabase(mobjKeyMapConn, plngUserId, Constants.General.DATABASE_KEYMAP, False)
    End Sub

    Private Function MyMenuHandler(ByRef pobjDeniedList As ArrayList, ByRef pobjGrantlist As ArrayList) As Object
        Dim lobjSQLCommand As SQLiteCommand = mobjKeyMapConn.CreateCommand()
        lobjSQLCommand.CommandType = CommandType.Text
        lobjSQLCommand.Connection = mobjKeyMapConn
        ' The left outer join keeps menus that have no key mapping, with KeyData defaulting to 0.
        ' Ordering by parentId then displayorder puts each parent's children in display order.
        lobjSQLCommand.CommandText = "SELECT MYMenuItem.*, ifnull(FormKeyMappings.Keydata,0) As KeyData FROM MYMenuItem left outer join FormKeyMappings on ID=Menuid order by parentId, displayorder"
        Dim lobjReader As SQLiteDataReader = lobjSQLCommand.ExecuteReader()

        Try
        mobjMenuCollection = New MyMenuCollection

        While lobjReader.Read()
            mobjDynamicMenu = New DynamicMenu
            mobjDynamicMenu.Id = CInt(LocalDbUtility.GetStringValue(lobjReader("Id")))
            mobjDynamicMenu.MenuName = LocalDbUtility.GetStringValue(lobjReader("Label"))
            mobjDynamicMenu.ParentMenuId = CInt(LocalDbUtility.GetStringValue(lobjReader("ParentId")))
            mobjDynamicMenu.Handler = LocalDbUtility.GetStringValue(lobjReader("Handler"))
            mobjDynamicMenu.DisplayPosition = CInt(LocalDbUtility.GetStringValue(lobjReader("DisplayOrder")))
            mobjDynamicMenu.HideMenuInMultiLegMW = CBool(LocalDbUtility.GetStringValue(lobjReader("HideInMultiLegMW")))
            ' A failure in the visibility rules is only written to debug output, and the row is
            ' still added.
            Try
                ' Example: with an empty grant list and a denied list of {5}, item 5 is hidden and
                ' item 7 follows its HideInMultiLegMW flag. With a grant list of {7}, only item 7
                ' can show, and the denied list is ignored.
                If pobjGrantlist.Count = 0 And pobjDeniedList.Count = 0 Then
                    mobjDynamicMenu.Visible = False
                ElseIf pobjGrantlist.Count = 0 And pobjDeniedList.Count <> 0 Then
                    If pobjDeniedList.Contains(mobjDynamicMenu.Id) = True Then
                        mobjDynamicMenu.Visibility = False
                    Else
                        MenuVisibilityInMultiLeg(mobjDynamicMenu)
                    End If
                Else
                    If pobjGrantlist.Contains(mobjDynamicMenu.Id) = True Then
                        MenuVisibilityInMultiLeg(mobjDynamicMenu)
                    Else
                        mobjDynamicMenu.Visibility = False
                    End If
                End If
            Catch ex As Exception
                Debug.WriteLine(ex.Message)
            End Try
            ' KeyData is converted to Int64, passed through GetStringValue, and then converted
            ' back to Long for ShortCutKey.
            mobjDynamicMenu.ShortCutKey = CLng(LocalDbUtility.GetStringValue(CType(Convert.ToInt64(lobjReader("KeyData")), System.Int64)))
            mobjDynamicMenu.ParameterIndex = LocalDbUtility.GetStringValue(lobjReader("ParameterIndexes"))
            mobjMenuCollection.Add(mobjDynamicMenu)
        End While
        Finally
            ' The reader and command are released even when a conversion throws; the exception
            ' still reaches Present.
            lobjReader.Close()
            lobjSQLCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' For an item the permission rules allow, the HideInMultiLegMW flag alone decides Visibility.
    ''' </summary>
    Private Sub MenuVisibilityInMultiLeg(ByRef pobjDynamicMenu As DynamicMenu)
        If pobjDynamicMenu.HideMenuInMultiLegMW = True Then
            pobjDynamicMenu.Visibility = False
        Else
            pobjDynamicMenu.Visibility = True
        End If
    End Sub
    ''' <summary>
    ''' Returns a two-element list: True, then the flat menu collection just loaded.
    ''' </summary>
    Public Function Present(ByRef pobjMainMenu As MainMenu, ByRef pobjDeniedList As ArrayList, ByRef pobjGrantList As ArrayList) As ArrayList
        Dim lobjChildCollection As New MyMenuCollection
        Dim lintMenuItemCount As Integer
        Dim lobjArrayList As New ArrayList

        MyMenuHandler(pobjDeniedList, pobjGrantList)
        mobjMenuArrayList.Clear()

        ' ClearMenu collects the leaf items under each top-level item, and then the top-level item
        ' itself is queued for disposal.
        For Each lobjMenuItem As MenuItem In pobjMainMenu.MenuItems
            ClearMenu(lobjMenuItem.MenuItems)
            mobjMenuArrayList.Add(lobjMenuItem)
        Next

        For Each lobjMenuItem As MenuItem In mobjMenuArrayList
            lintMenuItemCount = lintMenuItemCount + 1
            pobjMainMenu.MenuItems.Remove(lobjMenuItem)
            lobjMenuItem.Dispose()
            lobjMenuItem = Nothing
        Next

        ' Each queued item has been removed and disposed; forcing a collection here releases them
        ' before the menu is rebuilt.
        System.GC.Collect()
        mobjMenuArrayList.Clear()
        ' The collection is emptied so that the rebuild starts from no top-level items.
        pobjMainMenu.MenuItems.Clear()
        ' Top-level rows are those with ParentId 0.
        mobjTopCollection = mobjMenuCollection.GetChild(0)

        For Each lobjMenuItem As DynamicMenu In mobjTopCollection
            lobjMenuItem.Index = lobjMenuItem.DisplayPosition
            lobjMenuItem.Text = lobjMenuItem.MenuName
            lobjMenuItem.Visible = lobjMenuItem.Visibility
            ' DynamicMenu objects are added directly as menu items. Top-level items get no
            ' Shortcut, unlike the children in AddToMenu.
            pobjMainMenu.MenuItems.Add(lobjMenuItem)
            lobjChildCollection = mobjMenuCollection.GetChild(lobjMenuItem.Id)
            AddToMenu(lobjMenuItem, lobjChildCollection)
        Next
        lobjArrayList.Add(True)
        lobjArrayList.Add(mobjMenuCollection)
        Return lobjArrayList
    End Function
    ''' <summary>
    ''' Attaches each child under its parent and recurses while GetChild returns a non-empty
    ''' collection. For example, a row with ParentId 3 is placed under item 3, and that row's own
    ''' children are placed under it.
    ''' </summary>
    Sub AddToMenu(ByRef pobjParent As DynamicMenu, ByRef pobjChildCollection As MyMenuCollection)
        Dim lobjGrandChildCollection As New MyMenuCollection

        For Each lobjChildMenu As DynamicMenu In pobjChildCollection
            lobjChildMenu.Index = lobjChildMenu.DisplayPosition
            lobjChildMenu.Text = lobjChildMenu.MenuName
            lobjChildMenu.Visible = lobjChildMenu.Visibility
            ' KeyData of 0 from the ifnull default casts to Shortcut.None.
            lobjChildMenu.Shortcut = CType(lobjChildMenu.ShortCutKey, System.Windows.Forms.Shortcut)
            pobjParent.MenuItems.Add(lobjChildMenu)
            lobjGrandChildCollection = mobjMenuCollection.GetChild(lobjChildMenu.Id)

            If Not lobjGrandChildCollection Is Nothing Then
                If lobjGrandChildCollection.Count > 0 Then
                    AddToMenu(lobjChildMenu, lobjGrandChildCollection)
                End If
            End If

        Next

    End Sub
    ''' <summary>
    ''' Recurses into submenus and queues only the leaf items; intermediate items with children are
    ''' not added.
    ''' </summary>
    Sub ClearMenu(ByRef pobjMenuItems As System.Windows.Forms.Menu.MenuItemCollection)
        Dim lobjMenuItems As System.Windows.Forms.Menu.MenuItemCollection = pobjMenuItems
        Dim lobjMenuItem As MenuItem

        If Not pobjMenuItems Is Nothing Then
            For Each lobjMenuItem In lobjMenuItems
                If lobjMenuItem.MenuItems.Count > 0 Then
                    ClearMenu(lobjMenuItem.MenuItems)
                Else
                    mobjMenuArrayList.Add(lobjMenuItem)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Shows or hides buttons keyed by menu id using the same three cases as MyMenuHandler. Both
    ''' lists empty hides every matching button. An empty grant list shows all buttons and then
    ''' hides the denied ones. Otherwise all buttons are hidden and then the granted ones are shown.
    ''' </summary>
    Sub SetMenuVisibility(ByVal pobjDeniedHash As ArrayList, ByVal pobjGrantHash As ArrayList, ByRef pobjLabelMenus As Hashtable)
        Dim lintIndex As Integer
        Dim lobjButton As Button

        If pobjGrantHash.Count = 0 And pobjDeniedHash.Count = 0 Then
            For Each lobjMenuItem As DynamicMenu In mobjMenuCollection
                If pobjLabelMenus.ContainsKey(lobjMenuItem.Id) Then
                    lobjButton = CType(pobjLabelMenus.Item(lobjMenuItem.Id), Button)
                    lobjButton.Visible = False
                End If
            Next
        ElseIf pobjGrantHash.Count = 0 And pobjDeniedHash.Count <> 0 Then
            For Each lobjMenuItem As DynamicMenu In mobjMenuCollection
                If pobjLabelMenus.ContainsKey(lobjMenuItem.Id) Then
                    lobjButton = CType(pobjLabelMenus.Item(lobjMenuItem.Id), Button)
                    lobjButton.Visible = True
                End If
            Next
            ' List entries are used directly as hashtable keys, so they match only if they have
            ' the same type and value as the stored keys.
            For lintIndex = 0 To pobjDeniedHash.Count - 1
                If pobjLabelMenus.ContainsKey(pobjDeniedHash.Item(lintIndex)) Then
                    lobjButton = CType(pobjLabelMenus.Item(pobjDeniedHash.Item(lintIndex)), Button)
                    lobjButton.Visible = False
                End If
            Next
        Else
            For Each lobjMenuItem As DynamicMenu In mobjMenuCollection
                If pobjLabelMenus.ContainsKey(lobjMenuItem.Id) Then
                    lobjButton = CType(pobjLabelMenus.Item(lobjMenuItem.Id), Button)
                    lobjButton.Visible = False
                End If
            Next
            For lintIndex = 0 To pobjGrantHash.Count - 1
                If pobjLabelMenus.ContainsKey(pobjGrantHash.Item(lintIndex)) Then
                    lobjButton = CType(pobjLabelMenus.Item(pobjGrantHash.Item(lintIndex)), Button)
                    lobjButton.Visible = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Looks up each array value with mobjMenuCollection.Item and hides the matching menu when the
    ''' lookup returns one.
    ''' </summary>
    Sub SetMenuVisibility(ByVal pintVisibilityArray() As Integer)
        Dim lintIndex As Integer
        For lintIndex = 0 To pintVisibilityArray.Length - 1
            Dim lobjMenu As DynamicMenu = mobjMenuCollection.Item(pintVisibilityArray(lintIndex))
            If lobjMenu Is Nothing = False Then
                lobjMenu.Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reloads the rows that have key data and sets shortcuts on the leaf items of pobjMainMenu
    ''' whose text matches a row label.
    ''' </summary>
    Sub AssignShortCuts(ByRef pobjMainMenu As MainMenu)
        Dim lobjDynamicMenu As DynamicMenu
        Dim lobjReader As SQLiteDataReader
        Dim lobjSQLCommand As SQLiteCommand

        Try
            mobjMenuColl.Clear()
            lobjSQLCommand = mobjKeyMapConn.CreateCommand()
            lobjSQLCommand.CommandType = CommandType.Text
            lobjSQLCommand.Connection = mobjKeyMapConn
            ' The keydata <> 0 filter leaves out menus without a mapping, so those menus keep
            ' whatever shortcut they already have.
            lobjSQLCommand.CommandText = "SELECT MYMenuItem.*, ifnull(FormKeyMappings.Keydata,0) As KeyData FROM MYMenuItem left outer join FormKeyMappings on ID=Menuid where keydata <> 0 order by parentId, displayorder"

            lobjReader = lobjSQLCommand.ExecuteReader()
            While lobjReader.Read()
                lobjDynamicMenu = New DynamicMenu
                lobjDynamicMenu.Id = CInt(LocalDbUtility.GetStringValue(lobjReader("Id")))
                ' Ampersand mnemonics are removed and the label trimmed, so "&New Order" and "New
                ' Order" map to the same key.
                lobjDynamicMenu.MenuName = LocalDbUtility.GetStringValue(lobjReader("Label")).Replace("&", "").Trim
                lobjDynamicMenu.ShortCutKey = CLng(LocalDbUtility.GetStringValue(CType(Convert.ToInt64(lobjReader("KeyData")), System.Int64)))

                ' When labels repeat, the first row in parentId and displayorder order keeps the
                ' entry.
                If mobjMenuColl.ContainsKey(lobjDynamicMenu.MenuName) = False Then
                    mobjMenuColl.Add(lobjDynamicMenu.MenuName, lobjDynamicMenu)
                End If
            End While

            AssignMenuShorcuts(pobjMainMenu.MenuItems)
        Catch ex As Exception
        Finally
            If Not lobjReader Is Nothing Then lobjReader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Recurses to leaf items and looks up each leaf's normalized text in mobjMenuColl.
    ''' </summary>
    Private Sub AssignMenuShorcuts(ByRef pobjMainMenu As System.Windows.Forms.Menu.MenuItemCollection)
        Dim lobjDynamicmenu As DynamicMenu
        Dim lobjMenuItem As MenuItem

        For Each lobjMenuItem In pobjMainMenu
            If lobjMenuItem.MenuItems.Count > 0 Then
                AssignMenuShorcuts(lobjMenuItem.MenuItems)
            Else
                ' Hashtable.Item returns Nothing for an absent key, so leaves without a mapped
                ' label are skipped.
                lobjDynamicmenu = CType(mobjMenuColl.Item(lobjMenuItem.Text.Replace("&", "").Trim), DynamicMenu)
                Try
                    If lobjDynamicmenu Is Nothing = False Then
                        lobjMenuItem.Shortcut = CType(lobjDynamicmenu.ShortCutKey, System.Windows.Forms.Shortcut)
                        lobjMenuItem.ShowShortcut = True
                    End If
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub

End Class
