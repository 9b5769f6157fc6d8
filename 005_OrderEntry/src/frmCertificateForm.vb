' Shows the server certificate for a URL: on load it makes a GET request to that URL while a
' temporary global certificate policy is installed, then reads the captured certificate from that
' policy object. SetValues fills the summary labels and the details list from the stored
' certificate. Clicking a list row shows a fuller form of that field in the text box. The URL must
' be set, through the constructor or SSLURL, before the form loads, and both the fill and the
' click steps read the certificate stored during Load.
Imports GUI
Imports System.Net
Imports System.Security.Cryptography.X509Certificates

Partial Public Class frmCertificateForm

    ''' <summary>
    ''' The URL contacted once during Load; changing it after the form has loaded has no effect.
    ''' </summary>
    Private mstrURL As String
    ''' <summary>
    ''' Certificate captured during Load and shared by SetValues and the click handler.
    ''' </summary>
    Private mobjCertificate As X509Certificate

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Stores the URL so that Load can use it without a separate SSLURL assignment.
    ''' </summary>
    Public Sub New(ByVal pstrURL As String)
        InitializeComponent()

        mstrURL = pstrURL
    End Sub

    Public Property SSLURL() As String
        Get
            Return mstrURL
        End Get
        Set(ByVal Value As String)
            mstrURL = Value
        End Set
    End Property

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' An empty or malformed URL throws here, outside the Try, so the exception escapes Load.
        Dim req As HttpWebRequest = CType(HttpWebRequest.Create(mstrURL), HttpWebRequest)

        Dim mycert As MyCertificate = New MyCertificate()

        ' ServicePointManager.CertificatePolicy is process-wide, so the current policy is kept and
        ' restored after the single request.
        Dim oldPolicy As ICertificatePolicy = ServicePointManager.CertificatePolicy
        ' Save the old policy

        Dim newPolicy As ICertificatePolicy = New MyCertificate()
        ' The server certificate reaches this policy instance during the handshake, which is why
        ' the instance is held in newPolicy and read back afterwards.
        ServicePointManager.CertificatePolicy = newPolicy
        ' Assign our policy to it

        Try
            req.Method = "GET"
            ' Network or HTTP errors are only written to debug output, so execution still reaches
            ' the policy restore below.
            Dim resp As HttpWebResponse = CType(req.GetResponse(), HttpWebResponse)
            ' This is the point at which the certificate is obtained.
            resp.Close()
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine(ex.Message)
        End Try
        ServicePointManager.CertificatePolicy = oldPolicy
        'restore old policy

        Dim cert As X509Certificate = CType(newPolicy, MyCertificate).Certificate
        ' If this is Nothing, the first member access in SetValues throws, SetValues returns
        ' False, and the message below is shown.
        mobjCertificate = cert

        If SetValues() = False Then
            MessageBox.Show("Certificate information was not available", "Certificate Details", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

    End Sub

    Private Function SetValues() As Boolean
        Try

            Dim IssuerInfo As Hashtable
            ' The distinguished-name string is split into a Hashtable; a missing organization key
            ' yields Nothing rather than an error, which leaves the label blank.
            Dim SubjectInfo As Hashtable = MyTokenizer.GetTokens(mobjCertificate.GetName.ToString)

            lblIssuedTo.Text = SubjectInfo(MyTokenizer.PlaceHolders.OrganizationName)

            IssuerInfo = MyTokenizer.GetTokens(mobjCertificate.GetIssuerName.ToString)
            Dim Key As String = CertificateHelper.GetBytesString(mobjCertificate.GetPublicKey())
            lblIssuedBy.Text = IssuerInfo(MyTokenizer.PlaceHolders.OrganizationName)

            ' The labels use the short date, while the list keeps the raw strings and the click
            ' handler shows the GetDate form.
            lblFromDate.Text = CertificateHelper.GetShortDate(mobjCertificate.GetEffectiveDateString)
            lblToDate.Text = CertificateHelper.GetShortDate(mobjCertificate.GetExpirationDateString)

            'Display more details 
            lstDetails.Items.Add(New ListViewItem(New String() {"Certificate Format", mobjCertificate.GetFormat}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Signature algorithm", mobjCertificate.GetKeyAlgorithm}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Issued To", SubjectInfo(MyTokenizer.PlaceHolders.OrganizationName)}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Issuer", IssuerInfo(MyTokenizer.PlaceHolders.OrganizationName)}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Valid from", mobjCertificate.GetEffectiveDateString}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Valid to", mobjCertificate.GetExpirationDateString}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Public key", mobjCertificate.GetPublicKeyString}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Certificate hash", mobjCertificate.GetCertHashString}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Serial Number", mobjCertificate.GetSerialNumberString}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Raw Data", mobjCertificate.GetRawCertDataString}))


            Return True
        Catch ex As Exception
            ' Rows added before the failure remain in the list.
            Return False
        End Try

    End Function

    Private Sub lstDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDetails.Click
        txtDescription.Clear()
        ' The match uses the first-column text, so each Case must spell the same label that
        ' SetValues adds. Upper-casing both sides makes the match case-insensitive. An item must
        ' be selected, or SelectedItems(0) throws.
        Select Case CType(sender, ListView).SelectedItems(0).Text.ToUpper

            Case "Certificate Format".ToUpper
                ' Format and algorithm reuse the list's second column, while the other rows
                ' recompute their text from the certificate.
                txtDescription.Text = lstDetails.SelectedItems(0).SubItems(1).Text
            Case "Signature algorithm".ToUpper
                txtDescription.Text = lstDetails.SelectedItems(0).SubItems(1).Text
            Case "Public key".ToUpper
                ' Byte values are formatted with GetBytesString instead of the string getters that
                ' the list shows.
                txtDescription.Text = CertificateHelper.GetBytesString(mobjCertificate.GetPublicKey)
            Case "Serial Number".ToUpper
                txtDescription.Text = CertificateHelper.GetBytesString(mobjCertificate.GetSerialNumber)
            Case "Issuer".ToUpper
                ' Issuer and Issued To show every tokenized company field, not only the
                ' organization name.
                txtDescription.Text = CertificateHelper.GetComapanyDetails(MyTokenizer.GetTokens(mobjCertificate.GetIssuerName.ToString))
            Case "Valid from".ToUpper
                txtDescription.Text = CertificateHelper.GetDate(mobjCertificate.GetEffectiveDateString)
            Case "Valid to".ToUpper
                txtDescription.Text = CertificateHelper.GetDate(mobjCertificate.GetExpirationDateString)
            Case "Issued To".ToUpper
                txtDescription.Text = CertificateHelper.GetComapanyDetails(MyTokenizer.GetTokens(mobjCertificate.GetName.ToString))

            Case "Raw Data".ToUpper
                txtDescription.Text = CertificateHelper.GetBytesString(mobjCertificate.GetRawCertData)
            Case "Certificate hash".ToUpper
                txtDescription.Text = CertificateHelper.GetBytesString(mobjCertificate.GetCertHash)
            ' An unknown label leaves the text box empty after the Clear above.
            Case Else

        End Select
        System.Diagnostics.Debug.WriteLine(CType(sender, ListView).SelectedItems(0).Text)
    End Sub
End Class
