' Declares completion-event delegates for the attendance service's asynchronous query, cancel and
' create calls. Each handler gets the sender plus event args specific to its operation, so every
' operation's result stays strongly typed under Option Strict.
Option Strict On
Option Explicit On


Namespace CCMSAttendanceInterface
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub QueryAttendancesCompletedEventHandler(ByVal sender As Object, ByVal e As QueryAttendancesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub CancelAttendanceCompletedEventHandler(ByVal sender As Object, ByVal e As CancelAttendanceCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub CreateAttendancesCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAttendancesCompletedEventArgs)
    
End Namespace
