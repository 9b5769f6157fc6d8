' Fetches user records from the server and stores them in the per-user local SQLite transaction
' database. The shared connection is opened on first use, then the user table is opened. A server
' request is sent whose MAXUSID value depends on the chosen mode. Row 0 of the reply is read as a
' header: a status code, an error message and a user count. In full mode, clearing the local users
' and storing the new ones run inside one SQLite transaction, which is committed only when SetUser
' reports success.
Imports GUI
Imports System.Windows.forms
Imports RecordSplitter
Imports LDB
Imports Finisar.SQLite
Imports Constants

Public Class frmDownloadClientMaster
    Inherits cmpForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Holds the parsed reply from the last fetch. In row 0, field 0 is the status code, field 1
    ''' the error text and field 2 the user count.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper

    Private Sub btnFetch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetch.Click
        Dim strRecords As String = ""
        Dim strParams(3), strValues(3) As String
        Dim objUser As LDB.User
        Dim lngMaxUserId As Long
        Dim blnProcessSuccess As Boolean
        Dim objCMD As Finisar.SQLite.SQLiteCommand

        objUser = New LDB.User
        blnProcessSuccess = True

        ' The shared connection is opened only when it is still Nothing, so later clicks reuse the
        ' same connection.
        If modMDI.gobjUserTransConn Is Nothing Then
            LocalDbUtility.OpenUserSpecificDatabase(modMDI.gobjUserTransConn, modMDI.gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, False)
        End If

        LDB.User.OpenTable(modMDI.gobjUserTransConn, modMDI.gobjUtilityLoginDetails.UserId, System.Windows.Forms.Application.StartupPath, True)

        strParams(0) = "MAXUSID"
        strParams(1) = "userstatus"

        ' Partial mode sends the highest user id already held locally as MAXUSID, while full mode
        ' sends 0. The userstatus value is always 1.
        If optPartialClinetMasterDownload.Checked = True Then
            lngMaxUserId = LDB.User.GetMAXUserIdUnderThisOwner(modMDI.gobjUserTransConn)
            strValues(0) = lngMaxUserId
        Else
            strValues(0) = 0
        End If

        strValues(1) = 1

        strRecords = modMDI.GetDataFromServer(Constants.UserConstants.SERVLET_USER_SEARCH, strParams, strValues, False, Nothing, False, "")
        mobjRecordHelper = New RecordHelper(strRecords)

        ' Any status other than 0 counts as a server error: its message from field 1 is shown and
        ' nothing is written locally.
        Select Case Convert.ToInt16(mobjRecordHelper.getField(0, 0))
            Case 0
                'Do nothing
            Case Else
                'Show message and return 
                MessageBox.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
        End Select

        ' A blank count field skips storing entirely and leaves the form open without any message.
        If mobjRecordHelper.getField(0, 2).Trim.Length > 0 Then
            ' Local users are cleared only in full mode, and only after the server has reported
            ' success.
            ' In full mode the clear and the store run in one transaction, so a failed store keeps
            ' the existing users.
            If optFullClientMasterDownload.Checked = True Then
                objCMD = modMDI.gobjUserTransConn.CreateCommand()
                objCMD.CommandText = "BEGIN TRANSACTION"
                objCMD.ExecuteNonQuery()
                LDB.User.ClearAllUsers(modMDI.gobjUserTransConn)
            End If

            Try
                ' SetUser receives the whole reply text and the count from field 2 converted to
                ' Int64.
                blnProcessSuccess = objUser.SetUser(modMDI.gobjUserTransConn, modMDI.gobjUtilityLoginDetails.UserId, strRecords, CType(mobjRecordHelper.getField(0, 2), Int64), False)
            Catch
                ' objCMD is set only in full mode, so a rollback happens only when a transaction
                ' was begun. The original exception is then rethrown.
                If Not objCMD Is Nothing Then
                    objCMD.CommandText = "ROLLBACK TRANSACTION"
                    objCMD.ExecuteNonQuery()
                End If
                Throw
            End Try

            ' In full mode the clear and the store either both persist or neither does, depending
            ' on blnProcessSuccess.
            If Not objCMD Is Nothing Then
                If blnProcessSuccess = True Then
                    objCMD.CommandText = "COMMIT TRANSACTION"
                Else
                    objCMD.CommandText = "ROLLBACK TRANSACTION"
                End If
                objCMD.ExecuteNonQuery()
            End If

            If blnProcessSuccess = True Then
                MessageBox.Show(mobjRecordHelper.getField(0, 2) & " Users Successfully Downloaded", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' On success the count is reported, InitializeAdminJunior is called and then the
                ' form closes.
                InitializeAdminJunior()
                Me.Close()
            Else
                MessageBox.Show("There was a problem while Downloading Users", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
