' Lets a user place a new order against an auction, or change an existing order's volume and
' price, from a form filled with details fetched from the server. EditAuction looks up an auction
' by id, shows its exchange, symbol, series and auction number, and resets the stored order id to
' zero. btnSave_Click then sends an add-order request when the order id is zero, or an edit-order
' request carrying the order id and row state otherwise. Both replies are parsed with
' RecordHelper, where record 0 holds a status code in field 0 and a message in field 1.
Option Strict Off
Option Explicit On

Imports RecordSplitter
Imports Constants
Imports GUI
Public Class frmModifyAuction
    Inherits GUI.cmpForm

#Region "Enums"
    ''' <summary>
    ''' Column positions of the auction details in record 1 of the pre-add reply; EditAuction reads
    ''' all five, so it first checks that the record has at least five fields.
    ''' </summary>
    Public Enum PreAddAuction
        AuId = 0
        Exchange = 1
        Symbol = 2
        Series = 3
        AuctionNo = 4
    End Enum
    Public Enum ModifyAuction
        AUCTIONID = 0
        BACKOFFICEID = 1
        PARTICIPANTCODE = 2
    End Enum
#End Region

    ''' <summary>
    ''' Zero selects the add-order path in btnSave_Click; any other value sends an edit request for
    ''' that order.
    ''' </summary>
    Private mlngOrderId As Long = 0
    Private mlngAuctionId As Long = 0
    ''' <summary>
    ''' Only set through OrderRowState, and sent with edit requests next to the order id.
    ''' </summary>
    Private mlngOrderRowState As Long

    Public Sub New()
        InitializeComponent()
        InitializeCustomComponent()
    End Sub

#Region "Property Defination"
    Public Property OrderId() As Long
        Get
            OrderId = mlngOrderId
        End Get
        Set(ByVal Value As Long)
            mlngOrderId = Value
        End Set
    End Property
#End Region


#Region "Auction Id"
    Public Property AuctionId() As Long
        Get
            Return mlngAuctionId
        End Get
        Set(ByVal Value As Long)
            mlngAuctionId = Value
        End Set
    End Property
#End Region

#Region "RowState Property"
    Public Property OrderRowState() As Long
        Get
            OrderRowState = Me.mlngOrderRowState
        End Get
        Set(ByVal Value As Long)
            Me.mlngOrderRowState = Value
        End Set
    End Property
#End Region

    Private Sub InitializeCustomComponent()
        ' Supplies the shared login details to the back-office id control, whose SubUserLoginId is
        ' sent with add requests.
        Me.ctlBackOfficeId.LoginDetails = modMDI.gobjUtilityLoginDetails
    End Sub

    ''' <summary>
    ''' The series label is not cleared here, so it keeps its previous text until EditAuction fills
    ''' it again.
    ''' </summary>
    Public Function Clear_TextFields()
        lblExchvalue.Text = ""
        lblSymbolDisplay.Text = ""
        lblAuctionNoDisplay.Text = ""
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim plngResponse As RecordHelper
            Dim pstrResponseFromServer As String

            If mlngOrderId = 0 Then
                Dim pstrParamNames(9) As String, pstrParamValues(9) As String

                pstrParamNames(0) = Constants.UserBean.f_BackOfficeId
                pstrParamValues(0) = ctlBackOfficeId.SubUserLoginId
                pstrParamNames(1) = Constants.OrderBean.f_Volume
                pstrParamValues(1) = txtQtyDisplay.Text
                pstrParamNames(2) = Constants.AuctionBean.f_Id
                pstrParamValues(2) = CStr(mlngAuctionId)
                pstrParamNames(3) = Constants.OrderBean.f_Symbol
                pstrParamValues(3) = lblSymbolDisplay.Text
                pstrParamNames(4) = Constants.OrderBean.f_Series
                pstrParamValues(4) = lblSeriesDisplay.Text
                pstrParamNames(5) = Constants.OrderBean.f_Destination
                ' Turns the displayed exchange name back into its id, reversing the
                ' GetExchangeString call in EditAuction.
                pstrParamValues(5) = modMDI.gobjUtilityEMS.GetExchangeId(lblExchvalue.Text)
                pstrParamNames(6) = Constants.OrderBean.f_Price
                pstrParamValues(6) = txtPriceDisplay.Text
                Me.Cursor = Cursors.WaitCursor
                pstrResponseFromServer = modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, pstrParamNames, pstrParamValues, False, Nothing, False, "")

            Else
                Dim pstrParamNames(7) As String, pstrParamValues(7) As String

                pstrParamNames(0) = Constants.OrderBean.f_Volume
                pstrParamValues(0) = txtQtyDisplay.Text
                pstrParamNames(1) = Constants.OrderBean.f_Price
                pstrParamValues(1) = txtPriceDisplay.Text
                pstrParamNames(2) = Constants.OrderBean.f_Id
                pstrParamValues(2) = CStr(mlngOrderId)
                pstrParamNames(3) = Constants.OrderBean.f_RowState
                pstrParamValues(3) = CStr(mlngOrderRowState)
                Me.Cursor = Cursors.WaitCursor
                pstrResponseFromServer = modMDI.GetDataFromServer(Constants.OrderConstants.URL_EDIT_ORDER, pstrParamNames, pstrParamValues, False, Nothing, False, "")
            End If

            plngResponse = New RecordHelper(pstrResponseFromServer)
            ' A status above zero means the server rejected the request and field 1 holds the
            ' error text; a non-numeric status makes CInt throw, which the Catch shows as a
            ' message.
            If CInt(plngResponse.getField(0, 0)) > 0 Then
                MessageBox.Show(plngResponse.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Dim pstrMessage As String = plngResponse.getField(0, 1)
                ' An empty message on success is replaced by this default text, on the edit path
                ' as well as the add path.
                If pstrMessage.Trim().Length <= 0 Then pstrMessage = "Order Added Successfully"
                MessageBox.Show(pstrMessage, gstrMyTitle, MessageBoxButtons.OK)
            End If

            ' Reached after both success and a server-side error, so the form closes either way.
            Clear_TextFields()
            Me.Close()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' Needed because an exception skips the cursor reset at the end of the Try block.
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK)
        End Try
    End Sub


    ''' <summary>
    ''' Returns True only when the server reports success and the auction record has at least five
    ''' fields; the auction id it stores is what a later add request sends.
    ''' </summary>
    Public Function EditAuction(ByVal plngAuctionId As Long) As Boolean
        Dim pstrParamNames(3) As String, pstrParamValues(3) As String
        Dim pstrResponseFromServer As String
        Dim plngResponse As RecordHelper

        Clear_TextFields()
        mlngAuctionId = plngAuctionId
        pstrParamNames(0) = Constants.AuctionBean.f_Id
        pstrParamValues(0) = CStr(mlngAuctionId)
        ' Runs without a Try block, so network or parsing exceptions pass to the caller.
        pstrResponseFromServer = modMDI.GetDataFromServer(Constants.AuctionConstants.URL_PREADD_AUCTION_ORDER, pstrParamNames, pstrParamValues, False, Nothing, False, "")

        plngResponse = New RecordHelper(pstrResponseFromServer)
        If CInt(plngResponse.getField(0, 0)) > 0 Then
            MessageBox.Show(plngResponse.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If plngResponse.getRecord(1).Length >= 5 Then
            ' The stored auction id is replaced by the id the server returns.
            mlngAuctionId = CType(plngResponse.getField(1, PreAddAuction.AuId), Long)
            lblExchvalue.Text = modMDI.gobjUtilityEMS.GetExchangeString(plngResponse.getField(1, PreAddAuction.Exchange))
            lblSymbolDisplay.Text = plngResponse.getField(1, PreAddAuction.Symbol)
            lblSeriesDisplay.Text = plngResponse.getField(1, PreAddAuction.Series)
            lblAuctionNoDisplay.Text = plngResponse.getField(1, PreAddAuction.AuctionNo)
            ' Sends the next save down the add-order path, even if an order id was set earlier.
            mlngOrderId = 0

            Return True
        Else
            Return False
        End If

    End Function



End Class
