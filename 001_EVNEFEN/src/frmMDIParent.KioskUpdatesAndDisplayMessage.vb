' Keeps centre data in step between the local database and an admin server, picking the testing or
' regular server URL from the kiosk training-mode setting. The upload method sends the first
' CentreDetails row as a payload plus a compact JSON bundle of its non-empty columns. The fetch
' method writes the server's kiosk, payment and expiry fields to CentreDetails and the in-memory
' clsCentreDetails, then merges hourly rate caps into their table and the calculator cache. Both
' sync methods catch failures and show them with ShowErrorMessage instead of rethrowing.
' DisplayMessage carries a message, title and timestamp into a modal frmMessage.
Imports System.Data.OleDb
Imports System.Threading
Imports KindyManager.Reports
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class frmMDIParent
    Inherits Form


#Region "Kiosk Live Updates Collection Handling"

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    Public Delegate Sub InvokeDelegate()
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    Private Delegate Sub [Lock]()
    Private Async Function UpdateCentreToKioskServer() As Task
        ' KM_AdminTestingUrl is used when KM_KioskTrainingModeActivated is true; otherwise
        ' KM_AdminUrl is used.
        Dim api = New AdminApiClient(If(My.Settings.KM_KioskTrainingModeActivated, My.Settings.KM_AdminTestingUrl, My.Settings.KM_AdminUrl))
        Try
            Dim count = Vars.gblDBConnector.GetDataTable("select * from CentreDetails")
            ' An empty CentreDetails table means there is nothing to upload, so the server is
            ' never contacted.
            If count.Rows.Count = 0 Then Return
            Dim row = count.Rows(0)
            Dim postcode As String = ""
            Dim state As String = ""
            Dim suburb As String = "Not Complete"
            ' Without a SuburbGuid, postcode and state stay empty and suburb stays "Not Complete".
            ' If the lookup returns Nothing, the null-conditional reads interpolate to empty
            ' strings for all three.
            If Not String.IsNullOrEmpty($"{row("SuburbGuid")}") Then
                Dim selSub = Vars.GetSuburbByGuid(row("SuburbGuid"))
                postcode = $"{selSub?("Text2")}"
                state = $"{selSub?("Text1")}"
                suburb = $"{selSub?("Name")}"
            End If
            ' The whole table is serialised, but only the first row is used for the bundle.
            Dim t = JArray.FromObject(count)
            Dim first = t.FirstOrDefault()
            Dim current = CType(first, JObject)

            ' Properties whose value interpolates to empty are dropped. A row with Name "A" and a
            ' null ABN becomes {"Name":"A"}.
            Dim result = New JObject(current.Children().Where(Function(token) Not String.IsNullOrEmpty($"{DirectCast(token, JProperty).Value}")))

            ' Interpolation turns null columns into empty strings. MaxNumberOfChildren is the one
            ' numeric field and falls back to 0 when blank.
            Dim centre = New AdminCentrePayloadUpload With {.Id = $"{row("CentreDetailsGuid")}", .Name = $"{row("Name")}", .ABN = $"{row("ABN")}", .ACN = $"{row("ACN")}", .Email = $"{row("EmailAddress")}", .Phone = $"{row("Phone")}", .Street = $"{row("Street")}", .Suburb = $"{suburb}", .State = $"{state}", .PostCode = $"{postcode}", .TypeOfCentre = $"{row("TypeOfCentre")}", .OpeningTime = $"{row("OpeningTime")}", .ClosingTime = $"{row("ClosingTime")}", .MaxNumberOfChildren = If(String.IsNullOrEmpty($"{row("MaxNumberOfChildren")}"), 0, row("MaxNumberOfChildren")), .VersionNo = clsCentreDetails.ProgramVersion, .ProviderID = clsCentreDetails.CCSProviderId, .ServiceId = clsCentreDetails.CCSServiceID, .CentreBundle = result.ToString(Formatting.None), .BillingEmailAddress = $"{row("EmailForAccountsDept")}"}

            ' A row with no CentreDetailsGuid is never sent.
            If Not String.IsNullOrEmpty(centre.Id) Then
                Await api.UpdateCentreDetails(centre)
            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        End Try
    End Function

    Private Async Function FetchCentreDetailsFromAdminServer() As Task
        Dim api = New AdminApiClient(If(My.Settings.KM_KioskTrainingModeActivated, My.Settings.KM_AdminTestingUrl, My.Settings.KM_AdminUrl))
        Try
            Dim result = Await api.FetchCentreDetails(clsCentreDetails.CentreGUID)
            If result IsNot Nothing Then
                Dim centre = result.Centre
                ' Each expiry becomes either a single-quoted yyyy-MM-dd literal or the bare word
                ' null, so a missing date clears the column.
                Dim kioskExpiryDateStr As String = "null"
                If centre.KioskExpiryDate.HasValue Then
                    kioskExpiryDateStr = centre.KioskExpiryDate.Value.ToString("\'yyyy-MM-dd\'")
                End If
                Dim suportExpiryDateStr As String = "null"
                If centre.SupportExpiryDate.HasValue Then
                    suportExpiryDateStr = centre.SupportExpiryDate.Value.ToString("\'yyyy-MM-dd\'")
                End If
                ' The statement has no WHERE clause, so it applies to every CentreDetails row.
                ' Single quotes in server text are doubled so they stay inside the literals.
                Dim query As String = String.Format("UPDATE CentreDetails SET 
                                KioskType = '{0}', 
                                KMKioskDigitalKey = '{1}',
                                EziDebitCustomerId = '{2}',
                                EziDebitCustomerReference = '{3}',
                                KioskExpiryDate = {4},
                                SupportExpiryDate = {5}", $"{centre.KioskType}".Replace("'", "''"), $"{centre.KMKioskKey}".Replace("'", "''"), $"{centre.PaymentGatewayCustomerId}".Replace("'", "''"), $"{centre.PaymentGatewayReference}".Replace("'", "''"), kioskExpiryDateStr, suportExpiryDateStr)
                Vars.gblDBConnector.ExecuteNonQuery(query)
                ' The in-memory centre settings are updated after the table so both hold the same
                ' values.
                clsCentreDetails.KioskType = centre.KioskType
                clsCentreDetails.KmKioskDigitalKey = centre.KMKioskKey
                clsCentreDetails.EziDebitCustomerId = centre.PaymentGatewayCustomerId
                clsCentreDetails.EziDebitCustomerReference = centre.PaymentGatewayReference
                clsCentreDetails.OnlineBookingsEnabled = centre.OnlineBookingsEnabled
                ' SupportExpiryDate is only replaced when the server sends one, while
                ' KioskExpiryDate below is assigned even when it is Nothing.
                If Not IsNothing(centre.SupportExpiryDate) Then
                    clsCentreDetails.SupportExpiryDate = CDate($"{centre.SupportExpiryDate}")
                End If
                clsCentreDetails.KioskExpiryDate = centre.KioskExpiryDate
                clsCentreDetails.KioskExpiryWithGracePeriod = centre.KioskExpiryDateWithGracePeriod

                Dim selDT = Vars.gblDBConnector.GetDataTable("Select * From CCSHourlyRateCaps")
                For Each cap In result.CCSHourlyRateCap
                    ' Caps are matched by FinancialYear. A match is updated in place, a new year
                    ' is appended, and years missing from the response are left in the table.
                    Dim row = selDT.Select($"FinancialYear = '{cap.FinancialYear}'").FirstOrDefault()
                    If IsNothing(row) Then
                        Dim newRow = selDT.NewRow()
                        newRow("FinancialYear") = cap.FinancialYear
                        newRow("NonSchoolAgeCap") = cap.NonSchoolAgeCap
                        newRow("SchoolAgeCap") = cap.SchoolAgeCap
                        selDT.Rows.Add(newRow)
                    Else
                        row("FinancialYear") = cap.FinancialYear
                        row("NonSchoolAgeCap") = cap.NonSchoolAgeCap
                        row("SchoolAgeCap") = cap.SchoolAgeCap
                    End If
                Next
                DatabaseUtils.UpdateTableData(selDT, "CCSHourlyRateCaps", Nothing)

                ' The cache is rebuilt from the response alone, so unlike the table it loses years
                ' the server omitted. A repeated year keeps its last entry.
                clsCCSCalculator.CCSHourlyRateCaps.Clear()
                For Each cap In result.CCSHourlyRateCap
                    clsCCSCalculator.CCSHourlyRateCaps(cap.FinancialYear) = cap
                Next

            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        End Try
    End Function

    ''' <summary>
    ''' Exceptions from ClearSampleData are not caught here. A False result shows the generic
    ''' failure text.
    ''' </summary>
    Private Async Sub tsmiClearOasisSampleDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiClearOasisSampleDataToolStripMenuItem.Click
        Dim api As New OasisApiClient
        Dim result = Await api.ClearSampleData()

        If result Then
            MessageBox.Show("Data deleted.")
        Else
            MessageBox.Show("Opss.. Something else happens")
        End If

    End Sub

#End Region

End Class

''' <summary>
''' Holds a message, title and timestamp from construction until ShowMsg. Each ShowMsg call opens a
''' new frmMessage modally and blocks until it closes.
''' </summary>
Public Class DisplayMessage
    Private msg As String
    Private msgTitle As String
    Private msgTimeStamp As Long

    Sub New(ByVal strMessage As String, ByVal strTitle As String, ByVal lngTimeStamp As Long)
        msg = strMessage
        msgTitle = strTitle
        msgTimeStamp = lngTimeStamp
    End Sub

    Sub ShowMsg()
        With New frmMessage
            .txtMessage.Text = msg
            .Text = msgTitle
            .MessageTimeStamp = msgTimeStamp
            .ShowDialog()
        End With
    End Sub
End Class
