' Lists each key mapping in the user's KeyMap database whose action and form rows exist, one row
' per mapping with the form description, action name and key. The user-ID constructor sets up and
' opens the same per-user database copy that KeyMapController uses. The Load handler then fills
' ctlInheritedList through displayShortCutKeys. Rows come straight from a SQL join over the three
' tables and are grouped by form, with a blank row between groups; nothing is written back.
Imports GUI
Imports System.IO
Imports Finisar.SQLite

Public Class frmListShortCutKeys

#Region "Constants"
    ''' <summary>
    ''' These pieces are concatenated into one header string for ctlInheritedList.SetMessage, with
    ''' "|" between values and "~" closing each section. The three names, types, widths and
    ''' positions must stay in the same column order.
    ''' </summary>
    Private Const TOTAL_COLUMNS As String = "3~"
    Private Const NO_OF_ROWS As String = "1|"
    Private Const COLUMNS_NM As String = "Active Form|Action|ShortCut Key~"
    Private Const COLUMNS_TYPE As String = "SLAO|SLAO|SLAO~"
    Private Const COLUMNS_WIDTH As String = "200|300|100~"
    Private Const COLUMNS_POS As String = "1|2|3~"

#End Region

#Region "Class Level Variables"
    Private mobjFormsHash As Hashtable
    Private mlngUserID As Long
    Private mobjConnection As Finisar.SQLite.SQLiteConnection
#End Region

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Performs the same folder and database-copy setup as KeyMapController; no rows are read until
    ''' Load.
    ''' </summary>
    Public Sub New(ByVal plngUserId As Long)
        Me.New()
        mlngUserID = plngUserId
        If Not Directory.Exists(Application.StartupPath & "\" & mlngUserID) Then
            Directory.CreateDirectory(Application.StartupPath & "\" & mlngUserID)
        End If
        If Not File.Exists(Application.StartupPath & "\" & mlngUserID & "\" & "KeyMap.db") Then
            File.Copy(Application.StartupPath & "\" & "KeyMap.db", Application.StartupPath & "\" & mlngUserID & "\" & "KeyMap.db")
        End If
        LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUserID, "KeyMap", False)
    End Sub

    Private Sub frmListShortCutKeys_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        displayShortCutKeys()
    End Sub

    ''' <summary>
    ''' Sorting by description keeps each form's rows together. tempformname starts as a value meant
    ''' not to match any description, so the first row opens a group. counter stays 0 until that
    ''' first group, which prevents a blank row above it.
    ''' </summary>
    Private Sub displayShortCutKeys()
        If Not mobjConnection Is Nothing Then
            Dim mobjCommand As SQLiteCommand
            Dim mobjReader As SQLiteDataReader
            Try
                Dim selectSQL As String
                Dim counter As Int16
                Dim actionName, formname, tempformname, keycode As String
                ctlInheritedList.SetMessage("0||" + NO_OF_ROWS + TOTAL_COLUMNS + COLUMNS_NM + COLUMNS_TYPE + COLUMNS_WIDTH + COLUMNS_POS)
                tempformname = "$#%&^&%^$%^%"
                counter = 0
                ' If the list holds exactly one row at this point, that row is removed before
                ' results are added.
                If ctlInheritedList.Items.Count = 1 Then
                    ctlInheritedList.Items(0).Remove()
                End If
                mobjCommand = mobjConnection.CreateCommand()
                selectSQL = "SELECT FORMMASTER.DESCRIPTION,ACTIONMASTER.NAME,KEYCODE FROM  FORMKEYMAPPINGS,ACTIONMASTER,FORMMASTER"
                ' Inner joins drop mappings whose ACTIONCODE or FORMID has no matching master row.
                selectSQL = selectSQL + " WHERE ACTIONCODE = ACTIONID AND FORMID=ID ORDER BY 1"
                mobjCommand.CommandText = selectSQL
                mobjReader = mobjCommand.ExecuteReader()
                If (Not mobjReader Is Nothing) Then
                    While mobjReader.Read()
                        formname = mobjReader("Description")
                        If Not (tempformname = formname) Then
                            tempformname = formname
                            If counter <> 0 Then
                                ctlInheritedList.Items.Add("") 'Insert empty row when diff keymapping are put on same form.
                            End If
                            counter = 1
                        End If
                        actionName = mobjReader("name")
                        actionName = actionName.Trim()
                        keycode = mobjReader("keycode")
                        ' A stored value "A,B" is shown as "A+B".
                        keycode = keycode.Replace(",", "+")
                        ctlInheritedList.Items.Add(formname)
                        ' The form description fills the first column, and the action name and key
                        ' fill the next two as subitems.
                        ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems.AddRange(New String() {actionName, keycode})
                    End While
                End If
            Catch ex As Exception
                ' Rows already added before the error stay in the list.
                MessageBox.Show(ex.Message.ToString, "Form Master", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If Not mobjReader Is Nothing Then
                    While mobjReader.Read()
                    End While
                    mobjReader.Close()
                End If
                mobjCommand = Nothing
                mobjReader = Nothing
            End Try
        End If
    End Sub

End Class
