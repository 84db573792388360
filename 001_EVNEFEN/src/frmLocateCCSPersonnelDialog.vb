' Dialog that lists personnel for the current provider or service and lets the user pick one to
' link to a local user. On Load it resolves AccountManagementClient and captures the UI
' dispatcher, then hands RunOnLoaded a callback that starts LoadCCSUsers on the thread pool.
' LoadCCSUsers fetches personnel with roles, builds a one-row-per-person table and binds it,
' sending every UI change back through the captured dispatcher. A confirmed double-click stores
' the chosen record in SelectedPersonnel and closes with OK.
Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Entities.AccountManagement.Personnel

Public Class frmLocateCCSPersonnelDialog
    Private uiDispatcher As System.Windows.Threading.Dispatcher
    Private loadFormDispatcher As System.Windows.Threading.DispatcherTimer
    Private providerServiceClient As AccountManagementClient
    Public ReadOnly Property SelectedPersonnel() As CCSPersonnel
        Get
            Return _selectedPersonnel
        End Get
    End Property
    Private _selectedPersonnel As CCSPersonnel
    Private allPersonnels As New List(Of CCSPersonnel)
    Private Sub frmLocateCCSPersonnelDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        providerServiceClient = Bootstrap.Container.Resolve(Of AccountManagementClient)()
        ' Captured on the UI thread so the background loader can marshal grid and cursor changes
        ' back to it.
        uiDispatcher = System.Windows.Threading.Dispatcher.CurrentDispatcher

        RunOnLoaded(Me, Sub()
                            System.Threading.Tasks.Task.Run(AddressOf LoadCCSUsers)
                        End Sub)

    End Sub
    Private Function CreateUsersTableFromPersonnelResponse(ByVal personnels As List(Of CCSPersonnel)) As DataTable
        Dim usersTable As New DataTable
        usersTable.Columns.Add("Name")
        usersTable.Columns.Add("PersonnelId")
        usersTable.Columns.Add("Roles")

        ' One person can appear in several personnel entries. Grouping by PersonId gives one row
        ' each, with the name taken from the first entry and the roles of all entries joined; two
        ' entries with roles A and B give "A,B".
        For Each personGroup In personnels.GroupBy(Function(item) item.PersonId)
            Dim person = personGroup.FirstOrDefault
            Dim personRow As DataRow = usersTable.NewRow

            personRow("Name") = $"{person.LastName}, {person.FirstName}"
            personRow("PersonnelId") = person.PersonId

            personRow("Roles") = String.Join(",", personGroup.SelectMany(Function(t) t.Roles).Select(Function(t) t.Type))

            usersTable.Rows.Add(personRow)
        Next

        Return usersTable
    End Function

    Private Sub dgvUsers_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvUsers.CellMouseDoubleClick
        ' A negative RowIndex means the header row was clicked.
        If e.RowIndex < 0 Then Return
        Dim dataRowView As DataRowView = dgvUsers.Rows(e.RowIndex).DataBoundItem
        Dim name = dataRowView("Name")
        Dim personnelId = $"{dataRowView("PersonnelId")}"

        If (MessageBox.Show($"Do you with to link the personnel {name}, id {personnelId} to the Kindy Manager user?", "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' The grid holds only the merged row, so this returns the first raw entry whose
            ' PersonId matches. Its Roles are that entry's own, not the joined list.
            Me._selectedPersonnel = allPersonnels.FirstOrDefault(Function(d) d.PersonId = personnelId)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Run as an Async Sub from Task.Run, so nothing awaits it; the Try/Catch below is where its
    ''' failures are handled.
    ''' </summary>
    Private Async Sub LoadCCSUsers()
        Me.uiDispatcher.Invoke(Sub()
                                   dgvUsers.Enabled = False
                                   Me.UseWaitCursor = True
                               End Sub)

        Try
            Dim expandOption = FluentExpandOptions.Create()
            ' Roles must be expanded, or the role join in the table builder has nothing to read.
            expandOption.To("Roles")

            allPersonnels = (Await providerServiceClient.GetAllPersonnelsAsync(expandOption)).ToList

            ' With no records the dialog closes without binding, and its DialogResult is never set
            ' to OK.
            If allPersonnels.Count = 0 Then
                MessageBox.Show("There isn't any record for this provider/service.")
                Me.uiDispatcher.Invoke(Sub() Me.Close())
                Return
            End If

            Dim usersTable As DataTable = CreateUsersTableFromPersonnelResponse(allPersonnels)

            Me.uiDispatcher.Invoke(Sub()
                                       ' Keeps the grid to the columns already defined on
                                       ' dgvUsers, rather than one generated per table column.
                                       dgvUsers.AutoGenerateColumns = False
                                       dgvUsers.DataSource = usersTable
                                       dgvUsers.Enabled = True
                                       Me.UseWaitCursor = False
                                   End Sub)

        Catch ex As Exception
            ShowErrorMessage(Me, ex, "Unsuccessful")
            Me.uiDispatcher.Invoke(Sub() Me.Close())
        End Try
    End Sub
End Class
