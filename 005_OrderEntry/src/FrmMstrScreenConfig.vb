' Shows a dialog where the user picks which form goes in each of five panels, and saves that
' choice as a small per-user text file. The caller sets Pnl1Form to Pnl5Form before showing the
' dialog, and Load copies them into the five combo boxes. Save first checks that no form appears
' twice and that at least one combo is filled, then writes the file. Default deletes the file
' instead. Both buttons return DialogResult Yes to the caller, while Cancel returns No.
Imports System.IO
Public Class frmMstrScreenConfig
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Backing fields for the five panel properties; they are read only once, when the form loads,
    ''' so later changes to them do not reach the combos.
    ''' </summary>
    Private mstrPnl1Form As String
    Private mstrPnl2Form As String
    Private mstrPnl3Form As String
    Private mstrPnl4Form As String
    Private mstrPnl5Form As String
    ''' <summary>
    ''' Written by SaveFormsSeqSettings and checked by btnSave_Click right after the call, so a
    ''' failed write keeps the dialog open instead of returning Yes.
    ''' </summary>
    Private mblnSaveFailed As Boolean

    ''' <summary>
    ''' Kept in a folder named by the login UserId under the startup path, so each user has a
    ''' separate file.
    ''' </summary>
    Const FORMSSEQFILE As String = "MyHomePageFormsSeq.txt"

    ''' <summary>
    ''' Must be set before the dialog is shown, because the Load handler copies the value into cmb1.
    ''' </summary>
    Public Property Pnl1Form() As String
        Get
            Pnl1Form = Me.mstrPnl1Form
        End Get
        Set(ByVal Value As String)
            Me.mstrPnl1Form = Value
        End Set
    End Property

    Public Property Pnl2Form() As String
        Get
            Pnl2Form = Me.mstrPnl2Form
        End Get
        Set(ByVal Value As String)
            Me.mstrPnl2Form = Value
        End Set
    End Property

    Public Property Pnl3Form() As String
        Get
            Pnl3Form = Me.mstrPnl3Form
        End Get
        Set(ByVal Value As String)
            Me.mstrPnl3Form = Value
        End Set
    End Property

    Public Property Pnl4Form() As String
        Get
            Pnl4Form = Me.mstrPnl4Form
        End Get
        Set(ByVal Value As String)
            Me.mstrPnl4Form = Value
        End Set
    End Property

    Public Property Pnl5Form() As String
        Get
            Pnl5Form = Me.mstrPnl5Form
        End Get
        Set(ByVal Value As String)
            Me.mstrPnl5Form = Value
        End Set
    End Property


#Region " Buttons "
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        ' No tells the caller that nothing was saved or reset.
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub
#End Region

    Private Sub frmMstrScreenConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The background image is optional; if the gif is not beside the executable, the panel
        ' keeps its plain background.
        If System.IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif") Then
            Me.pnlMain.BackgroundImage = New Bitmap(Application.StartupPath & "\ColumnHeader.gif")
        End If
        Me.cmb1.Text = Me.mstrPnl1Form
        Me.cmb2.Text = Me.mstrPnl2Form
        Me.cmb3.Text = Me.mstrPnl3Form
        Me.cmb4.Text = Me.mstrPnl4Form
        Me.cmb5.Text = Me.mstrPnl5Form

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Each call checks one combo against the other four and stops at the first clash. For
        ' example, if cmb2 and cmb4 both hold "Orders", CMB1 passes, CMB2 fails, and focus goes to
        ' cmb2.
        If ValidateFormsPositons("CMB1") = False Then Exit Sub
        If ValidateFormsPositons("CMB2") = False Then Exit Sub
        If ValidateFormsPositons("CMB3") = False Then Exit Sub
        If ValidateFormsPositons("CMB4") = False Then Exit Sub
        If ValidateFormsPositons("CMB5") = False Then Exit Sub

        ' Single blank combos pass the duplicate check, so this is the only guard against saving
        ' five empty panels.
        If Me.cmb1.Text.Trim.Length = 0 AndAlso Me.cmb2.Text.Trim.Length = 0 AndAlso Me.cmb3.Text.Trim.Length = 0 AndAlso Me.cmb4.Text.Trim.Length = 0 AndAlso Me.cmb5.Text.Trim.Length = 0 Then
            MessageBox.Show("All blocks should not be blank.Select at least one Form", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cmb1.Focus()
            Exit Sub
        End If

        If MessageBox.Show("Do You Want Save Configuration? ", gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            SaveFormsSeqSettings()
            If mblnSaveFailed Then Exit Sub
        End If

        ' This is set whether or not the save prompt was answered Yes, unless the save failed.
        Me.DialogResult = Windows.Forms.DialogResult.Yes

    End Sub

    Private Sub SaveFormsSeqSettings()
        ' Builds StartupPath\<UserId>\MyHomePageFormsSeq.txt, the same path that
        ' btnDefaultConfig_Click deletes.
        Dim strUserFilePath As Object = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & FORMSSEQFILE
        ' Cleared on each attempt so that a failure from an earlier click does not block a later
        ' save that succeeds.
        mblnSaveFailed = False

        Try
            ' CreateDirectory does nothing if the folder already exists, so a first-time user gets
            ' the folder and a returning user is unaffected.
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(CStr(strUserFilePath)))
            ' Deleting first means the Append stream starts on an empty file, so the file always
            ' ends up with exactly the two lines written below.
            If System.IO.File.Exists(strUserFilePath) Then System.IO.File.Delete(strUserFilePath)

            Dim sw As StreamWriter
            ' Append mode creates the file if it is missing; the per-user folder is created above.
            ' Any failure here is reported and keeps the dialog open.
            Dim fsw As New FileStream(strUserFilePath, FileMode.Append, FileAccess.Write)
            sw = New StreamWriter(fsw)
            ' A header row followed by one comma-separated row in panel order. For example, cmb1
            ' "Orders", cmb3 "Stock" and the rest blank gives "Orders,,Stock,,", so empty fields
            ' keep each form in its position.
            sw.WriteLine("PANEL1,PANEL2,PANEL3,PANEL4,PANEL5")
            sw.WriteLine(Me.cmb1.Text.Trim & "," & Me.cmb2.Text.Trim & "," & Me.cmb3.Text.Trim & "," & Me.cmb4.Text.Trim & "," & Me.cmb5.Text.Trim)
            sw.Flush()
            sw.Close()
            fsw.Close()
            sw = Nothing
            fsw = Nothing

        Catch ex As Exception
            ' Debug output is for developers; the message box below is what tells the user.
            Debug.WriteLine("Error while creating MyHomePageFormsSeq.txt file: " & ex.Message.ToString())
            mblnSaveFailed = True
            MessageBox.Show("Configuration could not be saved: " & ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDefaultConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultConfig.Click
        ' Same per-user path that SaveFormsSeqSettings writes.
        Dim strUserFilePath As Object = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & FORMSSEQFILE

        ' Removing the file is the whole reset, and there is no confirmation prompt. If no file
        ' exists, the button still returns Yes.
        If System.IO.File.Exists(strUserFilePath) Then System.IO.File.Delete(strUserFilePath)

        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Function ValidateFormsPositons(ByVal pstrComboName As String) As Boolean
        ' Starts as True, so a blank combo, a combo with no clash, or an unrecognised name all
        ' pass.
        ValidateFormsPositons = True
        Select Case pstrComboName
            Case "CMB1"
                If Me.cmb1.Text.Trim.Length > 0 Then
                    ' Values are compared after trimming on both sides, so "Orders " in one combo
                    ' and "Orders" in another count as the same form.
                    If Me.cmb1.Text.Trim = Me.cmb2.Text.Trim OrElse Me.cmb1.Text.Trim = Me.cmb3.Text.Trim OrElse Me.cmb1.Text.Trim = Me.cmb4.Text.Trim OrElse Me.cmb1.Text.Trim = Me.cmb5.Text.Trim Then
                        MessageBox.Show("One Form Should be Placed in one Block Only", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.cmb1.Focus()
                        Return False
                    End If
                End If
            Case "CMB2"
                If Me.cmb2.Text.Trim.Length > 0 Then
                    If Me.cmb2.Text.Trim = Me.cmb1.Text.Trim OrElse Me.cmb2.Text.Trim = Me.cmb3.Text.Trim OrElse Me.cmb2.Text.Trim = Me.cmb4.Text.Trim OrElse Me.cmb2.Text.Trim = Me.cmb5.Text.Trim Then
                        MessageBox.Show("One Form Should be Placed in one Block Only", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.cmb2.Focus()
                        Return False
                    End If
                End If
            Case "CMB3"
                If Me.cmb3.Text.Trim.Length > 0 Then
                    If Me.cmb3.Text.Trim = Me.cmb1.Text.Trim OrElse Me.cmb3.Text.Trim = Me.cmb2.Text.Trim OrElse Me.cmb3.Text.Trim = Me.cmb4.Text.Trim OrElse Me.cmb3.Text.Trim = Me.cmb5.Text.Trim Then
                        MessageBox.Show("One Form Should be Placed in one Block Only", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.cmb3.Focus()
                        Return False
                    End If
                End If
            Case "CMB4"
                If Me.cmb4.Text.Trim.Length > 0 Then
                    If Me.cmb4.Text.Trim = Me.cmb1.Text.Trim OrElse Me.cmb4.Text.Trim = Me.cmb2.Text.Trim OrElse Me.cmb4.Text.Trim = Me.cmb3.Text.Trim OrElse Me.cmb4.Text.Trim = Me.cmb5.Text.Trim Then
                        MessageBox.Show("One Form Should be Placed in one Block Only", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.cmb4.Focus()
                        Return False
                    End If
                End If
            Case "CMB5"
                If Me.cmb5.Text.Trim.Length > 0 Then
                    If Me.cmb5.Text.Trim = Me.cmb1.Text.Trim OrElse Me.cmb5.Text.Trim = Me.cmb2.Text.Trim OrElse Me.cmb5.Text.Trim = Me.cmb3.Text.Trim OrElse Me.cmb5.Text.Trim = Me.cmb4.Text.Trim Then
                        MessageBox.Show("One Form Should be Placed in one Block Only", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.cmb5.Focus()
                        Return False
                    End If
                End If
        End Select
    End Function

End Class
