' Lets the user pick a DP, a bank and optionally a date, then asks the server for DP release data
' and writes each returned record to its own file under a Downloads folder beside the executable.
' On load, the DP list is filled with two fixed entries, bank details are fetched into a
' hashtable, and the bank combo is filled from that hashtable, so the fetch must run before the
' fill. The download handler puts the request's keys and values into the two shared arrays and
' calls GetDataFromServer. It then reads the reply with RecordHelper, where record 0 carries the
' status.
Option Strict On

Imports RecordSplitter
Imports System
Imports System.IO
Imports Constants
Imports Constants.General

Public Class frmDownloadDPRelease
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Seven slots each (indices 0 to 6), but the download handler sets only indices 0 to 2,
    ''' pairing each key with the value at the same index.
    ''' </summary>
    Dim mstrParameters(6) As String
    Dim mstrValues(6) As String
    ''' <summary>
    ''' Used with the invariant culture so the date string sent to the server does not depend on the
    ''' user's regional settings.
    ''' </summary>
    Const DATE_FORMAT As String = "yyyyMMdd"
    ''' <summary>
    ''' Maps bank ID (field 0 of each bank record) to bank name (field 1); stays Nothing if the bank
    ''' fetch fails before it is created.
    ''' </summary>
    Private mobjBankDetails As Hashtable

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Checks the selections, sends the request, and writes one file per returned record,
    ''' collecting the written paths for the final message.
    ''' </summary>
    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click

        Dim lstrDownloadDirectory As String = Application.StartupPath & "\Downloads"
        Dim lstrFileName As String
        Dim lstrDownloadedFiles As String = ""
        Dim lobjStreamWriter As StreamWriter

        If cboDP.Text.Trim.Length = 0 Then
            MessageBox.Show("Please Select a DP", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If cboBank.Text.Trim.Length = 0 Then
            MessageBox.Show("Please Select a Bank", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' With no date checked, answering Yes cancels so the user can set one; answering No goes
        ' ahead and sends an empty DATE value.
        If dtpDateTime.Checked = False Then
            If (MessageBox.Show("Do you want to specify date?", gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                Exit Sub
            End If
        End If

        Try

            If Not Directory.Exists(lstrDownloadDirectory) Then
                Directory.CreateDirectory(lstrDownloadDirectory)
            End If
            mstrParameters(0) = "DP"
            mstrValues(0) = CType(cboDP.SelectedItem, DPInfo).ID

            mstrParameters(1) = "DPId"
            ' The bank's ID is sent under the key "DPId", while the DP's own ID goes under "DP".
            mstrValues(1) = CType(cboBank.SelectedItem, BankInfo).ID

            mstrParameters(2) = "DATE"
            If dtpDateTime.Checked = True Then
                mstrValues(2) = dtpDateTime.Value.ToString(DATE_FORMAT, System.Globalization.CultureInfo.InvariantCulture)
            Else
                mstrValues(2) = ""
            End If
            Me.Cursor = Cursors.WaitCursor

            ' The reply has a status record 0 (field 0 is the flag, field 1 the message), then
            ' records 1 to numberOfRecords, each with a file name in field 0 and file contents in
            ' field 1.
            Dim lstrResponseString As String = GetDataFromServer("DownloadDpRelease", mstrParameters, mstrValues, False, Nothing, False, "")
            Dim lobjRecordHelper As New RecordHelper(lstrResponseString)
            If lobjRecordHelper IsNot Nothing Then
                If lobjRecordHelper.getField(0, 0) = SUCCESS_FLAG Then
                    For lintRecordCounter As Integer = 1 To lobjRecordHelper.numberOfRecords
                        lstrFileName = lobjRecordHelper.getField(lintRecordCounter, 0)
                        If (lstrFileName <> "") Then
                            Try
                                ' The base path ends with a separator so that the prefix test
                                ' cannot pass for a sibling folder such as "Downloads2". A name
                                ' like "..\x.txt" resolves outside the folder and throws; the
                                ' inner Catch then skips that record.
                                Dim lstrBasePath As String = Path.GetFullPath(lstrDownloadDirectory).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
                                Dim lstrFilePath As String = Path.GetFullPath(Path.Combine(lstrDownloadDirectory, lstrFileName))
                                If Not lstrFilePath.StartsWith(lstrBasePath, StringComparison.OrdinalIgnoreCase) Then
                                    Throw New IOException("File name is outside the download folder : " & lstrFileName)
                                End If
                                lobjStreamWriter = New StreamWriter(lstrFilePath)
                                lobjStreamWriter.Write(lobjRecordHelper.getField(lintRecordCounter, 1))
                                lobjStreamWriter.Flush()
                                lobjStreamWriter.Close()
                                lobjStreamWriter = Nothing
                                ' Reports the path built from the unresolved directory and the raw
                                ' name, not the resolved lstrFilePath.
                                lstrDownloadedFiles = lstrDownloadedFiles & lstrDownloadDirectory & "\" & lstrFileName & vbCrLf
                                lstrFileName = ""
                            Catch ex As Exception
                                Trace.WriteLine("Error in DownloadDepositTransaction : " & ex.Message)
                                If Not lobjStreamWriter Is Nothing Then
                                    Try
                                        lobjStreamWriter.Close()
                                    Catch
                                    End Try
                                End If
                                lobjStreamWriter = Nothing
                            End Try
                        End If
                    Next lintRecordCounter
                Else
                    ' A non-success flag shows the server's message and stops. The Finally block
                    ' still resets the cursor after Exit Sub.
                    Me.Cursor = Cursors.Default
                    MessageBox.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            ' An empty list means no record produced a file, either because every name was blank
            ' or because every write failed.
            If lstrDownloadedFiles <> "" Then
                Me.Cursor = Cursors.Default
                MessageBox.Show("Download Complete : " & vbCrLf & lstrDownloadedFiles, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Me.Cursor = Cursors.Default
                MessageBox.Show("No file Downloaded", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If


        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Error in Download DP Release Transaction : " & ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub frmDownloadDPRelease_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stops the user from choosing a date later than the moment the form loaded.
        dtpDateTime.MaxDate = Now
        ' GetBankDetails must run before FillBankDetails, which reads the hashtable it fills.
        FillDP()
        GetBankDetails()
        FillBankDetails()
    End Sub

    Private Sub GetBankDetails()
        Dim mstrResponse As String
        Dim strKeys(2) As String
        Dim strValues(2) As String
        Dim lintMaxRecord As Integer
        Dim lintRecordCount As Integer

        Try
            ' The key and value arrays are sent without being filled.
            mstrResponse = GetDataFromServer(UserDPBean.URL_LIST_DP, strKeys, strValues, False, Nothing, False, "")
            Dim mobjRecordHelper As New RecordHelper(mstrResponse)

            If mobjRecordHelper.getField(0, 0).Equals(SUCCESS_FLAG) Then
                ' The bank count comes from field 2 of the status record, not from
                ' numberOfRecords. A value that cannot convert to Integer throws into the Catch
                ' below.
                lintMaxRecord = CType(mobjRecordHelper.getField(0, 2), Integer)
                mobjBankDetails = New Hashtable
                For lintRecordCount = 1 To lintMaxRecord
                    ' Hashtable.Add throws on a duplicate bank ID. That ends the loop, and the
                    ' hashtable keeps only the banks added before the duplicate.
                    mobjBankDetails.Add(mobjRecordHelper.getField(lintRecordCount, 0), mobjRecordHelper.getField(lintRecordCount, 1))
                Next lintRecordCount
            Else
                MessageBox.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK)
            End If
        Catch ex As Exception
            Debug.WriteLine("Exception in DownloadDPRelease : GetBankDetails() > " & ex.Message)
            MessageBox.Show("Error in Getting Bank Details : " & ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FillBankDetails()
        cboBank.Items.Clear()

        ' Hashtable enumeration order is not defined, so banks may appear in a different order
        ' than the server sent them; whichever comes first is selected.
        If Not mobjBankDetails Is Nothing AndAlso mobjBankDetails.Count > 0 Then

            Dim lobjEnumerator As IDictionaryEnumerator
            lobjEnumerator = mobjBankDetails.GetEnumerator
            While lobjEnumerator.MoveNext

                cboBank.Items.Add(New BankInfo(CType(lobjEnumerator.Key, String), CType(lobjEnumerator.Value, String)))
            End While
            If cboBank.Items.Count > 0 Then
                cboBank.SelectedIndex = 0
            End If

        End If
    End Sub


    Private Sub FillDP()
        cboDP.Items.Clear()
        ' CType(1, String) yields "1", which becomes the DP value sent to the server when this
        ' entry is chosen.
        cboDP.Items.Add(New DPInfo(CType(1, String), "CDSL"))
        cboDP.Items.Add(New DPInfo(CType(2, String), "NSDL"))
        cboDP.SelectedIndex = 0
    End Sub

#Region "DP:Class for Populating DP NAME and ID"
    ''' <summary>
    ''' Holds a DP's ID and display name. ToString returns the name so the combo shows it, while the
    ''' handler reads ID for the request.
    ''' </summary>
    Private Class DPInfo
        Private mstrId As String
        Private mstrName As String

        Public Sub New(ByVal pstrId As String, ByVal pstrName As String)
            mstrId = pstrId
            mstrName = pstrName
        End Sub

        Public Overrides Function ToString() As String
            Return mstrName
        End Function

        Public Property ID() As String
            Get
                Return mstrId
            End Get
            Set(ByVal Value As String)
                mstrId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrName
            End Get
            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property

    End Class
#End Region

#Region "BankInfo:Class for Populating Bank NAME and ID"
    ''' <summary>
    ''' Same pattern as DPInfo: the combo displays the bank name and the download request uses the
    ''' ID.
    ''' </summary>
    Private Class BankInfo

        Private mstrBankId As String
        Private mstrBankName As String

        Public Sub New(ByVal pstrBankId As String, ByVal pstrBankName As String)
            mstrBankId = pstrBankId
            mstrBankName = pstrBankName
        End Sub

        Public Overrides Function ToString() As String
            Return mstrBankName
        End Function

        Public Property ID() As String
            Get
                Return mstrBankId
            End Get
            Set(ByVal Value As String)
                mstrBankId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrBankName
            End Get
            Set(ByVal Value As String)
                mstrBankName = Value
            End Set
        End Property

    End Class
#End Region

End Class
