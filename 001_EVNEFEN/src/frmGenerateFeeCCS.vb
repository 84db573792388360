''' <summary>
''' Generates (or removes) one week's session fees in the CCS accounts for every visible child
''' booked in that week, on the weekdays ticked, through AccountFeeGenerator.
''' </summary>
Public Class frmGenerateFeeCCS

    ''' <summary>
    ''' WithEvents lets the GenerateProgress and GenerateMessage handlers below receive events from
    ''' whichever generator this field holds. Each run assigns a new generator, and the handlers
    ''' then follow that one.
    ''' </summary>
    Private WithEvents fg As AccountFeeGenerator

    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        ' The caption records the last state: "Select None" means the five weekdays are ticked, so
        ' the click clears them; any other caption ticks them.
        ToggleAll(btnSelectAll.Text <> "Select None")
    End Sub

    ''' <summary>
    ''' Saturday and Sunday are left as they are, as in frmGenerateFee.
    ''' </summary>
    Private Sub ToggleAll(b As Boolean)
        chkMonday.Checked = b
        chkTuesday.Checked = b
        chkWednesday.Checked = b
        chkThursday.Checked = b
        chkFriday.Checked = b
        btnSelectAll.Text = If(b, "Select None", "Select All")
    End Sub

    Private Sub txtYearWeek_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeek.TextChanged
        Dim dt As Date = Date.MinValue
        ' Only four-character text is validated here. Anything else leaves dt at MinValue, which
        ' disables both buttons below until a valid week is typed.
        If Trim(txtYearWeek.Text).Length = 4 AndAlso clsYearWeekDates.ValidateYearWeek(Trim(txtYearWeek.Text)) Then
            dt = clsYearWeekDates.GetMondayDateFromYW(Trim(txtYearWeek.Text))
        End If
        If dt <> Date.MinValue Then
            btnGenerate.Enabled = True
            butRemove.Enabled = True
            ' The escaped slash prints a literal "/" whatever the culture's date separator. Each
            ' later day adds its offset from Monday: Tuesday is +1 and Sunday is +6.
            chkMonday.Text = dt.ToString("dd\/MM\/yyyy") & " Monday"
            chkTuesday.Text = dt.AddDays(1).ToString("dd\/MM\/yyyy") & " Tuesday"
            chkWednesday.Text = dt.AddDays(2).ToString("dd\/MM\/yyyy") & " Wednesday"
            chkThursday.Text = dt.AddDays(3).ToString("dd\/MM\/yyyy") & " Thursday"
            chkFriday.Text = dt.AddDays(4).ToString("dd\/MM\/yyyy") & " Friday"
            chkSaturday.Text = dt.AddDays(5).ToString("dd\/MM\/yyyy") & " Saturday"
            chkSunday.Text = dt.AddDays(6).ToString("dd\/MM\/yyyy") & " Sunday"
        Else
            btnGenerate.Enabled = False
            butRemove.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Both buttons share this handler and branch on their captions, as in frmGenerateFee. The
    ''' centre week moves on to the week after the one processed.
    ''' </summary>
    Private Sub btnGenerate_Click(sender As Object, e As EventArgs) Handles btnGenerate.Click, butRemove.Click
        ' The pressed button decides the path: its caption for closing, and its identity for
        ' generating or removing.
        Dim b As Button = sender
        ' Only a button that has finished a run reads "Finished", so clicking it again closes the
        ' form.
        If b.Text = "Finished" Then
            Me.Close()
            Exit Sub
        End If
        Dim yearWeek As String = Trim(txtYearWeek.Text)
        If Not clsYearWeekDates.ValidateYearWeek(yearWeek) Then
            MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
            Exit Sub
        End If
        ' This is a string comparison, which orders four-digit year weeks as numbers would: "1826"
        ' is rejected and "1901" passes.
        If yearWeek < "1827" Then
            MsgBox("Fees Generated before Week 1827 need to be Generated in the old CCMS system", vbOKOnly, "Week No Before 1827")
            Exit Sub
        End If
        Dim removeFees As Boolean = b Is butRemove
        ' The progress handler calls DoEvents, so clicks are handled during the run. Disabling
        ' these controls stops a second run or a week change from starting inside the first.
        btnGenerate.Enabled = False
        butRemove.Enabled = False
        txtYearWeek.Enabled = False

        fg = New AccountFeeGenerator With {
            .Monday = chkMonday.Checked,
            .Tuesday = chkTuesday.Checked,
            .Wednesday = chkWednesday.Checked,
            .Thursday = chkThursday.Checked,
            .Friday = chkFriday.Checked,
            .Saturday = chkSaturday.Checked,
            .Sunday = chkSunday.Checked,
            .Weekno = yearWeek}
        lbxProcressComments.Items.Clear()
        Try
            If removeFees Then
                fg.RemoveFeesForYearWeek(yearWeek)
            Else
                fg.GenerateFeesForYearWeek(yearWeek)
            End If
            ' The centre week moves to the following week only after generating or removing
            ' returns. It is set in memory and written to every CentreDetails row.
            clsCentreDetails.CentreYearWeek = DataEntryGenerator.GetNextYearWeek(yearWeek)
            Using cn As New OleDb.OleDbConnection(gblConnectionString), cmd As New OleDb.OleDbCommand("Update CentreDetails Set YearWeek = ?", cn)
                cmd.Parameters.AddWithValue("@YearWeek", clsCentreDetails.CentreYearWeek)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' If the generator throws, the centre week is not moved and all three controls are
            ' enabled again for another try.
            ShowErrorMessage(Me, ex, "Unsuccessful")
            btnGenerate.Enabled = True
            butRemove.Enabled = True
            txtYearWeek.Enabled = True
            Exit Sub
        End Try
        ' Only the pressed button comes back, captioned "Finished". The other stays disabled until
        ' the week text changes and its TextChanged handler enables both.
        b.Enabled = True
        txtYearWeek.Enabled = True
        b.Text = "Finished"
    End Sub

    Private Sub fg_GenerateProgress(sender As Object, e As GenerateProgressEventArgs) Handles fg.GenerateProgress
        ' Maximum is at least 1, so a run with no records still has a valid bar. Value is capped
        ' at Maximum because a ProgressBar rejects a value above it. For example, 0 records gives
        ' Maximum 1.
        ProgressBar1.Maximum = Math.Max(e.TotalRecords, 1)
        ProgressBar1.Value = Math.Min(e.TotalProcessed, ProgressBar1.Maximum)
        lblNumberOfChildren.Text = "No of Children  " & e.TotalProcessed
        lblFeesGenerated.Text = "Fees Generated  " & Format(e.TotalFeeGenerated, "C2")
        ' Generation runs on the UI thread, so this repaints the labels and bar between records.
        Application.DoEvents()
    End Sub

    Private Sub fg_GenerateMessage(sender As Object, e As GenerateMessageEventArgs) Handles fg.GenerateMessage
        lbxProcressComments.Items.Add(e.Message)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Setting the text fires TextChanged, which fills the day captions and enables the buttons
        ' when the centre week is valid.
        txtYearWeek.Text = clsCentreDetails.CentreYearWeek
    End Sub
End Class
