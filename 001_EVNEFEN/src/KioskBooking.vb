' Holds one booking's student, class, session and attendance fields, plus a computed full name
' that Newtonsoft.Json leaves out when serializing.
Imports System
Imports Newtonsoft.Json

Public Class KioskBooking

    Public Property Id As Guid
    Public Property [Date] As DateTime
    Public Property ClassId As Guid
    Public Property SessionId As Guid?
    Public Property StudentId As Guid
    Public Property BookingStatus As String
    Public Property AttendanceStatus As String
    Public Property StudentFirstname As String
    Public Property StudentSurname As String
    Public Property Origin As String
    Public Property YearWeek As String
    Public Property SignInDateTime As DateTime?
    Public Property SignOutDateTime As DateTime?

    <JsonIgnore>
    Public ReadOnly Property StudentName As Object
        Get
            ' Joins first name and surname with one space, so a missing part leaves a stray space:
            ' Nothing and "Smith" give " Smith".
            Return $"{ StudentFirstname } { StudentSurname }"
        End Get
    End Property

End Class
