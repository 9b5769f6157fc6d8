' Declares the controls and private state of a form with two parallel sets of portfolio controls,
' numbered 1 and 2. Each set has a list, a weightage box, an actual-lot box, a total and a
' portfolio combo box; shared price, quantity and difference controls sit alongside them. The
' constructor builds the controls through InitializeComponent and then hands the supplied stock
' data object on to Portfolio.GetDataForStocks. Dispose releases the designer's component
' container before the base form cleans up.
Imports System.Data.SqlClient
Imports Utilities
Imports DataForStocks
Imports InheritedList
Imports Constants
Imports GUI

Partial Public Class frmPortfolioMapping
    Inherits GUI.cmpForm

#Region "Class level variable Declaration"
    ''' <summary>
    ''' Each control is declared WithEvents, so handler methods in the class can attach to its
    ''' events with Handles clauses instead of AddHandler calls.
    ''' </summary>
    Friend WithEvents TxtActulLot1 As GUI.cmpTextbox
    Friend WithEvents ChangWeightAge1 As GUI.cmpButton
    Friend WithEvents txtWeightage1 As GUI.cmpTextbox
    Friend WithEvents lstPortfolio1 As InheritedList.InheritedList
    Friend WithEvents TxtActulLot2 As GUI.cmpTextbox
    Friend WithEvents ChangWeightAge2 As GUI.cmpButton
    Friend WithEvents txtWeightage2 As GUI.cmpTextbox
    Friend WithEvents lstPortfolio2 As InheritedList.InheritedList
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can update these controls
    ''' directly without marshalling.
    ''' </summary>
    Friend WithEvents tmrFatchPrice As System.Windows.Forms.Timer
    Friend WithEvents lblTotal2 As GUI.cmpLabel
    Friend WithEvents lblTotal1 As GUI.cmpLabel
    Friend WithEvents pnlPortfolio1 As System.Windows.Forms.Panel
    Friend WithEvents pnlPortfolio2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents chkFatch As System.Windows.Forms.CheckBox
    Friend WithEvents txtShort As GUI.cmpTextbox
    Friend WithEvents lblIndex As GUI.cmpLabel
    Friend WithEvents lblQtyMsg As GUI.cmpLabel
    Friend WithEvents lblStocks As GUI.cmpLabel
    Friend WithEvents lblDiff As GUI.cmpLabel
    Friend WithEvents lblAmtDiff As GUI.cmpLabel
    Friend WithEvents txtDiff As GUI.cmpTextbox
    Friend WithEvents cboPortfolios1 As GUI.cmpCombobox
    Friend WithEvents cboPortfolios2 As GUI.cmpCombobox
    Friend WithEvents btnCalculate As GUI.cmpButton
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents txtQuantity As GUI.cmpTextbox
    Friend WithEvents txtAmount As GUI.cmpTextbox
    Friend WithEvents btnFatchPrices As GUI.cmpButton
    Friend WithEvents txtTotalAmtDiff As GUI.cmpTextbox
    Friend WithEvents txtTotal1 As GUI.cmpTextbox
    Friend WithEvents lblCalQty As GUI.cmpLabel
    Friend WithEvents lblFutPrice As GUI.cmpLabel
    Friend WithEvents lblCashPrice As GUI.cmpLabel
    Friend WithEvents lblCalQtyVal As GUI.cmpLabel
    Friend WithEvents lblFutPriceVal As GUI.cmpLabel
    Friend WithEvents lblCashPriceVal As GUI.cmpLabel
    Friend WithEvents txtTotal2 As GUI.cmpTextbox
    Friend WithEvents btnChangActualLot1 As GUI.cmpButton
    Friend WithEvents btnChangActualLot2 As GUI.cmpButton
    Friend WithEvents btnBuy As GUI.cmpButton
    Friend WithEvents btnSell As GUI.cmpButton
    Friend WithEvents grpLTP As GUI.cmpGroupBox
    Friend WithEvents grpBestBuy As GUI.cmpGroupBox
    Friend WithEvents grpBestSell As GUI.cmpGroupBox
    Friend WithEvents lblBestBuyCashPrice As GUI.cmpLabel
    Friend WithEvents lblBestBuyCashPriceVal As GUI.cmpLabel
    Friend WithEvents lblBestBuyCalQty As GUI.cmpLabel
    Friend WithEvents lblBestSellCashPrice As GUI.cmpLabel
    Friend WithEvents lblBestSellCashPriceVal As GUI.cmpLabel
    Friend WithEvents lblBestSellCalQty As GUI.cmpLabel
    Friend WithEvents pnlCalculatedPrice As GUI.cmpPanel
    Friend WithEvents lblBestBuyPrice As GUI.cmpLabel
    Friend WithEvents lblBestSellPrice As GUI.cmpLabel
    Friend WithEvents lblBestBuyPriceVal As GUI.cmpLabel
    Friend WithEvents lblBestSellPriceVal As GUI.cmpLabel
    Friend WithEvents btnFetchPortfolioDetails As GUI.cmpButton
    Friend WithEvents cboChoice As GUI.cmpCombobox
    Friend WithEvents txtClientCode As GUI.cmpTextbox
    Friend WithEvents lblClientCode As GUI.cmpLabel
    Friend WithEvents lblBestSellCalQtyVal As GUI.cmpLabel
    Friend WithEvents lblBestBuyCalQtyVal As GUI.cmpLabel
    ''' <summary>
    ''' The field initializer runs when the form is constructed, so this Hashtable is never Nothing
    ''' when other members of the class read it.
    ''' </summary>
    Private mTEMKeyHash As New Hashtable()
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    Private mstrFileName As String = ""
#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent runs before the assignment, so every declared control already exists by
    ''' the time the constructor returns.
    ''' </summary>
    Public Sub New(ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Portfolio.GetDataForStocks = pobjGetDataForStocks

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, because on the
        ' finalizer path (disposing False) they may already have been finalized.
        If disposing Then
            ' The container is Nothing when the designer created no components that need it, so
            ' this check avoids a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths so the form's own window handle and child controls are
        ' always released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

End Class
