''' <summary>
''' Provides P/Invoke declarations from User32 for installing, chaining and removing a Windows hook,
''' plus the structures for reading mouse hook data from lParam. The handle that SetWindowsHookEx
''' returns is passed to CallNextHookEx and then to UnhookWindowsHookEx. The CallBack delegate
''' instance must stay referenced while the hook is installed, or garbage collection can free it.
''' Declare Auto selects the ANSI or Unicode entry point.
''' </summary>
NotInheritable Class Win32
    Declare Auto Function SetWindowsHookEx Lib "User32.dll" ( _
        ByVal idHook As Integer, _
        ByVal HookProc As CallBack, _
        ByVal hInstance As IntPtr, _
        ByVal wParam As Integer) As Integer

    Declare Auto Function CallNextHookEx Lib "User32.dll" ( _
        ByVal idHook As Integer, _
        ByVal nCode As Integer, _
        ByVal wParam As IntPtr, _
        ByVal lParam As IntPtr) As Integer

    Declare Auto Function UnhookWindowsHookEx Lib "User32.dll" ( _
        ByVal idHook As Integer) As Boolean

    Public Delegate Function CallBack( _
        ByVal nCode As Integer, _
        ByVal wParam As IntPtr, _
        ByVal lParam As IntPtr) As Integer

    Public Structure Point
        Public x As Integer
        Public y As Integer
    End Structure

    Public Structure MouseHookStruct
        Public pt As Point
        Public hwnd As Integer
        Public wHitTestCode As Integer
        Public dwExtraInfo As Integer
    End Structure

End Class
