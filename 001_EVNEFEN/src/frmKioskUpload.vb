Imports System.Data.OleDb
Imports Newtonsoft.Json.Linq

''' <summary>
''' Sends a week's bookings, with each child's class, session and the contacts the family lets the
''' kiosk show, to the KM kiosk server, as frmKioskSingleUpdate sends the bookings picked there.
''' </summary>
Public Class frmKioskUpload

    ''' <summary>
    ''' Built in Load from the admin kiosk URLs, which are separate settings from the ones the
    ''' download form uses.
    ''' </summary>
    Private kioskClient As AdminApiClient

    ''' <summary>
    ''' One row per booking of the week, in the columns the kiosk server takes. ChildrenContacts holds
    ''' five '@'-separated "name|home|mobile" slots: guardian, partner and three emergency contacts,
    ''' the hidden ones empty.
    ''' </summary>
    Private Const SELECT_WEEK_BOOKINGS As String = "Select t.AccountTransactionsGuid as Id, t.YearWeek, t.TransDate as [Date], t.CentreGuid as CentreId, 'Insert' as ChangeType
              ,cl.ClassificationsGuid as ClassId, cl.Name as ClassName, cl.Comments as ClassTeachers
              ,s.SessionsGuid as SessionId, Format(s.Finish, 'HH:MM') as SessionFinishTime, Format(s.Start, 'HH:MM') as SessionStartTime, s.Name as SessionName
              ,t.ChildGuid as ChildId, c.FirstName as ChildFirstname
              ,(f.GuardiansFirstName & ' ' & f.GuardiansSurname & '|' & f.GuardiansHomePhone & '|' & f.GuardiansMobilePhone)
                    & '@' & IIf(f.IsPartnerContactKioskVisible = 0 Or f.PartnersFirstName Is NULL, NULL, (f.PartnersFirstName & ' ' & f.PartnersSurname & '|' & f.PartnersHomePhone & '|' & f.PartnersMobilePhone))
                    & '@' & IIf(f.IsEmergencyContact1KioskVisible = 0 Or f.EmergenceyContact1 Is NULL, NULL, (f.EmergenceyContact1 & '|' & f.EmergenceyPhone1 & '|' & f.EmergenceyMobile1))
                    & '@' & IIf(f.IsEmergencyContact2KioskVisible = 0 Or f.EmergenceyContact2 Is NULL, NULL, (f.EmergenceyContact2 & '|' & f.EmergenceyPhone2 & '|' & f.EmergenceyMobile2))
                    & '@' & IIf(f.IsEmergencyContact3KioskVisible = 0 Or f.EmergenceyContact3 Is NULL, NULL, (f.EmergenceyContact3 & '|' & f.EmergenceyPhone3 & '|' & f.EmergenceyMobile3)) As ChildrenContacts
              ,Switch(c.Gender = 'M', 'boy', c.Gender = 'F', 'girl') As ChildGender, c.Surname as ChildSurname
            From (((AccountTransactions as t
            Inner Join Children as c On c.ChildrenGuid = t.ChildGuid)
            Inner Join Sessions as s On s.SessionsGuid = t.EntryGuid)
            Inner Join Classifications as cl On cl.ClassificationsGUID = s.ClassGuid)
            Inner Join Families as f On f.FamilyGuid = c.FamilyGuid
            Where t.EntryType = 2 And c.Visible = -1 And s.ExcludeFromKiosk = false
              And IIf(t.AccountTransactionsGuid is null, 0, len(t.AccountTransactionsGuid)) > 0
              And t.YearWeek = ?
            Order By c.Surname, c.Firstname, t.TransDate"

    Private Sub frmKioskUpload_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Training mode sends the upload to the admin testing URL.
        kioskClient = New AdminApiClient(If(My.Settings.KM_KioskTrainingModeActivated, My.Settings.KM_AdminKioskAdminTestingUrl, My.Settings.KM_AdminKioskAdminUrl))
        txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Date.Today)
        If String.IsNullOrEmpty(clsCentreDetails.KmKioskDigitalKey) Then
            ' Without the digital key the notice and Close are handed to RunOnLoaded instead of
            ' running inside Load.
            Me.RunOnLoaded(Sub()
                               MessageBox.Show(Me, "The digital key to connect with the Kiosk Server is missing.", "Something is missing...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                               Close()
                           End Sub)
        End If
    End Sub

    ''' <summary>
    ''' Selecting the last item scrolls the list to it, and DoEvents repaints the log between the
    ''' awaited steps.
    ''' </summary>
    Private Sub Log(message As String)
        lstLog.Items.Add(message)
        lstLog.SelectedIndex = lstLog.Items.Count - 1
        Application.DoEvents()
    End Sub

    Private Async Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        Dim yearWeek = txtYearWeek.Text.Trim()
        If Not clsYearWeekDates.ValidateYearWeek(yearWeek) Then
            MsgBox("Not a Valid Week Number", , "Year Week Number")
            Return
        End If
        ' Disabled until Finally, so a second click cannot send the week twice at the same time.
        btnUpload.Enabled = False
        lstLog.Items.Clear()
        Try
            Log("Preparing the bookings...")
            Dim bookings As New DataTable
            ' The single ? in SELECT_WEEK_BOOKINGS takes the year-week. The query keeps only rows
            ' with EntryType 2 and a non-empty booking GUID, for visible children on sessions not
            ' excluded from the kiosk.
            Using da As New OleDbDataAdapter(SELECT_WEEK_BOOKINGS, gblConnectionString)
                da.SelectCommand.Parameters.AddWithValue("@YearWeek", yearWeek)
                da.Fill(bookings)
            End Using
            ' Added as empty columns, so every uploaded row carries these fields; no values are
            ' set for them here.
            For Each column In {"ChildProfileImage", "ParentComments", "TeacherComments"}
                bookings.Columns.Add(column)
            Next
            Log($"{bookings.Rows.Count} booking(s) to upload.")
            ' A Return inside Try still runs Finally, so the button is enabled again; for an empty
            ' week nothing is authenticated or sent.
            If bookings.Rows.Count = 0 Then Return

            Log("Authenticating...")
            Dim token = Await kioskClient.KioskAuthenticate()
            Log("Uploading the bookings...")
            ' The hash is taken from the table after the extra columns are added, so it covers
            ' exactly the table that UploadBookings sends.
            Dim response = Await kioskClient.UploadBookings(token, bookings, KioskUtils.GenerateHash(bookings))
            ' The JSONPath recursive descent picks every object, at any depth of the response,
            ' whose hasError is true.
            Dim errors = response.SelectTokens("$..[?(@.hasError==true)]").ToList()
            For Each item In errors
                Log($" - Fail to {item("changeType")} {item("entityId")}: {item("errorMessage")}")
            Next
            ' A partial failure still ends without an exception; only the log shows which bookings
            ' failed.
            Log(If(errors.Count = 0, "Bookings uploaded successfully.", "Some bookings failed to upload."))
        Catch ex As Exception
            Log($"Fail to upload the bookings. {ex.Message}")
        Finally
            btnUpload.Enabled = True
        End Try
    End Sub

End Class
