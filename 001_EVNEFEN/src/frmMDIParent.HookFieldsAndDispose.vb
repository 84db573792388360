' Disposes the form's components and unhooks any Windows hook whose handle sits in the shared
' field, then runs the base disposal.
Partial Public Class frmMDIParent
    Inherits System.Windows.Forms.Form

#Region "Properties"
    Public Shared mTimer As New Timer
    Private Shared hHook As Int32 = 0
#End Region

#Region "frmMDIParent Dispose"
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        If Not hHook.Equals(0) Then
            Win32.UnhookWindowsHookEx(hHook)
            ' Zero marks no hook held, so a later Dispose skips unhooking.
            hHook = 0
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region
End Class
