' Stand-in for Outlook's automation objects (Outlook is not to be had; the code reaches them late
' bound through CreateObject("Outlook.Application")): mail items that keep their recipients,
' subject, body and attached files (read in when attached, as Outlook does), and a list of the mails
' sent, so that a run can show them. Nothing leaves the machine.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.Outlook

    <ProgId("Outlook.Application")>
    Public Class Application
        Private Shared ReadOnly mobjSentItems As New List(Of MailItem)

        ''' <summary>
        ''' Every mail sent through any Outlook the program created, oldest first.
        ''' </summary>
        Public Shared ReadOnly Property SentItems() As MailItem()
            Get
                SyncLock mobjSentItems
                    Return mobjSentItems.ToArray()
                End SyncLock
            End Get
        End Property

        Friend Shared Sub AddSent(ByVal pobjMail As MailItem)
            SyncLock mobjSentItems
                mobjSentItems.Add(pobjMail)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Item type 0 (olMailItem) is a new mail; the code makes no other kind.
        ''' </summary>
        Public Function CreateItem(ByVal ItemType As Integer) As Object
            If ItemType <> 0 Then Throw New ArgumentException("Only mail items (0) can be made.", "ItemType")
            Return New MailItem
        End Function
    End Class

    Public Class MailItem
        Public Property [To]() As String = ""
        Public Property Subject() As String = ""
        Public Property Body() As String = ""
        Public ReadOnly Property Attachments() As New Attachments
        Public ReadOnly Property Sent() As Boolean

        Public Sub Send()
            _Sent = True
            Application.AddSent(Me)
        End Sub
    End Class

    Public Class Attachments
        Private ReadOnly mobjAttachments As New List(Of Attachment)

        Public Function Add(ByVal Source As Object, Optional ByVal Type As Object = Nothing, Optional ByVal Position As Object = Nothing, Optional ByVal DisplayName As Object = Nothing) As Attachment
            Dim objAttachment As New Attachment(CStr(Source))
            mobjAttachments.Add(objAttachment)
            Return objAttachment
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Integer) As Attachment
            Get
                Return mobjAttachments(Index - 1)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return mobjAttachments.Count
            End Get
        End Property
    End Class

    Public Class Attachment
        Public ReadOnly Property PathName() As String
        Public ReadOnly Property FileName() As String
        ''' <summary>The file's content, read when it was attached.</summary>
        Public ReadOnly Property Data() As Byte()

        Friend Sub New(ByVal pstrPath As String)
            PathName = pstrPath
            FileName = Path.GetFileName(pstrPath.Replace("\"c, Path.DirectorySeparatorChar))
            Data = File.ReadAllBytes(pstrPath)
        End Sub
    End Class

End Namespace
