' Lets the user pick a date range, a transaction type and a family, then fills a typed dataset of
' Ezi payment rows and shows them in a report viewer. OnLoad sets default dates and fills the
' family list with an "All" row on top. btnPrint_Click calls the table adapter fill that matches
' the chosen type, drops rows for other families, and passes the table to ProcessData to build
' names and status text before binding the report.
Imports System.Data.OleDb
Public Class frmEziReportSelection
    Dim ds As New DataSet
    ''' <summary>
    ''' Values set here stand only if the call comes after OnLoad, because OnLoad resets both
    ''' pickers to the last seven days.
    ''' </summary>
    Public Sub SetDates(ByVal from As Date, ByVal [to] As Date)
        dtpFromDate.Value = from
        dtpFromDate.Checked = True

        dtpToDate.Value = [to]
        dtpToDate.Checked = True
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        lblGatheringData.Visible = False

        cboTransactionType.SelectedIndex = 0
        dtpFromDate.Value = Today.AddDays(-7)
        dtpFromDate.Checked = True
        dtpToDate.Value = Today
        dtpToDate.Checked = True

        Dim dt = gblDBConnector.GetDataTable("select GuardiansSurname + ' ' + GuardiansFirstName  as GuardianName,ID from Families where Visible = " & gblDBConnector.GetBool(True) & " and EziDebit = -1  order by GuardiansSurname,GuardiansFirstName")
        dt.TableName = "Families"
        ds.Tables.Add(dt)

        ' The "All" row has a null ID and goes in at index 0, so the combo starts on it.
        ' AcceptChanges keeps it from counting as a pending insert.
        Dim dr = dt.NewRow
        dr("ID") = DBNull.Value
        dr("GuardianName") = "All"
        dt.Rows.InsertAt(dr, 0)
        dr.AcceptChanges()
        cmbFamily.DataSource = dt
        cmbFamily.DisplayMember = "GuardianName"
        cmbFamily.ValueMember = "ID"
        MyBase.OnLoad(e)
    End Sub


    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click

        lblGatheringData.Visible = True
        Dim dsEzi As New dsEziPayments
        Dim EziTA As New dsEziPaymentsTableAdapters.EziReportTableAdapter
        Dim report As rptEziPayment

        ' If a picker is unchecked, its bound falls back to 1 Jan 1980 for the start or to
        ' tomorrow for the end.
        Dim dtFrom = New Date(1980, 1, 1)
        Dim dtTo = Today.AddDays(1)

        If dtpFromDate.Checked = True Then
            dtFrom = dtpFromDate.Value.Date
        End If

        If dtpToDate.Checked Then
            dtTo = dtpToDate.Value.Date
            ' The end is moved one day past the chosen date, so choosing 10 March passes 11 March.
            dtTo = dtTo.AddDays(1)
        End If

        ' Text is compared in upper case, and any text not listed leaves the table empty.
        Select Case UCase(cboTransactionType.Text)
            Case UCase("All")
                EziTA.FillAll(dsEzi.EziReport, dtFrom, dtTo)
            Case UCase("Processed Successful")
                EziTA.FillSuccessful(dsEzi.EziReport, dtFrom, dtTo)
            Case UCase("Processed Failed")
                EziTA.FillUnSuccessful(dsEzi.EziReport, dtFrom, dtTo)
        End Select


        ' Delete only marks rows, so the loop can go on over the same collection, and
        ' AcceptChanges below then removes the marked rows.
        If cmbFamily.Text <> "All" Then
            For Each dr As dsEziPayments.EziReportRow In dsEzi.EziReport.Rows
                If dr("FamilyID") <> cmbFamily.SelectedValue Then
                    dr.Delete()
                End If
            Next
        End If

        dsEzi.EziReport.AcceptChanges()
        ProcessData(dsEzi.EziReport)

        lblGatheringData.Visible = False

        report = New rptEziPayment
        report.SetDataSource(dsEzi)
        ' Apostrophes are stripped because the formula text is wrapped in single quotes.
        report.DataDefinition.FormulaFields("CenterName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "") & "'"
        Dim frm As New frmReportsViewer(report, "Ezi Payments")
        frm.Show()

    End Sub

    Private Sub ProcessData(ByVal dt As dsEziPayments.EziReportDataTable)
        For Each Row As dsEziPayments.EziReportRow In dt.Rows
            Dim Name As String = ""

            If Not Row.IsGuardiansSurnameNull Then
                Name &= Row.GuardiansSurname & " "
            End If

            If Not Row.IsGuardiansFirstNameNull() Then
                Name &= Row.GuardiansFirstName
            End If

            Row.ParentName = Name

            Name = ""
            If Not Row.IsSurnameNull Then
                Name &= Row.Surname & " "
            End If

            If Not Row.IsFirstNameNull Then
                Name &= Row.FirstName
            End If

            Row.ChildName = Name

            ' The order decides the status text. A null reason becomes "", status "S" gives
            ' "Successful", any other status adds the prefix "* ", and UNALLOC overrides both. The
            ' KM status is used only if the text is still blank, for example when the payment
            ' status is null and the reason is null, so KM "ALLOC" gives "ALLOC".
            If Row.IsEziBankFailedReasonNull Then
                Row.EziBankFailedReason = ""
            End If

            If Not Row.IsEziPaymentStatusNull Then
                If Row.EziPaymentStatus = "S" Then
                    Row.EziBankFailedReason = "Successful"
                Else
                    Row.EziBankFailedReason = "* " & Row.EziBankFailedReason
                End If
            End If
            If Not Row.IsEziKMStatusNull Then
                If Row.EziKMStatus = "UNALLOC" Then
                    Row.EziBankFailedReason = "Unallocated"
                End If
            End If


            If Trim(Row.EziBankFailedReason) = "" AndAlso Not Row.IsEziKMStatusNull Then
                Row.EziBankFailedReason = Row.EziKMStatus
            End If
        Next
    End Sub
End Class
