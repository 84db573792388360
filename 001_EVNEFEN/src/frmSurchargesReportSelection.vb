' Collects a week or date range, a surname range and an entry-type choice, then queries matching
' surcharge and credit transactions and shows them in a crtSurcharges report. btnPrint_Click
' validates the range and picks one of four print routines. Ranges above a fixed cutoff read
' AccountTransactions keyed by guid, ranges at or below it read Transactions keyed by integer ID,
' and a range may not straddle the cutoff. Each print routine calls loadInit to reset the shared
' dataset and load header and classification data, fills ds.Surcharges, then runs a
' SetDescriptions routine that needs those classifications and builds the PaymentSummary totals.
#Region "Option Explicit"
Option Explicit On
#End Region
Imports EVNEFEN.clsYearWeekDates

Public Class frmSurchargesReportSelection

    ''' <summary>
    ''' One dataset is reused for every print and handed whole to the report. loadInit clears its
    ''' tables, so totals from an earlier run do not carry over.
    ''' </summary>
    Private ds As New dsPaymentsReport
    ''' <summary>
    ''' Each combo gets its own table. Binding both to one table would give them a shared binding
    ''' position, so picking a start family would also move the end family.
    ''' </summary>
    Private dtFamiliesStart As DataTable
    Private dtFamiliesEnd As DataTable

    ''' <summary>
    ''' Fills both family lists with the same visible children, sorted by surname then first name.
    ''' The start combo is set to the first child and the end combo to the last, so the default
    ''' surname filter covers everyone. Both week boxes are prefilled with the value GetPreviousYW
    ''' derives from the centre's year-week.
    ''' </summary>
    Private Sub frmPaymentReportSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        dtFamiliesStart = New DataTable
        dtFamiliesEnd = New DataTable

        gblDBConnector.FillDataTable(dtFamiliesStart, "select Surname,FirstName,Surname + ' ' + FirstName as Child from Children " & "where Visible = " & gblDBConnector.GetBool(True) & " order by Surname,FirstName")
        gblDBConnector.FillDataTable(dtFamiliesEnd, "select Surname,FirstName,Surname + ' ' + FirstName as Child from Children " & "where Visible = " & gblDBConnector.GetBool(True) & " order by Surname,FirstName")
        cmbStartFamily.DisplayMember = "Child"
        cmbStartFamily.DataSource = dtFamiliesStart

        cmbEndFamily.DisplayMember = "Child"
        cmbEndFamily.DataSource = dtFamiliesEnd

        cmbStartFamily.SelectedIndex = 0
        ' On an empty list this sets the index to -1, which means no selection.
        cmbEndFamily.SelectedIndex = dtFamiliesEnd.Rows.Count - 1
        txtStart.Text = GetPreviousYW(clsCentreDetails.CentreYearWeek)
        txtEnd.Text = txtStart.Text
    End Sub

    ''' <summary>
    ''' One handler serves both radio buttons because either one changing flips the mode.
    ''' </summary>
    Private Sub rdoWeek_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoWeek.CheckedChanged, rdoDate.CheckedChanged
        sortOrderChanged()
    End Sub

    ''' <summary>
    ''' Week mode only relabels the boxes and leaves their text alone. Date mode also overwrites
    ''' both boxes with the Monday-to-Sunday week that contains today.
    ''' </summary>
    Private Sub sortOrderChanged()

        If rdoWeek.Checked Then
            lblStart.Text = "Start Week"
            lblEnd.Text = "End Week"
        ElseIf rdoDate.Checked Then
            lblStart.Text = "Start Date"
            lblEnd.Text = "End Date"
            If Today.DayOfWeek <> DayOfWeek.Sunday Then
                ' DayOfWeek counts Sunday as 0 and Monday as 1. On a Wednesday (3) this adds
                ' -(3-1) = -2 days, which lands on Monday.
                txtStart.Text = CStr(Today.AddDays(((CInt(Today.DayOfWeek) - 1) * -1)))
            Else
                ' Sunday is 0, so the general formula would step one day forward. Going back 6
                ' days reaches the Monday that starts the same week.
                txtStart.Text = CStr(Today.AddDays(-6))
            End If
            If Today.DayOfWeek <> DayOfWeek.Sunday Then
                ' On a Wednesday this adds 7-3 = 4 days, which reaches Sunday. On a Sunday the end
                ' is today itself.
                txtEnd.Text = CStr(Today.AddDays(7 - CInt(Today.DayOfWeek)))
            Else
                txtEnd.Text = CStr(Today)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The week and date branches are separate If blocks rather than an ElseIf, so each one checks
    ''' its own radio button. Both branches reject an inverted range and a range that crosses the
    ''' cutoff before anything is queried.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If rdoWeek.Checked Then
            ' This is a string comparison, so it works only for week texts of equal length. For
            ' example, start "1830" and end "1805" fails because "1805" < "1830".
            If txtEnd.Text < txtStart.Text Then
                MsgBox("End Week Needs to be >= to Start Week")
                Exit Sub
            End If

            ' A start at or below the cutoff with an end above it is refused. A start equal to the
            ' cutoff goes down the older path.
            If txtStart.Text <= "1826" And txtEnd.Text > "1826" Then
                MsgBox("Week Range needs to be in same financial year")
                Exit Sub
            End If
            ' Above the cutoff the range is read from the guid-keyed tables, otherwise from the
            ' ID-keyed ones.
            If txtStart.Text > "1826" Then
                Call PrintByWeek()
            Else
                Call PrintByWeekOld()
            End If

        End If

        If rdoDate.Checked Then
            Dim startdate As String
            Dim enddate As String
            ' Both dates are turned into year/month/day text so that plain string comparison
            ' orders them the same way as the calendar does.
            startdate = DateFromStr(txtStart.Text).ToString("yyy\/MM\/dd")
            enddate = DateFromStr(txtEnd.Text).ToString("yyyy\/MM\/dd")

            If startdate > enddate Then
                MsgBox("End Date Needs to be >= to Start Date")
                Exit Sub
            End If

            ' Same straddle rule as in week mode, applied to the formatted date text.
            If startdate <= "2018/07/01" And enddate > "2018/07/01" Then
                MsgBox("Date Range needs to be in same financial year")
                Exit Sub
            End If
            If startdate > "2018/07/01" Then
                Call PrintByDate()
            Else
                Call PrintByDateOld()

            End If


        End If

    End Sub

    ''' <summary>
    ''' Must run before the Surcharges table is filled. It clears every table the report reads,
    ''' reloads centre details, and adds the single ReportData row that carries the range labels. It
    ''' also loads only the surcharge and surcharge-credit classifications, which the
    ''' SetDescriptions routines look rows up in.
    ''' </summary>
    Private Sub loadInit()
        'CENTRE DETAILS
        ds.dtCentreDetails.Clear()
        'PAYMENTS
        ds.Payments.Clear()
        ds.PaymentSummary.Clear()
        'CLASSIFICATIONS
        ds.Classification.Clear()

        ds.ReportData.Clear()
        'SURCHARGES & CREDITS
        ds.Surcharges.Clear()


        ' Centre details are reloaded on each run, so the report header always shows the current
        ' database values.
        gblDBConnector.FillDataTable(ds.dtCentreDetails, "select * from CentreDetails")

        'REPORT DATA
        Dim drReportData As dsPaymentsReport.ReportDataRow
        ' In week mode the labels look like "Week 1830". In date mode the text box contents are
        ' copied as typed.
        drReportData = CType(ds.ReportData.NewRow(), dsPaymentsReport.ReportDataRow)

        If rdoWeek.Checked Then
            drReportData.FromYW = "Week " & txtStart.Text
            drReportData.ToYW = "Week " & txtEnd.Text
        ElseIf rdoDate.Checked Then
            drReportData.FromYW = txtStart.Text
            drReportData.ToYW = txtEnd.Text
        End If
        ds.ReportData.AddReportDataRow(drReportData)


        'CLASSIFICATIONS
        gblDBConnector.FillDataTable(ds.Classification, "select ID, ClassificationsGuid, Name as Description, IncludesGST from Classifications where (TypeID = " & TypeOfClassification.SurchargeType & " or TypeID = " & TypeOfClassification.SurchargeCreditType & ")")
    End Sub

    ''' <summary>
    ''' Walks every surcharge row read by guid and works out three things: S or C, the sign of the
    ''' amount, and the classification description, which replaces the description from the query.
    ''' Each amount is added to a PaymentSummary total keyed by that description. A row whose guid
    ''' is DBNull gets "Not on File" and adds nothing to the totals. A row whose guid is an empty
    ''' string is left untouched.
    ''' </summary>
    Private Sub SetDescriptionsWithGuid()
        For Each row As dsPaymentsReport.SurchargesRow In ds.Surcharges.Rows
            If row("SurchargeCreditTypeGuid").GetType.Name = "DBNull" Then
                row.SurchargeCreditType = "Not on File"
            ElseIf Not String.IsNullOrEmpty(CType(row("SurchargeCreditTypeGuid"), String)) Then
                Dim drSurchargeCreditType() As DataRow
                ' The guid is placed inside a quoted DataTable filter. It is matched against the
                ' classifications loadInit loaded.
                drSurchargeCreditType = ds.Classification.Select("ClassificationsGuid = '" & String.Format("{0}", row.SurchargeCreditTypeGuid) & "'")
                ' Any entry type other than Surcharge counts as a credit.
                If CType(row.EntryType, Double) = EntryTypes.Surcharge Then
                    row.SurchargeCredit = "S"
                Else
                    row.SurchargeCredit = "C"
                End If

                If row.SurchargeCredit = "C" Then
                    If Not row.IsAmountNull() Then
                        ' Credits are negated so they reduce the totals. A credit of 3 becomes -3.
                        row.Amount = -1 * row.Amount
                    End If
                End If

                If drSurchargeCreditType.Length > 0 Then
                    ' Apostrophes are removed because this description is later placed inside the
                    ' single-quoted PaymentSummary filter below.
                    row.SurchargeCreditType = drSurchargeCreditType(0).Item("Description")?.ToString()?.Replace("'", "")
                Else
                    row.SurchargeCreditType = "DELETED DESCRIPTION"
                End If

                Dim PaymentType As String = row.SurchargeCreditType

                ' Totals are grouped by description. For example, two "Late Fee" rows of 5 and 7
                ' give one summary row of 12.
                drSurchargeCreditType = ds.PaymentSummary.Select("PaymentType = '" & PaymentType & "'")
                If drSurchargeCreditType.Length > 0 Then
                    ' A summary row created from a row with a null amount holds DBNull. It is
                    ' reset to 0 here before adding.
                    If IsDBNull(drSurchargeCreditType(0).Item("Amount")) Then drSurchargeCreditType(0).Item("Amount") = 0
                    If Not row.IsAmountNull() Then drSurchargeCreditType(0).Item("Amount") = drSurchargeCreditType(0).Item("Amount") + row.Amount
                Else
                    Dim PaymentSummaryRow As dsPaymentsReport.PaymentSummaryRow
                    PaymentSummaryRow = ds.PaymentSummary.NewPaymentSummaryRow
                    If Not row.IsAmountNull() Then PaymentSummaryRow.Amount = row.Amount
                    PaymentSummaryRow.PaymentType = row.SurchargeCreditType
                    ds.PaymentSummary.AddPaymentSummaryRow(PaymentSummaryRow)
                End If

                ' Week mode groups as "Week <YearWeek>". Date mode groups as "Date " followed by
                ' the year/month/day of the pay date.
                If rdoWeek.Checked Then
                    row.GroupField = "Week " & row.YearWeek
                ElseIf rdoDate.Checked Then
                    row.GroupField = "Date " & row.PayDate.ToString("yyyy\/MM\/dd")
                End If

            End If
        Next

    End Sub
    ''' <summary>
    ''' The ID-keyed counterpart of SetDescriptionsWithGuid. It sets S or C and negates credits the
    ''' same way, and fills GST for classifications marked IncludesGST. It keeps the description
    ''' returned by the query rather than the classification name. Rows with a null amount still get
    ''' a summary entry but add nothing to it.
    ''' </summary>
    Private Sub SetDescriptionsWithID()
        For Each row As dsPaymentsReport.SurchargesRow In ds.Surcharges.Rows
            Dim drSurchargeCreditType() As DataRow
            ' A classification ID with no match leaves the array empty. The GST step is then
            ' skipped, but the row is still totalled.
            drSurchargeCreditType = ds.Classification.Select("ID = " & row.SurchargeCreditTypeID.ToString)
            If CType(row.EntryType, Double) = EntryTypes.Surcharge Then
                row.SurchargeCredit = "S"
            Else
                row.SurchargeCredit = "C"
            End If

            If row.SurchargeCredit = "C" Then
                If Not row.IsAmountNull() Then
                    row.Amount = -1 * row.Amount
                End If

            End If

            If drSurchargeCreditType.Length > 0 Then
                If Not IsDBNull(drSurchargeCreditType(0).Item("IncludesGST")) Then
                    If CType(drSurchargeCreditType(0).Item("IncludesGST"), Boolean) Then
                        ' Amount is divided by 11 and rounded to cents. For example, 110 gives
                        ' 10.00 and a negated credit of 110 gives -10.00. When the
                        ' classification is missing or IncludesGST is null, GST is left as it was.
                        If Not row.IsAmountNull() Then row.GST = CDec(Math.Round(CDbl(row.Amount) / 11, 2))
                    End If
                End If
            End If

            ' Matching here ignores case and uses no filter string, so a description containing an
            ' apostrophe needs no stripping. "late fee" and "Late Fee" fall into the same total.
            Dim paymentTypeData() As DataRow = ds.PaymentSummary.Where(Function(row1) (String.Compare(String.Format("{0}", row1!PaymentType), row.SurchargeCreditType, StringComparison.OrdinalIgnoreCase) = 0)).ToArray
            If paymentTypeData.Length > 0 Then
                If IsDBNull(paymentTypeData(0).Item("Amount")) Then paymentTypeData(0).Item("Amount") = 0
                If Not row.IsAmountNull() Then paymentTypeData(0).Item("Amount") = paymentTypeData(0).Item("Amount") + row.Amount

            Else
                Dim PaymentSummaryRow As dsPaymentsReport.PaymentSummaryRow
                PaymentSummaryRow = ds.PaymentSummary.NewPaymentSummaryRow
                If Not row.IsAmountNull() Then PaymentSummaryRow.Amount = row.Amount
                PaymentSummaryRow.PaymentType = row.SurchargeCreditType
                ds.PaymentSummary.AddPaymentSummaryRow(PaymentSummaryRow)

            End If

            If rdoWeek.Checked Then
                row.GroupField = "Week " & row.YearWeek
            ElseIf rdoDate.Checked Then
                ' Unlike the guid version, date grouping here has no "Date " prefix, only the
                ' year/month/day text.
                row.GroupField = row.PayDate.ToString("yyyy\/MM\/dd")
            End If

        Next
    End Sub
    ''' <summary>
    ''' Validates both week texts with ValidateYearWeek before any data is touched, then builds the
    ''' SQL for the guid-keyed AccountTransactions table. It fills Surcharges, computes descriptions
    ''' and totals, and shows the report modally.
    ''' </summary>
    Private Sub PrintByWeek()
        If ValidateYearWeek(txtEnd.Text) AndAlso ValidateYearWeek(txtStart.Text) Then

            Call loadInit()

            ds.Surcharges.Clear()

            Dim whereCriteria As String = ""
            Dim whereSurname As String = ""

            ' The surname filter applies only when both combos hold a bound row. It compares
            ' surnames only, so choosing any Smith as the end includes every Smith whatever the
            ' first name.
            If TypeOf (cmbStartFamily.SelectedItem) Is DataRowView Then
                If TypeOf (cmbEndFamily.SelectedItem) Is DataRowView Then

                    ' Single quotes are doubled so that surnames such as O'Neil stay inside the
                    ' SQL string literal.
                    whereSurname = " and Children.Surname >= '" & CType(cmbStartFamily.SelectedItem, DataRowView)("Surname").ToString.Replace("'", "''") & "'"
                    whereSurname = whereSurname & " and Children.Surname <= '" & CType(cmbEndFamily.SelectedItem, DataRowView)("Surname").ToString.Replace("'", "''") & "'"

                End If
            End If
            Dim whereEntryType As String = ""
            ' The three radio buttons map to surcharges only, credits only, or both entry types.
            If rdoSurAndCredit.Checked Then
                whereEntryType = "(EntryType = " & EntryTypes.Surcharge & " or EntryType = " & EntryTypes.SurchargeRefund & ")"
            ElseIf rdoSur.Checked Then
                whereEntryType = "EntryType = " & EntryTypes.Surcharge
            ElseIf rdoCredit.Checked Then
                whereEntryType = "EntryType = " & EntryTypes.SurchargeRefund
            End If


            ' Week bounds are compared as quoted text, matching the string comparison
            ' btnPrint_Click used to validate them. Children is joined to transactions through the
            ' child guid.
            whereCriteria = whereCriteria & "Select Surname,Firstname, Amount, AccountTransactions.Comments,  YearWeek, TransDate as PayDate, " & _
                " Amount, EntryGuid as SurchargeCreditTypeGuid ,EntryType, Description as SurchargeCreditType " & _
                " from AccountTransactions, Children where  AccountTransactions.ChildGuid = Children.ChildrenGuid  and  " & whereEntryType & _
                " and YearWeek >= '" & txtStart.Text.Replace("'", "''") & "' and YearWeek <= '" & txtEnd.Text.Replace("'", "''") & "' " & whereSurname

            whereCriteria = whereCriteria & " order by YearWeek,Children.Surname, Children.Firstname"

            gblDBConnector.FillDataTable(ds.Surcharges, whereCriteria)
            ds.Surcharges.DefaultView.Sort = "YearWeek"

            Call SetDescriptionsWithGuid()

            Dim objReport As crtSurcharges
            objReport = New crtSurcharges
            ' The week report hides the pay-date field in the group header. The date report
            ' instead hides the group name field.
            CType(objReport.ReportDefinition.Sections("GroupHeaderSection1").ReportObjects("PayDate1"), CrystalDecisions.CrystalReports.Engine.FieldObject).ObjectFormat.EnableSuppress = True

            objReport.SetDataSource(ds)
            Dim frmReport As New frmReportsViewer(objReport, "Payment Report")

            frmReport.ShowDialog()
        Else
            MsgBox("Invalid start or end week")
        End If

    End Sub

    ''' <summary>
    ''' DateTime.Compare against Nothing compares with DateTime.MinValue, so any date from
    ''' DateFromStr later than MinValue passes. After that it follows the same steps as PrintByWeek,
    ''' but filters and sorts on TransDate.
    ''' </summary>
    Private Sub PrintByDate()
        If DateTime.Compare(DateFromStr(txtStart.Text), Nothing) > 0 AndAlso DateTime.Compare(DateFromStr(txtEnd.Text), Nothing) > 0 Then

            Call loadInit()

            'PAYMENT DATA
            ds.Payments.Clear()

            Dim whereCriteria As String = ""
            Dim whereSurname As String = ""

            If TypeOf (cmbStartFamily.SelectedItem) Is DataRowView Then
                If TypeOf (cmbEndFamily.SelectedItem) Is DataRowView Then

                    whereSurname = " and Children.Surname >= '" & CType(cmbStartFamily.SelectedItem, DataRowView)("Surname").ToString.Replace("'", "''") & "'"
                    whereSurname = whereSurname & " and Children.Surname <= '" & CType(cmbEndFamily.SelectedItem, DataRowView)("Surname").ToString.Replace("'", "''") & "'"

                End If
            End If

            Dim whereEntryType As String = ""
            If rdoSurAndCredit.Checked Then
                whereEntryType = "(EntryType = " & EntryTypes.Surcharge & " or EntryType = " & EntryTypes.SurchargeRefund & ")"
            ElseIf rdoSur.Checked Then
                whereEntryType = "EntryType = " & EntryTypes.Surcharge
            ElseIf rdoCredit.Checked Then
                whereEntryType = "EntryType = " & EntryTypes.SurchargeRefund
            End If


            ' Dates are written between # signs with the month first, whatever format the user
            ' typed.
            whereCriteria = whereCriteria & "Select Surname,Firstname, Amount, AccountTransactions.Comments,  YearWeek, TransDate as PayDate, " & _
                " Amount, EntryGuid as SurchargeCreditTypeGuid ,EntryType, Description as SurchargeCreditType " & _
                " from AccountTransactions, Children where  AccountTransactions.ChildGuid = Children.ChildrenGuid  and  " & whereEntryType & _
                " and TransDate >= #" & DateFromStr(txtStart.Text).ToString("MM\/dd\/yyyy") & "# and TransDate <= #" & DateFromStr(txtEnd.Text).ToString("MM\/dd\/yyyy") & "# " & whereSurname

            whereCriteria = whereCriteria & " order by TransDate,Children.Surname, Children.Firstname"

            gblDBConnector.FillDataTable(ds.Surcharges, whereCriteria)
            ' The default view is sorted by the aliased PayDate column, not by TransDate.
            ds.Surcharges.DefaultView.Sort = "PayDate"

            Call SetDescriptionsWithGuid()

            Dim objReport As crtSurcharges
            objReport = New crtSurcharges
            CType(objReport.ReportDefinition.Sections("GroupHeaderSection1").ReportObjects("GroupNameGroupField1"), CrystalDecisions.CrystalReports.Engine.FieldObject).ObjectFormat.EnableSuppress = True

            objReport.SetDataSource(ds)
            Dim frmReport As New frmReportsViewer(objReport, "Payment Report")

            frmReport.ShowDialog()
        Else
            MsgBox("Invalid start or end date")
        End If
    End Sub

    ''' <summary>
    ''' Same flow as PrintByWeek, but reads the Transactions table, joined to Children by integer
    ''' ID. It passes EntryID as the classification key, so descriptions and GST come from
    ''' SetDescriptionsWithID.
    ''' </summary>
    Private Sub PrintByWeekOld()
        If ValidateYearWeek(txtEnd.Text) AndAlso ValidateYearWeek(txtStart.Text) Then

            Call loadInit()

            ds.Surcharges.Clear()

            Dim whereCriteria As String = ""
            Dim whereSurname As String = ""

            If TypeOf (cmbStartFamily.SelectedItem) Is DataRowView Then
                If TypeOf (cmbEndFamily.SelectedItem) Is DataRowView Then

                    whereSurname = " and Children.Surname >= '" & CType(cmbStartFamily.SelectedItem, DataRowView)("Surname").ToString.Replace("'", "''") & "'"
                    whereSurname = whereSurname & " and Children.Surname <= '" & CType(cmbEndFamily.SelectedItem, DataRowView)("Surname").ToString.Replace("'", "''") & "'"

                End If
            End If

            Dim whereEntryType As String = ""
            If rdoSurAndCredit.Checked Then
                whereEntryType = "(EntryType = " & EntryTypes.Surcharge & " or EntryType = " & EntryTypes.SurchargeRefund & ")"
            ElseIf rdoSur.Checked Then
                whereEntryType = "EntryType = " & EntryTypes.Surcharge
            ElseIf rdoCredit.Checked Then
                whereEntryType = "EntryType = " & EntryTypes.SurchargeRefund
            End If


            ' EntryID is aliased to SurchargeCreditTypeID, the column SetDescriptionsWithID looks
            ' up in Classification by ID.
            whereCriteria = whereCriteria & "Select Surname,Firstname, Amount, Transactions.Comments,  YearWeek,TransDate as PayDate, " & _
                " Amount, EntryID as SurchargeCreditTypeID,EntryType,Description as SurchargeCreditType " & _
                " from Transactions, Children where  Transactions.ChildID = Children.ID  and  " & whereEntryType & _
                " and YearWeek >= '" & txtStart.Text.Replace("'", "''") & "' and YearWeek <= '" & txtEnd.Text.Replace("'", "''") & "' " & whereSurname

            whereCriteria = whereCriteria & " order by YearWeek,Children.Surname, Children.Firstname"

            gblDBConnector.FillDataTable(ds.Surcharges, whereCriteria)
            ds.Surcharges.DefaultView.Sort = "YearWeek"

            Call SetDescriptionsWithID()

            Dim objReport As crtSurcharges
            objReport = New crtSurcharges
            CType(objReport.ReportDefinition.Sections("GroupHeaderSection1").ReportObjects("PayDate1"), CrystalDecisions.CrystalReports.Engine.FieldObject).ObjectFormat.EnableSuppress = True

            objReport.SetDataSource(ds)
            Dim frmReport As New frmReportsViewer(objReport, "Payment Report")

            frmReport.ShowDialog()
        Else
            MsgBox("Invalid start or end week")
        End If

    End Sub

    ''' <summary>
    ''' Date-range version of PrintByWeekOld. It uses the same date validation and #month/day/year#
    ''' bounds as PrintByDate, over the ID-keyed Transactions table.
    ''' </summary>
    Private Sub PrintByDateOld()
        If DateTime.Compare(DateFromStr(txtStart.Text), Nothing) > 0 AndAlso DateTime.Compare(DateFromStr(txtEnd.Text), Nothing) > 0 Then

            Call loadInit()

            'PAYMENT DATA
            ds.Payments.Clear()

            Dim whereCriteria As String = ""
            Dim whereSurname As String = ""

            If TypeOf (cmbStartFamily.SelectedItem) Is DataRowView Then
                If TypeOf (cmbEndFamily.SelectedItem) Is DataRowView Then

                    whereSurname = " and Children.Surname >= '" & CType(cmbStartFamily.SelectedItem, DataRowView)("Surname").ToString.Replace("'", "''") & "'"
                    whereSurname = whereSurname & " and Children.Surname <= '" & CType(cmbEndFamily.SelectedItem, DataRowView)("Surname").ToString.Replace("'", "''") & "'"

                End If
            End If

            Dim whereEntryType As String = ""
            If rdoSurAndCredit.Checked Then
                whereEntryType = "(EntryType = " & EntryTypes.Surcharge & " or EntryType = " & EntryTypes.SurchargeRefund & ")"
            ElseIf rdoSur.Checked Then
                whereEntryType = "EntryType = " & EntryTypes.Surcharge
            ElseIf rdoCredit.Checked Then
                whereEntryType = "EntryType = " & EntryTypes.SurchargeRefund
            End If


            whereCriteria = whereCriteria & "Select Surname,Firstname, Amount, Transactions.Comments,  YearWeek,TransDate as PayDate, " & _
                " Amount, EntryID as SurchargeCreditTypeID,EntryType,Description as SurchargeCreditType " & _
                " from Transactions, Children where  Transactions.ChildID = Children.ID  and  " & whereEntryType & _
                " and TransDate >= #" & DateFromStr(txtStart.Text).ToString("MM\/dd\/yyyy") & "# and TransDate <= #" & DateFromStr(txtEnd.Text).ToString("MM\/dd\/yyyy") & "# " & whereSurname

            whereCriteria = whereCriteria & " order by TransDate,Children.Surname, Children.Firstname"

            gblDBConnector.FillDataTable(ds.Surcharges, whereCriteria)
            ds.Surcharges.DefaultView.Sort = "PayDate"

            Call SetDescriptionsWithID()

            Dim objReport As crtSurcharges
            objReport = New crtSurcharges
            ' As in PrintByDate, the group name field is hidden and the pay date is left visible
            ' for date grouping.
            CType(objReport.ReportDefinition.Sections("GroupHeaderSection1").ReportObjects("GroupNameGroupField1"), CrystalDecisions.CrystalReports.Engine.FieldObject).ObjectFormat.EnableSuppress = True

            objReport.SetDataSource(ds)
            Dim frmReport As New frmReportsViewer(objReport, "Payment Report")

            frmReport.ShowDialog()
        Else
            MsgBox("Invalid start or end date")
        End If
    End Sub


End Class
