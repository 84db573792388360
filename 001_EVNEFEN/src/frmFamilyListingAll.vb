' Lets the user pick families from a grid and print a Crystal family details report for the ticked
' ones. On load, the grid is bound to a table holding each visible family's key and display name.
' When printing, every visible family-child row is read into one dataset. The rows whose
' FamilyGuid matches a ticked grid row are copied into a second dataset, and that second dataset
' feeds the report. Check boxes decide which report sections are suppressed, and the Select button
' ticks or clears every row.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports KindyManager.Reports

Public Class frmFamilyListingAll
    Dim dsFamilies As New DataSet
    Dim dtFamilies As New DataTable
    Dim SelectedSession As String
    Dim SelectedWeek As String

    Dim sql_Display As String
    Dim sql_Print As String

    ''' <summary>
    ''' datasetFamilies holds the rows for all visible families with visible children, while
    ''' datasetForPrinting receives copies of only the rows for ticked families.
    ''' </summary>
    Dim datasetFamilies As dsReportListings
    Dim datasetForPrinting As dsReportListings

    Dim ds As New DataSet
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)

        MyBase.OnLoad(e)

        chkEnrolmentDetails.Visible = False

        Dim SelectionSQL As String = ""
        SelectionSQL = " SELECT DISTINCT  Families.FamilyGuid, " _
                     & " Families.GuardiansTitle, Families.GuardiansSurname, Families.GuardiansFirstName, Families.GuardiansSurname & '  ' & Families.GuardiansFirstName as GuardiansName, " _
                     & " Families.GuardiansStreet, GuardiansSuburb.Name AS GuardiansSuburb, GuardiansSuburb.Text1 AS GuardiansState, GuardiansSuburb.Text2 AS GuardiansPostcode, " _
                     & " Families.GuardiansHomePhone, Families.GuardiansMobilePhone, Families.GuardiansEmployerName, Families.GuardiansEmployerPhone, " _
                     & " Families.PartnersTitle, Families.PartnersFirstName, Families.PartnersSurname, Families.PartnersStreet, PartnersSuburb.Name AS PartnersSuburb, PartnersSuburb.Text1 AS PartnersState, PartnersSuburb.Text2 AS PartnersPostCode, " _
                     & "Families.PartnersHomePhone, Families.PartnersMobilePhone, Families.PartnersEmployerName, Families.PartnersEmployerPhone, " _
                     & " Families.EmergenceyContact1 AS EContact1, Families.EmergenceyPhone1 AS EPhone1, Families.EmergenceyMobile1 AS EMobile1, " _
                     & "Families.EmergenceyContact2 AS EContact2, Families.EmergenceyPhone2 AS EPhone2, Families.EmergenceyMobile2 AS EMobile2, " _
                     & "Families.EmergenceyContact3 AS EContact3, Families.EmergenceyPhone3 AS EPhone3, Families.EmergenceyMobile3 AS EMobile3, " _
                     & "Families.AcceptArrangements, Families.MedicareNo, Families.Comments " _
                     & " From Classifications As PartnersSuburb RIGHT Join ((Families INNER Join Children On Families.FamilyGuid = Children.FamilyGuid) " _
                     & " LEFT Join Classifications As GuardiansSuburb On Families.GuardiansSuburbGuid = GuardiansSuburb.ClassificationsGuid) ON PartnersSuburb.ClassificationsGuid = Families.PartnersSuburbGuid " _
                     & " Where Families.Visible = -1 " _
                     & " Order By Families.GuardiansSurname, Families.GuardiansFirstName "

        ' This is the query that runs. It returns one row per visible family, keyed by FamilyGuid,
        ' with the surname and first name joined by two spaces for display.
        SelectionSQL = " SELECT  Families.FamilyGuid, Families.GuardiansSurname & '  ' & Families.GuardiansFirstName as GuardiansName " _
             & " From Families " _
             & " Where Families.Visible = -1 " _
             & " Order By Families.GuardiansSurname, Families.GuardiansFirstName "

        dtFamilies = gblDBConnector.GetDataTable(SelectionSQL)

        ' With column generation off, the grid shows only its designer columns. Those columns must
        ' bind FamilyGuid and GuardiansName, because printing reads colFamilyGuid by name.
        Me.dgvFamilies.AutoGenerateColumns = False
        Me.dgvFamilies.DataSource = dtFamilies


    End Sub

    Private Sub btnPrintSelected_Click(sender As Object, e As EventArgs) Handles btnPrintSelected.Click
        Dim SelectionSQL As String = ""
        ' The INNER JOIN to Children gives one row per visible child, so a ticked family with no
        ' visible children prints nothing. The RIGHT JOIN from PartnersSuburb keeps families that
        ' have no partner suburb, leaving those columns null.
        SelectionSQL = " Select DISTINCT  Children.Firstname, Children.Surname, Children.DOB, " _
                     & " Families.FamilyGuid, Families.GuardiansTitle, Families.GuardiansSurname, Families.GuardiansFirstName, Families.GuardiansSurname & '  ' & Families.GuardiansFirstName as GuardiansName, " _
                     & " Families.GuardiansStreet, GuardiansSuburb.Name AS GuardiansSuburb, GuardiansSuburb.Text1 AS GuardiansState, GuardiansSuburb.Text2 AS GuardiansPostcode, " _
                     & " Families.GuardiansHomePhone, Families.GuardiansMobilePhone, Families.GuardiansEmployerName, Families.GuardiansEmployerPhone, " _
                     & " Families.Email, " _
                     & " Families.PartnersTitle, Families.PartnersFirstName, Families.PartnersSurname, " _
                     & " Families.PartnersStreet, PartnersSuburb.Name AS PartnersSuburb, PartnersSuburb.Text1 AS PartnersState, PartnersSuburb.Text2 AS PartnersPostCode, " _
                     & " Families.PartnersHomePhone, Families.PartnersMobilePhone, Families.PartnersEmployerName, Families.PartnersEmployerPhone, " _
                     & " Families.Email2, " _
                     & " Families.EmergenceyContact1 AS EContact1, Families.EmergenceyPhone1 AS EPhone1, Families.EmergenceyMobile1 AS EMobile1, " _
                     & " Families.EmergenceyContact2 AS EContact2, Families.EmergenceyPhone2 AS EPhone2, Families.EmergenceyMobile2 AS EMobile2, " _
                     & "  Families.EmergenceyContact3 AS EContact3, Families.EmergenceyPhone3 AS EPhone3, Families.EmergenceyMobile3 AS EMobile3, " _
                     & " Families.AcceptArrangements, Families.MedicareNo, Families.Comments " _
                     & " From Classifications As PartnersSuburb RIGHT Join ((Families INNER Join Children On Families.FamilyGuid = Children.FamilyGuid) " _
                     & "LEFT Join Classifications As GuardiansSuburb On Families.GuardiansSuburbGuid = GuardiansSuburb.ClassificationsGuid) ON PartnersSuburb.ClassificationsGuid = Families.PartnersSuburbGuid " _
                     & " Where Families.Visible = -1 And Children.Visible = -1 " _
                     & " Order By Families.GuardiansSurname, Families.GuardiansFirstName "

        datasetFamilies = New dsReportListings
        ' All qualifying rows are loaded at once and filtered in memory per ticked family below,
        ' which avoids one query per family.
        gblDBConnector.FillDataTable(datasetFamilies.FamiliesPrint, SelectionSQL)

        datasetForPrinting = New dsReportListings

        For Each r As DataGridViewRow In dgvFamilies.Rows

            ' Only rows whose colSelect cell holds True are printed, so a row that was never
            ' ticked is skipped.
            If r.Cells("colSelect").Value = True Then
                Dim strFamilyGuid As String = String.Format("{0}", r.Cells("colFamilyGuid").Value.ToString)
                ' Single quotes are doubled because DataTable.Select parses the filter as an
                ' expression with quoted string literals.
                Dim rows = datasetFamilies.FamiliesPrint.Select("FamilyGuid = '" & strFamilyGuid.Replace("'", "''") & "'")
                For J As Integer = 0 To rows.Length - 1
                    If chkFamilyNotes.Checked Then
                        ' The comments are read again for every child row. A family with three
                        ' children therefore runs this query three times and writes the same text
                        ' into each row.
                        Dim notes As String = gblDBConnector.GetSQLValue("Select Comments From Families Where FamilyGuid = '" & strFamilyGuid.Replace("'", "''") & "'")
                        rows(J).Item("Comments") = notes
                        ' DOB goes through DateCheck only when family notes are ticked. Otherwise
                        ' the value is imported as loaded.
                        rows(J).Item("DOB") = DateCheck(rows(J).Item("DOB"))
                    End If

                    ' ImportRow copies the row's values and state into the printing table, so the
                    ' source rows in datasetFamilies are left in place.
                    datasetForPrinting.FamiliesPrint.ImportRow(rows(J))
                Next
                ' Accepting changes after each family marks the imported and edited rows as
                ' unchanged before the report reads them.
                datasetForPrinting.AcceptChanges()
            End If
        Next

        Dim report As New crtFamilyDetailsReport

        ' Each option maps to a named report section, and the names must match the sections in the
        ' report design. A cleared box suppresses its section rather than removing data.
        If chkPersonalDetails.Checked Then
            report.ReportDefinition.Sections("GroupHeaderSection2").SectionFormat.EnableSuppress = False

        Else
            report.ReportDefinition.Sections("GroupHeaderSection2").SectionFormat.EnableSuppress = True

        End If
        If chkEmergencyContacts.Checked Then
            report.ReportDefinition.Sections("GroupHeaderEmergencies").SectionFormat.EnableSuppress = False
        Else
            report.ReportDefinition.Sections("GroupHeaderEmergencies").SectionFormat.EnableSuppress = True
        End If
        If chkFamilyNotes.Checked Then
            report.ReportDefinition.Sections("GroupHeaderFamilyNotes").SectionFormat.EnableSuppress = False
            'Need stretch comments
            report.ReportDefinition.Sections("GroupHeaderFamilyNotes").Height = 2000

        Else
            report.ReportDefinition.Sections("GroupHeaderFamilyNotes").SectionFormat.EnableSuppress = True
        End If

        If chkChildNames.Checked Then
            report.ReportDefinition.Sections("GroupHeaderChildren").SectionFormat.EnableSuppress = False
        Else
            report.ReportDefinition.Sections("GroupHeaderChildren").SectionFormat.EnableSuppress = True
        End If

        ' Enrolment details are shown only alongside child names. The box is hidden at load, so
        ' its checked state is whatever the designer set.
        If chkEnrolmentDetails.Checked AndAlso chkChildNames.Checked Then
            report.ReportDefinition.Sections("EnrollmentDetails").SectionFormat.EnableSuppress = False
        Else
            report.ReportDefinition.Sections("EnrollmentDetails").SectionFormat.EnableSuppress = True
        End If

        report.SetDataSource(datasetForPrinting)
        ' The formula text must be a Crystal string literal, so quotes are doubled. For example,
        ' St Mary's becomes 'St Mary''s'.
        report.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"

        Dim viewer As New frmReportsViewer(report, "Family Listing")

        ' The viewer is modal, so this handler does not return until the report window closes.
        Call viewer.ShowDialog()

    End Sub

    Private Sub butSelect_Click(sender As Object, e As EventArgs) Handles butSelect.Click
        Dim boolValue As Boolean

        ' The button caption serves as the toggle state. Any caption other than exactly "Select
        ' All" is treated as Deselect All and resets the caption to Select All.
        If butSelect.Text = "Select All" Then
            butSelect.Text = "Deselect All"
            boolValue = True
        Else
            butSelect.Text = "Select All"
            boolValue = False
        End If

        ' Every grid row gets the same value, including rows scrolled out of view, so the next
        ' print includes all of them or none.
        For Each r As DataGridViewRow In dgvFamilies.Rows
            r.Cells("colSelect").Value = boolValue
        Next

    End Sub
End Class
