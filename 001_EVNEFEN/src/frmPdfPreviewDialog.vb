Imports System.IO
Imports System.Text
Imports KindyManager.Reports
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.DocumentObjectModel.Tables
Imports MigraDocCore.Rendering

''' <summary>
''' Shows a statement (a MigraDoc document) before it is printed or sent: the document is rendered
''' to a PDF file, its text is shown, and the PDF can be saved, opened in the PDF reader or, when
''' the caller allows it, e-mailed through OnSendEmail.
''' </summary>
Public Class frmPdfPreviewDialog

    ''' <summary>
    ''' The document to show. A task that has not been started is started when the dialog loads.
    ''' </summary>
    Public documentGenerator As Task(Of Document)

    ''' <summary>
    ''' Runs when Send Email is pressed, with the document shown.
    ''' </summary>
    Public OnSendEmail As Func(Of SendEmailEventArgs, Task)

    ''' <summary>
    ''' Has an effect only when OnSendEmail is also set, because Load shows the Send Email button
    ''' only when both are present.
    ''' </summary>
    Public Property ShowSendEmailButton As Boolean

    ''' <summary>
    ''' Set once the generator's task completes. btnSendEmail_Click hands this same object to
    ''' OnSendEmail, not the PDF file.
    ''' </summary>
    Private mDocument As Document
    ''' <summary>
    ''' Path of a PDF file in the temp folder, or Nothing until rendering has succeeded. Save and
    ''' Open read it, and their buttons stay disabled until it is set.
    ''' </summary>
    Private mPdfPath As String

    ''' <summary>
    ''' The rendered PDF, once the document has been generated.
    ''' </summary>
    Public ReadOnly Property PdfPath As String
        Get
            Return mPdfPath
        End Get
    End Property

    Public Shared Sub ShowDocumentDialog(document As Document)
        ' Wraps the document in an already completed task, so Load finds it finished and simply
        ' awaits it.
        ShowDocumentDialog(Task.FromResult(document))
    End Sub

    Public Shared Sub ShowDocumentDialog(generator As Task(Of Document))
        ' The initializer sets documentGenerator before ShowDialog raises Load. Using disposes the
        ' form once the modal dialog closes.
        Using dialog As New frmPdfPreviewDialog With {.documentGenerator = generator}
            dialog.ShowDialog()
        End Using
    End Sub

    Private Async Sub frmPdfPreviewDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnSendEmail.Visible = ShowSendEmailButton AndAlso OnSendEmail IsNot Nothing
        ' All three buttons stay disabled until the document and PDF exist, because their handlers
        ' read mDocument and mPdfPath.
        btnSave.Enabled = False
        btnOpen.Enabled = False
        btnSendEmail.Enabled = False
        Try
            ' A task built with New Task(...) is in the Created state and would never finish
            ' unless started here. Tasks from Task.Run or Task.FromResult are already running or
            ' finished, and calling Start on them would throw.
            If documentGenerator.Status = TaskStatus.Created Then documentGenerator.Start()
            mDocument = Await documentGenerator
            ' A new GUID file name gives each preview its own file in the temp folder, so two
            ' previews never overwrite each other's PDF.
            Dim pdfFile = Path.Combine(Path.GetTempPath(), $"{Guid.NewGuid()}.pdf")
            ' Rendering runs on a worker thread so the form stays responsive. The Await resumes on
            ' the UI thread, so the controls below can be set directly.
            Dim pages = Await Task.Run(Function()
                                           Dim renderer As New PdfDocumentRenderer() With {.Document = mDocument}
                                           renderer.RenderDocument()
                                           renderer.PdfDocument.Save(pdfFile)
                                           mDocument.BindToRenderer(Nothing) ' free for the e-mail's own renderer
                                           Return renderer.PdfDocument.PageCount
                                       End Function)
            ' Stored only after Save has returned, so a failed render leaves PdfPath Nothing.
            mPdfPath = pdfFile
            txtPreview.Text = GetDocumentText(mDocument)
            lblStatus.Text = $"{pages} page(s)"
            btnSave.Enabled = True
            btnOpen.Enabled = True
            btnSendEmail.Enabled = True
        Catch ex As Exception
            ' If generation or rendering fails, the buttons stay disabled and the dialog shows
            ' only this status and the error.
            lblStatus.Text = "The document could not be generated."
            ShowErrorMessage(Me, ex, "Unsuccessful")
        End Try
    End Sub

    ''' <summary>
    ''' The text of the document: paragraphs on their own lines, table rows with their cells
    ''' separated by " | ".
    ''' </summary>
    Public Shared Function GetDocumentText(document As Document) As String
        ' Each section contributes its primary header first, then its body. Footers and the other
        ' header kinds are not read.
        Dim sb As New StringBuilder
        For Each section As Section In document.Sections
            If section.Headers.Primary IsNot Nothing Then AppendElements(section.Headers.Primary.Elements, sb)
            AppendElements(section.Elements, sb)
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Mutual recursion with AppendText walks nested containers, such as a paragraph inside a table
    ''' cell inside a text frame.
    ''' </summary>
    Private Shared Sub AppendElements(elements As IEnumerable, sb As StringBuilder)
        For Each element In elements
            AppendText(element, sb)
        Next
    End Sub

    Private Shared Sub AppendText(element As Object, sb As StringBuilder)
        ' The first matching TypeOf case wins. Elements of any other type, such as images or
        ' fields, add no text.
        Select Case True
            Case TypeOf element Is Text
                sb.Append(DirectCast(element, Text).Content)
            Case TypeOf element Is Character
                ' A line-break symbol becomes a new line, and any other symbol character becomes a
                ' single space.
                sb.Append(If(DirectCast(element, Character).SymbolName = SymbolName.LineBreak, Environment.NewLine, " "))
            Case TypeOf element Is FormattedText
                AppendElements(DirectCast(element, FormattedText).Elements, sb)
            Case TypeOf element Is Hyperlink
                AppendElements(DirectCast(element, Hyperlink).Elements, sb)
            Case TypeOf element Is Paragraph
                AppendElements(DirectCast(element, Paragraph).Elements, sb)
                sb.AppendLine()
            Case TypeOf element Is Shapes.TextFrame
                AppendElements(DirectCast(element, Shapes.TextFrame).Elements, sb)
            Case TypeOf element Is Table
                For Each row As Row In DirectCast(element, Table).Rows
                    Dim cells As New List(Of String)
                    For Each cell As Cell In row.Cells
                        Dim cellText As New StringBuilder
                        AppendElements(cell.Elements, cellText)
                        ' Collapses a cell to one line. Two paragraphs "A" and "B" give
                        ' "A\r\nB\r\n", which becomes "A B " and then "A B", so a row with a
                        ' second cell "10.00" prints as "A B | 10.00".
                        cells.Add(cellText.ToString().Replace(Environment.NewLine, " ").Trim())
                    Next
                    sb.AppendLine(String.Join(" | ", cells))
                Next
                ' A blank line separates each table from whatever text follows it.
                sb.AppendLine()
        End Select
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The form's caption becomes the suggested file name.
        Using sfd As New SaveFileDialog With {.Filter = "PDF File | *.pdf", .FileName = $"{Me.Text}.pdf"}
            If sfd.ShowDialog(Me) = DialogResult.OK Then
                ' Copies the rendered temp file rather than rendering again. The overwrite flag
                ' lets the copy replace a file the user chose to overwrite.
                File.Copy(mPdfPath, sfd.FileName, True)
            End If
        End Using
    End Sub

    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click
        Try
            ' Failures, such as no program registered for .pdf, are reported to the user instead
            ' of being thrown.
            Process.Start(mPdfPath)
        Catch ex As Exception
            ShowErrorMessage(Me, ex, "Unsuccessful")
        End Try
    End Sub

    Private Async Sub btnSendEmail_Click(sender As Object, e As EventArgs) Handles btnSendEmail.Click
        ' Disabled while the handler runs, so a second click cannot start another send. Finally
        ' re-enables it even when the handler throws.
        btnSendEmail.Enabled = False
        Try
            Await OnSendEmail(New SendEmailEventArgs(mDocument))
        Finally
            btnSendEmail.Enabled = True
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
