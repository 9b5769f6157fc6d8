' A SOAP client proxy for a remote service that returns Asian and US market indices. Each of the
' two operations has three entry points: a blocking call, and a Begin/End pair for calling without
' blocking. Every call sends an empty argument list and returns element 0 of the array that the
' framework deserializes from the response. The constructor sets a default endpoint, and callers
' may replace Url before making any call. Each Begin call must later be completed by passing its
' IAsyncResult to the matching End method.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ForeinExhReaderWS
    
    ''' <summary>
    ''' The binding name and namespace must match the service description, or the SOAP messages will
    ''' not be recognised by the service.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://www.indexfeed.example/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Public Sub New()
            MyBase.New
            ' This is only a default: OtherMarketIndices overwrites Url from configuration before
            ' every call.
            Me.Url = "http://www.indexfeed.example/ForeinExhReaderWS/ForeignExchIndices.asmx"
        End Sub
        
        ''' <summary>
        ''' Document/literal wrapped: the request body is an element named after the operation in
        ''' the service namespace, and the first argument is sent as the SOAPAction header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.indexfeed.example/ReadAsianIndices", RequestNamespace:="http://www.indexfeed.example/", ResponseNamespace:="http://www.indexfeed.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadAsianIndices() As Object
            ' New Object(-1) {} is a zero-length array, because the operation takes no parameters;
            ' index 0 of the results holds the return value.
            Dim results() As Object = Me.Invoke("ReadAsianIndices", New Object(-1) {})
            Return results(0)
        End Function
        
        ''' <summary>
        ''' Returns at once; the callback fires when the response arrives, and asyncState is handed
        ''' back through the IAsyncResult.
        ''' </summary>
        Public Function BeginReadAsianIndices(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ReadAsianIndices", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndReadAsianIndices(ByVal asyncResult As System.IAsyncResult) As Object
            ' EndInvoke blocks until the response is in, and throws any SOAP fault or transport
            ' error here rather than in the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return results(0)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.indexfeed.example/ReadUSIndices", RequestNamespace:="http://www.indexfeed.example/", ResponseNamespace:="http://www.indexfeed.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadUSIndices() As Object
            ' Same pattern as ReadAsianIndices, differing only in the operation name and
            ' SOAPAction.
            Dim results() As Object = Me.Invoke("ReadUSIndices", New Object(-1) {})
            Return results(0)
        End Function
        
        Public Function BeginReadUSIndices(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ReadUSIndices", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndReadUSIndices(ByVal asyncResult As System.IAsyncResult) As Object
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return results(0)
        End Function
    End Class
End Namespace
