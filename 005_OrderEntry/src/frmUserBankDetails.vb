' Searches user bank-account records on a server and lists them, with buttons that open an
' add/edit form. On load, the status combo is filled and a bank list is fetched through
' "ListBanks" into mobjBanks, which maps each normalised bank name to its id. Find builds four
' name/value search pairs and passes them to FetchUserBankDetails, which calls "ListUserBank" and
' hands a successful reply to the list view. Add and Edit hook the child form's Closing event to
' AutoRefresh, which re-runs Find so the list shows the changes.
Option Explicit On 


Imports GUI
Imports LoginBackOfficeIdControl
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports Constants
Imports ExportData

Public Class frmUserBankDetails
    Inherits cmpForm

#Region "Private Members"
    ''' <summary>
    ''' Seven slots each, but only indexes 0 to 3 are set by btnFind_Click; slots 1 and 3 change
    ''' only when a combo has a selection, otherwise they keep what an earlier click stored.
    ''' </summary>
    Private mstrSearchParameterNames(6) As String
    Private mstrSearchParameterValues(6) As String
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Key is the trimmed, upper-cased bank name; value is field 0 of that bank's row, used as the
    ''' UBBnkId search value.
    ''' </summary>
    Dim mobjBanks As New Hashtable
#End Region

#Region "Windows Component Designer generated code "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#End Region

#Region "Form Methods"

    Private Sub frmUserBankDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim pstrParameterNames(1) As String
        Dim pstrParameterValues(1) As String
        Dim pstrTempBanks As String
        Dim iTempCount As Integer

        Me.AcceptButton = btnFind
        ctlBackOIfficeId.LoginDetails = gobjUtilityLoginDetails

        'Fill the combobox with values
        cmbStatus.Items.Add(USER_BANKDETAILS_STATUS_Active)
        cmbStatus.Items.Add(USER_BANKDETAILS_STATUS_InActive)
        cmbStatus.Items.Add(USER_BANKDETAILS_STATUS_Suspended)

        Try
            pstrTempBanks = GetDataFromServer("ListBanks", pstrParameterNames, pstrParameterValues, False, Nothing, False, "")
        Catch oException As Exception
            MessageBox.Show(oException.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        mobjRecordHelper = New RecordHelper(pstrTempBanks)

        ' Record 0 carries the status flag in field 0 and the row count in field 2, so a count of
        ' 3 reads rows 1 to 3, each giving the id in field 0 and the name in field 1.
        If mobjRecordHelper.getField(0, 0) = SUCCESS_FLAG Then
            ' A blank first entry lets the user search without a bank; the later Hashtable lookup
            ' for "" returns Nothing, which CStr turns into "".
            cmbBank.Items.Add("")
            For iTempCount = 1 To CType(mobjRecordHelper.getField(0, 2), Integer)
                ' Names that match after trimming and upper-casing are added once, so the first
                ' row's id wins.
                If Not mobjBanks.Contains(mobjRecordHelper.getField(iTempCount, 1).Trim().ToUpper()) Then
                    mobjBanks.Add(mobjRecordHelper.getField(iTempCount, 1).Trim().ToUpper(), mobjRecordHelper.getField(iTempCount, 0))
                    cmbBank.Items.Add(mobjRecordHelper.getField(iTempCount, 1))
                End If
            Next
        Else
            Debug.WriteLine("Error while fetching BankValues from ListBank Servlet . ")
        End If
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        'Fill the search parameter Names & Values
        mstrSearchParameterNames(0) = "USBackOfficeId"
        mstrSearchParameterNames(1) = "UBStatus"
        mstrSearchParameterNames(2) = "UBFIELD4"
        mstrSearchParameterNames(3) = "UBBnkId"
        mstrSearchParameterValues(0) = ctlBackOIfficeId.SubUserBackOfficeId.Trim().ToUpper()

        If Not cmbStatus.SelectedItem Is Nothing Then
            ' Only text reading ACTIVE maps to "1"; any other status, such as inactive or
            ' suspended, maps to "0".
            If CType(cmbStatus.SelectedItem, String).Trim().ToUpper() = "ACTIVE".Trim().ToUpper() Then
                mstrSearchParameterValues(1) = CStr(1)
            Else
                mstrSearchParameterValues(1) = CStr(0)
            End If
        End If

        mstrSearchParameterValues(2) = txtAccount.Text.Trim().ToUpper()

        If Not cmbBank.SelectedItem Is Nothing Then
            mstrSearchParameterValues(3) = CStr(mobjBanks(CType(cmbBank.SelectedItem, String).Trim().ToUpper()))
        End If
        FetchUserBankDetails(mstrSearchParameterNames, mstrSearchParameterValues)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim objAddEditUserBankDetails As New frmAddEditUserBankDetails
        objAddEditUserBankDetails.MdiParent = Me.MdiParent
        objAddEditUserBankDetails.Show()
        ' Closing the child form clicks Find again, re-running the search with whatever filters
        ' are currently on this form.
        AddHandler objAddEditUserBankDetails.Closing, AddressOf AutoRefresh
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim objAddEditUserBankDetails As frmAddEditUserBankDetails
        Dim strEditParameters As String
        Dim strStatus As String
        Dim strAccount As String
        Dim strBookmarks As String
        Dim strBankName As String
        If lvwUserBankDetails.SelectedItems.Count = 0 Then Exit Sub
        ' The subitem indexes follow the column order that SetMessage fills: 15 holds the edit
        ' parameters, 16 the bookmarks and 18 the bank code.
        Dim strBackOfficeID As String = lvwUserBankDetails.SelectedItems(0).SubItems(0).Text
        strBankName = lvwUserBankDetails.SelectedItems(0).SubItems(1).Text
        strAccount = lvwUserBankDetails.SelectedItems(0).SubItems(2).Text
        strStatus = lvwUserBankDetails.SelectedItems(0).SubItems(6).Text
        strEditParameters = lvwUserBankDetails.SelectedItems(0).SubItems(15).Text
        strBookmarks = lvwUserBankDetails.SelectedItems(0).SubItems(16).Text
        Dim strBankCode As String = lvwUserBankDetails.SelectedItems(0).SubItems(18).Text
        objAddEditUserBankDetails = New frmAddEditUserBankDetails
        objAddEditUserBankDetails.MdiParent = Me.MdiParent
        objAddEditUserBankDetails.Show()
        AddHandler objAddEditUserBankDetails.Closing, AddressOf AutoRefresh
        ' PopulateControls is called only after the form is shown.
        objAddEditUserBankDetails.PopulateControls(strBookmarks, strEditParameters, strBankName, strStatus, strAccount, strBankCode, strBackOfficeID)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

#Region " Modular Methods"
    Private Sub FetchUserBankDetails(ByVal pstrParmeterNames() As String, ByVal pstrParametersValue() As String)
        Dim strListResult As String = ""

        Try
            strListResult = GetDataFromServer("ListUserBank", pstrParmeterNames, pstrParametersValue, False, Nothing, False, "")
        Catch oException As Exception
            MessageBox.Show(oException.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' An empty or missing reply leaves the list unchanged.
        If strListResult Is Nothing OrElse strListResult.Length = 0 Then Exit Sub

        If strListResult.Substring(0, 1) = SUCCESS_FLAG Then
            lvwUserBankDetails.SetMessage(strListResult)
        Else
            Dim iIndex As Integer
            ' The error text starts after the two-character flag prefix and runs to the next "|".
            ' For "X|Bad id|", IndexOf returns 8, so Substring(2, 6) gives "Bad id"; with no later
            ' "|", the rest of the reply is used.
            iIndex = strListResult.IndexOf("|", 2)
            If iIndex <= 0 Then iIndex = strListResult.Length
            MessageBox.Show(strListResult.Substring(2, iIndex - 2).ToString(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If lvwUserBankDetails.Items.Count > 0 Then
            lvwUserBankDetails.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The signature matches the form's Closing event, so it can be attached with AddHandler.
    ''' </summary>
    Private Sub AutoRefresh(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        btnFind.PerformClick()
    End Sub
#End Region
End Class
