Imports System.Data.OleDb

''' <summary>
''' Typed DataSet of the summary family statement: the statement's transactions, one heading row per
''' child (address, opening balance, bond, absences), one summary row per child and week, and the
''' centre's details.
''' </summary>
Partial Public Class FamilyStatementSummary
    Inherits TypedDataSetBase

    ''' <summary>
    ''' Passes the dataset name and one new instance of each of the four tables to the base; each
    ''' table's name string is fixed in its own constructor, and the accessors below rely on it.
    ''' </summary>
    Public Sub New()
        MyBase.New("FamilyStatementSummary", New dtFamilyStatementTransDataTable, New dtFamilyStatementLargeDataTable, New dtFamilyStatementSummaryDataTable, New dtCentreDetailsDataTable)
    End Sub

    ''' <summary>
    ''' Each accessor looks up a table by the same string its constructor passes to the base, so the
    ''' two strings must stay equal. The cast throws InvalidCastException if a table of another type
    ''' is stored under that name.
    ''' </summary>
    Public ReadOnly Property dtFamilyStatementTrans As dtFamilyStatementTransDataTable
        Get
            Return CType(Tables("dtFamilyStatementTrans"), dtFamilyStatementTransDataTable)
        End Get
    End Property
    Public ReadOnly Property dtFamilyStatementLarge As dtFamilyStatementLargeDataTable
        Get
            Return CType(Tables("dtFamilyStatementLarge"), dtFamilyStatementLargeDataTable)
        End Get
    End Property
    Public ReadOnly Property dtFamilyStatementSummary As dtFamilyStatementSummaryDataTable
        Get
            Return CType(Tables("dtFamilyStatementSummary"), dtFamilyStatementSummaryDataTable)
        End Get
    End Property
    ''' <summary>
    ''' Centre details table, typed only at the table level; its rows are plain DataRow objects.
    ''' </summary>
    Public ReadOnly Property dtCentreDetails As dtCentreDetailsDataTable
        Get
            Return CType(Tables("dtCentreDetails"), dtCentreDetailsDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Holds one row per transaction returned by FillByFamilyID. Its columns up to SessionType
    ''' match the query's output columns one for one and in order. Every String property of the row
    ''' class reads a column listed without a type suffix.
    ''' </summary>
    Public Class dtFamilyStatementTransDataTable
        Inherits TypedDataTable(Of dtFamilyStatementTransRow)
        Public Sub New()
            ' Several columns, such as PartnersFirstname, Email, TransDate, CCBAmount, Surcharge
            ' and YTD, have no property on the row class and are read by column name.
            MyBase.New("dtFamilyStatementTrans", "ID:Integer, GuardiansTitle, GuardiansFirstName, GuardiansSurname, GuardiansStreet, PartnersFirstname, PartnersSurname, " &
                       "InvoiceTo, BPayReferenceNumber, Email, Email2, IncludeEmail1:Boolean, IncludeEmail2:Boolean, Address2, Suburb, State, PostCode, " &
                       "SessionName, ChildsName, YearWeek, TransDate:Date, Hours:Decimal, Amount:Decimal, CCBAmount:Decimal, Surcharge:Decimal, " &
                       "CHILDID:Integer, FamilyID:Integer, EntryType:Integer, EntryID:Integer, Description, EnrolmentID, Absent:Boolean, YTD:Integer, " &
                       "ExcursionCost:Decimal, SessionType, FeesPlusGenerated")
        End Sub
    End Class

    ''' <summary>
    ''' Typed view over one transaction row. Each property reads through GetValue with its column
    ''' name and writes through the row indexer. A renamed column must therefore change in the table
    ''' spec, the property and the query alias together.
    ''' </summary>
    Public Class dtFamilyStatementTransRow
        Inherits TypedDataRow
        ''' <summary>
        ''' Friend and taking a DataRowBuilder, so rows are made by the table when it creates a new
        ''' row, not constructed directly by callers.
        ''' </summary>
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        ''' <summary>
        ''' Filled from Families.ID. Since the join matches Children.FamilyID to Families.ID, it
        ''' always equals FamilyID on a row filled by FillByFamilyID, and it does not identify the
        ''' transaction.
        ''' </summary>
        Public Property ID As Integer
            Get
                Return GetValue(Of Integer)("ID")
            End Get
            Set(value As Integer)
                Me("ID") = value
            End Set
        End Property
        ''' <summary>
        ''' The title, first name and surname are also stored joined as InvoiceTo, so setting one of
        ''' these properties does not update InvoiceTo.
        ''' </summary>
        Public Property GuardiansTitle As String
            Get
                Return GetValue(Of String)("GuardiansTitle")
            End Get
            Set(value As String)
                Me("GuardiansTitle") = value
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
        Public Property GuardiansStreet As String
            Get
                Return GetValue(Of String)("GuardiansStreet")
            End Get
            Set(value As String)
                Me("GuardiansStreet") = value
            End Set
        End Property
        ''' <summary>
        ''' Assembled in the query as title, first name and surname joined by single spaces, so
        ''' 'Mr', 'A' and 'B' give 'Mr A B'.
        ''' </summary>
        Public Property InvoiceTo As String
            Get
                Return GetValue(Of String)("InvoiceTo")
            End Get
            Set(value As String)
                Me("InvoiceTo") = value
            End Set
        End Property
        Public Property BPayReferenceNumber As String
            Get
                Return GetValue(Of String)("BPayReferenceNumber")
            End Get
            Set(value As String)
                Me("BPayReferenceNumber") = value
            End Set
        End Property
        ''' <summary>
        ''' Assembled in the query from the suburb name, state and postcode of the joined
        ''' Classifications row, separated by spaces.
        ''' </summary>
        Public Property Address2 As String
            Get
                Return GetValue(Of String)("Address2")
            End Get
            Set(value As String)
                Me("Address2") = value
            End Set
        End Property
        ''' <summary>
        ''' Surname comes first: a child with surname 'B' and first name 'A' appears as 'B A'.
        ''' </summary>
        Public Property ChildsName As String
            Get
                Return GetValue(Of String)("ChildsName")
            End Get
            Set(value As String)
                Me("ChildsName") = value
            End Set
        End Property
        Public Property Hours As Decimal
            Get
                Return GetValue(Of Decimal)("Hours")
            End Get
            Set(value As Decimal)
                Me("Hours") = value
            End Set
        End Property
        ''' <summary>
        ''' Transaction amount; rows whose EntryType is 15 and whose Amount renders as 0 never reach
        ''' this table, because the query drops them.
        ''' </summary>
        Public Property Amount As Decimal
            Get
                Return GetValue(Of Decimal)("Amount")
            End Get
            Set(value As Decimal)
                Me("Amount") = value
            End Set
        End Property
        ''' <summary>
        ''' Holds Children.ID, so all transactions of one child share this value; the same column
        ''' name appears in the heading and weekly summary tables.
        ''' </summary>
        Public Property CHILDID As Integer
            Get
                Return GetValue(Of Integer)("CHILDID")
            End Get
            Set(value As Integer)
                Me("CHILDID") = value
            End Set
        End Property
        Public Property FamilyID As Integer
            Get
                Return GetValue(Of Integer)("FamilyID")
            End Get
            Set(value As Integer)
                Me("FamilyID") = value
            End Set
        End Property
        ''' <summary>
        ''' The query filters read this column concatenated as text. EntryType followed by
        ''' FeeGenerated must not give '20', and EntryType, a space and Amount must not give '15 0'.
        ''' For example, 2 with 0 gives '20' and is dropped, while 2 with 1 gives '21' and stays.
        ''' EntryType 15 with Amount 0 is dropped, while 15 with 12.5 stays.
        ''' </summary>
        Public Property EntryType As Integer
            Get
                Return GetValue(Of Integer)("EntryType")
            End Get
            Set(value As Integer)
                Me("EntryType") = value
            End Set
        End Property
        Public Property EntryID As Integer
            Get
                Return GetValue(Of Integer)("EntryID")
            End Get
            Set(value As Integer)
                Me("EntryID") = value
            End Set
        End Property
        Public Property Description As String
            Get
                Return GetValue(Of String)("Description")
            End Get
            Set(value As String)
                Me("Description") = value
            End Set
        End Property
        ''' <summary>
        ''' Taken straight from Transactions.Absent; the query does not filter out absent rows.
        ''' </summary>
        Public Property Absent As Boolean
            Get
                Return GetValue(Of Boolean)("Absent")
            End Get
            Set(value As Boolean)
                Me("Absent") = value
            End Set
        End Property
        ''' <summary>
        ''' A separate column from Amount; the query does not add it into Amount.
        ''' </summary>
        Public Property ExcursionCost As Decimal
            Get
                Return GetValue(Of Decimal)("ExcursionCost")
            End Get
            Set(value As Decimal)
                Me("ExcursionCost") = value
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
        ''' <summary>
        ''' Call before reading InvoiceTo when the stored value may be null, since the getter goes
        ''' straight through GetValue.
        ''' </summary>
        Public Function IsInvoiceToNull() As Boolean
            Return IsNull("InvoiceTo")
        End Function
        Public Function IsBPayReferenceNumberNull() As Boolean
            Return IsNull("BPayReferenceNumber")
        End Function
        Public Function IsAddress2Null() As Boolean
            Return IsNull("Address2")
        End Function
        Public Function IsDescriptionNull() As Boolean
            Return IsNull("Description")
        End Function
    End Class

    ''' <summary>One heading row per child.</summary>
    Public Class dtFamilyStatementLargeDataTable
        Inherits TypedDataTable(Of dtFamilyStatementLargeRow)
        ''' <summary>
        ''' Shares the family and address columns of the transaction table and adds AbsenceTxt,
        ''' OpeningBalance and Bond.
        ''' </summary>
        Public Sub New()
            MyBase.New("dtFamilyStatementLarge", "ID:Integer, CHILDID:Integer, FamilyID:Integer, GuardiansTitle, GuardiansFirstName, GuardiansSurname, GuardiansStreet, " &
                       "InvoiceTo, BPayReferenceNumber, Address2, Suburb, State, PostCode, ChildsName, Description, Email, Email2, " &
                       "IncludeEmail1:Boolean, IncludeEmail2:Boolean, AbsenceTxt, OpeningBalance:Decimal, Bond:Decimal")
        End Sub
    End Class

    ''' <summary>
    ''' Typed row for a child's heading. Unlike the transaction row, it exposes every column of its
    ''' table as a property, but it has no Is...Null helpers.
    ''' </summary>
    Public Class dtFamilyStatementLargeRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property ID As Integer
            Get
                Return GetValue(Of Integer)("ID")
            End Get
            Set(value As Integer)
                Me("ID") = value
            End Set
        End Property
        ''' <summary>
        ''' Keyed per child, so a family with two children has two heading rows sharing one
        ''' FamilyID.
        ''' </summary>
        Public Property CHILDID As Integer
            Get
                Return GetValue(Of Integer)("CHILDID")
            End Get
            Set(value As Integer)
                Me("CHILDID") = value
            End Set
        End Property
        Public Property FamilyID As Integer
            Get
                Return GetValue(Of Integer)("FamilyID")
            End Get
            Set(value As Integer)
                Me("FamilyID") = value
            End Set
        End Property
        Public Property GuardiansTitle As String
            Get
                Return GetValue(Of String)("GuardiansTitle")
            End Get
            Set(value As String)
                Me("GuardiansTitle") = value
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
        Public Property GuardiansStreet As String
            Get
                Return GetValue(Of String)("GuardiansStreet")
            End Get
            Set(value As String)
                Me("GuardiansStreet") = value
            End Set
        End Property
        Public Property InvoiceTo As String
            Get
                Return GetValue(Of String)("InvoiceTo")
            End Get
            Set(value As String)
                Me("InvoiceTo") = value
            End Set
        End Property
        Public Property BPayReferenceNumber As String
            Get
                Return GetValue(Of String)("BPayReferenceNumber")
            End Get
            Set(value As String)
                Me("BPayReferenceNumber") = value
            End Set
        End Property
        Public Property Address2 As String
            Get
                Return GetValue(Of String)("Address2")
            End Get
            Set(value As String)
                Me("Address2") = value
            End Set
        End Property
        ''' <summary>
        ''' In the transaction query, Address2 is built from the same three values that are held
        ''' here separately as Suburb, State and PostCode.
        ''' </summary>
        Public Property Suburb As String
            Get
                Return GetValue(Of String)("Suburb")
            End Get
            Set(value As String)
                Me("Suburb") = value
            End Set
        End Property
        Public Property State As String
            Get
                Return GetValue(Of String)("State")
            End Get
            Set(value As String)
                Me("State") = value
            End Set
        End Property
        Public Property PostCode As String
            Get
                Return GetValue(Of String)("PostCode")
            End Get
            Set(value As String)
                Me("PostCode") = value
            End Set
        End Property
        Public Property ChildsName As String
            Get
                Return GetValue(Of String)("ChildsName")
            End Get
            Set(value As String)
                Me("ChildsName") = value
            End Set
        End Property
        Public Property Description As String
            Get
                Return GetValue(Of String)("Description")
            End Get
            Set(value As String)
                Me("Description") = value
            End Set
        End Property
        Public Property Email As String
            Get
                Return GetValue(Of String)("Email")
            End Get
            Set(value As String)
                Me("Email") = value
            End Set
        End Property
        Public Property Email2 As String
            Get
                Return GetValue(Of String)("Email2")
            End Get
            Set(value As String)
                Me("Email2") = value
            End Set
        End Property
        Public Property IncludeEmail1 As Boolean
            Get
                Return GetValue(Of Boolean)("IncludeEmail1")
            End Get
            Set(value As Boolean)
                Me("IncludeEmail1") = value
            End Set
        End Property
        Public Property IncludeEmail2 As Boolean
            Get
                Return GetValue(Of Boolean)("IncludeEmail2")
            End Get
            Set(value As Boolean)
                Me("IncludeEmail2") = value
            End Set
        End Property
        ''' <summary>
        ''' Absence summary kept as text, unlike the Absent flag and YTD count of the transaction
        ''' table.
        ''' </summary>
        Public Property AbsenceTxt As String
            Get
                Return GetValue(Of String)("AbsenceTxt")
            End Get
            Set(value As String)
                Me("AbsenceTxt") = value
            End Set
        End Property
        ''' <summary>
        ''' OpeningBalance and Bond are Decimal amounts held per heading row, which means per child,
        ''' not per family.
        ''' </summary>
        Public Property OpeningBalance As Decimal
            Get
                Return GetValue(Of Decimal)("OpeningBalance")
            End Get
            Set(value As Decimal)
                Me("OpeningBalance") = value
            End Set
        End Property
        Public Property Bond As Decimal
            Get
                Return GetValue(Of Decimal)("Bond")
            End Get
            Set(value As Decimal)
                Me("Bond") = value
            End Set
        End Property
    End Class

    ''' <summary>One row per child and week: fees, CCB, payments, surcharges and the running balance.</summary>
    Public Class dtFamilyStatementSummaryDataTable
        Inherits TypedDataTable(Of dtFamilyStatementSummaryRow)
        ''' <summary>
        ''' The row class exposes every column here except Abs, an Integer that is read by column
        ''' name.
        ''' </summary>
        Public Sub New()
            MyBase.New("dtFamilyStatementSummary", "CHILDID:Integer, YearWeek, WeekEnding, Hours:Decimal, Fees:Decimal, CCB:Decimal, Paid:Decimal, Receipt, " &
                       "Surcharges:Decimal, Total:Decimal, Balance:Decimal, Abs:Integer")
        End Sub
    End Class

    ''' <summary>
    ''' No key or uniqueness is declared in the spec, so nothing stops two rows with the same
    ''' CHILDID and YearWeek.
    ''' </summary>
    Public Class dtFamilyStatementSummaryRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property CHILDID As Integer
            Get
                Return GetValue(Of Integer)("CHILDID")
            End Get
            Set(value As Integer)
                Me("CHILDID") = value
            End Set
        End Property
        ''' <summary>
        ''' YearWeek and WeekEnding are text columns, so sorting or comparing on them orders by
        ''' characters, not by date.
        ''' </summary>
        Public Property YearWeek As String
            Get
                Return GetValue(Of String)("YearWeek")
            End Get
            Set(value As String)
                Me("YearWeek") = value
            End Set
        End Property
        Public Property WeekEnding As String
            Get
                Return GetValue(Of String)("WeekEnding")
            End Get
            Set(value As String)
                Me("WeekEnding") = value
            End Set
        End Property
        Public Property Hours As Decimal
            Get
                Return GetValue(Of Decimal)("Hours")
            End Get
            Set(value As Decimal)
                Me("Hours") = value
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
        Public Property CCB As Decimal
            Get
                Return GetValue(Of Decimal)("CCB")
            End Get
            Set(value As Decimal)
                Me("CCB") = value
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
        ''' Receipt is text, not an amount; the paid amount lives in Paid.
        ''' </summary>
        Public Property Receipt As String
            Get
                Return GetValue(Of String)("Receipt")
            End Get
            Set(value As String)
                Me("Receipt") = value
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
        Public Property Total As Decimal
            Get
                Return GetValue(Of Decimal)("Total")
            End Get
            Set(value As Decimal)
                Me("Total") = value
            End Set
        End Property
        ''' <summary>
        ''' Balance is stored as given; no property or column expression here derives it from Total
        ''' or from earlier rows.
        ''' </summary>
        Public Property Balance As Decimal
            Get
                Return GetValue(Of Decimal)("Balance")
            End Get
            Set(value As Decimal)
                Me("Balance") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds only two byte columns. With DataRow as its row type there are no typed properties, so
    ''' DigitalSignature and DigitalLogo are read by name and cast by the caller.
    ''' </summary>
    Public Class dtCentreDetailsDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            MyBase.New("dtCentreDetails", "DigitalSignature:Bytes, DigitalLogo:Bytes")
        End Sub
    End Class
End Class

Namespace FamilyStatementSummaryTableAdapters

    ''' <summary>One family's statement transactions in a date range.</summary>
    Public Class dtFamilyStatementTransTableAdapter
        Inherits TypedTableAdapter

        ''' <summary>
        ''' Fills the given table with one row per matching transaction of the family's children,
        ''' through FillTable with three positional parameters; the returned Integer is whatever
        ''' FillTable returns.
        ''' </summary>
        Public Function FillByFamilyID(dataTable As FamilyStatementSummary.dtFamilyStatementTransDataTable, familyID As Integer, fromDate As Date, toDate As Date) As Integer
            ' OleDb binds ? placeholders by position, so the Par values must stay in the order
            ' familyID, fromDate, toDate. Children and Transactions are inner joins, so a family
            ' with no children or no transactions in range returns no rows. The LEFT OUTER JOIN
            ' keeps families whose suburb has no Classifications row, with Suburb, State and
            ' PostCode NULL. BETWEEN includes both dates, and rows with a non-empty ISCaseID are
            ' left out.
            Return FillTable(dataTable, "SELECT Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, Families.GuardiansStreet, Families.PartnersFirstname, Families.PartnersSurname, " &
                "Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS InvoiceTo, Families.BPayReferenceNumber, Families.Email, Families.Email2, Families.IncludeEmail1, Families.IncludeEmail2, " &
                "Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2, Classifications.Name AS Suburb, Classifications.Text1 AS State, Classifications.Text2 AS PostCode, " &
                "Transactions.SessionName, Children.Surname & ' ' & Children.FirstName AS ChildsName, Transactions.YearWeek, Transactions.TransDate, Transactions.Hours, Transactions.Amount, Transactions.CCBAmount, " &
                "Transactions.Surcharge, Children.ID AS CHILDID, Children.FamilyID, Transactions.EntryType, Transactions.EntryID, Transactions.Description, Transactions.EnrolmentID, Transactions.Absent, " &
                "Children.YTDAbsences AS YTD, Transactions.ExcursionCost, Transactions.SessionType " &
                "FROM (((Families LEFT OUTER JOIN Classifications ON Families.GuardiansSuburbGuid = Classifications.ClassificationsGuid) " &
                "INNER JOIN Children ON Children.FamilyID = Families.ID) INNER JOIN Transactions ON Children.ID = Transactions.ChildID) " &
                "WHERE (Families.ID = ?) AND ((Transactions.ISCaseID IS NULL OR Transactions.ISCaseID = '') AND Transactions.TransDate BETWEEN ? AND ?) " &
                "AND (EntryType & FeeGenerated <> '20') AND ((EntryType & ' ' & Amount <> '15 0'))",
                Par(OleDbType.Integer, familyID), Par(OleDbType.Date, fromDate), Par(OleDbType.Date, toDate))
        End Function
    End Class
End Namespace
