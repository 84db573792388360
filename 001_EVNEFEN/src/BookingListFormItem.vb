''' <summary>
''' One child's booking on one day, as the kiosk booking list shows it: sign in, sign out or
''' absence, with who signed and their signatures.
''' </summary>
Public Class BookingListFormItem
    Public Property Id As String
    Public Property Origin As String
    Public Property ChildName As String
    Public Property ClassName As String
    Public Property SessionName As String
    Public Property AttendanceDate As Date
    Public Property IsAbsent As Boolean
    Public Property IsArchived As Boolean
    Public Property SignInTime As String
    Public Property SignOutTime As String
    Public Property SignInSignature As String
    Public Property SignOutSignature As String
    Public Property AbsentSignature As String
    Public Property SignInIdentifyName As String
    Public Property SignOutIdentifyName As String
    Public Property SignAbsentIdentifyName As String
End Class
