Imports System.Data.OleDb

''' <summary>
''' Family details by class: the families whose visible children are booked (by their bookings
''' template) into any of the classes picked, printed on the family details report with the
''' sections ticked, as frmFamilyListingAll prints the families ticked there.
''' </summary>
Public Class frmFamilyListingByClass

    ''' <summary>
    ''' Fills the class list with every classification of the class type, sorted by name. Each list
    ''' item stays a DataRowView, which btnPrintSelected_Click reads the ClassificationsGUID from.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Dim dtClasses As DataTable = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & CInt(TypeOfClassification.ClassType) & " order by Name")
        dtClasses.TableName = "Class"
        lbClasses.DataSource = dtClasses
        ' Only the Name is shown, but the selected items are still whole rows, so the cast to
        ' DataRowView at print time depends on this DataSource being a DataTable.
        lbClasses.DisplayMember = "Name"
    End Sub

    Private Sub btnPrintSelected_Click(sender As Object, e As EventArgs) Handles btnPrintSelected.Click
        ' Without this guard the IN list below would be empty, "In ()", which is not valid SQL.
        If lbClasses.SelectedItems.Count = 0 Then
            MsgBox("No Selected Class", , "No Classes have been selected")
            Exit Sub
        End If
        Dim SelectedClasses As List(Of String) = lbClasses.SelectedItems.Cast(Of DataRowView)().Select(Function(c) c("ClassificationsGUID").ToString).ToList()

        ' DISTINCT keeps one row per child and family even when a child's template books sessions
        ' in several of the picked classes. The IN list gets one "?" per selected class, so three
        ' classes give "In (?, ?, ?)". Visible = -1 is the Access value for True, so hidden
        ' families and hidden children are both left out.
        Dim SelectionSQL As String = " Select DISTINCT Children.Firstname, Children.Surname, Children.DOB, " _
                     & " Families.FamilyGuid, Families.GuardiansTitle, Families.GuardiansSurname, Families.GuardiansFirstName, Families.GuardiansSurname & '  ' & Families.GuardiansFirstName as GuardiansName, " _
                     & " Families.GuardiansStreet, GuardiansSuburb.Name AS GuardiansSuburb, GuardiansSuburb.Text1 AS GuardiansState, GuardiansSuburb.Text2 AS GuardiansPostcode, " _
                     & " Families.GuardiansHomePhone, Families.GuardiansMobilePhone, Families.GuardiansEmployerName, Families.GuardiansEmployerPhone, Families.Email, " _
                     & " Families.PartnersTitle, Families.PartnersFirstName, Families.PartnersSurname, " _
                     & " Families.PartnersStreet, PartnersSuburb.Name AS PartnersSuburb, PartnersSuburb.Text1 AS PartnersState, PartnersSuburb.Text2 AS PartnersPostCode, " _
                     & " Families.PartnersHomePhone, Families.PartnersMobilePhone, Families.PartnersEmployerName, Families.PartnersEmployerPhone, Families.Email2, " _
                     & " Families.EmergenceyContact1 AS EContact1, Families.EmergenceyPhone1 AS EPhone1, Families.EmergenceyMobile1 AS EMobile1, " _
                     & " Families.EmergenceyContact2 AS EContact2, Families.EmergenceyPhone2 AS EPhone2, Families.EmergenceyMobile2 AS EMobile2, " _
                     & " Families.EmergenceyContact3 AS EContact3, Families.EmergenceyPhone3 AS EPhone3, Families.EmergenceyMobile3 AS EMobile3, " _
                     & " Families.AcceptArrangements, Families.MedicareNo, Families.Comments " _
                     & " From ((Families INNER JOIN Children ON Families.FamilyGuid = Children.FamilyGuid) " _
                     & " LEFT JOIN Classifications AS GuardiansSuburb ON Families.GuardiansSuburbGuid = GuardiansSuburb.ClassificationsGuid) " _
                     & " LEFT JOIN Classifications AS PartnersSuburb ON Families.PartnersSuburbGuid = PartnersSuburb.ClassificationsGuid " _
                     & " Where Families.Visible = -1 And Children.Visible = -1 " _
                     & " And Children.ChildrenGuid In (Select BookingsTemplate.ChildGuid From BookingsTemplate INNER JOIN Sessions ON BookingsTemplate.SessionGuid = Sessions.SessionsGuid " _
                     & " Where Sessions.ClassGuid In (" & String.Join(", ", SelectedClasses.Select(Function(c) "?")) & ")) " _
                     & " Order By Families.GuardiansSurname, Families.GuardiansFirstName, Children.Surname, Children.Firstname "

        Dim datasetForPrinting As New dsReportListings
        Using cn As New OleDbConnection(gblConnectionString)
            Using da As New OleDbDataAdapter(SelectionSQL, cn)
                ' OleDb matches parameters by position, not name, so "@p0", "@p1" are only labels.
                ' The order of adding must follow the order of the "?" marks, and it does because
                ' both walk SelectedClasses in the same order.
                For Each ClassGuid As String In SelectedClasses
                    ' Parameters.Count is read before each add, so the names run 0, 1, 2 and so
                    ' on.
                    da.SelectCommand.Parameters.AddWithValue("@p" & da.SelectCommand.Parameters.Count, ClassGuid)
                Next
                da.Fill(datasetForPrinting.FamiliesPrint)
            End Using
        End Using
        datasetForPrinting.AcceptChanges()

        Dim report As New crtFamilyDetailsReport
        ' Each tick box shows its section and an unticked box suppresses it. The enrolment section
        ' is always suppressed in this listing.
        report.ReportDefinition.Sections("GroupHeaderSection2").SectionFormat.EnableSuppress = Not chkPersonalDetails.Checked
        report.ReportDefinition.Sections("GroupHeaderEmergencies").SectionFormat.EnableSuppress = Not chkEmergencyContacts.Checked
        report.ReportDefinition.Sections("GroupHeaderFamilyNotes").SectionFormat.EnableSuppress = Not chkFamilyNotes.Checked
        report.ReportDefinition.Sections("GroupHeaderChildren").SectionFormat.EnableSuppress = Not chkChildNames.Checked
        report.ReportDefinition.Sections("EnrollmentDetails").SectionFormat.EnableSuppress = True

        report.SetDataSource(datasetForPrinting)
        ' The formula text must be a quoted report string, so single quotes in the centre name are
        ' doubled. For example St Mary's becomes 'St Mary''s'.
        report.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"

        Dim viewer As New frmReportsViewer(report, "Family Listing - By Class")
        ' ShowDialog blocks until the viewer closes. A form shown this way is not disposed on
        ' close, so Dispose follows.
        viewer.ShowDialog()
        viewer.Dispose()
    End Sub

    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        ' The caption is the toggle state: "All" selects every class, "Clear" deselects them.
        Dim SelectAll As Boolean = butSelectAll.Text = "All"
        For i As Integer = 0 To lbClasses.Items.Count - 1
            lbClasses.SetSelected(i, SelectAll)
        Next
        ' The caption flips after the loop so the next click reverses it. It does not follow
        ' selections the user makes by hand.
        butSelectAll.Text = If(SelectAll, "Clear", "All")
    End Sub
End Class
