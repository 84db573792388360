Imports System.Data.OleDb
Imports MigraDocCore.DocumentObjectModel
Imports VALLANOR.CCS.Client.Constants

''' <summary>
''' Prints the complying written arrangement (CWA) of each chosen enrolment for the parent to
''' sign: the service, the individual and the child, the arrangement's dates and its sessions of
''' care with their fees.
''' </summary>
Public Class frmCWAForm

    Private Sub frmCWAForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadEnrolments()
    End Sub

    ''' <summary>
    ''' Only visible children's CWA enrolments are listed, and a null IsInactiveInKm counts as
    ''' active.
    ''' </summary>
    Private Sub LoadEnrolments()
        Dim dt = gblDBConnector.GetDataTable("Select c.Surname + ', ' + c.FirstName as ChildName, e.enrolmentID, e.arrangementStartDate, e.arrangementEndDate,
                                                     e.individualFirstName + ' ' + e.individualLastName as Individual, e.latestStatus, e.EnrolmentGuid
                                              From CCSEnrolments as e Inner Join Children as c On e.childGuid = c.ChildrenGuid
                                              Where c.Visible = True And e.arrangementType = 'CWA' And (e.IsInactiveInKm Is Null Or e.IsInactiveInKm = False)
                                              Order By c.Surname, c.FirstName")
        ' Selected is placed as the first column and filled from Select All. AcceptChanges then
        ' makes those values the rows' original values.
        dt.Columns.Add("Selected", GetType(Boolean)).SetOrdinal(0)
        For Each row As DataRow In dt.Rows
            row("Selected") = chkSelectAll.Checked
        Next
        dt.AcceptChanges()
        grdEnrolments.DataSource = dt
    End Sub

    ''' <summary>
    ''' Toggling Select All reloads the whole list, so ticks made by hand are replaced.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelectAll.CheckedChanged
        LoadEnrolments()
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        grdEnrolments.UpdateData()
        ' BoolCheck decides which rows count as ticked, and the GUIDs are collected in the grid's
        ' row order.
        Dim enrolmentGuids = DirectCast(grdEnrolments.DataSource, DataTable).AsEnumerable().
            Where(Function(r) BoolCheck(r("Selected"))).Select(Function(r) $"{r("EnrolmentGuid")}").ToList()
        If enrolmentGuids.Count = 0 Then
            Me.ShowErrorMessage("Tick the enrolments to print.", "Unsuccessful")
            Exit Sub
        End If
        ' The task is created unstarted, so CreateDocument runs only when the preview dialog
        ' starts it.
        frmPdfPreviewDialog.ShowDocumentDialog(New Task(Of Document)(Function() CreateDocument(enrolmentGuids)))
    End Sub

    ''' <summary>
    ''' The single ? placeholder is filled with the enrolment GUID. The adapter opens and closes its
    ''' connection during Fill.
    ''' </summary>
    Private Shared Function QueryTable(sql As String, value As String) As DataTable
        Dim table As New DataTable
        Using da As New OleDbDataAdapter(sql, gblDBConnector.GetConnectionString())
            da.SelectCommand.Parameters.AddWithValue("@EnrolmentGuid", value)
            da.Fill(table)
        End Using
        Return table
    End Function

    ''' <summary>
    ''' One section (page) per enrolment.
    ''' </summary>
    Friend Shared Function CreateDocument(enrolmentGuids As IList(Of String)) As Document
        ' Styles set once on the document apply to every enrolment's section.
        Dim document As New Document
        document.Info.Title = "Complying Written Arrangements"
        document.Styles(StyleNames.Normal).Font.Name = "Arial"
        document.Styles(StyleNames.Normal).Font.Size = 10
        document.Styles(StyleNames.Heading1).Font.Size = 14
        document.Styles(StyleNames.Heading1).Font.Bold = True
        document.Styles(StyleNames.Heading2).Font.Size = 11
        document.Styles(StyleNames.Heading2).Font.Bold = True
        document.Styles(StyleNames.Heading2).ParagraphFormat.SpaceBefore = Unit.FromPoint(10)
        document.Styles(StyleNames.Heading2).ParagraphFormat.SpaceAfter = Unit.FromPoint(4)
        ' The session indicator descriptions are fetched once and then looked up by short code for
        ' each enrolment.
        Dim indicators = GetSessionIndicator()

        For Each enrolmentGuid In enrolmentGuids
            Dim enrolment As DataRow = QueryTable("Select * From CCSEnrolments Where EnrolmentGuid = ?", enrolmentGuid).AsEnumerable().FirstOrDefault()
            ' A GUID that no longer matches an enrolment adds no page.
            If enrolment Is Nothing Then Continue For
            ' Sessions are sorted by week of the cycle, then by day, then by start time, which
            ' becomes the table's row order.
            Dim sessions = QueryTable("Select * From CCSEnrolmentSessions Where EnrolmentGuid = ? Order By cycleWeekNumber, sessionDay, startTime", enrolmentGuid)

            Dim section = document.AddSection()
            ' Each section gets its own clone of the default page setup, so the A4 size and 2 cm
            ' margins are set on that section alone.
            section.PageSetup = document.DefaultPageSetup.Clone()
            section.PageSetup.PageFormat = PageFormat.A4
            section.PageSetup.LeftMargin = Unit.FromCentimeter(2)
            section.PageSetup.RightMargin = Unit.FromCentimeter(2)
            section.PageSetup.TopMargin = Unit.FromCentimeter(2)
            section.PageSetup.BottomMargin = Unit.FromCentimeter(2)

            section.AddParagraph("Complying Written Arrangement", StyleNames.Heading1)
            section.AddParagraph($"{clsCentreDetails.CentreName}   Service ID: {clsCentreDetails.CCSServiceID}")
            section.AddParagraph($"{clsCentreDetails.Street} {clsCentreDetails.Suburb} {clsCentreDetails.State} {clsCentreDetails.PostCode}".Trim)
            section.AddParagraph("This arrangement is made between the service and the individual named below for the care of the child named below. " &
                                 "The individual agrees to pay the fees of the sessions of care listed.").Format.SpaceBefore = Unit.FromPoint(8)

            section.AddParagraph("Parties", StyleNames.Heading2)
            section.AddParagraph($"Individual: {enrolment("individualFirstName")} {enrolment("individualLastName")}   CRN: {enrolment("individualCRN")}   Date of birth: {enrolment("individualDateOfBirth"):dd/MM/yyyy}")
            section.AddParagraph($"Child: {enrolment("childFirstName")} {enrolment("childLastName")}   CRN: {enrolment("childCRN")}   Date of birth: {enrolment("childDateOfBirth"):dd/MM/yyyy}")

            section.AddParagraph("Arrangement", StyleNames.Heading2)
            section.AddParagraph($"Enrolment ID: {enrolment("enrolmentID")}")
            ' A null end date prints as "ongoing"; otherwise the date is printed as dd/MM/yyyy.
            section.AddParagraph($"Start date: {enrolment("arrangementStartDate"):dd/MM/yyyy}   End date: {If(IsDBNull(enrolment("arrangementEndDate")), "ongoing", $"{enrolment("arrangementEndDate"):dd/MM/yyyy}")}")
            ' An indicator code with no match gives a blank description through the ?. lookup. The
            ' cycle length is appended only when one is recorded.
            section.AddParagraph($"Sessions: {indicators.FirstOrDefault(Function(i) i.ShortCode = $"{enrolment("sessionIndicator")}")?.Description}" &
                                 If(IsDBNull(enrolment("numberOfWeeksCycle")), "", $"   Weeks in the cycle: {enrolment("numberOfWeeksCycle")}"))

            section.AddParagraph("Sessions of Care", StyleNames.Heading2)
            Dim table = section.AddTable()
            table.Borders.Width = 0.5
            ' There are seven widths, one per heading below, totalling 16 cm. That fits A4's 21 cm
            ' less the two 2 cm margins.
            For Each columnWidth As Double In {1.5, 2.0, 4.5, 2.0, 2.0, 1.5, 2.5}
                table.AddColumn(Unit.FromCentimeter(columnWidth))
            Next
            Dim header = table.AddRow()
            header.Format.Font.Bold = True
            Dim headings = {"Week", "Type", "Session", "Day", "Times", "Hours", "Fee"}
            For i = 0 To headings.Length - 1
                header.Cells(i).AddParagraph(headings(i))
            Next
            For Each session As DataRow In sessions.Rows
                Dim row = table.AddRow()
                ' A session without a start time shows no times; otherwise start and end appear as
                ' HH:mm, for example 07:30-18:00.
                Dim times As String = If(IsDBNull(session("startTime")), "", $"{session("startTime"):HH:mm}-{session("endTime"):HH:mm}")
                ' The fee passes through DecCheck and is formatted as currency with two decimals
                ' in the current culture.
                Dim values = {$"{session("cycleWeekNumber")}", $"{session("sessionType")}", $"{session("casualSessionDescription")}", $"{session("sessionDay")}",
                              times, $"{session("hoursInCasualSession")}", $"{DecCheck(session("standardAmount")):c2}"}
                For i = 0 To values.Length - 1
                    row.Cells(i).AddParagraph(values(i))
                Next
            Next

            ' The signature lines come after the sessions table, with extra space above each.
            Dim signatures = section.AddParagraph($"Signed (individual): ______________________________   Date: ____________")
            signatures.Format.SpaceBefore = Unit.FromPoint(30)
            section.AddParagraph($"Signed for the service: ___________________________   Date: ____________").Format.SpaceBefore = Unit.FromPoint(20)
        Next

        ' When none of the GUIDs matched an enrolment, a single page with a note is added so the
        ' preview still has a page to show.
        If document.Sections.Count = 0 Then document.AddSection().AddParagraph("No enrolment found.")
        Return document
    End Function

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
