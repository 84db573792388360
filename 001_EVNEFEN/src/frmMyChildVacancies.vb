Imports Autofac
Imports Newtonsoft.Json
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Constants
Imports VALLANOR.CCS.Client.Entities
Imports EVNEFEN.CCS

''' <summary>
''' The service's vacancies (MyChildVacancies): by day, session type and age group, permanent or
''' casual, available or not. They are saved here and uploaded to CCS, which publishes them.
''' </summary>
Public Class frmMyChildVacancies

    ''' <summary>
    ''' Bound to grdVacancies and edited in place; SaveVacancies writes it back, and btnUpload_Click
    ''' builds the payload from it after saving.
    ''' </summary>
    Private vacancies As DataTable

    ''' <summary>
    ''' The vacancies of a service as CCS takes them.
    ''' </summary>
    <CCSEntityDescription("vacancies", Endpoint:="/rest/ccs/v2.0/services/vacancies")>
    Public Class ServiceVacancies
        Inherits CCSEntityBase

        <JsonProperty("serviceID")>
        Public Property ServiceId As String

        <JsonProperty("Vacancies")>
        Public Property Vacancies As New List(Of ServiceVacancy)
    End Class

    Public Class ServiceVacancy
        <JsonProperty("dayOfWeek")>
        Public Property DayOfWeek As String
        <JsonProperty("sessionType")>
        Public Property SessionType As String
        <JsonProperty("ageGroup")>
        Public Property AgeGroup As String
        <JsonProperty("vacancyType")>
        Public Property VacancyType As String
        <JsonProperty("isVacancyAvailable")>
        Public Property IsVacancyAvailable As Boolean
        ''' <summary>
        ''' Sent as Nothing when the stored list name is null.
        ''' </summary>
        <JsonProperty("listName")>
        Public Property ListName As String
    End Class

    ''' <summary>
    ''' A list column of the grid: the codes (of the table column's type) and their names.
    ''' </summary>
    Friend Shared Function ComboColumn(dataPropertyName As String, header As String, valueType As Type, items As IEnumerable(Of KeyValuePair(Of String, String))) As DataGridViewComboBoxColumn
        ' The Key column has the table column's type so that the cell's value and the list's
        ' ValueMember compare equal; with an Integer column, for example, the code "3" is stored
        ' as 3. A code that cannot be converted makes ChangeType throw.
        Dim list As New DataTable
        list.Columns.Add("Key", valueType)
        list.Columns.Add("Value")
        For Each item In items
            list.Rows.Add(Convert.ChangeType(item.Key, valueType), item.Value)
        Next
        ' Every cell of the column is a KeyedComboBoxCell, so it shows names and stores codes.
        Return New DataGridViewComboBoxColumn With {.CellTemplate = New KeyedComboBoxCell, .DataPropertyName = dataPropertyName, .HeaderText = header,
                                                    .DataSource = list, .ValueMember = "Key", .DisplayMember = "Value", .Width = 150}
    End Function

    ''' <summary>
    ''' A list cell that shows the name of its code and keeps the code of the name chosen (Mono's own cell keeps the name).
    ''' </summary>
    Private Class KeyedComboBoxCell
        Inherits DataGridViewComboBoxCell

        Public Overrides Function ParseFormattedValue(formattedValue As Object, cellStyle As DataGridViewCellStyle, formattedValueTypeConverter As System.ComponentModel.TypeConverter, valueTypeConverter As System.ComponentModel.TypeConverter) As Object
            ' Maps the name the user picked back to its code by comparing its text with the Value
            ' column; a name not in the list falls back to the base parsing.
            Dim item = CType(DataSource, DataTable).Rows.Cast(Of DataRow)().FirstOrDefault(Function(r) $"{r("Value")}" = $"{formattedValue}")
            Return If(item Is Nothing, MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter), item("Key"))
        End Function

        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, valueTypeConverter As System.ComponentModel.TypeConverter, formattedValueTypeConverter As System.ComponentModel.TypeConverter, context As DataGridViewDataErrorContexts) As Object
            ' Finds the name of a code by comparing the text of both, so 3 and "3" match. The ?.
            ' guards a cell whose DataSource is not set yet, and an unknown code falls back to the
            ' base formatting.
            Dim item = CType(DataSource, DataTable)?.Rows.Cast(Of DataRow)().FirstOrDefault(Function(r) $"{r("Key")}" = $"{value}")
            Return If(item Is Nothing, MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context), item("Value"))
        End Function
    End Class

    ''' <summary>
    ''' Lines left without one of the columns named (such as the grid's new line) are not kept.
    ''' </summary>
    Friend Shared Sub DropBlankLines(table As DataTable, ParamArray columns As String())
        ' The matches are copied with ToList before any Delete, because deleting a line that was
        ' never saved removes it from Rows at once. Null values format as "", so they count as
        ' blank. Lines already deleted are skipped because their fields cannot be read.
        For Each row In table.Rows.Cast(Of DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso columns.Any(Function(c) $"{r(c)}" = "")).ToList()
            row.Delete()
        Next
    End Sub

    Private Sub frmMyChildVacancies_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        vacancies = gblDBConnector.GetDataTable("Select * From MyChildVacancies Order By DayOfWeek, SessionType, AgeGroups")
        AddHandler vacancies.TableNewRow, Sub(s, args)
                                               ' The "N" format gives 32 hex digits without
                                               ' hyphens, and the first 10 are kept as the key. New
                                               ' lines start as available.
                                               args.Row("MyChildVacanciesGuid") = Guid.NewGuid().ToString("N").Substring(0, 10)
                                               args.Row("VacancyAvailable") = "Y"
                                           End Sub
        With grdVacancies.Columns
            ' The day codes take the table column's type, as in the centre details form.
            .Add(ComboColumn("DayOfWeek", "Day", vacancies.Columns("DayOfWeek").DataType, CCSConstants.VacancyDaysOfWeek.All))
            .Add(ComboColumn("SessionType", "Session Type", GetType(String), CCSConstants.VacancySessionTypes.Names))
            .Add(ComboColumn("AgeGroups", "Age Group", GetType(String), CCSConstants.VacancyAgeGroups.Names))
            .Add(ComboColumn("VacancyType", "Vacancy Type", GetType(String), New Dictionary(Of String, String) From {
                                 {CCSConstants.VacancyTypes.Permanent, "Permanent"}, {CCSConstants.VacancyTypes.Casual, "Casual"}}))
            ' Availability is stored as Y or N and shown as Yes or No.
            .Add(ComboColumn("VacancyAvailable", "Available", GetType(String), New Dictionary(Of String, String) From {{"Y", "Yes"}, {"N", "No"}}))
            .Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "ListName", .HeaderText = "List Name", .Width = 150})
        End With
        grdVacancies.DataSource = vacancies
    End Sub

    Private Sub SaveVacancies()
        grdVacancies.EndEdit()
        BindingContext(vacancies).EndCurrentEdit()
        ' Only day and session type are required, so a line without an age group is kept.
        DropBlankLines(vacancies, "DayOfWeek", "SessionType")
        DatabaseUtils.UpdateTableData(vacancies, "MyChildVacancies", {"MyChildVacanciesGuid"})
        ' AcceptChanges removes the deleted lines from the table, so the count shown and the
        ' upload loop see only the kept lines.
        vacancies.AcceptChanges()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            SaveVacancies()
            lblStatus.Text = $"{vacancies.Rows.Count} vacancy line(s) saved."
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        End Try
    End Sub

    ''' <summary>
    ''' The panel is disabled and the wait cursor shown while saving and uploading; Finally restores
    ''' both.
    ''' </summary>
    Private Async Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        pnTop.Enabled = False
        UseWaitCursor = True
        Try
            ' An error in the save ends the handler before anything is sent.
            SaveVacancies()
            Dim payload As New ServiceVacancies With {.ServiceId = clsCentreDetails.CCSServiceID}
            ' Each kept line becomes one ServiceVacancy, and any VacancyAvailable other than Y is
            ' sent as not available.
            For Each row As DataRow In vacancies.Rows
                payload.Vacancies.Add(New ServiceVacancy With {
                    .DayOfWeek = $"{row("DayOfWeek")}",
                    .SessionType = $"{row("SessionType")}",
                    .AgeGroup = $"{row("AgeGroups")}",
                    .VacancyType = $"{row("VacancyType")}",
                    .IsVacancyAvailable = $"{row("VacancyAvailable")}" = "Y",
                    .ListName = If(IsDBNull(row("ListName")), Nothing, $"{row("ListName")}")})
            Next
            lblStatus.Text = "Uploading the vacancies to CCS..."
            Dim response = Await Bootstrap.Container.Resolve(Of GenericCCSClient)().PostAsync(payload)
            response.ShowMessage()
            ' On success the count is that of the lines sent, which equals the number of saved
            ' lines.
            lblStatus.Text = If(response.Success, $"{payload.Vacancies.Count} vacancy line(s) uploaded.", "The vacancies were not uploaded.")
        Catch ex As Exception
            ' The status is cleared so the uploading text does not remain after an error.
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub
End Class
