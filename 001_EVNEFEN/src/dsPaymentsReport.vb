''' <summary>
''' Typed DataSet of the payment reports: payments and refunds with their totals per type, receipts,
''' surcharges and credits, the last payment of each child, the report's range and the centre.
''' </summary>
Partial Public Class dsPaymentsReport
    Inherits TypedDataSetBase

    ''' <summary>
    ''' The base gets the set name and one instance of each table. The typed properties below find
    ''' each table again by the name string its own constructor gives, so renaming a table means
    ''' changing both strings.
    ''' </summary>
    Public Sub New()
        MyBase.New("dsPaymentsReport", New dtCentreDetailsDataTable, New PaymentsDataTable, New PaymentSummaryDataTable, New ClassificationDataTable,
                   New ReportDataDataTable, New ReceiptsDataTable, New SurchargesDataTable, New LastPaymentActivityDataTable)
    End Sub

    ''' <summary>
    ''' If no table of this name is in Tables, the lookup yields Nothing and so does the property.
    ''' If the table found is of another class, CType throws InvalidCastException.
    ''' </summary>
    Public ReadOnly Property dtCentreDetails As dtCentreDetailsDataTable
        Get
            Return CType(Tables("dtCentreDetails"), dtCentreDetailsDataTable)
        End Get
    End Property
    Public ReadOnly Property Payments As PaymentsDataTable
        Get
            Return CType(Tables("Payments"), PaymentsDataTable)
        End Get
    End Property
    Public ReadOnly Property PaymentSummary As PaymentSummaryDataTable
        Get
            Return CType(Tables("PaymentSummary"), PaymentSummaryDataTable)
        End Get
    End Property
    Public ReadOnly Property Classification As ClassificationDataTable
        Get
            Return CType(Tables("Classification"), ClassificationDataTable)
        End Get
    End Property
    Public ReadOnly Property ReportData As ReportDataDataTable
        Get
            Return CType(Tables("ReportData"), ReportDataDataTable)
        End Get
    End Property
    Public ReadOnly Property Receipts As ReceiptsDataTable
        Get
            Return CType(Tables("Receipts"), ReceiptsDataTable)
        End Get
    End Property
    Public ReadOnly Property Surcharges As SurchargesDataTable
        Get
            Return CType(Tables("Surcharges"), SurchargesDataTable)
        End Get
    End Property
    Public ReadOnly Property LastPaymentActivity As LastPaymentActivityDataTable
        Get
            Return CType(Tables("LastPaymentActivity"), LastPaymentActivityDataTable)
        End Get
    End Property

    Public Class dtCentreDetailsDataTable
        Inherits TypedDataTable(Of DataRow)
        ''' <summary>
        ''' Its rows are plain DataRow, read through the indexer by column name. This class is
        ''' separate from the dsReports class of the same name, which has no ID column.
        ''' </summary>
        Public Sub New()
            MyBase.New("dtCentreDetails", "ID:Integer, DigitalSignature:Bytes, DigitalLogo:Bytes")
        End Sub
    End Class

    ''' <summary>The payments (P) and refunds (R), named by their type and bank.</summary>
    Public Class PaymentsDataTable
        Inherits TypedDataTable(Of PaymentsRow)
        Public Sub New()
            ' Amount is Decimal, PayDate Date, and PaymentTypeID and BankID Integer. The columns
            ' without a type suffix, such as YearWeek and PaymentType, are read and written as
            ' String by the row properties below.
            MyBase.New("Payments", "PayNo:Integer, YearWeek, PayDate:Date, Family, Amount:Decimal, PaymentTypeGuid, PaymentTypeID:Integer, BankID:Integer, Drawer, " &
                       "PaymentRefund, PaymentType, Bank, GroupField")
        End Sub
    End Class

    ''' <summary>
    ''' Only some columns have typed properties. PayNo, Family and Drawer have none and are read and
    ''' written through the indexer by name.
    ''' </summary>
    Public Class PaymentsRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        ''' <summary>
        ''' Each property reaches its cell by a column-name string. A misspelt name compiles, and
        ''' the DataRow indexer throws ArgumentException only when the property is used.
        ''' </summary>
        Public Property YearWeek As String
            Get
                Return GetValue(Of String)("YearWeek")
            End Get
            Set(value As String)
                Me("YearWeek") = value
            End Set
        End Property
        ''' <summary>
        ''' The setter takes a Date, which cannot carry DBNull. To clear the cell, assign
        ''' DBNull.Value through the indexer instead.
        ''' </summary>
        Public Property PayDate As Date
            Get
                Return GetValue(Of Date)("PayDate")
            End Get
            Set(value As Date)
                Me("PayDate") = value
            End Set
        End Property
        ''' <summary>
        ''' A Decimal setter cannot write DBNull, so an empty amount and a zero amount look
        ''' different only through IsAmountNull.
        ''' </summary>
        Public Property Amount As Decimal
            Get
                Return GetValue(Of Decimal)("Amount")
            End Get
            Set(value As Decimal)
                Me("Amount") = value
            End Set
        End Property
        Public Property PaymentTypeGuid As String
            Get
                Return GetValue(Of String)("PaymentTypeGuid")
            End Get
            Set(value As String)
                Me("PaymentTypeGuid") = value
            End Set
        End Property
        ''' <summary>
        ''' PaymentTypeID and PaymentTypeGuid are kept side by side. Nothing in this class keeps the
        ''' two consistent with each other.
        ''' </summary>
        Public Property PaymentTypeID As Integer
            Get
                Return GetValue(Of Integer)("PaymentTypeID")
            End Get
            Set(value As Integer)
                Me("PaymentTypeID") = value
            End Set
        End Property
        ''' <summary>
        ''' Like Amount, an empty BankID can only be told apart through IsBankIDNull, because the
        ''' Integer setter cannot write DBNull.
        ''' </summary>
        Public Property BankID As Integer
            Get
                Return GetValue(Of Integer)("BankID")
            End Get
            Set(value As Integer)
                Me("BankID") = value
            End Set
        End Property
        Public Property PaymentRefund As String
            Get
                Return GetValue(Of String)("PaymentRefund")
            End Get
            Set(value As String)
                Me("PaymentRefund") = value
            End Set
        End Property
        Public Property PaymentType As String
            Get
                Return GetValue(Of String)("PaymentType")
            End Get
            Set(value As String)
                Me("PaymentType") = value
            End Set
        End Property
        Public Property Bank As String
            Get
                Return GetValue(Of String)("Bank")
            End Get
            Set(value As String)
                Me("Bank") = value
            End Set
        End Property
        Public Property GroupField As String
            Get
                Return GetValue(Of String)("GroupField")
            End Get
            Set(value As String)
                Me("GroupField") = value
            End Set
        End Property
        ''' <summary>
        ''' Tests the cell for DBNull, so a caller can branch before reading the typed Amount.
        ''' </summary>
        Public Function IsAmountNull() As Boolean
            Return IsNull("Amount")
        End Function
        ''' <summary>
        ''' Tests BankID for DBNull before a caller reads it as Integer.
        ''' </summary>
        Public Function IsBankIDNull() As Boolean
            Return IsNull("BankID")
        End Function
    End Class

    ''' <summary>The total of each payment, refund, surcharge or credit type.</summary>
    Public Class PaymentSummaryDataTable
        Inherits TypedDataTable(Of PaymentSummaryRow)
        Public Sub New()
            ' Holds just two columns: a type's text and its Decimal total. Unlike Payments, the
            ' table has its own row factory and add method for building rows in code.
            MyBase.New("PaymentSummary", "PaymentType, Amount:Decimal")
        End Sub
        Public Function NewPaymentSummaryRow() As PaymentSummaryRow
            ' NewRow gives a detached row with this table's columns. CType throws
            ' InvalidCastException if that row is not a PaymentSummaryRow.
            Return CType(NewRow(), PaymentSummaryRow)
        End Function
        Public Sub AddPaymentSummaryRow(row As PaymentSummaryRow)
            ' Only after this call does the row count in Rows. Rows.Add throws ArgumentException
            ' if the row already belongs to this table or to another one.
            Rows.Add(row)
        End Sub
    End Class

    Public Class PaymentSummaryRow
        Inherits TypedDataRow
        ''' <summary>
        ''' The constructor is Friend and DataRowBuilder has no public constructor, so rows come
        ''' from the table, for example through NewPaymentSummaryRow.
        ''' </summary>
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property PaymentType As String
            Get
                Return GetValue(Of String)("PaymentType")
            End Get
            Set(value As String)
                Me("PaymentType") = value
            End Set
        End Property
        Public Property Amount As Decimal
            Get
                Return GetValue(Of Decimal)("Amount")
            End Get
            Set(value As Decimal)
                Me("Amount") = value
            End Set
        End Property
    End Class

    Public Class ClassificationDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' Its rows are plain DataRow. IncludesGST is the only Boolean and ID the only Integer;
            ' the other columns are untyped. This table differs from dsReportListings'
            ' Classifications, which has Name and TypeID instead.
            MyBase.New("Classification", "ID:Integer, ClassificationsGuid, Description, IncludesGST:Boolean")
        End Sub
    End Class

    ''' <summary>The one row of range labels printed on the report.</summary>
    Public Class ReportDataDataTable
        Inherits TypedDataTable(Of ReportDataRow)
        Public Sub New()
            ' All four columns are untyped and exposed as String, so FromDate and ToDate hold text
            ' for printing, not Date values.
            MyBase.New("ReportData", "FromYW, ToYW, FromDate, ToDate")
        End Sub
        Public Function NewReportDataRow() As ReportDataRow
            ' The row is detached until AddReportDataRow. Setting its four labels before or after
            ' the add works the same way.
            Return CType(NewRow(), ReportDataRow)
        End Function
        Public Sub AddReportDataRow(row As ReportDataRow)
            ' Nothing here keeps the table to one row. A second call adds a second row.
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
        ''' FromDate is a String property. A Date assigned to it is converted by Visual Basic's
        ''' implicit conversion, so the text depends on the current culture.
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

    Public Class ReceiptsDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' Its rows are plain DataRow, reached by column name. ReceiptNo, ReceiptDate,
            ' TotalAmount and ChildAmount are typed; the names, description and comments are not.
            MyBase.New("Receipts", "ReceiptNo:Integer, ReceiptDate:Date, TotalAmount:Decimal, FamilyName, ChildsName, PaymentDescription, ChildAmount:Decimal, Comments")
        End Sub
    End Class

    ''' <summary>The surcharges (S) and credits (C), named by their type.</summary>
    Public Class SurchargesDataTable
        Inherits TypedDataTable(Of SurchargesRow)
        Public Sub New()
            ' EntryType and SurchargeCreditTypeID are Integer, and Amount and GST are Decimal. The
            ' remaining columns are exposed as String by SurchargesRow.
            MyBase.New("Surcharges", "Surname, Firstname, Amount:Decimal, Comments, YearWeek, PayDate:Date, SurchargeCreditTypeGuid, SurchargeCreditTypeID:Integer, " &
                       "EntryType:Integer, SurchargeCreditType, SurchargeCredit, GST:Decimal, GroupField")
        End Sub
    End Class

    ''' <summary>
    ''' Surname, Firstname and Comments have no typed property and go through the indexer.
    ''' </summary>
    Public Class SurchargesRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property Amount As Decimal
            Get
                Return GetValue(Of Decimal)("Amount")
            End Get
            Set(value As Decimal)
                Me("Amount") = value
            End Set
        End Property
        Public Property YearWeek As String
            Get
                Return GetValue(Of String)("YearWeek")
            End Get
            Set(value As String)
                Me("YearWeek") = value
            End Set
        End Property
        Public Property PayDate As Date
            Get
                Return GetValue(Of Date)("PayDate")
            End Get
            Set(value As Date)
                Me("PayDate") = value
            End Set
        End Property
        ''' <summary>
        ''' SurchargeCreditTypeGuid and SurchargeCreditTypeID are separate columns. Setting one does
        ''' not change the other.
        ''' </summary>
        Public Property SurchargeCreditTypeGuid As String
            Get
                Return GetValue(Of String)("SurchargeCreditTypeGuid")
            End Get
            Set(value As String)
                Me("SurchargeCreditTypeGuid") = value
            End Set
        End Property
        Public Property SurchargeCreditTypeID As Integer
            Get
                Return GetValue(Of Integer)("SurchargeCreditTypeID")
            End Get
            Set(value As Integer)
                Me("SurchargeCreditTypeID") = value
            End Set
        End Property
        ''' <summary>
        ''' EntryType is an Integer column. Its values are whatever the filler puts in, and this
        ''' class gives them no meaning.
        ''' </summary>
        Public Property EntryType As Integer
            Get
                Return GetValue(Of Integer)("EntryType")
            End Get
            Set(value As Integer)
                Me("EntryType") = value
            End Set
        End Property
        Public Property SurchargeCreditType As String
            Get
                Return GetValue(Of String)("SurchargeCreditType")
            End Get
            Set(value As String)
                Me("SurchargeCreditType") = value
            End Set
        End Property
        Public Property SurchargeCredit As String
            Get
                Return GetValue(Of String)("SurchargeCredit")
            End Get
            Set(value As String)
                Me("SurchargeCredit") = value
            End Set
        End Property
        ''' <summary>
        ''' GST has no null test, unlike Amount. A row whose GST cell holds DBNull reaches this
        ''' getter directly.
        ''' </summary>
        Public Property GST As Decimal
            Get
                Return GetValue(Of Decimal)("GST")
            End Get
            Set(value As Decimal)
                Me("GST") = value
            End Set
        End Property
        Public Property GroupField As String
            Get
                Return GetValue(Of String)("GroupField")
            End Get
            Set(value As String)
                Me("GroupField") = value
            End Set
        End Property
        Public Function IsAmountNull() As Boolean
            ' Tests Amount for DBNull, since the Decimal setter cannot write one and the getter
            ' returns a Decimal.
            Return IsNull("Amount")
        End Function
    End Class

    ''' <summary>Children with an amount outstanding and no payment for a number of days.</summary>
    Public Class LastPaymentActivityDataTable
        Inherits TypedDataTable(Of LastPaymentActivityRow)
        Public Sub New()
            ' None of the nine columns has a type suffix. LastPaymentDate, LastPaymentAmount and
            ' AmountOutstanding are therefore not declared as Date or Decimal here, unlike PayDate
            ' and Amount in Payments.
            MyBase.New("LastPaymentActivity", "ChildsName, FamilyName, Phone1, Phone2, LastPaymentDate, LastPaymentAmount, LastPaymentType, AmountOutstanding, LastAttendanceDate")
        End Sub
        Public Function NewLastPaymentActivityRow() As LastPaymentActivityRow
            ' CType throws InvalidCastException if NewRow gives a row of any class other than
            ' LastPaymentActivityRow.
            Return CType(NewRow(), LastPaymentActivityRow)
        End Function
        Public Sub AddLastPaymentActivityRow(row As LastPaymentActivityRow)
            ' Rows.Add throws ArgumentException for a row already in this table or in another
            ' table.
            Rows.Add(row)
        End Sub
    End Class

    ''' <summary>
    ''' The row class declares no properties. Every column is read and written through the indexer
    ''' by name.
    ''' </summary>
    Public Class LastPaymentActivityRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class
