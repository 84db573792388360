' Lets the user tick families in a grid, either by hand or from a saved list, and emails each
' ticked family the same subject, body and optional PDF. Load fills the in-memory Families table,
' clears every tick and builds the list combo. Choosing a combo entry rewrites the PrintStatement
' flags that the grid shows. SendEmail then walks the ticked rows, sends to the main and
' optionally the partner address, and records each outcome in a Message column that the retry
' button reads to re-tick failures. Set as Default writes the current ticks back to ListFamily for
' the chosen saved list.
Imports System.IO
Imports Janus.Data
Imports Janus.Windows.GridEX
Imports System.Data.OleDb
Imports System.Net.Mail
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.IO.Directory
Imports Ascii85.Ascii85

Public Class frmEmailing
    Dim dFromDate As Date
    Dim dToDate As Date
    Dim rpt As crtFamilyStatements
    Dim conn As OleDbConnection
    ''' <summary>
    ''' Attachment path chosen through butPDFs; SendEmail may overwrite a blank value with the text
    ''' "No Attachment Required", which then stays in place for later sends from this form.
    ''' </summary>
    Private strPDFfilePath As String


    ''' <summary>
    ''' Hides the activity-week controls until the "[Activity]" list entry is chosen, then loads
    ''' families and lists.
    ''' </summary>
    Private Sub FrmRptFamilyStatements_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtActivitySince.Visible = False
        lblSince.Visible = False
        butRefresh.Visible = False
        Me.Top = 0
        Me.Width = 1150
        ' Height follows the parent form's client area less 160 pixels, so this form expects to be
        ' shown with a parent.
        Me.Height = Me.ParentForm.ClientSize.Height - 160
        progbarUpdate.Visible = False
        lblProgressText.Text = ""
        FamiliesTableAdapter.Connection = New OleDb.OleDbConnection(gblConnectionString)
        FamiliesTableAdapter.Fill(DsReports.Families)

        ' Every row starts unticked, so nothing is emailed until the user or a list selects it.
        For Each drv As DataGridViewRow In DgvFamilies.Rows
            drv.Cells("PrintStatement").Value = False
        Next

        ' If() with two arguments falls back to an empty subject when the centre name is Nothing.
        txtSubject.Text = If(clsCentreDetails.CentreName, "")

        LoadList()
        ' The handler is attached only after LoadList has bound the combo, so binding the data
        ' source does not run ListChanged during load.
        AddHandler cmbList.SelectedValueChanged, AddressOf ListChanged

    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
    End Sub

    ''' <summary>
    ''' The button caption holds the toggle state: "Select All" ticks every grid row and flips the
    ''' caption, any other caption unticks them all.
    ''' </summary>
    Private Sub butSelect_Click(sender As Object, e As EventArgs) Handles butSelect.Click
        Dim Mark As Boolean
        If butSelect.Text = "Select All" Then
            butSelect.Text = "Deselect All"
            Mark = True
        Else
            butSelect.Text = "Select All"
            Mark = False
        End If

        For Each drv As DataGridViewRow In DgvFamilies.Rows
            drv.Cells("PrintStatement").Value = Mark
        Next
    End Sub

    ''' <summary>
    ''' Only existing .pdf files can be picked; cancelling the dialog keeps the earlier path and
    ''' label.
    ''' </summary>
    Private Sub butPDFs_Click(sender As Object, e As EventArgs) Handles butPDFs.Click
        Dim fd As New OpenFileDialog
        fd.Filter = "Pdf Files (*.pdf)|*.pdf"
        fd.CheckFileExists = True
        If fd.ShowDialog = DialogResult.OK Then
            strPDFfilePath = fd.FileName
            lblFile.Text = strPDFfilePath
        End If
        fd.Dispose()
    End Sub

    ''' <summary>
    ''' Replaces the report-selection table's contents with one row per ticked grid row, each
    ''' stamped with today's date, 0 and the family ID.
    ''' </summary>
    Private Sub FillReportSelectionTable()


        FamiliesTableAdapter.DeleteReportSelection()
        For Each row As DataGridViewRow In DgvFamilies.Rows
            If row.Cells("PrintStatement").Value = True Then
                FamiliesTableAdapter.InsertIntoReportSelection(Now.Date, 0, row.Cells("ID").Value)
            End If
        Next
    End Sub

    Private Sub butEmail_Click(sender As Object, e As EventArgs) Handles butEmail.Click
        SendEmail()
    End Sub

    ''' <summary>
    ''' Sends one message per valid address of each ticked family, catching every send failure per
    ''' address so one bad address never stops the loop.
    ''' </summary>
    Sub SendEmail()
        Dim dtFamily As DsReports.dtFamilyStatementLargeDataTable
        Dim i As Integer
        Dim banProbs As Boolean = False

        ' Trim treats Nothing as empty, so a never-chosen path also reaches this prompt; answering
        ' Yes replaces it with the no-attachment marker.
        If Trim(strPDFfilePath) = "" Then
            If MsgBox("Are you sure you want to email without any attachment?", MsgBoxStyle.YesNo, "Warning") = MsgBoxResult.No Then
                Exit Sub
            End If
            strPDFfilePath = "No Attachment Required"
        End If

        ' The marker text skips the file check, while a real path must still exist on disk at send
        ' time, e.g. after the file was moved since it was picked.
        If strPDFfilePath <> "No Attachment Required" AndAlso Trim(strPDFfilePath) <> "" AndAlso IO.File.Exists(strPDFfilePath) = False Then
            MsgBox("Please attach a valid file to send")
            Exit Sub
        End If

        progbarUpdate.Visible = True
        progbarUpdate.Value = 0
        ' The bar counts every family row, ticked or not, because it is incremented once per row
        ' before the tick test.
        progbarUpdate.Maximum = DsReports.Families.Rows.Count
        ' The Message column is added on the first send only; later sends reuse it and overwrite
        ' the values of rows they attempt.
        If Not DsReports.Families.Columns.Contains("Message") Then DsReports.Families.Columns.Add("Message", GetType(String))

        For Each Familyrow As DataRow In DsReports.Families.Rows
            i = i + 1
            progbarUpdate.Increment(1)
            ' A null PrintStatement counts as unticked.
            If Not IsDBNull(Familyrow("PrintStatement")) AndAlso CBool(Familyrow("PrintStatement")) Then
                Dim bIsValid As Boolean = False

                ' An address counts as valid when it is non-empty and contains "@", e.g. "a@b" is
                ' sent, while "abc" or a blank value is skipped and leaves Message untouched.
                Dim lcEmail As String = LCase(Familyrow("Email").ToString)
                If lcEmail.Length > 0 Then
                    If InStr(lcEmail, "@", CompareMethod.Text) <> 0 Then
                        bIsValid = True
                    End If
                End If
                If bIsValid Then
                    If Not clsCentreDetails.EmailOutgoingPort <= 0 Then
                    End If
                    Try
                        ' A success writes "Sent"; a failure stores the exception text and raises
                        ' banProbs, which later reveals the retry button.
                        ModEmail.SendMail(clsCentreDetails.EmailAddress, lcEmail, txtSubject.Text, txtMessage.Text, New String() {strPDFfilePath})
                        Familyrow("Message") = "Sent"
                    Catch ex As Exception
                        Familyrow("Message") = ex.Message
                        banProbs = True
                    End Try
                End If

                ' The partner address is tried only when the checkbox is ticked and the row's
                ' IncludeEmail2 flag is true, using the same "@" test as the main address.
                If chkIncludePartnersEmail.Checked = True Then
                    bIsValid = False
                    If BoolCheck(Familyrow("IncludeEmail2")) = True Then
                        Dim lcEmailP As String = LCase(Familyrow("Email2").ToString)
                        If lcEmailP.Length > 0 Then
                            If InStr(lcEmailP, "@", CompareMethod.Text) <> 0 Then
                                bIsValid = True
                            End If
                        End If
                        If bIsValid Then
                            Try
                                ModEmail.SendMail(clsCentreDetails.EmailAddress, lcEmailP, txtSubject.Text, txtMessage.Text, New String() {strPDFfilePath})
                                ' A partner success writes "Sent x2", replacing whatever the
                                ' main-address attempt recorded for this row.
                                Familyrow("Message") = "Sent x2"
                            Catch ex As Exception
                                Familyrow("Message") = ex.Message
                                banProbs = True
                            End Try
                        End If
                    End If
                End If
            End If

        Next

        progbarUpdate.Visible = False
        ' The retry button is shown only when at least one send in this run threw.
        If banProbs = True Then
            butRetryEmails.Visible = True
        Else
            butRetryEmails.Visible = False
        End If
        MsgBox("Thank you very much, its all over.")

    End Sub


    ''' <summary>
    ''' Prepares statement rows in place: relabels CCB and CCR entries and fills Hours from the
    ''' first positive of HoursAfter, HoursBefore and HoursVac.
    ''' </summary>
    Private Sub ProcessEnrolmentID(ByVal dt As dsReports.dtFamilyStatementLargeDataTable)
        For Each ItemsRow As dsReports.dtFamilyStatementLargeRow In dt.Rows()
            If ItemsRow.IsEntryTypeNull = False Then

                If ItemsRow.EntryType = EntryTypes.CCB Then
                    If Trim(ItemsRow.Description.ToString) = "Weekly CCB" Then
                        ItemsRow.Description = "Weekly Childcare Benefit"
                    End If
                    ' Both CCB and CCR descriptions get five leading spaces whether or not they
                    ' were renamed, so they show indented under other entries.
                    ItemsRow.Description = "     " & ItemsRow.Description
                ElseIf ItemsRow.EntryType = EntryTypes.CCR Then
                    If Trim(ItemsRow.Description.ToString) = "Weekly CCR" OrElse Trim(ItemsRow.Description.ToString) = "CCR Payment" Then
                        ItemsRow.Description = "Weekly Childcare Rebate"
                    End If
                    ItemsRow.Description = "     " & ItemsRow.Description
                End If
            End If

            ' Example: HoursAfter 0, HoursBefore 3.5 and HoursVac 2 give Hours 3.5. When none is
            ' positive, Hours keeps its value and only a null becomes 0 below.
            If ItemsRow.IsHoursAfterNull = False AndAlso ItemsRow.HoursAfter > 0 Then
                ItemsRow.Hours = ItemsRow.HoursAfter
            ElseIf Not ItemsRow.IsHoursBeforeNull AndAlso ItemsRow.HoursBefore > 0 Then
                ItemsRow.Hours = ItemsRow.HoursBefore
            ElseIf Not ItemsRow.IsHoursVacNull AndAlso ItemsRow.HoursVac > 0 Then
                ItemsRow.Hours = ItemsRow.HoursVac
            End If
            If ItemsRow.IsHoursNull Then ItemsRow.Hours = 0
        Next

    End Sub

    ''' <summary>
    ''' Exports the report held in rpt to a PDF at the given path. Export errors are shown in a
    ''' message box rather than raised, so callers cannot tell success from failure.
    ''' </summary>
    Private Sub PrintReport(ByVal strPDFPath As String)

        Dim diskOpts As New CrystalDecisions.Shared.DiskFileDestinationOptions()
        Dim rtfOpts As New PdfRtfWordFormatOptions()

        ' The fixed output folder is created if absent, separately from the destination path
        ' passed in.
        If Not System.IO.Directory.Exists("C:\KMReportOutput") Then
            System.IO.Directory.CreateDirectory("C:\KMReportOutput")
        End If
        diskOpts.DiskFileName = strPDFPath

        With rpt.ExportOptions
            .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
            .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
            .DestinationOptions = diskOpts
            .FormatOptions = rtfOpts
        End With

        Try
            rpt.Export()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Writes a table to the console as tab-separated text: a header of column names, then one line
    ''' per row.
    ''' </summary>
    Private Sub PrintTable(tbl As DataTable)
        Dim output As String = ""
        For Each dc As DataColumn In tbl.Columns
            output &= dc.ColumnName & vbTab
        Next
        System.Console.WriteLine(output)
        For Each dr As DataRow In tbl.Rows
            output = ""
            For Each dc As DataColumn In tbl.Columns
                output &= dr(dc.Ordinal) & vbTab
            Next
            System.Console.WriteLine(output)
        Next
    End Sub


    ''' <summary>
    ''' Appends a LogFile row of type 2 for a family and address. Any database error is swallowed,
    ''' and the connection is closed and disposed in every case.
    ''' </summary>
    Private Sub LogEmail(ByVal FamName As String, ByVal email As String)
        Dim conn As New OleDb.OleDbConnection(gblConnectionString)
        Dim cmd As New OleDb.OleDbCommand()
        ' The escaped slashes in the format keep "/" literal whatever the culture's date separator
        ' is, e.g. "2024/03/05 14:07:09".
        Dim sqlQuery As String = "Insert into LogFile (LOGTYPE,LOGNAME,EMAILADDRESS,LOGDATE) values(2,?,?,'" & Now.ToString("yyyy\/MM\/dd HH:mm:ss") & "')"
        Try
            With cmd
                .Connection = conn
                .CommandText = sqlQuery
                ' OleDb binds "?" markers by position, so these two AddWithValue calls must stay
                ' in the same order as the markers; the parameter names are not used for matching.
                .Parameters.AddWithValue("@LogName", FamName)
                .Parameters.AddWithValue("@EmailAddress", email)
                conn.Open()
                .ExecuteNonQuery()
            End With
        Catch ex As Exception

        Finally
            conn.Close()
            conn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the combo source: three built-in entries with IDs 0, -1 and -2, then the saved lists
    ''' of Type 3 appended by Fill. ListChanged dispatches on these IDs, so real lists are expected
    ''' to have positive IDs.
    ''' </summary>
    Private Sub LoadList()
        Dim da As New OleDbDataAdapter
        Dim dt As DataTable
        Dim nr As DsReports.ListRow
        nr = DsReports.List.NewListRow
        nr.Name = "None"
        nr.ID = 0
        DsReports.List.AddListRow(nr)
        nr = DsReports.List.NewListRow
        nr.Name = "[With Active Children]"
        nr.ID = -1
        DsReports.List.AddListRow(nr)
        nr = DsReports.List.NewListRow
        nr.Name = "[Activity]"
        nr.ID = -2
        DsReports.List.AddListRow(nr)
        DsReports.List.AcceptChanges()

        da.SelectCommand = New OleDbCommand("select * from List where Type = 3", New OleDbConnection(gblConnectionString))
        da.Fill(DsReports.List)

        ' List memberships are loaded once here; ListChanged and butSetasDefault work on this
        ' in-memory copy.
        Dim qn As New EVNEFEN.dsReportsTableAdapters.ListFamilyTableAdapter
        qn.Connection = New OleDb.OleDbConnection(gblConnectionString)
        qn.Fill(DsReports.ListFamily)
        cmbList.DataSource = DsReports.List
        cmbList.DisplayMember = "Name"
        cmbList.ValueMember = "ID"
    End Sub

    ''' <summary>
    ''' Clears every tick, then applies the chosen entry: a positive ID ticks that list's members,
    ''' -1 ticks families with visible children and an email, -2 ticks families with transactions
    ''' since a year-week, and 0 ("None") leaves all cleared.
    ''' </summary>
    Private Sub ListChanged(sender As Object, e As EventArgs)
        txtActivitySince.Visible = False
        lblSince.Visible = False
        butRefresh.Visible = False

        For Each Activityrow As DsReports.FamiliesRow In DsReports.Families.Rows
            Activityrow.PrintStatement = False
        Next

        Try
            If cmbList.SelectedItem IsNot Nothing Then
                Dim drv As DataRowView = cmbList.SelectedItem
                Dim intCount As Integer = 0
                If drv("ID") > 0 Then
                    Dim lFilter As String = "ListID = " & drv("ID")
                    For Each drv1 As DsReports.ListFamilyRow In DsReports.ListFamily.Select(lFilter)
                        intCount = intCount + 1
                        ' Memberships whose family is not among the loaded Families rows have no
                        ' related row and are skipped.
                        If drv1.FamiliesRow IsNot Nothing Then drv1.FamiliesRow.PrintStatement = True
                    Next
                ElseIf drv("ID") = -1 Then
                    Dim dt As DataTable = Vars.gblDBConnector.GetDataTable(String.Concat("SELECT Families.ID, Children.Visible FROM Children INNER JOIN Families ON Children.FamilyID = Families.ID WHERE Children.Visible = -1 " & " AND Families.EMail Is Not Null And Families.EMail > '' "))

                    For Each row As DataRow In dt.Rows
                        For Each Activityrow As DsReports.FamiliesRow In DsReports.Families.Select("ID = " & row(0))
                            Activityrow.PrintStatement = True
                        Next
                    Next
                ElseIf drv("ID") = -2 Then
                    txtActivitySince.Visible = True
                    lblSince.Visible = True
                    butRefresh.Visible = True
                    Dim sVar As String = ""
                    ' This is a string comparison, not a numeric one: "" or "0999" sort below
                    ' "1201" and "2001" sorts above "1752", so each is replaced by the centre's
                    ' current year-week moved back 13 weeks.
                    If txtActivitySince.Text < "1201" Or txtActivitySince.Text > "1752" Then
                        sVar = clsYearWeekDates.AddToYearWeek(clsCentreDetails.CentreYearWeek, -13)
                        txtActivitySince.Text = sVar
                    End If
                    ' Quotes are doubled because the value is pasted into the SQL text below.
                    sVar = txtActivitySince.Text.Replace("'", "''")

                    Dim dt1 As DataTable = Vars.gblDBConnector.GetDataTable(String.Concat("Select distinct familyGuid from AccountTransactions where yearweek >= '" & sVar & "'"))

                    For Each row As DataRow In dt1.Rows
                        For Each familyrow As DsReports.FamiliesRow In DsReports.Families.Select("FamilyGuid = '" & row(0) & "'")
                            familyrow.PrintStatement = True
                        Next
                    Next

                End If
            End If
        Catch ex As Exception
            ' Any failure while applying a list is reported with a cleanup hint instead of being
            ' raised, and the grid is still refreshed afterwards.
            MsgBox("Try doing a file cleanup." & vbCrLf & "KM 4 - Tools - File Cleanup", , "Opp - Error loading the Lists")
        End Try

        DgvFamilies.Refresh()
    End Sub

    ''' <summary>
    ''' Saves the grid's ticks as the membership of the chosen saved list; built-in entries with ID
    ''' 0 or below are ignored.
    ''' </summary>
    Private Sub butSetasDefault_Click(sender As Object, e As EventArgs) Handles butSetasDefault.Click
        Dim fq As EVNEFEN.dsReportsTableAdapters.ListFamilyTableAdapter

        progbarUpdate.Visible = True
        progbarUpdate.Value = 0
        progbarUpdate.Maximum = DgvFamilies.Rows.Count

        Try
            If cmbList.SelectedItem IsNot Nothing Then

                Dim drv As DataRowView = cmbList.SelectedItem
                Dim intList As Integer = drv("ID")
                If intList > 0 Then


                    With DgvFamilies

                        For Each drv1 As DataGridViewRow In .Rows
                            ' drv is reused here for each grid row's bound Families row, after the
                            ' list ID has already been read from it.
                            drv = drv1.DataBoundItem 'families
                            If drv IsNot Nothing Then
                                Dim lFilter As String = "FamilyID = " & drv("ID") & " and ListID = " & intList
                                Dim rws() As DataRow = DsReports.ListFamily.Select(lFilter)
                                ' An unticked family loses any existing membership rows, a ticked
                                ' non-member gets a new one, and rows that already match are left
                                ' unchanged.
                                If rws.Length > 0 Then
                                    If Not CBool(drv1.Cells("PrintStatement").Value) Then
                                        For Each dr In rws
                                            dr.Delete()
                                        Next
                                    End If
                                ElseIf CBool(drv1.Cells("PrintStatement").Value) Then
                                    Dim nr As DsReports.ListFamilyRow = DsReports.ListFamily.NewListFamilyRow
                                    nr.FamilyID = drv1.Cells("ID").Value
                                    nr.ListID = intList
                                    DsReports.ListFamily.AddListFamilyRow(nr)
                                End If
                            End If
                            progbarUpdate.Value += 1
                        Next

                        fq = New EVNEFEN.dsReportsTableAdapters.ListFamilyTableAdapter
                        fq.Connection = New OleDb.OleDbConnection(gblConnectionString)
                        ' Update sends the pending inserts and deletes to the database, and
                        ' AcceptChanges then marks the in-memory rows as saved.
                        fq.Update(DsReports.ListFamily)
                        DsReports.ListFamily.AcceptChanges()
                    End With
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
        progbarUpdate.Visible = False
    End Sub

    Private Sub frmFamilyStatements_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' With only one combo entry, the list controls are hidden and the user is pointed to list
        ' management.
        If cmbList.Items.Count = 1 Then
            butSetasDefault.Visible = False
            cmbList.Visible = False
            MsgBox("You can select individuals each time or Create a list" & vbCrLf & "To Create a new List to go Setting - Manage Lists", , "Save Time - Try Using a Set List")
        End If
    End Sub


    Private Sub btnPrintSelected_Click(sender As Object, e As EventArgs) Handles btnPrintSelected.Click

        ' Reports on a copy of the ticked Families rows, built from the table's shared default
        ' view with a row filter.
        Dim rpt As crtSelectedList = New crtSelectedList
        Dim oView As DataView = DsReports.Families.DefaultView
        oView.RowFilter = "PrintStatement = True"
        Dim oTable As DataTable = oView.ToTable()
        rpt.SetDataSource(oTable)
        rpt.DataDefinition.FormulaFields("ReportHeading").Text = "'Families Selected for Emailing'"
        Dim mdi As EVNEFEN.frmReportsViewer = New frmReportsViewer(rpt, "Selected List")
        mdi.Show()

    End Sub

    ''' <summary>
    ''' Re-ticks the grid rows whose last send left a non-empty message other than "Sent", unticks
    ''' all other rows and clears every message so the next send starts fresh.
    ''' </summary>
    Private Sub butRetryEmails_Click(sender As Object, e As EventArgs) Handles butRetryEmails.Click


        For Each drv As DataGridViewRow In DgvFamilies.Rows
            If Not IsNothing(drv.Cells("Message").Value) Then
                If dbNullCheck(drv.Cells("Message").Value.ToString) > "" AndAlso drv.Cells("Message").Value <> "Sent" Then
                    ' The tick is written through the column at index 4 of the grid.
                    drv.Cells(4).Value = True
                Else
                    drv.Cells(4).Value = False
                End If
            Else
                drv.Cells(4).Value = False
            End If
            drv.Cells("Message").Value = ""
        Next
        butRetryEmails.Visible = False

    End Sub

    ''' <summary>
    ''' Re-runs the activity selection for the typed year-week after checking it, counting only
    ''' transactions whose EntryType is not 2 and whose FeeGenerated is 0.
    ''' </summary>
    Private Sub butRefresh_Click(sender As Object, e As EventArgs) Handles butRefresh.Click
        Dim sVar As String = ""
        ' This is again a string comparison, e.g. "1790" sorts below "1827" and is raised to
        ' "1827" before validation.
        If txtActivitySince.Text < "1827" Then
            txtActivitySince.Text = "1827"
        End If
        sVar = txtActivitySince.Text
        ' check if it really is a yearweek
        If clsYearWeekDates.ValidateYearWeek(sVar) = False Then
            MsgBox("Not a Valid Week Number", , "Week Number")
            Exit Sub
        End If
        ' Ticks are cleared only after validation succeeds, so an invalid week leaves the current
        ' selection intact.
        For Each Activityrow As DsReports.FamiliesRow In DsReports.Families.Rows
            Activityrow.PrintStatement = False
        Next

        Dim dtActivity As DataTable = Vars.gblDBConnector.GetDataTable(String.Concat("select distinct FamilyGUID from AccountTransactions where yearweek >= '" & sVar.Replace("'", "''") & "'" _
            & " AND (AccountTransactions.EntryType <> 2 and AccountTransactions.FeeGenerated = 0) "))

        For Each row As DataRow In dtActivity.Rows
            For Each Activityrow As DsReports.FamiliesRow In DsReports.Families.Select("FamilyGUID = '" & row(0) & "'")
                Activityrow.PrintStatement = True
            Next
        Next

    End Sub

End Class
