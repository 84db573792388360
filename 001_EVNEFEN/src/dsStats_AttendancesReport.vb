''' <summary>
''' Typed DataSet of the attendance statistics: attendances per week by age group, class and session;
''' attendances per child and week; pre-school hours per child and week; and the children already
''' counted in each week.
''' </summary>
Partial Public Class dsStats_AttendancesReport
    Inherits TypedDataSetBase

    Public Sub New()
        ' Creates the six tables together. Each property below finds its table again by the name
        ' given in that table's constructor.
        MyBase.New("dsStats_AttendancesReport", New dtAttendancesDataTable, New dtAttendancesByChildDataTable, New dtPreSchoolHoursDataTable,
                   New dtWeekChildCounterDataTable, New ReportDataDataTable, New dtCentreDetailsDataTable)
    End Sub

    Public ReadOnly Property dtAttendances As dtAttendancesDataTable
        Get
            ' The string must match "dtAttendances" in dtAttendancesDataTable's constructor, or
            ' the property will not find its table.
            Return CType(Tables("dtAttendances"), dtAttendancesDataTable)
        End Get
    End Property
    Public ReadOnly Property dtAttendancesByChild As dtAttendancesByChildDataTable
        Get
            Return CType(Tables("dtAttendancesByChild"), dtAttendancesByChildDataTable)
        End Get
    End Property
    Public ReadOnly Property dtPreSchoolHours As dtPreSchoolHoursDataTable
        Get
            Return CType(Tables("dtPreSchoolHours"), dtPreSchoolHoursDataTable)
        End Get
    End Property
    Public ReadOnly Property dtWeekChildCounter As dtWeekChildCounterDataTable
        Get
            Return CType(Tables("dtWeekChildCounter"), dtWeekChildCounterDataTable)
        End Get
    End Property
    Public ReadOnly Property ReportData As ReportDataDataTable
        Get
            Return CType(Tables("ReportData"), ReportDataDataTable)
        End Get
    End Property
    Public ReadOnly Property dtCentreDetails As dtCentreDetailsDataTable
        Get
            Return CType(Tables("dtCentreDetails"), dtCentreDetailsDataTable)
        End Get
    End Property

    ''' <summary>Mon to Sun hold attendances or hours, as the report's value type asks.</summary>
    Public Class dtAttendancesDataTable
        Inherits TypedDataTable(Of dtAttendancesRow)
        Public Sub New()
            ' Mon to Sun are Decimal so that fractional hours fit as well as whole attendances.
            ' The two totals are Integer. The first four columns carry no type suffix and
            ' dtAttendancesRow reads them back as String.
            MyBase.New("dtAttendances", "YearWeek, AgeGroup, ClassName, SessionName, Mon:Decimal, Tue:Decimal, Wed:Decimal, Thu:Decimal, Fri:Decimal, " &
                       "Sat:Decimal, Sun:Decimal, TotalChildren:Integer, TotalAttendances:Integer")
        End Sub
        Public Function NewdtAttendancesRow() As dtAttendancesRow
            ' NewRow gives a detached row with this table's columns, and the cast holds as long as
            ' the table builds dtAttendancesRow instances, as its generic base names. The row is
            ' not part of the table until AdddtAttendancesRow is called with it.
            Return CType(NewRow(), dtAttendancesRow)
        End Function
        Public Sub AdddtAttendancesRow(row As dtAttendancesRow)
            ' Rows.Add throws if the row already belongs to a table, so each row from
            ' NewdtAttendancesRow can be added only once.
            Rows.Add(row)
        End Sub
    End Class

    Public Class dtAttendancesRow
        Inherits TypedDataRow
        ''' <summary>
        ''' Friend keeps construction inside the assembly. Rows come from NewdtAttendancesRow, which
        ''' supplies the DataRowBuilder.
        ''' </summary>
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        ''' <summary>
        ''' YearWeek is text here, but dtWeekChildCounter keeps YearWeek as Integer. Values pass
        ''' between the two tables only through a conversion.
        ''' </summary>
        Public Property YearWeek As String
            Get
                Return GetValue(Of String)("YearWeek")
            End Get
            Set(value As String)
                Me("YearWeek") = value
            End Set
        End Property
        Public Property AgeGroup As String
            Get
                Return GetValue(Of String)("AgeGroup")
            End Get
            Set(value As String)
                Me("AgeGroup") = value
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
        Public Property SessionName As String
            Get
                Return GetValue(Of String)("SessionName")
            End Get
            Set(value As String)
                Me("SessionName") = value
            End Set
        End Property
        ''' <summary>
        ''' The day cells take Decimal, so a value such as 2.5 hours is stored as 2.5 and not
        ''' rounded.
        ''' </summary>
        Public Property Mon As Decimal
            Get
                Return GetValue(Of Decimal)("Mon")
            End Get
            Set(value As Decimal)
                Me("Mon") = value
            End Set
        End Property
        Public Property Tue As Decimal
            Get
                Return GetValue(Of Decimal)("Tue")
            End Get
            Set(value As Decimal)
                Me("Tue") = value
            End Set
        End Property
        Public Property Wed As Decimal
            Get
                Return GetValue(Of Decimal)("Wed")
            End Get
            Set(value As Decimal)
                Me("Wed") = value
            End Set
        End Property
        Public Property Thu As Decimal
            Get
                Return GetValue(Of Decimal)("Thu")
            End Get
            Set(value As Decimal)
                Me("Thu") = value
            End Set
        End Property
        Public Property Fri As Decimal
            Get
                Return GetValue(Of Decimal)("Fri")
            End Get
            Set(value As Decimal)
                Me("Fri") = value
            End Set
        End Property
        Public Property Sat As Decimal
            Get
                Return GetValue(Of Decimal)("Sat")
            End Get
            Set(value As Decimal)
                Me("Sat") = value
            End Set
        End Property
        Public Property Sun As Decimal
            Get
                Return GetValue(Of Decimal)("Sun")
            End Get
            Set(value As Decimal)
                Me("Sun") = value
            End Set
        End Property
        ''' <summary>
        ''' The totals are Integer while the day cells are Decimal. Two days of 2.5 hours add to 5.0
        ''' across the cells, but only whole numbers can be set in these totals.
        ''' </summary>
        Public Property TotalChildren As Integer
            Get
                Return GetValue(Of Integer)("TotalChildren")
            End Get
            Set(value As Integer)
                Me("TotalChildren") = value
            End Set
        End Property
        Public Property TotalAttendances As Integer
            Get
                Return GetValue(Of Integer)("TotalAttendances")
            End Get
            Set(value As Integer)
                Me("TotalAttendances") = value
            End Set
        End Property
    End Class

    ''' <summary>Mon to Fri hold the day's mark: the day letter, or A for an absence.</summary>
    Public Class dtAttendancesByChildDataTable
        Inherits TypedDataTable(Of dtAttendancesByChildRow)
        Public Sub New()
            ' Only Monday to Friday appear, and as text, because each cell holds a mark rather
            ' than a number. Cost is Decimal and MaxPerDay is Integer.
            MyBase.New("dtAttendancesByChild", "YearWeek, ClassName, ChildsFullName, Mon, Tue, Wed, Thu, Fri, TotalChildren:Integer, TotalAttendances:Integer, " &
                       "Cost:Decimal, MaxPerDay:Integer")
        End Sub
        Public Function NewdtAttendancesByChildRow() As dtAttendancesByChildRow
            Return CType(NewRow(), dtAttendancesByChildRow)
        End Function
        Public Sub AdddtAttendancesByChildRow(row As dtAttendancesByChildRow)
            Rows.Add(row)
        End Sub
    End Class

    Public Class dtAttendancesByChildRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property YearWeek As String
            Get
                Return GetValue(Of String)("YearWeek")
            End Get
            Set(value As String)
                Me("YearWeek") = value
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
        Public Property ChildsFullName As String
            Get
                Return GetValue(Of String)("ChildsFullName")
            End Get
            Set(value As String)
                Me("ChildsFullName") = value
            End Set
        End Property
        ''' <summary>
        ''' This cell holds a letter mark, not a count. Summing the day cells gives no total, so
        ''' TotalAttendances carries the count separately.
        ''' </summary>
        Public Property Mon As String
            Get
                Return GetValue(Of String)("Mon")
            End Get
            Set(value As String)
                Me("Mon") = value
            End Set
        End Property
        Public Property Tue As String
            Get
                Return GetValue(Of String)("Tue")
            End Get
            Set(value As String)
                Me("Tue") = value
            End Set
        End Property
        Public Property Wed As String
            Get
                Return GetValue(Of String)("Wed")
            End Get
            Set(value As String)
                Me("Wed") = value
            End Set
        End Property
        Public Property Thu As String
            Get
                Return GetValue(Of String)("Thu")
            End Get
            Set(value As String)
                Me("Thu") = value
            End Set
        End Property
        Public Property Fri As String
            Get
                Return GetValue(Of String)("Fri")
            End Get
            Set(value As String)
                Me("Fri") = value
            End Set
        End Property
        Public Property TotalChildren As Integer
            Get
                Return GetValue(Of Integer)("TotalChildren")
            End Get
            Set(value As Integer)
                Me("TotalChildren") = value
            End Set
        End Property
        Public Property TotalAttendances As Integer
            Get
                Return GetValue(Of Integer)("TotalAttendances")
            End Get
            Set(value As Integer)
                Me("TotalAttendances") = value
            End Set
        End Property
        ''' <summary>
        ''' Decimal keeps amounts exact: 12.35 is stored as 12.35, not as a binary approximation.
        ''' </summary>
        Public Property Cost As Decimal
            Get
                Return GetValue(Of Decimal)("Cost")
            End Get
            Set(value As Decimal)
                Me("Cost") = value
            End Set
        End Property
        ''' <summary>
        ''' MaxPerDay is a whole number set per row, alongside the day marks.
        ''' </summary>
        Public Property MaxPerDay As Integer
            Get
                Return GetValue(Of Integer)("MaxPerDay")
            End Get
            Set(value As Integer)
                Me("MaxPerDay") = value
            End Set
        End Property
    End Class

    Public Class dtPreSchoolHoursDataTable
        Inherits TypedDataTable(Of dtPreSchoolHoursRow)
        Public Sub New()
            ' WeeklyTotal is a column of its own next to the five day columns. Nothing in this
            ' table derives it, so whoever fills a row must set it. The row type has no typed
            ' properties, so cells are used by name.
            MyBase.New("dtPreSchoolHours", "YearWeek, ChildName, Mon:Decimal, Tue:Decimal, Wed:Decimal, Thu:Decimal, Fri:Decimal, WeeklyTotal:Decimal")
        End Sub
    End Class

    Public Class dtPreSchoolHoursRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>The children already counted in a week, by ID (old transactions) or GUID.</summary>
    Public Class dtWeekChildCounterDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' A child can be recorded here by the integer ChildID or by ChildGuid. The table holds
            ' plain DataRows, so each cell is read by name and cast by the caller.
            MyBase.New("dtWeekChildCounter", "YearWeek:Integer, ChildID:Integer, ChildGuid")
        End Sub
    End Class

    Public Class ReportDataDataTable
        Inherits TypedDataTable(Of ReportDataRow)
        Public Sub New()
            ' All four columns are untyped, and ReportDataRow reads them as String, so the dates
            ' are held as text.
            MyBase.New("ReportData", "FromYW, ToYW, FromDate, ToDate")
        End Sub
        Public Function NewReportDataRow() As ReportDataRow
            ' Returns a detached row; it joins the table only through AddReportDataRow.
            Return CType(NewRow(), ReportDataRow)
        End Function
        Public Sub AddReportDataRow(row As ReportDataRow)
            ' Rows.Add throws for a row that already belongs to a table, so each row is added
            ' once.
            Rows.Add(row)
        End Sub
    End Class

    Public Class ReportDataRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        ''' <summary>
        ''' The week bounds are strings, unlike dtWeekChildCounter's Integer YearWeek.
        ''' </summary>
        Public Property FromYW As String
            Get
                Return GetValue(Of String)("FromYW")
            End Get
            Set(value As String)
                Me("FromYW") = value
            End Set
        End Property
        Public Property ToYW As String
            Get
                Return GetValue(Of String)("ToYW")
            End Get
            Set(value As String)
                Me("ToYW") = value
            End Set
        End Property
        ''' <summary>
        ''' FromDate and ToDate are text. Comparing or sorting them compares characters, not dates.
        ''' </summary>
        Public Property FromDate As String
            Get
                Return GetValue(Of String)("FromDate")
            End Get
            Set(value As String)
                Me("FromDate") = value
            End Set
        End Property
        Public Property ToDate As String
            Get
                Return GetValue(Of String)("ToDate")
            End Get
            Set(value As String)
                Me("ToDate") = value
            End Set
        End Property
    End Class

    Public Class dtCentreDetailsDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' This table holds a single Integer ID column. The same-named nested class in
            ' dsThirdPartyStatements has a different column set, and the two types are separate
            ' and not interchangeable.
            MyBase.New("dtCentreDetails", "ID:Integer")
        End Sub
    End Class
End Class
