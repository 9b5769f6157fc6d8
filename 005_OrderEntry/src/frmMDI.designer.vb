Imports GUI
Imports Ticker.clsClients
Imports GUI.frmAddCompany
Imports InteractiveClient.strucTickerData
Imports GUI.Utilities
Imports INTERACTIVEEXCHANGELib
Imports ExportData

Partial Class frmMDI
    Inherits System.Windows.Forms.Form

    Friend WithEvents mtnTopGainers As cmpMenuItem
    Friend WithEvents mntTopLosers As cmpMenuItem
    Friend WithEvents mntMarketMovement As cmpMenuItem
    Friend WithEvents mntLogOff As cmpMenuItem
    Friend WithEvents mntListLoginInfo As cmpMenuItem
    Friend WithEvents mntIndicesByQuarter As cmpMenuItem
    Friend WithEvents mntDetailsSecurityContract As cmpMenuItem
    Friend WithEvents sbpNORVEVO As StatusBarPanel
    Friend WithEvents sbpBSETime As StatusBarPanel
    Friend WithEvents mntBankTransaction As cmpMenuItem
    Friend WithEvents mntDepositoryStocks As cmpMenuItem
    Friend WithEvents mtnDefaultExchange As cmpMenuItem
    Friend WithEvents mntDefaultNORVEVO As cmpMenuItem
    Friend WithEvents mntDefaultBSE As cmpMenuItem
    Friend WithEvents mntDownloads As cmpMenuItem
    Friend WithEvents mntSendMessages As cmpMenuItem
    Friend WithEvents mntMarginSummary As cmpMenuItem
    Friend WithEvents mntTurnOverSummary As cmpMenuItem
    Friend WithEvents mnuClientMessages As cmpMenuItem
    Friend WithEvents mntMinimize As cmpMenuItem
    Friend WithEvents prgbarLoginStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents mntBuy As cmpMenuItem
    Friend WithEvents mntSell As cmpMenuItem
    Friend WithEvents mntLatestReports As cmpMenuItem
    Friend WithEvents mntAddScript As cmpMenuItem
    Friend WithEvents mntdeleteScript As cmpMenuItem
    Friend WithEvents mntMBP As cmpMenuItem
    Friend WithEvents sbpUserDetail As StatusBarPanel
    Friend WithEvents mnuFile As cmpMenuItem
    Friend WithEvents mnuView As cmpMenuItem
    Friend WithEvents mntMyHistory As cmpMenuItem
    Friend WithEvents mntAbout As cmpMenuItem
    Friend WithEvents mntContactUs As cmpMenuItem
    Friend WithEvents mntUserExchangeIdentifier As cmpMenuItem
    Friend WithEvents mntExercise As cmpMenuItem
    Friend WithEvents spbSebiRegNo As StatusBarPanel
    Friend WithEvents mntRolesActions As cmpMenuItem
    Friend WithEvents mntRoleUser As cmpMenuItem
    Friend WithEvents mntAddContract As cmpMenuItem
    Friend WithEvents mntLimitsSummary As cmpMenuItem
    Friend WithEvents mntEmployeeUsers As cmpMenuItem
    Friend WithEvents mntAdminMessages As cmpMenuItem
    Friend WithEvents tmrLock As System.Windows.Forms.Timer
    Friend WithEvents tmrForceFullConnect As System.Windows.Forms.Timer
    Friend WithEvents mtnLockTerminal As cmpMenuItem
    Friend WithEvents mntListExercise As cmpMenuItem
    Friend WithEvents mntAddNCDEXContract As cmpMenuItem
    Friend WithEvents mntReConnect As cmpMenuItem
    Friend WithEvents sbpBroadCastBytesRecd As StatusBarPanel
    Friend WithEvents sbpBroadCastBytesSent As StatusBarPanel
    Friend WithEvents sbpInteractiveBytesRecd As StatusBarPanel
    Friend WithEvents sbpInteractiveBytesSent As StatusBarPanel
    Friend WithEvents mntMyPortFolio As cmpMenuItem
    Friend WithEvents mtnMyPayOut As cmpMenuItem

End Class
