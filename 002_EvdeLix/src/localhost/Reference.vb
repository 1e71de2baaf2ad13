' Second client proxy for the same update SOAP contract. Its operations, SOAP actions and data
' shapes match the updater-namespace proxy, but its default Url points at a service on the local
' machine. Its Updater, FileUpdateInfo and AppUpdateInfo are separate .NET types from their
' namesakes, so an object from one proxy cannot be assigned to a variable typed for the other,
' even though the XML is the same. LaunchEngine names only the other proxy's types.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace localhost

    ''' <summary>
    ''' The binding name and namespace are the same as the other proxy's, so both speak the same
    ''' contract.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="UpdaterSoap", [Namespace]:="http://garletra.com/Updater")> _
    Public Class Updater
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New()
            ' Default endpoint on the local machine; assigning Url before a call sends it
            ' elsewhere.
            Me.Url = "http://localhost/PatcherService/Updater.asmx"
        End Sub

        ''' <summary>
        ''' The SOAP action and the wrapped request and response elements all use the service
        ''' namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/Updater/Hello", RequestNamespace:="http://garletra.com/Updater", ResponseNamespace:="http://garletra.com/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Hello() As Boolean
            ' An empty argument array is sent because Hello takes no parameters. The blocking call
            ' throws on a fault or a network error instead of returning False.
            Dim results() As Object = Me.Invoke("Hello", New Object(-1) {})
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Asynchronous start of Hello; pass the returned IAsyncResult to EndHello to get the
        ''' Boolean or the error.
        ''' </summary>
        Public Function BeginHello(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Hello", New Object(-1) {}, callback, asyncState)
        End Function

        ''' <summary>
        ''' EndInvoke waits for the call if it has not finished, then returns the reply values, with
        ''' the Boolean in the first slot.
        ''' </summary>
        Public Function EndHello(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Boolean)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/Updater/ServiceName", RequestNamespace:="http://garletra.com/Updater", ResponseNamespace:="http://garletra.com/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ServiceName() As String
            ' Same empty-argument pattern as Hello, returning the service's name as a String.
            Dim results() As Object = Me.Invoke("ServiceName", New Object(-1) {})
            Return CType(results(0), String)
        End Function

        Public Function BeginServiceName(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ServiceName", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndServiceName(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/Updater/DownloadUpdate", RequestNamespace:="http://garletra.com/Updater", ResponseNamespace:="http://garletra.com/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function DownloadUpdate(ByVal fileName As String) As FileUpdateInfo
            ' The single fileName argument is wrapped in a one-element array; the reply's first
            ' value is cast to this namespace's FileUpdateInfo.
            Dim results() As Object = Me.Invoke("DownloadUpdate", New Object() {fileName})
            Return CType(results(0), FileUpdateInfo)
        End Function

        ''' <summary>
        ''' Begin/End pair for DownloadUpdate; the file name travels with the async call, and the
        ''' reply is read in EndDownloadUpdate.
        ''' </summary>
        Public Function BeginDownloadUpdate(ByVal fileName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DownloadUpdate", New Object() {fileName}, callback, asyncState)
        End Function

        Public Function EndDownloadUpdate(ByVal asyncResult As System.IAsyncResult) As FileUpdateInfo
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), FileUpdateInfo)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/Updater/GetUpdateInfo", RequestNamespace:="http://garletra.com/Updater", ResponseNamespace:="http://garletra.com/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetUpdateInfo(ByVal AppName As String, ByVal Version As String) As AppUpdateInfo
            Dim results() As Object = Me.Invoke("GetUpdateInfo", New Object() {AppName, Version})
            Return CType(results(0), AppUpdateInfo)
        End Function

        Public Function BeginGetUpdateInfo(ByVal AppName As String, ByVal Version As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetUpdateInfo", New Object() {AppName, Version}, callback, asyncState)
        End Function

        Public Function EndGetUpdateInfo(ByVal asyncResult As System.IAsyncResult) As AppUpdateInfo
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), AppUpdateInfo)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/Updater/GetUpdateFileInfo", RequestNamespace:="http://garletra.com/Updater", ResponseNamespace:="http://garletra.com/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetUpdateFileInfo(ByVal AppName As String) As FileUpdateInfo()
            ' Returns the file list for the given app name as an array of this namespace's
            ' FileUpdateInfo.
            Dim results() As Object = Me.Invoke("GetUpdateFileInfo", New Object() {AppName})
            Return CType(results(0), FileUpdateInfo())
        End Function

        Public Function BeginGetUpdateFileInfo(ByVal AppName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetUpdateFileInfo", New Object() {AppName}, callback, asyncState)
        End Function

        Public Function EndGetUpdateFileInfo(ByVal asyncResult As System.IAsyncResult) As FileUpdateInfo()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), FileUpdateInfo())
        End Function
    End Class

    ''' <summary>
    ''' Mirror of the other proxy's FileUpdateInfo with the same fields and XML namespace, but a
    ''' distinct type.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/Updater")> _
    Public Class FileUpdateInfo

        Public AppName As String

        Public FileName As String

        Public FileDate As Date

        ''' <summary>
        ''' Byte count that matches FileBytes when the reply carries content.
        ''' </summary>
        Public FileSize As Integer

        ''' <summary>
        ''' Bytes are serialised as base64 text in the XML element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> _
        Public FileBytes() As Byte

        ''' <summary>
        ''' Travels over the wire as an ordinary Boolean element.
        ''' </summary>
        Public DownloadedOK As Boolean

        Public FileVersion As String
    End Class

    ''' <summary>
    ''' Reply shape of GetUpdateInfo in this proxy: app name, post-update command, current version
    ''' and a reload flag.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/Updater")> _
    Public Class AppUpdateInfo

        Public AppName As String

        Public PostUpdateCommand As String

        Public CurrentVersion As String

        Public ReloadApp As Boolean
    End Class
End Namespace
