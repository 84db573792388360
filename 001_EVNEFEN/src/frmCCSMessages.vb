' Lets a user query notifications through a remote client, filtered by source, type and date
' range, and shows them newest first in a grid. On load, the form resolves the client from the
' container, fills both filter combos with an "(All)" entry ahead of the constant lists, and sets
' a default range of the last seven days. Each list button builds a filter scoped to the centre's
' service id or provider id. It awaits the query and passes the list to RefreshNotifications,
' which fills a fresh table from CreateTableTemplate and binds it. The Load handler must run
' before any click, because both handlers use the client it resolves.
Imports Autofac
Imports System.Data.Common
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.DataFilters
Imports VALLANOR.CCS.Client.Entities.Messages
Public Class frmCCSMessages


    ''' <summary>
    ''' Set only in the Load handler, and used by both click handlers.
    ''' </summary>
    Private _genericClient As GenericCCSClient

    Private Sub frmCCSMessages_Load(sender As Object, e As EventArgs) Handles Me.Load
        _genericClient = Bootstrap.Container.Resolve(Of GenericCCSClient)

        Dim typesDataTable = Constants.CCSConstants.NotificationTypes.ToDataTable()
        Dim allRow = typesDataTable.NewRow()
        ' The empty Key marks "(All)". The click handlers turn an empty selected value into
        ' Nothing, so no source or type filter is applied.
        allRow("Key") = ""
        allRow("Value") = "(All)"
        ' Inserting at index 0 makes "(All)" the first entry, so it is the initial selection.
        typesDataTable.Rows.InsertAt(allRow, 0)

        cmbType.DisplayMember = "Value"
        cmbType.ValueMember = "Key"
        cmbType.DataSource = typesDataTable

        Dim sourcesDataTable = Constants.CCSConstants.NotificationSources.ToDataTable()
        allRow = sourcesDataTable.NewRow()
        allRow("Key") = ""
        allRow("Value") = "(All)"
        sourcesDataTable.Rows.InsertAt(allRow, 0)

        cmbSource.DisplayMember = "Value"
        cmbSource.ValueMember = "Key"
        cmbSource.DataSource = sourcesDataTable

        ' The default range runs from seven days before today to today, both at midnight as given
        ' by Date.Today.
        dtpFrom.Value = Date.Today.AddDays(-7)
        dtpTo.Value = Date.Today

    End Sub

    Private Sub RefreshNotifications(notifications As IList(Of Notification))
        ' Nothing or an empty list binds an empty table, so the previous results
        ' are cleared from the screen.
        If notifications Is Nothing OrElse notifications.Count = 0 Then
            gdNotifications.DataSource = CreateTableTemplate()
            MessageBox.Show("There are no notifications for this request.")
            Return
        End If
        Dim sourcesDataTable = CreateTableTemplate()
        If notifications IsNot Nothing Then
            For Each notification In notifications.OrderByDescending(Function(n) n.DateTime)
                Dim newRow = sourcesDataTable.NewRow()
                ' Known source keys are shown by their display value from the constants
                ' dictionary, and unknown keys fall back to the raw source string.
                newRow("source") = If(Constants.CCSConstants.NotificationSources.ContainsKey(notification.Source), Constants.CCSConstants.NotificationSources(notification.Source), notification.Source)
                newRow("sourceID") = notification.SourceId
                newRow("type") = notification.Type
                newRow("subject") = notification.Subject
                ' Converted to local time and stored as a plain Date to fit the typed dateTime
                ' column.
                newRow("dateTime") = notification.DateTime.ToLocalTime.DateTime
                newRow("body") = notification.Body
                ' Error codes are joined with commas, so codes 12 and 40 become "12,40".
                newRow("errorCodes") = String.Join(",", notification.ErrorCodes)
                sourcesDataTable.Rows.Add(newRow)
            Next
        End If

        gdNotifications.DataSource = sourcesDataTable

    End Sub

    ''' <summary>
    ''' Every binding gets a new table with the same seven columns, so the grid layout stays the
    ''' same with or without results. Only dateTime is typed as Date, and the rest default to
    ''' String.
    ''' </summary>
    Private Function CreateTableTemplate() As DataTable
        Dim tbl = New DataTable
        tbl.Columns.Add("source")
        tbl.Columns.Add("sourceID")
        tbl.Columns.Add("type")
        tbl.Columns.Add("subject")
        tbl.Columns.Add("dateTime", GetType(Date))
        tbl.Columns.Add("body")
        tbl.Columns.Add("errorCodes")
        Return tbl
    End Function

    Private Async Sub btnListServiceMessages_Click(sender As Object, e As EventArgs) Handles btnListServiceMessages.Click
        Try
            ' Disabling the split container blocks another click while the query is awaited.
            ' DoEvents lets the disabled state and wait cursor paint before the filter is built.
            SplitContainer1.Enabled = False
            UseWaitCursor = True
            Application.DoEvents()
            Dim filter = DataFilter.Create(Of NotificationDataFilter).WithServiceId(clsCentreDetails.CCSServiceID).WithSource(If(String.IsNullOrEmpty(cmbSource.SelectedValue), Nothing, cmbSource.SelectedValue)).WithType(If(String.IsNullOrEmpty(cmbType.SelectedValue), Nothing, cmbType.SelectedValue)).WithDate(dtpFrom.Value, dtpTo.Value)
            Dim result = Await _genericClient.For(Of Notification).FilterBy(filter).QueryAsync()
            RefreshNotifications(result.ToList)
        Catch ex As Exception
            ' A failure while building the filter, querying or binding shows an error, and the
            ' Finally block still restores the UI.
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            SplitContainer1.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub

    Private Async Sub btnListProviderMessages_Click(sender As Object, e As EventArgs) Handles btnListProviderMessages.Click
        Try
            SplitContainer1.Enabled = False
            UseWaitCursor = True
            Application.DoEvents()
            ' Same as the service handler, except the filter is scoped by provider id instead of
            ' service id.
            Dim filter = DataFilter.Create(Of NotificationDataFilter).WithProviderId(clsCentreDetails.CCSProviderId).WithSource(If(String.IsNullOrEmpty(cmbSource.SelectedValue), Nothing, cmbSource.SelectedValue)).WithType(If(String.IsNullOrEmpty(cmbType.SelectedValue), Nothing, cmbType.SelectedValue)).WithDate(dtpFrom.Value, dtpTo.Value)
            Dim result = Await _genericClient.For(Of Notification).FilterBy(filter).QueryAsync()
            RefreshNotifications(result.ToList)
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            SplitContainer1.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub
End Class
