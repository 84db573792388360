''' <summary>Typed DataSet of the school transport report: one row per child, weekday and morning or afternoon run.</summary>
Partial Public Class dsReportsTransport
    Inherits TypedDataSetBase

    Public Sub New()
        MyBase.New("dsReportsTransport", New SchoolTransportReportDataTable)
    End Sub

    Public ReadOnly Property SchoolTransportReport As SchoolTransportReportDataTable
        Get
            Return CType(Tables("SchoolTransportReport"), SchoolTransportReportDataTable)
        End Get
    End Property

    Public Class SchoolTransportReportDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            MyBase.New("SchoolTransportReport", "DayNumber:Integer, AMPM, DailyHeading, SchoolName, SchoolTime, SchoolComment, Surname, Firstname, ChildsAge, ChildsComment")
        End Sub
    End Class
End Class
