' Builds a weekly emergency-contact report for the children booked into the selected classes and
' shows it in a Crystal Reports viewer, optionally exporting it to PDF first. On load the form
' fills the class list. The user, or auto mode, picks classes and enters a year-week, and the
' TextChanged handler validates that week and stores it in SelectedWeek. The print button then
' picks one of two nearly identical report builders based on the week: one joins the ID-keyed
' Transactions tables and the other the Guid-keyed AccountTransactions tables. Each builder
' queries, filters rows by the medication and allergy options, copies them into the typed report
' dataset, suppresses sections to match the layout options and opens the viewer.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO

Public Class frmEmergencyReport
    ''' <summary>
    ''' Holds the year-week only after txtWeekNo_TextChanged has accepted it, and is empty
    ''' otherwise. Both report queries filter on this field rather than on the text box, so the text
    ''' must have passed through that handler for a query to match anything.
    ''' </summary>
    Private SelectedWeek As String

    ''' <summary>
    ''' Holds only the class list table loaded in OnLoad. Each report builder declares its own local
    ''' ds of the typed report dataset, which hides this field inside those methods.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' When True, OnLoad preselects every class, fills in AutoYearWeek and sets the include-all
    ''' options. The report builders then export a PDF before they show the viewer.
    ''' </summary>
    Dim AutoRun As Boolean = False
    Dim AutoYearWeek As String

    ''' <summary>
    ''' Both arguments are optional, so the form can be opened interactively with no arguments. They
    ''' are only stored here and acted on in OnLoad, once the designer controls exist.
    ''' </summary>
    Public Sub New(Optional ByVal RunInAutoMode As Boolean = False, Optional ByVal RunForYearWeek As String = "")
        ' This call is required by the designer.
        InitializeComponent()
        AutoRun = RunInAutoMode
        AutoYearWeek = RunForYearWeek
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' The auto-mode setup has to come after the list box is bound, because selecting all items
    ''' needs the list to be populated first.
    ''' </summary>
    Protected Overrides Sub onload(ByVal e As EventArgs)
        MyBase.OnLoad(e)

        'load classes
        dim tblClass As DataTable = Vars.gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & TypeOfClassification.ClassType & " order by Name")
        tblClass.TableName = "Class"
        ds.Tables.Add(tblClass)

        lbClasses.DataSource = tblClass
        lbClasses.DisplayMember = "Name"

        If AutoRun Then
            ' Calling the click handler selects every class only while the button text reads All.
            ' If the text were Clear, the same call would deselect them instead.
            butSelectAll_Click(butSelectAll, EventArgs.Empty)

            ' Setting the text raises txtWeekNo_TextChanged, which validates the week and fills
            ' SelectedWeek and the date label exactly as typing would.
            txtWeekNo.Text = AutoYearWeek

            ' Include-all with medication and allergies unchecked keeps every child, and it also
            ' suppresses the medication and allergy sections of the report.
            chkIncludeAll.Checked = True
            chkPrintMedication.Checked = False
            chkPrintAllergies.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Recomputes SelectedWeek on every change. Clearing it first means any partial or invalid
    ''' entry leaves it empty until a complete valid week is present.
    ''' </summary>
    Private Sub txtWeekNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWeekNo.TextChanged
        Dim d1 As Date

        SelectedWeek = ""

        ' Validation waits until at least four characters are present, so a week typed one digit
        ' at a time raises no error for each partial value.
        If txtWeekNo.Text.Length > 3 Then
            If Not clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
                MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
                lblWeekEndingDate.Text = ""
                Exit Sub
            End If

            ' The date from the week passes through DateCheck before it is displayed.
            d1 = GetMondayDateFromYW(txtWeekNo.Text)
            d1 = DateCheck(d1)

            ' The label shows a seven-day span: the derived date D followed by D plus 6 days.
            lblWeekEndingDate.Text = d1 & " - " & DateAdd(DateInterval.Day, 6, d1)
            SelectedWeek = txtWeekNo.Text
        End If
    End Sub
    Private Sub btnPrintSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintSelected.Click
        ' Validates again at print time, because the text box may hold a value that TextChanged
        ' rejected or never validated.
        If Not clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
            MsgBox("Hey - Dont forget to enter a valid week number.", MsgBoxStyle.OkOnly, "Week Number 1st")
            Exit Sub
        End If

        ' This is a string comparison, not a numeric one. For four-digit weeks it follows numeric
        ' order, so "1825" goes to PrintReportOld and "1826" to PrintReportNew. When
        ' RunOldReports() returns True, the old builder is used for any week.
        If txtWeekNo.Text < "1826" Or RunOldReports() Then
            'Old Year Week Calculation
            PrintReportOld()
        Else
            'New Year Week Calculation
            PrintReportNew()
        End If
    End Sub
    ''' <summary>
    ''' Joins AccountTransactions to Sessions, Classifications, Children and Families through Guid
    ''' columns. d1 comes from the text box and serves only as the reference date for each child's
    ''' age.
    ''' </summary>
    Private Sub PrintReportNew()
        Dim crtEmergency As New crtEmergencyReport
        Dim ds As New dsEmergencyReport
        Dim dt As New DataTable
        Dim strsql As String = ""
        Dim lsSelectedClasses As String = ""
        Dim strWhereAdditions As String = ""
        Dim d1 As Date

        d1 = GetMondayDateFromYW(txtWeekNo.Text)

        ' Builds a comma-separated ID list from the selected classes. For example, IDs 3 and 7
        ' give "3,7,", which TrimEnd reduces to "3,7" for the IN clause.
        For Each drv As DataRowView In lbClasses.SelectedItems
            lsSelectedClasses = lsSelectedClasses & drv("ID") & ","
        Next

        lsSelectedClasses = lsSelectedClasses.TrimEnd(",")

        ' With nothing selected the IN list would be empty, so the method stops before any query
        ' runs.
        If Trim(lsSelectedClasses) = "" Then
            MsgBox("No Classes Selected", MsgBoxStyle.Exclamation, "Missing Something ?")
            Exit Sub
        End If

        strWhereAdditions = strWhereAdditions + " and ClassNames.ID in (" & lsSelectedClasses & ")"

        ' DISTINCT over all the selected columns collapses repeated transaction rows for the same
        ' child, class and week into one line. The ORDER BY delivers rows grouped by class and
        ' sorted by surname and then first name. TypeID and EntryType are fixed at 1 and 2, and
        ' YearWeek is matched against SelectedWeek.
        strsql = " SELECT DISTINCT  ClassNames.Name, ClassNames.TypeID, ClassNames.ClassificationsGuid, " & _
        " AccountTransactions.YearWeek,   Children.Firstname, Children.Surname, Children.DOB, Children.Medication, Children.Allergies," & _
        " Children.Surname & ' ' & Children.Firstname  as ChildsFullName,  Families.GuardiansTitle, Families.GuardiansSurname,  Families.GuardiansFirstName," & _
        " Families.GuardiansHomePhone, Families.GuardiansMobilePhone,  Families.PartnersTitle,  Families.PartnersSurname,   Families.PartnersFirstName," & _
        " Families.PartnersHomePhone,  Families.PartnersMobilePhone,  Families.GuardiansEmployerName, Families.GuardiansEmployerPhone,  Families.PartnersEmployerName, " & _
        " Families.PartnersEmployerPhone,  Families.EmergenceyContact1 AS EContact1, Families.EmergenceyPhone1 AS EPhone1, Families.EmergenceyMobile1 AS EMobile1, " & _
        " Families.EmergenceyContact2 AS EContact2, Families.EmergenceyPhone2 AS EPhone2, Families.EmergenceyMobile2 AS EMobile2,  Families.EmergenceyContact3 AS EContact3," & _
        " Families.EmergenceyPhone3 AS EPhone3, Families.EmergenceyMobile3 AS EMobile3,  Families.DoctorsName, Families.DoctorsPhone, Families.DentistName, Families.DentistPhone, " & _
        " Families.Email, Families.Email2,  Families.Comments " & _
        " From (((AccountTransactions INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid)" & _
        " INNER JOIN Sessions ON AccountTransactions.EntryGuid = Sessions.SessionsGuid)" & _
        " INNER JOIN Classifications AS ClassNames ON Sessions.ClassGuid = ClassNames.ClassificationsGuid)" & _
        " INNER JOIN Families ON Children.FamilyGuid = Families.FamilyGuid " & _
        " WHERE ClassNames.TypeID = 1 And AccountTransactions.EntryType = 2 And AccountTransactions.YearWeek  = " & Chr(39) & SelectedWeek & Chr(39) & "" & strWhereAdditions & " ORDER BY ClassNames.Name, Children.Surname, Children.Firstname "


        ' dt is only read. Output rows go into the typed dataset's dtEmergencyDetails table.
        Vars.gblDBConnector.FillDataTable(dt, strsql)

        Dim blWritetoTable As Boolean = True
        For Each dr As DataRow In dt.Rows
            ' A new row is created for each source row but is added only when blWritetoTable ends
            ' up True, so filtered-out rows are simply discarded.
            Dim ndr As DataRow = ds.Tables("dtEmergencyDetails").NewRow()
            Dim DOB As Date

            blWritetoTable = True

            ' With include-all off, a child is kept if any checked option has non-blank text. For
            ' example, medication checked and allergies unchecked keeps only children with
            ' medication text. With both unchecked, nothing is kept and the report is empty.
            If Not chkIncludeAll.Checked Then
                'only include children with medication or allergies
                blWritetoTable = False


                If chkPrintMedication.Checked And Len(dr("Medication").ToString.Trim) > 0 Then
                    blWritetoTable = True
                End If

                If chkPrintAllergies.Checked And Len(dr("Allergies").ToString.Trim) > 0 Then
                    blWritetoTable = True
                End If

            End If

            If blWritetoTable Then
                ' CalcAge measures the DOB, after DateCheck, against d1, the date derived from the
                ' selected week.
                DOB = DateCheck(dr("DOB"))

                ndr("ClassName") = dr("Name").ToString
                ndr("ChildSurname") = dr("Surname").ToString
                ndr("ChildFirstname") = dr("Firstname").ToString
                ndr("ChildsFullname") = dr("ChildsFullname").ToString


                ndr("ChildAge") = CalcAge(DOB, d1)
                ' First name and surname are joined with two spaces. Blank parts are trimmed but
                ' not dropped, so a missing surname leaves the spaces trailing.
                ndr("Guardian") = dr("GuardiansFirstname").ToString.Trim & "  " & dr("GuardiansSurname").ToString.Trim
                ndr("Partner") = dr("PartnersFirstName").ToString.Trim() & "  " & dr("PartnersSurname").ToString.Trim()
                ' The (H), (M) and (W) labels are added even when the number is blank, so an empty
                ' home phone appears as "(H) ".
                ndr("GuardiansHomePhone") = "(H) " & dr("GuardiansHomePhone").ToString.Trim
                ndr("GuardiansMobilePhone") = "(M) " & dr("GuardiansMobilePhone").ToString.Trim
                ndr("GuardiansEmployerPhone") = "(W) " & dr("GuardiansEmployerPhone").ToString.Trim
                ndr("Email") = dr("Email").ToString.Trim
                ndr("Email2") = dr("Email2").ToString.Trim
                ndr("PartnersHomePhone") = "(H) " & dr("PartnersHomePhone").ToString.Trim
                ndr("PartnersMobilePhone") = "(M) " & dr("PartnersMobilePhone").ToString.Trim
                ndr("PartnersEmployerPhone") = "(W) " & dr("PartnersEmployerPhone").ToString.Trim

                ndr("EmergenceyContact1") = dr("EContact1").ToString.Trim
                ndr("EmergenceyContact2") = dr("EContact2").ToString.Trim
                ndr("EmergenceyContact3") = dr("EContact3").ToString.Trim


                ' Landline and mobile share one field: phone P and mobile M give "P / M", and with
                ' both blank the field is just " / ".
                ndr("EmergenceyPhone1") = dr("EPhone1").ToString.Trim & " / " & dr("EMobile1").ToString.Trim
                ndr("EmergenceyPhone2") = dr("EPhone2").ToString.Trim & " / " & dr("EMobile2").ToString.Trim
                ndr("EmergenceyPhone3") = dr("EPhone3").ToString.Trim & " / " & dr("EMobile3").ToString.Trim
                ndr("DoctorsName") = dr("DoctorsName").ToString.Trim
                ndr("DoctorsPhone") = dr("DoctorsPhone").ToString.Trim
                ndr("DentistName") = dr("DentistName").ToString.Trim
                ndr("DentistPhone") = dr("DentistPhone").ToString.Trim
                ndr("Medication") = dr("Medication").ToString.Trim
                ndr("Allergies") = dr("Allergies").ToString.Trim


                ds.Tables("dtEmergencyDetails").Rows.Add(ndr)

            End If

        Next

        ' Each EnableSuppress value is the inverse of its control, so IIf(Checked = False, True,
        ' False) hides a section when its option is off. The child-and-guardian radio button
        ' controls the full header, email and guardian detail sections. The child-only radio
        ' button controls the short header and the child-only detail.
        crtEmergency.ReportDefinition.Sections("GroupHeaderFull").SectionFormat.EnableSuppress = IIf(rdoHeadingChildandGuardian.Checked = False, True, False)
        crtEmergency.ReportDefinition.Sections("DetailSectionEmails").SectionFormat.EnableSuppress = IIf(rdoHeadingChildandGuardian.Checked = False, True, False)

        crtEmergency.ReportDefinition.Sections("GroupHeaderChildOnly").SectionFormat.EnableSuppress = IIf(rdoHeadingChildOnly.Checked = False, True, False)
        crtEmergency.ReportDefinition.Sections("DetailSectionChildOnly").SectionFormat.EnableSuppress = IIf(rdoHeadingChildOnly.Checked = False, True, False)

        crtEmergency.ReportDefinition.Sections("DetailSection3").SectionFormat.EnableSuppress = IIf(rdoHeadingChildandGuardian.Checked = False, True, False)
        crtEmergency.ReportDefinition.Sections("DetailSection4").SectionFormat.EnableSuppress = IIf(rdoHeadingChildandGuardian.Checked = False, True, False)
        crtEmergency.ReportDefinition.Sections("DetailSection5").SectionFormat.EnableSuppress = IIf(rdoHeadingChildandGuardian.Checked = False, True, False)
        crtEmergency.ReportDefinition.Sections("DetailSection6").SectionFormat.EnableSuppress = IIf(rdoHeadingChildandGuardian.Checked = False, True, False)
        crtEmergency.ReportDefinition.Sections("DetailSectionEmails").SectionFormat.EnableSuppress = IIf(rdoHeadingChildandGuardian.Checked = False, True, False)
        ' The medication, allergy and doctor-dentist sections follow their own check boxes,
        ' independent of the layout radio buttons.
        crtEmergency.ReportDefinition.Sections("DetailSectionMedications").SectionFormat.EnableSuppress = IIf(chkPrintMedication.Checked = False, True, False)
        crtEmergency.ReportDefinition.Sections("DetailSectionAllergies").SectionFormat.EnableSuppress = IIf(chkPrintAllergies.Checked = False, True, False)
        crtEmergency.ReportDefinition.Sections("DetailSectionDoctorDentist").SectionFormat.EnableSuppress = IIf(chkPrintDoctorDentist.Checked = False, True, False)

        ' The data source is assigned only after every row has been added. The CentreName formula
        ' is set afterwards.
        crtEmergency.SetDataSource(ds)
        ' Crystal formula text must be a quoted string literal, so the name is wrapped in single
        ' quotes with embedded apostrophes doubled. For example, Kid's Place becomes 'Kid''s
        ' Place'.
        crtEmergency.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"


        Try

            ' In auto mode the PDF path is set only on an exact match against two specific centre
            ' names. For any other centre, SaveTo stays empty: File.Exists returns False for it,
            ' no export happens and the viewer still opens.
            If AutoRun Then
                Dim SaveTo As String = ""

                If clsCentreDetails.CentreName = "Bright Meadow Long Day Care Centre" Then
                    SaveTo = LAReportPath & SelectedWeek & " (BM1) Emergency Details.pdf"
                End If

                If clsCentreDetails.CentreName = "Bright Meadow II" Then
                    SaveTo = LAReportPath & SelectedWeek & " (BM2) Emergency Details.pdf"
                End If

                If File.Exists(SaveTo) Then
                    ' MsgBox returns a MsgBoxResult, and comparing it with DialogResult.No works
                    ' because both enumerations give No the same value. Declining exits without
                    ' exporting and without showing the viewer.
                    Dim result As Integer = MsgBox("Would you like to overwrite?", MsgBoxStyle.YesNo, "File Already Exist")
                    If result = DialogResult.No Then
                        Exit Sub
                    End If
                End If

                If SaveTo <> "" Then crtEmergency.ExportToDisk(ExportFormatType.PortableDocFormat, SaveTo)
            End If

            ' The viewer is modal, so the method returns only after it closes. Any exception from
            ' the export or the viewer is shown in a message box rather than propagated.
            Dim frmV As New frmReportsViewer(crtEmergency, "Emergency Details Report")
            frmV.ShowDialog()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Emergency Details Report")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pipeline as PrintReportNew but joins Transactions, Sessions,
    ''' Classifications, Children and Families through integer ID columns. It also checks the week
    ''' itself and shows the reminder when the week is not valid.
    ''' </summary>
    Private Sub PrintReportOld()
        Dim crtEmergency As New crtEmergencyReport
        Dim ds As New dsEmergencyReport
        Dim dt As New DataTable
        Dim strsql As String

        Dim strWhereAdditions As String
        Dim d1 As Date
        Dim strClass As String

        If clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
            strsql = ""
            strClass = ""
            strWhereAdditions = ""

            d1 = GetMondayDateFromYW(txtWeekNo.Text)

            ' Builds the same comma-separated class ID list, and stops when the list is empty, as
            ' PrintReportNew does.
            For Each drv As DataRowView In lbClasses.SelectedItems
                strClass = strClass & drv("ID") & ","
            Next

            strClass = strClass.TrimEnd(",")

            If Trim(strClass) = "" Then
                MsgBox("No Classes Selected", MsgBoxStyle.Exclamation, "Missing Something ?")
                Exit Sub
            End If

            strWhereAdditions = strWhereAdditions + " and ClassNames.ID in (" & strClass & ")"


            ' The selected columns match the new query except that ClassNames.ID replaces
            ' ClassificationsGuid. That keeps the copy loop below identical for both builders.
            strsql = " SELECT DISTINCT  ClassNames.Name, ClassNames.TypeID, ClassNames.ID,  Transactions.YearWeek, " & _
            "  Children.Firstname, Children.Surname, Children.DOB, Children.Medication, Children.Allergies, Children.Surname & ' ' & Children.Firstname  as ChildsFullName," & _
            "  Families.GuardiansTitle, Families.GuardiansSurname,  Families.GuardiansFirstName, Families.GuardiansHomePhone, Families.GuardiansMobilePhone, " & _
            " Families.PartnersTitle,  Families.PartnersSurname,   Families.PartnersFirstName, Families.PartnersHomePhone,  Families.PartnersMobilePhone, " & _
            " Families.GuardiansEmployerName, Families.GuardiansEmployerPhone,  Families.PartnersEmployerName,  Families.PartnersEmployerPhone, " & _
            " Families.EmergenceyContact1 AS EContact1, Families.EmergenceyPhone1 AS EPhone1, Families.EmergenceyMobile1 AS EMobile1, " & _
            " Families.EmergenceyContact2 AS EContact2, Families.EmergenceyPhone2 AS EPhone2, Families.EmergenceyMobile2 AS EMobile2, " & _
            " Families.EmergenceyContact3 AS EContact3, Families.EmergenceyPhone3 AS EPhone3, Families.EmergenceyMobile3 AS EMobile3, " & _
            " Families.DoctorsName, Families.DoctorsPhone, Families.DentistName, Families.DentistPhone, " & _
            " Families.Email, Families.Email2,  Families.Comments " & _
            " From (((Transactions INNER JOIN Children ON Transactions.ChildID = Children.ID)" & _
            " INNER JOIN Sessions ON Transactions.EntryID = Sessions.ID)" & _
            " INNER JOIN Classifications AS ClassNames ON Sessions.ClassID = ClassNames.ID) INNER JOIN Families ON Children.FamilyID = Families.ID " & _
            " WHERE ClassNames.TypeID = 1 And Transactions.EntryType = 2 And Transactions.YearWeek  = " & Chr(39) & SelectedWeek & Chr(39) & "" & strWhereAdditions & " ORDER BY ClassNames.Name, Children.Surname, Children.Firstname "


            Vars.gblDBConnector.FillDataTable(dt, strsql)

            Dim blWritetoTable As Boolean = True
            ' Filtering and field formatting below repeat PrintReportNew exactly. A change to the
            ' report layout or to the rules must be made in both places.
            For Each dr As DataRow In dt.Rows
                Dim ndr As DataRow = ds.Tables("dtEmergencyDetails").NewRow()
                Dim DOB As Date

                blWritetoTable = True

                If Not chkIncludeAll.Checked Then
                    'only include children with medication or allergies
                    blWritetoTable = False


                    If chkPrintMedication.Checked And Len(dr("Medication").ToString.Trim) > 0 Then
                        blWritetoTable = True
                    End If

                    If chkPrintAllergies.Checked And Len(dr("Allergies").ToString.Trim) > 0 Then
                        blWritetoTable = True
                    End If

                End If

                If blWritetoTable Then
                    DOB = DateCheck(dr("DOB"))

                    ndr("ClassName") = dr("Name").ToString
                    ndr("ChildSurname") = dr("Surname").ToString
                    ndr("ChildFirstname") = dr("Firstname").ToString
                    ndr("ChildsFullname") = dr("ChildsFullname").ToString

                    ndr("ChildAge") = CalcAge(DOB, d1)
                    ndr("Guardian") = dr("GuardiansFirstname").ToString.Trim & "  " & dr("GuardiansSurname").ToString.Trim
                    ndr("Partner") = dr("PartnersFirstName").ToString.Trim() & "  " & dr("PartnersSurname").ToString.Trim()
                    ndr("GuardiansHomePhone") = "(H) " & dr("GuardiansHomePhone").ToString.Trim
                    ndr("GuardiansMobilePhone") = "(M) " & dr("GuardiansMobilePhone").ToString.Trim
                    ndr("GuardiansEmployerPhone") = "(W) " & dr("GuardiansEmployerPhone").ToString.Trim
                    ndr("Email") = dr("Email").ToString.Trim
                    ndr("Email2") = dr("Email2").ToString.Trim

                    ndr("PartnersHomePhone") = "(H) " & dr("PartnersHomePhone").ToString.Trim
                    ndr("PartnersMobilePhone") = "(M) " & dr("PartnersMobilePhone").ToString.Trim
                    ndr("PartnersEmployerPhone") = "(W) " & dr("PartnersEmployerPhone").ToString.Trim

                    ndr("EmergenceyContact1") = dr("EContact1").ToString.Trim
                    ndr("EmergenceyContact2") = dr("EContact2").ToString.Trim
                    ndr("EmergenceyContact3") = dr("EContact3").ToString.Trim


                    ndr("EmergenceyPhone1") = dr("EPhone1").ToString.Trim & " / " & dr("EMobile1").ToString.Trim
                    ndr("EmergenceyPhone2") = dr("EPhone2").ToString.Trim & " / " & dr("EMobile2").ToString.Trim
                    ndr("EmergenceyPhone3") = dr("EPhone3").ToString.Trim & " / " & dr("EMobile3").ToString.Trim
                    ndr("DoctorsName") = dr("DoctorsName").ToString.Trim
                    ndr("DoctorsPhone") = dr("DoctorsPhone").ToString.Trim
                    ndr("DentistName") = dr("DentistName").ToString.Trim
                    ndr("DentistPhone") = dr("DentistPhone").ToString.Trim
                    ndr("Medication") = dr("Medication").ToString.Trim
                    ndr("Allergies") = dr("Allergies").ToString.Trim


                    ds.Tables("dtEmergencyDetails").Rows.Add(ndr)

                End If

            Next

            ' Section suppression follows the same inverse-of-checkbox rules as in PrintReportNew.
            crtEmergency.ReportDefinition.Sections("GroupHeaderFull").SectionFormat.EnableSuppress = IIf(rdoHeadingChildandGuardian.Checked = False, True, False)
            crtEmergency.ReportDefinition.Sections("DetailSectionEmails").SectionFormat.EnableSuppress = IIf(rdoHeadingChildandGuardian.Checked = False, True, False)

            crtEmergency.ReportDefinition.Sections("GroupHeaderChildOnly").SectionFormat.EnableSuppress = IIf(rdoHeadingChildOnly.Checked = False, True, False)
            crtEmergency.ReportDefinition.Sections("DetailSectionChildOnly").SectionFormat.EnableSuppress = IIf(rdoHeadingChildOnly.Checked = False, True, False)

            crtEmergency.ReportDefinition.Sections("DetailSection3").SectionFormat.EnableSuppress = IIf(rdoHeadingChildandGuardian.Checked = False, True, False)
            crtEmergency.ReportDefinition.Sections("DetailSection4").SectionFormat.EnableSuppress = IIf(rdoHeadingChildandGuardian.Checked = False, True, False)
            crtEmergency.ReportDefinition.Sections("DetailSection5").SectionFormat.EnableSuppress = IIf(rdoHeadingChildandGuardian.Checked = False, True, False)
            crtEmergency.ReportDefinition.Sections("DetailSection6").SectionFormat.EnableSuppress = IIf(rdoHeadingChildandGuardian.Checked = False, True, False)
            crtEmergency.ReportDefinition.Sections("DetailSectionEmails").SectionFormat.EnableSuppress = IIf(rdoHeadingChildandGuardian.Checked = False, True, False)
            crtEmergency.ReportDefinition.Sections("DetailSectionMedications").SectionFormat.EnableSuppress = IIf(chkPrintMedication.Checked = False, True, False)
            crtEmergency.ReportDefinition.Sections("DetailSectionAllergies").SectionFormat.EnableSuppress = IIf(chkPrintAllergies.Checked = False, True, False)
            crtEmergency.ReportDefinition.Sections("DetailSectionDoctorDentist").SectionFormat.EnableSuppress = IIf(chkPrintDoctorDentist.Checked = False, True, False)

            crtEmergency.SetDataSource(ds)
            crtEmergency.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"


            Try

                ' The auto-mode export and the overwrite prompt behave as in PrintReportNew,
                ' including skipping the export for unmatched centre names.
                If AutoRun Then
                    Dim SaveTo As String = ""

                    If clsCentreDetails.CentreName = "Bright Meadow Long Day Care Centre" Then
                        SaveTo = LAReportPath & SelectedWeek & " (BM1) Emergency Details.pdf"
                    End If

                    If clsCentreDetails.CentreName = "Bright Meadow II" Then
                        SaveTo = LAReportPath & SelectedWeek & " (BM2) Emergency Details.pdf"
                    End If

                    If File.Exists(SaveTo) Then
                        Dim result As Integer = MsgBox("Would you like to overwrite?", MsgBoxStyle.YesNo, "File Already Exist")
                        If result = DialogResult.No Then
                            Exit Sub
                        End If
                    End If

                    If SaveTo <> "" Then crtEmergency.ExportToDisk(ExportFormatType.PortableDocFormat, SaveTo)
                End If

                Dim frmV As New frmReportsViewer(crtEmergency, "Emergency Details Report")
                frmV.ShowDialog()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Emergency Details Report")
            End Try

        Else
            MsgBox("Hey - Dont forget to enter a valid week number.", MsgBoxStyle.OkOnly, "Week Number 1st")
        End If

    End Sub

    ''' <summary>
    ''' Toggles between selecting and clearing every class, using the button's own text as the
    ''' state. While the text is All, a click selects everything and relabels the button Clear; the
    ''' next click clears the list and restores All.
    ''' </summary>
    Private Sub butSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelectAll.Click
        If butSelectAll.Text = "All" Then
            For i = 0 To lbClasses.Items.Count - 1
                lbClasses.SetSelected(i, True)
            Next
            butSelectAll.Text = "Clear"
        Else
            For i = 0 To lbClasses.Items.Count - 1
                lbClasses.SetSelected(i, False)
            Next
            butSelectAll.Text = "All"
        End If
    End Sub

End Class
