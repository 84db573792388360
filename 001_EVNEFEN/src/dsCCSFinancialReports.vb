''' <summary>
''' Typed DataSet of the CCS end of week report: one line per child with the opening balance, fees,
''' fee relief, surcharges, excursions, payments, third-party amounts and amount due.
''' </summary>
Partial Public Class dsCCSFinancialReports
    Inherits TypedDataSetBase

    ''' <summary>
    ''' Passes the report table and the centre details table to the base constructor. The properties
    ''' below find each table again by the name its own constructor gives, so renaming a table means
    ''' changing both strings.
    ''' </summary>
    Public Sub New()
        MyBase.New("dsCCSFinancialReports", New dtEndOfWeekReportDataTable, New dtCentreDetailsDataTable)
    End Sub

    ''' <summary>
    ''' Looks the table up by the name "dtEndOfWeekReport" set in dtEndOfWeekReportDataTable's
    ''' constructor, then casts it to the typed table so callers get the typed rows.
    ''' </summary>
    Public ReadOnly Property dtEndOfWeekReport As dtEndOfWeekReportDataTable
        Get
            Return CType(Tables("dtEndOfWeekReport"), dtEndOfWeekReportDataTable)
        End Get
    End Property
    ''' <summary>
    ''' This centre table has only a CentreName column. Its rows are plain DataRow, so report code
    ''' reads the name by column rather than through a typed property.
    ''' </summary>
    Public ReadOnly Property dtCentreDetails As dtCentreDetailsDataTable
        Get
            Return CType(Tables("dtCentreDetails"), dtCentreDetailsDataTable)
        End Get
    End Property

    Public Class dtEndOfWeekReportDataTable
        Inherits TypedDataTable(Of dtEndOfWeekReportRow)
        Public Sub New()
            ' Each column is a name with an optional :Type suffix. The eight money columns carry
            ' :Decimal to match the Decimal properties of dtEndOfWeekReportRow. ChildsName has no
            ' suffix and its property reads it as a String.
            MyBase.New("dtEndOfWeekReport", "ChildsName, OpeningBalance:Decimal, Fees:Decimal, FeeRelief:Decimal, Surcharges:Decimal, Excursions:Decimal, " &
                       "Payments:Decimal, ThirdParty:Decimal, AmountDue:Decimal")
        End Sub
    End Class

    ''' <summary>
    ''' Typed row of dtEndOfWeekReport. Each property reads and writes the column with its own name,
    ''' so a renamed column must be renamed both here and in the table constructor's list.
    ''' </summary>
    Public Class dtEndOfWeekReportRow
        Inherits TypedDataRow
        ''' <summary>
        ''' Friend, so the row is built from the DataRowBuilder that DataTable row creation passes
        ''' in, not by outside callers.
        ''' </summary>
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property ChildsName As String
            Get
                Return GetValue(Of String)("ChildsName")
            End Get
            Set(value As String)
                Me("ChildsName") = value
            End Set
        End Property
        ''' <summary>
        ''' OpeningBalance, and the money columns after it, are plain stored values. Nothing in this
        ''' row computes one from another.
        ''' </summary>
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
        Public Property FeeRelief As Decimal
            Get
                Return GetValue(Of Decimal)("FeeRelief")
            End Get
            Set(value As Decimal)
                Me("FeeRelief") = value
            End Set
        End Property
        Public Property Surcharges As Decimal
            Get
                Return GetValue(Of Decimal)("Surcharges")
            End Get
            Set(value As Decimal)
                Me("Surcharges") = value
            End Set
        End Property
        Public Property Excursions As Decimal
            Get
                Return GetValue(Of Decimal)("Excursions")
            End Get
            Set(value As Decimal)
                Me("Excursions") = value
            End Set
        End Property
        Public Property Payments As Decimal
            Get
                Return GetValue(Of Decimal)("Payments")
            End Get
            Set(value As Decimal)
                Me("Payments") = value
            End Set
        End Property
        Public Property ThirdParty As Decimal
            Get
                Return GetValue(Of Decimal)("ThirdParty")
            End Get
            Set(value As Decimal)
                Me("ThirdParty") = value
            End Set
        End Property
        ''' <summary>
        ''' AmountDue is set as given, not derived here from the balance, fees, relief, surcharges,
        ''' excursions, payments or third-party amounts, so whoever fills the row must set it.
        ''' </summary>
        Public Property AmountDue As Decimal
            Get
                Return GetValue(Of Decimal)("AmountDue")
            End Get
            Set(value As Decimal)
                Me("AmountDue") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Typed as plain DataRow because this file has no nested row class for it. Its single
    ''' CentreName column is read by name.
    ''' </summary>
    Public Class dtCentreDetailsDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            MyBase.New("dtCentreDetails", "CentreName")
        End Sub
    End Class
End Class
