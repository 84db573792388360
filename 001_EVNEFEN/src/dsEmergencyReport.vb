''' <summary>Typed DataSet of the emergency contacts report: one row per child with the family's, doctor's and dentist's contacts.</summary>
Partial Public Class dsEmergencyReport
    Inherits TypedDataSetBase

    Public Sub New()
        ' Passes the dataset's single table to the base constructor. The property below finds it
        ' again by the name "dtEmergencyDetails".
        MyBase.New("dsEmergencyReport", New dtEmergencyDetailsDataTable)
    End Sub

    Public ReadOnly Property dtEmergencyDetails As dtEmergencyDetailsDataTable
        Get
            Return CType(Tables("dtEmergencyDetails"), dtEmergencyDetailsDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Its rows are plain DataRow. None of its 27 columns carries a type suffix, ChildAge included,
    ''' and report fields must use these names exactly as spelled.
    ''' </summary>
    Public Class dtEmergencyDetailsDataTable
        Inherits TypedDataTable(Of DataRow)
        Public Sub New()
            MyBase.New("dtEmergencyDetails", "ClassName, ChildsFullname, ChildSurname, ChildFirstname, ChildAge, Medication, Allergies, Guardian, GuardiansHomePhone, " &
                       "GuardiansMobilePhone, GuardiansEmployerPhone, Email, Partner, PartnersHomePhone, PartnersMobilePhone, PartnersEmployerPhone, Email2, " &
                       "EmergenceyContact1, EmergenceyPhone1, EmergenceyContact2, EmergenceyPhone2, EmergenceyContact3, EmergenceyPhone3, " &
                       "DoctorsName, DoctorsPhone, DentistName, DentistPhone")
        End Sub
    End Class
End Class
