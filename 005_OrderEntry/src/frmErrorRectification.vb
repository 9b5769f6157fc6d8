' Collects a series code, price, quantity and a buy and a sell client (type plus back-office id)
' and sends them to the server as an error-rectification request. On load it looks up the contract
' for the current F&O exchange and token to fill the series code and remember its tick size and
' board-lot quantity. Those remembered values drive Up/Down key stepping of price and quantity,
' but only while the series code box still matches the looked-up symbol. Submit runs
' ValidateDetails first, then packs the fields into fixed header positions and shows the server's
' reply.
Imports GUI
Imports RecordSplitter
Imports Constants.ServiceConstants
Imports Constants
Imports System.Windows.Forms

''' -----------------------------------------------------------------------------
''' <summary>
''' Error Rectification form
''' </summary>
''' -----------------------------------------------------------------------------

Public Class frmErrorRectification
    Inherits cmpForm

#Region " Component Control Variable "

#Region "Private Instance Objects"

    ''' <summary>
    ''' Tick size of the loaded contract; zero means no contract was loaded, which turns off price
    ''' stepping.
    ''' </summary>
    Private mdblTickSize As Double
    Private mdblBoardLotQuantity As Double
    ''' <summary>
    ''' Symbol captured at load, compared case-insensitively with the series code box to decide
    ''' whether the stored tick and lot sizes still apply.
    ''' </summary>
    Private mstrSeriesCode As String

#End Region

#End Region

#Region " Constructor "
    ''' <summary>
    ''' InitializeComponentCustom must follow InitializeComponent because it fills controls that
    ''' InitializeComponent creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        InitializeComponentCustom()
    End Sub
#End Region

#Region "InitializeComponent Custom"
    Private Sub InitializeComponentCustom()
        Me.ctlBuyClientBackOffice.LoginDetails = gobjBusinessLogic.LoginDetails
        Me.ctlSellClientBackOffice.LoginDetails = gobjBusinessLogic.LoginDetails

        FillClientTypes(Me.cboBuyClientType)
        FillClientTypes(Me.cboSellClientType)

        Me.txtPrice.Text = "0.0"
        Me.txtQuantity.Text = "0"
    End Sub
#End Region

#Region " FillClientTypes "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Subroutine to load the Client Types
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Shared Sub FillClientTypes(ByRef pcboClientType As Windows.Forms.ComboBox)
        ' OWN is added first, so index 0 selects OWN; setting SelectedIndex raises
        ' SelectedIndexChanged, whose OWN branch fills the back-office id with the broker id.
        pcboClientType.Items.Clear()
        pcboClientType.Items.Add(General.OWN) 'OWN
        pcboClientType.Items.Add(General.INSTITUTION) 'INST
        pcboClientType.Items.Add(General.CLIENT) 'CLNT
        pcboClientType.SelectedIndex = 0
    End Sub

#End Region

#Region "Form Events"

#Region " Form Load "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Form Load Event
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub frmErrorRectification_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stays Nothing unless the exchange is NMCE, so any other exchange, or a null exchange,
        ' ends in the not-found message.
        Dim objContract As Utilities.Contract

        Me.txtSeriesCode.Text = gstrFNOSymbol
        ' Cleared before the lookup so a failed lookup leaves both key-stepping handlers inactive.
        mdblTickSize = 0
        mdblBoardLotQuantity = 0
        mstrSeriesCode = ""
        If Not (gstrFNOExchange Is Nothing) Then
            If gobjUtilityEMS.GetExchangeId(gstrFNOExchange) = General.EX_NMCE_VALUE Then
                ' The script is fetched by numeric exchange id, the global F&O token and the
                ' commodities market segment.
                objContract = gobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(gobjBusinessLogic.EMS.GetExchangeId(gstrFNOExchange)), glngFNOToken, Integer.Parse(General.MKT_COMMODITIES_VALUE))
            End If
        End If
        If Not (objContract Is Nothing) Then
            Me.txtSeriesCode.Text = objContract.Symbol
            mstrSeriesCode = objContract.Symbol
            mdblTickSize = objContract.TickSize
            mdblBoardLotQuantity = objContract.BoardLotQuantity
        Else
            MessageBox.Show("Contract not Found in LDB", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Me.txtQuantity.Focus()
    End Sub

#End Region

#Region " Submit button  Click "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Click event for submit button
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub btnSubmit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        ' Both arrays hold 11 slots; only header slots 0 to 6 are filled and the data array goes
        ' out empty.
        Dim arrData(10) As String
        Dim arrHeader(10) As String
        Dim strResult As String
        Dim objRH As RecordHelper


        Try
            If ValidateDetails() = False Then
                Exit Sub
            End If

            ' Header positions are fixed: series, price, quantity, buy type, buy id, sell type,
            ' sell id.
            arrHeader(0) = Me.txtSeriesCode.Text.Trim
            arrHeader(1) = Me.txtPrice.Text.Trim
            arrHeader(2) = Me.txtQuantity.Text.Trim
            arrHeader(3) = Me.cboBuyClientType.Text.Trim
            arrHeader(4) = Me.ctlBuyClientBackOffice.SubUserBackOfficeId
            arrHeader(5) = Me.cboSellClientType.Text.Trim
            arrHeader(6) = Me.ctlSellClientBackOffice.SubUserBackOfficeId

            strResult = GetDataFromServer(ERROR_RECTIFY_REQ, arrData, arrHeader, False, Nothing, False, "")
        Catch ex As Exception
            'Form exited befor completing the request
            Exit Sub
        End Try

        ' Field (0,0) of the reply is a status code, nonzero selecting the error icon; field (0,1)
        ' is the message shown either way.
        objRH = New RecordHelper(strResult)
        If objRH.getField(0, 0) <> 0 Then
            MessageBox.Show(objRH.getField(0, 1).ToString, Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show(objRH.getField(0, 1).ToString, Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

#End Region

#End Region

#Region " ValidateDetails "

    ''' <summary>
    ''' Fields are checked top to bottom; the first blank one gets a message and focus, and False is
    ''' returned. Price and quantity are checked only for being blank, not for being numeric.
    ''' </summary>
    Public Function ValidateDetails() As Boolean
        If Me.txtSeriesCode.Text.Trim = "" Then
            MessageBox.Show("Please Enter a Series Code", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtSeriesCode.Focus()
            Return False
        End If

        If Me.txtPrice.Text.Trim = "" Then
            MessageBox.Show("Please Enter Price", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtPrice.Focus()
            Return False
        End If


        If Me.txtQuantity.Text.Trim = "" Then
            MessageBox.Show("Please Enter Quantity", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtQuantity.Focus()
            Return False
        End If


        If Me.cboBuyClientType.Text.Trim = "" Then
            MessageBox.Show("Please  Select Buy Client Type", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cboBuyClientType.Focus()
            Return False
        End If

        If Me.ctlBuyClientBackOffice.SubUserBackOfficeId.Trim = "" Then
            MessageBox.Show("Please  Select Buy Client id", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.ctlBuyClientBackOffice.Focus()
            Return False
        End If

        If Me.cboSellClientType.Text.Trim = "" Then
            MessageBox.Show("Please  Select Sell Client Type", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cboSellClientType.Focus()
            Return False
        End If

        If Me.ctlSellClientBackOffice.SubUserBackOfficeId.Trim = "" Then
            MessageBox.Show("Please  Select Sell Client id", Me.MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.ctlSellClientBackOffice.Focus()
            Return False
        End If
        Return True
    End Function


#End Region

#Region " Price  Up Down Buttons Event"
    ''' <summary>
    ''' Up adds one step and Down subtracts one; a series code that no longer matches gives a zero
    ''' step and no change. Text that does not parse as a number throws inside Convert, and the
    ''' catch leaves it unchanged.
    ''' </summary>
    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown
        Try
            If mdblTickSize = 0 Then Exit Sub
            Dim dblTickChange As Double = 0
            If mstrSeriesCode.ToUpper = Me.txtSeriesCode.Text.Trim.ToUpper Then
                ' The step is a hundredth of the tick size: a tick size of 5 gives 0.05 per key
                ' press.
                dblTickChange = Double.Parse(mdblTickSize.ToString) / 100
            End If
            If dblTickChange > 0 Then
                If e.KeyCode = Windows.Forms.Keys.Down Then
                    ' Down is skipped when the price equals exactly one step, so with a 0.05 step,
                    ' 0.10 goes to 0.05 and then stays there instead of reaching zero.
                    If Convert.ToDouble(Me.txtPrice.Text) <> dblTickChange Then
                        Me.txtPrice.Text = Convert.ToDouble(Me.txtPrice.Text) - dblTickChange
                    End If
                    If Convert.ToDouble(Me.txtPrice.Text) < 0 Then Me.txtPrice.Text = "0"
                ElseIf e.KeyCode = Windows.Forms.Keys.Up Then
                    Me.txtPrice.Text = Convert.ToDouble(Me.txtPrice.Text) + dblTickChange
                End If
            End If
        Catch ex As Exception
            'do not change the text in the price textbox
        End Try
    End Sub
#End Region

#Region " Quantity  Up Down Buttons Event"
    Private Sub txtQuantity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuantity.KeyDown
        Try
            ' Uses the board-lot quantity as the step; a changed series code makes the step zero,
            ' so the keys leave the value as it is.
            If mdblBoardLotQuantity = 0 Then Exit Sub
            Dim lngTickSize As Long = 0
            If mstrSeriesCode.Trim.ToUpper = Me.txtSeriesCode.Text.Trim.ToUpper Then
                lngTickSize = CType(mdblBoardLotQuantity, Long)
            End If
            If e.KeyCode = Windows.Forms.Keys.Down Then
                ' Convert.ToInt16 limits the quantity to -32768..32767; anything outside throws
                ' and the text is left unchanged.
                If Convert.ToInt16(Me.txtQuantity.Text.Trim) <> lngTickSize Then
                    Me.txtQuantity.Text = Convert.ToInt16(Me.txtQuantity.Text.Trim) - lngTickSize
                End If
                ' A negative result is replaced by one lot: with a lot of 50, 120 goes to 70, then
                ' 20, then -30, which is reset to 50.
                If Convert.ToInt16(Me.txtQuantity.Text) < 0 Then Me.txtQuantity.Text = lngTickSize
            ElseIf e.KeyCode = Windows.Forms.Keys.Up Then
                Me.txtQuantity.Text = Convert.ToInt16(Me.txtQuantity.Text.Trim) + lngTickSize
            End If
        Catch ex As Exception
            'do not change the text in text box
        End Try
    End Sub
#End Region

#Region " Client Type Selected Index Changed "

    Private Sub cboBuyClientType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBuyClientType.SelectedIndexChanged
        ' The match on OWN ignores case. OWN fills the id with the broker id; any other type
        ' enables the control and resets its display so an id can be chosen.
        If Me.cboBuyClientType.Text.Trim.ToUpper = General.OWN.ToUpper Then
            Me.ctlBuyClientBackOffice.SetTxtBackOfficeId() = BROKER_ID
        Else
            Me.ctlBuyClientBackOffice.Enabled = True
            Me.ctlBuyClientBackOffice.ResetControlDisplay = True
        End If
    End Sub

    Private Sub cboSellClientType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSellClientType.SelectedIndexChanged
        ' Same rule as the buy side, applied to the sell client control.
        If Me.cboSellClientType.Text.Trim.ToUpper = General.OWN.ToUpper Then
            Me.ctlSellClientBackOffice.SetTxtBackOfficeId() = BROKER_ID
        Else
            Me.ctlSellClientBackOffice.Enabled = True
            Me.ctlSellClientBackOffice.ResetControlDisplay = True
        End If
    End Sub

#End Region

End Class
