Imports System.Data.OleDb

''' <summary>
''' Typed DataSet of the EziDebit reports: the uploaded payments with their bank result, and the
''' children picked for an upload with their balance and upload amount.
''' </summary>
Partial Public Class dsEziPayments
    Inherits TypedDataSetBase

    ''' <summary>
    ''' Passes the two tables to the base constructor. EziReport is filled by EziReportTableAdapter
    ''' below; EziCustomersReport is filled row by row through its New and Add methods.
    ''' </summary>
    Public Sub New()
        MyBase.New("dsEziPayments", New EziReportDataTable, New EziCustomersReportDataTable)
    End Sub

    Public ReadOnly Property EziReport As EziReportDataTable
        Get
            Return CType(Tables("EziReport"), EziReportDataTable)
        End Get
    End Property
    Public ReadOnly Property EziCustomersReport As EziCustomersReportDataTable
        Get
            Return CType(Tables("EziCustomersReport"), EziCustomersReportDataTable)
        End Get
    End Property

    Public Class EziReportDataTable
        Inherits TypedDataTable(Of EziReportRow)
        Public Sub New()
            ' Only EziUploadDate is :Date. EziDebitDate and EziSettlementDate have no suffix, and
            ' the amount is :Decimal. The column names match the aliases in ReportSql, such as
            ' FamilyID and ChildID.
            MyBase.New("EziReport", "ID:Integer, EziPaymentReference, EziUploadDate:Date, EziPaymentAmount:Decimal, EziDebitDate, EziSettlementDate, EziPaymentStatus, " &
                       "EziBankFailedReason, EziKMStatus, EziPaymentMethod, FamilyReference, FamilyID:Integer, ChildID:Integer, GuardiansSurname, GuardiansFirstName, " &
                       "Surname, FirstName, ParentName, ChildName")
        End Sub
    End Class

    ''' <summary>
    ''' Typed row of EziReport. It has properties only for the text columns; ID, the dates and the
    ''' amount are read by column name.
    ''' </summary>
    Public Class EziReportRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property EziPaymentStatus As String
            Get
                Return GetValue(Of String)("EziPaymentStatus")
            End Get
            Set(value As String)
                Me("EziPaymentStatus") = value
            End Set
        End Property
        Public Property EziBankFailedReason As String
            Get
                Return GetValue(Of String)("EziBankFailedReason")
            End Get
            Set(value As String)
                Me("EziBankFailedReason") = value
            End Set
        End Property
        Public Property EziKMStatus As String
            Get
                Return GetValue(Of String)("EziKMStatus")
            End Get
            Set(value As String)
                Me("EziKMStatus") = value
            End Set
        End Property
        Public Property GuardiansSurname As String
            Get
                Return GetValue(Of String)("GuardiansSurname")
            End Get
            Set(value As String)
                Me("GuardiansSurname") = value
            End Set
        End Property
        Public Property GuardiansFirstName As String
            Get
                Return GetValue(Of String)("GuardiansFirstName")
            End Get
            Set(value As String)
                Me("GuardiansFirstName") = value
            End Set
        End Property
        ''' <summary>
        ''' Surname and FirstName are the child's, from the Children join. GuardiansSurname and
        ''' GuardiansFirstName come from the Families join.
        ''' </summary>
        Public Property Surname As String
            Get
                Return GetValue(Of String)("Surname")
            End Get
            Set(value As String)
                Me("Surname") = value
            End Set
        End Property
        Public Property FirstName As String
            Get
                Return GetValue(Of String)("FirstName")
            End Get
            Set(value As String)
                Me("FirstName") = value
            End Set
        End Property
        ''' <summary>
        ''' ReportSql selects no ParentName or ChildName column, so after a fill these hold nothing
        ''' until other code sets them.
        ''' </summary>
        Public Property ParentName As String
            Get
                Return GetValue(Of String)("ParentName")
            End Get
            Set(value As String)
                Me("ParentName") = value
            End Set
        End Property
        Public Property ChildName As String
            Get
                Return GetValue(Of String)("ChildName")
            End Get
            Set(value As String)
                Me("ChildName") = value
            End Set
        End Property
        ''' <summary>
        ''' The Is...Null checks cover columns that can be DBNull. EziPaymentStatus,
        ''' EziBankFailedReason and EziKMStatus can be empty on a payment. The guardian and child
        ''' names are null whenever the LEFT JOIN finds no matching family or child.
        ''' </summary>
        Public Function IsEziPaymentStatusNull() As Boolean
            Return IsNull("EziPaymentStatus")
        End Function
        Public Function IsEziBankFailedReasonNull() As Boolean
            Return IsNull("EziBankFailedReason")
        End Function
        Public Function IsEziKMStatusNull() As Boolean
            Return IsNull("EziKMStatus")
        End Function
        ''' <summary>
        ''' A payment whose FamilyGuid matches no family still appears in the fill, because the join
        ''' is LEFT, but with both guardian name columns null.
        ''' </summary>
        Public Function IsGuardiansSurnameNull() As Boolean
            Return IsNull("GuardiansSurname")
        End Function
        Public Function IsGuardiansFirstNameNull() As Boolean
            Return IsNull("GuardiansFirstName")
        End Function
        ''' <summary>
        ''' Likewise, a payment with no matching child keeps its row but has null Surname and
        ''' FirstName.
        ''' </summary>
        Public Function IsSurnameNull() As Boolean
            Return IsNull("Surname")
        End Function
        Public Function IsFirstNameNull() As Boolean
            Return IsNull("FirstName")
        End Function
    End Class

    Public Class EziCustomersReportDataTable
        Inherits TypedDataTable(Of EziCustomersReportRow)
        Public Sub New()
            ' Balance and UploadAmount are :Decimal. The three name columns have no suffix and are
            ' read as strings.
            MyBase.New("EziCustomersReport", "ChildName, GuardiansFirstName, GuardiansSurname, Balance:Decimal, UploadAmount:Decimal")
        End Sub
        ''' <summary>
        ''' Casts the row NewRow builds to EziCustomersReportRow; the cast throws if the built row
        ''' is of any other type.
        ''' </summary>
        Public Function NewEziCustomersReportRow() As EziCustomersReportRow
            Return CType(NewRow(), EziCustomersReportRow)
        End Function
        ''' <summary>
        ''' The row should come from NewEziCustomersReportRow on this table. Rows.Add rejects a row
        ''' already held by a table.
        ''' </summary>
        Public Sub AddEziCustomersReportRow(row As EziCustomersReportRow)
            Rows.Add(row)
        End Sub
    End Class

    Public Class EziCustomersReportRow
        Inherits TypedDataRow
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
        Public Property GuardiansFirstName As String
            Get
                Return GetValue(Of String)("GuardiansFirstName")
            End Get
            Set(value As String)
                Me("GuardiansFirstName") = value
            End Set
        End Property
        Public Property GuardiansSurname As String
            Get
                Return GetValue(Of String)("GuardiansSurname")
            End Get
            Set(value As String)
                Me("GuardiansSurname") = value
            End Set
        End Property
        Public Property Balance As Decimal
            Get
                Return GetValue(Of Decimal)("Balance")
            End Get
            Set(value As Decimal)
                Me("Balance") = value
            End Set
        End Property
        ''' <summary>
        ''' UploadAmount is stored apart from Balance and not derived from it here, so the two can
        ''' differ on a line.
        ''' </summary>
        Public Property UploadAmount As Decimal
            Get
                Return GetValue(Of Decimal)("UploadAmount")
            End Get
            Set(value As Decimal)
                Me("UploadAmount") = value
            End Set
        End Property
    End Class
End Class

Namespace dsEziPaymentsTableAdapters

    ''' <summary>The EziDebit payments uploaded from a date up to (not including) a date, with the
    ''' family and child each is for: all of them, the successful ones (status S) or the failed ones.</summary>
    Public Class EziReportTableAdapter
        Inherits TypedTableAdapter

        ''' <summary>
        ''' {0} is filled by String.Format with an extra condition, or with nothing. The two ?
        ''' placeholders are positional OLE DB parameters: the start date first, then the end date.
        ''' Rows sort by upload date, then guardian surname and first name, then child surname and
        ''' first name.
        ''' </summary>
        Private Const ReportSql As String =
            "SELECT EziPayment.ID, EziPayment.EziPaymentReference, EziPayment.EziUploadDate, EziPayment.EziPaymentAmount, EziPayment.EziDebitDate, " &
            "EziPayment.EziSettlementDate, EziPayment.EziPaymentStatus, EziPayment.EziBankFailedReason, EziPayment.EziKMStatus, EziPayment.EziPaymentMethod, " &
            "EziPayment.FamilyReference, Families.ID AS FamilyID, Children.ID AS ChildID, Families.GuardiansSurname, Families.GuardiansFirstName, Children.Surname, Children.FirstName " &
            "FROM (EziPayment LEFT JOIN Families ON EziPayment.FamilyGuid = Families.FamilyGUID) LEFT JOIN Children ON EziPayment.ChildGuid = Children.ChildrenGUID " &
            "WHERE EziPayment.EziUploadDate >= ? AND EziPayment.EziUploadDate < ?{0} " &
            "ORDER BY EziPayment.EziUploadDate, Families.GuardiansSurname, Families.GuardiansFirstName, Children.Surname, Children.FirstName"

        ''' <summary>
        ''' Inserts the status fragment into ReportSql and binds fromDate then toDate in placeholder
        ''' order. The range includes fromDate and excludes toDate: passing a Monday and the
        ''' following Monday covers Monday through Sunday, and an upload at midnight on the second
        ''' Monday is left out.
        ''' </summary>
        Private Function FillReport(dataTable As dsEziPayments.EziReportDataTable, fromDate As Date, toDate As Date, status As String) As Integer
            Return FillTable(dataTable, String.Format(ReportSql, status), Par(OleDbType.Date, fromDate), Par(OleDbType.Date, toDate))
        End Function

        Public Function FillAll(dataTable As dsEziPayments.EziReportDataTable, fromDate As Date, toDate As Date) As Integer
            ' An empty fragment leaves only the date range, so every payment in it is returned,
            ' including those whose status is null.
            Return FillReport(dataTable, fromDate, toDate, "")
        End Function

        Public Function FillSuccessful(dataTable As dsEziPayments.EziReportDataTable, fromDate As Date, toDate As Date) As Integer
            ' The fragment starts with a space because {0} follows the second ? directly. Without
            ' the space the SQL would read "?AND".
            Return FillReport(dataTable, fromDate, toDate, " AND EziPayment.EziPaymentStatus = 'S'")
        End Function

        Public Function FillUnSuccessful(dataTable As dsEziPayments.EziReportDataTable, fromDate As Date, toDate As Date) As Integer
            ' Under SQL comparison rules a null EziPaymentStatus is neither equal to nor different
            ' from 'S'. Such payments appear in neither this fill nor FillSuccessful, only in
            ' FillAll.
            Return FillReport(dataTable, fromDate, toDate, " AND EziPayment.EziPaymentStatus <> 'S'")
        End Function
    End Class
End Namespace
