Imports System.Data.OleDb

''' <summary>
''' Typed DataSet of the family statements, the e-mailing list and the saved family lists: the
''' families to pick from, the saved lists and their members, the centre and family details and the
''' statement lines.
''' </summary>
Partial Public Class dsReports
    Inherits TypedDataSetBase

    Public Sub New()
        ' Seven tables are passed to the base first. Relate then runs once Families and ListFamily
        ' are already in Tables.
        MyBase.New("dsReports", New FamiliesDataTable, New ListDataTable, New ListFamilyDataTable, New dtCentreDetailsDataTable,
                   New dtFamilyDetailsDataTable, New dtFamilyStatementLargeDataTable, New dtCCSFamilyDetailStatementDataTable)
        ' The relation name is looked up by string in ListFamilyRow.FamiliesRow, so a rename must
        ' change both places. It links ListFamily.FamilyID to Families.ID: a ListFamily row with
        ' FamilyID 7 finds the Families row whose ID is 7.
        Relate("Families_ListFamily", "Families", "ID", "ListFamily", "FamilyID")
    End Sub

    ''' <summary>
    ''' Each property finds its table by the name its constructor gives. It returns Nothing if that
    ''' name is missing, and CType throws if the table has another class.
    ''' </summary>
    Public ReadOnly Property Families As FamiliesDataTable
        Get
            Return CType(Tables("Families"), FamiliesDataTable)
        End Get
    End Property
    Public ReadOnly Property List As ListDataTable
        Get
            Return CType(Tables("List"), ListDataTable)
        End Get
    End Property
    Public ReadOnly Property ListFamily As ListFamilyDataTable
        Get
            Return CType(Tables("ListFamily"), ListFamilyDataTable)
        End Get
    End Property
    Public ReadOnly Property dtCentreDetails As dtCentreDetailsDataTable
        Get
            Return CType(Tables("dtCentreDetails"), dtCentreDetailsDataTable)
        End Get
    End Property
    Public ReadOnly Property dtFamilyDetails As dtFamilyDetailsDataTable
        Get
            Return CType(Tables("dtFamilyDetails"), dtFamilyDetailsDataTable)
        End Get
    End Property
    Public ReadOnly Property dtFamilyStatementLarge As dtFamilyStatementLargeDataTable
        Get
            Return CType(Tables("dtFamilyStatementLarge"), dtFamilyStatementLargeDataTable)
        End Get
    End Property
    Public ReadOnly Property dtCCSFamilyDetailStatement As dtCCSFamilyDetailStatementDataTable
        Get
            Return CType(Tables("dtCCSFamilyDetailStatement"), dtCCSFamilyDetailStatementDataTable)
        End Get
    End Property

    Public Class FamiliesDataTable
        Inherits TypedDataTable(Of FamiliesRow)
        Public Sub New()
            ' The columns follow the SELECT of FamiliesTableAdapter.Fill name for name. ID is the
            ' value that ListFamily.FamilyID refers to through the relation.
            MyBase.New("Families", "ID:Integer, FamilyGuid, GuardiansSurname, GuardiansFirstName, EMail, Email2, IncludeEmail1:Boolean, IncludeEmail2:Boolean, PrintStatement:Boolean")
        End Sub
    End Class

    ''' <summary>
    ''' Only ID and PrintStatement have typed properties. Names, e-mail addresses and the
    ''' IncludeEmail flags go through the indexer.
    ''' </summary>
    Public Class FamiliesRow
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
        Public Property PrintStatement As Boolean
            Get
                Return GetValue(Of Boolean)("PrintStatement")
            End Get
            Set(value As Boolean)
                Me("PrintStatement") = value
            End Set
        End Property
    End Class

    Public Class ListDataTable
        Inherits TypedDataTable(Of ListRow)
        Public Sub New()
            ' ID is written with a leading asterisk, as is ListFamily's ID.
            ' ListTableAdapter.Update never sends ID on insert, so its value on a new row is left
            ' to the database. On update and delete, ID only finds the row.
            MyBase.New("List", "*ID:Integer, Name, Type:Integer, ListGuid")
        End Sub
        Public Function NewListRow() As ListRow
            ' Returns a detached row. CType throws InvalidCastException if NewRow gives anything
            ' other than a ListRow.
            Return CType(NewRow(), ListRow)
        End Function
        Public Sub AddListRow(row As ListRow)
            ' Rows.Add throws ArgumentException if the row is already in this or another table.
            Rows.Add(row)
        End Sub
    End Class

    ''' <summary>
    ''' Type and ListGuid have no typed property and are set through the indexer. Update sends
    ''' ListGuid, Name and Type from the row in that order.
    ''' </summary>
    Public Class ListRow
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
        Public Property Name As String
            Get
                Return GetValue(Of String)("Name")
            End Get
            Set(value As String)
                Me("Name") = value
            End Set
        End Property
    End Class

    Public Class ListFamilyDataTable
        Inherits TypedDataTable(Of ListFamilyRow)
        Public Sub New()
            ' ListFamily only links a list to a family by their IDs. ID is marked with the
            ' asterisk as in List and is not sent on insert.
            MyBase.New("ListFamily", "*ID:Integer, ListID:Integer, FamilyID:Integer")
        End Sub
        Public Function NewListFamilyRow() As ListFamilyRow
            ' Returns a detached row. CType throws InvalidCastException if NewRow gives a row of
            ' another class.
            Return CType(NewRow(), ListFamilyRow)
        End Function
        Public Sub AddListFamilyRow(row As ListFamilyRow)
            ' Rows.Add throws ArgumentException for a row already in this or another table.
            Rows.Add(row)
        End Sub
    End Class

    Public Class ListFamilyRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        ''' <summary>
        ''' ListID holds a List ID, but no relation to List is declared in this set. Only FamilyID
        ''' is tied to a parent.
        ''' </summary>
        Public Property ListID As Integer
            Get
                Return GetValue(Of Integer)("ListID")
            End Get
            Set(value As Integer)
                Me("ListID") = value
            End Set
        End Property
        ''' <summary>
        ''' Changing FamilyID points the row at another parent: FamiliesRow below reads the current
        ''' value, so it follows the new ID.
        ''' </summary>
        Public Property FamilyID As Integer
            Get
                Return GetValue(Of Integer)("FamilyID")
            End Get
            Set(value As Integer)
                Me("FamilyID") = value
            End Set
        End Property
        ''' <summary>The family this list entry names, or Nothing when it is not loaded.</summary>
        Public ReadOnly Property FamiliesRow As FamiliesRow
            Get
                ' ParentRelations finds the relation by the name given to Relate in the set's
                ' constructor. GetParentRow then matches the current FamilyID against Families.ID.
                Return CType(GetParentRow(Table.ParentRelations("Families_ListFamily")), FamiliesRow)
            End Get
        End Property
    End Class

    Public Class dtCentreDetailsDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' This class is distinct from dsPaymentsReport's dtCentreDetailsDataTable. It declares
            ' only the two Bytes columns, without ID.
            MyBase.New("dtCentreDetails", "DigitalSignature:Bytes, DigitalLogo:Bytes")
        End Sub
    End Class

    Public Class dtFamilyDetailsDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' Declares only ID, while dtFamilyDetailsTableAdapter fills the table with every
            ' column of Families through SELECT *.
            MyBase.New("dtFamilyDetails", "ID:Integer")
        End Sub
    End Class

    Public Class dtCCSFamilyDetailStatementDataTable
        Inherits TypedDataTable(Of dtCCSFamilyDetailStatementRow)
        Public Sub New()
            ' The column list passed to the base is an empty string.
            MyBase.New("dtCCSFamilyDetailStatement", "")
        End Sub
    End Class

    Public Class dtCCSFamilyDetailStatementRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>One statement line: a transaction, an opening balance or a weekly total of hours.</summary>
    Public Class dtFamilyStatementLargeDataTable
        Inherits TypedDataTable(Of dtFamilyStatementLargeRow)
        Public Sub New()
            ' One table holds every kind of statement line, so any one row leaves many columns
            ' empty. The statement query selects none of PartnerFirstName, PartnerSurname,
            ' HoursBefore, HoursAfter, HoursVac, YTD1, Absent, Bond, Skip or ReceiptNo.
            MyBase.New("dtFamilyStatementLarge", "ID:Integer, GuardiansTitle, GuardiansFirstName, GuardiansSurname, GuardiansStreet, InvoiceTo, BPayReferenceNumber, " &
                       "Email, Email2, IncludeEmail1:Boolean, IncludeEmail2:Boolean, PartnerFirstName, PartnerSurname, Address2, Suburb, State, PostCode, " &
                       "SessionName, ChildsName, YearWeek, TransDate:Date, Hours:Decimal, HoursBefore:Decimal, HoursAfter:Decimal, HoursVac:Decimal, " &
                       "Amount:Decimal, CCBAmount:Decimal, Surcharge:Decimal, CHILDID:Integer, FamilyID:Integer, EntryType:Integer, EntryID:Integer, " &
                       "ChildrenGuid, FamilyGuid, Description, EnrolmentID, YTD:Integer, YTD1:Integer, ExcursionCost:Decimal, SessionType, " &
                       "Absent:Boolean, Bond:Decimal, Skip:Boolean, ReceiptNo")
            ' New rows get False in Skip instead of DBNull, so every line counts as not skipped
            ' until code sets it. The statement query gives no Skip value of its own.
            Columns("Skip").DefaultValue = False
        End Sub
    End Class

    ''' <summary>
    ''' Family columns such as InvoiceTo, Email and IncludeEmail1 come from the Families side of the
    ''' join. They therefore repeat on every line of the same family.
    ''' </summary>
    Public Class dtFamilyStatementLargeRow
        Inherits TypedDataRow
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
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
        ''' <summary>
        ''' Held as String, so a reference number keeps any leading zeros it has in Families.
        ''' </summary>
        Public Property BPayReferenceNumber As String
            Get
                Return GetValue(Of String)("BPayReferenceNumber")
            End Get
            Set(value As String)
                Me("BPayReferenceNumber") = value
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
        ''' <summary>
        ''' A Boolean cell copied from the family. Both IncludeEmail flags are independent, so a
        ''' family can have either, both or neither address included.
        ''' </summary>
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
        Public Property Address2 As String
            Get
                Return GetValue(Of String)("Address2")
            End Get
            Set(value As String)
                Me("Address2") = value
            End Set
        End Property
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
        Public Property ChildsName As String
            Get
                Return GetValue(Of String)("ChildsName")
            End Get
            Set(value As String)
                Me("ChildsName") = value
            End Set
        End Property
        ''' <summary>
        ''' TransDate is the value the query's BETWEEN range tested, so every line filled by Fill
        ''' lies between its two dates, inclusive.
        ''' </summary>
        Public Property TransDate As Date
            Get
                Return GetValue(Of Date)("TransDate")
            End Get
            Set(value As Date)
                Me("TransDate") = value
            End Set
        End Property
        ''' <summary>
        ''' Hours comes from Transactions.Hours and can be DBNull on lines that carry no hours. The
        ''' Decimal setter cannot write DBNull, so test with IsHoursNull first.
        ''' </summary>
        Public Property Hours As Decimal
            Get
                Return GetValue(Of Decimal)("Hours")
            End Get
            Set(value As Decimal)
                Me("Hours") = value
            End Set
        End Property
        Public Property HoursBefore As Decimal
            Get
                Return GetValue(Of Decimal)("HoursBefore")
            End Get
            Set(value As Decimal)
                Me("HoursBefore") = value
            End Set
        End Property
        Public Property HoursAfter As Decimal
            Get
                Return GetValue(Of Decimal)("HoursAfter")
            End Get
            Set(value As Decimal)
                Me("HoursAfter") = value
            End Set
        End Property
        Public Property HoursVac As Decimal
            Get
                Return GetValue(Of Decimal)("HoursVac")
            End Get
            Set(value As Decimal)
                Me("HoursVac") = value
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
        ''' <summary>
        ''' Filled from Children.ID through the alias CHILDID. The property keeps that spelling
        ''' because it reaches the cell by the same name string.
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
        ''' EntryType takes part in two of the query's filters. Test IsEntryTypeNull before reading
        ''' it as Integer.
        ''' </summary>
        Public Property EntryType As Integer
            Get
                Return GetValue(Of Integer)("EntryType")
            End Get
            Set(value As Integer)
                Me("EntryType") = value
            End Set
        End Property
        Public Property ChildrenGuid As String
            Get
                Return GetValue(Of String)("ChildrenGuid")
            End Get
            Set(value As String)
                Me("ChildrenGuid") = value
            End Set
        End Property
        Public Property FamilyGuid As String
            Get
                Return GetValue(Of String)("FamilyGuid")
            End Get
            Set(value As String)
                Me("FamilyGuid") = value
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
        ''' Filled from Children.YTDAbsences, so all lines of one child carry the same YTD value.
        ''' </summary>
        Public Property YTD As Integer
            Get
                Return GetValue(Of Integer)("YTD")
            End Get
            Set(value As Integer)
                Me("YTD") = value
            End Set
        End Property
        Public Property YTD1 As Integer
            Get
                Return GetValue(Of Integer)("YTD1")
            End Get
            Set(value As Integer)
                Me("YTD1") = value
            End Set
        End Property
        Public Property ExcursionCost As Decimal
            Get
                Return GetValue(Of Decimal)("ExcursionCost")
            End Get
            Set(value As Decimal)
                Me("ExcursionCost") = value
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
        ''' <summary>
        ''' Starts as False on every new row because of the default set in the table's constructor.
        ''' </summary>
        Public Property Skip As Boolean
            Get
                Return GetValue(Of Boolean)("Skip")
            End Get
            Set(value As Boolean)
                Me("Skip") = value
            End Set
        End Property
        ''' <summary>
        ''' ReceiptNo is a String column, not an Integer, and the statement query does not select
        ''' it.
        ''' </summary>
        Public Property ReceiptNo As String
            Get
                Return GetValue(Of String)("ReceiptNo")
            End Get
            Set(value As String)
                Me("ReceiptNo") = value
            End Set
        End Property
        ''' <summary>
        ''' Tests EntryType for DBNull, since the Integer getter cannot return a missing value.
        ''' </summary>
        Public Function IsEntryTypeNull() As Boolean
            Return IsNull("EntryType")
        End Function
        ''' <summary>
        ''' The four hour checks let a caller tell an empty cell from zero. The query fills only
        ''' Hours; the other three come from other code.
        ''' </summary>
        Public Function IsHoursNull() As Boolean
            Return IsNull("Hours")
        End Function
        Public Function IsHoursBeforeNull() As Boolean
            Return IsNull("HoursBefore")
        End Function
        Public Function IsHoursAfterNull() As Boolean
            Return IsNull("HoursAfter")
        End Function
        Public Function IsHoursVacNull() As Boolean
            Return IsNull("HoursVac")
        End Function
    End Class
End Class

Namespace dsReportsTableAdapters

    ''' <summary>The families to pick for statements and e-mails, and the ReportSelection table that the
    ''' statement queries join to pick the ticked families.</summary>
    Public Class FamiliesTableAdapter
        Inherits TypedTableAdapter

        Public Function Fill(dataTable As dsReports.FamiliesDataTable) As Integer
            ' Orders by surname and then first name, so families sharing a surname appear in
            ' first-name order. The selected columns match FamiliesDataTable by name.
            Return FillTable(dataTable, "SELECT ID, FamilyGUID, GuardiansSurname, GuardiansFirstName, EMail, Email2, IncludeEmail1, IncludeEmail2, PrintStatement " &
                             "FROM Families ORDER BY GuardiansSurname, GuardiansFirstName")
        End Function

        Public Function DeleteReportSelection() As Integer
            ' Has no WHERE, so it removes every row of ReportSelection, whoever inserted it. Clear
            ' before inserting a new selection: the statement queries inner-join ReportSelection,
            ' so a leftover ID would add that family's lines.
            Return Execute("DELETE FROM ReportSelection")
        End Function

        Public Function InsertIntoReportSelection(modifiedOn As Date, modifiedBy As String, selectedID As Integer) As Integer
            ' OLE DB binds the '?' marks by position, so the Par arguments must follow ModifiedOn,
            ' ModifiedBy, SelectedID. Inserting the same selectedID twice doubles that family's
            ' statement lines, because the inner join matches each ReportSelection row.
            Return Execute("INSERT INTO ReportSelection (ModifiedOn, ModifiedBy, SelectedID) VALUES (?, ?, ?)",
                           Par(OleDbType.Date, modifiedOn), Par(OleDbType.VarWChar, modifiedBy), Par(OleDbType.Integer, selectedID))
        End Function
    End Class

    ''' <summary>The saved family lists (Type 1 statements, 2 payment gateways, 3 e-mail, 4 receipts, 5 accounts).</summary>
    Public Class ListTableAdapter
        Inherits TypedTableAdapter

        Public Function Update(dataTable As dsReports.ListDataTable) As Integer
            ' Passes insert, update and delete commands in that order. Each Src names the row
            ' column that fills the '?' at its position. ID in the update and delete uses
            ' DataRowVersion.Original, so a row is matched by the ID it was loaded with even if
            ' its ID cell has since changed.
            Return UpdateTable(dataTable,
                Command("INSERT INTO List (ListGUID, Name, Type) VALUES (?, ?, ?)",
                        Src("ListGuid", OleDbType.VarWChar), Src("Name", OleDbType.VarWChar), Src("Type", OleDbType.Integer)),
                Command("UPDATE List SET ListGUID = ?, Name = ?, Type = ? WHERE ID = ?",
                        Src("ListGuid", OleDbType.VarWChar), Src("Name", OleDbType.VarWChar), Src("Type", OleDbType.Integer), Src("ID", OleDbType.Integer, DataRowVersion.Original)),
                Command("DELETE FROM List WHERE ID = ?", Src("ID", OleDbType.Integer, DataRowVersion.Original)))
        End Function
    End Class

    ''' <summary>The families of each saved list.</summary>
    Public Class ListFamilyTableAdapter
        Inherits TypedTableAdapter

        Public Function Fill(dataTable As dsReports.ListFamilyDataTable) As Integer
            ' Has no WHERE, so it loads the members of every list at once. FamiliesRow on these
            ' rows finds a parent only for families also loaded into Families.
            Return FillTable(dataTable, "SELECT ID, ListID, FamilyID FROM ListFamily")
        End Function

        Public Function Update(dataTable As dsReports.ListFamilyDataTable) As Integer
            ' The insert sends ListID and FamilyID and leaves ID out. The update and delete find
            ' the row by its original ID, matching the order of the '?' marks.
            Return UpdateTable(dataTable,
                Command("INSERT INTO ListFamily (ListID, FamilyID) VALUES (?, ?)", Src("ListID", OleDbType.Integer), Src("FamilyID", OleDbType.Integer)),
                Command("UPDATE ListFamily SET ListID = ?, FamilyID = ? WHERE ID = ?",
                        Src("ListID", OleDbType.Integer), Src("FamilyID", OleDbType.Integer), Src("ID", OleDbType.Integer, DataRowVersion.Original)),
                Command("DELETE FROM ListFamily WHERE ID = ?", Src("ID", OleDbType.Integer, DataRowVersion.Original)))
        End Function
    End Class

    ''' <summary>The centre's name, address and statement details for the statement heading.</summary>
    Public Class dtCentreDetailsTableAdapter
        Inherits TypedTableAdapter

        Public Function Fill(dataTable As dsReports.dtCentreDetailsDataTable) As Integer
            ' The LEFT OUTER JOIN keeps the centre row even when no classification matches
            ' SuburbGuid. In Access, & treats Null as empty text, so Address2 then becomes two
            ' spaces and CentreABN just 'ABN: '.
            Return FillTable(dataTable, "SELECT CentreDetails.Name, 'ABN: ' & CentreDetails.ABN AS CentreABN, CentreDetails.Street, Classifications.Name AS Suburb, Classifications.Text1 AS State, " &
                             "Classifications.Text2 AS PostCode, CentreDetails.Phone, CentreDetails.Fax, Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2, " &
                             "'Phone: ' & CentreDetails.Phone & '   Fax: ' & CentreDetails.Fax AS CentrePhoneFaxDetails, CentreDetails.TypeOfCentre, CentreDetails.StatementMessage, " &
                             "CentreDetails.BPayBillerCode, CentreDetails.BPayCustomerPrefix " &
                             "FROM (CentreDetails LEFT OUTER JOIN Classifications ON CentreDetails.SuburbGuid = Classifications.ClassificationsGuid)")
        End Function
    End Class

    Public Class dtFamilyDetailsTableAdapter
        Inherits TypedTableAdapter

        Public Function FillByFamilyID(dataTable As dsReports.dtFamilyDetailsDataTable, familyID As Integer) As Integer
            ' SELECT * returns every column of Families, while the table declares only ID. The one
            ' '?' is bound to familyID.
            Return FillTable(dataTable, "SELECT * FROM Families WHERE ID = ?", Par(OleDbType.Integer, familyID))
        End Function
    End Class

    ''' <summary>The statement lines of the families in ReportSelection whose transactions fall in a
    ''' date range (the same query as StatementMaker's).</summary>
    Public Class dtFamilyStatementLargeTableAdapter
        Inherits TypedTableAdapter

        ''' <summary>
        ''' {0} is filled by String.Format with either nothing or a family condition ending in AND.
        ''' The inner joins drop any ticked family with no children or no transaction in the range,
        ''' and any transaction with a non-empty ISCaseID. In the last test, EntryType, a space and
        ''' Amount are joined as text: EntryType 15 with Amount 0 gives '15 0' and is dropped, while
        ''' Amount 12.5 gives '15 12.5' and stays.
        ''' </summary>
        Private Const StatementSql As String =
            "SELECT Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, Families.GuardiansStreet, " &
            "Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS InvoiceTo, Families.BPayReferenceNumber, Families.Email, Families.Email2, Families.IncludeEmail1, Families.IncludeEmail2, " &
            "Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2, Classifications.Name AS Suburb, Classifications.Text1 AS State, Classifications.Text2 AS PostCode, " &
            "Transactions.SessionName, Children.Surname & ' ' & Children.FirstName AS ChildsName, Transactions.YearWeek, Transactions.TransDate, Transactions.Hours, Transactions.Amount, Transactions.CCBAmount, " &
            "Transactions.Surcharge, Children.ID AS CHILDID, Children.FamilyID, Transactions.EntryType, Transactions.EntryID, Children.ChildrenGuid, Children.FamilyGuid, " &
            "Transactions.Description, Transactions.EnrolmentID, Children.YTDAbsences AS YTD, Transactions.ExcursionCost, Transactions.SessionType " &
            "FROM ((((Families LEFT OUTER JOIN Classifications ON Families.GuardiansSuburbGuid = Classifications.ClassificationsGuid) INNER JOIN ReportSelection ON Families.ID = ReportSelection.SelectedID) " &
            "INNER JOIN Children ON Children.FamilyID = Families.ID) INNER JOIN Transactions ON Children.ID = Transactions.ChildID) " &
            "WHERE {0}((Transactions.ISCaseID IS NULL OR Transactions.ISCaseID = '') AND Transactions.TransDate BETWEEN ? AND ?) AND (EntryType & FeeGenerated <> '20') AND ((EntryType & ' ' & Amount <> '15 0')) " &
            "ORDER BY Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname, Children.Surname & ' ' & Children.FirstName, Transactions.TransDate, Transactions.Description"

        Public Function Fill(dataTable As dsReports.dtFamilyStatementLargeDataTable, fromDate As Date, toDate As Date) As Integer
            ' {0} becomes empty here, so the SQL has two '?' marks, bound to fromDate and then
            ' toDate. BETWEEN includes both ends.
            Return FillTable(dataTable, String.Format(StatementSql, ""), Par(OleDbType.Date, fromDate), Par(OleDbType.Date, toDate))
        End Function

        Public Function FillByFamilyID(dataTable As dsReports.dtFamilyStatementLargeDataTable, familyID As Integer, fromDate As Date, toDate As Date) As Integer
            ' The inserted condition puts its '?' before the date range. Because OLE DB binds by
            ' position, familyID must come first: for family 12 the marks read 12, fromDate,
            ' toDate.
            Return FillTable(dataTable, String.Format(StatementSql, "(Families.ID = ?) AND "), Par(OleDbType.Integer, familyID), Par(OleDbType.Date, fromDate), Par(OleDbType.Date, toDate))
        End Function

        ''' <summary>The IDs of the families ticked for printing.</summary>
        Public Function GetDataBySelectedID() As dsReports.dtFamilyStatementLargeDataTable
            ' DISTINCT gives one row per ticked ID even if the same ID was inserted into
            ' ReportSelection more than once.
            Return GetTable(Of dsReports.dtFamilyStatementLargeDataTable)("SELECT DISTINCT SelectedID FROM ReportSelection")
        End Function
    End Class
End Namespace
