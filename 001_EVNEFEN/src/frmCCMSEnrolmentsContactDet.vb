Imports System.Data.OleDb

''' <summary>
''' Prints the contact details of the families of the CCMS enrolments (guardian and partner
''' names, address, phones and e-mail), for one CCB approval and status or all of them: the
''' government-details form with its own SELECT and report.
''' </summary>
Public Class frmCCMSEnrolmentsContactDet
    Inherits frmCCMSEnrollments

    Public Sub New()
        Text = "CCMS Enrolments - Contact Details"
    End Sub

    Protected Overrides Function ReportSql() As String
        Return "SELECT Children.Surname & ' ' & Children.FirstName AS ChildFullName, CCMSEnrolments.FaCSIAEnrolmentID, CCMSEnrolments.CCBApprovalID, " &
               "CCMSEnrolments.Status, CCMSEnrolments.StartDate, " &
               "Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS GuardianName, Families.GuardiansStreet, " &
               "Families.GuardiansHomePhone, Families.GuardiansMobilePhone, Families.EMail, " &
               "Families.PartnersFirstName & ' ' & Families.PartnersSurname AS PartnerName, Families.PartnersMobilePhone " &
               "FROM (CCMSEnrolments INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID) INNER JOIN Families ON Children.FamilyID = Families.ID " &
               "WHERE Children.Visible = " & gblDBConnector.GetBool(True)
    End Function

    Protected Overrides Function ReportOrder() As String
        Return " ORDER BY Children.Surname, Children.FirstName"
    End Function

    Protected Overrides Function NewReport() As CrystalDecisions.CrystalReports.Engine.ReportClass
        Return New crtCCMSEnrolmentsContactDet
    End Function

End Class
