''' <summary>
''' Typed DataSet of the rolls: the daily and teachers' rolls (one row per child and day), the
''' weekly sign-on sheet and bookings report (one row per child and week), the weekly roll by
''' school (AM and PM cells per weekday) and the kindergarten days summary.
''' </summary>
Partial Public Class dsReportsRolls
    Inherits TypedDataSetBase

    ''' <summary>
    ''' Builds all four tables at once. The name each table passes to its own constructor is the key
    ''' that the properties below use to find it again.
    ''' </summary>
    Public Sub New()
        MyBase.New("dsReportsRolls", New DailyRollDataTable, New WeeklyRollDataTable, New WeeklyRollBySchoolDataTable, New KindergartenDaysDataTable)
    End Sub

    Public ReadOnly Property DailyRoll As DailyRollDataTable
        Get
            ' The lookup goes by name, so this string must match "DailyRoll" in
            ' DailyRollDataTable's constructor. The cast then returns the typed table rather than
            ' a plain DataTable.
            Return CType(Tables("DailyRoll"), DailyRollDataTable)
        End Get
    End Property
    Public ReadOnly Property WeeklyRoll As WeeklyRollDataTable
        Get
            Return CType(Tables("WeeklyRoll"), WeeklyRollDataTable)
        End Get
    End Property
    Public ReadOnly Property WeeklyRollBySchool As WeeklyRollBySchoolDataTable
        Get
            Return CType(Tables("WeeklyRollBySchool"), WeeklyRollBySchoolDataTable)
        End Get
    End Property
    Public ReadOnly Property KindergartenDays As KindergartenDaysDataTable
        Get
            Return CType(Tables("KindergartenDays"), KindergartenDaysDataTable)
        End Get
    End Property

    ''' <summary>ChildID holds a child's ID or GUID, or a filler mark for the blank lines.</summary>
    Public Class DailyRollDataTable
        Inherits TypedDataTable(Of DailyRollRow)
        Public Sub New()
            ' Only BookingDate and DayOfWeekNo carry a type suffix. DailyRollRow reads ChildID,
            ' ChildsFullName and ClassName through String accessors. ClassMessage and
            ' AbsenceIndicator have no typed property on the row, so code reaches them through the
            ' row's indexer by column name.
            MyBase.New("DailyRoll", "BookingDate:Date, DayOfWeekNo:Integer, ChildID, ChildsFullName, ClassName, ClassMessage, AbsenceIndicator")
        End Sub
    End Class

    Public Class DailyRollRow
        Inherits TypedDataRow
        ''' <summary>
        ''' Friend keeps this constructor inside the assembly. Rows are made by the table, which
        ''' supplies the DataRowBuilder, rather than by New in calling code.
        ''' </summary>
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property BookingDate As Date
            Get
                Return GetValue(Of Date)("BookingDate")
            End Get
            Set(value As Date)
                ' The indexer writes to the column of that name, so a property and its column have
                ' to be renamed together.
                Me("BookingDate") = value
            End Set
        End Property
        Public Property DayOfWeekNo As Integer
            Get
                Return GetValue(Of Integer)("DayOfWeekNo")
            End Get
            Set(value As Integer)
                Me("DayOfWeekNo") = value
            End Set
        End Property
        Public Property ChildID As String
            Get
                Return GetValue(Of String)("ChildID")
            End Get
            Set(value As String)
                Me("ChildID") = value
            End Set
        End Property
        Public Property ChildsFullName As String
            Get
                Return GetValue(Of String)("ChildsFullName")
            End Get
            Set(value As String)
                Me("ChildsFullName") = value
            End Set
        End Property
        Public Property ClassName As String
            Get
                Return GetValue(Of String)("ClassName")
            End Get
            Set(value As String)
                Me("ClassName") = value
            End Set
        End Property
    End Class

    ''' <summary>The Attended* cells hold the day's mark ("True"/"False" or the session letters).</summary>
    Public Class WeeklyRollDataTable
        Inherits TypedDataTable(Of WeeklyRollRow)
        Public Sub New()
            ' The seven Attended columns run Sunday to Saturday. WeeklyRollRow defines no typed
            ' properties, so every cell here is read and written by column name.
            MyBase.New("WeeklyRoll", "YearWeek, ClassName, ClassMessage, ChildID, ChildsFullName, ChildDOB, ChildAge, Guardian1, Guardian2, " &
                       "AttendedSun, AttendedMon, AttendedTue, AttendedWed, AttendedThu, AttendedFri, AttendedSat")
        End Sub
    End Class

    Public Class WeeklyRollRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class WeeklyRollBySchoolDataTable
        Inherits TypedDataTable(Of WeeklyRollBySchoolRow)
        Public Sub New()
            ' Only Monday to Friday appear, each split into an AM and a PM cell, which makes ten
            ' day cells per child. WeeklyRollBySchoolRow has no typed properties either.
            MyBase.New("WeeklyRollBySchool", "NameOfSchool, ChildID, Surname, FirstName, TypeOfCare, MondayAM, MondayPM, TuesdayAM, TuesdayPM, " &
                       "WednesdayAM, WednesdayPM, ThursdayAM, ThursdayPM, FridayAM, FridayPM")
        End Sub
    End Class

    Public Class WeeklyRollBySchoolRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>One row per kindergarten child: the days booked, attended and absent from DateBooked on.</summary>
    Public Class KindergartenDaysDataTable
        Inherits TypedDataTable(Of KindergartenDaysRow)
        Public Sub New()
            MyBase.New("KindergartenDays", "ChildrenGuid, ChildsFullName, DateBooked:Date, DaysBooked:Integer, Attended:Integer, Absent:Integer")
            ' A DefaultValue of 0 makes a new row read 0 in these three counts instead of DBNull,
            ' so a count can be incremented without a null check. For example, a child who never
            ' has Attended set still shows 0 attended against their DaysBooked.
            Columns("DaysBooked").DefaultValue = 0
            Columns("Attended").DefaultValue = 0
            Columns("Absent").DefaultValue = 0
        End Sub
    End Class

    Public Class KindergartenDaysRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class
