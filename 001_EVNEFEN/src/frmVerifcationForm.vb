' Prints a verification form for the families the user ticks in a grid. The grid is loaded from
' the Families and Children tables, showing only visible records. Printing writes the ticked
' family IDs to ReportSelection. It then reads one row per child of those families and adds each
' child's religion name and up to ten weekly bookings to that row. Finally it loads the centre
' details and logo, sets the report's text formulas and shows the report in a modal viewer.
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmVerifcationForm

    Private Sub frmVerifcationForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        LoadDataForGrid()
        ' These default texts stay editable in the form and are read again at print time for the
        ' report's header and footer formulas.
        txtReportHeading.Text = clsCentreDetails.CentreName & "  Verification Form "
        txtReportFootNote.Text = "I declare the above information is true as at the date shown below."

    End Sub
    Private Sub butPrint_Click(sender As Object, e As EventArgs) Handles butPrint.Click

        ' This must run before the query below, because that query inner joins ReportSelection and
        ' so returns only the families written there.
        FillReportSelectionTable()
        Dim crtVerifcationForm As New crtVerifcationForm
        Dim frmReportsViewer As New frmReportsViewer(crtVerifcationForm, "Verifcation Report")
        Dim dsVerifcationForm As New dsVerifcationForm

        Dim strReligion As String = ""
        Dim strChildrenGUID As String = ""
        Dim strBookings As String = ""
        Dim strBookingsDay As String = ""

        ' The LEFT JOIN to Children gives one row per child, and a family with no children still
        ' gets one row. Classifications is joined twice under different aliases so that the
        ' guardian's and the partner's suburb names can come back in the same row.
        Dim strSQL As String = " SELECT Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, Families.GuardiansStreet, Classifications.Name AS GuardiansSuburb, Families.GuardiansDOB, " &
        "        Families.GuardiansHomePhone, Families.GuardiansMobilePhone, Families.GuardiansEmployerName, Families.GuardiansEmployerPhone, Families.EMail, Families.EmergenceyContact1, " &
        "        Families.EmergenceyPhone1, Families.EmergenceyMobile1, Families.EmergenceyContact2, Families.EmergenceyPhone2, Families.EmergenceyMobile2, Families.EmergenceyContact3, " &
        "        Families.EmergenceyPhone3, Families.EmergenceyMobile3, Families.PartnersTitle, Families.PartnersFirstName, Families.PartnersSurname, Families.PartnersStreet, Classifications_1.Name AS PartnersSuburb, " &
        "        Families.PartnersHomePhone, Families.PartnersMobilePhone, Families.AmbulanceSubscriber, Families.PartnersEmployerName, Families.PartnersEmployerPhone, Families.DoctorsName, " &
        "        Families.DoctorsStreet, Families.DoctorsSuburbID, Families.DoctorsPhone, Families.Comments, Families.EziDebit, Families.MedicareNo, Families.HealthCareNo, Families.CRN AS GuardianCRN, " &
        "        Families.Visible, Families.Email2, Children.FirstName, Children.Surname, Children.DOB, Children.CRN AS ChildCRN, Children.Visible AS ChildVisible, Children.Notes, " &
        "        Children.Medication, Children.Allergies, Children.ReligionGuid, Children.IndigenousStatus,  " &
        "        Families.GuardiansTitle & ' ' & Families.GuardiansSurname & ' ' & Families.GuardiansFirstName as GuardiansFullName, " &
        "        Families.PartnersTitle & ' ' & Families.PartnersSurname & ' ' & Families.PartnersFirstName as PartnersFullName, " &
        "        Children.Surname & ' ' & Children.FirstName  as ChildsFullName, Children.ChildrenGUID  " &
        "FROM(((Families INNER JOIN ReportSelection ON Families.ID = ReportSelection.SelectedID) LEFT JOIN Children On Families.FamilyGUID = Children.FamilyGuid) LEFT JOIN Classifications On Families.GuardiansSuburbGuid = Classifications.ClassificationsGUID) LEFT JOIN Classifications As Classifications_1 On Families.PartnersSuburbGuid = Classifications_1.ClassificationsGUID  " &
        "ORDER  BY Families.GuardiansSurname, Families.GuardiansFirstName "


        gblDBConnector.FillDataTable(dsVerifcationForm.dtFamilyDetails, strSQL)

        pgbFamilies.Value = 0
        ' The bar advances by one per row, so it reaches Maximum exactly when the last child row
        ' is processed.
        pgbFamilies.Maximum = dsVerifcationForm.dtFamilyDetails.Rows.Count

        ' Adding data To the Datasets.

        For Each drChild As DataRow In dsVerifcationForm.dtFamilyDetails.Rows

            pgbFamilies.Value += 1
            lblDisplayFullFamilyName.Text = drChild("GuardiansFullName").ToString
            ' Lets the progress bar and the name label repaint while this long loop runs on the UI
            ' thread.
            Application.DoEvents()

            strReligion = dbNullCheck(drChild("ReligionGuid"))
            ' Looks up the religion name only when the child has a religion GUID, and writes it
            ' into the dataset's Religion column.
            If strReligion > "" Then
                drChild("Religion") = GetData("Name", "Classifications", "ClassificationsGuid = '" & strReligion & "'")
            End If

            ' Getting Bookings
            strChildrenGUID = drChild("ChildrenGuid")

            ' Selects the child's template bookings with their session and class names, ordered by
            ' weekday so the slots fill Monday first.
            strSQL = " Select BookingsTemplate.ChildGuid, Sessions.Name As SessionName, Classifications.Name As ClassName , DayOfWeekNo" &
                     " FROM (BookingsTemplate INNER JOIN Sessions On BookingsTemplate.SessionGUID = Sessions.SessionsGUID) INNER JOIN Classifications On Sessions.ClassGUID = Classifications.ClassificationsGUID " &
                     " WHERE BookingsTemplate.ChildGuid = '" & strChildrenGUID & "' " &
                     "Order By DayOfWeekNo "

            ' Clears the table before refilling it, so bookings from the previous child are not
            ' written into this child's slots.
            dsVerifcationForm.dtBookings.Clear()
            gblDBConnector.FillDataTable(dsVerifcationForm.dtBookings, strSQL)

            Dim intBookingOfDay As Integer = 1
            Dim BookingCounter As Integer = 0

            For Each drBookings As DataRow In dsVerifcationForm.dtBookings.Rows

                strBookings = ""
                strBookingsDay = ""

                ' DayOfWeekNo 1 to 5 maps to Monday to Friday. Any other value leaves the day text
                ' empty, but the booking is still stored.
                Select Case NumCheck(drBookings("DayOfWeekNo"))
                    Case 1
                        strBookingsDay = "Monday"
                    Case 2
                        strBookingsDay = "Tuesday"
                    Case 3
                        strBookingsDay = "Wednesday"
                    Case 4
                        strBookingsDay = "Thursday"
                    Case 5
                        strBookingsDay = "Friday"
                End Select

                strBookings = Trim(drBookings("ClassName").ToString) & "  " & Trim(drBookings("SessionName").ToString)
                ' The slot number is intBookingOfDay plus BookingCounter. For example, the third
                ' booking with BookingCounter at 0 goes into BookingsDay3 and Bookings3.
                drChild("BookingsDay" & intBookingOfDay + BookingCounter) = strBookingsDay
                drChild("Bookings" & intBookingOfDay + BookingCounter) = strBookings
                intBookingOfDay += 1

                ' After slot 10 is written the loop stops, so further bookings for that child are
                ' dropped, because the row only holds ten slots.
                If intBookingOfDay > 10 Then
                    Exit For
                End If
            Next

        Next

        gblDBConnector.FillDataTable(dsVerifcationForm.dtCentreDetails, "Select * From CentreDetails Where ID > 0 ")
        ' Rows(0) requires at least one CentreDetails row with ID above 0. The logo bytes go into
        ' its DigitalLogo column.
        LoadImage(dsVerifcationForm.dtCentreDetails.Rows(0), "DigitalLogo", clsCentreDetails.StatementLogoPath)

        ' Crystal string formulas need a quoted literal, so each value is wrapped in single quotes
        ' with any embedded quote doubled. For example, O'Neil becomes 'O''Neil'.
        crtVerifcationForm.DataDefinition.FormulaFields("txtReportHeader").Text = "'" & txtReportHeading.Text.Replace("'", "''") & "'"
        crtVerifcationForm.DataDefinition.FormulaFields("txtReportFooter").Text = "'" & txtReportFootNote.Text.Replace("'", "''") & "'"
        crtVerifcationForm.DataDefinition.FormulaFields("CentreAddress").Text = "'" & (clsCentreDetails.Street & "  " & clsCentreDetails.Suburb & "  " & clsCentreDetails.State & "  " & clsCentreDetails.PostCode).Replace("'", "''") & "'"
        crtVerifcationForm.DataDefinition.FormulaFields("PhoneFaxEmail").Text = "'" & (" Ph: " & clsCentreDetails.Phone & "    Fax: " & clsCentreDetails.Fax & "   Email: " & clsCentreDetails.EmailAddress).Replace("'", "''") & "'"
        crtVerifcationForm.DataDefinition.FormulaFields("txtNoteForChanges").Text = "'" & txtNoteForChanges.Text.Replace("'", "''") & "'"


        ' The data source is bound only after every child row and formula has been filled in.
        ' ShowDialog then blocks until the viewer closes.
        crtVerifcationForm.SetDataSource(dsVerifcationForm)
        frmReportsViewer.ShowDialog()

    End Sub

    Private Sub FillReportSelectionTable()
        '' As the report is being run on multiple threads access can't be used.  This filters the selected families in a structure that can be accessed by the CRT threads

        Dim objReportSelection As New dsVerifcationFormTableAdapters.dtReportSelectionTableAdapter
        ' Removes the selections from any earlier run before inserting the current ones.
        objReportSelection.DeleteReportSelection()

        For Each dgr As DataGridViewRow In dgvFamilies.Rows

            ' Only rows whose Selected checkbox cell holds True are written, each with today's
            ' date and the grid's FamilyID.
            If dgr.Cells("Selected").Value = True Then
                ' NOTE: Form Number is used for marking up signatures and can be disgarded

                objReportSelection.InsertIntoReportSelection(Now.Date, 0, dgr.Cells("FamilyID").Value)
            End If

        Next

    End Sub

    Private Sub LoadDataForGrid()

        ' The table is filled fresh on each call and replaces the grid's data source.
        Dim dsFamiliesDisplayed As New dsVerifcationForm.dtFamiliesDisplayedDataTable
        ' Note - Removed Not Enrolled for Extended Enrolment form as they may not be registered at the time of enrolment

        Dim strSQL As String
        ' By default the query lists only families that have at least one visible child with a
        ' BookingsTemplate entry. DISTINCT collapses the several children and bookings of a family
        ' into one grid row.
        strSQL = " SELECT DISTINCT Families.GuardiansSurname, Families.GuardiansFirstName, Families.ID AS FamilyID " &
                 " FROM  Families, Children, BookingsTemplate " &
                 " WHERE Families.FamilyGUID = Children.FamilyGuid" &
                 " And Children.ChildrenGUID = BookingsTemplate.ChildGuid" &
                 " And Families.Visible = -1" &
                 " And Children.Visible = -1 " &
                 " ORDER BY Families.GuardiansSurname, Families.GuardiansFirstName "

        ' With the box ticked, the bookings join is dropped, so any visible family with a visible
        ' child is listed whether or not it has bookings.
        If chkNoBooking.Checked Then
            strSQL = " SELECT DISTINCT Families.GuardiansSurname, Families.GuardiansFirstName, Families.ID AS FamilyID " &
                     " FROM  Families, Children " &
                     " WHERE Families.FamilyGUID = Children.FamilyGuid " &
                     " And Families.Visible = -1" &
                     " And Children.Visible = -1 " &
                     " ORDER BY Families.GuardiansSurname, Families.GuardiansFirstName "
        End If

        gblDBConnector.FillDataTable(dsFamiliesDisplayed, strSQL)

        dgvFamilies.DataSource = dsFamiliesDisplayed
        ' Turned off so the grid keeps its designed columns, including the Selected and FamilyID
        ' cells that FillReportSelectionTable reads.
        dgvFamilies.AutoGenerateColumns = False

    End Sub

    Private Sub chkActiveChildrenOnly_CheckedChanged(sender As Object, e As EventArgs)
        LoadDataForGrid()
    End Sub

    ''' <summary>
    ''' Reloads the grid so the family list follows the checkbox state.
    ''' </summary>
    Private Sub chkNoBooking_CheckedChanged(sender As Object, e As EventArgs) Handles chkNoBooking.CheckedChanged
        LoadDataForGrid()
    End Sub

    Private Sub LoadImage(objDataRow As DataRow, strImageField As String, FilePath As String)

        Try

            ' A missing file is thrown as an exception so that it goes down the same fallback path
            ' as a read failure.
            If File.Exists(FilePath) = False Then

                Throw New Exception("Image file not found:" & strImageField)
            End If

            ' Reads the whole image file into a byte array and stores it in the given column of
            ' the row.
            Dim fs As New FileStream(FilePath, FileMode.Open, FileAccess.Read)
            Dim imgBinary() As Byte = Nothing

            ReDim imgBinary(fs.Length)

            fs.Read(imgBinary, 0, fs.Length)
            fs.Close()
            objDataRow(strImageField) = imgBinary

        Catch ex As Exception

            ' Create from digital sig image from resources and append

            Try

                ' The fallback image comes from a resource embedded in the assembly. If that also
                ' fails, the inner handler leaves the field unchanged and the report prints
                ' without a logo.
                Dim objStream As System.IO.Stream = Me.GetType.Assembly.GetManifestResourceStream("EVNEFEN.nosig.jpg")
                Dim intBytes() As Byte = Nothing

                ReDim intBytes(objStream.Length)
                objStream.Read(intBytes, 0, objStream.Length)

                'Close the stream.
                objStream.Close()
                objDataRow(strImageField) = intBytes

            Catch exError As Exception
                ' Do nothing

            End Try

        End Try

    End Sub

End Class
