' A Windows Forms dialog that lets the user choose a payments report range and filters, queries
' receipts and refunds, and shows the result in a report viewer. On load it fills the family and
' type combo boxes. The option and ordering radio handlers change which filters are visible and,
' through sortOrderChanged, seed default start and end values. The print button validates the
' range and picks one of six Print methods from the ordering mode, a fixed week or date boundary
' and the centre type. Each Print method calls loadInit, builds a SQL query from the form's
' controls, fills ds.Payments, resolves descriptions and summary totals, then opens
' frmReportsViewer modally.
Imports System.io
Imports VALLANOR.CCS.Client
Imports EVNEFEN.clsYearWeekDates

Public Class frmPaymentReportSelection

    ''' <summary>
    ''' Typed dataset shared by every print. loadInit clears its tables before each run, so repeated
    ''' prints from the same dialog do not pile up rows.
    ''' </summary>
    Private ds As New dsPaymentsReport
    ''' <summary>
    ''' Start and end family lists are two separate tables. Two combo boxes bound to one DataSource
    ''' would share one CurrencyManager, and choosing a family in one box would move the other.
    ''' </summary>
    Private dtFamiliesStart As DataTable
    Private dtFamiliesEnd As DataTable
    Private WorkingWith As String = ""

    Private Sub frmPaymentReportSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtFamiliesStart = New DataTable
        dtFamiliesEnd = New DataTable

        ' Only visible families are loaded, sorted by surname and then first name. Family is a
        ' display column made of the surname and first name joined by a space.
        Vars.gblDBConnector.FillDataTable(dtFamiliesStart, "select GuardiansSurname,GuardiansFirstName,GuardiansSurname + ' ' + GuardiansFirstName as Family from Families where Visible = " + Vars.gblDBConnector.GetBool(True) + " order by GuardiansSurname,GuardiansFirstName")
        Vars.gblDBConnector.FillDataTable(dtFamiliesEnd, " select  GuardiansSurname,GuardiansFirstName,GuardiansSurname + ' ' + GuardiansFirstName as Family from Families where Visible = " + Vars.gblDBConnector.GetBool(True) + " order by GuardiansSurname,GuardiansFirstName")
        cmbStartFamily.DisplayMember = "Family"
        cmbStartFamily.DataSource = dtFamiliesStart
        cmbEndFamily.DisplayMember = "Family"
        cmbEndFamily.DataSource = dtFamiliesEnd
        ' By default the range runs from the first to the last family, so the surname filter built
        ' later takes in everyone.
        cmbStartFamily.SelectedIndex = 0
        cmbEndFamily.SelectedIndex = dtFamiliesEnd.Rows.Count - 1

        ' Week mode is the default, and both boxes are seeded with the week before the centre's
        ' current YearWeek.
        txtStart.Text = GetPreviousYW(clsCentreDetails.CentreYearWeek)
        txtEnd.Text = txtStart.Text

        Dim dt As DataTable
        ' Payment types come from Classifications filtered by the payment type id. When any exist,
        ' an extra "ALL" row is put first.
        dt = Vars.gblDBConnector.GetDataTable("SELECT ID, Name as PayType FROM Classifications WHERE TypeID = " & TypeOfClassification.PaymentType & " ORDER BY Name")
        dt.TableName = "PayTypes"
        If dt.Rows.Count > 0 Then
            Dim drAny As DataRow
            drAny = dt.NewRow

            ' The "ALL" row has a null ID. PaymentTypeFilter and RefundTypeFilter test the combo
            ' text for "ALL" and add no filter for it. AcceptChanges marks the inserted row as
            ' unchanged.
            drAny("ID") = DBNull.Value
            drAny("PayType") = "ALL"
            dt.Rows.InsertAt(drAny, 0)
            drAny.AcceptChanges()
        End If
        cmbPaymentType.DataSource = dt
        cmbPaymentType.DisplayMember = "PayType"
        cmbPaymentType.ValueMember = "ID"

        Dim dtRefund As DataTable
        dtRefund = Vars.gblDBConnector.GetDataTable("SELECT ID, Name as RefundType FROM Classifications WHERE TypeID = " & TypeOfClassification.PaymentRefundType & " ORDER BY Name")
        dtRefund.TableName = "RefundTypes"
        If dtRefund.Rows.Count > 0 Then
            Dim drAny As DataRow
            drAny = dtRefund.NewRow

            drAny("ID") = DBNull.Value
            drAny("RefundType") = "ALL"
            dtRefund.Rows.InsertAt(drAny, 0)
            drAny.AcceptChanges()
        End If
        cmbRefundType.DataSource = dtRefund
        cmbRefundType.DisplayMember = "RefundType"
        cmbRefundType.ValueMember = "ID"

        ' Both type selectors stay hidden until the payments-only or refunds-only option shows the
        ' matching one.
        lblPaymentType.Visible = False
        cmbPaymentType.Visible = False
        lblRefundType.Visible = False
        cmbRefundType.Visible = False

    End Sub

    ''' <summary>
    ''' One handler serves all three ordering radios. CheckedChanged fires both for the radio that
    ''' gains the check and for the one that loses it, and sortOrderChanged reads the current state
    ''' each time.
    ''' </summary>
    Private Sub rdoWeek_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoOrderByWeek.CheckedChanged, rdoOrderByDate.CheckedChanged, rdoOrderByReceipt.CheckedChanged
        sortOrderChanged()
    End Sub
    ''' <summary>
    ''' Sets the range labels and default start and end values for the checked ordering mode. Week
    ''' mode uses the previous week, date mode the current Monday to Sunday, and receipt mode a span
    ''' of receipt or refund numbers.
    ''' </summary>
    Private Sub sortOrderChanged()
        If rdoOrderByWeek.Checked Then
            lblStart.Text = "Start Week"
            lblEnd.Text = "End Week"
            txtStart.Text = GetPreviousYW(clsCentreDetails.CentreYearWeek)
            txtEnd.Text = txtStart.Text
        ElseIf rdoOrderByDate.Checked Then
            lblStart.Text = "Start Date"
            lblEnd.Text = "End Date"
            ' DayOfWeek counts Sunday as 0 and Monday as 1. On a Wednesday (3) the start is Today
            ' minus 2, the Monday, and the end is Today plus 4, the Sunday. A Sunday is handled on
            ' its own, giving today minus 6 to today.
            If Today.DayOfWeek <> 0 Then
                txtStart.Text = Today.AddDays((Today.DayOfWeek - 1) * -1)
            Else
                txtStart.Text = Today.AddDays(-6)
            End If
            If Today.DayOfWeek <> 0 Then
                txtEnd.Text = Today.AddDays(7 - Date.Today.DayOfWeek)
            Else
                txtEnd.Text = Date.Today
            End If
        ElseIf rdoOrderByReceipt.Checked Then
            If rdoOptionPaymentsOnly.Checked Then
                lblStart.Text = "Start Receipt No"
                lblEnd.Text = "End Receipt No"
            Else
                lblStart.Text = "Start Refund No"
                lblEnd.Text = "End Refund No"
            End If
            Dim dt As DataTable
            ' The caption of the receipt radio picks the table. The payments-only and refunds-only
            ' handlers set it to "Receipt No" or "Refund No".
            If rdoOrderByReceipt.Text = "Receipt No" Then
                dt = Vars.gblDBConnector.GetDataTable("select max(receiptno) from receipt")
            Else
                dt = Vars.gblDBConnector.GetDataTable("select max(refundno) from refunds")
            End If
            ' The end defaults to the highest existing number. An empty table returns a null MAX,
            ' and the end then falls back to 0.
            If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)(0)) Then
                txtEnd.Text = dt.Rows(0)(0).ToString
            Else
                txtEnd.Text = 0
            End If

            ' The start defaults to the lowest number recorded in the week before the current
            ' date.
            Dim llRowYW As String = clsYearWeekDates.getYearWeekNumber(DateTime.Now, -1)
            Dim receiptno As Int32
            If rdoOrderByReceipt.Text = "Receipt No" Then
                receiptno = NumCheck(Vars.gblDBConnector.GetSQLValue("select min(receiptno) from receipt where YearWeek = '" + llRowYW + "'"))
            Else
                receiptno = NumCheck(Vars.gblDBConnector.GetSQLValue("select min(RefundNo) from Refunds where YearWeek = '" + llRowYW + "'"))
            End If
            ' If that week has no numbers, NumCheck yields 0 and the start becomes end minus 100,
            ' kept at 1 or more. For example, end 500 gives a start of 400, and end 50 gives -50,
            ' raised to 1.
            If receiptno = 0 Then
                receiptno = CType(txtEnd.Text, Integer) - 100
                If receiptno < 1 Then
                    receiptno = 1
                End If
            End If
            txtStart.Text = receiptno.ToString
        End If
    End Sub

    ''' <summary>
    ''' Resets the dataset tables, reloads centre details, writes the single ReportData header row
    ''' and loads the type classifications. Every Print method calls it before filling Payments.
    ''' </summary>
    Private Sub loadInit()
        ' Load Centre Details Data
        ds.dtCentreDetails.Clear()
        ds.Payments.Clear()
        ds.PaymentSummary.Clear()
        ds.Classification.Clear()
        ds.ReportData.Clear()

        Vars.gblDBConnector.FillDataTable(ds.dtCentreDetails, "Select * from CentreDetails")

        ' The header row holds the range labels shown on the report. Week and receipt modes add a
        ' prefix word. Only date mode also sets FromDate and ToDate.
        Dim drReportData As dsPaymentsReport.ReportDataRow
        drReportData = ds.ReportData.NewRow
        If rdoOrderByWeek.Checked = True Then
            drReportData.FromYW = "Week " + txtStart.Text
            drReportData.ToYW = "Week " + txtEnd.Text
        ElseIf rdoOrderByDate.Checked = True Then
            drReportData.FromYW = txtStart.Text
            drReportData.ToYW = txtEnd.Text
            drReportData.FromDate = txtStart.Text
            drReportData.ToDate = txtEnd.Text
        ElseIf rdoOrderByReceipt.Checked = True Then
            drReportData.FromYW = "Receipt " + txtStart.Text
            drReportData.ToYW = "Receipt " + txtEnd.Text
        End If
        ds.ReportData.AddReportDataRow(drReportData)

        ' Payment and refund types are both loaded, so the description lookups work for either
        ' half of a payments-and-refunds union.
        Vars.gblDBConnector.FillDataTable(ds.Classification, "select ID, ClassificationsGuid, Name as Description from Classifications where (TypeID = " & TypeOfClassification.PaymentType & " or TypeID = " & TypeOfClassification.PaymentRefundType & ")")

    End Sub
    ''' <summary>
    ''' Used after a GUID-based query. For each payment row it resolves the type name by
    ''' ClassificationsGuid, negates refund amounts, adds the amount to PaymentSummary and sets the
    ''' report grouping label.
    ''' </summary>
    Private Sub SetDescriptionsByGuid()
        For Each prow As dsPaymentsReport.PaymentsRow In ds.Payments.Rows
            ' A null GUID is tested before String.IsNullOrEmpty, because converting DBNull to
            ' String would throw. Such rows are labelled "Not on File" and left out of the summary
            ' and grouping. Rows with an empty GUID are left untouched.
            If prow.Item("PaymentTypeGuid").GetType().Name = "DBNull" Then
                prow.PaymentType = "Not on File"
            Else
                If Not String.IsNullOrEmpty(prow.Item("PaymentTypeGuid")) Then
                    Dim dr As DataRow() = ds.Classification.Select("ClassificationsGuid = '" + String.Format("{0}", prow.PaymentTypeGuid) + "'")
                    ' Refunds are negated before they are added to the summary, so each type's
                    ' total is net. For example, a payment of 50 and a refund of 20 under the same
                    ' type sum to 30.
                    If prow.PaymentRefund = "R" Then
                        If Not prow.IsAmountNull Then prow.Amount = -1 * prow.Amount
                    End If
                    If dr.Length > 0 Then
                        prow.PaymentType = dr(0)("Description").ToString()
                    Else
                        prow.PaymentType = "DELETED DESCRIPTION"
                    End If
                    ' Set Summary Table
                    dr = ds.PaymentSummary.Select("PaymentType = '" + prow.PaymentType.Replace("'", "''") + "'")
                    ' The summary keeps one row per type name. An existing row has the amount
                    ' added, with a null amount first set to 0, and a new name gets a new row.
                    ' Single quotes in names are doubled for the Select filter.
                    If dr.Length > 0 Then
                        If IsDBNull(dr(0)("Amount")) Then dr(0)("Amount") = 0
                        dr(0)("Amount") = dr(0)("Amount") + prow.Amount
                    Else
                        Dim drSummary As dsPaymentsReport.PaymentSummaryRow
                        drSummary = ds.PaymentSummary.NewPaymentSummaryRow
                        drSummary.Amount = prow.Amount
                        drSummary.PaymentType = prow.PaymentType
                        ds.PaymentSummary.AddPaymentSummaryRow(drSummary)
                    End If
                    ' GroupField is the label the report groups by. Receipt mode uses an empty
                    ' value, so all rows fall in one group.
                    If rdoOrderByWeek.Checked Then
                        prow.GroupField = "Week " + prow.YearWeek
                    ElseIf rdoOrderByDate.Checked Then
                        prow.GroupField = "Date " + prow.PayDate.ToString("dd\/MM\/yyyy")
                    ElseIf rdoOrderByReceipt.Checked Then
                        prow.GroupField = ""
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same job as SetDescriptionsByGuid, but looks types up by numeric PaymentTypeID and also
    ''' fills Bank for payments. Every row reaches the summary, because there is no null-key branch.
    ''' </summary>
    Private Sub SetDescriptionsByID()
        For Each prow As dsPaymentsReport.PaymentsRow In ds.Payments.Rows
            Dim dr As DataRow() = ds.Classification.Select("ID = " & prow.PaymentTypeID)

            If prow.PaymentRefund = "R" Then
                If Not prow.IsAmountNull Then prow.Amount = -1 * prow.Amount
            End If

            If dr.Length > 0 Then
                prow.PaymentType = dr(0)("Description").ToString()
            Else
                prow.PaymentType = "DELETED DESCRIPTION"
            End If
            ' Bank names come from the same Classification table, which loadInit fills with
            ' payment and refund types only. A BankID that is not found there leaves Bank unset.
            If prow.PaymentRefund = "P" AndAlso Not prow.IsBankIDNull Then
                dr = ds.Classification.Select("ID = " + prow.BankID.ToString())
                If dr.Length > 0 Then
                    prow.Bank = dr(0)("Description").ToString()
                End If
            End If
            ' Set Summary Table
            dr = ds.PaymentSummary.Select("PaymentType = '" + prow.PaymentType.Replace("'", "''") + "'")
            ' Summary accumulation by type name, the same as in the GUID version. Refund amounts
            ' were already negated above.
            If dr.Length > 0 Then
                If IsDBNull(dr(0)("Amount")) Then dr(0)("Amount") = 0
                dr(0)("Amount") = dr(0)("Amount") + prow.Amount
            Else
                Dim newRowPS As dsPaymentsReport.PaymentSummaryRow
                newRowPS = ds.PaymentSummary.NewPaymentSummaryRow
                newRowPS.Amount = prow.Amount
                newRowPS.PaymentType = prow.PaymentType
                ds.PaymentSummary.AddPaymentSummaryRow(newRowPS)
            End If
            If rdoOrderByWeek.Checked Then
                prow.GroupField = "Week " + prow.YearWeek
            ElseIf rdoOrderByDate.Checked Then
                prow.GroupField = "Date " + prow.PayDate.ToString("dd\/MM\/yyyy")
            ElseIf rdoOrderByReceipt.Checked Then
                prow.GroupField = ""
            End If
        Next
    End Sub
    ''' <summary>
    ''' Week-range report that joins receipts and refunds to families by FamilyGuid and resolves
    ''' types by GUID. The print button sends here only for a start week above the boundary at a
    ''' centre that is not a preschool.
    ''' </summary>
    Private Sub PrintReportByWeek()
        If Not clsYearWeekDates.ValidateYearWeek(txtEnd.Text) OrElse Not clsYearWeekDates.ValidateYearWeek(txtStart.Text) Then
            MsgBox("Invalid start or end week")
            Exit Sub
        End If

        loadInit()

        ds.Payments.Clear()
        Dim sqlSelect As String = ""
        Dim sqlFamil As String = ""
        Dim sqlPtype As String = ""
        Dim sqlRtype As String = ""

        ' The family filter uses surnames only, inclusive at both ends. Every family sharing a
        ' boundary surname is included, whatever first name was picked.
        If cmbStartFamily.SelectedItem IsNot Nothing AndAlso TypeOf (cmbStartFamily.SelectedItem) Is DataRowView Then
            If TypeOf (cmbEndFamily.SelectedItem) Is DataRowView Then
                sqlFamil = " and Families.GuardiansSurname >= '" + Replace(CType(cmbStartFamily.SelectedItem, DataRowView)("GuardiansSurname").ToString(), "'", "''") + "'"
                sqlFamil = sqlFamil + " and Families.GuardiansSurname <= '" + Replace(CType(cmbEndFamily.SelectedItem, DataRowView)("GuardiansSurname").ToString, "'", "''") + "'"
            End If
        End If
        ' Each filter returns an empty string unless its single-type option is checked with a
        ' specific type, so at most one of the two ever restricts.
        sqlPtype = PaymentTypeFilter()
        sqlRtype = RefundTypeFilter()

        ' In payments-and-refunds mode each SELECT is wrapped in parentheses and joined with
        ' UNION. Each half gets its own family and type filters.
        If rdoOptionPaymentsAndRefunds.Checked = True Then
            sqlSelect = "("
        End If
        If rdoOptionPaymentsAndRefunds.Checked = True OrElse rdoOptionPaymentsOnly.Checked = True Then
            sqlSelect = sqlSelect + "Select ReceiptNo As PayNo,YearWeek,ReceiptDate As PayDate, Families.GuardiansSurname + ' ' + Families.GuardiansFirstname as Family, " _
            + " TotalAmount as Amount, PaymentTypeGuid as PaymentTypeGuid, 'P' as PaymentRefund " _
            + " from Receipt, Families where " _
            + " Receipt.FamilyGuid = Families.FamilyGuid " _
            + " and  YearWeek >= '" + Replace(txtStart.Text, "'", "''") + "' and YearWeek <= '" + Replace(txtEnd.Text, "'", "''") + "' " + sqlFamil + sqlPtype
        End If
        If rdoOptionPaymentsAndRefunds.Checked = True Then
            sqlSelect = sqlSelect + ") union ("
        End If
        If rdoOptionPaymentsAndRefunds.Checked = True OrElse rdoOptionRefundsOnly.Checked = True Then
            sqlSelect = sqlSelect + " Select RefundNo as PayNo,YearWeek,RefundDate as PayDate, Families.GuardiansSurname + ' ' + Families.GuardiansFirstname as Family, " _
            + " TotalAmount as Amount, RefundTypeGuid as PaymentTypeGuid, 'R' as PaymentRefund " _
            + " from Refunds, Families where " _
            + " Refunds.FamilyGuid = Families.FamilyGuid " _
            + " and  YearWeek >= '" + Replace(txtStart.Text, "'", "''") + "' and YearWeek <= '" + Replace(txtEnd.Text, "'", "''") + "' " + sqlFamil + sqlRtype
        End If
        ' A union's ORDER BY has to use output column names, so it sorts by the Family alias. A
        ' single SELECT sorts by the base surname and first-name columns.
        If rdoOptionPaymentsAndRefunds.Checked = True Then
            sqlSelect = sqlSelect + ") "
            sqlSelect = sqlSelect + " order by YearWeek,Family"
        Else
            sqlSelect = sqlSelect + " order by YearWeek,Families.GuardiansSurname,Families.GuardiansFirstname"
        End If
        Vars.gblDBConnector.FillDataTable(ds.Payments, sqlSelect)

        ' The default view is sorted as well, so anything reading the view sees week order
        ' whatever order the query returned.
        ds.Payments.DefaultView.Sort = "YearWeek"


        SetDescriptionsByGuid()

        Dim oReport As New crtPayments
        oReport.SetDataSource(ds)


        Dim frmView As New frmReportsViewer(oReport, "Payment Report")
        frmView.ShowDialog()
    End Sub

    ''' <summary>
    ''' Date-range version of the GUID-based report, with type names resolved through
    ''' SetDescriptionsByGuid.
    ''' </summary>
    Private Sub PrintReportByDate()
        ' A parse result at or below Date.MinValue counts as an invalid date.
        If DateFromStr(txtStart.Text) <= Date.MinValue OrElse DateFromStr(txtEnd.Text) <= Date.MinValue Then
            MsgBox("Invalid start or end date")
            Exit Sub
        End If

        loadInit()

        ds.Payments.Clear()
        Dim sqlSelect As String = ""
        Dim sqlFamil As String = ""

        If cmbStartFamily.SelectedItem IsNot Nothing AndAlso TypeOf (cmbStartFamily.SelectedItem) Is DataRowView Then
            If TypeOf (cmbEndFamily.SelectedItem) Is DataRowView Then

                sqlFamil = " and Families.GuardiansSurname >= '" + Replace(CType(cmbStartFamily.SelectedItem, DataRowView)("GuardiansSurname").ToString(), "'", "''") + "'"
                sqlFamil = sqlFamil + " and Families.GuardiansSurname <= '" + Replace(CType(cmbEndFamily.SelectedItem, DataRowView)("GuardiansSurname").ToString, "'", "''") + "'"
            End If
        End If
        If rdoOptionPaymentsAndRefunds.Checked = True Then
            sqlSelect = "("
        End If
        If rdoOptionPaymentsAndRefunds.Checked = True OrElse rdoOptionPaymentsOnly.Checked = True Then
            ' Dates are written as #MM/dd/yyyy# literals. The escaped "\/" forces a literal slash,
            ' so the culture's date separator cannot change the SQL text.
            sqlSelect = sqlSelect + "Select ReceiptNo as PayNo,YearWeek,ReceiptDate as PayDate, Families.GuardiansSurname + ' ' + Families.GuardiansFirstname as Family, " _
            + " TotalAmount as Amount, PaymentType as PaymentTypeID, 'P' as PaymentRefund, PaymentTypeGuid as PaymentTypeGuid " _
            + " from Receipt, Families where " _
            + " Receipt.FamilyGuid = Families.FamilyGuid " _
            + " and  ReceiptDate >= #" + DateFromStr(txtStart.Text).ToString("MM\/dd\/yyyy") + "# and ReceiptDate <= #" + DateFromStr(txtEnd.Text).ToString("MM\/dd\/yyyy") + "# " + sqlFamil + PaymentTypeFilter()
        End If
        If rdoOptionPaymentsAndRefunds.Checked = True Then
            sqlSelect = sqlSelect + ") union ("
        End If
        If rdoOptionPaymentsAndRefunds.Checked = True OrElse rdoOptionRefundsOnly.Checked = True Then
            sqlSelect = sqlSelect + " Select RefundNo as PayNo,YearWeek,RefundDate as PayDate, Families.GuardiansSurname + ' ' + Families.GuardiansFirstname as Family, " _
            + " TotalAmount as Amount, RefundType as PaymentTypeID,  'R' as PaymentRefund,  RefundTypeGuid as PaymentTypeGuid  " _
            + " from Refunds, Families where " _
            + " Refunds.FamilyGuid = Families.FamilyGuid " _
            + " and  RefundDate >= #" + DateFromStr(txtStart.Text).ToString("MM\/dd\/yyyy") + "# and RefundDate <= #" + DateFromStr(txtEnd.Text).ToString("MM\/dd\/yyyy") + "#" + sqlFamil + RefundTypeFilter() + " "
        End If
        If rdoOptionPaymentsAndRefunds.Checked = True Then
            sqlSelect = sqlSelect + ") "
            sqlSelect = sqlSelect + " order by PayDate,Family"
        ElseIf rdoOptionPaymentsOnly.Checked Then
            sqlSelect = sqlSelect + " order by ReceiptDate,Families.GuardiansSurname,Families.GuardiansFirstname"
        Else
            sqlSelect = sqlSelect + " order by RefundDate,Families.GuardiansSurname,Families.GuardiansFirstname"
        End If
        Vars.gblDBConnector.FillDataTable(ds.Payments, sqlSelect)

        ' The query selects both PaymentTypeID and PaymentTypeGuid, but only the GUID is used for
        ' descriptions below.
        ds.Payments.DefaultView.Sort = "PayDate"


        SetDescriptionsByGuid()

        Dim oReport As New crtPayments
        oReport.SetDataSource(ds)


        Dim frmView As New frmReportsViewer(oReport, "Payment Report")
        frmView.ShowDialog()
    End Sub
    ''' <summary>
    ''' Report by receipt or refund number range. Unlike the other GUID-joined methods, it selects
    ''' numeric type IDs and uses SetDescriptionsByID.
    ''' </summary>
    Private Sub PrintReportByReceipt()
        ' Both bounds must be numeric, because they are placed in the SQL without quotes.
        If Not IsNumeric(txtStart.Text) OrElse Not IsNumeric(txtEnd.Text) Then
            MsgBox("Invalid start or end date")
            Exit Sub
        End If

        loadInit()

        ds.Payments.Clear()
        Dim sqlSelect As String = ""
        Dim sqlFamil As String = ""

        If cmbStartFamily.SelectedItem IsNot Nothing AndAlso TypeOf (cmbStartFamily.SelectedItem) Is DataRowView Then
            If TypeOf (cmbEndFamily.SelectedItem) Is DataRowView Then

                sqlFamil = " and Families.GuardiansSurname >= '" + Replace(CType(cmbStartFamily.SelectedItem, DataRowView)("GuardiansSurname").ToString(), "'", "''") + "'"
                sqlFamil = sqlFamil + " and Families.GuardiansSurname <= '" + Replace(CType(cmbEndFamily.SelectedItem, DataRowView)("GuardiansSurname").ToString, "'", "''") + "'"
            End If
        End If
        If rdoOptionPaymentsAndRefunds.Checked = True Then
            sqlSelect = "("
        End If
        If rdoOptionPaymentsAndRefunds.Checked = True OrElse rdoOptionPaymentsOnly.Checked = True Then
            sqlSelect = sqlSelect + "Select ReceiptNo as PayNo,YearWeek,ReceiptDate as PayDate, Families.GuardiansSurname + ' ' + Families.GuardiansFirstname as Family, " _
            + " TotalAmount as Amount, PaymentType as PaymentTypeID, 'P' as PaymentRefund " _
            + " from Receipt, Families where " _
            + " Receipt.FamilyGuid = Families.FamilyGuid " _
            + " and  ReceiptNo >= " + txtStart.Text + " and ReceiptNo <= " + txtEnd.Text + " " + sqlFamil + PaymentTypeFilter()
        End If
        If rdoOptionPaymentsAndRefunds.Checked = True Then
            sqlSelect = sqlSelect + ") union ("
        End If
        If rdoOptionPaymentsAndRefunds.Checked = True OrElse rdoOptionRefundsOnly.Checked = True Then
            sqlSelect = sqlSelect + " Select RefundNo as PayNo,YearWeek,RefundDate as PayDate, Families.GuardiansSurname + ' ' + Families.GuardiansFirstname as Family, " _
            + " TotalAmount as Amount, RefundType as PaymentTypeID,  'R' as PaymentRefund " _
            + " from Refunds, Families where " _
            + " Refunds.FamilyGuid = Families.FamilyGuid " _
            + " and  RefundNo >= " + txtStart.Text + " and RefundNo <= " + txtEnd.Text + sqlFamil + RefundTypeFilter() + " "
        End If
        If rdoOptionPaymentsAndRefunds.Checked = True Then
            sqlSelect = sqlSelect + ") "
            sqlSelect = sqlSelect + " order by PayNo,Family"
        ElseIf rdoOptionPaymentsOnly.Checked Then
            sqlSelect = sqlSelect + " order by ReceiptNo,Families.GuardiansSurname,Families.GuardiansFirstname"
        Else
            sqlSelect = sqlSelect + " order by RefundNo,Families.GuardiansSurname,Families.GuardiansFirstname"
        End If
        Vars.gblDBConnector.FillDataTable(ds.Payments, sqlSelect)

        ds.Payments.DefaultView.Sort = "PayNo"

        SetDescriptionsByID()

        Dim oReport As New crtPayments
        oReport.SetDataSource(ds)


        Dim frmView As New frmReportsViewer(oReport, "Payment Report")
        frmView.ShowDialog()
    End Sub

    ''' <summary>
    ''' Validates the range for the checked ordering mode, then picks either the GUID-based Print
    ''' method or its "Old" ID-based counterpart. The choice depends on the boundary value and on
    ''' whether the centre is a preschool.
    ''' </summary>
    Private Sub butPrintReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrintReport.Click
        If rdoOrderByWeek.Checked Then
            ' Weeks are compared as strings. This matches numeric order only when both values have
            ' the same length.
            If txtEnd.Text < txtStart.Text Then
                MsgBox("End Week Needs to be >= to Start Week")
            ElseIf txtStart.Text <= "1826" And txtEnd.Text > "1826" Then
                MsgBox("Week Range needs to be in same financial year")
            ElseIf txtStart.Text > "1826" And clsCentreDetails.CentreType <> TypeOfCentre.PreSchool Then
                PrintReportByWeek()
            Else
                PrintReportByWeekOld()
            End If
        End If
        If rdoOrderByDate.Checked Then
            ' Dates are turned into year/month/day strings, so comparing the strings follows
            ' calendar order. They are then checked against a fixed cutoff date in the same way as
            ' the week boundary.
            Dim sStartDate As String = DateFromStr(txtStart.Text).ToString("yyy\/MM\/dd")
            Dim sEndDate As String = DateFromStr(txtEnd.Text).ToString("yyyy\/MM\/dd")
            If sStartDate > sEndDate Then
                MsgBox("End Date Needs to be >= to Start Date")
            ElseIf sStartDate <= "2018/07/01" And sEndDate > "2018/07/01" Then
                MsgBox("Date Range needs to be in same financial year")
            ElseIf sStartDate > "2018/07/01" And clsCentreDetails.CentreType <> TypeOfCentre.PreSchool Then
                PrintReportByDate()
            Else
                PrintReportByDateOld()
            End If
        End If
        ' In receipt mode the week of the starting receipt or refund decides the route. That
        ' YearWeek is read from the database and compared with the same boundary string.
        If rdoOrderByReceipt.Checked Then
            'Get receiptno checked
            If rdoOptionRefundsOnly.Checked Then
                If Not NumCheck(txtEnd.Text) >= NumCheck(txtStart.Text) Then
                    MsgBox("End Refund Needs to be >= to Start Refund")
                ElseIf Vars.gblDBConnector.GetSQLValue("Select YearWeek From Refunds Where RefundNo = " & NumCheck(txtStart.Text)) > "1826" And clsCentreDetails.CentreType <> TypeOfCentre.PreSchool Then
                    PrintReportByReceipt()
                Else
                    ' Before the ID-based method runs, the end is capped at the highest number
                    ' whose YearWeek is below "1827". A range can therefore never reach past the
                    ' boundary week.
                    Dim ValueCheck = Vars.gblDBConnector.GetSQLValue("Select Max(RefundNo) From Refunds Where YearWeek < '1827'")
                    If txtEnd.Text > ValueCheck Then
                        txtEnd.Text = ValueCheck
                    End If
                    PrintReportByReceiptOld()
                End If
            Else
                If Not NumCheck(txtEnd.Text) >= NumCheck(txtStart.Text) Then
                    MsgBox("End Receipt Needs to be >= to Start Receipt")
                ElseIf Vars.gblDBConnector.GetSQLValue("Select YearWeek From Receipt Where ReceiptNo = " & NumCheck(txtStart.Text)) > "1826" And clsCentreDetails.CentreType <> TypeOfCentre.PreSchool Then
                    PrintReportByReceipt()
                Else
                    Dim ValueCheck = Vars.gblDBConnector.GetSQLValue("Select Max(ReceiptNo) From Receipt Where YearWeek < '1827'")
                    If txtEnd.Text > ValueCheck Then
                        txtEnd.Text = ValueCheck
                    End If
                    PrintReportByReceiptOld()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets the form for the combined payments-and-refunds option. Both type selectors are hidden
    ''' and set back to index 0, which is "ALL" when types exist.
    ''' </summary>
    Private Sub rdoOptionPaymentsAndRefunds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoOptionPaymentsAndRefunds.CheckedChanged
        ' Receipt ordering is hidden while this option is checked. The Not Checked form shows it
        ' again when this handler fires as the radio loses its check.
        rdoOrderByReceipt.Visible = Not rdoOptionPaymentsAndRefunds.Checked
        ' Forcing week ordering raises the ordering CheckedChanged event when the mode actually
        ' changes, which reseeds the range boxes.
        rdoOrderByWeek.Checked = True
        lblPaymentType.Visible = False
        cmbPaymentType.Visible = False
        If cmbPaymentType.Items.Count > 0 Then
            cmbPaymentType.SelectedIndex = 0
        End If
        lblRefundType.Visible = False
        cmbRefundType.Visible = False
        If cmbRefundType.Items.Count > 0 Then
            cmbRefundType.SelectedIndex = 0
        End If

    End Sub
    ''' <summary>
    ''' For payments only, the receipt radio's caption is set to "Receipt No". sortOrderChanged and
    ''' the print button use that caption to choose the Receipt table. The payment type selector is
    ''' shown, and the refund selector is reset to index 0.
    ''' </summary>
    Private Sub rdoOptionPaymentsOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoOptionPaymentsOnly.CheckedChanged
        rdoOrderByReceipt.Text = "Receipt No"
        rdoOrderByWeek.Checked = True
        lblPaymentType.Visible = True
        cmbPaymentType.Visible = True
        lblRefundType.Visible = False
        cmbRefundType.Visible = False
        If cmbRefundType.Items.Count > 0 Then
            cmbRefundType.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the payments-only handler. It sets the caption to "Refund No", so receipt mode
    ''' reads the Refunds table, and shows only the refund type selector.
    ''' </summary>
    Private Sub rdoOptionRefundsOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoOptionRefundsOnly.CheckedChanged
        rdoOrderByReceipt.Text = "Refund No"
        rdoOrderByWeek.Checked = True
        lblRefundType.Visible = True
        cmbRefundType.Visible = True
        lblPaymentType.Visible = False
        cmbPaymentType.Visible = False
        If cmbPaymentType.Items.Count > 0 Then
            cmbPaymentType.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' ID-based week report. It joins on FamilyID = Families.ID and selects numeric type, bank and
    ''' drawer columns, which SetDescriptionsByID resolves.
    ''' </summary>
    Private Sub PrintReportByWeekOld()
        If Not clsYearWeekDates.ValidateYearWeek(txtEnd.Text) OrElse Not clsYearWeekDates.ValidateYearWeek(txtStart.Text) Then
            MsgBox("Invalid start or end week")
            Exit Sub
        End If

        loadInit()

        ds.Payments.Clear()
        Dim sqlSelect As String = ""
        Dim sqlFamil As String = ""
        Dim sqlPtype As String = ""
        Dim sqlRtype As String = ""

        If cmbStartFamily.SelectedItem IsNot Nothing AndAlso TypeOf (cmbStartFamily.SelectedItem) Is DataRowView Then
            If TypeOf (cmbEndFamily.SelectedItem) Is DataRowView Then
                sqlFamil = " and Families.GuardiansSurname >= '" + Replace(CType(cmbStartFamily.SelectedItem, DataRowView)("GuardiansSurname").ToString(), "'", "''") + "'"
                sqlFamil = sqlFamil + " and Families.GuardiansSurname <= '" + Replace(CType(cmbEndFamily.SelectedItem, DataRowView)("GuardiansSurname").ToString, "'", "''") + "'"
            End If
        End If
        sqlPtype = PaymentTypeFilter()
        sqlRtype = RefundTypeFilter()

        If rdoOptionPaymentsAndRefunds.Checked Then sqlSelect = "("
        If rdoOptionPaymentsAndRefunds.Checked OrElse rdoOptionPaymentsOnly.Checked Then
            sqlSelect = sqlSelect + "Select ReceiptNo As PayNo,YearWeek,ReceiptDate As PayDate, Families.GuardiansSurname + ' ' + Families.GuardiansFirstname as Family, " _
            + " TotalAmount as Amount, PaymentType as PaymentTypeID,Receipt.BankID,Receipt.Drawer,'P' as PaymentRefund " _
            + " from Receipt, Families where " _
            + " Receipt.FamilyID = Families.ID " _
            + " and  YearWeek >= '" + Replace(txtStart.Text, "'", "''") + "' and YearWeek <= '" + Replace(txtEnd.Text, "'", "''") + "' " + sqlFamil + sqlPtype
        End If
        If rdoOptionPaymentsAndRefunds.Checked Then
            sqlSelect = sqlSelect + ") union ("
        End If
        If rdoOptionPaymentsAndRefunds.Checked OrElse rdoOptionRefundsOnly.Checked Then
            ' The refund half supplies 0 as BankID and an empty Drawer, so both halves of the
            ' UNION have the same columns in the same order.
            sqlSelect = sqlSelect + " Select RefundNo as PayNo,YearWeek,RefundDate as PayDate, Families.GuardiansSurname + ' ' + Families.GuardiansFirstname as Family, " _
            + " TotalAmount as Amount, RefundType as PaymentTypeID, 0 as BankID, '' as Drawer, 'R' as PaymentRefund " _
            + " from Refunds, Families where " _
            + " Refunds.FamilyID = Families.ID and " _
            + " YearWeek >= '" + Replace(txtStart.Text, "'", "''") + "' and YearWeek <= '" + Replace(txtEnd.Text, "'", "''") + "' " + sqlFamil + sqlRtype
        End If
        If rdoOptionPaymentsAndRefunds.Checked Then
            sqlSelect = sqlSelect + ") "
            sqlSelect = sqlSelect + " order by YearWeek,Family"
        Else
            sqlSelect = sqlSelect + " order by YearWeek,Families.GuardiansSurname,Families.GuardiansFirstname"
        End If

        ' Any exception from the fill, the description lookup or the report display is shown as a
        ' "no records" message, and the dialog stays open.
        Try
            Vars.gblDBConnector.FillDataTable(ds.Payments, sqlSelect)

            ds.Payments.DefaultView.Sort = "YearWeek"

            SetDescriptionsByID()

            Dim oReport As New crtPayments
            oReport.SetDataSource(ds)

            Dim frmView As New frmReportsViewer(oReport, "Payment Report")
            frmView.ShowDialog()
        Catch ex As Exception
            MsgBox("No Records Found for Your Select Range", , "Check Start/End Weeks ")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' ID-based date report. Dates use the same #MM/dd/yyyy# literals, with the FamilyID join and
    ''' ID resolution of PrintReportByWeekOld.
    ''' </summary>
    Private Sub PrintReportByDateOld()
        If DateFromStr(txtStart.Text) <= Date.MinValue OrElse DateFromStr(txtEnd.Text) <= Date.MinValue Then
            MsgBox("Invalid start or end date")
            Exit Sub
        End If

        loadInit()

        ds.Payments.Clear()
        Dim sqlSelect As String = ""
        Dim sqlFamil As String = ""

        If cmbStartFamily.SelectedItem IsNot Nothing AndAlso TypeOf (cmbStartFamily.SelectedItem) Is DataRowView Then
            If TypeOf (cmbEndFamily.SelectedItem) Is DataRowView Then
                sqlFamil = " and Families.GuardiansSurname >= '" + Replace(CType(cmbStartFamily.SelectedItem, DataRowView)("GuardiansSurname").ToString(), "'", "''") + "'"
                sqlFamil = sqlFamil + " and Families.GuardiansSurname <= '" + Replace(CType(cmbEndFamily.SelectedItem, DataRowView)("GuardiansSurname").ToString, "'", "''") + "'"
            End If
        End If
        If rdoOptionPaymentsAndRefunds.Checked Then
            sqlSelect = "("
        End If
        If rdoOptionPaymentsAndRefunds.Checked OrElse rdoOptionPaymentsOnly.Checked Then
            sqlSelect = sqlSelect + "Select ReceiptNo as PayNo,YearWeek,ReceiptDate as PayDate, Families.GuardiansSurname + ' ' + Families.GuardiansFirstname as Family, " _
            + " TotalAmount as Amount, PaymentType as PaymentTypeID,Receipt.BankID,Receipt.Drawer,'P' as PaymentRefund " _
            + " from Receipt, Families where " _
            + " Receipt.FamilyID = Families.ID " _
            + " and  ReceiptDate >= #" + DateFromStr(txtStart.Text).ToString("MM\/dd\/yyyy") + "# and ReceiptDate <= #" + DateFromStr(txtEnd.Text).ToString("MM\/dd\/yyyy") + "# " + sqlFamil + PaymentTypeFilter()
        End If
        If rdoOptionPaymentsAndRefunds.Checked Then
            sqlSelect = sqlSelect + ") union ("
        End If
        If rdoOptionPaymentsAndRefunds.Checked OrElse rdoOptionRefundsOnly.Checked Then
            sqlSelect = sqlSelect + " Select RefundNo as PayNo,YearWeek,RefundDate as PayDate, Families.GuardiansSurname + ' ' + Families.GuardiansFirstname as Family, " _
            + " TotalAmount as Amount, RefundType as PaymentTypeID, 0 as BankID, '' as Drawer, 'R' as PaymentRefund " _
            + " from Refunds, Families where " _
            + " Refunds.FamilyID = Families.ID " _
            + " and  RefundDate >= #" + DateFromStr(txtStart.Text).ToString("MM\/dd\/yyyy") + "# and RefundDate <= #" + DateFromStr(txtEnd.Text).ToString("MM\/dd\/yyyy") + "#" + sqlFamil + RefundTypeFilter() + " "
        End If
        If rdoOptionPaymentsAndRefunds.Checked Then
            sqlSelect = sqlSelect + ") "
            sqlSelect = sqlSelect + " order by PayDate,Family"
        ElseIf rdoOptionPaymentsOnly.Checked Then
            sqlSelect = sqlSelect + " order by ReceiptDate,Families.GuardiansSurname,Families.GuardiansFirstname"
        Else
            sqlSelect = sqlSelect + " order by RefundDate,Families.GuardiansSurname,Families.GuardiansFirstname"
        End If

        ' Failures in this block are reported as a "no records" message, the same as in the week
        ' version.
        Try
            Vars.gblDBConnector.FillDataTable(ds.Payments, sqlSelect)

            ds.Payments.DefaultView.Sort = "PayDate"


            SetDescriptionsByID()

            Dim oReport As New crtPayments
            oReport.SetDataSource(ds)


            Dim frmView As New frmReportsViewer(oReport, "Payment Report")
            frmView.ShowDialog()
        Catch ex As Exception
            MsgBox("No Records Found for Your Select Range", , "Check Start/End Dates ")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' ID-based receipt-number report. Fill and display run without a Try block, so exceptions
    ''' reach the caller.
    ''' </summary>
    Private Sub PrintReportByReceiptOld()
        If Not IsNumeric(txtStart.Text) OrElse Not IsNumeric(txtEnd.Text) Then
            MsgBox("Invalid start or end date")
            Exit Sub
        End If

        loadInit()

        ds.Payments.Clear()
        Dim sqlSelect As String = ""
        Dim sqlFamil As String = ""

        If cmbStartFamily.SelectedItem IsNot Nothing AndAlso TypeOf (cmbStartFamily.SelectedItem) Is DataRowView Then
            If TypeOf (cmbEndFamily.SelectedItem) Is DataRowView Then
                sqlFamil = " and Families.GuardiansSurname >= '" + Replace(CType(cmbStartFamily.SelectedItem, DataRowView)("GuardiansSurname").ToString(), "'", "''") + "'"
                sqlFamil = sqlFamil + " and Families.GuardiansSurname <= '" + Replace(CType(cmbEndFamily.SelectedItem, DataRowView)("GuardiansSurname").ToString, "'", "''") + "'"
            End If
        End If
        If rdoOptionPaymentsAndRefunds.Checked Then
            sqlSelect = "("
        End If
        If rdoOptionPaymentsAndRefunds.Checked OrElse rdoOptionPaymentsOnly.Checked = True Then
            sqlSelect = sqlSelect + "Select ReceiptNo as PayNo,YearWeek,ReceiptDate as PayDate, Families.GuardiansSurname + ' ' + Families.GuardiansFirstname as Family, " _
            + " TotalAmount as Amount, PaymentType as PaymentTypeID,Receipt.BankID,Receipt.Drawer,'P' as PaymentRefund " _
            + " from Receipt, Families where " _
            + " Receipt.FamilyID = Families.ID " _
            + " and  ReceiptNo >= " + txtStart.Text + " and ReceiptNo <= " + txtEnd.Text + " " + sqlFamil + PaymentTypeFilter()
        End If
        If rdoOptionPaymentsAndRefunds.Checked Then
            sqlSelect = sqlSelect + ") union ("
        End If
        If rdoOptionPaymentsAndRefunds.Checked OrElse rdoOptionRefundsOnly.Checked Then
            sqlSelect = sqlSelect + " Select RefundNo as PayNo,YearWeek,RefundDate as PayDate, Families.GuardiansSurname + ' ' + Families.GuardiansFirstname as Family, " _
            + " TotalAmount as Amount, RefundType as PaymentTypeID, 0 as BankID, '' as Drawer, 'R' as PaymentRefund " _
            + " from Refunds, Families where " _
            + " Refunds.FamilyID = Families.ID and " _
            + " RefundNo >= " + txtStart.Text + " and RefundNo <= " + txtEnd.Text + sqlFamil + RefundTypeFilter() + " "
        End If
        If rdoOptionPaymentsAndRefunds.Checked Then
            sqlSelect = sqlSelect + ") "
            sqlSelect = sqlSelect + " order by PayNo,Family"
        ElseIf rdoOptionPaymentsOnly.Checked Then
            sqlSelect = sqlSelect + " order by ReceiptNo,Families.GuardiansSurname,Families.GuardiansFirstname"
        Else
            sqlSelect = sqlSelect + " order by RefundNo,Families.GuardiansSurname,Families.GuardiansFirstname"
        End If
        Vars.gblDBConnector.FillDataTable(ds.Payments, sqlSelect)

        ds.Payments.DefaultView.Sort = "PayNo"

        SetDescriptionsByID()

        Dim oReport As New crtPayments
        oReport.SetDataSource(ds)


        Dim frmView As New frmReportsViewer(oReport, "Payment Report")
        frmView.ShowDialog()
    End Sub

    ''' <summary>
    ''' Returns a clause comparing the receipt PaymentType column with the selected ID, but only for
    ''' payments-only with a type other than "ALL". For example, a selected ID of 7 gives " and
    ''' PaymentType = 7". Otherwise it returns an empty string.
    ''' </summary>
    Private Function PaymentTypeFilter() As String
        If rdoOptionPaymentsOnly.Checked AndAlso cmbPaymentType.Text <> "ALL" Then
            Return " and PaymentType = " & cmbPaymentType.SelectedValue
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Refund counterpart of PaymentTypeFilter, active only when refunds-only is checked and a type
    ''' other than "ALL" is chosen.
    ''' </summary>
    Private Function RefundTypeFilter() As String
        If rdoOptionRefundsOnly.Checked AndAlso cmbRefundType.Text <> "ALL" Then
            Return " and RefundType = " & cmbRefundType.SelectedValue
        End If
        Return ""
    End Function
End Class
