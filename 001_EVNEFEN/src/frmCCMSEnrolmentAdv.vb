''' <summary>
''' Builds CCMS enrolment advance payment reports and opens each one in a report viewer window. The
''' report button turns the Type of Care choice into an approval ID and heading text, then sends
''' control to the unfiltered, week, clearing-number or child print method. A separate button runs
''' the advance-balance report. The unfiltered, week, clearing-number and child paths fill a typed
''' payments table through a table adapter whose connection lives only for the fill, pass it through
''' processPaymentsTable, then bind it to a report and set its heading formulas. The clearing-number
''' and child lists load the first time their radio button is checked and are cached in form fields.
''' </summary>
Public Class frmCCMSEnrolmentAdv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the clearing-number list once it has loaded. While it is Nothing, checking the
    ''' clearing radio button queries again, and a failed load resets it to Nothing so the next
    ''' check retries.
    ''' </summary>
    Dim dsPay As DataSet
    ''' <summary>
    ''' Holds the child list for cmbChild, loaded and retried the same way as dsPay.
    ''' </summary>
    Dim dsChildren As DataSet
    ''' <summary>
    ''' Reused by every PrintEnrolmentsWithAdvanceBalance run. Its tables are replaced each time
    ''' rather than a new dataset being made.
    ''' </summary>
    Dim dsPaymentsForReport As dsCCMSPayments = New dsCCMSPayments()

    Private Sub txtWeekNumber_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeek.TextChanged
        ' Runs on every text change, so the check runs on each keystroke of a partial entry. The
        ' message is shown only when the box is not being typed in.
        If Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            If Not txtYearWeek.Focused Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
            End If
            ' Clearing the label matters because PrintByWeekNumber and PrintAll copy lblDates.Text
            ' into their report headings.
            lblDates.Text = ""
        Else
            ' The range runs from the week's Monday to six days later. If the Monday falls on the
            ' 3rd, the label ends on the 9th.
            lblDates.Text = DateCheck(GetMondayDateFromYW(txtYearWeek.Text)) & " - " & DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek.Text)))
        End If
    End Sub

    Private Sub txtYearWeek_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtYearWeek.Validating
        ' An empty box passes without a warning. The handler only warns and never sets e.Cancel,
        ' so focus can still leave a box that holds an invalid week.
        If txtYearWeek.Text <> "" AndAlso Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            MsgBox("Not a Valid Week Number", , "Year Week Number")
        End If
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        lblDates.Text = ""

        ' Type of Care applies only to OSHC centres. The list gets one entry for each care type
        ' whose approval ID is not blank after trimming.
        cmbTypeOfCare.Visible = (clsCentreDetails.CentreType = TypeOfCentre.OSHC)
        lblTypeOfCare.Visible = cmbTypeOfCare.Visible
        If (Trim(clsCentreDetails.ServiceCCBApprovalIDBSC) <> "") Then
            cmbTypeOfCare.Items.Add("Before")
        End If
        If (Trim(clsCentreDetails.ServiceCCBApprovalIDASC) <> "") Then
            cmbTypeOfCare.Items.Add("After")
        End If
        If (Trim(clsCentreDetails.ServiceCCBApprovalIDVAC) <> "") Then
            cmbTypeOfCare.Items.Add("Vacational")
        End If

    End Sub

    Private Sub btnReport_Click(sender As Object, e As EventArgs) Handles btnReport.Click

        ' When "all" is ticked, the radio buttons and the type-of-care filter are not read at all.
        If chkAll.Checked Then
            PrintAll()
            Exit Sub
        End If


        ' The defaults mean no approval filter and the heading "All". They stay in place for
        ' non-OSHC centres, for the "All" choice and for any text that matches no case below.
        Dim vApprovalId As String = ""
        Dim vForApproval As String = "All"

        If (clsCentreDetails.CentreType = TypeOfCentre.OSHC AndAlso cmbTypeOfCare.Text <> "All") Then
            Select Case cmbTypeOfCare.Text
                Case "Before"
                    vApprovalId = clsCentreDetails.ServiceCCBApprovalIDBSC
                    vForApproval = "Before School Care"
                Case "After"
                    vApprovalId = clsCentreDetails.ServiceCCBApprovalIDASC
                    vForApproval = "After School Care"
                Case "Vacational"
                    vApprovalId = clsCentreDetails.ServiceCCBApprovalIDVAC
                    vForApproval = "Vacational Care"
            End Select
        End If

        ' The choice of path depends on which radio button is checked. If none is checked, nothing
        ' prints.
        If rdoWeekNumber.Checked Then
            PrintByWeekNumber(vApprovalId, vForApproval)
        Else
            If rdoClearingNumber.Checked Then
                ' Clearing-number reports take no approval filter, which matches the Type of Care
                ' box being hidden for this choice.
                PrintByClearingNumber()
            Else
                If rdoChild.Checked Then
                    PrintByChild(vApprovalId, vForApproval)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the Monday-to-Sunday range from the week box. It uses the approval-filtered fill only
    ''' when btnReport_Click resolved a specific care type.
    ''' </summary>
    Private Sub PrintByWeekNumber(vApprovalId As String, vForText As String)
        Dim dsPayForReport As dsCCMSPayments = New dsCCMSPayments()

        ' The connection exists only for the fill. The row processing and report binding that
        ' follow work on the disconnected table.
        Using gblCCMSConnection As New OleDb.OleDbConnection(gblConnectionString)
            Dim dsPTA As New dsCCMSPaymentsTableAdapters.CCMSPaymentsTableAdapter
            dsPTA.Connection = gblCCMSConnection

            If vApprovalId = "" Then
                dsPTA.FillEnrolAdvByWeek(dsPayForReport.CCMSPayments, DateCheck(GetMondayDateFromYW(txtYearWeek.Text)), DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek.Text))))
            Else
                dsPTA.FillEnrolAdvByWeekByApproval(dsPayForReport.CCMSPayments, DateCheck(GetMondayDateFromYW(txtYearWeek.Text)), DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek.Text))), vApprovalId)
            End If

        End Using

        ' Each call works on a fresh dataset, so each row gets its care-type prefix only once.
        processPaymentsTable(dsPayForReport.CCMSPayments)

        Dim rptByWeek As New crtCCMSPaymentsByWeek
        rptByWeek.SetDataSource(dsPayForReport)
        ' Doubling apostrophes keeps a name such as O'Brien inside the single-quoted string
        ' formula.
        rptByWeek.DataDefinition.FormulaFields("CenterName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        rptByWeek.DataDefinition.FormulaFields("WeekNumber").Text = "'" & txtYearWeek.Text & "   (" & lblDates.Text & ")'"
        rptByWeek.DataDefinition.FormulaFields("TypeOfCare").Text = "'" & vForText & "'"

        Dim frmPayRep As frmReportsViewer

        frmPayRep = New frmReportsViewer(rptByWeek, "CCMS Payments By Week")
        frmPayRep.Show()

    End Sub

    ''' <summary>
    ''' Fills every enrolment advance row with no week or approval filter. The heading still shows
    ''' whatever the week box and dates label currently hold.
    ''' </summary>
    Private Sub PrintAll()
        Dim dsPayForReport As dsCCMSPayments = New dsCCMSPayments()


        Using gblCCMSConnection As New OleDb.OleDbConnection(gblConnectionString)
            Dim dsPTA As New dsCCMSPaymentsTableAdapters.CCMSPaymentsTableAdapter
            dsPTA.Connection = gblCCMSConnection

            dsPTA.FillEnrolAdv(dsPayForReport.CCMSPayments)
        End Using

        processPaymentsTable(dsPayForReport.CCMSPayments)

        Dim rptByWeek As New crtCCMSPaymentsByWeek
        rptByWeek.SetDataSource(dsPayForReport)
        rptByWeek.DataDefinition.FormulaFields("CenterName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        rptByWeek.DataDefinition.FormulaFields("WeekNumber").Text = "'For Week Number:  " & txtYearWeek.Text & "   (" & lblDates.Text & ")'"
        rptByWeek.DataDefinition.FormulaFields("TypeOfCare").Text = "''"

        Dim frmPayRep As frmReportsViewer

        frmPayRep = New frmReportsViewer(rptByWeek, "CCMS Enrolment Advance")
        frmPayRep.Show()

    End Sub

    ''' <summary>
    ''' Works in two passes. The first query keeps enrolments whose advance payments and acquittals
    ''' sum to more than zero: amounts of 300 and -300 sum to 0 and drop out, while 300 and -100 sum
    ''' to 200 and stay. The second query then fetches that enrolment's payment details.
    ''' </summary>
    Private Sub PrintEnrolmentsWithAdvanceBalance()
        Dim dsPayForReport As dsCCMSPayments = New dsCCMSPayments()
        Dim sSelect As String = ""
        Dim sSelectChildData As String = ""

        '' fill one by one to remove children with sum(gst) = 0
        sSelect = " SELECT Sum(CCMSPayments.GSTExclusiveAmount) AS SumOfGSTExclusiveAmount, CCMSPayments.EnrolmentID, CCMSPayments.CCBApprovalId, Children.Surname " &
                  " FROM (CCMSEnrolments INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID) INNER JOIN CCMSPayments ON CCMSEnrolments.FaCSIAEnrolmentID = CCMSPayments.EnrolmentID " &
                  " WHERE (((CCMSPayments.RemittanceDescription)='Enrolment advance acquittal' Or (CCMSPayments.RemittanceDescription)='Enrolment advance payment')) " &
                  " GROUP BY CCMSPayments.EnrolmentID, CCMSPayments.CCBApprovalId, Children.Surname, Children.Firstname " &
                  " HAVING (((Sum(CCMSPayments.GSTExclusiveAmount))>0)) " &
                  " ORDER BY Children.Surname, Children.Firstname "

        ' The {0} placeholder takes one enrolment ID per call through String.Format. Apostrophes
        ' in the ID are doubled first so it stays inside the quoted literal.
        sSelectChildData = " SELECT Children.Surname & ' ' & Children.FirstName AS ChildFullName, CCMSPayments.ID, CCMSPayments.ChgDate, CCMSPayments.ChgUser, CCMSPayments.TypeOfError, CCMSPayments.TransactionID, CCMSPayments.ReturnCode, CCMSPayments.ReturnError, CCMSPayments.ReturnMessage, CCMSPayments.LastPage, CCMSPayments.PaymentLineItemID, CCMSPayments.ClearingNumber, CCMSPayments.PayeeID, CCMSPayments.CCBApprovalId, CCMSPayments.DatePaid, CCMSPayments.FinancialYear, CCMSPayments.InvoiceNumber, CCMSPayments.OrganisationInvoiceNumber, CCMSPayments.PaymentType, CCMSPayments.RemittanceDescription, CCMSPayments.ProcessingDate, CCMSPayments.GSTExclusiveAmount, CCMSPayments.PaymentOrRefund, CCMSPayments.OffsetIndicator, CCMSPayments.EnrolmentID, Children.ID AS ChildID, Children.FamilyID " &
                             " FROM (CCMSPayments LEFT JOIN CCMSEnrolments ON CCMSPayments.EnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) LEFT JOIN Children ON CCMSEnrolments.ChildID = Children.ID " &
                             " WHERE (((CCMSPayments.PaymentType)='CCB Enrolment Advance') AND ((CCMSPayments.PaymentOrRefund)='Payment') AND ((CCMSPayments.EnrolmentID)= '{0}' )) " &
                             " "

        Dim oDT As DataTable = Vars.gblDBConnector.GetDataTable(sSelect)
        ' Built standalone so that it can be added to dsPaymentsForReport after the loop.
        Dim dtCCMSPayments As dsCCMSPayments.CCMSPaymentsDataTable = New dsCCMSPayments.CCMSPaymentsDataTable()
        Dim rRow As DataRow
        ' Rows keep the surname and first-name order of the aggregate query. The result issues one
        ' detail query for each enrolment that passed.
        For Each oRow As DataRow In oDT.Rows
            Dim dt As DataTable = Vars.gblDBConnector.GetDataTable(String.Format(sSelectChildData, oRow("EnrolmentID").ToString().Replace("'", "''")))
            If dt.Rows.Count > 0 Then
                ' Only the first matching advance payment row is kept for each enrolment.
                ' Enrolments with no such row are left out of the report.
                Dim oChildRow As DataRow = dt.Rows(0)
                rRow = dtCCMSPayments.NewRow
                rRow("ChildFullName") = oChildRow("ChildFullName")
                rRow("DatePaid") = oChildRow("DatePaid")
                rRow("PaymentType") = oChildRow("PaymentType")
                rRow("RemittanceDescription") = oChildRow("RemittanceDescription")
                rRow("ClearingNumber") = oChildRow("ClearingNumber")
                If (clsCentreDetails.CentreType = TypeOfCentre.OSHC) Then
                    ' The approval ID comes from the aggregate row rather than the detail row. The
                    ' prefixes are the same ones processPaymentsTable adds.
                    If (oRow("CCBApprovalId") = clsCentreDetails.ServiceCCBApprovalIDBSC) Then
                        rRow("PaymentType") = "BSC - " & oChildRow("PaymentType")
                    ElseIf (oRow("CCBApprovalId") = clsCentreDetails.ServiceCCBApprovalIDASC) Then
                        rRow("PaymentType") = "ASC - " & oChildRow("PaymentType")
                    ElseIf (oRow("CCBApprovalId") = clsCentreDetails.ServiceCCBApprovalIDVAC) Then
                        rRow("PaymentType") = "VAC - " & oChildRow("PaymentType")
                    End If
                End If
                ' The amount always goes to PaymentAmt, because the detail query already limits
                ' rows to PaymentOrRefund = 'Payment'.
                rRow("PaymentAmt") = oChildRow("GSTExclusiveAmount")
                dtCCMSPayments.Rows.Add(rRow)
            End If
        Next

        ' Clearing first removes the previous run's table from the shared dataset, so the report
        ' binds only to this run's rows.
        dsPaymentsForReport.Tables.Clear()
        dsPaymentsForReport.Tables.Add(dtCCMSPayments)
        Dim rptByWeek As New crtCCMSPaymentsByWeek
        rptByWeek.SetDataSource(dsPaymentsForReport)
        rptByWeek.DataDefinition.FormulaFields("CenterName").Text = "'" & (clsCentreDetails.CentreName.Replace("'", "''")) & "'"
        rptByWeek.DataDefinition.FormulaFields("WeekNumber").Text = "'All Enrolment Advance Payments - by Date Created'"
        rptByWeek.DataDefinition.FormulaFields("TypeOfCare").Text = "'All '"

        Dim frmPayRep As New frmReportsViewer(rptByWeek, "CCMS Enrolment Advance")
        frmPayRep.Show()
    End Sub

    ''' <summary>
    ''' Filters on the combo's displayed text, which comes from the ClearingNumber column of the
    ''' cached list.
    ''' </summary>
    Private Sub PrintByClearingNumber()
        Dim dsPayForReport As dsCCMSPayments = New dsCCMSPayments()

        Using gblCCMSConnection As New OleDb.OleDbConnection(gblConnectionString)
            Dim dsPTA As New dsCCMSPaymentsTableAdapters.CCMSPaymentsTableAdapter
            dsPTA.Connection = gblCCMSConnection

            dsPTA.FillEnrolAdvByClearingNumber(dsPayForReport.CCMSPayments, cmbClearingNumbers.Text)
        End Using

        processPaymentsTable(dsPayForReport.CCMSPayments)

        Dim rptByWeek As New crtCCMSPaymentsByClearing
        rptByWeek.SetDataSource(dsPayForReport)
        rptByWeek.DataDefinition.FormulaFields("CenterName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        rptByWeek.DataDefinition.FormulaFields("ClearingNumber").Text = "'" & cmbClearingNumbers.Text & "'"

        Dim frmPayRep As frmReportsViewer

        frmPayRep = New frmReportsViewer(rptByWeek, "CCMS Payments By Clearing Number")
        frmPayRep.Show()

    End Sub

    ''' <summary>
    ''' MinValue and MaxValue leave the date range unbounded. If no child is selected, SelectedValue
    ''' is Nothing and CInt turns it into 0.
    ''' </summary>
    Private Sub PrintByChild(vApprovalId As String, vForText As String)
        Dim dsPayForReport As dsCCMSPayments = New dsCCMSPayments()

        Dim StartDate As DateTime = DateTime.MinValue
        Dim EndDate As DateTime = DateTime.MaxValue

        Using gblCCMSConnection As New OleDb.OleDbConnection(gblConnectionString)
            Dim dsPTA As New dsCCMSPaymentsTableAdapters.CCMSPaymentsTableAdapter
            dsPTA.Connection = gblCCMSConnection
            If vApprovalId = "" Then
                dsPTA.FillEnrolAdvByChildID(dsPayForReport.CCMSPayments, CInt(cmbChild.SelectedValue), StartDate, EndDate)
            Else
                dsPTA.FillEnrolAdvByChildIDByApproval(dsPayForReport.CCMSPayments, CInt(cmbChild.SelectedValue), StartDate, EndDate, vApprovalId)
            End If

        End Using

        processPaymentsTable(dsPayForReport.CCMSPayments)

        Dim rptByChild As New crtCCMSPaymentsByChild
        rptByChild.SetDataSource(dsPayForReport)
        rptByChild.DataDefinition.FormulaFields("CenterName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        ' Left empty, so the child report's week heading shows as a blank quoted string.
        Dim WeekText As String = ""

        rptByChild.DataDefinition.FormulaFields("WeekNumber").Text = "'" & WeekText & "'"
        rptByChild.DataDefinition.FormulaFields("TypeOfCare").Text = "'" & vForText & "'"
        rptByChild.DataDefinition.FormulaFields("ChildName").Text = "'" & cmbChild.Text.Replace("'", "''") & "'"

        Dim frmPayRep As New frmReportsViewer(rptByChild, "CCMS Payments By Child")
        frmPayRep.Show()

    End Sub

    ''' <summary>
    ''' Changes rows in place. On OSHC centres it prefixes PaymentType with the care type whose
    ''' approval ID matches the row. It derives WeekNumber from WeekEnding, blank when null. It
    ''' sends GSTExclusiveAmount to PaymentAmt or RefundAmt.
    ''' </summary>
    Private Sub processPaymentsTable(payDataTable As dsCCMSPayments.CCMSPaymentsDataTable)
        For Each row As dsCCMSPayments.CCMSPaymentsRow In payDataTable
            If (clsCentreDetails.CentreType = TypeOfCentre.OSHC) Then
                If row.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDBSC Then
                    row.PaymentType = "BSC - " & row.PaymentType
                ElseIf row.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDASC Then
                    row.PaymentType = "ASC - " & row.PaymentType
                ElseIf row.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDVAC Then
                    row.PaymentType = "VAC - " & row.PaymentType
                End If
            End If
            ' The typed row's null check has to come before reading WeekEnding, which cannot be
            ' read while null.
            If Not row.IsWeekEndingNull Then
                row.WeekNumber = clsYearWeekDates.GetYWFromDate(row.WeekEnding)
            Else
                row.WeekNumber = ""
            End If

            ' The comparison ignores case, so "payment" and "Payment" both count. Any other value,
            ' including "Refund", goes to RefundAmt.
            If UCase(row.PaymentOrRefund) = "PAYMENT" Then
                row.PaymentAmt = row.GSTExclusiveAmount
            Else
                row.RefundAmt = row.GSTExclusiveAmount
            End If

        Next
        Return
    End Sub

    Private Sub rdoClearingNumber_CheckedChanged(sender As Object, e As EventArgs) Handles rdoClearingNumber.CheckedChanged

        ' CheckedChanged fires both when the button is checked and when it is unchecked, so the
        ' boxes and visibility update in both directions.
        toggleBoxes()

        cmbTypeOfCare.Visible = ((clsCentreDetails.CentreType = TypeOfCentre.OSHC) AndAlso Not rdoClearingNumber.Checked)
        lblTypeOfCare.Visible = cmbTypeOfCare.Visible

        If rdoClearingNumber.Checked Then
            If IsNothing(dsPay) Then
                Try
                    Dim sSelect As String
                    ' DISTINCT applies to the date and number pair together, so a clearing number
                    ' paid on two dates appears twice. The newest payments come first.
                    sSelect = " SELECT distinct DatePaid, CCMSPayments.ClearingNumber FROM CCMSPayments where ClearingNumber is not null and ClearingNumber <> '' Order By  DatePaid desc, ClearingNumber desc"

                    ' The adapter opens and closes the connection itself during Fill, and Using
                    ' disposes the adapter afterwards.
                    Using da As New OleDb.OleDbDataAdapter(sSelect, New OleDb.OleDbConnection(gblConnectionString))
                        dsPay = New DataSet("ClearingNumber")
                        Dim tblDates As New DataTable("ClearingNumbers")
                        dsPay.Tables.Add(tblDates)
                        Call da.Fill(dsPay, "ClearingNumbers")
                    End Using

                    cmbClearingNumbers.DataSource = dsPay.Tables("ClearingNumbers")
                    cmbClearingNumbers.DisplayMember = "ClearingNumber"

                Catch ex As Exception
                    dsPay = Nothing
                    MsgBox(ex.Message, , "Error Reading From Payments Table")
                End Try

            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the typed table's rows into a plain DataTable, then looks up each row's enrolment in
    ''' turn.
    ''' </summary>
    Private Sub RemoveZeroBalances(payDataTable As dsCCMSPayments.CCMSPaymentsDataTable)
        Dim dt As DataTable = payDataTable.CopyToDataTable()

        For Each row As DataRow In dt.Rows
            Dim vEnrolmentID As String = row("EnrolmentID")
            Dim sSQL As String
            ' HAVING picks one enrolment's 'CCB Enrolment Advance' group after grouping. The
            ' single value returned is that group's GSTExclusiveAmount total, which CDec converts
            ' into vTotal.
            sSQL = "SELECT Sum(CCMSPayments.GSTExclusiveAmount) AS SumOfGSTExclusiveAmount " _
                & " FROM CCMSPayments " _
                & " GROUP BY CCMSPayments.EnrolmentID, CCMSPayments.PaymentType " _
                & " HAVING CCMSPayments.EnrolmentID = '" & row("EnrolmentID").ToString().Replace("'", "''") & "'" _
                & " And CCMSPayments.PaymentType = 'CCB Enrolment Advance'"

            Dim vTotal As Decimal = CDec(Vars.gblDBConnector.GetSQLValue(sSQL))

        Next
    End Sub

    ''' <summary>
    ''' Enables only the input belonging to the checked radio button, so only the value its print
    ''' method reads can be edited.
    ''' </summary>
    Private Sub toggleBoxes()

        txtYearWeek.Enabled = rdoWeekNumber.Checked
        cmbClearingNumbers.Enabled = rdoClearingNumber.Checked
        cmbChild.Enabled = rdoChild.Checked

    End Sub

    Private Sub rdoChild_CheckedChanged(sender As Object, e As EventArgs) Handles rdoChild.CheckedChanged
        toggleBoxes()

        ' The type-of-care rule is the same one the clearing-number handler uses. With the child
        ' button checked, the clearing button is unchecked, so OSHC centres see the box.
        cmbTypeOfCare.Visible = ((clsCentreDetails.CentreType = TypeOfCentre.OSHC) AndAlso Not rdoClearingNumber.Checked)
        lblTypeOfCare.Visible = cmbTypeOfCare.Visible

        If rdoChild.Checked Then
            If IsNothing(dsChildren) Then
                Try
                    Dim sSelect As String
                    ' Lists only children marked Visible, ordered by surname then first name.
                    sSelect = " SELECT ID, Children.Surname + ' ' + Children.FirstName as ChildFullName " _
                        & " FROM Children Where  Visible = True " _
                        & "Order By  Surname, FirstName"

                    Using da As New OleDb.OleDbDataAdapter(sSelect, New OleDb.OleDbConnection(gblConnectionString))
                        dsChildren = New DataSet("Children")
                        Dim tblChildren As New DataTable("ChildrenTable")
                        dsChildren.Tables.Add(tblChildren)
                        Call da.Fill(dsChildren, "ChildrenTable")
                    End Using

                    cmbChild.DataSource = dsChildren.Tables("ChildrenTable")
                    cmbChild.DisplayMember = "ChildFullName"
                    ' ID becomes SelectedValue, which PrintByChild converts with CInt.
                    ' ChildFullName becomes the text shown in the combo and in the report heading.
                    cmbChild.ValueMember = "ID"

                Catch ex As Exception
                    dsChildren = Nothing
                    MsgBox(ex.Message, , "Error Reading From Children Table")
                End Try

            End If
        End If

    End Sub

    Private Sub chkAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkAll.CheckedChanged
        ' Disabling the group stops the selection inputs from being changed while btnReport_Click
        ' sends every run to PrintAll.
        GroupBox1.Enabled = Not (chkAll.Checked)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Runs the advance-balance report whatever the state of chkAll, the radio buttons or the
        ' Type of Care box.
        PrintEnrolmentsWithAdvanceBalance()
    End Sub
End Class
