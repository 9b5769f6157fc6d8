''' <summary>
''' The kinds of download a patch row names and the status of each download. As a module, its
''' members are reached both as DownloaderApp.X and through Imports DownloaderApp.Interfaces.
''' </summary>
Public Module Interfaces

    Public Enum DOWNLOAD_TYPE
        HTTP
        FTP
    End Enum

    ''' <summary>
    ''' The values index DownloadFileDetails' status messages, so they keep this order.
    ''' </summary>
    Public Enum FILE_DOWNLOAD_STATUS
        PENDING = 0
        SUCCESSFULLY_DOWNLOADED = 1
        FAILED_DOWNLOAD = 2
    End Enum

    ''' <summary>
    ''' Where a download comes from; DownloadType tells which details class it is.
    ''' </summary>
    Public Interface IDownloadDetails
        ReadOnly Property DownloadType() As DOWNLOAD_TYPE
    End Interface

End Module
