' Builds and shows a Crystal report of CCMS payments, filtered by year-week, by clearing number,
' or by child over an optional range of weeks. The radio-button handlers enable the matching
' inputs. On first use they also load the clearing-number and child lists into form-level
' datasets. btnReport_Click picks one Print method, which fills a typed dataset through the table
' adapter and passes the rows through processPaymentsTable. It then sets the report's header
' formulas and opens the viewer. For OSHC centres, the type-of-care choice becomes an approval ID
' that narrows the week and child queries.
Imports System.Data
Imports System.Data.OleDb
Imports Janus.Windows.GridEX
Imports DordaNia.Reports

Public Class frmCCMSPayments

    ''' <summary>
    ''' Holds the clearing-number list after its first load, so the query runs only once per form.
    ''' </summary>
    Private dsPay As DataSet
    ''' <summary>
    ''' Holds the child list after its first load, so the query runs only once per form.
    ''' </summary>
    Private dsChildren As DataSet

    ''' <summary>
    ''' This runs on every edit, so partly typed values are also checked; the message shows only
    ''' when the box is not being typed in.
    ''' </summary>
    Private Sub txtWeekNumber_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeek.TextChanged
        If Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            If Not txtYearWeek.Focused Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
            End If
            lblDates.Text = ""
        Else
            ' The label shows a seven-day span: the date for the year-week and the date six days
            ' after it.
            lblDates.Text = DateCheck(GetMondayDateFromYW(txtYearWeek.Text)) & " - " & DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek.Text)))
        End If
    End Sub


    ''' <summary>
    ''' The type-of-care choice is shown only for OSHC centres. Each option is added only when the
    ''' centre has a non-blank approval ID for it.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        lblDates.Text = ""

        cmbTypeOfCare.Visible = (clsCentreDetails.CentreType = TypeOfCentre.OSHC) 'BSC,ASC, VAC
        lblTypeOfCare.Visible = cmbTypeOfCare.Visible
        If Trim(clsCentreDetails.ServiceCCBApprovalIDBSC) <> "" Then cmbTypeOfCare.Items.Add("Before")
        If Trim(clsCentreDetails.ServiceCCBApprovalIDASC) <> "" Then cmbTypeOfCare.Items.Add("After")
        If Trim(clsCentreDetails.ServiceCCBApprovalIDVAC) <> "" Then cmbTypeOfCare.Items.Add("Vacational")

    End Sub

    Private Sub btnReport_Click(sender As Object, e As EventArgs) Handles btnReport.Click

        Dim vApprovalId As String = ""
        Dim vForText As String = "All"

        ' For non-OSHC centres, for "All", and for any other text, vApprovalId stays empty. The
        ' Print methods read an empty ID as "no approval filter".
        If clsCentreDetails.CentreType = TypeOfCentre.OSHC AndAlso cmbTypeOfCare.Text <> "All" Then
            Select Case cmbTypeOfCare.Text
                Case "Before"
                    vApprovalId = clsCentreDetails.ServiceCCBApprovalIDBSC
                    vForText = "Before School Care"
                Case "After"
                    vApprovalId = clsCentreDetails.ServiceCCBApprovalIDASC
                    vForText = "After School Care"
                Case "Vacational"
                    vApprovalId = clsCentreDetails.ServiceCCBApprovalIDVAC
                    vForText = "Vacational Care"
            End Select
        End If

        ' The clearing-number report takes no approval ID. If no radio button is checked, nothing
        ' is printed.
        If rdoWeekNumber.Checked Then
            PrintByWeekNumber(vApprovalId, vForText)
        ElseIf rdoClearingNumber.Checked Then
            PrintByClearingNumber()
        ElseIf rdoChild.Checked Then
            PrintByChild(vApprovalId, vForText)
        End If

    End Sub

    Private Sub PrintByWeekNumber(vApprovalId As String, vForText As String)

        Dim ds As New dsCCMSPayments

        Using cn As New OleDbConnection(gblConnectionString)
            Dim da As New dsCCMSPaymentsTableAdapters.CCMSPaymentsTableAdapter
            da.Connection = cn     'fid the dates Monday to Sunday
            ' An empty approval ID selects the query without the approval parameter.
            If vApprovalId = "" Then
                ' Only this fill is wrapped. After an error the message is shown and the report
                ' still builds from whatever rows were loaded, possibly none.
                Try
                    da.FillByPaymentWeek(ds.CCMSPayments, DateCheck(GetMondayDateFromYW(txtYearWeek.Text)), DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek.Text))))
                Catch ex As Exception
                    MsgBox(ex.Message, , "Non Critical Error")
                End Try

            Else
                da.FillByPaymentWeekByApproval(ds.CCMSPayments, DateCheck(GetMondayDateFromYW(txtYearWeek.Text)), DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek.Text))), vApprovalId)
            End If
        End Using

        ' Must run before SetDataSource so the derived columns are filled when the report reads
        ' them.
        processPaymentsTable(ds.CCMSPayments)

        'array or dataset for the crystal report , add two tables together
        'here just using one table
        Dim rpt As New crtCCMSPaymentsByWeek
        rpt.SetDataSource(ds)
        ' Formula text is a Crystal string literal in single quotes. Doubling any quote inside the
        ' centre name keeps the literal intact.
        rpt.DataDefinition.FormulaFields.Item("CenterName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'" ' add to header
        ' Takes its date range from lblDates, which the TextChanged handler keeps in step with
        ' txtYearWeek.
        rpt.DataDefinition.FormulaFields.Item("WeekNumber").Text = "'" & txtYearWeek.Text & "   (" & lblDates.Text & ")'" ' add to header
        rpt.DataDefinition.FormulaFields.Item("TypeOfCare").Text = "'" & vForText & "'" ' add to header

        Dim vFrm As New frmReportsViewer(rpt, "CCMS Payments By Week")
        vFrm.Show()
    End Sub

    Private Sub PrintByClearingNumber()

        Dim ds As New dsCCMSPayments

        Using cn As New OleDbConnection(gblConnectionString)
            Dim da As New dsCCMSPaymentsTableAdapters.CCMSPaymentsTableAdapter
            da.Connection = cn     'fid the dates Monday to Sunday
            ' The combo's text is the ClearingNumber display member of the selected row.
            da.FillByClearingNumber(ds.CCMSPayments, cmbClearingNumbers.Text)
        End Using

        processPaymentsTable(ds.CCMSPayments)

        'array or dataset for the crystal report , add two tables together
        'here just using one table
        Dim rpt As New crtCCMSPaymentsByClearing
        rpt.SetDataSource(ds)
        rpt.DataDefinition.FormulaFields.Item("CenterName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'" ' add to header
        rpt.DataDefinition.FormulaFields.Item("ClearingNumber").Text = "'" & cmbClearingNumbers.Text & "'" ' add to header

        Dim vFrm As New frmReportsViewer(rpt, "CCMS Payments By Clearing Number")
        vFrm.Show()

    End Sub

    Private Sub PrintByChild(vApprovalId As String, vForText As String)

        Dim ds As New dsCCMSPayments

        ' A blank bound stays at the extreme date, so that side of the range is open.
        Dim vFromWeek As Date = Date.MinValue 'some date way back
        Dim vToWeek As Date = Date.MaxValue ' future

        If Trim(txtFromWeek.Text) <> "" Then
            If clsYearWeekDates.ValidateYearWeek(txtFromWeek.Text) Then
                vFromWeek = DateCheck(GetMondayDateFromYW(txtFromWeek.Text))
            Else
                MsgBox("Invalid Week Number", MsgBoxStyle.Exclamation, "Error")
                txtFromWeek.SelectAll()
                ' An invalid week stops here, before any query, and selects the text for re-entry.
                Exit Sub
            End If
        End If


        If (Trim(txtToWeek.Text) <> "") Then
            If clsYearWeekDates.ValidateYearWeek(txtToWeek.Text) Then
                ' The upper bound is six days after the week's start date, so the whole final week
                ' is included. With the same week in both boxes, the range covers exactly those
                ' seven days.
                vToWeek = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtToWeek.Text)))
            Else
                MsgBox("Invalid Week Number", MsgBoxStyle.Exclamation, "Error")
                txtToWeek.SelectAll()
                Exit Sub
            End If
        End If

        Using cn As New OleDbConnection(gblConnectionString)
            Dim da As New dsCCMSPaymentsTableAdapters.CCMSPaymentsTableAdapter
            da.Connection = cn     'fid the dates Monday to Sunday
            If vApprovalId = "" Then
                ' SelectedValue is the child ID set by ValueMember. CInt of Nothing gives 0 when
                ' no child is selected.
                da.FillByChildID(ds.CCMSPayments, CInt(cmbChild.SelectedValue), vFromWeek, vToWeek)
            Else
                da.FillByChildIDByApproval(ds.CCMSPayments, CInt(cmbChild.SelectedValue), vFromWeek, vToWeek, vApprovalId)
            End If

        End Using

        processPaymentsTable(ds.CCMSPayments)

        'array or dataset for the crystal report , add two tables together
        'here just using one table
        Dim rpt As New crtCCMSPaymentsByChild
        rpt.SetDataSource(ds)
        rpt.DataDefinition.FormulaFields.Item("CenterName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'" ' add to header

        Dim vDate As String = ""
        ' Header text example: only the From box filled with W gives "From W"; both blank gives an
        ' empty heading.
        If (Trim(txtFromWeek.Text) <> "") And (Trim(txtToWeek.Text) <> "") Then
            vDate = txtFromWeek.Text & " to " & txtToWeek.Text
        ElseIf Trim(txtFromWeek.Text) <> "" Then
            vDate = "From " & txtFromWeek.Text
        ElseIf Trim(txtToWeek.Text) <> "" Then
            vDate = "To " & txtToWeek.Text
        End If


        rpt.DataDefinition.FormulaFields.Item("WeekNumber").Text = "'" & vDate & "'" ' add to header
        rpt.DataDefinition.FormulaFields.Item("TypeOfCare").Text = "'" & vForText & "'" ' add to header
        rpt.DataDefinition.FormulaFields.Item("ChildName").Text = "'" & cmbChild.Text.Replace("'", "''") & "'" ' add to header

        Dim vFrm As New frmReportsViewer(rpt, "CCMS Payments By Child")
        vFrm.Show()

    End Sub


    ''' <summary>
    ''' Changes rows in place. For OSHC centres, PaymentType gets a BSC, ASC or VAC prefix. The
    ''' prefix comes from the first approval ID that matches, tried in that order, and rows matching
    ''' none stay unchanged. WeekNumber is derived from WeekEnding, or left blank when that is null.
    ''' The GST-exclusive amount goes to PaymentAmt when PaymentOrRefund is "payment" in any case,
    ''' and to RefundAmt for every other value. For example, "Payment" with 100 sets PaymentAmt to
    ''' 100 and leaves RefundAmt untouched.
    ''' </summary>
    Private Sub processPaymentsTable(payDataTable As dsCCMSPayments.CCMSPaymentsDataTable)

        For Each row In payDataTable
            If clsCentreDetails.CentreType = TypeOfCentre.OSHC Then
                If row.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDBSC Then
                    row.PaymentType = "BSC - " & row.PaymentType
                ElseIf row.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDASC Then
                    row.PaymentType = "ASC - " & row.PaymentType
                ElseIf row.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDVAC Then
                    row.PaymentType = "VAC - " & row.PaymentType
                End If
            End If

            If row.IsWeekEndingNull Then
                row.WeekNumber = ""
            Else
                row.WeekNumber = clsYearWeekDates.GetYWFromDate(row.WeekEnding)
            End If
            If UCase(row.PaymentOrRefund) = "PAYMENT" Then
                row.PaymentAmt = row.GSTExclusiveAmount
            Else
                row.RefundAmt = row.GSTExclusiveAmount
            End If

        Next

    End Sub

    Private Sub rdoClearingNumber_CheckedChanged(sender As Object, e As EventArgs) Handles rdoClearingNumber.CheckedChanged
        toggleBoxes()
        ' Type of care is hidden in clearing mode because that query takes no approval ID.
        cmbTypeOfCare.Visible = (clsCentreDetails.CentreType = TypeOfCentre.OSHC) AndAlso Not rdoClearingNumber.Checked
        lblTypeOfCare.Visible = cmbTypeOfCare.Visible

        ' Loads only on the first switch into clearing mode, while dsPay is still Nothing.
        If rdoClearingNumber.Checked AndAlso IsNothing(dsPay) Then

            '---------------fill combo boxes
            Try
                ' Lists distinct date and clearing-number pairs, newest first, leaving out null
                ' and blank numbers.
                Dim sqlString As String = " SELECT distinct DatePaid, CCMSPayments.ClearingNumber FROM CCMSPayments where ClearingNumber is not null and ClearingNumber <> '' Order By  DatePaid desc, ClearingNumber desc"

                ' Fill opens the closed connection for the query and closes it afterwards.
                Using da As New OleDbDataAdapter(sqlString, New OleDbConnection(gblConnectionString))
                    dsPay = New DataSet("ClearingNumber")
                    Dim dt As New DataTable("ClearingNumbers")
                    dsPay.Tables.Add(dt)
                    da.Fill(dsPay, "ClearingNumbers")
                End Using

                cmbClearingNumbers.DataSource = dsPay.Tables("ClearingNumbers")
                cmbClearingNumbers.DisplayMember = "ClearingNumber"

            Catch ex As Exception
                MsgBox(ex.Message, , "Error Reading From Payments Table")
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Each input is enabled only for its own mode. The week-range boxes are visible only in child
    ''' mode.
    ''' </summary>
    Private Sub toggleBoxes()
        txtYearWeek.Enabled = rdoWeekNumber.Checked
        cmbClearingNumbers.Enabled = rdoClearingNumber.Checked
        cmbChild.Enabled = rdoChild.Checked
        lblWeekRange.Visible = rdoChild.Checked
        txtFromWeek.Visible = rdoChild.Checked
        txtToWeek.Visible = rdoChild.Checked
        lblTo.Visible = rdoChild.Checked
    End Sub

    Private Sub rdoChild_CheckedChanged(sender As Object, e As EventArgs) Handles rdoChild.CheckedChanged
        toggleBoxes()
        ' Uses the same visibility rule as the clearing handler. Both handlers run when the
        ' selection moves between those radio buttons, so the result agrees whichever runs last.
        cmbTypeOfCare.Visible = (clsCentreDetails.CentreType = TypeOfCentre.OSHC) AndAlso Not rdoClearingNumber.Checked
        lblTypeOfCare.Visible = cmbTypeOfCare.Visible

        If rdoChild.Checked AndAlso IsNothing(dsChildren) Then

            '---------------fill combo boxes
            Try
                ' Returns each visible child's ID and "Surname FirstName" as the display name,
                ' sorted by surname and then first name.
                Dim sqlString As String = " SELECT ID, Children.Surname + ' ' + Children.FirstName as ChildFullName  FROM Children Where Visible = True Order By  Surname,FirstName "

                Using da As New OleDbDataAdapter(sqlString, New OleDbConnection(gblConnectionString))
                    dsChildren = New DataSet("Children")
                    Dim dt As New DataTable("ChildrenTable")
                    dsChildren.Tables.Add(dt)
                    da.Fill(dsChildren, "ChildrenTable")
                End Using

                cmbChild.DataSource = dsChildren.Tables("ChildrenTable")
                cmbChild.DisplayMember = "ChildFullName"
                ' ID as the value member is what PrintByChild converts with CInt.
                cmbChild.ValueMember = "ID"


            Catch ex As Exception
                MsgBox(ex.Message, , "Error Reading From Children Table")
            End Try
        End If
    End Sub

End Class
