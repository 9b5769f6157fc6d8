' Holds the state of one download: its details object, the file names it covers, a download id, a
' size string, a free-text comment and a status. The status starts as PENDING and is changed by
' callers through FileDownloadStatus. FileDownloadStatusMessage turns the current status into
' readable text using a message table that the constructor fills.
Imports DownloaderApp.Interfaces

Public Class DownloadFileDetails

    Private mobjDownloadDetials As IDownloadDetails
    Private mstrFileNames() As String
    ''' <summary>
    ''' New instances report PENDING until a caller sets another status.
    ''' </summary>
    Private mintFileDownloadStatus As FILE_DOWNLOAD_STATUS = FILE_DOWNLOAD_STATUS.PENDING
    Private mstrFileDownloadStatusComment As String
    Private mlngDownloadId As Long
    Private mstrFileSize As String
    Private mstrFileDownloadStatusMessage() As String

    Public Sub New(ByVal pobjDownloadDetials As IDownloadDetails, ByVal pstrFileName() As String, ByVal plngDownloadId As Long)
        mobjDownloadDetials = pobjDownloadDetials
        mstrFileNames = pstrFileName
        mlngDownloadId = plngDownloadId
        ' The table has three entries, at indexes 0 to 2, and each instance holds its own copy.
        ReDim mstrFileDownloadStatusMessage(2)
        mstrFileDownloadStatusMessage(0) = "Download Pending"
        mstrFileDownloadStatusMessage(1) = "Successfully Downloaded"
        mstrFileDownloadStatusMessage(2) = "Download Failed"
    End Sub
    Public ReadOnly Property DownloadDetials() As IDownloadDetails
        Get
            Return mobjDownloadDetials
        End Get
    End Property
    Public ReadOnly Property FileNames() As String()
        Get
            Return mstrFileNames
        End Get
    End Property
    Public Property FileDownloadStatus() As FILE_DOWNLOAD_STATUS
        Get
            Return mintFileDownloadStatus
        End Get
        Set(ByVal Value As FILE_DOWNLOAD_STATUS)
            mintFileDownloadStatus = Value
        End Set
    End Property
    Public ReadOnly Property FileDownloadStatusMessage() As String
        Get
            ' The status's numeric value is used as the index into the table, so it must be 0, 1
            ' or 2. Any other value throws IndexOutOfRangeException.
            Return If(mstrFileDownloadStatusMessage IsNot Nothing, mstrFileDownloadStatusMessage(mintFileDownloadStatus), Nothing)
        End Get
    End Property
    Public Property FileDownloadStatusComment() As String
        Get
            Return mstrFileDownloadStatusComment
        End Get
        Set(ByVal Value As String)
            mstrFileDownloadStatusComment = Value
        End Set
    End Property
    Public ReadOnly Property DownloadId() As Long
        Get
            Return mlngDownloadId
        End Get
    End Property
    Public Property FileSize() As String
        Get
            Return mstrFileSize
        End Get
        Set(ByVal Value As String)
            mstrFileSize = Value
        End Set
    End Property
End Class
