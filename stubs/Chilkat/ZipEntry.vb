' Stand-in for Chilkat's ZipEntry (the component is not to be had): the name of one entry of a Zip.
Public Class ZipEntry

    Private mstrFileName As String

    Friend Sub New(ByVal pstrFileName As String)
        mstrFileName = pstrFileName
    End Sub

    Public ReadOnly Property FileName() As String
        Get
            Return mstrFileName
        End Get
    End Property

End Class
