Option Explicit On
Option Strict On
Imports ExpiryDateControl
Imports HTTPRequestHelper
Imports SearchControl
Imports InheritedList
Imports Search
Imports ContractSelector
Imports Ticker
Imports GUI.frmBase
Imports GUI
Imports SocketConnection
Imports LoginBackOfficeIdControl
Imports AxSHDocVw
Imports RecordSplitter
Imports UserConfiguration
Imports Downloads
Imports GetDataForStocks
Imports MultiLegMW
Imports Portfolio
Imports MyColorConfiguration
Imports mshtml
Imports SQLite.NET
Imports KeyMaps
Imports System.Windows.Forms
Imports SHDocVw
Imports Constants
Imports MagicLibrary
Imports ReadIndices
Imports Utilities
Imports MyToolTip
Imports LDB
Imports ExportData
Imports System.Data.SqlClient

Partial Public Class frmMDI
	Inherits System.Windows.Forms.Form
    Friend WithEvents mntNCDEXContracts As GUI.cmpMenuItem
    Friend WithEvents mntExerciseNCDEX As GUI.cmpMenuItem
    Friend WithEvents mntWarehouseDetails As GUI.cmpMenuItem
    Friend WithEvents mntEmpLimitsSummary As GUI.cmpMenuItem
    Friend WithEvents mntEmpMarginSummary As GUI.cmpMenuItem
    Friend WithEvents mntEmployee As GUI.cmpMenuItem
    Friend WithEvents mntOrderTradeMessages As GUI.cmpMenuItem
    Friend WithEvents mntLDBSummary As GUI.cmpMenuItem
    Friend WithEvents mntOtherServices As GUI.cmpMenuItem
    Friend WithEvents mntDownloadBankTransation As GUI.cmpMenuItem
    Friend WithEvents sbpBroadcast As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mntDownloadDepositTransactions As GUI.cmpMenuItem
    Friend WithEvents mntProfiles As GUI.cmpMenuItem
    Friend WithEvents mntMarkToMarket As GUI.cmpMenuItem
    Friend WithEvents mntUserBankDetails As GUI.cmpMenuItem
    Friend WithEvents mntTools As GUI.cmpMenuItem
    Friend WithEvents mnuHelp As GUI.cmpMenuItem
    Friend WithEvents mnuCancelUnsentOrders As GUI.cmpMenuItem
    Friend WithEvents mntSecurityGroupDetails As GUI.cmpMenuItem
    Friend WithEvents mntStatus As GUI.cmpMenuItem
    Friend WithEvents mntUserSettings As GUI.cmpMenuItem
    Friend WithEvents mntOptionsCalculator As GUI.cmpMenuItem
    Friend WithEvents mntAdminReport As GUI.cmpMenuItem
    Friend WithEvents mntClientReport As GUI.cmpMenuItem
    Friend WithEvents mntListFormula As GUI.cmpMenuItem
    Friend WithEvents mntArbitragePortfolio As GUI.cmpMenuItem
    Friend WithEvents mntPortfolioMapping As GUI.cmpMenuItem
    Friend WithEvents mntBSEAuctions As GUI.cmpMenuItem
    Friend WithEvents mntNorvevoAuctions As GUI.cmpMenuItem
    Friend WithEvents mntDownloadSecuritiesContracts As GUI.cmpMenuItem
    Friend WithEvents mntDownloadUpdates As GUI.cmpMenuItem
    Friend WithEvents mntAddNMCEContract As GUI.cmpMenuItem
    Friend WithEvents ctlBuySellControl As OrderEntry.BuySellControl
    Friend WithEvents mntUserConfigurations As GUI.cmpMenuItem
    Friend WithEvents mntAddMCXContract As GUI.cmpMenuItem
    Friend WithEvents mntDefaultNCDEX As GUI.cmpMenuItem
    Friend WithEvents mntDefaultNMCE As GUI.cmpMenuItem
    Friend WithEvents mntDefaultMCX As GUI.cmpMenuItem
    Friend WithEvents mntErrorRectification As GUI.cmpMenuItem
    Friend WithEvents mntNMCEContracts As GUI.cmpMenuItem
    Friend WithEvents mntNMCEWarehouseDetails As GUI.cmpMenuItem
    Friend WithEvents mntMCXContracts As GUI.cmpMenuItem
    Friend WithEvents sbpGeneral As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mntKeyMapping As GUI.cmpMenuItem
    Friend WithEvents mntBankAccount As GUI.cmpMenuItem
    Friend WithEvents mntDPAccount As GUI.cmpMenuItem
    Friend WithEvents mntDownloadDPRelease As GUI.cmpMenuItem
    Friend WithEvents mntDownloadPaymentRelease As GUI.cmpMenuItem
    Friend WithEvents mntBhavCopy As GUI.cmpMenuItem
    Friend WithEvents mntUploadBulkOrder As GUI.cmpMenuItem
End Class
