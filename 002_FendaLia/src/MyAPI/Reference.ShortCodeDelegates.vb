' Declares five delegate types, each shaped like a standard .NET event handler that takes the
' raising object and its own completed-event-arguments type. Subscribers therefore receive
' strongly typed arguments rather than a shared base type.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MyAPI
    
    ''' <summary>
    ''' The attribute only marks the delegate as produced by the System.Web.Services tooling and
    ''' does not change how the handler is invoked.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929")>  _
    Public Delegate Sub ShortCode_STR_STRCompletedEventHandler(ByVal sender As Object, ByVal e As ShortCode_STR_STRCompletedEventArgs)
    
    ''' <summary>
    ''' The Update delegates differ only in their second parameter's type, so a handler written for
    ''' one cannot be attached where another is expected.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929")>  _
    Public Delegate Sub ShortCode_Update_DS_DSCompletedEventHandler(ByVal sender As Object, ByVal e As ShortCode_Update_DS_DSCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929")>  _
    Public Delegate Sub ShortCode_Update_DS_STRCompletedEventHandler(ByVal sender As Object, ByVal e As ShortCode_Update_DS_STRCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929")>  _
    Public Delegate Sub ShortCode_Update_STR_DSCompletedEventHandler(ByVal sender As Object, ByVal e As ShortCode_Update_STR_DSCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate follows the same shape, and a matching handler must accept this exact
    ''' arguments type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929")>  _
    Public Delegate Sub ShortCode_Update_STR_STRCompletedEventHandler(ByVal sender As Object, ByVal e As ShortCode_Update_STR_STRCompletedEventArgs)
    
End Namespace
