' Declares the callback signatures that a SOAP client uses when its Connect, SendFile, SendDir and
' GetFile calls finish asynchronously, each taking the sender and an event-args object.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsvalderix
    
    ''' <summary>
    ''' The event-args type is typed per operation, so the handler can read Connect's returned
    ''' value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312")>  _
    Public Delegate Sub ConnectCompletedEventHandler(ByVal sender As Object, ByVal e As ConnectCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312")>  _
    Public Delegate Sub SendFileCompletedEventHandler(ByVal sender As Object, ByVal e As SendFileCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312")>  _
    Public Delegate Sub SendDirCompletedEventHandler(ByVal sender As Object, ByVal e As SendDirCompletedEventArgs)
    
    ''' <summary>
    ''' GetFile's handler gets plain AsyncCompletedEventArgs, which carry only the error,
    ''' cancellation flag and user state, so no return value reaches it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.312")>  _
    Public Delegate Sub GetFileCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
End Namespace
