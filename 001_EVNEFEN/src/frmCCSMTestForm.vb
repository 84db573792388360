' A Windows Forms test harness for a CCMS API client. Each button handler awaits one call on the
' shared ApiClient and passes either the result or the caught exception to SetOutput, which shows
' it as indented JSON in txtOutput. The client is built in the Load handler from
' ServiceProvider.ServiceSettings, so every handler that uses it depends on Load having run first.
' Most handlers send a freshly constructed input with default members, while the create-claim
' handler fills a whole claim from clsCentreDetails and fixed sample values. The REST test handler
' instead resolves a GenericCCSClient from Bootstrap.Container and shows a result in a message
' box.
Imports Autofac
Imports CCSServiceProxy
Imports CCSServiceProxy.CCMS
Imports CCSServiceProxy.CCMS.Entities.ISCaseClaim

Public Class frmCCSMTestForm

    ''' <summary>
    ''' Shared by all API handlers below. It is Nothing until the Load handler assigns it.
    ''' </summary>
    Private ApiClient As CCMSApiClient

    Private Sub frmCCSMTestForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ApiClient = New CCMSApiClient(ServiceProvider.ServiceSettings)
    End Sub

    Private Sub SetOutput(output As Object)
        ' Results and exceptions take the same path, so the box shows whichever object the handler
        ' passes in, formatted as multi-line JSON.
        txtOutput.Text = Newtonsoft.Json.JsonConvert.SerializeObject(output, Newtonsoft.Json.Formatting.Indented)
    End Sub

    ''' <summary>
    ''' An Async Sub returns no Task for the caller to observe, so each handler catches its own
    ''' exceptions and routes them to the output box.
    ''' </summary>
    Private Async Sub btnQueryISClaimCases_Click(sender As Object, e As EventArgs) Handles btnQueryISClaimCases.Click
        Try
            Dim output = Await ApiClient.QueryISCaseClaim(New QueryISCaseClaimInput())
            SetOutput(output)
        Catch ex As Exception
            SetOutput(ex)
        End Try


    End Sub

    Private Async Sub btnPing_Click(sender As Object, e As EventArgs) Handles btnPing.Click
        Try

            ' Passes Nothing as the ping argument.
            Dim output = Await ApiClient.PingAsync(Nothing)
            SetOutput(output)
        Catch ex As Exception
            SetOutput(ex)
        End Try

    End Sub

    Private Async Sub btnRetrieveMessages_Click(sender As Object, e As EventArgs) Handles btnRetrieveMessages.Click
        Try

            ' Only OnlyNewMessages is set, as the string flag "N". All other members keep their
            ' defaults.
            Dim output = Await ApiClient.RetrieveMessages(New CCMS.Entities.Messages.MessagesInput() With {
                .OnlyNewMessages = "N"
            })
            SetOutput(output)
        Catch ex As Exception
            SetOutput(ex)
        End Try

    End Sub

    Private Async Sub btnQueryRemittanceByApprovalId_Click(sender As Object, e As EventArgs) Handles btnQueryRemittanceByApprovalId.Click
        Try

            ' Sends the same empty RemittanceInput as btnQueryRemittanceByPayee_Click, so both
            ' buttons issue an identical request.
            Dim output = Await ApiClient.QueryRemittances(New CCMS.Entities.Remittance.RemittanceInput())
            SetOutput(output)
        Catch ex As Exception
            SetOutput(ex)
        End Try

    End Sub

    Private Async Sub btnQueryRemittanceByPayee_Click(sender As Object, e As EventArgs) Handles btnQueryRemittanceByPayee.Click
        Try

            Dim output = Await ApiClient.QueryRemittances(New CCMS.Entities.Remittance.RemittanceInput())
            SetOutput(output)
        Catch ex As Exception
            SetOutput(ex)
        End Try

    End Sub

    Private Async Sub btnCreateISCaseClaim_Click(sender As Object, e As EventArgs) Handles btnCreateISCaseClaim.Click
        Try
            Dim input As New CreateISCaseClaimInput()
            ' ApprovalId is set both on the outer input and on NewISCaseClaim, and both come from
            ' clsCentreDetails.CCSServiceID.
            input.ApprovalId = clsCentreDetails.CCSServiceID
            ' A new Guid is generated on each click, so repeated clicks send distinct
            ' TransactionId and claim reference values.
            input.TransactionId = Guid.NewGuid.ToString
            input.SourceSystemCode = ServiceProvider.ServiceSettings.CCMS_SourceSystemCode

            input.NewISCaseClaim = New NewISCaseClaim()
            input.NewISCaseClaim.ServiceProviderISCaseClaimReference = Guid.NewGuid.ToString
            input.NewISCaseClaim.ServiceProvision = "Face-to-Face"
            ' Hours are passed as strings in the same form as AdditionalEducatorHours below.
            input.NewISCaseClaim.HoursClaimed = "010:00"
            input.NewISCaseClaim.ISPaymentType = "IDF Subsidy-Centre Based Care"
            input.NewISCaseClaim.ISCaseId = "4-402O3AP"
            input.NewISCaseClaim.ApprovalId = clsCentreDetails.CCSServiceID
            input.NewISCaseClaim.AuthorisedPersonId = clsCentreDetails.CCSLoginPersonnelId
            input.NewISCaseClaim.AuthorisedPersonFirstName = "Alex"
            input.NewISCaseClaim.AuthorisedPersonLastName = "Sample"
            input.NewISCaseClaim.AdditionalEducatorDeclaration = "Y"

            ' WeekEnding is a yyyy-MM-dd string, whereas the educator's CareDate below is a VB
            ' Date literal.
            input.NewISCaseClaim.WeekEnding = "2018-07-01"
            input.NewISCaseClaim.ListOfAdditionalEducators = New ListOfAdditionalEducators()
            ' The single educator reuses CCSLoginPersonnelId, the same id used for
            ' AuthorisedPersonId.
            input.NewISCaseClaim.ListOfAdditionalEducators.Add(New Entities.AdditionalEducator With {
                .CareDate = #6/25/2018#,
                .AdditionalEducatorId = clsCentreDetails.CCSLoginPersonnelId,
                .AdditionalEducatorHours = "010:00",
                .AdditionalEducatorFirstName = "Alex",
                .AdditionalEducatorLastName = "Sample"
                })
            input.NewISCaseClaim.ListOfEnrolments = New ListOfEnrolments()
            input.NewISCaseClaim.ListOfEnrolments.Add(New Entities.Enrolment() With {
                .EnrolmentId = "E8000074928"
                })

            Dim output = Await ApiClient.CreateISCaseClaim(input)
            SetOutput(output)
        Catch ex As Exception
            SetOutput(ex)
        End Try

    End Sub

    Private Async Sub btnCancelISCaseClaim_Click(sender As Object, e As EventArgs) Handles btnCancelISCaseClaim.Click
        Try

            Dim output = Await ApiClient.CancelISCaseClaim(New CCMS.Entities.ISCaseClaim.CancelISCaseClaimInput())
            SetOutput(output)
        Catch ex As Exception
            SetOutput(ex)
        End Try

    End Sub

    Private Async Sub btnQueryISCase_Click(sender As Object, e As EventArgs) Handles btnQueryISCase.Click
        Try

            Dim output = Await ApiClient.QueryISCases(New CCMS.Entities.ISCase.QueryISCaseInput())
            SetOutput(output)
        Catch ex As Exception
            SetOutput(ex)
        End Try

    End Sub

    Private Async Sub btnQueryInnovativeCase_Click(sender As Object, e As EventArgs) Handles btnQueryInnovativeCase.Click
        Try

            ' Sends the same empty input as btnQueryInnovativeClaim_Click, so both buttons issue
            ' an identical request.
            Dim output = Await ApiClient.QueryISInnovativeSolutions(New CCMS.Entities.ISInnovativeSolutions.QueryISInnovativeSolutionsInput())
            SetOutput(output)
        Catch ex As Exception
            SetOutput(ex)
        End Try


    End Sub

    Private Async Sub btnQueryInnovativeClaim_Click(sender As Object, e As EventArgs) Handles btnQueryInnovativeClaim.Click
        Try

            Dim output = Await ApiClient.QueryISInnovativeSolutions(New CCMS.Entities.ISInnovativeSolutions.QueryISInnovativeSolutionsInput())
            SetOutput(output)
        Catch ex As Exception
            SetOutput(ex)
        End Try

    End Sub


    Private Async Sub btnTestRestCcs_Click(sender As Object, e As EventArgs) Handles btnTestRestCcs.Click
        ' Converts ServiceSettings into CCSServiceConfiguration by serializing it to JSON and
        ' deserializing the result. Only properties whose JSON names match carry across. A new
        ' HttpClient is created on each click.
        Dim client = New VALLANOR.CCS.Client.AuthClient(Newtonsoft.Json.JsonConvert.DeserializeObject(Of VALLANOR.CCS.Client.CCSServiceConfiguration)(Newtonsoft.Json.JsonConvert.SerializeObject(ServiceProvider.ServiceSettings)), New Net.Http.HttpClient())

        Try
            ' The client is resolved from the Autofac container on each click. The filter
            ' expression embeds CCSServiceID in quotes, and Top(10) caps the query at ten
            ' enrolments.
            Dim enrolments = Await Bootstrap.Container.Resolve(Of VALLANOR.CCS.Client.GenericCCSClient)().For(Of VALLANOR.CCS.Client.Entities.Enrolments.Enrolment)().FilterBy($"serviceID eq '{clsCentreDetails.CCSServiceID}'").Top(10).QueryAsync()

            ' Only the first enrolment's id is shown, in a message box rather than txtOutput.
            ' Exceptions still go to txtOutput.
            MessageBox.Show(enrolments.FirstOrDefault().EnrolmentId)
        Catch ex As Exception
            SetOutput(ex)
        End Try

    End Sub
End Class
