Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports System.Web

Namespace wsvalderix
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WSValdeRixSoap", [Namespace]:="http://www.wildlog.example/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Object()))>  _
    Public Class WSValdeRix
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Private ConnectOperationCompleted As System.Threading.SendOrPostCallback

        Private SendFileOperationCompleted As System.Threading.SendOrPostCallback

        Private GetFileOperationCompleted As System.Threading.SendOrPostCallback

        Private SendDirOperationCompleted As System.Threading.SendOrPostCallback

        Private useDefaultCredentialsSetExplicitly As Boolean

        '''<remarks/>
        Public Sub New()
            MyBase.New()
            Me.Url = My.MySettings.Default.ValdeRix_wsvalderix_WSValdeRix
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
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        '''<remarks/>
        Public Event ConnectCompleted As ConnectCompletedEventHandler

        '''<remarks/>
        Public Event SendFileCompleted As SendFileCompletedEventHandler

        '''<remarks/>
        Public Event GetFileCompleted As GetFileCompletedEventHandler

        '''<remarks/>
        Public Event SendDirCompleted As SendDirCompletedEventHandler

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.wildlog.example/Connect", RequestNamespace:="http://www.wildlog.example/", ResponseNamespace:="http://www.wildlog.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Connect(ByVal SQL As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("Connect", New Object() {SQL})
            Return CType(results(0),System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub ConnectAsync(ByVal SQL As String)
            Me.ConnectAsync(SQL, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub ConnectAsync(ByVal SQL As String, ByVal userState As Object)
            If (Me.ConnectOperationCompleted Is Nothing) Then
                Me.ConnectOperationCompleted = AddressOf Me.OnConnectOperationCompleted
            End If
            Me.InvokeAsync("Connect", New Object() {SQL}, Me.ConnectOperationCompleted, userState)
        End Sub

        Private Sub OnConnectOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConnectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConnectCompleted(Me, New ConnectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.wildlog.example/SendFile", RequestNamespace:="http://www.wildlog.example/", ResponseNamespace:="http://www.wildlog.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendFile(ByVal FileToSend As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("SendFile", New Object() {FileToSend})
            Return CType(results(0),Byte())
        End Function

        '''<remarks/>
        Public Overloads Sub SendFileAsync(ByVal FileToSend As String)
            Me.SendFileAsync(FileToSend, Nothing)
        End Sub

        '''<remarks/>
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

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.wildlog.example/GetFile", RequestNamespace:="http://www.wildlog.example/", ResponseNamespace:="http://www.wildlog.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub GetFile(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal FileToGet() As Byte, ByVal Path As String)
            Me.Invoke("GetFile", New Object() {FileToGet, Path})
        End Sub

        '''<remarks/>
        Public Overloads Sub GetFileAsync(ByVal FileToGet() As Byte, ByVal Path As String)
            Me.GetFileAsync(FileToGet, Path, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub GetFileAsync(ByVal FileToGet() As Byte, ByVal Path As String, ByVal userState As Object)
            If (Me.GetFileOperationCompleted Is Nothing) Then
                Me.GetFileOperationCompleted = AddressOf Me.OnGetFileOperationCompleted
            End If
            Me.InvokeAsync("GetFile", New Object() {FileToGet, Path}, Me.GetFileOperationCompleted, userState)
        End Sub

        Private Sub OnGetFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFileCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.wildlog.example/SendDir", RequestNamespace:="http://www.wildlog.example/", ResponseNamespace:="http://www.wildlog.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendDir(ByVal DirToSend As String) As Object()
            Dim results() As Object = Me.Invoke("SendDir", New Object() {DirToSend})
            Return CType(results(0),Object())
        End Function

        '''<remarks/>
        Public Overloads Sub SendDirAsync(ByVal DirToSend As String)
            Me.SendDirAsync(DirToSend, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub SendDirAsync(ByVal DirToSend As String, ByVal userState As Object)
            If (Me.SendDirOperationCompleted Is Nothing) Then
                Me.SendDirOperationCompleted = AddressOf Me.OnSendDirOperationCompleted
            End If
            Me.InvokeAsync("SendDir", New Object() {DirToSend}, Me.SendDirOperationCompleted, userState)
        End Sub

        Private Sub OnSendDirOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendDirCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendDirCompleted(Me, New SendDirCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312")>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConnectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312")>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SendFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312")>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SendDirCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As Object()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Object())
            End Get
        End Property
    End Class
End Namespace
