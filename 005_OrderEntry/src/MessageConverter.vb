' Builds a compact message structure: a sorted, "~"-separated list of the message positions below
' 37 used by the columns of open market-watch forms. It queues each structure once it is sent, and
' expands "|"-separated broadcasts into a 59-slot full message. GetNewMessageStructure must run
' before NewMsgStructureSent, which sends the instance field it fills. The shared current
' structure and queue link NewMsgStructureSent, SetNew61MsgStructureAsCurrent and
' ConstructFull61Message. When a confirmed structure matches the oldest queued one, that entry is
' dequeued and becomes current.
Imports Utilities
Imports System.Text

Public Class MessageConverter

    Private mstrMessage As String = ""

    ''' <summary>
    ''' Broadcasts are decoded against this structure; it is shared by all instances and stays empty
    ''' until a first non-empty structure is sent.
    ''' </summary>
    Public Shared mstrCurrentMsgStructure As String = ""
    ''' <summary>
    ''' Holds sent structures in send order, with the oldest at the head for Peek and Dequeue.
    ''' </summary>
    Private Shared mobjMessageStructureQueue As New Queue()
    ''' <summary>
    ''' SetNew61MsgStructureAsCurrent takes the queue lock and then this one, while
    ''' NewMsgStructureSent takes each lock separately.
    ''' </summary>
    Private Shared ReadOnly mobjCurrentMsgLock As New Object()

    ''' <summary>
    ''' Returns the current message structure.
    ''' </summary>
    Public Shared ReadOnly Property CURRENT_MSG_STRUCTURE() As String
        Get
            Return mstrCurrentMsgStructure
        End Get
    End Property

    ' This will be sent to the server to request a new message structure
    Public Function GetNewMessageStructure() As String
        ' Used as a set, so a position shared by several forms or columns is listed once.
        Dim HashColIDUsed As New Hashtable
        Dim objArr_UsedCols As New ArrayList
        Dim lstrColIDsCommaSeperated As String = ""
        Dim objTempStr As New System.Text.StringBuilder
        Try
            Dim i, j As Integer
            For i = 0 To gfrmMarketWatch.Length - 1
                If gfrmMarketWatch(i) IsNot Nothing Then
                    If Not gfrmMarketWatch(i).IsDisposed Then
                        Dim arrCols() As MultiLegMW.MWColumn
                        arrCols = gfrmMarketWatch(i).ctlMarketWatchControl.MW_Columns_Array
                        If Not arrCols Is Nothing Then
                            For j = 0 To arrCols.Length - 1
                                If Integer.Parse(arrCols(j).PositionInMessage) < Integer.Parse(37) Then
                                    If Not HashColIDUsed.Contains(Integer.Parse(arrCols(j).PositionInMessage)) Then
                                        HashColIDUsed.Add(Integer.Parse(arrCols(j).PositionInMessage), Integer.Parse(arrCols(j).PositionInMessage))
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Next
            ' Positions 0 to 4 are added only when some column was found, so no columns still
            ' gives an empty string; columns at 7 and 3 give "0~1~2~3~4~7".
            If HashColIDUsed.Count > 0 Then
                If Not HashColIDUsed.Contains(Integer.Parse(0)) Then HashColIDUsed.Add(Integer.Parse(0), Integer.Parse(0))
                If Not HashColIDUsed.Contains(Integer.Parse(1)) Then HashColIDUsed.Add(Integer.Parse(1), Integer.Parse(1))
                If Not HashColIDUsed.Contains(Integer.Parse(2)) Then HashColIDUsed.Add(Integer.Parse(2), Integer.Parse(2))
                If Not HashColIDUsed.Contains(Integer.Parse(3)) Then HashColIDUsed.Add(Integer.Parse(3), Integer.Parse(3))
                If Not HashColIDUsed.Contains(Integer.Parse(4)) Then HashColIDUsed.Add(Integer.Parse(4), Integer.Parse(4))
            End If

            Dim lintColID As Integer
            For Each lintColID In HashColIDUsed.Keys
                objArr_UsedCols.Add(lintColID)
            Next

            ' Ascending order fixes which broadcast field maps to which position in
            ' ConstructFull61Message.
            objArr_UsedCols.Sort()
            Dim k As Integer
            For k = 0 To objArr_UsedCols.Count - 1
                If (k > 0) Then objTempStr.Append("~")
                objTempStr.Append(objArr_UsedCols(k))
            Next
            lstrColIDsCommaSeperated = objTempStr.ToString()
            ' An empty result leaves the previously built structure in place, so
            ' NewMsgStructureSent would queue that older one again.
            If lstrColIDsCommaSeperated.Trim.Length > 0 Then mstrMessage = objTempStr.ToString()
            Return lstrColIDsCommaSeperated
        Catch ex As Exception
            Debug.WriteLine("Error while constucting  New Message ." & ex.Message)
            ' Any failure while reading the forms yields an empty structure.
            Return ""
        End Try
    End Function

    Public Sub NewMsgStructureSent()
        'Add the message structure to the Queue 
        Debug.WriteLine("NewMsgStructureSent : " & mstrMessage)

        SyncLock mobjCurrentMsgLock
            ' The first structure becomes current at once, so broadcasts can be expanded before
            ' any confirmation arrives.
            If mstrCurrentMsgStructure.Trim.Length = 0 AndAlso mstrMessage.Trim.Length > 0 Then
                mstrCurrentMsgStructure = mstrMessage
            End If
        End SyncLock

        If mstrMessage.Trim.Length > 0 Then
            SyncLock mobjMessageStructureQueue
                mobjMessageStructureQueue.Enqueue(mstrMessage)
            End SyncLock
        End If
    End Sub

    Public Shared Sub SetNew61MsgStructureAsCurrent(ByVal pstrNew61MsgStruct As String)
        Dim lstrLastMsgSent As String
        If mobjMessageStructureQueue IsNot Nothing Then
            SyncLock mobjMessageStructureQueue
                If mobjMessageStructureQueue.Count > 0 Then lstrLastMsgSent = mobjMessageStructureQueue.Peek() Else lstrLastMsgSent = Nothing
                SyncLock mobjCurrentMsgLock
                    ' A confirmation that differs from the oldest queued structure, or an empty
                    ' queue, adopts the given string and leaves the queue alone; a match dequeues
                    ' the head and makes it current.
                    If Not pstrNew61MsgStruct.Trim.Equals(lstrLastMsgSent) Then
                        mstrCurrentMsgStructure = pstrNew61MsgStruct
                    Else
                        mstrCurrentMsgStructure = mobjMessageStructureQueue.Dequeue()
                    End If
                End SyncLock
            End SyncLock
        End If
    End Sub


    Public Shared Function ConstructFull61Message(ByVal pstrSmallMessage As String) As String
        Dim aryCurrentMsgStruct() As String
        Dim aryNewBroadcast() As String
        Dim arrFull61Message(58) As String

        aryNewBroadcast = pstrSmallMessage.Trim.Split("|")
        aryCurrentMsgStruct = mstrCurrentMsgStructure.Trim.Split("~")
        ' A field count that differs from the structure's count returns the input unchanged.
        If aryCurrentMsgStruct.Length <> aryNewBroadcast.Length Then
            Debug.WriteLine("ConstructFull61Message() : Msg Length received as Broadcast does not match with Msg Struct length.")
            Debug.WriteLine("CurrentMsgStructure " & mstrCurrentMsgStructure)
            Debug.WriteLine("SmallMessage" & pstrSmallMessage)
            Return pstrSmallMessage
        End If

        ' Fifty-eight or more fields are returned as they are.
        If aryNewBroadcast.Length >= 58 Then Return pstrSmallMessage

        Dim k As Integer
        For k = 0 To aryCurrentMsgStruct.Length - 1
            If k <= aryCurrentMsgStruct.Length - 1 Then
                ' Structure entries above 58 have no slot and are dropped; with "0~1~2~3~4~7" and
                ' "a|b|c|d|e|f", slots 0 to 4 get a to e and slot 7 gets f.
                If aryCurrentMsgStruct(k) <= arrFull61Message.Length - 1 Then
                    If k <= aryNewBroadcast.Length - 1 Then
                        arrFull61Message(aryCurrentMsgStruct(k)) = (aryNewBroadcast(k))
                    End If
                End If
            End If
        Next
        ' Unset slots join as empty fields, so the result always has 59 fields.
        Return String.Join("|", arrFull61Message)
    End Function

End Class
