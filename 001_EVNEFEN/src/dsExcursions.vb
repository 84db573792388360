''' <summary>
''' Typed DataSet of the excursion reports: the excursion roll with each child's contacts, the
''' priority listing and the confirmation letters.
''' </summary>
Partial Public Class dsExcursions
    Inherits TypedDataSetBase

    ''' <summary>
    ''' Passes the roll, priority listing and confirmation tables to the base constructor. Each
    ''' property below looks its table up by the name set in that table's constructor, spelling
    ''' included.
    ''' </summary>
    Public Sub New()
        MyBase.New("dsExcursions", New dtRollDataTable, New dtProrityListingDataTable, New dtConfirmationsDataTable)
    End Sub

    Public ReadOnly Property dtRoll As dtRollDataTable
        Get
            Return CType(Tables("dtRoll"), dtRollDataTable)
        End Get
    End Property
    Public ReadOnly Property dtProrityListing As dtProrityListingDataTable
        Get
            Return CType(Tables("dtProrityListing"), dtProrityListingDataTable)
        End Get
    End Property
    Public ReadOnly Property dtConfirmations As dtConfirmationsDataTable
        Get
            Return CType(Tables("dtConfirmations"), dtConfirmationsDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Its rows are plain DataRow, so every column is read by name.
    ''' </summary>
    Public Class dtRollDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' TransDate is the only column typed as a Date. The phone, name, Med_All and Status
            ' columns carry no suffix.
            MyBase.New("dtRoll", "TransDate:Date, ExcursionName, ChildsName, GuardiansName, GuardiansPhone, GuardiansMobile, GuardiansWorkPhone, " &
                       "PartnersName, PartnersPhone, PartnersMobile, PartnersWorkPhone, EmergencyContact1Name, EmergencyContact1Phone, EmergencyContact1Mobile, " &
                       "EmergencyContact2Name, EmergencyContact2Phone, EmergencyContact2Mobile, Med_All, Status")
        End Sub
    End Class

    Public Class dtProrityListingDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' Allocation and EntryType are :Integer. GroupName and ChildsName have no suffix.
            MyBase.New("dtProrityListing", "GroupName, TransDate:Date, Allocation:Integer, ChildsName, EntryType:Integer")
        End Sub
    End Class

    Public Class dtConfirmationsDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            ' Every column, BookingDate included, has no type suffix, so the booking date is
            ' stored as text formatted by the caller.
            MyBase.New("dtConfirmations", "GuardiansFullName, GuardiansStreet, GuardiansSuburb, ChildsFullName, BookingDate, ClassAndSession, BookingStatus, Excursion, ExcursionStatus")
        End Sub
    End Class
End Class
