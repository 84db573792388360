Imports VALLANOR.CCS.Client.Entities.AccountManagement.Personnel

Partial Public Class frmUsersDetail

    ''' <summary>
    ''' Sends the user's general details to the CCS: as a new personnel record when the user is
    ''' being linked as a new CCS user, otherwise as an update of the linked personnel.
    ''' </summary>
    Private Function UploadCCSGeneralDetails() As Task(Of SubmitPersonnelServiceResponse)
        If currentFormState = FormState.NewCCSUser Then Return AddCCSPersonnel()
        Return UpdateCCSPersonnel()
    End Function

End Class
