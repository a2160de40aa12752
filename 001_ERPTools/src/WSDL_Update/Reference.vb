' A SOAP client proxy for an update-check web service with two operations. Get_Version sends a
' software name and gets back a version string plus a download link. SayHello takes no input and
' returns a string. Each operation has a blocking form built on Invoke and an event-based form
' built on InvokeAsync. The async form routes completion through a cached callback, which wraps
' the raw result array in a typed EventArgs and raises the matching Completed event. Url and
' UseDefaultCredentials shadow the base members so the proxy can track whether default credentials
' were chosen by the caller or switched on implicitly for a local service.
Namespace WSDL_Update
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Check_UpdateSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Check_Update
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Both callbacks are created on the first async call of their operation and reused after
        ''' that.
        ''' </summary>
        Private Get_VersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SayHelloOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This flag is False only when the constructor turned on default credentials itself for a
        ''' local service. Once it is True, the Url setter leaves the credentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The initial endpoint comes from application settings. A localhost URL on a port of
            ' 1024 or higher gets default credentials automatically.
            Me.Url = My.MySettings.Default.ERP_Tools_WSDL_Update_Check_Update
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must follow the line above, because the shadowed setter there has just set
                ' the flag to True; resetting it marks the credentials as implicit.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment through this property, even one repeating the current value,
                ' counts as an explicit choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event Get_VersionCompleted As Get_VersionCompletedEventHandler
        
        '''<remarks/>
        Public Event SayHelloCompleted As SayHelloCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Get_Version", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Get_Version(ByVal Soft_Name As String, ByRef Down_Link As String) As String
            ' Arguments travel in parameter order. The response array holds the return value at
            ' index 0 and the returned Down_Link at index 1, which is written back through the
            ' ByRef parameter.
            Dim results() As Object = Me.Invoke("Get_Version", New Object() {Soft_Name, Down_Link})
            Down_Link = CType(results(1),String)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Get_VersionAsync(ByVal Soft_Name As String, ByVal Down_Link As String)
            ' With no userState, this call is passed Nothing, which the base class accepts for a
            ' single outstanding call.
            Me.Get_VersionAsync(Soft_Name, Down_Link, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Get_VersionAsync(ByVal Soft_Name As String, ByVal Down_Link As String, ByVal userState As Object)
            If (Me.Get_VersionOperationCompleted Is Nothing) Then
                Me.Get_VersionOperationCompleted = AddressOf Me.OnGet_VersionOperationCompleted
            End If
            ' Down_Link is passed by value here. The returned link is read from
            ' Get_VersionCompletedEventArgs.Down_Link.
            Me.InvokeAsync("Get_Version", New Object() {Soft_Name, Down_Link}, Me.Get_VersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGet_VersionOperationCompleted(ByVal arg As Object)
            ' Get_VersionCompletedEvent is the backing field Visual Basic creates for the event.
            ' If no handler is attached, the result is dropped.
            If (Not (Me.Get_VersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Get_VersionCompleted(Me, New Get_VersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SayHello", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SayHello() As String
            ' New Object(-1) {} is a zero-length argument array, matching an operation with no
            ' parameters.
            Dim results() As Object = Me.Invoke("SayHello", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SayHelloAsync()
            Me.SayHelloAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SayHelloAsync(ByVal userState As Object)
            If (Me.SayHelloOperationCompleted Is Nothing) Then
                Me.SayHelloOperationCompleted = AddressOf Me.OnSayHelloOperationCompleted
            End If
            ' userState is handed back in SayHelloCompletedEventArgs so a handler can tell
            ' concurrent calls apart.
            Me.InvokeAsync("SayHello", New Object(-1) {}, Me.SayHelloOperationCompleted, userState)
        End Sub
        
        Private Sub OnSayHelloOperationCompleted(ByVal arg As Object)
            If (Not (Me.SayHelloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SayHelloCompleted(Me, New SayHelloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The userState must match the one given to the async call being cancelled.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_VersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This is the raw response array from InvokeCompletedEventArgs: index 0 is the version
        ''' string and index 1 is the download link.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws if the call failed or was cancelled, so Result
                ' and Down_Link return values only for a completed call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Down_Link() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SayHelloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' For SayHello the response array holds only the returned string, at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' As with Get_Version, reading Result after an error or a cancellation throws
                ' instead of returning a value.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub Get_VersionCompletedEventHandler(ByVal sender As Object, ByVal e As Get_VersionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub SayHelloCompletedEventHandler(ByVal sender As Object, ByVal e As SayHelloCompletedEventArgs)
    
End Namespace
