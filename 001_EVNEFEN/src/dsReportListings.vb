''' <summary>
''' Typed DataSet of the listings: the family details list (families to tick, and the ticked
''' families' details with one row per child), the immunisation report and log, and the
''' indigenous report.
''' </summary>
Partial Public Class dsReportListings
    Inherits TypedDataSetBase

    ''' <summary>
    ''' Six tables are passed in, and no relation is declared between them. FamiliesDisplay and
    ''' FamiliesPrint rows share a FamilyGuid column, but nothing in the set ties one to the other.
    ''' </summary>
    Public Sub New()
        MyBase.New("dsReportListings", New FamiliesDisplayDataTable, New ClassificationsDataTable, New FamiliesPrintDataTable,
                   New ImmunisationReportDataTable, New ImmunisationLogDataTable, New IndigenousReportDataTable)
    End Sub

    ''' <summary>
    ''' Each property returns Nothing when no table of its name is in Tables. CType throws if the
    ''' table found has another class.
    ''' </summary>
    Public ReadOnly Property FamiliesDisplay As FamiliesDisplayDataTable
        Get
            Return CType(Tables("FamiliesDisplay"), FamiliesDisplayDataTable)
        End Get
    End Property
    Public ReadOnly Property Classifications As ClassificationsDataTable
        Get
            Return CType(Tables("Classifications"), ClassificationsDataTable)
        End Get
    End Property
    Public ReadOnly Property FamiliesPrint As FamiliesPrintDataTable
        Get
            Return CType(Tables("FamiliesPrint"), FamiliesPrintDataTable)
        End Get
    End Property
    Public ReadOnly Property ImmunisationReport As ImmunisationReportDataTable
        Get
            Return CType(Tables("ImmunisationReport"), ImmunisationReportDataTable)
        End Get
    End Property
    Public ReadOnly Property ImmunisationLog As ImmunisationLogDataTable
        Get
            Return CType(Tables("ImmunisationLog"), ImmunisationLogDataTable)
        End Get
    End Property
    Public ReadOnly Property IndigenousReport As IndigenousReportDataTable
        Get
            Return CType(Tables("IndigenousReport"), IndigenousReportDataTable)
        End Get
    End Property

    Public Class FamiliesDisplayDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' ID is the only typed column. FamilyGuid and GuardiansName are untyped, and the rows
            ' are plain DataRow read by column name.
            MyBase.New("FamiliesDisplay", "ID:Integer, FamilyGuid, GuardiansName")
        End Sub
    End Class

    Public Class ClassificationsDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' This table is separate from dsPaymentsReport's Classification: it has Name and an
            ' Integer TypeID instead of Description and IncludesGST.
            MyBase.New("Classifications", "ID:Integer, ClassificationsGuid, Name, TypeID:Integer")
        End Sub
    End Class

    ''' <summary>The family details report: one row per visible child of each family.</summary>
    Public Class FamiliesPrintDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' DOB is the only Date and AcceptArrangements the only Boolean. Every other column is
            ' untyped, and the family's guardian, partner and emergency columns repeat on each
            ' child's row.
            MyBase.New("FamiliesPrint", "Firstname, Surname, DOB:Date, FamilyGuid, GuardiansTitle, GuardiansSurname, GuardiansFirstName, GuardiansName, " &
                       "GuardiansStreet, GuardiansSuburb, GuardiansState, GuardiansPostcode, GuardiansHomePhone, GuardiansMobilePhone, GuardiansEmployerName, " &
                       "GuardiansEmployerPhone, Email, PartnersTitle, PartnersFirstName, PartnersSurname, PartnersStreet, PartnersSuburb, PartnersState, " &
                       "PartnersPostCode, PartnersHomePhone, PartnersMobilePhone, PartnersEmployerName, PartnersEmployerPhone, Email2, " &
                       "EContact1, EPhone1, EMobile1, EContact2, EPhone2, EMobile2, EContact3, EPhone3, EMobile3, AcceptArrangements:Boolean, MedicareNo, Comments")
        End Sub
    End Class

    ''' <summary>One row per child and disease; Age1 to Age12 hold the doses for the report's age headings.</summary>
    Public Class ImmunisationReportDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' CalculatedNoOfMonths is the one Integer column, kept beside DisplayNoOfMonths, which
            ' is untyped. Age1 to Age12 and NeedsToBeReminded are untyped too.
            MyBase.New("ImmunisationReport", "ClassName, ChildName, Disease, DisplayNoOfMonths, CalculatedNoOfMonths:Integer, Immnotes, NeedsToBeReminded, " &
                       "Age1, Age2, Age3, Age4, Age5, Age6, Age7, Age8, Age9, Age10, Age11, Age12")
        End Sub
    End Class

    Public Class ImmunisationLogDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' DateTimeSent is the only typed column. Each row holds two e-mail address columns
            ' next to the subject, message and user name.
            MyBase.New("ImmunisationLog", "Surname, FirstName, ChildrenGuid, DateTimeSent:Date, EmailAddress1, EmailAddress2, Subject, Message, UserName, " &
                       "GuardiansSurname, GuardiansFirstName")
        End Sub
    End Class

    Public Class IndigenousReportDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' All three columns are untyped, so IndigenousStatus is held as it is read, with no
            ' conversion.
            MyBase.New("IndigenousReport", "Surname, FirstName, IndigenousStatus")
        End Sub
    End Class
End Class

Namespace dsReportListingsTableAdapters

    ''' <summary>The designer's adapters of the family details list; the form fills its grid with its own query.</summary>
    Public Class FamiliesDisplayTableAdapter
        Inherits TypedTableAdapter
    End Class

    ''' <summary>
    ''' Declares no members of its own. Everything it can do comes from TypedTableAdapter.
    ''' </summary>
    Public Class ClassificationsTableAdapter
        Inherits TypedTableAdapter
    End Class
End Namespace
