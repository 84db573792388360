Imports Janus.Windows.GridEX
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Entities.AccountManagement.Personnel
Imports VALLANOR.CCS.Client.Entities.AccountManagement.Service
Imports KM.Common
Imports KM.Common.Entity
Imports KM.Common.Utility
Imports EVNEFEN.CCS
Imports EVNEFEN.CCS.Extensions
Imports EVNEFEN.CCS.Practices
Imports EVNEFEN.Extensions
Imports KMIS4Community.modPublicVars
Imports KMIS4Community.modUtility
Imports Serilog
Imports System.Data.OleDb
Imports System.Windows.Threading

Partial Public Class frmUsersDetail
    Inherits Form

    ''' <summary>
    ''' Runs on the control's upload request. It sends only the top-level identity fields plus the
    ''' documents parsed against SelectedPersonnelId, with no WWCC or role data. The Finally block
    ''' pairs FinishLongTask with BeginLongTask even when the submit throws.
    ''' </summary>
    Private Async Sub ctrlSupportingDocuments_UploadDocumentsRequested() Handles ctrlSupportingDocuments.UploadDocumentsRequested
        Try
            BeginLongTask()
            Dim updatedPersonnel As CCSPersonnelUpdate = CreateTopLevelPersonnelPayload()
            updatedPersonnel.SupportingDocuments = ctrlSupportingDocuments.ParseDocumentsAsCCSDocs(SelectedPersonnelId)

            ' The response message is shown whether or not the submit succeeded. The new-documents
            ' UI is reset only on success, so documents from a failed upload stay listed and can
            ' be resent.
            Dim response As SubmitPersonnelServiceResponse = Await providerServiceClient.SubmitPersonnelAsync(updatedPersonnel)
            response.ShowMessage()
            If response.Success Then
                ctrlSupportingDocuments.ResetNewDocumentsUI()
            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            FinishLongTask()
        End Try
    End Sub

    ''' <summary>
    ''' Awaits UploadCCSGeneralDetails and shows its message. Any exception is reported through
    ''' ShowErrorMessage, and FinishLongTask always runs afterwards.
    ''' </summary>
    Private Async Sub btnUploadGeneralDetails_Click(sender As Object, e As EventArgs) Handles btnUploadGeneralDetails.Click
        Try
            BeginLongTask()
            Dim response As SubmitPersonnelServiceResponse = Await UploadCCSGeneralDetails()
            response.ShowMessage()
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            FinishLongTask()
        End Try
    End Sub

    Private Async Function LoadPersonnelFromCCS() As Task

        ' Each To(...) names a section to expand, so the returned personnel arrives with roles,
        ' WWCC, documents and the other listed details already filled.
        Dim detailsQuery As FluentExpandOptions = FluentExpandOptions.Create()
        detailsQuery.[To]("Roles")
        detailsQuery.[To]("WWCC")
        detailsQuery.[To]("ConflictOfInterest")
        detailsQuery.[To]("EmployedInAService")
        detailsQuery.[To]("OperationOfService")
        detailsQuery.[To]("OtherEnterprise")
        detailsQuery.[To]("PreviousHistory")
        detailsQuery.[To]("SupportingDocuments")

        Dim personnel As CCSPersonnel = Await providerServiceClient.GetPersonnelAsync(SelectedPersonnelId, detailsQuery)
        ' Invoke runs FillPersonnelTab through the dispatcher captured in Load and blocks until it
        ' finishes. FillPersonnelTab itself reports a Nothing result, so no null check is needed
        ' here.
        uiDispatcher.Invoke(Sub() FillPersonnelTab(personnel))
    End Function

    ''' <summary>
    ''' Removes the local UserDetails row for selectedUserId only. Any linked CCS personnel record
    ''' is left untouched.
    ''' </summary>
    Public Async Function DeleteUser() As Task
        Const sql = "Delete From UserDetails Where Id = @UserId"

        Using cn = New OleDbConnection(gblConnectionString)
            Using cmd = cn.CreateCommand
                cmd.CommandText = sql
                cmd.Parameters.AddWithValue("@UserId", selectedUserId)
                Await cn.OpenAsync()
                Await cmd.ExecuteNonQueryAsync()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' OleDb binds parameters by position, not by name, so the six AddWithValue calls must stay in
    ''' the same order as the placeholders in the Values list. The checkbox states go in as
    ''' Booleans, and no new Id is read back.
    ''' </summary>
    Public Async Function CreateNewKMUser() As Task
        Const sql = "Insert Into UserDetails (Firstname, Surname, Login, Password1, Supervisor, InclusionSupportEducator)
                                Values(@Firstname, @Surname, @Login, @Password, @Supervisor, @ISEducator)"

        Using cn = New OleDbConnection(gblConnectionString)
            Using cmd = cn.CreateCommand
                cmd.CommandText = sql
                cmd.Parameters.AddWithValue("@Firstname", txtKMFirstName.Text)
                cmd.Parameters.AddWithValue("@Surname", txtKMLastName.Text)
                cmd.Parameters.AddWithValue("@Login", txtKMUserName.Text)
                cmd.Parameters.AddWithValue("@Password", txtKMPassword.Text)
                cmd.Parameters.AddWithValue("@Supervisor", chkSupervisor.Checked)
                cmd.Parameters.AddWithValue("@ISEducator", chkISEducator.Checked)
                Await cn.OpenAsync()
                Await cmd.ExecuteNonQueryAsync()
            End Using
        End Using
    End Function

End Class
