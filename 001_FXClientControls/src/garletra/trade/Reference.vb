Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace garletra.trade

    ''' <summary>
    ''' Wraps the remote trade engine's SOAP operations in one client class and declares the data
    ''' classes that XmlSerializer fills from its replies. Each operation comes in three forms: a
    ''' blocking method that hands its arguments to Invoke and casts element 0 of the returned
    ''' array, and a Begin/End pair that sends the same arguments through BeginInvoke and EndInvoke.
    ''' The only state shared between calls is the endpoint Url and the ClientSoapHeaderValue field.
    ''' The framework writes that field into the request as a SOAP header, but only for the four
    ''' operations that declare it: GetStatus, FundAccount, NewOrder and UpdateAccount. Login and
    ''' Logout carry no header, and nothing here copies Login's result into the header, so a caller
    ''' must fill the field itself before using the headered operations.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="TradeServiceSoap", [Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class TradeService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' The SoapHeaderAttribute on an operation names this field, and the framework reads it at
        ''' the moment of each such call, so changing it between calls changes what the next
        ''' headered request sends. By the framework's default header direction it flows out with
        ''' the request only and is not refreshed from replies.
        ''' </summary>
        Public ClientSoapHeaderValue As ClientSoapHeader

        ''' <summary>
        ''' Url starts at a fixed endpoint on the local machine, and every Invoke and BeginInvoke
        ''' reads it. A caller that talks to any other server must assign Url after construction and
        ''' before the first call.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = "http://localhost/FXTradeEngine/Trade.asmx"
        End Sub

        ''' <summary>
        ''' The SOAP action string and the two namespaces must match the server's, because the
        ''' server dispatches on them. Under Literal/Wrapped the request body is one element named
        ''' after the operation, holding one child element per parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/Hello", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Hello() As Boolean
            ' New Object(-1) {} has upper bound -1, so it holds zero elements, which matches an
            ' operation with no parameters. Invoke posts the request, blocks until the reply
            ' arrives and returns the deserialized values with the return value at index 0; a
            ' fault reply surfaces as a SoapException thrown from here.
            Dim results() As Object = Me.Invoke("Hello", New Object(-1) {})
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' Starts the same request without blocking. The callback runs when the reply is in, and
        ''' asyncState comes back through IAsyncResult.AsyncState, so concurrent requests can be
        ''' told apart.
        ''' </summary>
        Public Function BeginHello(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Hello", New Object(-1) {}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Must be given the IAsyncResult returned by the matching BeginHello. It waits if the
        ''' reply has not arrived yet, and rethrows any fault or transport error from the call, so
        ''' errors surface here rather than in BeginHello.
        ''' </summary>
        Public Function EndHello(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' Carries no SoapHeaderAttribute, so the session header is not sent even when
        ''' ClientSoapHeaderValue is already filled.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/Login", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Login(ByVal userID As String, ByVal pass As String) As ClientSession
            ' Invoke maps the array's elements to this method's parameters by position, so the
            ' order userID, pass must hold. Under the wrapped style each value becomes a child
            ' element named after its parameter, so renaming a parameter changes the request the
            ' server sees.
            Dim results() As Object = Me.Invoke("Login", New Object() {userID, pass})
            Return CType(results(0),ClientSession)
        End Function

        ''' <summary>
        ''' Identical payload to Login; only the completion path differs, so whatever handles
        ''' EndLogin's result has to do the same work as code after a blocking Login.
        ''' </summary>
        Public Function BeginLogin(ByVal userID As String, ByVal pass As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Login", New Object() {userID, pass}, callback, asyncState)
        End Function

        Public Function EndLogin(ByVal asyncResult As System.IAsyncResult) As ClientSession
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),ClientSession)
        End Function

        ''' <summary>
        ''' Takes the account id as an argument rather than reading it from the header, which this
        ''' operation does not send.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/Logout", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Logout(ByVal accountID As Integer) As Boolean
            Dim results() As Object = Me.Invoke("Logout", New Object() {accountID})
            Return CType(results(0),Boolean)
        End Function

        Public Function BeginLogout(ByVal accountID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Logout", New Object() {accountID}, callback, asyncState)
        End Function

        Public Function EndLogout(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function

        ''' <summary>
        ''' First of the four header-bearing operations. The header's SessionID, AccountID and
        ''' AccountValid go out with the request, and since GetStatus takes no parameters, the
        ''' header is the only account data it sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ClientSoapHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/GetStatus", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetStatus() As AccountStatusInfo
            ' One round trip returns quotes, account data, server time and the change flags
            ' together in a single AccountStatusInfo.
            Dim results() As Object = Me.Invoke("GetStatus", New Object(-1) {})
            Return CType(results(0),AccountStatusInfo)
        End Function

        ''' <summary>
        ''' BeginInvoke finds the operation by the name "GetStatus", so this asynchronous form also
        ''' goes through the same operation metadata, header included.
        ''' </summary>
        Public Function BeginGetStatus(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetStatus", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndGetStatus(ByVal asyncResult As System.IAsyncResult) As AccountStatusInfo
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),AccountStatusInfo)
        End Function

        ''' <summary>
        ''' Takes accID and wlID explicitly and sends no header, unlike GetStatus, whose reply
        ''' carries a flag of the same name as this operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/GetServerMessages", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetServerMessages(ByVal accID As Integer, ByVal wlID As Integer) As TradeClientMessage()
            Dim results() As Object = Me.Invoke("GetServerMessages", New Object() {accID, wlID})
            Return CType(results(0),TradeClientMessage())
        End Function

        Public Function BeginGetServerMessages(ByVal accID As Integer, ByVal wlID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetServerMessages", New Object() {accID, wlID}, callback, asyncState)
        End Function

        Public Function EndGetServerMessages(ByVal asyncResult As System.IAsyncResult) As TradeClientMessage()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),TradeClientMessage())
        End Function

        ''' <summary>
        ''' Returns one SettlementsReport object. GetSettlementsReportItems below takes the same
        ''' single accID but returns a flat array of SettlementsReportItem instead.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/GetSettlementsReport1", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSettlementsReport1(ByVal accID As Integer) As SettlementsReport
            Dim results() As Object = Me.Invoke("GetSettlementsReport1", New Object() {accID})
            Return CType(results(0),SettlementsReport)
        End Function

        Public Function BeginGetSettlementsReport1(ByVal accID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSettlementsReport1", New Object() {accID}, callback, asyncState)
        End Function

        Public Function EndGetSettlementsReport1(ByVal asyncResult As System.IAsyncResult) As SettlementsReport
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),SettlementsReport)
        End Function

        ''' <summary>
        ''' Takes the agent's own account id. The reply nests two levels deep: a Summary array whose
        ''' entries each hold their own Details array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/GetAccountAgentTradeCommissionReport", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAccountAgentTradeCommissionReport(ByVal agentAccountID As Integer) As AccountAgentTradeCommissionReport
            Dim results() As Object = Me.Invoke("GetAccountAgentTradeCommissionReport", New Object() {agentAccountID})
            Return CType(results(0),AccountAgentTradeCommissionReport)
        End Function

        Public Function BeginGetAccountAgentTradeCommissionReport(ByVal agentAccountID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAccountAgentTradeCommissionReport", New Object() {agentAccountID}, callback, asyncState)
        End Function

        Public Function EndGetAccountAgentTradeCommissionReport(ByVal asyncResult As System.IAsyncResult) As AccountAgentTradeCommissionReport
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),AccountAgentTradeCommissionReport)
        End Function

        ''' <summary>
        ''' Each returned item carries its own AccountID, so rows can be checked against the accID
        ''' that was requested.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/GetSettlementsReportItems", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSettlementsReportItems(ByVal accID As Integer) As SettlementsReportItem()
            Dim results() As Object = Me.Invoke("GetSettlementsReportItems", New Object() {accID})
            Return CType(results(0),SettlementsReportItem())
        End Function

        Public Function BeginGetSettlementsReportItems(ByVal accID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSettlementsReportItems", New Object() {accID}, callback, asyncState)
        End Function

        Public Function EndGetSettlementsReportItems(ByVal asyncResult As System.IAsyncResult) As SettlementsReportItem()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),SettlementsReportItem())
        End Function

        ''' <summary>
        ''' Returns the same Order shape as GetAllOpenOrders. Fields such as CloseDT, ClosePips and
        ''' CloseReason keep their type defaults whenever the reply omits them, so reading them does
        ''' not by itself show whether an order is closed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/GetAllClosedOrders", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllClosedOrders(ByVal accID As Integer) As Order()
            Dim results() As Object = Me.Invoke("GetAllClosedOrders", New Object() {accID})
            Return CType(results(0),Order())
        End Function

        Public Function BeginGetAllClosedOrders(ByVal accID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAllClosedOrders", New Object() {accID}, callback, asyncState)
        End Function

        Public Function EndGetAllClosedOrders(ByVal asyncResult As System.IAsyncResult) As Order()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Order())
        End Function

        ''' <summary>
        ''' Same single argument and element type as GetAllClosedOrders; only the SOAP action
        ''' differs, so a typo in either action string sends the request to the other operation or
        ''' to none.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/GetAllOpenOrders", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllOpenOrders(ByVal accID As Integer) As Order()
            Dim results() As Object = Me.Invoke("GetAllOpenOrders", New Object() {accID})
            Return CType(results(0),Order())
        End Function

        Public Function BeginGetAllOpenOrders(ByVal accID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetAllOpenOrders", New Object() {accID}, callback, asyncState)
        End Function

        Public Function EndGetAllOpenOrders(ByVal asyncResult As System.IAsyncResult) As Order()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Order())
        End Function

        ''' <summary>
        ''' Header-bearing and also takes accID, so the account id travels twice, once in the header
        ''' and once as a parameter. amount is Integer: fractional amounts cannot be sent, and the
        ''' largest is 2,147,483,647.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ClientSoapHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/FundAccount", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FundAccount(ByVal accID As Integer, ByVal amount As Integer) As Account
            ' Returns the updated Account from the server, not a flag, so a caller can replace its
            ' copy of the account with this reply.
            Dim results() As Object = Me.Invoke("FundAccount", New Object() {accID, amount})
            Return CType(results(0),Account)
        End Function

        Public Function BeginFundAccount(ByVal accID As Integer, ByVal amount As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("FundAccount", New Object() {accID, amount}, callback, asyncState)
        End Function

        Public Function EndFundAccount(ByVal asyncResult As System.IAsyncResult) As Account
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Account)
        End Function

        ''' <summary>
        ''' Takes the same three arguments as CloseTrade, in the same order, but returns the
        ''' resulting Order rather than an outcome record.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/CloseOrder", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CloseOrder(ByVal accID As Integer, ByVal orderID As Integer, ByVal atPips As Integer) As Order
            Dim results() As Object = Me.Invoke("CloseOrder", New Object() {accID, orderID, atPips})
            Return CType(results(0),Order)
        End Function

        Public Function BeginCloseOrder(ByVal accID As Integer, ByVal orderID As Integer, ByVal atPips As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CloseOrder", New Object() {accID, orderID, atPips}, callback, asyncState)
        End Function

        Public Function EndCloseOrder(ByVal asyncResult As System.IAsyncResult) As Order
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Order)
        End Function

        ''' <summary>
        ''' Returns CloseTradeResultInfo, whose ClosedOK and Msg report the outcome, so a refused
        ''' close can come back as an ordinary reply instead of a fault.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/CloseTrade", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CloseTrade(ByVal accID As Integer, ByVal orderID As Integer, ByVal atPips As Integer) As CloseTradeResultInfo
            Dim results() As Object = Me.Invoke("CloseTrade", New Object() {accID, orderID, atPips})
            Return CType(results(0),CloseTradeResultInfo)
        End Function

        Public Function BeginCloseTrade(ByVal accID As Integer, ByVal orderID As Integer, ByVal atPips As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CloseTrade", New Object() {accID, orderID, atPips}, callback, asyncState)
        End Function

        Public Function EndCloseTrade(ByVal asyncResult As System.IAsyncResult) As CloseTradeResultInfo
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),CloseTradeResultInfo)
        End Function

        ''' <summary>
        ''' Both bounds are sent exactly as given, with no ordering check between minExit and
        ''' maxExit on this side; any range rule is applied by the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/SetExit", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetExit(ByVal accID As Integer, ByVal orderID As Integer, ByVal minExit As Integer, ByVal maxExit As Integer) As Order
            Dim results() As Object = Me.Invoke("SetExit", New Object() {accID, orderID, minExit, maxExit})
            Return CType(results(0),Order)
        End Function

        Public Function BeginSetExit(ByVal accID As Integer, ByVal orderID As Integer, ByVal minExit As Integer, ByVal maxExit As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetExit", New Object() {accID, orderID, minExit, maxExit}, callback, asyncState)
        End Function

        Public Function EndSetExit(ByVal asyncResult As System.IAsyncResult) As Order
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Order)
        End Function

        ''' <summary>
        ''' XmlSerializer writes newExpire as xs:dateTime according to its Kind: Utc gets a Z
        ''' suffix, Local gets the machine's offset, and Unspecified gets no offset. The same
        ''' wall-clock value can therefore name different instants.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/SetExpire", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetExpire(ByVal accID As Integer, ByVal orderID As Integer, ByVal newExpire As Date) As Order
            Dim results() As Object = Me.Invoke("SetExpire", New Object() {accID, orderID, newExpire})
            Return CType(results(0),Order)
        End Function

        Public Function BeginSetExpire(ByVal accID As Integer, ByVal orderID As Integer, ByVal newExpire As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SetExpire", New Object() {accID, orderID, newExpire}, callback, asyncState)
        End Function

        Public Function EndSetExpire(ByVal asyncResult As System.IAsyncResult) As Order
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Order)
        End Function

        ''' <summary>
        ''' Header-bearing, with five positional arguments: accID, bs, size, ccy, atPips.
        ''' XmlSerializer sends bs as its enum member name, not its number, so the client's and the
        ''' server's FXOrderType must agree on member names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("ClientSoapHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/NewOrder", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function NewOrder(ByVal accID As Integer, ByVal bs As FXOrderType, ByVal size As Integer, ByVal ccy As Integer, ByVal atPips As Integer) As Order
            ' ccy is the same Integer key that appears as CCY on Order and AccountQuote, so a
            ' quote's CCY can be passed here as it stands.
            Dim results() As Object = Me.Invoke("NewOrder", New Object() {accID, bs, size, ccy, atPips})
            Return CType(results(0),Order)
        End Function

        Public Function BeginNewOrder(ByVal accID As Integer, ByVal bs As FXOrderType, ByVal size As Integer, ByVal ccy As Integer, ByVal atPips As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("NewOrder", New Object() {accID, bs, size, ccy, atPips}, callback, asyncState)
        End Function

        Public Function EndNewOrder(ByVal asyncResult As System.IAsyncResult) As Order
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Order)
        End Function

        ''' <summary>
        ''' The base64Binary data type makes the whole byte array travel as one base64 text element,
        ''' about four characters per three bytes. A 3,000,000-byte payload becomes about 4,000,000
        ''' characters, all held in memory during deserialization.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/GetInstaller", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInstaller() As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' The cast yields the whole payload at once; nothing here streams it or writes it to
            ' disk.
            Dim results() As Object = Me.Invoke("GetInstaller", New Object(-1) {})
            Return CType(results(0),Byte())
        End Function

        Public Function BeginGetInstaller(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetInstaller", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndGetInstaller(ByVal asyncResult As System.IAsyncResult) As Byte()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Byte())
        End Function

        ''' <summary>
        ''' Returns a bare Integer array with no field names, so each position's meaning is fixed
        ''' only by the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/GetTradePerformance", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTradePerformance(ByVal accID As Integer) As Integer()
            Dim results() As Object = Me.Invoke("GetTradePerformance", New Object() {accID})
            Return CType(results(0),Integer())
        End Function

        Public Function BeginGetTradePerformance(ByVal accID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetTradePerformance", New Object() {accID}, callback, asyncState)
        End Function

        Public Function EndGetTradePerformance(ByVal asyncResult As System.IAsyncResult) As Integer()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer())
        End Function

        ''' <summary>
        ''' The parameter here is named accountID rather than accID, and under the wrapped style
        ''' that name becomes the request element, so it must stay as it is.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/GetTradeHistory", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTradeHistory(ByVal accountID As Integer) As TradeHistoryPoint()
            Dim results() As Object = Me.Invoke("GetTradeHistory", New Object() {accountID})
            Return CType(results(0),TradeHistoryPoint())
        End Function

        Public Function BeginGetTradeHistory(ByVal accountID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetTradeHistory", New Object() {accountID}, callback, asyncState)
        End Function

        Public Function EndGetTradeHistory(ByVal asyncResult As System.IAsyncResult) As TradeHistoryPoint()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),TradeHistoryPoint())
        End Function

        ''' <summary>
        ''' The order of the two attributes does not matter. UpdateAccount sends the header just
        ''' like the other three headered operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://garletra.com/TradeEngine/UpdateAccount", RequestNamespace:="http://garletra.com/TradeEngine", ResponseNamespace:="http://garletra.com/TradeEngine", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("ClientSoapHeaderValue")>  _
        Public Function UpdateAccount(ByVal accID As Integer, ByVal firstName As String, ByVal lastName As String) As Boolean
            ' Returns only a Boolean, so a caller that needs the stored names afterwards must
            ' fetch the account again.
            Dim results() As Object = Me.Invoke("UpdateAccount", New Object() {accID, firstName, lastName})
            Return CType(results(0),Boolean)
        End Function

        Public Function BeginUpdateAccount(ByVal accID As Integer, ByVal firstName As String, ByVal lastName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdateAccount", New Object() {accID, firstName, lastName}, callback, asyncState)
        End Function

        Public Function EndUpdateAccount(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
    End Class

    ''' <summary>
    ''' The instance held in ClientSoapHeaderValue is serialized as a header element named after
    ''' this class in the given namespace. IsNullable False means that element is never written as a
    ''' nil element.
    ''' </summary>
    <System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://garletra.com/TradeEngine", IsNullable:=false),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class ClientSoapHeader
        Inherits System.Web.Services.Protocols.SoapHeader

        ''' <summary>
        ''' All three fields are written as child elements of the header on every headered call, so
        ''' a field left unset still goes out with its type default.
        ''' </summary>
        Public SessionID As System.Guid

        Public AccountID As Integer

        Public AccountValid As Boolean
    End Class

    ''' <summary>
    ''' XmlSerializer fills the public fields of this and the classes below by element name. A field
    ''' whose element is missing from the reply keeps its type default: 0, False, Nothing, or
    ''' Date.MinValue (midnight, 1 January of year 1).
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class TradeHistoryPoint

        Public AccountID As Integer

        Public CloseDT As Date

        ''' <summary>
        ''' Both RunningResult and Result arrive from the server as given; no code here derives one
        ''' from the other.
        ''' </summary>
        Public RunningResult As Integer

        Public Result As Integer

        Public OrderID As Integer
    End Class

    ''' <summary>
    ''' Filled only by CloseTrade and its asynchronous pair.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class CloseTradeResultInfo

        Public AccountID As Integer

        Public TradeID As Integer

        ''' <summary>
        ''' When ClosedOK is False, Msg is the only explanation the reply carries, because no fault
        ''' is raised in that case.
        ''' </summary>
        Public ClosedOK As Boolean

        Public Msg As String
    End Class

    ''' <summary>
    ''' NewOrder, CloseOrder, SetExit and SetExpire each return this class, as do both order lists,
    ''' so a caller can replace its copy of an order with whichever reply arrives last.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class Order

        Public OpenDT As Date

        Public CloseDT As Date

        Public Prm As Integer

        ''' <summary>
        ''' FXOrderStatus arrives as a member name and is mapped back to the client's enum, so a
        ''' name the client enum lacks fails deserialization of the whole reply.
        ''' </summary>
        Public Status As FXOrderStatus

        Public CCYText As String

        ''' <summary>
        ''' CCY is the Integer key used by NewOrder and AccountQuote; CCYText arrives alongside it
        ''' as separate text, and no code here relates the two.
        ''' </summary>
        Public CCY As Integer

        Public BS As FXOrderType

        Public Size As Integer

        Public OpenPips As Integer

        ''' <summary>
        ''' These receive the values set through SetExit's minExit and maxExit arguments, in the
        ''' same order.
        ''' </summary>
        Public MinExit As Integer

        Public MaxExit As Integer

        Public SMS As Boolean

        Public PLPip As Integer

        Public PipV As Integer

        Public PL As Integer

        Public Result As Integer

        ''' <summary>
        ''' Two identifiers travel per order. Every operation here that targets an order takes the
        ''' Integer OrderID, never OrderGUID.
        ''' </summary>
        Public OrderGUID As System.Guid

        Public OrderID As Integer

        Public CloseReason As FXOrderCloseReason

        ''' <summary>
        ''' Set through SetExpire, so the time-zone rules for newExpire apply to this value as it
        ''' comes back.
        ''' </summary>
        Public Expire As Date

        Public AccountID As Integer

        Public ClosePips As Integer
    End Class

    ''' <summary>
    ''' Rows returned by GetSettlementsReportItems; Amount and RunningResult are Integer, like the
    ''' other amounts in this file.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class SettlementsReportItem

        Public AccountID As Integer

        Public ID As Integer

        Public DT As Date

        Public Description As String

        Public Amount As Integer

        Public RunningResult As Integer
    End Class

    ''' <summary>
    ''' Innermost level of the commission report, reached through
    ''' AccountAgentTradeCommissionReport.Summary and then each summary's Details.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class AccountAgentTradeCommissionDetails

        Public AccountAgentID As Integer

        Public AccountID As Integer

        Public AgentAccountID As Integer

        Public OrderID As Integer

        Public ClosePips As Integer

        Public CloseDT As Date

        Public TradeSize As Integer

        ''' <summary>
        ''' Decimal, unlike the Integer amounts elsewhere in this file, so fractional commission
        ''' values survive deserialization.
        ''' </summary>
        Public Commission As Decimal

        Public CCYTitle As String
    End Class

    ''' <summary>
    ''' Groups per-customer totals with their detail rows. The three commission totals arrive
    ''' precomputed, and no code here sums Details to produce them.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class AccountAgentTradeCommissionSummary

        Public AccountAgentID As Integer

        Public AccountID As Integer

        Public CustomerAccountNo As Integer

        Public CustomerName As String

        Public Country As String

        Public TrainingAllowanceDT As Date

        Public AgentAccountID As Integer

        Public AgentAccountNo As Integer

        Public AgentName As String

        Public TradeCount As Integer

        Public TradeSizeAvg As Integer

        Public CommissionTotal As Decimal

        Public CommissionLastWeek As Decimal

        Public CommissionLastMonth As Decimal

        ''' <summary>
        ''' May be Nothing when the reply has no Details element, so code that walks it should test
        ''' for that first.
        ''' </summary>
        Public Details() As AccountAgentTradeCommissionDetails
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class AccountAgentTradeCommissionReport

        ''' <summary>
        ''' The whole report is this one array, so an agent with no entries yields an empty or
        ''' absent Summary rather than a separate flag.
        ''' </summary>
        Public Summary() As AccountAgentTradeCommissionSummary
    End Class

    ''' <summary>
    ''' Field names are the XML element names, spelling included, so renaming any field here breaks
    ''' deserialization of messages from the server.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class TradeClientMessage

        Public MessageID As Integer

        Public Title As String

        Public Body As String

        Public FirstDisplayDT As Date

        Public FinalizeDT As Date

        ''' <summary>
        ''' DisplayIntervalSecs and HibernateIntervalSecs are plain second counts; no timer or
        ''' display logic here reads them.
        ''' </summary>
        Public DisplayIntervalSecs As Integer

        Public DisplayCount As Integer

        Public HibernateIntervalSecs As Integer

        ''' <summary>
        ''' These flags arrive from the server, and no operation in TradeService sends an
        ''' acknowledgement or a response back.
        ''' </summary>
        Public RequireClientRecieveAck As Boolean

        Public RequireClientResponse As Boolean

        Public ClientAckReceived As Boolean

        Public UserResponseRecieved As Boolean
    End Class

    ''' <summary>
    ''' The single reply of GetStatus; the nested Account and ServerCommandMessage types are filled
    ''' by the same element-name rules.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class AccountStatusInfo

        Public ServerTimeUTC As Date

        ''' <summary>
        ''' Only a flag: the orders themselves still have to be fetched with GetAllOpenOrders or
        ''' GetAllClosedOrders.
        ''' </summary>
        Public OrdersHasChanged As Boolean

        ''' <summary>
        ''' One entry per currency key, each with its own CCY, SellPips and BuyPips, so quotes are
        ''' looked up by CCY rather than by their position in the array.
        ''' </summary>
        Public Quotes() As AccountQuote

        Public Status As Integer

        Public AccountInfo As Account

        Public TradingEnabled As Boolean

        Public ServerMsg As ServerCommandMessage

        ''' <summary>
        ''' Shares its name with the GetServerMessages operation, but nothing here calls that
        ''' operation when the flag is True; acting on it is left to the caller.
        ''' </summary>
        Public GetServerMessages As Boolean
    End Class

    ''' <summary>
    ''' The quote element of AccountStatusInfo.Quotes, refreshed on every GetStatus poll.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://garletra.com/TradeEngine")>  _
    Public Class AccountQuote

        Public SellPips As Integer

        Public BuyPips As Integer

        ''' <summary>
        ''' The same Integer key that NewOrder's ccy argument and Order.CCY use.
        ''' </summary>
        Public CCY As Integer

        Public Age As Integer

        ''' <summary>
        ''' Arrives per quote from the server; NewOrder does not check it on this side before
        ''' sending.
        ''' </summary>
        Public CanBeTraded As Boolean
    End Class

End Namespace
