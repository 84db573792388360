' Builds and shows a report of children who owe money and have made no payment for a set number of
' days, optionally limited to those with no attendance for a second number of days. The print
' handler first loads all visible children with their guardians' details. For each child it reads
' the latest payment, then the summed account balance, then, if that filter is on, the latest
' attendance. Children who pass every test are added to the shared dataset's LastPaymentActivity
' table, while a progress bar and labels track the work. Finally the dataset is bound to
' crtLastPaymentActivity, the heading formulas are set and the viewer opens modally.
Imports System.Data.OleDb

Public Class frmLastPaymentActiviy

    ''' <summary>
    ''' Kept for the life of the form and reused on every print, which is why the handler clears its
    ''' table first.
    ''' </summary>
    Private ds As New dsPaymentsReport

    Private Sub butPrintReport_Click(sender As Object, e As EventArgs) Handles butPrintReport.Click

        Dim strHeaderBit As String = ""

        Dim intCounter As Integer = 0

        ' Without this, a second print would also list the rows from the previous run.
        ds.LastPaymentActivity.Clear()
        Dim NoOfDaysSinceLastPayment As Integer = NumCheck(txtNumberOfDaysSincePayment.Text)
        ' The cutoff is midnight today minus the day count; with 28, only a latest payment dated
        ' earlier than 28 days back qualifies.
        Dim LastPaymentDate As Date = Now.Date.AddDays(-NoOfDaysSinceLastPayment)

        Dim NoOfDaysSinceLastAttendance As Integer = NumCheck(txtNumberOfDaysSinceAttended.Text)
        Dim LastAttendanceDate As Date = Now.Date.AddDays(-NoOfDaysSinceLastAttendance)

        ' The heading note appears only when the attendance filter is active; zero or less leaves
        ' it empty and, through the same test below, skips the attendance check.
        If NoOfDaysSinceLastAttendance > 0 Then
            strHeaderBit = String.Format("  and with No Attendances for {0} days.", NoOfDaysSinceLastAttendance)
        End If

        Dim strWhere As String = ""

        strWhere = "Where Children.Visible = true "

        Dim strSQL As String = "Select Children.ID, ChildrenGuid, Surname, Firstname, " &
                        "Families.GuardiansSurname, Families.GuardiansFirstName, " &
                        "Families.GuardiansMobilePhone, Families.GuardiansHomePhone From Children  " &
                        "INNER JOIN Families ON Children.FamilyGuid = Families.FamilyGuid " &
                        strWhere &
                        " Order By Surname, Firstname "
        Dim dtChildren As DataTable = gblDBConnector.GetDataTable(strSQL)

        Dim awayMomment As Boolean = False
        Dim AwayChildRecondTransDate As DateTime = Nothing

        Dim trimmedChildsName As String = ""

        With ProgressBar1
            .Value = 0
            .Maximum = dtChildren.Rows.Count + 1
            .Visible = True
        End With

        For Each rChildRow As DataRow In dtChildren.Rows
            ' Each child gets its own connection for the payment reader, which the Using block
            ' disposes at the end of the iteration.
            Using connection As New OleDbConnection(gblConnectionString)
                connection.Open()

                ' Top 1 ordered by TransDate descending yields the most recent payment, so the
                ' loop below normally handles one row. Single quotes in the GUID are doubled to
                ' keep the SQL literal intact.
                Dim rPayment As OleDbDataReader = gblDBConnector.GetDataReader(
                    "Select Top 1 ChildGuid, TransDate, Amount, " &
                    "EntryType, Description From AccountTransactions " &
                    "Where AccountTransactions.EntryType = " & EntryTypes.Payment & " and ChildGuid = '" & rChildRow.Item("ChildrenGuid").ToString.Replace("'", "''") & "' " &
                    "Order by Transdate Desc ", connection)

                If rPayment.HasRows Then
                    While rPayment.Read

                        awayMomment = False

                        Dim recondBalance As Decimal
                        trimmedChildsName = rChildRow.Item("Surname") & " " & rChildRow.Item("Firstname")
                        Dim strChildGuid As String = rChildRow.Item("ChildrenGuid").ToString

                        'First check id the account has an overall balance
                        recondBalance = DecCheck(gblDBConnector.GetSQLValue(
                                     String.Format("Select SUM(AmountDue - AmountPaid + RefundGiven) As Balance From AccountSummary Where ChildGuid = '{0}'", strChildGuid.Replace("'", "''"))))
                        If recondBalance > 0 Then
                            awayMomment = True
                        End If

                        ' A child stays a candidate only when both conditions hold: a positive
                        ' balance and a last payment strictly before the cutoff.
                        If rPayment.Item("TransDate") < LastPaymentDate And awayMomment = True Then
                            awayMomment = True
                        Else
                            awayMomment = False
                        End If

                        If awayMomment = True Then

                            ' MinValue marks "no attendance found", which later leaves
                            ' LastAttendanceDate blank.
                            AwayChildRecondTransDate = Date.MinValue

                            If NumCheck(txtNumberOfDaysSinceAttended.Text) > 0 Then
                                'First get the child's latest attendance date

                                Dim dbc As IDbConnection = gblDBConnector.GetDbConnection
                                ' If the query throws, the empty Catch leaves awayMomment True, so
                                ' the child is still listed; Finally closes the connection either
                                ' way.
                                Try
                                    dbc.Open()

                                    ' The latest fee-generated transaction that is not marked
                                    ' absent serves as the last attendance; only its first row is
                                    ' read.
                                    Dim rAttendance As IDataReader = gblDBConnector.ExecuteQuery(("Select TransDate from AccountTransactions where EntryType = " & EntryTypes.Fees &
                                                                                                  " And ChildGuid = '" & rChildRow.Item("ChildrenGUID").ToString.Replace("'", "''") & "' and Absent = False and FeeGenerated = True order by TransDate DESC"), dbc)

                                    If rAttendance.Read Then
                                        Dim testdate As Date = rAttendance(0)

                                        AwayChildRecondTransDate = testdate.Date

                                        ' With 14 days, an attendance 10 days ago excludes the
                                        ' child, while one 20 days ago keeps them. A child with no
                                        ' attendance row stays included.
                                        If AwayChildRecondTransDate >= LastAttendanceDate Then
                                            'the child attended within the time frame of this report. Not suitable for the report then.
                                            awayMomment = False
                                        End If
                                    End If
                                    rAttendance.Close()
                                Catch ex As Exception
                                Finally
                                    If dbc IsNot Nothing Then
                                        dbc.Close()
                                        dbc = Nothing
                                    End If
                                End Try
                            End If

                            If awayMomment = True Then
                                intCounter = intCounter + 1

                                Dim dr As dsPaymentsReport.LastPaymentActivityRow = ds.LastPaymentActivity.NewRow

                                dr("ChildsName") = rChildRow.Item("Surname").ToString & "  " & rChildRow.Item("FirstName")
                                dr("FamilyName") = rChildRow.Item("GuardiansSurname").ToString & "  " & rChildRow.Item("GuardiansFirstName")
                                dr("Phone1") = rChildRow.Item("GuardiansMobilePhone").ToString
                                dr("Phone2") = rChildRow.Item("GuardiansHomePhone").ToString
                                ' Dates and amounts are stored as preformatted text; "C2" follows
                                ' the current culture's currency format.
                                dr("LastPaymentDate") = Format(rPayment.Item("TransDate"), "dd/MM/yyyy")
                                dr("LastPaymentAmount") = Format(rPayment.Item("Amount"), "C2")
                                dr("LastPaymentType") = rPayment.Item("Description").ToString
                                dr("AmountOutstanding") = Format(recondBalance, "C2")
                                If AwayChildRecondTransDate > Date.MinValue Then
                                    dr("LastAttendanceDate") = Format(AwayChildRecondTransDate, "dd/MM/yyyy")
                                End If

                                ds.LastPaymentActivity.AddLastPaymentActivityRow(dr)

                            End If
                        End If
                    End While
                End If
                rPayment.Close()
                ProgressBar1.Value += 1
                ' trimmedChildsName changes only for children with a payment row, so the label
                ' shows the last such child processed.
                lblChildsName.Text = trimmedChildsName
                lblIncludedCounter.Text = intCounter
            End Using

            ' Lets the form repaint the progress bar and labels during the long loop, and also
            ' processes other pending input meanwhile.
            Application.DoEvents()
        Next

        ProgressBar1.Visible = False

        Dim creport As New crtLastPaymentActivity

        creport.SetDataSource(ds)

        ' Formula text is wrapped in single quotes so Crystal treats it as a string literal; the
        ' centre name has its quotes doubled for the same reason.
        creport.DataDefinition.FormulaFields.Item("ReportDescription").Text = "'" & "Outstanding Amounts for Children with No Payments for " & NoOfDaysSinceLastPayment.ToString & " days  " & strHeaderBit & "'"
        creport.DataDefinition.FormulaFields.Item("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"

        Dim ReportViewer As New frmReportsViewer(creport, "Payment Activity Report")

        ' Blocks until the viewer is closed.
        ReportViewer.ShowDialog()

    End Sub

    Private Sub frmLastPaymentActiviy_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Default filters: 28 days since the last payment, 14 days since the last attendance.
        txtNumberOfDaysSincePayment.Text = 28
        txtNumberOfDaysSinceAttended.Text = 14
    End Sub

End Class
