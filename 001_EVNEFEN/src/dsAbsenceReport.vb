''' <summary>
''' Typed DataSet of the absence reports from the old transactions: the children to pick, their
''' absences, and the absence alert (each child's latest run of absences).
''' </summary>
Partial Public Class dsAbsenceReport
    Inherits TypedDataSetBase

    Public Sub New()
        ' The three tables go to the base constructor, and the properties below fetch them back by
        ' name, so each table's name must equal the string its property looks up.
        MyBase.New("dsAbsenceReport", New ChildrenParentDataTable, New AbsencesDataTable, New AbsenceAlertDataTable)
    End Sub

    Public ReadOnly Property ChildrenParent As ChildrenParentDataTable
        Get
            ' The Tables indexer returns Nothing for a name it doesn't hold, and CType passes
            ' Nothing through, so a misspelt table name shows up here as Nothing rather than as an
            ' exception.
            Return CType(Tables("ChildrenParent"), ChildrenParentDataTable)
        End Get
    End Property
    Public ReadOnly Property Absences As AbsencesDataTable
        Get
            Return CType(Tables("Absences"), AbsencesDataTable)
        End Get
    End Property
    Public ReadOnly Property AbsenceAlert As AbsenceAlertDataTable
        Get
            Return CType(Tables("AbsenceAlert"), AbsenceAlertDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Rows stay plain DataRow, so callers read ChildrenParent fields by column name; only the
    ''' AbsenceAlert table below has typed row properties.
    ''' </summary>
    Public Class ChildrenParentDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' Columns are written as Name or Name:Type in one comma-separated string; the same
            ' list appears in dsAbsenceReportCCS.ChildrenParentDataTable, which is a separate
            ' type, so a change to one does not reach the other.
            MyBase.New("ChildrenParent", "ChildID:Integer, ChildrenGUID, Surname, FirstName, GuardiansSurname, GuardiansFirstName, Visible:Boolean, YTDAbsences:Integer, Selected:Boolean")
        End Sub
    End Class

    Public Class AbsencesDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' The two string pieces are joined with & before the call, so the column list reads as
            ' one; TransDate is Date, Hours Decimal and Absent Boolean, while FamilyGuid carries
            ' no type.
            MyBase.New("Absences", "FamilyID:Integer, ChildID:Integer, ChildrenGUID, Surname, FirstName, GuardiansSurname, GuardiansFirstName, TransDate:Date, " &
                       "Description, Hours:Decimal, Absent:Boolean, FamilyGuid")
        End Sub
    End Class

    Public Class AbsenceAlertDataTable
        Inherits TypedDataTable(Of AbsenceAlertRow)
        Public Sub New()
            ' The column is spelt Firstname, with a lower-case n, and the row's Firstname property
            ' below looks it up with the same spelling.
            MyBase.New("AbsenceAlert", "Surname, Firstname, DateOfAbsence:Date, SessionType")
        End Sub
        Public Function NewAbsenceAlertRow() As AbsenceAlertRow
            ' NewRow builds a detached row with this table's columns; it joins Rows only through
            ' AddAbsenceAlertRow, and the cast needs the table to produce AbsenceAlertRow objects.
            Return CType(NewRow(), AbsenceAlertRow)
        End Function
        Public Sub AddAbsenceAlertRow(row As AbsenceAlertRow)
            ' Rows.Add throws if the row already belongs to a table, so each row from
            ' NewAbsenceAlertRow can be added only once.
            Rows.Add(row)
        End Sub
    End Class

    Public Class AbsenceAlertRow
        Inherits TypedDataRow
        ''' <summary>
        ''' The Friend constructor takes the DataRowBuilder that the table passes when it makes a
        ''' row; code outside the assembly gets rows through NewAbsenceAlertRow.
        ''' </summary>
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        ''' <summary>
        ''' Each getter reads by column name with GetValue and each setter writes through the
        ''' DataRow indexer, so the quoted names must match the column list exactly.
        ''' </summary>
        Public Property Surname As String
            Get
                Return GetValue(Of String)("Surname")
            End Get
            Set(value As String)
                Me("Surname") = value
            End Set
        End Property
        Public Property Firstname As String
            Get
                Return GetValue(Of String)("Firstname")
            End Get
            Set(value As String)
                Me("Firstname") = value
            End Set
        End Property
        Public Property DateOfAbsence As Date
            Get
                Return GetValue(Of Date)("DateOfAbsence")
            End Get
            Set(value As Date)
                Me("DateOfAbsence") = value
            End Set
        End Property
        Public Property SessionType As String
            Get
                Return GetValue(Of String)("SessionType")
            End Get
            Set(value As String)
                Me("SessionType") = value
            End Set
        End Property
    End Class
End Class

''' <summary>
''' Typed DataSet of the CCS absence reports: the enrolled children to pick, their absences with
''' the enrolment's absence count, and one summary row per child.
''' </summary>
Partial Public Class dsAbsenceReportCCS
    Inherits TypedDataSetBase

    Public Sub New()
        ' This has the same shape as dsAbsenceReport, but the third table is SummaryTable; each
        ' table's name must match the string its property below looks up.
        MyBase.New("dsAbsenceReportCCS", New ChildrenParentDataTable, New AbsencesDataTable, New SummaryTableDataTable)
    End Sub

    Public ReadOnly Property ChildrenParent As ChildrenParentDataTable
        Get
            Return CType(Tables("ChildrenParent"), ChildrenParentDataTable)
        End Get
    End Property
    Public ReadOnly Property Absences As AbsencesDataTable
        Get
            Return CType(Tables("Absences"), AbsencesDataTable)
        End Get
    End Property
    Public ReadOnly Property SummaryTable As SummaryTableDataTable
        Get
            Return CType(Tables("SummaryTable"), SummaryTableDataTable)
        End Get
    End Property

    Public Class ChildrenParentDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            MyBase.New("ChildrenParent", "ChildID:Integer, ChildrenGUID, Surname, FirstName, GuardiansSurname, GuardiansFirstName, Visible:Boolean, YTDAbsences:Integer, Selected:Boolean")
        End Sub
    End Class

    Public Class AbsencesDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' Beyond the dsAbsenceReport Absences columns, this list adds YTDAbsences as an
            ' Integer plus enrolmentID, latestStatus and arrangementType, which carry no type and
            ' start in lower case.
            MyBase.New("Absences", "FamilyID:Integer, ChildID:Integer, ChildrenGUID, Surname, FirstName, GuardiansSurname, GuardiansFirstName, TransDate:Date, " &
                       "Description, Hours:Decimal, Absent:Boolean, FamilyGuid, YTDAbsences:Integer, enrolmentID, latestStatus, arrangementType")
        End Sub
    End Class

    Public Class SummaryTableDataTable
        Inherits TypedDataTable(Of SummaryTableRow)
        Public Sub New()
            ' AbsencesForSelectedPeriod and AbsencesYTD are Integer columns, and the matching
            ' properties of SummaryTableRow read and write them as Integer.
            MyBase.New("SummaryTable", "Surname, Firstname, AbsencesForSelectedPeriod:Integer, AbsencesYTD:Integer")
        End Sub
        Public Function NewSummaryTableRow() As SummaryTableRow
            Return CType(NewRow(), SummaryTableRow)
        End Function
        Public Sub AddSummaryTableRow(row As SummaryTableRow)
            ' As with AddAbsenceAlertRow, a row can be added only once, and it must come from
            ' NewSummaryTableRow to have this table's columns.
            Rows.Add(row)
        End Sub
    End Class

    Public Class SummaryTableRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property Surname As String
            Get
                Return GetValue(Of String)("Surname")
            End Get
            Set(value As String)
                Me("Surname") = value
            End Set
        End Property
        Public Property Firstname As String
            Get
                Return GetValue(Of String)("Firstname")
            End Get
            Set(value As String)
                Me("Firstname") = value
            End Set
        End Property
        Public Property AbsencesForSelectedPeriod As Integer
            Get
                Return GetValue(Of Integer)("AbsencesForSelectedPeriod")
            End Get
            Set(value As Integer)
                Me("AbsencesForSelectedPeriod") = value
            End Set
        End Property
        Public Property AbsencesYTD As Integer
            Get
                Return GetValue(Of Integer)("AbsencesYTD")
            End Get
            Set(value As Integer)
                Me("AbsencesYTD") = value
            End Set
        End Property
    End Class
End Class
