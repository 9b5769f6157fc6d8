''' <summary>
''' Exposes five shared read-only flags that gate synchronization and the FTP, HTTP, partial and
''' update download options; each getter returns True unconditionally, so every option always reads
''' as enabled.
''' </summary>
Public Class DownloadCheck

    Public Shared ReadOnly Property CanSynchronize() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Shared ReadOnly Property ShowFtpDownload() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Shared ReadOnly Property ShowHttpDownload() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Shared ReadOnly Property ShowPartialDownload() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Shared ReadOnly Property ShowDownloadUpdates() As Boolean
        Get
            Return True
        End Get
    End Property

End Class
