' A SOAP client for a remote web service offering three operations: product activation, an update
' check and recording a download. Each operation has a blocking method that sends its arguments
' through Invoke and unpacks the returned object array, plus Async overloads that go through
' InvokeAsync and report back by raising a matching Completed event. The Completed callbacks are
' created lazily and then reused. The Url and UseDefaultCredentials wrappers share one flag so
' that default credentials switched on for a localhost endpoint are switched off again when the
' address moves elsewhere. The event-args classes hold the raw result array and rethrow any call
' error or cancellation before a result is read.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.fenvivia.www
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WSFenviViaSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class WSFenviVia
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these three callbacks is built on the first Async call of its operation and
        ''' reused by later calls, so each operation's Async overload points InvokeAsync at the same
        ''' delegate every time.
        ''' </summary>
        Private ActivateProductOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckForUpdatesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddDownloadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were turned on automatically for a localhost
        ''' endpoint; any explicit set through UseDefaultCredentials makes it true, and then Url
        ''' changes leave the credentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from the application settings, and it goes through the shadowed
            ' Url setter, so the local-endpoint check there applies from the start.
            Me.Url = Global.ZenteRex.My.MySettings.Default.ZenteRex_com_fenvivia_www_WSFenviVia
            ' A localhost endpoint on port 1024 or above gets the current user's credentials
            ' automatically, and the flag stays false so a later Url change can undo this.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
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
                ' Credentials are reset only when all three hold: the old address is local, nobody
                ' set credentials explicitly, and the new address is not local. For example,
                ' moving from localhost port 8080 to another host turns them off, while moving
                ' from one local port to another keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' MyBase is written directly so the shadowed setter below does not mark the
                    ' credentials as explicitly set.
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
                ' Once this runs, later Url changes no longer reset the credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event ActivateProductCompleted As ActivateProductCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckForUpdatesCompleted As CheckForUpdatesCompletedEventHandler
        
        '''<remarks/>
        Public Event AddDownloadCompleted As AddDownloadCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActivateProduct", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateProduct(ByVal License As String, ByVal serial As String, ByVal hardware As String, ByRef ErrorMessage As String) As String
            ' The array order must match the service's parameter order. In the returned array,
            ' index 0 holds the function result and index 1 the value sent back for the ByRef
            ' ErrorMessage.
            Dim results() As Object = Me.Invoke("ActivateProduct", New Object() {License, serial, hardware, ErrorMessage})
            ' The caller's ErrorMessage variable is overwritten with the value the service
            ' returned, whatever was passed in.
            ErrorMessage = CType(results(1),String)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ActivateProductAsync(ByVal License As String, ByVal serial As String, ByVal hardware As String, ByVal ErrorMessage As String)
            Me.ActivateProductAsync(License, serial, hardware, ErrorMessage, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActivateProductAsync(ByVal License As String, ByVal serial As String, ByVal hardware As String, ByVal ErrorMessage As String, ByVal userState As Object)
            If (Me.ActivateProductOperationCompleted Is Nothing) Then
                Me.ActivateProductOperationCompleted = AddressOf Me.OnActivateProductOperationCompleted
            End If
            ' ErrorMessage goes out by value here. The value the service sends back is read later
            ' from the ErrorMessage property of the event args.
            Me.InvokeAsync("ActivateProduct", New Object() {License, serial, hardware, ErrorMessage}, Me.ActivateProductOperationCompleted, userState)
        End Sub
        
        Private Sub OnActivateProductOperationCompleted(ByVal arg As Object)
            ' ActivateProductCompletedEvent is the backing delegate Visual Basic creates for the
            ' event. It is Nothing when no handler is attached, and then a finished call is
            ' silently dropped.
            If (Not (Me.ActivateProductCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs boxed as Object, so
                ' the cast recovers the results, error, cancellation flag and user state.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActivateProductCompleted(Me, New ActivateProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckForUpdates", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckForUpdates(ByVal product As String, ByVal version As String) As String
            Dim results() As Object = Me.Invoke("CheckForUpdates", New Object() {product, version})
            ' The operation has no output parameters, so only index 0 of the result array is used.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckForUpdatesAsync(ByVal product As String, ByVal version As String)
            Me.CheckForUpdatesAsync(product, version, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckForUpdatesAsync(ByVal product As String, ByVal version As String, ByVal userState As Object)
            If (Me.CheckForUpdatesOperationCompleted Is Nothing) Then
                Me.CheckForUpdatesOperationCompleted = AddressOf Me.OnCheckForUpdatesOperationCompleted
            End If
            ' The userState passed here is the key that CancelAsync takes to cancel this call and
            ' that the event args hand back on completion.
            Me.InvokeAsync("CheckForUpdates", New Object() {product, version}, Me.CheckForUpdatesOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckForUpdatesOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckForUpdatesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckForUpdatesCompleted(Me, New CheckForUpdatesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddDownload", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AddDownload(ByVal License As String, ByVal Product As Integer, ByVal Version As Integer, ByVal IPAddress As String)
            ' The operation returns nothing, so the result array from Invoke is ignored. A failure
            ' still surfaces as an exception thrown by Invoke.
            Me.Invoke("AddDownload", New Object() {License, Product, Version, IPAddress})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddDownloadAsync(ByVal License As String, ByVal Product As Integer, ByVal Version As Integer, ByVal IPAddress As String)
            Me.AddDownloadAsync(License, Product, Version, IPAddress, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddDownloadAsync(ByVal License As String, ByVal Product As Integer, ByVal Version As Integer, ByVal IPAddress As String, ByVal userState As Object)
            If (Me.AddDownloadOperationCompleted Is Nothing) Then
                Me.AddDownloadOperationCompleted = AddressOf Me.OnAddDownloadOperationCompleted
            End If
            Me.InvokeAsync("AddDownload", New Object() {License, Product, Version, IPAddress}, Me.AddDownloadOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddDownloadOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddDownloadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Without results to carry, the plain AsyncCompletedEventArgs is enough to report
                ' the error, cancellation and user state.
                RaiseEvent AddDownloadCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending asynchronous call that was started with the same userState
            ' object.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' True only for a localhost host name, in any letter case, on port 1024 or higher. For
        ''' example, localhost on port 8080 returns true, but localhost on port 80 returns false
        ''' because 80 is below 1024.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not a valid absolute URI makes the Uri constructor throw, so a bad
            ' address fails both here and in the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActivateProductCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw result array from the finished call. Index 0 is the function result and index 1
        ''' is the ErrorMessage output.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws when the call failed or was cancelled, so the
                ' result array is never read after an unsuccessful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property ErrorMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' This is the ErrorMessage output the synchronous ActivateProduct writes back
                ' through its ByRef parameter.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckForUpdatesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Read the same way as ActivateProduct's Result: first any error or cancellation
                ' is rethrown, then index 0 is cast to String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312")>  _
    Public Delegate Sub ActivateProductCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateProductCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312")>  _
    Public Delegate Sub CheckForUpdatesCompletedEventHandler(ByVal sender As Object, ByVal e As CheckForUpdatesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312")>  _
    Public Delegate Sub AddDownloadCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
End Namespace
