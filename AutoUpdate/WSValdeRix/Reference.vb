Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSValdeRix
    
    ''' <summary>
    ''' A SOAP-over-HTTP client for three remote operations: Connect sends a string and gets a
    ''' DataSet back, SendFile sends a string and gets base64-decoded bytes, and GetFile sends bytes
    ''' with a path and returns nothing. Each operation has a blocking form that calls Invoke and
    ''' casts the first returned value, and async overloads that pass a cached callback to
    ''' InvokeAsync. That callback repackages the framework's completion arguments into typed event
    ''' args and raises the matching event. The shadowed Url and UseDefaultCredentials properties
    ''' share a flag that decides whether default credentials follow the address or stay as the
    ''' caller set them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WSValdeRixSoap", [Namespace]:="http://www.valderix.com/")>  _
    Public Class WSValdeRix
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each callback is created on first async use of its operation and then reused for every
        ''' later call.
        ''' </summary>
        Private ConnectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has chosen UseDefaultCredentials, or when the starting address is
        ''' not local; while false, moving Url away from a local address turns default credentials
        ''' off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' The address comes from application settings, so each instance starts at the same
            ' endpoint until Url is reassigned.
            Me.Url = My.MySettings.Default.AutoUpdate_WSValdeRix_WSValdeRix
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Default credentials are switched on automatically only for a local address, and
                ' the flag stays false so a later non-local Url can undo this.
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
                ' Default credentials are reset only when all three conditions hold, so a value
                ' the caller set explicitly is never overwritten here.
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
                ' Any assignment through this property, even of the current value, pins the
                ' credentials setting against later Url changes.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised on the thread the async call's callback is posted to, once per ConnectAsync call
        ''' that finishes, fails or is cancelled.
        ''' </summary>
        Public Event ConnectCompleted As ConnectCompletedEventHandler
        
        Public Event SendFileCompleted As SendFileCompletedEventHandler
        
        Public Event GetFileCompleted As GetFileCompletedEventHandler
        
        ''' <summary>
        ''' The string is sent as-is in the request, and the reply is deserialised into a DataSet.
        ''' Errors surface as exceptions from Invoke instead of a return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.valderix.com/Connect", RequestNamespace:="http://www.valderix.com/", ResponseNamespace:="http://www.valderix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Connect(ByVal SQL As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("Connect", New Object() {SQL})
            ' The response wraps a single value, so the result is always element 0 of the array.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConnectAsync(ByVal SQL As String)
            Me.ConnectAsync(SQL, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState travels back in the event args and is also the key CancelAsync uses, so give
        ''' each pending call a distinct value if it may need cancelling.
        ''' </summary>
        Public Overloads Sub ConnectAsync(ByVal SQL As String, ByVal userState As Object)
            If (Me.ConnectOperationCompleted Is Nothing) Then
                Me.ConnectOperationCompleted = AddressOf Me.OnConnectOperationCompleted
            End If
            Me.InvokeAsync("Connect", New Object() {SQL}, Me.ConnectOperationCompleted, userState)
        End Sub
        
        Private Sub OnConnectOperationCompleted(ByVal arg As Object)
            ' The event's backing field is Nothing when no handler is attached, and then the
            ' completion is dropped without reading its results.
            If (Not (Me.ConnectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConnectCompleted(Me, New ConnectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return value arrives as base64 text in the XML and comes back as a byte array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.valderix.com/SendFile", RequestNamespace:="http://www.valderix.com/", ResponseNamespace:="http://www.valderix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendFile(ByVal FileToSend As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("SendFile", New Object() {FileToSend})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub SendFileAsync(ByVal FileToSend As String)
            Me.SendFileAsync(FileToSend, Nothing)
        End Sub
        
        Public Overloads Sub SendFileAsync(ByVal FileToSend As String, ByVal userState As Object)
            If (Me.SendFileOperationCompleted Is Nothing) Then
                Me.SendFileOperationCompleted = AddressOf Me.OnSendFileOperationCompleted
            End If
            Me.InvokeAsync("SendFile", New Object() {FileToSend}, Me.SendFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendFileCompleted(Me, New SendFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the bytes as base64 together with the path. The call returns nothing, so success
        ''' is known only by the absence of an exception.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.valderix.com/GetFile", RequestNamespace:="http://www.valderix.com/", ResponseNamespace:="http://www.valderix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub GetFile(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal FileToGet() As Byte, ByVal Path As String)
            Me.Invoke("GetFile", New Object() {FileToGet, Path})
        End Sub
        
        Public Overloads Sub GetFileAsync(ByVal FileToGet() As Byte, ByVal Path As String)
            Me.GetFileAsync(FileToGet, Path, Nothing)
        End Sub
        
        ''' <summary>
        ''' Shares the lazy-callback pattern of the other async methods, but passes both arguments
        ''' in the order the remote method declares them.
        ''' </summary>
        Public Overloads Sub GetFileAsync(ByVal FileToGet() As Byte, ByVal Path As String, ByVal userState As Object)
            If (Me.GetFileOperationCompleted Is Nothing) Then
                Me.GetFileOperationCompleted = AddressOf Me.OnGetFileOperationCompleted
            End If
            Me.InvokeAsync("GetFile", New Object() {FileToGet, Path}, Me.GetFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' With no return value, plain AsyncCompletedEventArgs carry only the error, the
                ' cancel flag and userState.
                RaiseEvent GetFileCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending async call started with the same userState object, and its
        ''' completion event then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats an address as local only when its host is localhost, in any letter case, and its
        ''' port is 1024 or higher. For example, localhost with port 8080 gives true, while
        ''' localhost with no port uses the http default of 80 and gives false.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' A missing address counts as not local, so the constructor then marks the
                ' credentials setting as explicit.
                Return false
            End If
            ' A string that is not an absolute URI makes this constructor throw, and that
            ' exception escapes both the class constructor and the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Completion data for ConnectAsync, holding the raw results array until Result is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConnectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws if the call failed or was cancelled, so Result only returns data from a
                ' call that succeeded.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for SendFileAsync, holding the raw results array until Result is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SendFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the decoded bytes as the first and only element of the response.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for ConnectCompleted, which receives the typed args carrying the DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312")>  _
    Public Delegate Sub ConnectCompletedEventHandler(ByVal sender As Object, ByVal e As ConnectCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312")>  _
    Public Delegate Sub SendFileCompletedEventHandler(ByVal sender As Object, ByVal e As SendFileCompletedEventArgs)
    
    ''' <summary>
    ''' GetFile has no return value, so its handler takes the base completion args instead of a
    ''' dedicated class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312")>  _
    Public Delegate Sub GetFileCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
End Namespace
