' Builds one booking record from either a database row (FromDataRow) or a JSON object
' (FromOasisJsonObject), so both sources end up in the same shape.
Imports Newtonsoft.Json.Linq

Public Class OasisBookingEntity
    Public Property id As String
    Public Property yearWeek As String
    Public Property [date] As DateTime
    Public Property isAbsent As Boolean
    Public Property classId As String
    Public Property sessionId As String
    Public Property childId As String
    Public Property deleted As Boolean

    ''' <summary>
    ''' Each column is converted with CStr, CDate or CBool, so a DBNull or unconvertible value
    ''' throws instead of defaulting; deleted is always set to False.
    ''' </summary>
    Public Shared Function FromDataRow(row As DataRow) As OasisBookingEntity
        Return New OasisBookingEntity With {
            .id = CStr(row("GuidId")),
            .yearWeek = CStr(row("YearWeek")),
            .date = CDate(row("TransDate")),
            .isAbsent = CBool(row("IsChildAbsent")),
            .classId = CStr(row("ClassGuid")),
            .sessionId = CStr(row("SessionId")),
            .childId = CStr(row("ChildGuid")),
            .deleted = False
        }
    End Function
    ''' <summary>
    ''' A missing JSON key interpolates to an empty string rather than failing; isAbsent and deleted
    ''' are never read from the JSON and stay False.
    ''' </summary>
    Public Shared Function FromOasisJsonObject(ByVal json As JObject) As OasisBookingEntity
        Dim theEntity = New OasisBookingEntity
        theEntity.id = $"{json("software_reference")}"
        theEntity.yearWeek = $"{json("period_week_year")}"
        ' The date is expected in yyyyMMdd form, and DateTime.Today is passed as the fallback
        ' value.
        theEntity.date = CDate(DateTimeUtils.ParseFormattedDateOrDefault($"{json("attendance_date")}", DateTime.Today, {"yyyyMMdd"}))
        theEntity.classId = $"{json("class_guid")}"
        theEntity.sessionId = $"{json("session_guid")}"
        theEntity.childId = $"{json("child_guid")}"

        Return theEntity
    End Function
End Class
