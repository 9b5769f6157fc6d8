' An ICertificatePolicy that keeps the server certificate passed to its validation callback, so
' callers can read it afterwards through Certificate.
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security

Public Class MyCertificate
	Implements ICertificatePolicy

	Private mobjCertificate As X509Certificate

	Public Property Certificate() As X509Certificate
		Get
			Return mobjCertificate
		End Get
		Set(ByVal Value As X509Certificate)
			mobjCertificate = Value
		End Set
	End Property

	Function CheckValidationResult(ByVal psrvPoint As ServicePoint, ByVal pcertificate As X509Certificate, ByVal prequest As WebRequest, ByVal pcertificateProblem As Integer) As Boolean Implements ICertificatePolicy.CheckValidationResult
		' Each validation call overwrites the stored certificate, so Certificate holds the one
		' from the latest check.
		mobjCertificate = pcertificate
	End Function
End Class
