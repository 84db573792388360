''' <summary>
''' Typed DataSet of the end of week and financial summary reports: one line per child (or per
''' week) with fees, CCB, CCR, JET, surcharges, payments and balances, the report's range and the
''' centre.
''' </summary>
Partial Public Class dsEOW
    Inherits TypedDataSetBase

    ''' <summary>
    ''' Hands the three tables to the base constructor. Data holds the report lines, ReportData the
    ''' range shown in the heading, and dtCentreDetails the centre.
    ''' </summary>
    Public Sub New()
        MyBase.New("dsEOW", New DataDataTable, New ReportDataDataTable, New dtCentreDetailsDataTable)
    End Sub

    Public ReadOnly Property Data As DataDataTable
        Get
            Return CType(Tables("Data"), DataDataTable)
        End Get
    End Property
    Public ReadOnly Property ReportData As ReportDataDataTable
        Get
            Return CType(Tables("ReportData"), ReportDataDataTable)
        End Get
    End Property
    ''' <summary>
    ''' Shares its name with dsCCSFinancialReports' centre table but holds an integer ID column
    ''' instead of CentreName. Code moving between the two datasets cannot read the same column.
    ''' </summary>
    Public ReadOnly Property dtCentreDetails As dtCentreDetailsDataTable
        Get
            Return CType(Tables("dtCentreDetails"), dtCentreDetailsDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Its rows are the nested dsEOW.DataRow class. Inside dsEOW the bare name DataRow means that
    ''' class, not System.Data.DataRow.
    ''' </summary>
    Public Class DataDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' Money columns are :Decimal and Hide is :Boolean. ChildName and YearWeek have no
            ' suffix and are read as strings. A report line can be per child or per week, so
            ' either ChildName or YearWeek may be the identifying column.
            MyBase.New("Data", "ChildName, YearWeek, OpeningBalance:Decimal, Fees:Decimal, CCB:Decimal, SpecialCCB:Decimal, CCR:Decimal, Jet:Decimal, " &
                       "Surcharge:Decimal, Paid:Decimal, WeekBalance:Decimal, Due:Decimal, Hide:Boolean")
        End Sub
        ''' <summary>
        ''' Casts whatever NewRow builds to the report row type. CType throws InvalidCastException
        ''' if the built row is of any other type.
        ''' </summary>
        Public Function NewDataRow() As DataRow
            Return CType(NewRow(), DataRow)
        End Function
        ''' <summary>
        ''' The row should come from NewDataRow on this same table. DataRowCollection.Add throws
        ''' ArgumentException for a row already in a table or belonging to another table.
        ''' </summary>
        Public Sub AddDataRow(row As DataRow)
            Rows.Add(row)
        End Sub
    End Class

    ''' <summary>A line of the report (the designer names the row of table Data so).</summary>
    Public Class DataRow
        Inherits TypedDataRow
        ''' <summary>
        ''' Friend, so rows come only from the table's row creation through the DataRowBuilder,
        ''' never from outside the assembly.
        ''' </summary>
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property ChildName As String
            Get
                Return GetValue(Of String)("ChildName")
            End Get
            Set(value As String)
                Me("ChildName") = value
            End Set
        End Property
        ''' <summary>
        ''' YearWeek is kept as text, so comparing or sorting weeks compares characters rather than
        ''' numbers.
        ''' </summary>
        Public Property YearWeek As String
            Get
                Return GetValue(Of String)("YearWeek")
            End Get
            Set(value As String)
                Me("YearWeek") = value
            End Set
        End Property
        Public Property OpeningBalance As Decimal
            Get
                Return GetValue(Of Decimal)("OpeningBalance")
            End Get
            Set(value As Decimal)
                Me("OpeningBalance") = value
            End Set
        End Property
        Public Property Fees As Decimal
            Get
                Return GetValue(Of Decimal)("Fees")
            End Get
            Set(value As Decimal)
                Me("Fees") = value
            End Set
        End Property
        ''' <summary>
        ''' CCB and SpecialCCB are separate columns, so a line can carry both amounts side by side.
        ''' This row does not add them together.
        ''' </summary>
        Public Property CCB As Decimal
            Get
                Return GetValue(Of Decimal)("CCB")
            End Get
            Set(value As Decimal)
                Me("CCB") = value
            End Set
        End Property
        Public Property SpecialCCB As Decimal
            Get
                Return GetValue(Of Decimal)("SpecialCCB")
            End Get
            Set(value As Decimal)
                Me("SpecialCCB") = value
            End Set
        End Property
        Public Property CCR As Decimal
            Get
                Return GetValue(Of Decimal)("CCR")
            End Get
            Set(value As Decimal)
                Me("CCR") = value
            End Set
        End Property
        Public Property Jet As Decimal
            Get
                Return GetValue(Of Decimal)("Jet")
            End Get
            Set(value As Decimal)
                Me("Jet") = value
            End Set
        End Property
        Public Property Surcharge As Decimal
            Get
                Return GetValue(Of Decimal)("Surcharge")
            End Get
            Set(value As Decimal)
                Me("Surcharge") = value
            End Set
        End Property
        Public Property Paid As Decimal
            Get
                Return GetValue(Of Decimal)("Paid")
            End Get
            Set(value As Decimal)
                Me("Paid") = value
            End Set
        End Property
        ''' <summary>
        ''' WeekBalance and Due are stored as given. Nothing here derives them from OpeningBalance,
        ''' Fees, CCB, CCR, Jet, Surcharge or Paid.
        ''' </summary>
        Public Property WeekBalance As Decimal
            Get
                Return GetValue(Of Decimal)("WeekBalance")
            End Get
            Set(value As Decimal)
                Me("WeekBalance") = value
            End Set
        End Property
        Public Property Due As Decimal
            Get
                Return GetValue(Of Decimal)("Due")
            End Get
            Set(value As Decimal)
                Me("Due") = value
            End Set
        End Property
        ''' <summary>
        ''' A stored flag. Nothing in this class reads it, so what it hides is decided by the code
        ''' that fills or prints the report.
        ''' </summary>
        Public Property Hide As Boolean
            Get
                Return GetValue(Of Boolean)("Hide")
            End Get
            Set(value As Boolean)
                Me("Hide") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the range the report covers. All four columns have no type suffix, so the dates are
    ''' stored as text already formatted by the caller.
    ''' </summary>
    Public Class ReportDataDataTable
        Inherits TypedDataTable(Of ReportDataRow)
        Public Sub New()
            MyBase.New("ReportData", "FromYW, ToYW, FromDate, ToDate")
        End Sub
        ''' <summary>
        ''' Same cast as NewDataRow: it throws if NewRow builds a row of another type.
        ''' </summary>
        Public Function NewReportDataRow() As ReportDataRow
            Return CType(NewRow(), ReportDataRow)
        End Function
        ''' <summary>
        ''' The row should come from NewReportDataRow on this table. Rows.Add rejects a row already
        ''' in a table.
        ''' </summary>
        Public Sub AddReportDataRow(row As ReportDataRow)
            Rows.Add(row)
        End Sub
    End Class

    Public Class ReportDataRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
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
        ''' FromDate and ToDate are strings, not Date values, so no date arithmetic or validation
        ''' happens on them here.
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

    ''' <summary>
    ''' Spells out System.Data.DataRow because the bare name DataRow inside dsEOW means the nested
    ''' report row. Without the qualifier, this table would be typed by the report row.
    ''' </summary>
    Public Class dtCentreDetailsDataTable
        Inherits TypedDataTable(Of System.Data.DataRow)
        Public Sub New()
            ' Holds only an integer ID, unlike the CentreName column of the centre table in
            ' dsCCSFinancialReports.
            MyBase.New("dtCentreDetails", "ID:Integer")
        End Sub
    End Class
End Class
