Imports System.IO
Imports VALLANOR.CCS.Client.Entities.Common

''' <summary>
''' The supporting documents of a CCS record (a person of the provider): the user picks a document
''' type and a file for each; ParseDocumentsAsCCSDocs reads them as the documents a submission
''' carries, and the Upload button asks the host to send them. Sent documents move to the uploaded
''' list (shown when IsUploadedDocumentsVisible) once the host calls ResetNewDocumentsUI.
''' </summary>
Public Class ucCCSSupportingDocuments

    Public Event UploadDocumentsRequested()

    Private ReadOnly newDocuments As DataTable = CreateDocumentsTable()
    Private ReadOnly uploadedDocuments As DataTable = CreateDocumentsTable()

    Public Sub New()
        InitializeComponent()
        grdNewDocuments.DataSource = newDocuments
        grdUploadedDocuments.DataSource = uploadedDocuments
    End Sub

    Public Property IsUploadedDocumentsVisible As Boolean
        Get
            Return gbUploadedDocuments.Visible
        End Get
        Set(value As Boolean)
            gbUploadedDocuments.Visible = value
        End Set
    End Property

    Private Shared Function CreateDocumentsTable() As DataTable
        Dim table As New DataTable
        table.Columns.Add("DocumentType")
        table.Columns.Add("TypeName")
        table.Columns.Add("FileName")
        table.Columns.Add("FilePath")
        Return table
    End Function

    ''' <summary>
    ''' The document types offered (code and description).
    ''' </summary>
    Public Sub SetDocumentTypes(types As IReadOnlyDictionary(Of String, String))
        cboDocumentType.DisplayMember = "Value"
        cboDocumentType.ValueMember = "Key"
        cboDocumentType.DataSource = types.ToList()
    End Sub

    ''' <summary>
    ''' Adds a file as a new document of the given type.
    ''' </summary>
    Public Sub AddDocument(documentType As String, filePath As String)
        Dim typeName As String = If(TryCast(cboDocumentType.DataSource, IList(Of KeyValuePair(Of String, String)))?.FirstOrDefault(Function(t) t.Key = documentType).Value, documentType)
        newDocuments.Rows.Add(documentType, typeName, Path.GetFileName(filePath), filePath)
    End Sub

    ''' <summary>
    ''' The new documents as CCS supporting documents of the record id (Nothing while the record is
    ''' still to be created), each with its file's content.
    ''' </summary>
    Public Function ParseDocumentsAsCCSDocs(id As String) As IList(Of SupportingDocument)
        Return newDocuments.AsEnumerable().Select(Function(row) New SupportingDocument With {
            .Id = id,
            .DocumentType = $"{row("DocumentType")}",
            .FileName = $"{row("FileName")}",
            .MIMEType = System.Web.MimeMapping.GetMimeMapping($"{row("FileName")}"),
            .FileContent = File.ReadAllBytes($"{row("FilePath")}")}).ToList()
    End Function

    ''' <summary>
    ''' After a successful upload: the new documents become uploaded ones.
    ''' </summary>
    Public Sub ResetNewDocumentsUI()
        For Each row As DataRow In newDocuments.Rows
            uploadedDocuments.ImportRow(row)
        Next
        newDocuments.Clear()
    End Sub

    Private Sub btnAddDocument_Click(sender As Object, e As EventArgs) Handles btnAddDocument.Click
        If cboDocumentType.SelectedIndex = -1 Then
            Me.ShowErrorMessage("Select the document type first.", "Unsuccessful")
            Exit Sub
        End If
        If dlgOpenDocument.ShowDialog() = DialogResult.OK Then AddDocument($"{cboDocumentType.SelectedValue}", dlgOpenDocument.FileName)
    End Sub

    Private Sub btnRemoveDocument_Click(sender As Object, e As EventArgs) Handles btnRemoveDocument.Click
        For Each gridRow As DataGridViewRow In grdNewDocuments.SelectedRows
            DirectCast(gridRow.DataBoundItem, DataRowView).Row.Delete()
        Next
        newDocuments.AcceptChanges()
    End Sub

    Private Sub btnUploadDocuments_Click(sender As Object, e As EventArgs) Handles btnUploadDocuments.Click
        If newDocuments.Rows.Count = 0 Then
            Me.ShowErrorMessage("Add the documents to upload first.", "Unsuccessful")
            Exit Sub
        End If
        RaiseEvent UploadDocumentsRequested()
    End Sub
End Class
