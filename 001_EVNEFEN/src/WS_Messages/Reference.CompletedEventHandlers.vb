Option Strict Off
Option Explicit On

Namespace WS_Messages
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub CustomerExistsCompletedEventHandler(ByVal sender As Object, ByVal e As CustomerExistsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub DeleteMessageCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteMessageCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetCustomerRecordCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomerRecordCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetMessagesCompletedEventHandler(ByVal sender As Object, ByVal e As GetMessagesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetMyMessagesCompletedEventHandler(ByVal sender As Object, ByVal e As GetMyMessagesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub ReturnSingleStringCompletedEventHandler(ByVal sender As Object, ByVal e As ReturnSingleStringCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub RunQueryCompletedEventHandler(ByVal sender As Object, ByVal e As RunQueryCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub UploadMessageCompletedEventHandler(ByVal sender As Object, ByVal e As UploadMessageCompletedEventArgs)
    
End Namespace
