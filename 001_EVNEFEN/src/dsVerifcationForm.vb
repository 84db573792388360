Imports System.Data.OleDb

''' <summary>
''' Typed DataSet of the verification form: one row per child of each ticked family (with the
''' child's religion and up to ten bookings), the child's bookings and the centre details.
''' </summary>
Partial Public Class dsVerifcationForm
    Inherits TypedDataSetBase

    ''' <summary>
    ''' The three tables passed here are the DataSet's tables, and the accessors below look them up
    ''' by name. dtFamiliesDisplayed is not among them, so it exists only as a separate table.
    ''' </summary>
    Public Sub New()
        MyBase.New("dsVerifcationForm", New dtFamilyDetailsDataTable, New dtBookingsDataTable, New dtCentreDetailsDataTable)
    End Sub

    Public ReadOnly Property dtFamilyDetails As dtFamilyDetailsDataTable
        Get
            ' The lookup uses the name given in the table's constructor. If that name string
            ' changes, this returns Nothing instead of the table.
            Return CType(Tables("dtFamilyDetails"), dtFamilyDetailsDataTable)
        End Get
    End Property
    Public ReadOnly Property dtBookings As dtBookingsDataTable
        Get
            Return CType(Tables("dtBookings"), dtBookingsDataTable)
        End Get
    End Property
    Public ReadOnly Property dtCentreDetails As dtCentreDetailsDataTable
        Get
            Return CType(Tables("dtCentreDetails"), dtCentreDetailsDataTable)
        End Get
    End Property

    Public Class dtFamilyDetailsDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' Only ID has a type; every other column is String. With no leading *, the table has
            ' no primary key. The paired day and bookings columns stop at ten, so a child gets at
            ' most ten booking slots.
            MyBase.New("dtFamilyDetails", "ID:Integer, Religion, BookingsDay1, Bookings1, BookingsDay2, Bookings2, BookingsDay3, Bookings3, BookingsDay4, Bookings4, " &
                       "BookingsDay5, Bookings5, BookingsDay6, Bookings6, BookingsDay7, Bookings7, BookingsDay8, Bookings8, BookingsDay9, Bookings9, BookingsDay10, Bookings10")
        End Sub
    End Class

    Public Class dtBookingsDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' ChildGuid is a String column here, not a Guid, so values are matched as text.
            MyBase.New("dtBookings", "ChildGuid, SessionName, ClassName, DayOfWeekNo:Integer")
        End Sub
    End Class

    Public Class dtCentreDetailsDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' DigitalLogo holds the logo's raw bytes (Byte()).
            MyBase.New("dtCentreDetails", "ID:Integer, DigitalLogo:Bytes")
        End Sub
    End Class

    ''' <summary>The families listed for ticking.</summary>
    Public Class dtFamiliesDisplayedDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' This table is created on its own wherever it is used, because the DataSet's
            ' constructor does not add it.
            MyBase.New("dtFamiliesDisplayed", "GuardiansSurname, GuardiansFirstName, FamilyID:Integer")
        End Sub
    End Class
End Class

Namespace dsVerifcationFormTableAdapters

    ''' <summary>The ReportSelection table: the families ticked for the report.</summary>
    Public Class dtReportSelectionTableAdapter
        Inherits TypedTableAdapter

        Public Function DeleteReportSelection() As Integer
            ' This removes every row of ReportSelection, not only the current user's. Execute
            ' opens the connection only if it is closed and returns the number of rows deleted.
            Return Execute("DELETE FROM ReportSelection")
        End Function

        Public Function InsertIntoReportSelection(modifiedOn As Date, modifiedBy As String, selectedID As Integer) As Integer
            ' The parameters are positional, so their order must match the three ? in the SQL. A
            ' Nothing modifiedBy is stored as DBNull.
            Return Execute("INSERT INTO ReportSelection (ModifiedOn, ModifiedBy, SelectedID) VALUES (?, ?, ?)",
                           Par(OleDbType.Date, modifiedOn), Par(OleDbType.VarWChar, modifiedBy), Par(OleDbType.Integer, selectedID))
        End Function
    End Class
End Namespace
