' Stand-in for the mshtml interfaces the code names (the IE HTML engine is not to be had): a
' document whose window keeps the scripts the code asks it to run (there is no script engine to
' run them), and the document-events interface that 005's IEHTMLDocumentEvents implements.
Namespace Global.mshtml

    Public Interface IHTMLWindow2
        Function execScript(ByVal code As String, Optional ByVal language As String = "JScript") As Object
    End Interface

    Public Interface IHTMLDocument2
        ReadOnly Property parentWindow() As IHTMLWindow2
    End Interface

    Public Interface IHTMLEventObj
    End Interface

    Public Class HTMLWindow2Class
        Implements IHTMLWindow2

        ''' <summary>
        ''' Each script the code ran, as "language: code", in order.
        ''' </summary>
        Public ReadOnly Property ExecutedScripts() As New List(Of String)

        ''' <summary>
        ''' Here any code in any language returns Nothing with no error, whereas the real window
        ''' runs the script and reports an error when the code is bad.
        ''' </summary>
        Public Function execScript(ByVal code As String, Optional ByVal language As String = "JScript") As Object Implements IHTMLWindow2.execScript
            SyncLock ExecutedScripts
                ExecutedScripts.Add(language & ": " & code)
            End SyncLock
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' The real document class is created without an address and gets its url and content from the
    ''' page that loads; this one only keeps the address it is given, and there is no content behind
    ''' it.
    ''' </summary>
    Public Class HTMLDocumentClass
        Implements IHTMLDocument2

        Private ReadOnly mobjWindow As New HTMLWindow2Class
        Public ReadOnly Property url() As String

        Public Sub New(ByVal pstrUrl As String)
            url = pstrUrl
        End Sub

        Public ReadOnly Property parentWindow() As IHTMLWindow2 Implements IHTMLDocument2.parentWindow
            Get
                Return mobjWindow
            End Get
        End Property
    End Class

    Public Interface HTMLDocumentEvents2
        Function onclick(ByVal pEvtObj As IHTMLEventObj) As Boolean
        Function onbeforeactivate(ByVal pEvtObj As IHTMLEventObj) As Boolean
        Sub onactivate(ByVal pEvtObj As IHTMLEventObj)
        Sub onafterupdate(ByVal pEvtObj As IHTMLEventObj)
        Function onbeforedeactivate(ByVal pEvtObj As IHTMLEventObj) As Boolean
        Function onbeforeupdate(ByVal pEvtObj As IHTMLEventObj) As Boolean
        Sub onbeforeeditfocus(ByVal pEvtObj As IHTMLEventObj)
        Sub oncellchange(ByVal pEvtObj As IHTMLEventObj)
        Function oncontextmenu(ByVal pEvtObj As IHTMLEventObj) As Boolean
        Function oncontrolselect(ByVal pEvtObj As IHTMLEventObj) As Boolean
        Sub ondataavailable(ByVal pEvtObj As IHTMLEventObj)
        Sub ondatasetchanged(ByVal pEvtObj As IHTMLEventObj)
        Sub ondatasetcomplete(ByVal pEvtObj As IHTMLEventObj)
        Function ondblclick(ByVal pEvtObj As IHTMLEventObj) As Boolean
        Sub ondeactivate(ByVal pEvtObj As IHTMLEventObj)
        Function ondragstart(ByVal pEvtObj As IHTMLEventObj) As Boolean
        Function onerrorupdate(ByVal pEvtObj As IHTMLEventObj) As Boolean
        Sub onfocusin(ByVal pEvtObj As IHTMLEventObj)
        Sub onfocusout(ByVal pEvtObj As IHTMLEventObj)
        Function onhelp(ByVal pEvtObj As IHTMLEventObj) As Boolean
        Sub onkeydown(ByVal pEvtObj As IHTMLEventObj)
        Function onkeypress(ByVal pEvtObj As IHTMLEventObj) As Boolean
        Sub onkeyup(ByVal pEvtObj As IHTMLEventObj)
        Sub onmousedown(ByVal pEvtObj As IHTMLEventObj)
        Sub onmousemove(ByVal pEvtObj As IHTMLEventObj)
        Sub onmouseout(ByVal pEvtObj As IHTMLEventObj)
        Sub onmouseover(ByVal pEvtObj As IHTMLEventObj)
        Sub onmouseup(ByVal pEvtObj As IHTMLEventObj)
        Function onmousewheel(ByVal pEvtObj As IHTMLEventObj) As Boolean
        Sub onpropertychange(ByVal pEvtObj As IHTMLEventObj)
        Sub onreadystatechange(ByVal pEvtObj As IHTMLEventObj)
        Sub onrowenter(ByVal pEvtObj As IHTMLEventObj)
        Function onrowexit(ByVal pEvtObj As IHTMLEventObj) As Boolean
        Sub onrowsdelete(ByVal pEvtObj As IHTMLEventObj)
        Sub onrowsinserted(ByVal pEvtObj As IHTMLEventObj)
        Sub onselectionchange(ByVal pEvtObj As IHTMLEventObj)
        Function onselectstart(ByVal pEvtObj As IHTMLEventObj) As Boolean
        Function onstop(ByVal pEvtObj As IHTMLEventObj) As Boolean
    End Interface

End Namespace
