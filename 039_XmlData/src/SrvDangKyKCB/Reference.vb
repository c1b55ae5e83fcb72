Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SrvDangKyKCB
    
    ''' <summary>
    ''' SRVDangKy is a SOAP client for one web service. Each operation has a blocking method that
    ''' calls Invoke and two Async overloads that call InvokeAsync. An async result comes back
    ''' through a private completion callback, which raises that operation's event with a typed args
    ''' object. The constructor, the Url setter and the UseDefaultCredentials setter share the
    ''' useDefaultCredentialsSetExplicitly flag. Each request goes to the current Url as a
    ''' document/literal wrapped SOAP message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SRVDangKySoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class SRVDangKy
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One completion callback per operation, created on the first async call and reused
        ''' afterwards.
        ''' </summary>
        Private getDataTableOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Like getDataTableOperationCompleted, this stays Nothing until the first getDataAsync
        ''' call creates it.
        ''' </summary>
        Private getDataOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Created on the first RunSQLAsync call and reused by every later one.
        ''' </summary>
        Private RunSQLOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Created on the first RunSQLEncodeAsync call and reused by every later one.
        ''' </summary>
        Private RunSQLEncodeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Created on the first GetDSDKOnlineAsync call and reused by every later one.
        ''' </summary>
        Private GetDSDKOnlineOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Created on the first UploadDatatablexAsync call and reused by every later one.
        ''' </summary>
        Private UploadDatatablexOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has chosen credentials; the Url setter then leaves
        ''' UseDefaultCredentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor must run first. The Url assignment below goes through the
            ' shadowed setter, which checks the URL the base already holds before deciding
            ' anything about credentials.
            MyBase.New
            ' The endpoint comes from application settings, so pointing at another server needs
            ' only a settings change.
            Me.Url = Global.XmlData.My.MySettings.Default.XmlData_SrvDangKyKCB_SRVDangKy
            ' For a localhost URL on port 1024 or above, default Windows credentials are turned on
            ' automatically and marked as not explicit, so a later Url change can undo them.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed UseDefaultCredentials setter, which
                ' also sets the flag to True. That is why the next line has to reset it.
                Me.UseDefaultCredentials = true
                ' Without this reset, the automatic credentials would count as the caller's
                ' choice, and the Url setter could never switch them off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Nothing in this class ever clears the flag again. For an instance built with a
                ' non-local endpoint, the Url setter therefore never changes credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows only hides the base member when the object is reached through a SRVDangKy
        ''' reference. Code that holds it as SoapHttpClientProtocol calls the base setter and skips
        ''' the credential check below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Moving from such a local URL to a non-local one switches the automatic
                ' credentials off, but only when the caller never set them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Set on the base so the flag stays unset.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored in every case. Example: start from a settings URL of
                ' localhost:8080, so the flag is False. Setting a remote URL turns credentials
                ' off. Setting localhost again leaves them off, because the old URL is now
                ' non-local and nothing turns them back on.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' The same Shadows caveat applies. Assigning through a base-typed reference sets the
        ''' credentials without marking them explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any assignment, even False, counts as an explicit choice.
                MyBase.UseDefaultCredentials = value
                ' The constructor resets the flag right after its own call to this setter. Every
                ' later assignment leaves it True for good.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event getDataTableCompleted As getDataTableCompletedEventHandler
        
        '''<remarks/>
        Public Event getDataCompleted As getDataCompletedEventHandler
        
        '''<remarks/>
        Public Event RunSQLCompleted As RunSQLCompletedEventHandler
        
        '''<remarks/>
        Public Event RunSQLEncodeCompleted As RunSQLEncodeCompletedEventHandler
        
        '''<remarks/>
        Public Event GetDSDKOnlineCompleted As GetDSDKOnlineCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadDatatablexCompleted As UploadDatatablexCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getDataTable", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDataTable(ByVal sql As String) As System.Data.DataTable
            ' Invoke blocks and returns the response values in order; element 0 is the return
            ' value. A SOAP fault is raised from Invoke as an exception.
            Dim results() As Object = Me.Invoke("getDataTable", New Object() {sql})
            ' CType returns Nothing if element 0 is Nothing. It throws InvalidCastException if
            ' element 0 holds anything other than a DataTable.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getDataTableAsync(ByVal sql As String)
            ' Every call through this overload carries the same Nothing state. Pending calls
            ' started this way cannot be told apart in the event args or cancelled one by one.
            Me.getDataTableAsync(sql, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getDataTableAsync(ByVal sql As String, ByVal userState As Object)
            ' No lock guards this check. Two threads starting their first call together may each
            ' build a delegate, but both point at the same handler, so either delegate works.
            If (Me.getDataTableOperationCompleted Is Nothing) Then
                Me.getDataTableOperationCompleted = AddressOf Me.OngetDataTableOperationCompleted
            End If
            ' Returns at once; the result arrives through getDataTableCompleted. userState comes
            ' back in the event args and is the key CancelAsync uses.
            Me.InvokeAsync("getDataTable", New Object() {sql}, Me.getDataTableOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class calls this when the request finishes and passes an
        ''' InvokeCompletedEventArgs typed as Object. The call goes through the synchronization
        ''' context captured when InvokeAsync started, so handlers run on that context's thread.
        ''' </summary>
        Private Sub OngetDataTableOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the result and any error of the call are discarded.
            If (Not (Me.getDataTableCompletedEvent) Is Nothing) Then
                ' The cast holds because only InvokeAsync, given this method as its callback, ever
                ' calls it.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wrapping the outcome makes Result rethrow a failure instead of returning a
                ' value.
                RaiseEvent getDataTableCompleted(Me, New getDataTableCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getData(ByVal sql As String) As String
            ' Same flow as getDataTable. Here element 0 of the response is read as a String.
            Dim results() As Object = Me.Invoke("getData", New Object() {sql})
            ' A response element of any other type makes this CType throw InvalidCastException.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getDataAsync(ByVal sql As String)
            ' Uses Nothing as the state, with the same limits as the other single-argument
            ' overloads.
            Me.getDataAsync(sql, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getDataAsync(ByVal sql As String, ByVal userState As Object)
            ' Built once and shared by all getData async calls on this instance.
            If (Me.getDataOperationCompleted Is Nothing) Then
                Me.getDataOperationCompleted = AddressOf Me.OngetDataOperationCompleted
            End If
            ' Returns at once; the outcome is delivered through getDataCompleted with this
            ' userState.
            Me.InvokeAsync("getData", New Object() {sql}, Me.getDataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Works like OngetDataTableOperationCompleted: with no handler attached, the outcome is
        ''' dropped.
        ''' </summary>
        Private Sub OngetDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.getDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object stores the raw results array and reads element 0 only when
                ' Result is called.
                RaiseEvent getDataCompleted(Me, New getDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RunSQL", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RunSQL(ByVal sql As String) As String
            ' The SQL text goes into the request body unchanged; this class neither checks nor
            ' alters it.
            Dim results() As Object = Me.Invoke("RunSQL", New Object() {sql})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RunSQLAsync(ByVal sql As String)
            ' Uses Nothing as the state, so concurrent calls made this way cannot be cancelled
            ' individually.
            Me.RunSQLAsync(sql, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RunSQLAsync(ByVal sql As String, ByVal userState As Object)
            ' Built on the first async call; later calls reuse it.
            If (Me.RunSQLOperationCompleted Is Nothing) Then
                Me.RunSQLOperationCompleted = AddressOf Me.OnRunSQLOperationCompleted
            End If
            ' The outcome arrives through RunSQLCompleted with the given userState.
            Me.InvokeAsync("RunSQL", New Object() {sql}, Me.RunSQLOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' No handler attached means the result and any error of the call are dropped.
        ''' </summary>
        Private Sub OnRunSQLOperationCompleted(ByVal arg As Object)
            If (Not (Me.RunSQLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through exactly as the base
                ' class reported them.
                RaiseEvent RunSQLCompleted(Me, New RunSQLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RunSQLEncode", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RunSQLEncode(ByVal sql As String) As String
            ' Apart from the operation name sent to the service, this does the same as RunSQL: one
            ' string in, one string out.
            Dim results() As Object = Me.Invoke("RunSQLEncode", New Object() {sql})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RunSQLEncodeAsync(ByVal sql As String)
            ' Uses Nothing as the state, with the limits that brings.
            Me.RunSQLEncodeAsync(sql, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RunSQLEncodeAsync(ByVal sql As String, ByVal userState As Object)
            ' Built on the first async call; later calls reuse it.
            If (Me.RunSQLEncodeOperationCompleted Is Nothing) Then
                Me.RunSQLEncodeOperationCompleted = AddressOf Me.OnRunSQLEncodeOperationCompleted
            End If
            Me.InvokeAsync("RunSQLEncode", New Object() {sql}, Me.RunSQLEncodeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' If no handler is attached, nothing is raised and the outcome is dropped.
        ''' </summary>
        Private Sub OnRunSQLEncodeOperationCompleted(ByVal arg As Object)
            If (Not (Me.RunSQLEncodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RunSQLEncodeCompleted(Me, New RunSQLEncodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDSDKOnline", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDSDKOnline(ByVal tungay As String, ByVal denngay As String, ByVal madonvi As String) As String
            ' Values must follow this method's parameter order, since Invoke maps them to the
            ' declared parameters by position.
            Dim results() As Object = Me.Invoke("GetDSDKOnline", New Object() {tungay, denngay, madonvi})
            ' Even with three parameters, the response holds a single value, read from element 0.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDSDKOnlineAsync(ByVal tungay As String, ByVal denngay As String, ByVal madonvi As String)
            ' Forwards all three values in the same order, with Nothing as the state.
            Me.GetDSDKOnlineAsync(tungay, denngay, madonvi, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDSDKOnlineAsync(ByVal tungay As String, ByVal denngay As String, ByVal madonvi As String, ByVal userState As Object)
            If (Me.GetDSDKOnlineOperationCompleted Is Nothing) Then
                Me.GetDSDKOnlineOperationCompleted = AddressOf Me.OnGetDSDKOnlineOperationCompleted
            End If
            ' The array order must match both this method's parameters and the blocking
            ' GetDSDKOnline call.
            Me.InvokeAsync("GetDSDKOnline", New Object() {tungay, denngay, madonvi}, Me.GetDSDKOnlineOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The result of this three-argument call is raised the same way as the single-argument
        ''' operations.
        ''' </summary>
        Private Sub OnGetDSDKOnlineOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDSDKOnlineCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDSDKOnlineCompleted(Me, New GetDSDKOnlineCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UploadDatatablex", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadDatatablex(ByVal _sJson As String) As String
            ' _sJson is sent as one plain string, so the caller must build the text beforehand;
            ' this method does no serializing.
            Dim results() As Object = Me.Invoke("UploadDatatablex", New Object() {_sJson})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UploadDatatablexAsync(ByVal _sJson As String)
            ' Uses Nothing as the state.
            Me.UploadDatatablexAsync(_sJson, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UploadDatatablexAsync(ByVal _sJson As String, ByVal userState As Object)
            ' Built on the first async call; later calls reuse it.
            If (Me.UploadDatatablexOperationCompleted Is Nothing) Then
                Me.UploadDatatablexOperationCompleted = AddressOf Me.OnUploadDatatablexOperationCompleted
            End If
            Me.InvokeAsync("UploadDatatablex", New Object() {_sJson}, Me.UploadDatatablexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' If no handler is attached, the upload's outcome, including any error, is dropped.
        ''' </summary>
        Private Sub OnUploadDatatablexOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadDatatablexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadDatatablexCompleted(Me, New UploadDatatablexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Pass the same userState given to an async call; a cancelled call still raises its
            ' event, with Cancelled set.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' A missing or empty URL counts as non-local, so the constructor and the Url
                ' setter treat it like a remote endpoint.
                Return false
            End If
            ' A relative or malformed URL throws UriFormatException here.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' With no explicit port, Uri.Port is the scheme default: 80 for http, 443 for https.
            ' Both are below 1024, so only an explicit high port passes this test.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getDataTableCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Response values of the call; element 0 holds the return value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the proxy's completion callback, can
        ''' create the args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array reference is kept as passed, not copied, and is read only when Result is
            ' called.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                ' Throws InvalidOperationException if the call was cancelled, or
                ' TargetInvocationException wrapping the error if it failed, so check Error and
                ' Cancelled first to avoid an exception.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is whatever the service returned for getDataTable, already
                ' deserialized into a DataTable.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Response values of the call; element 0 holds the returned string.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OngetDataOperationCompleted, from the values the base class reported.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws when the call was cancelled or failed, as for getDataTable.
                Me.RaiseExceptionIfNecessary
                ' A non-string element 0 makes this CType throw InvalidCastException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
