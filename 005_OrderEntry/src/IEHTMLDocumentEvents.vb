' Supplies an event sink for an MSHTML document that implements every HTMLDocumentEvents2 member
' with no behaviour of its own. Each handler ignores pEvtObj and keeps no state, so events can
' arrive in any order. Every Function returns True and every Sub returns at once. With no
' constructor or fields, one instance can serve any number of events.
Imports mshtml

''' <summary>
''' This class is here to override the event handlers
''' in the browser.  Simply returning true for these 
''' handlers allows us to circumvent the script
''' error dialog caused by the script error in the page.
''' </summary>
Public Class IEHTMLDocumentEvents
    Implements HTMLDocumentEvents2

    ''' <summary>
    ''' In DOM event handling a False return cancels the event's default action, so returning True
    ''' lets clicks behave as usual. The same reasoning holds for every other Function here.
    ''' </summary>
    Public Function onclick(ByVal pEvtObj As IHTMLEventObj) As Boolean Implements HTMLDocumentEvents2.onclick
        Return True
    End Function

    Public Function onbeforeactivate(ByVal pEvtObj As IHTMLEventObj) As Boolean Implements HTMLDocumentEvents2.onbeforeactivate
        Return True
    End Function

    ''' <summary>
    ''' The Sub members have no return value to give and are left empty. They must still exist
    ''' because Implements demands a body for every member of HTMLDocumentEvents2, and deleting one
    ''' stops the class compiling.
    ''' </summary>
    Public Sub onactivate(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onactivate
    End Sub

    Public Sub onafterupdate(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onafterupdate
    End Sub

    Public Function onbeforedeactivate(ByVal pEvtObj As IHTMLEventObj) As Boolean Implements HTMLDocumentEvents2.onbeforedeactivate
        Return True
    End Function

    Public Function onbeforeupdate(ByVal pEvtObj As IHTMLEventObj) As Boolean Implements HTMLDocumentEvents2.onbeforeupdate
        Return True
    End Function

    Public Sub onbeforeeditfocus(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onbeforeeditfocus
    End Sub

    Public Sub oncellchange(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.oncellchange
    End Sub

    ''' <summary>
    ''' Returning True here means the browser's own context menu still opens on right-click;
    ''' returning False would suppress it.
    ''' </summary>
    Public Function oncontextmenu(ByVal pEvtObj As IHTMLEventObj) As Boolean Implements HTMLDocumentEvents2.oncontextmenu
        Return True
    End Function

    Public Function oncontrolselect(ByVal pEvtObj As IHTMLEventObj) As Boolean Implements HTMLDocumentEvents2.oncontrolselect
        Return True
    End Function

    Public Sub ondataavailable(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.ondataavailable
    End Sub

    Public Sub ondatasetchanged(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.ondatasetchanged
    End Sub

    Public Sub ondatasetcomplete(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.ondatasetcomplete
    End Sub

    Public Function ondblclick(ByVal pEvtObj As IHTMLEventObj) As Boolean Implements HTMLDocumentEvents2.ondblclick
        Return True
    End Function

    Public Sub ondeactivate(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.ondeactivate
    End Sub

    ''' <summary>
    ''' Returning True lets drag operations start; a False would block dragging content out of the
    ''' page.
    ''' </summary>
    Public Function ondragstart(ByVal pEvtObj As IHTMLEventObj) As Boolean Implements HTMLDocumentEvents2.ondragstart
        Return True
    End Function

    Public Function onerrorupdate(ByVal pEvtObj As IHTMLEventObj) As Boolean Implements HTMLDocumentEvents2.onerrorupdate
        Return True
    End Function

    Public Sub onfocusin(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onfocusin
    End Sub

    Public Sub onfocusout(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onfocusout
    End Sub

    Public Function onhelp(ByVal pEvtObj As IHTMLEventObj) As Boolean Implements HTMLDocumentEvents2.onhelp
        Return True
    End Function

    Public Sub onkeydown(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onkeydown
    End Sub

    ''' <summary>
    ''' Keystrokes reach the page unchanged, since True does not cancel the keypress and the empty
    ''' onkeydown and onkeyup handlers do nothing either.
    ''' </summary>
    Public Function onkeypress(ByVal pEvtObj As IHTMLEventObj) As Boolean Implements HTMLDocumentEvents2.onkeypress
        Return True
    End Function

    Public Sub onkeyup(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onkeyup
    End Sub

    Public Sub onmousedown(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onmousedown
    End Sub

    Public Sub onmousemove(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onmousemove
    End Sub

    Public Sub onmouseout(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onmouseout
    End Sub

    Public Sub onmouseover(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onmouseover
    End Sub

    Public Sub onmouseup(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onmouseup
    End Sub

    Public Function onmousewheel(ByVal pEvtObj As IHTMLEventObj) As Boolean Implements HTMLDocumentEvents2.onmousewheel
        Return True
    End Function

    Public Sub onpropertychange(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onpropertychange
    End Sub

    ''' <summary>
    ''' Ready-state changes pass through with no action, so nothing here tracks when the document
    ''' finishes loading.
    ''' </summary>
    Public Sub onreadystatechange(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onreadystatechange
    End Sub

    Public Sub onrowenter(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onrowenter
    End Sub

    Public Function onrowexit(ByVal pEvtObj As IHTMLEventObj) As Boolean Implements HTMLDocumentEvents2.onrowexit
        Return True
    End Function

    Public Sub onrowsdelete(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onrowsdelete
    End Sub

    Public Sub onrowsinserted(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onrowsinserted
    End Sub

    Public Sub onselectionchange(ByVal pEvtObj As IHTMLEventObj) Implements HTMLDocumentEvents2.onselectionchange
    End Sub

    ''' <summary>
    ''' Returning True keeps text selection working in the page.
    ''' </summary>
    Public Function onselectstart(ByVal pEvtObj As IHTMLEventObj) As Boolean Implements HTMLDocumentEvents2.onselectstart
        Return True
    End Function

    ''' <summary>
    ''' pEvtObj is never read in any handler, so even a Nothing event object cannot raise an
    ''' exception here.
    ''' </summary>
    Public Function onstop(ByVal pEvtObj As IHTMLEventObj) As Boolean Implements HTMLDocumentEvents2.onstop
        Return True
    End Function

End Class
