' Models a named arbitrage portfolio that has a future-leg number, and sends its add, delete and
' list requests through the request helpers inherited from Portfolio. The constructors check the
' name and leg before storing them. Add and Delete append named values to the inherited parameter
' lists, call getRecordHelper and read their results from fixed cells of the returned
' RecordHelper. ListShared builds one object for each trailing data row of a list response, keys
' the objects by ID in a Hashtable and can also load them into a combobox.
Imports RecordSplitter
Imports GUI

Public Class ArbitragePortfolio
    Inherits Portfolio
    ''' <summary>
    ''' Holds the response of the latest Add or Delete call.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Public so ListShared can key its Hashtable by it. It stays 0 after the name-and-leg
    ''' constructor until Add fills it from the server.
    ''' </summary>
    Public mintID As Int32
    Private mstrName As String
    ''' <summary>
    ''' Stored as given; the FutureLeg property returns this value minus one.
    ''' </summary>
    Private mintFutureLeg As Integer
    Private mintRowstate As Int32

    Private Const f_Id As String = "APID"
    Private Const f_Name As String = "APNAME"
    Private Const f_FutureLeg As String = "APFUTURELEG"
    Public Const CHECK_WEIGHTAGE As String = "checkWeightage"

    ''' <summary>
    ''' ListShared sets this as the combobox DisplayMember, so each item shows its Name property.
    ''' </summary>
    Public Const DISPLAY_MEMBER As String = "Name"

    Private Const URL_Add_ArbitragePortfolio As String = "AddArbitragePortfolio"
    Private Const URL_Delete_ArbitragePortfolio As String = "DeleteArbitragePortfolio"
    Private Const URL_List_ArbitragePortfolio As String = "ListArbitragePortfolio"


    ''' <summary>
    ''' A name with only spaces is rejected. A leg of 0 is accepted; only negative legs throw.
    ''' </summary>
    Public Sub New(ByVal pstrName As String, ByVal pintFutureLeg As Integer)
        If pstrName.Trim = "" Then
            Throw New Exception("Portfolio Name is not specified")
        End If
        If pintFutureLeg < 0 Then
            Throw New Exception("portfolio Future Leg is not specified")
        End If

        mstrName = pstrName
        mintFutureLeg = pintFutureLeg

    End Sub

    ''' <summary>
    ''' Used for rows that already exist on the server, as ListShared does. An ID of 0 passes the
    ''' check, and the row state defaults to 0.
    ''' </summary>
    Public Sub New(ByVal pintId As Int32, ByVal pstrName As String, ByVal pintFutureLeg As Integer, Optional ByVal pintRowState As Int32 = 0)
        If pintId < 0 Then
            Throw New Exception("portfolio ID is not specified")
        End If
        If pstrName.Trim = "" Then
            Throw New Exception("portfolio Name is not specified")
        End If
        If pintFutureLeg < 0 Then
            Throw New Exception("portfolio Future Leg is not specified")
        End If
        mintID = pintId
        mstrName = pstrName
        mintFutureLeg = pintFutureLeg
        mintRowstate = pintRowState

    End Sub

    ''' <summary>
    ''' Declared without a type, so it returns Object. A stored leg of 1 reads back as 0.
    ''' </summary>
    Public ReadOnly Property FutureLeg()
        Get
            Return mintFutureLeg - 1
        End Get
    End Property
    Public ReadOnly Property Name()
        Get
            Return mstrName
        End Get
    End Property
    Public ReadOnly Property ID()
        Get
            Return mintID
        End Get
    End Property
    ''' <summary>
    ''' Nothing here clears the parameter lists first, so these values are appended to whatever they
    ''' already hold. After a successful call, ID, name, leg and row state are replaced from row 3
    ''' (columns 0, 1, 2 and 11), so the object matches what the server stored.
    ''' </summary>
    Public Function Add() As Boolean
        Try
            If mstrName.Trim <> "" Then
                mstrParamNames.Add(f_Name)
                mstrParamValues.Add(mstrName)

                mstrParamNames.Add(f_FutureLeg)
                mstrParamValues.Add(mintFutureLeg.ToString)

                mobjRecordHelper = getRecordHelper(URL_Add_ArbitragePortfolio)
                mintID = CInt(mobjRecordHelper.getField(3, 0))
                mstrName = mobjRecordHelper.getField(3, 1)
                mintFutureLeg = CInt(mobjRecordHelper.getField(3, 2))
                mintRowstate = CInt(mobjRecordHelper.getField(3, 11))
                ' Reached only when getRecordHelper did not throw, which means the response status
                ' was not above zero.
                Return True
            Else
                Throw New Exception("Please Add Name For Portfolio.")
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends the current ID and passes back the text in row 0, field 2 through pstrResponse. It
    ''' returns True or throws.
    ''' </summary>
    Public Function Delete(ByRef pstrResponse As String) As Boolean
        Try
            mstrParamNames.Add(f_Id)
            ' The ID goes into the ArrayList as an Integer, not as a string.
            mstrParamValues.Add(mintID)
            mobjRecordHelper = getRecordHelper(URL_Delete_ArbitragePortfolio)
            pstrResponse = mobjRecordHelper.getField(0, 2)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function ListShared(Optional ByRef pobjCombobox As cmpCombobox = Nothing, Optional ByVal pParamNamesList As ArrayList = Nothing, Optional ByVal pParamValuesList As ArrayList = Nothing) As Hashtable
        Try
            Dim lobjArbitragePortfolioHash As New Hashtable
            Dim lobjRecordhelper As RecordHelper = getRecordHelperShared(URL_List_ArbitragePortfolio, pParamNamesList, pParamValuesList)
            Dim lobjArbitragePortfolio As ArbitragePortfolio

            ' Row 0, field 2 gives the number of data rows at the end of the response. For
            ' example, with 7 records and a count of 4, the loop reads rows 3 to 6.
            Dim lilngSizeOfRequiredData As Int16 = CShort(lobjRecordhelper.getField(0, 2))

            Dim lintCounter As Int16
            If Not pobjCombobox Is Nothing Then
                pobjCombobox.DisplayMember = DISPLAY_MEMBER
                ' The items are cleared so the combobox shows only this response.
                pobjCombobox.Items.Clear()
            End If
            For lintCounter = CInt(lobjRecordhelper.numberOfRecords() - lilngSizeOfRequiredData) To CInt(lobjRecordhelper.numberOfRecords() - 1)
                ' Each listed portfolio gets row state 0.
                lobjArbitragePortfolio = New ArbitragePortfolio(CInt(lobjRecordhelper.getField(lintCounter, 0)), lobjRecordhelper.getField(lintCounter, 1), CInt(lobjRecordhelper.getField(lintCounter, 2)), 0)
                ' Hashtable.Add throws ArgumentException on a duplicate ID, and the Catch rethrows
                ' it.
                lobjArbitragePortfolioHash.Add(lobjArbitragePortfolio.mintID, lobjArbitragePortfolio)
                If Not pobjCombobox Is Nothing Then
                    pobjCombobox.Items.Add(lobjArbitragePortfolio)
                End If
            Next
            Return lobjArbitragePortfolioHash
        Catch ex As Exception
            Throw
        End Try
    End Function



End Class
