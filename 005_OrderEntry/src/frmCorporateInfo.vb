' Lets the user pick an exchange, a symbol and a corporate-action topic, then opens the matching
' public web page for that scrip. Load reads a config flag and fills both combo boxes. Selecting
' the first exchange there fires the exchange-change handler, which loads the symbol choices. The
' button handler checks the selections, builds one URL from the exchange and topic, and shows it
' either in an external browser or in an MDI child window, depending on the flag.
Imports System.Configuration
Imports GUI.cmpCombobox
Imports GUI
Imports Utilities.UtilitiesHelper

Public Class frmCorporateInfo
    Inherits GUI.cmpForm


    ''' <summary>
    ''' Set once in Load from the OpenReportsInBrowser app setting. If the setting is missing or
    ''' unreadable the exception is only logged and the value stays False, so pages then open in an
    ''' in-application window.
    ''' </summary>
    Private mblnOpenReportsInBrowser As Boolean
    Private Sub frmCorporateInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim MyAppSettingsReader As New AppSettingsReader

        Try
            mblnOpenReportsInBrowser = CBool(MyAppSettingsReader.GetValue("OpenReportsInBrowser", _
                                             GetType(Boolean)))

        Catch ex As Exception
            Debug.WriteLine("There was some error fetching OpenReportsInBrowser from config file from frmELRANIXStocks", _
                            ex.Message)
        End Try
        ' Items must be added before SelectedIndex is set. Setting it to 0 raises
        ' SelectedIndexChanged, which fills the symbol list for the first exchange.
        cboExchange.Items.Add(Constants.General.EX_BSE)
        cboExchange.Items.Add(Constants.General.EX_NORVEVO)
        cboExchange.SelectedIndex = 0
        ' The click handler matches these captions verbatim to choose a URL, so any change to a
        ' caption here must be repeated there.
        cboCorporateAction.Items.Add("Announcements")
        cboCorporateAction.Items.Add("Board Meetigs")
        cboCorporateAction.Items.Add("Shareholding Pattern")
        cboCorporateAction.Items.Add("Financial Results")
        cboCorporateAction.Items.Add("Company Address")
        cboCorporateAction.SelectedIndex = 0

    End Sub

    Private Sub btnOpenLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenLinks.Click
        Dim lngExchange As Integer
        Dim strBSECode As String
        Dim strScriptSymbol As String
        Dim strUrlFeed As String
        Dim frmReports As frmUseFullLinks
        ' An exchange id of 0 is treated as no exchange selected.
        lngExchange = CInt(gobjUtilityEMS.GetExchangeId(cboExchange))
        If lngExchange = 0 Then
            MessageBox.Show("Please Select a Exchange ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf ctlSymbols.Text.Trim.Length = 0 Then
            MessageBox.Show("Please Select a Symbol", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        If cboCorporateAction.Text.Trim.Length = 0 Then
            MessageBox.Show("Please select a Corporate Action ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        ' BSE pages are keyed by scrip code looked up from the typed symbol; NORVEVO pages take the
        ' symbol itself.
        If lngExchange = CDbl(Constants.General.EX_BSE_VALUE) Then
            ' Looks up the scrip token for the typed symbol. For the other exchange strBSECode
            ' stays Nothing, and the URL branches below check for that before using it.
            strBSECode = CStr(gobjUtilityScript.GetBseScripCodeForSymbol(ctlSymbols.Text).BSEToken)
            strScriptSymbol = ctlSymbols.Text

        ElseIf lngExchange = CDbl(Constants.General.EX_NORVEVO_VALUE) Then
            strScriptSymbol = ctlSymbols.Text
        End If
        ' Each topic branch builds at most one URL. If the exchange matches neither constant, or
        ' the code or symbol is empty, strUrlFeed stays Nothing and nothing opens. For example,
        ' Financial Results on the first exchange with token 12345 yields the results page ending
        ' in scrip_cd=12345.
        If cboCorporateAction.Text = "Announcements" Then
            If lngExchange = CDbl(Constants.General.EX_BSE_VALUE) AndAlso Not strBSECode Is Nothing AndAlso _
               strBSECode.Trim.Length > 0 Then
                strUrlFeed = "http://www.bseindia.com/qresann/announcecom.asp?scrip_cd=" & strBSECode
            ElseIf lngExchange = CDbl(Constants.General.EX_NORVEVO_VALUE) AndAlso Not strScriptSymbol Is Nothing AndAlso _
                  strScriptSymbol.Trim.Length > 0 Then
                strUrlFeed = "http://www.norvevo-india.com/marketinfo/companyinfo/eod/announcements.jsp?symbol=" & _
                                    strScriptSymbol
            End If

        ElseIf cboCorporateAction.Text = "Board Meetigs" Then
            If lngExchange = CDbl(Constants.General.EX_BSE_VALUE) AndAlso _
            Not strBSECode Is Nothing AndAlso _
               strBSECode.Trim.Length > 0 Then
                strUrlFeed = "http://www.bseindia.com/mktlive/ScripWiseCorpAction.asp?scripcd=" & _
                        strBSECode

            ElseIf lngExchange = CDbl(Constants.General.EX_NORVEVO_VALUE) AndAlso Not strScriptSymbol Is Nothing AndAlso _
                strScriptSymbol.Trim.Length > 0 Then
                strUrlFeed = "http://www.norvevo-india.com/marketinfo/companyinfo/eod/boardmeeting.jsp?symbol=" & _
                    strScriptSymbol
            End If

        ElseIf cboCorporateAction.Text = "Shareholding Pattern" Then

            If lngExchange = CDbl(Constants.General.EX_BSE_VALUE) AndAlso _
            Not strBSECode Is Nothing AndAlso _
               strBSECode.Trim.Length > 0 Then
                strUrlFeed = "http://www.bseindia.com/shareholding/searchresult.asp?scripcd=" & _
                        strBSECode

            ElseIf lngExchange = CDbl(Constants.General.EX_NORVEVO_VALUE) AndAlso Not strScriptSymbol Is Nothing AndAlso _
                strScriptSymbol.Trim.Length > 0 Then
                strUrlFeed = "http://www.norvevo-india.com/marketinfo/companyinfo/eod/shareholding.jsp?symbol=" & _
                    strScriptSymbol
            End If
        ElseIf cboCorporateAction.Text = "Financial Results" Then
            If lngExchange = CDbl(Constants.General.EX_BSE_VALUE) AndAlso _
            Not strBSECode Is Nothing AndAlso _
                strBSECode.Trim.Length > 0 Then
                strUrlFeed = "http://www.bseindia.com/qresann/result.asp?scrip_cd=" & _
                        strBSECode
            ElseIf lngExchange = CDbl(Constants.General.EX_NORVEVO_VALUE) AndAlso Not strScriptSymbol Is Nothing AndAlso _
                strScriptSymbol.Trim.Length > 0 Then
                strUrlFeed = "http://www.norvevo-india.com/marketinfo/companyinfo/eod/resHistory.jsp?symbol=" & _
                    strScriptSymbol
            End If
        ElseIf cboCorporateAction.Text = "Company Address" Then

            If lngExchange = CDbl(Constants.General.EX_BSE_VALUE) AndAlso _
           Not strBSECode Is Nothing AndAlso _
                 strBSECode.Trim.Length > 0 Then
                strUrlFeed = "http://www.bseindia.com/qresann/comp_info.asp?scrip_cd=" & _
                         strBSECode
            ElseIf lngExchange = CDbl(Constants.General.EX_NORVEVO_VALUE) AndAlso Not strScriptSymbol Is Nothing AndAlso _
                strScriptSymbol.Trim.Length > 0 Then
                strUrlFeed = "http://www.norvevo-india.com/marketinfo/companyinfo/eod/address.jsp?symbol=" & _
                    strScriptSymbol
            End If
        End If

        ' Nothing is launched unless one of the branches above produced a non-blank URL.
        If Not strUrlFeed Is Nothing AndAlso strUrlFeed.Trim.Length > 0 Then

            If mblnOpenReportsInBrowser Then
                ' Double quotes inside the URL are encoded as %22 so the whole URL stays one
                ' quoted argument on the command line. Window style 1 shows the browser normally
                ' and gives it focus.
                Shell("C:\Program Files\Internet Explorer\IEXPLORE.EXE """ & strUrlFeed.Replace("""", "%22") & """", 1)
            Else
                ' The window caption joins symbol and topic, so symbol ABC with Announcements
                ' gives ABC-Announcements. The window is parented to the main MDI form.
                frmReports = New frmUseFullLinks(strUrlFeed, String.Concat(strScriptSymbol, "-", cboCorporateAction.Text))
                frmReports.MdiParent = gfrmMDIMain
                frmReports.Show()
            End If
        End If
        ' Focus returns to this form whether or not a page was opened.
        Me.Focus()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged

        ' The symbol is cleared first so a symbol typed for the previous exchange is not paired
        ' with the new one. The choices are then reloaded with the equity symbols of the newly
        ' selected exchange.
        ctlSymbols.Text = ""
        ctlSymbols.Choices = gobjUtilityScript.GetScriptSymbols(gobjUtilityEMS.GetExchangeId(cboExchange), Constants.General.MKT_EQUITY_VALUE)

    End Sub
End Class
