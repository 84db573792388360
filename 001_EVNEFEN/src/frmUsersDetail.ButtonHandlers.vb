Imports VALLANOR.CCS.Client.Entities.AccountManagement.Personnel
Imports EVNEFEN.CCS

Partial Public Class frmUsersDetail

    ''' <summary>
    ''' Sends the user's general details to the CCS: as a new personnel record when the user is
    ''' being linked as a new CCS user, otherwise as an update of the linked personnel.
    ''' </summary>
    Private Function UploadCCSGeneralDetails() As Task(Of SubmitPersonnelServiceResponse)
        If currentFormState = FormState.NewCCSUser Then Return AddCCSPersonnelKeepingId()
        Return UpdateCCSPersonnel()
    End Function

    ''' <summary>
    ''' Adds the new personnel and puts the personnel ID the service gives it in the Personnel ID
    ''' box, which UpdateCCSDetails stores with the user.
    ''' </summary>
    Private Async Function AddCCSPersonnelKeepingId() As Task(Of SubmitPersonnelServiceResponse)
        Dim response = Await AddCCSPersonnel()
        If response.Success Then txtPersonnelId.Text = response.Result?.PersonId
        Return response
    End Function

    ' The buttons' handlers: each calls the form's own routine its text names.
    Private Async Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            If currentFormState = FormState.NewUser Then Await CreateNewKMUser() Else Await UpdateCCSDetails()
            RefreshUserList()
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        End Try
    End Sub

    Private Async Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Try
            Await DeleteUser()
            RefreshUserList()
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        End Try
    End Sub

    Private Async Sub btnCCSUpdateUserDetails_Click(sender As Object, e As EventArgs) Handles btnCCSUpdateUserDetails.Click, btnCCSAddUserToService.Click, btnCCSLinkUserToService.Click
        Try
            BeginLongTask()
            If sender IsNot btnCCSLinkUserToService Then
                Dim response As SubmitPersonnelServiceResponse = Await If(sender Is btnCCSAddUserToService, AddCCSPersonnelKeepingId(), UpdateCCSPersonnel())
                response.ShowMessage()
            End If
            Await UpdateCCSDetails()
            RefreshUserList()
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            FinishLongTask()
        End Try
    End Sub

    Private Async Sub btnSuperUserRemoveCCSData_Click(sender As Object, e As EventArgs) Handles btnSuperUserRemoveCCSData.Click
        Try
            Await DeleteCCSDetailsFromUser()
            RefreshUserList()
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        End Try
    End Sub

End Class
