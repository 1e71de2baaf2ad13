' Calls a remote SOAP chart service over HTTP and turns its XML replies into plain .NET objects.
' Each operation comes three ways: a blocking method that sends the request through Invoke and
' casts the first element of the returned array, and a Begin/End pair that makes the same call
' without blocking the caller. Every End call needs the IAsyncResult from its matching Begin on
' the same ChartService instance. End waits for the reply and raises any SOAP fault the server
' returned. QuotePoint and Quote are public-field classes that the XML serializer fills from the
' response bodies.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace garletra.chart
    
    ''' <summary>
    ''' The base class SoapHttpClientProtocol supplies Invoke, BeginInvoke and EndInvoke, which read
    ''' the SOAP attributes on the calling method to build the envelope. The binding name and
    ''' namespace here must match the service's description, or requests will not line up with its
    ''' operations.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ChartServiceSoap", [Namespace]:="http://garletra.com/ChartEngine")>  _
    Public Class ChartService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Sets the default endpoint only; nothing is sent until the first operation call, so
        ''' callers can reassign Url beforehand to target another server.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = "http://core.garletra.com/chart/charting.asmx"
        End Sub
        
        ''' <summary>
        ''' Wrapped literal style puts the arguments inside an element named after the operation, so
        ''' the string passed to Invoke and the parameter names below must keep matching what the
        ''' server expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/ChartEngine/Hello", RequestNamespace:="http://garletra.com/ChartEngine", ResponseNamespace:="http://garletra.com/ChartEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Hello() As Boolean
            ' An array declared with upper bound -1 is empty, which is how a parameterless
            ' operation is invoked; the call blocks until the response is parsed.
            Dim results() As Object = Me.Invoke("Hello", New Object(-1) {})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts the same Hello request in the background and returns at once; callback runs when
        ''' the reply arrives, and asyncState is handed back through the IAsyncResult.
        ''' </summary>
        Public Function BeginHello(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Hello", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndHello(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/ChartEngine/GetDummyQuotes", RequestNamespace:="http://garletra.com/ChartEngine", ResponseNamespace:="http://garletra.com/ChartEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDummyQuotes(ByVal cnt As Integer) As QuotePoint()
            ' Invoke matches array positions to this method's parameters, so cnt must be the only
            ' element.
            Dim results() As Object = Me.Invoke("GetDummyQuotes", New Object() {cnt})
            Return CType(results(0),QuotePoint())
        End Function
        
        Public Function BeginGetDummyQuotes(ByVal cnt As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetDummyQuotes", New Object() {cnt}, callback, asyncState)
        End Function
        
        Public Function EndGetDummyQuotes(ByVal asyncResult As System.IAsyncResult) As QuotePoint()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),QuotePoint())
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/ChartEngine/GetQuotes", RequestNamespace:="http://garletra.com/ChartEngine", ResponseNamespace:="http://garletra.com/ChartEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetQuotes(ByVal ccy As Integer, ByVal resolution As Integer, ByVal lastKnownSample As Date) As QuotePoint()
            ' The order ccy, resolution, lastKnownSample follows the parameter order of GetQuotes;
            ' reordering the array would pair values with the wrong parameters.
            Dim results() As Object = Me.Invoke("GetQuotes", New Object() {ccy, resolution, lastKnownSample})
            Return CType(results(0),QuotePoint())
        End Function
        
        Public Function BeginGetQuotes(ByVal ccy As Integer, ByVal resolution As Integer, ByVal lastKnownSample As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Passes the same three arguments in the same order as the blocking call, so both
            ' paths send identical requests.
            Return Me.BeginInvoke("GetQuotes", New Object() {ccy, resolution, lastKnownSample}, callback, asyncState)
        End Function
        
        Public Function EndGetQuotes(ByVal asyncResult As System.IAsyncResult) As QuotePoint()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),QuotePoint())
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/ChartEngine/orgGetChartQuotes", RequestNamespace:="http://garletra.com/ChartEngine", ResponseNamespace:="http://garletra.com/ChartEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function orgGetChartQuotes(ByVal ccy As ChartQuoteCCY, ByVal res As ChartQuoteResolution) As QuotePoint()
            ' The two enum arguments are serialized by the XML serializer like any other
            ' parameter; their order must follow the method signature.
            Dim results() As Object = Me.Invoke("orgGetChartQuotes", New Object() {ccy, res})
            Return CType(results(0),QuotePoint())
        End Function
        
        Public Function BeginorgGetChartQuotes(ByVal ccy As ChartQuoteCCY, ByVal res As ChartQuoteResolution, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("orgGetChartQuotes", New Object() {ccy, res}, callback, asyncState)
        End Function
        
        Public Function EndorgGetChartQuotes(ByVal asyncResult As System.IAsyncResult) As QuotePoint()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),QuotePoint())
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/ChartEngine/LiveQuotes", RequestNamespace:="http://garletra.com/ChartEngine", ResponseNamespace:="http://garletra.com/ChartEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LiveQuotes(ByVal ref As String) As Quote()
            ' Unlike the other quote operations, this one returns Quote objects rather than
            ' QuotePoint objects.
            Dim results() As Object = Me.Invoke("LiveQuotes", New Object() {ref})
            Return CType(results(0),Quote())
        End Function
        
        Public Function BeginLiveQuotes(ByVal ref As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("LiveQuotes", New Object() {ref}, callback, asyncState)
        End Function
        
        Public Function EndLiveQuotes(ByVal asyncResult As System.IAsyncResult) As Quote()
            ' EndInvoke blocks if the call has not yet finished, then yields the parsed results,
            ' with the return value in the first slot.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Quote())
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/ChartEngine/GetChartQuotes", RequestNamespace:="http://garletra.com/ChartEngine", ResponseNamespace:="http://garletra.com/ChartEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetChartQuotes(ByVal ccy As ChartQuoteCCY, ByVal res As ChartQuoteResolution) As QuotePoint()
            ' Same argument shape as orgGetChartQuotes but a separate SOAP operation, selected by
            ' the name passed to Invoke and the action in the attribute.
            Dim results() As Object = Me.Invoke("GetChartQuotes", New Object() {ccy, res})
            Return CType(results(0),QuotePoint())
        End Function
        
        Public Function BeginGetChartQuotes(ByVal ccy As ChartQuoteCCY, ByVal res As ChartQuoteResolution, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetChartQuotes", New Object() {ccy, res}, callback, asyncState)
        End Function
        
        Public Function EndGetChartQuotes(ByVal asyncResult As System.IAsyncResult) As QuotePoint()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),QuotePoint())
        End Function
    End Class
    
    ''' <summary>
    ''' The serializer maps each public field to a child element of the same name in this namespace,
    ''' so renaming a field stops that value from being read from replies.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/ChartEngine")>  _
    Public Class QuotePoint
        
        Public CCY As Integer
        
        Public Scale As Integer
        
        ''' <summary>
        ''' Filled from the reply's date-time text by the serializer.
        ''' </summary>
        Public QuoteDT As Date
        
        Public Pips As Integer
    End Class
    
    ''' <summary>
    ''' Carries one entry of the LiveQuotes reply; like QuotePoint, it relies on field names
    ''' matching the element names.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/ChartEngine")>  _
    Public Class Quote
        
        Public CCY As Integer
        
        Public CanBeTraded As Boolean
        
        Public SellPips As Integer
        
        Public BuyPips As Integer
        
        Public Age As Integer
        
        ''' <summary>
        ''' Stays Nothing when the reply omits this element, while the numeric and Boolean fields
        ''' fall back to zero and False.
        ''' </summary>
        Public Name As String
    End Class
    
End Namespace
