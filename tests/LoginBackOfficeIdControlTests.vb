' Stores a dealer's client list in a fresh SQLite database for each test and reads it back,
' through the User class and through the BackOffice picker. StoreClients opens the Users table and
' passes a server-style reply to User.SetUser. User.CheckForUsersWithOwnerId then loads the stored
' clients, and FetchUsersForSmartSearch queries them. The shared UtilityLoginDetails instance
' links the store to the picker: it carries the sub-user ids and the search details that
' BackOffice is given. Dispose resets that instance's SubUserIds and removes the test's folder.
Imports System.Reflection
Imports Finisar.SQLite
Imports LoginBackOfficeIdControl
Imports Utilities.UtilitiesHelper

' The client picker (025): the dealer's clients from the server go into the user's Users table
' (Transaction.db in the user's folder under the start-up folder), and the back-office id box
' finds them as the dealer types.
Public Class LoginBackOfficeIdControlTests
    Implements IDisposable

    ''' <summary>
    ''' Next(1000000) gives 0 to 999999, so ids run from 900000000 to 900999999; with xUnit's new
    ''' instance per test, a clash with another test's folder is unlikely.
    ''' </summary>
    Private ReadOnly mlngUserId As Long = 900000000L + New Random().Next(1000000)
    Private ReadOnly mstrFolder As String = Path.Combine(Application.StartupPath, CStr(mlngUserId))
    ''' <summary>
    ''' Opened in the constructor and held for the whole test; every store and lookup below uses
    ''' this one connection.
    ''' </summary>
    Private ReadOnly mobjConnection As SQLiteConnection

    Public Sub New()
        Directory.CreateDirectory(mstrFolder)
        ' New=True creates Transaction.db in the empty folder; Synchronous=False skips disk syncs,
        ' which matters little for a file deleted at Dispose.
        mobjConnection = New SQLiteConnection("Data Source=" & Path.Combine(mstrFolder, "Transaction.db") & ";New=True;Compress=True;Synchronous=False")
        mobjConnection.Open()
        ' User reads the login through this shared property; AStoreThatFailsTellsWhy sets it to
        ' Nothing to make SetUser fail.
        User.LoginDetails = UtilityLoginDetails.GETInstance()
    End Sub

    ''' <summary>
    ''' The connection is disposed before the folder is deleted, since an open database file can
    ''' block Directory.Delete. SubUserIds is cleared because the singleton outlives the test, and
    ''' the first test shows that those ids change how a store treats known clients.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mobjConnection.Dispose()
        UtilityLoginDetails.GETInstance().SubUserIds = Nothing
        Directory.Delete(mstrFolder, True)
    End Sub

    ' The client list reply: id, first name, last name, login id, back-office id.
    Private Sub StoreClients(pstrReply As String)
        ' Both steps must succeed: OpenTable prepares the Users table for this user id, then
        ' SetUser writes the parsed reply. In the test data, two leading fields and a count come
        ' first, then one tilde-separated, pipe-delimited record per client.
        Assert.True(User.OpenTable(mobjConnection, mlngUserId))
        Assert.True(New User().SetUser(mobjConnection, mlngUserId, pstrReply, Nothing))
    End Sub

    <Fact>
    Public Sub StoresTheClientsFromTheServerAndFindsThemByAnyName()
        StoreClients("0||2~11|Asha|Rao|ASHA|CL11~12|Ben|Das|BEN|CL12")
        Dim lobjUser As New User
        ' Loads the stored clients into lobjUser, filling SubUsersBackOfficeIds in stored order.
        Assert.True(lobjUser.CheckForUsersWithOwnerId(mobjConnection))
        Assert.Equal({"CL11", "CL12"}, lobjUser.SubUsersBackOfficeIds.Cast(Of String)())
        ' Matching ignores case and covers more than one field: 'cl' hits both back-office ids,
        ' and 'Da' hits only client 12's last name.
        Assert.Equal({"CL11", "CL12"}, lobjUser.FetchUsersForSmartSearch(mobjConnection, "cl").Select(Function(d) d.BackOfficeId))
        Assert.Equal({"CL12"}, lobjUser.FetchUsersForSmartSearch(mobjConnection, "Da").Select(Function(d) d.BackOfficeId))

        ' A client already known is updated, not added again.
        UtilityLoginDetails.GETInstance().SubUserIds = {"11", "12"}
        ' With 11 and 12 marked as known, this one-client reply rewrites client 11's last name.
        ' The old name no longer matches, and the empty search still returns two rows, so client
        ' 12 is kept and client 11 is not duplicated.
        StoreClients("0||1~11|Asha|Iyer|ASHA|CL11")
        Assert.Equal({"CL11"}, lobjUser.FetchUsersForSmartSearch(mobjConnection, "iy").Select(Function(d) d.BackOfficeId))
        Assert.Empty(lobjUser.FetchUsersForSmartSearch(mobjConnection, "ra"))
        Assert.Equal(2, lobjUser.FetchUsersForSmartSearch(mobjConnection, "").Length)
    End Sub

    <Fact>
    Public Sub ADealerPicksAClientByTypingItsBackOfficeId()
        StoreClients("0||2~11|Asha|Rao|ASHA|CL11~12|Ben|Das|BEN|CL12")
        Dim lobjUser As New User
        lobjUser.CheckForUsersWithOwnerId(mobjConnection)
        Dim lobjDetails As UtilityLoginDetails = UtilityLoginDetails.GETInstance()
        lobjDetails.UserId = mlngUserId
        lobjDetails.UserType = CStr(Constants.UserBean.USER_TYPE_ADMINISTRATOR)
        lobjDetails.UserBackOfficeId = "DEALER"
        lobjDetails.HasSubUsers = True
        lobjDetails.NumberOfSubUsers = 2
        lobjDetails.SubUserIds = {"11", "12"}
        ' Copied from the loaded User so that the picker's list matches the table.
        lobjDetails.SubUserDetailsForSmartSearch = lobjUser.SubUserDetailsForSmartSearch.Cast(Of Utilities.UserDetails)().ToArray()

        Using lobjForm As New Form, lobjBackOffice As New BackOffice
            lobjForm.Controls.Add(lobjBackOffice)
            lobjForm.Show()
            Dim lintChanges As Integer
            AddHandler lobjBackOffice.BackOfficeIdChanged, Sub() lintChanges += 1
            ' Setting LoginDetails configures the control: an administrator with sub-users is not
            ' a NormalUser, and gets a visible combo holding both clients.
            lobjBackOffice.LoginDetails = lobjDetails
            Assert.False(lobjBackOffice.NormalUser)

            Dim lobjCombo As ComboBox = CType(lobjBackOffice.Controls.Find("cboBackOfficeId", True).Single(), ComboBox)
            Assert.True(lobjCombo.Visible)
            Assert.Equal(2, lobjCombo.Items.Count)
            lobjCombo.Text = "cl12"
            ' Setting Text raises no key event, so OnKeyUp is invoked directly. The combo then
            ' filters on the lower-case 'cl12' down to CL12 alone and raises BackOfficeIdChanged
            ' at least once.
            GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lobjCombo, {New KeyEventArgs(Keys.D2)})
            lobjCombo.DroppedDown = False

            Assert.Equal({"CL12"}, lobjCombo.Items.Cast(Of Utilities.UserDetails)().Select(Function(d) d.BackOfficeId))
            Assert.Equal("CL12", lobjBackOffice.SubUserBackOfficeId)
            Assert.Equal("BEN", lobjBackOffice.SubUserLoginId)
            Assert.True(lintChanges > 0)
        End Using
    End Sub

    <Fact>
    Public Sub AClientSeesItsOwnBackOfficeId()
        ' A count of zero stores no clients; a normal user with no sub-users shows its own
        ' back-office id instead.
        StoreClients("0||0")
        Dim lobjDetails As UtilityLoginDetails = UtilityLoginDetails.GETInstance()
        lobjDetails.UserId = mlngUserId
        lobjDetails.UserType = CStr(Constants.UserBean.USER_TYPE_NORMAL)
        lobjDetails.UserBackOfficeId = "CL11"
        lobjDetails.HasSubUsers = False
        lobjDetails.NumberOfSubUsers = 0
        Using lobjForm As New Form, lobjBackOffice As New BackOffice
            lobjForm.Controls.Add(lobjBackOffice)
            lobjForm.Show()
            lobjBackOffice.LoginDetails = lobjDetails
            Assert.True(lobjBackOffice.NormalUser)
            Assert.True(lobjBackOffice.IsIdAvailable())
            Assert.Equal("CL11", lobjBackOffice.SubUserBackOfficeId)
        End Using
    End Sub

    <Fact>
    Public Sub AStoreThatFailsTellsWhy()
        ' Before the login's details are given, the store fails and keeps the reason.
        User.LoginDetails = Nothing
        Dim lobjUser As New User
        ' This reply succeeds elsewhere and fails here only because LoginDetails is Nothing.
        ' SetUser returns False and leaves a non-empty ErrorMessage.
        Assert.False(lobjUser.SetUser(mobjConnection, mlngUserId, "0||1~11|Asha|Rao|ASHA|CL11", Nothing))
        Assert.False(String.IsNullOrEmpty(lobjUser.ErrorMessage))
    End Sub

End Class
