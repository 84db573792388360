''' <summary>
''' Generates or removes fees for one year-week, for every visible child who has a transaction in
''' that week, using a FeeGenerator. The week box fills the weekday checkbox captions, and the
''' checked days are copied onto the generator. Each child row is then passed through it while a
''' progress bar, a comment list and a running total update. Afterwards the centre's stored
''' year-week moves on to the next week, and the clicked button turns into "Finished" so that its
''' next click closes the form.
''' </summary>
Public Class frmGenerateFee

    Private fg As FeeGenerator
    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        ' The caption records the current state, so each click flips between checking and clearing
        ' the days.
        If btnSelectAll.Text = "Select None" Then
            ToggleAll(False)
        Else
            ToggleAll(True)
        End If
    End Sub

    ''' <summary>
    ''' Only Monday to Friday are set here; the Saturday and Sunday boxes keep their state.
    ''' </summary>
    Private Sub ToggleAll(b As Boolean)
        chkFriday.Checked = b
        chkMonday.Checked = b
        chkThursday.Checked = b
        chkTuesday.Checked = b
        chkWednesday.Checked = b
        If b Then
            btnSelectAll.Text = "Select None"
        Else
            btnSelectAll.Text = "Select All"
        End If
    End Sub

    Private Sub txtYW_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeek.TextChanged
        Dim dt As Date = Date.MinValue
        ' Text of any other length leaves dt at MinValue, which disables Generate below.
        If Trim(txtYearWeek.Text).Length = 4 Then
            dt = clsYearWeekDates.GetMondayDateFromYW(Trim(txtYearWeek.Text))
        End If
        If dt <> Date.MinValue Then
            btnGenerate.Enabled = True
            ' The escaped slashes print literally whatever the culture's date separator; a Monday
            ' of 02/07/2018 makes the Sunday caption read 08/07/2018.
            chkMonday.Text = dt.ToString("dd\/MM\/yyyy") & " Monday"
            chkTuesday.Text = dt.AddDays(1).ToString("dd\/MM\/yyyy") & " Tuesday"
            chkWednesday.Text = dt.AddDays(2).ToString("dd\/MM\/yyyy") & " Wednesday"
            chkThursday.Text = dt.AddDays(3).ToString("dd\/MM\/yyyy") & " Thursday"
            chkFriday.Text = dt.AddDays(4).ToString("dd\/MM\/yyyy") & " Friday"
            chkSaturday.Text = dt.AddDays(5).ToString("dd\/MM\/yyyy") & " Saturday"
            chkSunday.Text = dt.AddDays(6).ToString("dd\/MM\/yyyy") & " Sunday"
        Else
            btnGenerate.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Both buttons share this handler, and the clicked button's caption picks the mode: Finished,
    ''' Remove or anything else for Generate.
    ''' </summary>
    Private Sub btnGenerate_Click(sender As Object, e As EventArgs) Handles btnGenerate.Click, butRemove.Click
        Dim RemoveFees As String = ""
        Dim b As Button = sender
        If b.Text = "Finished" Then
            Me.Close()
            Exit Sub
        End If
        If Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
            Exit Sub
        End If
        ' This compares strings, which orders four-digit weeks correctly, e.g. "1827" > "1826".
        If txtYearWeek.Text > "1826" And clsCentreDetails.CentreType <> TypeOfCentre.PreSchool Then
            MsgBox("Fees Generated after Week 1826 need to be Generated in the new CCS system", vbOKOnly, "Week No After 1826")
            Exit Sub
        End If
        txtYearWeek.Enabled = False
        If b.Text = "Remove" Then
            RemoveFees = "RemoveFees"
            ' One button is hidden and the other disabled for the run, along with the week box, so the
            ' DoEvents calls below cannot start a second run.
            btnGenerate.Visible = False
            butRemove.Enabled = False
        Else
            RemoveFees = "Generate"
            btnGenerate.Enabled = False
            butRemove.Visible = False
        End If
        fg = New FeeGenerator
        fg.Monday = chkMonday.Checked
        fg.Tuesday = chkTuesday.Checked
        fg.Wednesday = chkWednesday.Checked
        fg.Thursday = chkThursday.Checked
        fg.Friday = chkFriday.Checked
        fg.Saturday = chkSaturday.Checked
        fg.Sunday = chkSunday.Checked
        fg.Weekno = Trim(txtYearWeek.Text)
        AddHandler fg.GenerateProgress, AddressOf ProgressHndl
        fg.LoadSessions()
        ' The query picks only visible children with at least one transaction row for this week;
        ' quotes in the week text are doubled.
        Dim dt = gblDBConnector.GetDataTable("Select Children.* from Children where Children.Visible = " & gblDBConnector.GetBool(True) & " and " _
                                         & "Exists (select ID from transactions where Children.ID = Transactions.ChildID and Transactions.YearWeek = '" & txtYearWeek.Text.Replace("'", "''") & "')")
        Dim count As Integer = 0
        Dim progressComment As String = ""
        Dim feesGenerated As Decimal = 0
        Dim totalf As Decimal = 0.0
        lbxProcressComments.Items.Clear()
        ProgressBar1.Maximum = dt.Rows.Count
        For Each dr As DataRow In dt.Rows
            ' Both values are reset before each child, so the list and the total take only what
            ' this call leaves in them.
            progressComment = ""
            feesGenerated = 0
            fg.GenerateFeesFor(dr("ID"), dr("FamilyID"), txtYearWeek.Text, "Auto Generate", progressComment, RemoveFees, feesGenerated)
            If progressComment > "" Then
                lbxProcressComments.Items.Add(progressComment)
            End If
            ' The bar is set before count is incremented, so it trails by one until the line after
            ' the loop fills it.
            ProgressBar1.Value = count
            count += 1
            lblNumberOfChildren.Text = "No of Children  " & count
            totalf = totalf + feesGenerated
            lblFeesGenerated.Text = "Fees Generated  " & Format(totalf, "C2")
            Application.DoEvents()

        Next
        ProgressBar1.Value = ProgressBar1.Maximum
        ' Saving the next week lets OnLoad offer it the next time the form opens; the update has
        ' no WHERE clause and so writes every CentreDetails row.
        clsCentreDetails.CentreYearWeek = DataEntryGenerator.GetNextYearWeek(fg.Weekno)
        gblDBConnector.ExecuteNonQuery("update CentreDetails set YearWeek = " & clsCentreDetails.CentreYearWeek)
        txtYearWeek.Enabled = True
        If b.Text = "Remove" Then
            butRemove.Enabled = True
            butRemove.Text = "Finished"
        Else
            RemoveFees = "Generate"
            btnGenerate.Enabled = True
            btnGenerate.Text = "Finished"
        End If
    End Sub

    Private Sub ProgressHndl(sender As Object, e As GenerateProgressEventArgs)

        ' The generator's own total replaces the row-count maximum whenever the two differ.
        If ProgressBar1.Maximum <> fg.TotalCount Then
            ProgressBar1.Maximum = fg.TotalCount
        End If
        ProgressBar1.Value = e.TotalProcessed
        Application.DoEvents()
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Setting the text raises TextChanged, which fills the day captions and enables or
        ' disables Generate.
        txtYearWeek.Text = clsCentreDetails.CentreYearWeek
    End Sub
End Class
