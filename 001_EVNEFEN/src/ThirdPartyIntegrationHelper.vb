''' <summary>
''' Builds three DataTables through gblDBConnector: visible children flagged KindyHubFlag, the
''' families of those children as guardians, and session bookings within a YearWeek range.
''' Children's GuardiansId holds the same FamilyGuid that guardians return as Id, and bookings carry
''' ChildId, so rows can be linked. Calls share no state and may run in any order.
''' </summary>
Public Class ThirdPartyIntegrationHelper
    Shared Function GetChildren() As DataTable
        ' Dates come back as yyyy-MM-dd text, not date values.
        Dim sql As String = "Select ChildrenGuid as Id
	,FirstName
	,Surname
	,Format(DOB,'yyyy-MM-dd') as ChildDOB
	,Gender
	,CRN
	,IndigenousStatus
	,FamilyGuid as GuardiansId
From Children Where Visible = True and KindyHubFlag = True "

        Return gblDBConnector.GetDataTable(sql)

    End Function
    Shared Function GetGuardians() As DataTable
        ' One row per family with at least one flagged child; suburb details are empty when the
        ' family has no matching suburb classification.
        Dim sql As String = "Select f.FamilyGuid as Id
	,f.GuardiansFirstName
	,f.GuardiansSurname
	,format(f.GuardiansDOB,'yyyy-MM-dd') as GuardiansDOB
	,f.CRN
	,f.Email
	,f.Email2
    ,f.GuardiansMobilePhone
	,f.GuardiansStreet
	,f.PartnersFirstName
	,f.PartnersSurname
	,f.PartnersMobilePhone
	,Cl.Name As Suburb
	,Cl.Text1 As State 
	,Cl.Text2 As PostCode
	From Families as f Left Join Classifications as Cl on f.GuardiansSuburbGuid = Cl.ClassificationsGUID
	Where f.FamilyGuid In (Select c.FamilyGuid From Children as c Where c.Visible = True and c.KindyHubFlag = True) "
        Return gblDBConnector.GetDataTable(sql)
    End Function
    Shared Function GetBookings(fromYearWeek As String, toYearWeek As String) As DataTable
        ' Nothing becomes an empty string and single quotes are doubled, so 20'24 is sent as
        ' 20''24. Between is inclusive and compares YearWeek as text. Bookings are not limited to
        ' flagged children.
        Dim sql As String = String.Format("Select t.AccountTransactionsGuid as Id
	,t.YearWeek
	,Format(t.TransDate,'yyyy-MM-dd') as BookingDate
	,Cl.Name as ClassName
	,Cl.ClassificationsGuid as ClassId
    ,t.ChildGuid as ChildId
	From (AccountTransactions as t Inner Join Sessions On t.EntryGuid = Sessions.SessionsGuid)  Inner Join Classifications as Cl On Sessions.ClassGuid = Cl.ClassificationsGuid
	Where t.EntryType = 2 And t.YearWeek Between  '{0}' and '{1}'", If(fromYearWeek, "").Replace("'", "''"), If(toYearWeek, "").Replace("'", "''"))
        Return gblDBConnector.GetDataTable(sql)
    End Function

End Class
