Imports System.Runtime.CompilerServices
Imports VALLANOR.CCS.Client

Namespace CCS

    ''' <summary>
    ''' Shows the outcome of a CCS call to the user.
    ''' </summary>
    Public Module Extensions

        ''' <summary>
        ''' A confirmation when the call succeeded, else each error as "code - message".
        ''' </summary>
        <Extension>
        Public Sub ShowMessage(response As ServiceResponse)
            If response.Success Then
                MessageBox.Show("The request was submitted successfully.", "Successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(String.Join(Environment.NewLine, response.Errors.Select(Function(er) $"{er.Code} - {er.Message}")),
                                "Unsuccessful", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Sub

    End Module

End Namespace
