Option Strict Off
Option Explicit On

Namespace Web_Upload_Referance
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub UploadCompletedEventHandler(ByVal sender As Object, ByVal e As UploadCompletedEventArgs)
    
End Namespace
