Namespace WS_Negin
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="AlmasSmsSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class AlmasSms
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The service address is read from the application settings, so the endpoint changes
            ' there and not in this class.
            Me.Url = Global.ERP.SMS.My.MySettings.Default.ERP_SMS_WS_Negin_AlmasSms
            ' Default credentials are sent only when IsLocalFileSystemWebService finds a localhost
            ' address on port 1024 or above.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAuthorizationTicket", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAuthorizationTicket(ByVal user As String, ByVal pass As String) As String
            ' Invoke sends the SOAP request synchronously and returns the response parts in order.
            ' Index 0 holds the method's return value, and each later index holds an output
            ' parameter.
            Dim results() As Object = Me.Invoke("GetAuthorizationTicket", New Object() {user, pass})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAuthorizationTicketAsync(ByVal user As String, ByVal pass As String)
            ' Shorthand for the overload below, called with no user state.
            Me.GetAuthorizationTicketAsync(user, pass, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAuthorizationTicketAsync(ByVal user As String, ByVal pass As String, ByVal userState As Object)
            ' InvokeAsync returns at once. On completion, the response is handed to
            ' OnGetAuthorizationTicketOperationCompleted, and userState is passed through with it.
            Me.InvokeAsync("GetAuthorizationTicket", New Object() {user, pass}, AddressOf Me.OnGetAuthorizationTicketOperationCompleted, userState)
        End Sub
        
        ' No caller takes the ticket of the asynchronous call.
        Private Sub OnGetAuthorizationTicketOperationCompleted(ByVal arg As Object)
        End Sub
                '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Send1Sms", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Send1Sms(ByVal user As String, ByVal pass As String, ByVal message As String, ByVal mobile As String, ByRef id As Long) As Integer
            ' id is sent with the request and then overwritten from results(1). The Integer result
            ' comes from results(0).
            Dim results() As Object = Me.Invoke("Send1Sms", New Object() {user, pass, message, mobile, id})
            id = CType(results(1),Long)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendSms", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendSms(ByVal user As String, ByVal pass As String, ByVal messages() As String, ByVal mobiles() As String, ByRef ids() As Long) As Integer
            ' messages and mobiles are sent as parallel arrays. ids is replaced by the array
            ' returned in results(1), so any array passed in for ids is not kept.
            Dim results() As Object = Me.Invoke("SendSms", New Object() {user, pass, messages, mobiles, ids})
            ids = CType(results(1),Long())
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMessageStatus", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMessageStatus(ByVal user As String, ByVal pass As String, ByVal ids() As Long, ByRef statuses() As Integer) As Integer
            ' statuses is sent with the request and replaced by results(1), while the ids array is
            ' left as passed.
            Dim results() As Object = Me.Invoke("GetMessageStatus", New Object() {user, pass, ids, statuses})
            statuses = CType(results(1),Integer())
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRealMessageStatuses", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRealMessageStatuses(ByVal user As String, ByVal pass As String, ByVal ids() As Long, ByRef statuses() As Integer) As Integer
            ' Same exchange as GetMessageStatus under another operation name: statuses comes back
            ' in results(1) and the status code in results(0).
            Dim results() As Object = Me.Invoke("GetRealMessageStatuses", New Object() {user, pass, ids, statuses})
            statuses = CType(results(1),Integer())
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetReceivedSms2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetReceivedSms2(ByVal user As String, ByVal pass As String, ByRef messages() As String, ByRef mobiles() As String, ByRef messageTrims() As String, ByRef lineIds() As String, ByRef receiveDates() As Date) As Integer
            ' The five ByRef arrays are sent as they are. Each is then replaced by the response
            ' part in the same order, results(1) to results(5), and results(0) is the returned
            ' status.
            Dim results() As Object = Me.Invoke("GetReceivedSms2", New Object() {user, pass, messages, mobiles, messageTrims, lineIds, receiveDates})
            messages = CType(results(1),String())
            mobiles = CType(results(2),String())
            messageTrims = CType(results(3),String())
            lineIds = CType(results(4),String())
            receiveDates = CType(results(5),Date())
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCredit", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCredit(ByVal user As String, ByVal pass As String, ByRef credit As Long) As Integer
            ' credit is sent and then replaced by results(1), and the Integer result is
            ' results(0).
            Dim results() As Object = Me.Invoke("GetCredit", New Object() {user, pass, credit})
            credit = CType(results(1),Long)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Returns False for Nothing or an empty string before any Uri is built, so those inputs do
        ''' not reach the Uri constructor.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws UriFormatException for a relative or malformed address,
            ' and that exception surfaces from the class constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The host comparison ignores case. A localhost URL with no port gets the scheme's
            ' default, port 80 for http, and gives False, while port 8080 gives True.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
