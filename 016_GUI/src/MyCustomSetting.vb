' Hides menu items whose captions are listed in a text file beside the executable. AfterLogin
' reloads the file through ReadMenuItems into the shared MenuItemsHashTable. It then hands each
' top-level menu item to CheckMenuItems, which walks the menu tree recursively and hides every
' item whose caption matches a stored key. CURRENT_CLIENT can also force Help items visible.
Imports System.Windows.Forms
Imports System.IO

Public Class MyCustomSetting

    ''' <summary>
    ''' Keys are trimmed upper-case captions and values are the trimmed original lines; Nothing
    ''' means no file was found, so nothing is hidden.
    ''' </summary>
    Public Shared MenuItemsHashTable As Hashtable
    Public Const FILENAME_MENUITEMS As String = "MenuItems.txt"

    Public Function OnLoading(ByRef pobjMainForm As Form) As Object

    End Function

    ' Client share code
    Enum CLIENTS
        DRARINEX = 0
        ALNOVEX = 1
        LSE = 2
        RENMERIO = 3
        VELNEDEX = 4
        CALDEVO = 5
        PRISAVO = 6
        TORTALOR = 7
    End Enum

    'Renmerio
    Public Shared ReadOnly CURRENT_CLIENT As Integer = CLIENTS.RENMERIO

    'For Renmerio Specific    
    Public Shared Function ReadMenuItems()
        Dim objStreamReader As StreamReader
        Try
            ' Cleared first so that a file removed since the last load stops hiding items.
            MenuItemsHashTable = Nothing
            If File.Exists(Application.StartupPath & "\" & MyCustomSetting.FILENAME_MENUITEMS) Then
                MenuItemsHashTable = New Hashtable
                objStreamReader = New StreamReader(Application.StartupPath & "\" & MyCustomSetting.FILENAME_MENUITEMS)
                Dim strLine As String
                strLine = objStreamReader.ReadLine
                While Not strLine Is Nothing
                    If strLine.Trim.Length > 0 Then
                        ' Duplicates compare case-insensitively and the first one wins: "  File "
                        ' followed by "FILE" stores one key "FILE" with the value "File".
                        If Not MenuItemsHashTable.Contains(strLine.Trim.ToUpper) Then
                            MenuItemsHashTable.Add(strLine.Trim.ToUpper, strLine.Trim)
                        End If
                    End If
                    strLine = objStreamReader.ReadLine
                End While
            End If
        Catch ex As Exception
        Finally
            If Not objStreamReader Is Nothing Then
                objStreamReader.Close()
            End If
        End Try
    End Function

    Private Function CheckMenuItems(ByRef pobjMenuItem As MenuItem) As Boolean
        If Not pobjMenuItem Is Nothing Then
            ' Captions are compared with their mnemonic ampersand, so "&Help" only matches a file
            ' line written as "&Help", in any letter case.
            If Not MenuItemsHashTable Is Nothing AndAlso MenuItemsHashTable.Contains(pobjMenuItem.Text.ToUpper) Then
                pobjMenuItem.Visible = False
            End If
            For Each m_MenuItem As MenuItem In pobjMenuItem.MenuItems
                ' This runs before the hide check, so a Help item listed in the file is still
                ' hidden.
                If CURRENT_CLIENT = CLIENTS.DRARINEX Then
                    If m_MenuItem.Text.ToUpper = "&Help".ToUpper Then
                        m_MenuItem.Visible = True
                    End If
                End If
                If Not MenuItemsHashTable Is Nothing Then
                    If MenuItemsHashTable.Count > 0 Then
                        If MenuItemsHashTable.Contains(m_MenuItem.Text.ToUpper) Then
                            m_MenuItem.Visible = False
                        End If
                    End If
                End If
                If Not m_MenuItem.MenuItems Is Nothing Then
                    If m_MenuItem.MenuItems.Count > 0 Then
                        CheckMenuItems(m_MenuItem)
                    End If
                End If
            Next
        End If
    End Function

    Public Sub BeforeLogin(ByRef pobjMainForm As Form)

    End Sub

    Public Sub AfterLogin(ByRef pobjMainForm As Form)
        Try
            ReadMenuItems()
            ' Throws if the form has no main menu; the Catch only traces the message.
            For Each objMenuItem As MenuItem In pobjMainForm.Menu.MenuItems
                CheckMenuItems(objMenuItem)
            Next
        Catch ex As Exception
            Trace.WriteLine(ex.Message)
        End Try
    End Sub

End Class
