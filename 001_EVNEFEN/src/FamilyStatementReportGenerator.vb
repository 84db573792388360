' Builds a family's subsidy statement as a MigraDoc document, then previews it, saves it as a PDF
' or emails it. Each entry point looks up the family's visible children by family guid and stops
' if there are none. It then builds report options from centre defaults, lets the caller's
' delegate adjust them, and passes the child guids and year-week range to CCSReportHelpers.
' SaveToLocal renders the document into the family statements folder that FileManager supplies,
' and SendByMail awaits that save before mailing the file. The multi-family preview collects one
' entitlement per family and renders them all into a single document.
Imports KindyManager.Reports.SubsidyReport

Public MustInherit Class FamilyStatementReportGenerator
    ''' <summary>
    ''' The centre details supply the biller code, the reference prefix and the signature flag.
    ''' Callers' delegates run after this, so they can override any of these values.
    ''' </summary>
    Private Shared Function CreateDefaultOptions() As SubsidyReportOptions
        Dim options = SubsidyReportOptions.Default
        options.ReportTitle = "Family Statement"
        options.BPayBillerCode = clsCentreDetails.BPayBillerCode
        options.BPayReferenceNumber = clsCentreDetails.BPayCustomerPrefix
        options.IncludeSignatureSection = clsCentreDetails.IncludeSignatureOnReports
        Return options
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal; for example
    ''' O'Neil becomes O''Neil. Nothing else in the value changes, and Nothing formats as an empty
    ''' string.
    ''' </summary>
    Private Shared Function EscapeSqlValue(value As Object) As String
        Return $"{value}".Replace("'", "''")
    End Function

    ''' <summary>
    ''' The lookup and the empty check run at once, before the returned task exists. A family with
    ''' no visible children throws InvalidOperationException here rather than giving a faulted task.
    ''' </summary>
    Public Shared Function GeneratePDFDocument(familyGuid As String, yearWeekStart As String, yearWeekEnd As String, reportOptionsCreator As Action(Of SubsidyReportOptions)) As Task(Of MigraDocCore.DocumentObjectModel.Document)
        Dim dt = gblDBConnector.GetDataTable($"Select distinct c.childrenGuid 
	                                                            From Children as c 
                                                            Where c.Visible = True
	                                                            And c.FamilyGuid = '{EscapeSqlValue(familyGuid)}'")
        ' An empty result stops the call before any options are built or report work begins.
        If dt.Rows.Count = 0 Then
            Throw New InvalidOperationException("No child with enrolments found.")
        End If
        Dim children As List(Of String) = (From row As DataRow In dt
                                           Select $"{row("childrenGuid")}").ToList()

        Dim reportOptions = CreateDefaultOptions()
        ' When the delegate is Nothing, the default options are used unchanged.
        If Not reportOptionsCreator Is Nothing Then
            reportOptionsCreator.Invoke(reportOptions)
        End If
        Dim reportHelper As New CCSReportHelpers
        Return reportHelper.GenerateReportDocumentOffline(children, yearWeekStart, yearWeekEnd, reportOptions)
    End Function

    Public Shared Function PreviewMultipleEntitlements(families As IEnumerable(Of FamilyDetails), yearWeekStart As String, yearWeekEnd As String, reportOptionsCreator As Action(Of SubsidyReportOptions)) As Task
        ' The task is passed to the preview dialog unstarted, and this method returns a completed
        ' task without waiting for the document to be built.
        frmPdfPreviewDialog.ShowDocumentDialog(New Task(Of MigraDocCore.DocumentObjectModel.Document)(
            Function() As MigraDocCore.DocumentObjectModel.Document
                Dim entitlements As New List(Of KindyManager.Reports.Entities.SubsidyEntitlement)
                Dim helpers As New CCSReportHelpers
                Dim reportOptions = CreateDefaultOptions()
                reportOptionsCreator?.Invoke(reportOptions)
                For Each familyDetails In families
                    Dim dt = gblDBConnector.GetDataTable($"Select distinct c.childrenGuid 
	                                                            From Children as c
                                                            Where c.Visible = True 
	                                                            And c.FamilyGuid = '{EscapeSqlValue(familyDetails.FamilyGuid)}'")
                    ' This throw sits outside the Try below, so one family without visible
                    ' children ends the whole preview instead of being skipped.
                    If dt.Rows.Count = 0 Then
                        Throw New InvalidOperationException("No child with enrolments found.")
                    End If
                    Dim children As List(Of String) = (From row As DataRow In dt
                                                       Select $"{row("childrenGuid")}").ToList()

                    ' If building one family's entitlement fails, the error is logged and that
                    ' family is left out, so the preview still shows the other families.
                    Try
                        entitlements.Add(helpers.GenerateSubsidyEntitlementByChildGuid(children,
                                                                               yearWeekStart,
                                                                               yearWeekEnd,
                                                                               reportOptions))
                    Catch ex As Exception
                        Serilog.Log.Error(ex, "Entitlement for family {FamilyGuid} could not be built and is left out of the preview", familyDetails.FamilyGuid)
                    End Try
                Next

                ' Every entitlement is rendered with the same options instance and the same centre
                ' details.
                Return KindyManager.Reports.SubsidyReport.SubsidyEntitlementGenerator.GenerateDocument(entitlements,
                                                                                                       helpers.GetCentreDetails(),
                                                                                                       reportOptions)
            End Function))
        Return Task.CompletedTask
    End Function


    Public Shared Async Function PreviewReport(familyGuid As String, yearWeekStart As String, yearWeekEnd As String, reportOptionsCreator As Action(Of SubsidyReportOptions)) As Task
        Dim doc = Await GeneratePDFDocument(familyGuid, yearWeekStart, yearWeekEnd, reportOptionsCreator)
        frmPdfPreviewDialog.ShowDocumentDialog(doc)
    End Function

    Public Shared Async Function SaveToLocal(familyDetails As FamilyDetails, yearWeekStart As String, yearWeekEnd As String, reportOptionsCreator As Action(Of SubsidyReportOptions)) As Task(Of String)

        Dim dt = gblDBConnector.GetDataTable($"Select distinct c.childrenGuid 
	                                                            From Children as c
                                                            Where c.Visible = True
	                                                            And c.FamilyGuid = '{EscapeSqlValue(familyDetails.FamilyGuid)}'")
        If dt.Rows.Count = 0 Then
            Throw New InvalidOperationException("No child with enrolments found.")
        End If
        Dim children As List(Of String) = (From row As DataRow In dt
                                           Select $"{row("childrenGuid")}").ToList()

        Dim reportOptions = CreateDefaultOptions()
        If Not reportOptionsCreator Is Nothing Then
            reportOptionsCreator.Invoke(reportOptions)
        End If
        Dim reportHelper As New CCSReportHelpers
        Dim doc = Await reportHelper.GenerateReportDocumentOffline(children, yearWeekStart, yearWeekEnd, reportOptions)

        ' The name is today's date as yyyyMMdd, then the guardian name, then the two year-week
        ' strings. If the guardian name is blank, the first ten characters of each child guid are
        ' joined with hyphens instead, so each guid must be at least ten characters long or
        ' Substring throws.
        Dim fileName = String.Format(
                "{0:yyyyMMdd}_{1}_{2}-{3}.pdf",
                Date.Today,
                If(Not String.IsNullOrWhiteSpace(familyDetails.GuardianName), familyDetails.GuardianName, String.Join("-", children.Select(
                                                                                Function(c) c.Substring(0, 10)))),
                yearWeekStart,
                yearWeekEnd
                )

        ' CreateFamilyStatementFile passes the name through Utils.RemoveSpecialCharacters and
        ' deletes any existing file of that name in the FamilyStatements subfolder, so a same-day
        ' rerun replaces the earlier file.
        Dim file = FileManager.Instance.CreateFamilyStatementFile(fileName)

        ' Save the document...
        Dim renderer As New MigraDocCore.Rendering.PdfDocumentRenderer With {
            .Document = doc
        }
        ' The document must be rendered before PdfDocument holds anything to save.
        renderer.RenderDocument()
        ' FileInfo.Create creates the file, or truncates it if it already exists.
        Using stream = file.Create
            renderer.PdfDocument.Save(stream)
            stream.Flush()
        End Using

        ' This full path is what SendByMail attaches.
        Return file.FullName
    End Function

    Public Shared Async Function SendByMail(familyDetails As FamilyDetails, yearWeekStart As String, yearWeekEnd As String, reportOptionsCreator As Action(Of SubsidyReportOptions), mainEmailAddress As String, secondaryEmailAddress As String, mailSubject As String, mailMessage As String) As Task
        Dim filePath = Await SaveToLocal(familyDetails, yearWeekStart, yearWeekEnd, reportOptionsCreator)

        ' The saved file is the only attachment and the mail is sent from the centre's address.
        ' The secondary address goes in its own one-element array.
        Await ModEmail.SendMailAsync(clsCentreDetails.EmailAddress, mainEmailAddress, mailSubject, mailMessage, New String() {filePath}, New String() {secondaryEmailAddress})
    End Function


End Class
