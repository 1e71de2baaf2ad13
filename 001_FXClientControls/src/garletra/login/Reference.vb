' Calls a remote SOAP login service over HTTP. Login sends a LoginRequest and gets back a
' LoginReply, while Hello and LoginTest send no arguments. Each operation has a blocking form and
' a Begin/End pair, and every End must receive the IAsyncResult from its own Begin on the same
' instance. LoginRequest and LoginReply are public-field classes that the XML serializer writes
' and reads.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace garletra.login
    
    ''' <summary>
    ''' Inherits the SOAP call machinery; the binding name and namespace must match the service
    ''' description for the requests to be accepted.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="LoginSoap", [Namespace]:="http://garletra.com/Login")>  _
    Public Class Login
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Only the default endpoint is set here; assign Url before calling if the service lives
        ''' elsewhere.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = "http://localhost/FXLogin/Login.asmx"
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/Login/Hello", RequestNamespace:="http://garletra.com/Login", ResponseNamespace:="http://garletra.com/Login", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Hello() As Boolean
            Dim results() As Object = Me.Invoke("Hello", New Object(-1) {})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginHello(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Hello", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndHello(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' A method may share its class's name in Visual Basic, so callers write
        ''' instance.Login(request); the constructor is still Sub New.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/Login/Login", RequestNamespace:="http://garletra.com/Login", ResponseNamespace:="http://garletra.com/Login", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Login(ByVal request As LoginRequest) As LoginReply
            ' The whole request object becomes one wrapped argument; its public fields are written
            ' as child elements.
            Dim results() As Object = Me.Invoke("Login", New Object() {request})
            Return CType(results(0),LoginReply)
        End Function
        
        Public Function BeginLogin(ByVal request As LoginRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Login", New Object() {request}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the parsed reply once the background call completes, raising any SOAP fault the
        ''' server sent.
        ''' </summary>
        Public Function EndLogin(ByVal asyncResult As System.IAsyncResult) As LoginReply
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),LoginReply)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/Login/LoginTest", RequestNamespace:="http://garletra.com/Login", ResponseNamespace:="http://garletra.com/Login", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginTest() As LoginReply
            ' Sends no arguments yet receives a full LoginReply, using the same reply type as
            ' Login.
            Dim results() As Object = Me.Invoke("LoginTest", New Object(-1) {})
            Return CType(results(0),LoginReply)
        End Function
        
        Public Function BeginLoginTest(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("LoginTest", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndLoginTest(ByVal asyncResult As System.IAsyncResult) As LoginReply
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),LoginReply)
        End Function
    End Class
    
    ''' <summary>
    ''' Each String field left as Nothing is left out of the serialized request, because the
    ''' serializer writes no element for a null reference by default.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/Login")>  _
    Public Class LoginRequest
        
        Public UserID As String
        
        Public Password As String
        
        Public AppName As String
        
        Public AppVersion As String
    End Class
    
    ''' <summary>
    ''' Receives the login result plus the service fields listed below; the serializer sets each
    ''' field from the element with the matching name.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/Login")>  _
    Public Class LoginReply
        
        ''' <summary>
        ''' Typed as Modes, so the reply's text for this element must match one of that type's
        ''' values or deserialization fails.
        ''' </summary>
        Public UserLocation As Modes
        
        Public LoginOK As Boolean
        
        Public ServerAvailable As Boolean
        
        Public ServerURLBase As String
        
        Public LoginService As String
        
        Public TradeService As String
        
        Public QuoteService As String
        
        ''' <summary>
        ''' Stays zero when the reply has no AccountID element, since Integer fields default to
        ''' zero.
        ''' </summary>
        Public AccountID As Integer
        
        Public BrandID As Integer
        
        Public UserID As String
        
        Public Password As String
    End Class
    
End Namespace
