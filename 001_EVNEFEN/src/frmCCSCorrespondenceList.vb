Imports System.IO
Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.DataFilters
Imports VALLANOR.CCS.Client.Entities.Messages

''' <summary>
''' The correspondence CCS sent to the service or the provider in a date range (newest first); the
''' attachment of the one selected is downloaded to the temporary folder and opened.
''' </summary>
Public Class frmCCSCorrespondenceList

    Private _genericClient As GenericCCSClient

    Private Sub frmCCSCorrespondenceList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Resolved from the Autofac container once per load and reused by every query and download
        ' on the form.
        _genericClient = Bootstrap.Container.Resolve(Of GenericCCSClient)
        ' Defaults to the last 30 days, ending today.
        dtpFrom.Value = Date.Today.AddDays(-30)
        dtpTo.Value = Date.Today
    End Sub

    Private Async Function ListCorrespondence(filter As NotificationDataFilter) As Task
        Try
            pnTop.Enabled = False
            UseWaitCursor = True
            lblStatus.Text = "Reading the correspondence from CCS..."
            ' Adds the From/To dates (time parts dropped) to the service or provider filter passed
            ' in, then reads the whole result into a list.
            Dim result = (Await _genericClient.For(Of Correspondence).FilterBy(filter.WithDate(dtpFrom.Value.Date, dtpTo.Value.Date)).QueryAsync()).ToList()
            Dim table As New DataTable
            ' Typed as Date so the grid sorts this column by time. The other columns default to
            ' String.
            table.Columns.Add("DateTime", GetType(Date))
            table.Columns.Add("Subject")
            table.Columns.Add("MIMEType")
            table.Columns.Add("Size")
            ' Link is kept in the table because btnOpenAttachment_Click looks up the attachment by
            ' it.
            table.Columns.Add("Link")
            For Each item In result.OrderByDescending(Function(c) c.DateTime)
                ' Each time is converted to local time and shown without its offset.
                table.Rows.Add(item.DateTime.ToLocalTime.DateTime, item.Subject, item.MimeType, item.Size, item.Link)
            Next
            grdCorrespondence.DataSource = table
            lblStatus.Text = $"{table.Rows.Count} correspondence item(s)."
        Catch ex As Exception
            ' On failure only the status is cleared; the grid keeps what it showed before.
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            ' Runs on success and on failure, so the buttons become usable again after an error.
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Function

    Private Async Sub btnListServiceCorrespondence_Click(sender As Object, e As EventArgs) Handles btnListServiceCorrespondence.Click
        ' An Async Sub is safe to await here because ListCorrespondence catches its own
        ' exceptions.
        Await ListCorrespondence(DataFilter.Create(Of NotificationDataFilter).WithServiceId(clsCentreDetails.CCSServiceID))
    End Sub

    Private Async Sub btnListProviderCorrespondence_Click(sender As Object, e As EventArgs) Handles btnListProviderCorrespondence.Click
        Await ListCorrespondence(DataFilter.Create(Of NotificationDataFilter).WithProviderId(clsCentreDetails.CCSProviderId))
    End Sub

    ''' <summary>
    ''' Saves the attachment of the selected correspondence as its subject (with the extension of
    ''' its type) in the temporary folder, then opens it.
    ''' </summary>
    Private Async Sub btnOpenAttachment_Click(sender As Object, e As EventArgs) Handles btnOpenAttachment.Click
        If grdCorrespondence.CurrentRow Is Nothing Then
            Me.ShowErrorMessage("Select the correspondence first.", "Unsuccessful")
            Exit Sub
        End If
        ' The grid is bound to a DataTable in ListCorrespondence, so each bound item is a
        ' DataRowView.
        Dim row = DirectCast(grdCorrespondence.CurrentRow.DataBoundItem, DataRowView)
        Try
            pnTop.Enabled = False
            UseWaitCursor = True
            lblStatus.Text = "Downloading the attachment..."
            ' The link goes into a quoted filter string, so its single quotes are doubled to stay
            ' inside the literal. When nothing matches, FirstOrDefault gives Nothing.
            Dim attachment = (Await _genericClient.For(Of CorrespondenceAttachment).FilterBy($"link eq '{$"{row("Link")}".Replace("'", "''")}'").QueryAsync()).FirstOrDefault()
            ' The ?. operator sends both cases here: no attachment found, and one found with no
            ' content. Return still runs the Finally block.
            If attachment?.AttachmentContent Is Nothing Then
                lblStatus.Text = "The correspondence has no attachment."
                Return
            End If
            ' Splitting on the invalid file-name characters and joining the pieces removes them,
            ' so "Notice: A/B" becomes "Notice AB".
            Dim name = String.Concat($"{row("Subject")}".Split(Path.GetInvalidFileNameChars()))
            ' A blank name falls back to "Correspondence". Only PDF types get an extension, and a
            ' file with the same subject already in the folder is overwritten.
            Dim file = Path.Combine(Path.GetTempPath(), If(name = "", "Correspondence", name) & If($"{row("MIMEType")}".EndsWith("pdf"), ".pdf", ""))
            IO.File.WriteAllBytes(file, attachment.AttachmentContent)
            lblStatus.Text = $"Attachment saved to {file}"
            ' Opens the file with the program the system associates with it.
            Process.Start(file)
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub
End Class
