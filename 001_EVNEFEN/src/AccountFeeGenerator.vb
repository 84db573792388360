' Generates and removes session fees on a child's weekly account transactions, then rebuilds that
' week's account summary. ProcessFeesForYearWeek selects visible children that have transactions
' in the week and calls GenerateFeesFor for each child, raising message events and progress events
' that carry a running total. GenerateFeesFor loads the summary row and the fee transactions
' through OleDb adapters with command builders, changes the rows in memory for the weekdays whose
' flags are set, and saves them. It then runs, in order, the BCP support step, fee relief,
' summarising and the LastDay update. SummariseAccount rebuilds only the summary, and
' DeleteDublicatedAccountSummary trims duplicated summary rows.
Imports System.Data.OleDb

Public Class AccountFeeGenerator

    ''' <summary>
    ''' The seven weekday flags are read afresh on every GenerateFeesFor call, so they must be set
    ''' before generating or removing; with none set, no transaction row is changed.
    ''' </summary>
    Public Property Monday As Boolean
    Public Property Tuesday As Boolean
    Public Property Wednesday As Boolean
    Public Property Thursday As Boolean
    Public Property Friday As Boolean
    Public Property Saturday As Boolean
    Public Property Sunday As Boolean
    Public Property Weekno As String

    Public Property TotalCount As Integer

    ''' <summary>
    ''' Both events are raised only when a handler is attached, so the class runs silently without
    ''' listeners.
    ''' </summary>
    Public Event GenerateProgress(sender As Object, e As GenerateProgressEventArgs)
    Public Event GenerateMessage(sender As Object, e As GenerateMessageEventArgs)

    Public Sub GenerateFeesForYearWeek(yearWeek As String)
        ' The string "Generate" is compared exactly inside GenerateFeesFor to choose the generate
        ' branch.
        ProcessFeesForYearWeek(yearWeek, "Generate")
    End Sub

    Public Sub RemoveFeesForYearWeek(yearWeek As String)
        ' The string "RemoveFees" is compared exactly inside GenerateFeesFor to choose the removal
        ' branch.
        ProcessFeesForYearWeek(yearWeek, "RemoveFees")
    End Sub

    Private Sub ProcessFeesForYearWeek(yearWeek As String, processEvent As String)
        ' A child qualifies if it has any transaction of any entry type in the week. The visible
        ' flag is formatted into the SQL, and yearWeek is bound to the single '?' parameter.
        Dim dt As DataTable = QueryTable(String.Format("Select ChildrenGuid, FamilyGuid, Surname + ', ' + Firstname as ChildName from Children where Children.Visible = {0} and ChildrenGuid In (select ChildGuid from AccountTransactions Where AccountTransactions.YearWeek = ?)", Vars.gblDBConnector.GetBool(True)), yearWeek)

        Dim totalFeesGenerated As Decimal = 0

        ' A first event of 0 of N lets listeners set up their range before the loop; with no
        ' children, this is the only progress event.
        RaiseProgressEvent(0, dt.Rows.Count, totalFeesGenerated)

        For i = 0 To dt.Rows.Count - 1
            Dim dr As DataRow = dt.Rows(i)
            ' Guid.Parse throws on a value that is not a GUID, which ends the run; children
            ' handled earlier are already saved.
            Dim childGuid As Guid = Guid.Parse(CStr(dr.Item("ChildrenGuid")))
            Dim familyGuid As Guid = Guid.Parse(CStr(dr.Item("FamilyGuid")))

            Dim feesGenerated As Decimal = 0

            RaiseProgressMessage(String.Format(" ## {0} for {1}", processEvent, dr.Item("ChildName")))

            ' feesGenerated starts at 0 for each child, so the message shows that child's amount
            ' only. When removing two generated fees of 30 and 12.50, it ends at -42.50 and lowers
            ' the running total.
            GenerateFeesFor(childGuid, familyGuid, yearWeek, "Auto Generate", "", processEvent, feesGenerated)

            RaiseProgressMessage(String.Format(" - Amount: {0:c2}", feesGenerated))

            totalFeesGenerated += feesGenerated

            RaiseProgressEvent(i + 1, dt.Rows.Count, totalFeesGenerated)

        Next
    End Sub

    ''' <summary>
    ''' Generates or removes session fees for one child and one week, only on rows whose TransDate
    ''' falls on a weekday whose property is set. With no weekday set, no transaction is touched,
    ''' but the follow-up steps and summary still run. FeesGenerated accumulates across calls:
    ''' generating adds the new amounts and removing subtracts the stored ones of generated fees.
    ''' </summary>
    Public Sub GenerateFeesFor(ChildGUID As Guid, FamilyGUID As Guid, strYearWeek As String, Optional ByRef strComment As String = "", Optional ByRef strProgressComment As String = "", Optional ProcessEvent As String = "", Optional ByRef FeesGenerated As Decimal = 0)
        ' Only membership is tested later, so the order in which days are added does not matter.
        Dim myDayOfWeeks As New List(Of DayOfWeek)

        If Monday Then
            myDayOfWeeks.Add(DayOfWeek.Monday)
        End If
        If Tuesday Then
            myDayOfWeeks.Add(DayOfWeek.Tuesday)
        End If
        If Wednesday Then
            myDayOfWeeks.Add(DayOfWeek.Wednesday)
        End If
        If Thursday Then
            myDayOfWeeks.Add(DayOfWeek.Thursday)
        End If
        If Friday Then
            myDayOfWeeks.Add(DayOfWeek.Friday)
        End If
        If Saturday Then
            myDayOfWeeks.Add(DayOfWeek.Saturday)
        End If
        If Sunday Then
            myDayOfWeeks.Add(DayOfWeek.Sunday)
        End If

        Dim strAccountSummaryFields As String = GetAccountSummaryFields()

        ' The child GUID is written into the SQL text and the week is bound as a parameter. The
        ' command builder on the next lines produces the insert and update commands used when the
        ' summary is saved at the end.
        Dim daAccountSummary As New OleDbDataAdapter("Select " & strAccountSummaryFields & " From AccountSummary where ChildGUID = '" & ChildGUID.ToString & "' and YearWeek = ?", Vars.gblDBConnector.GetConnectionString)
        AddTextParameters(daAccountSummary.SelectCommand, strYearWeek)
        Dim dsAccountSummary As New DataSet
        Dim dtAccountSummary As New DataTable
        Dim cbAccountSummary As New OleDbCommandBuilder(daAccountSummary)
        dtAccountSummary.TableName = "AccountSummary_Table"

        daAccountSummary.Fill(dtAccountSummary)
        dsAccountSummary.Tables.Add(dtAccountSummary)

        Dim drAccountSummary As DataRow

        ' An existing row is stamped with today's date only, while a new row below is stamped with
        ' the full current time.
        If dtAccountSummary.Rows.Count > 0 Then
            drAccountSummary = dtAccountSummary.Rows(0)
            drAccountSummary("ModifiedOn") = Today
            drAccountSummary("ModifiedBy") = clsCentreDetails.KMLoginFullName
        Else
            ' The new row is added to the table, so daAccountSummary.Update inserts it after
            ' summarising.
            drAccountSummary = dtAccountSummary.NewRow
            drAccountSummary("ModifiedOn") = Now
            drAccountSummary("ModifiedBy") = clsCentreDetails.KMLoginFullName
            drAccountSummary("ChildGUID") = ChildGUID
            drAccountSummary("FamilyGUID") = FamilyGUID
            drAccountSummary("YearWeek") = strYearWeek
            dsAccountSummary.Tables("AccountSummary_Table").Rows.Add(drAccountSummary)
        End If

        ' Each subquery copies the linked session's or classification's current value into an
        ' x-prefixed column, which the generate branch copies onto the row. Ordering by TransDate
        ' makes dtDate end at the latest date generated.
        Dim strSQL As String = String.Format("select AccountTransactions.*,
	                                  	(Select Start From Sessions Where Sessions.SessionsGuid = AccountTransactions.EntryGuid) as xSessionTimeIn,
	                                    (Select Finish From Sessions Where Sessions.SessionsGuid = AccountTransactions.EntryGuid) as xSessionTimeOut,
	                                    (Select Hours From Sessions Where Sessions.SessionsGuid = AccountTransactions.EntryGuid) as xSessionHours,
	                                    (Select Cost From Sessions Where Sessions.SessionsGuid = AccountTransactions.EntryGuid) as xSessionCost,
                                        (Select Name From Sessions Where Sessions.SessionsGuid = AccountTransactions.EntryGuid) as xSessionName,
	                                    (Select SubsidyValue From Classifications Where ClassificationsGUID = AccountTransactions.ExcursionGuid) as xExcursionCost,
                                        (Select cl.Code + ' - ' + s.Name From Classifications as cl Inner Join Sessions as s On cl.ClassificationsGuid = s.ClassGuid Where s.SessionsGuid = AccountTransactions.EntryGuid) as xSessionDescription,
                                        (Select cl.TypeOfCare From Classifications as cl Inner Join Sessions as s On cl.ClassificationsGuid = s.ClassGuid Where s.SessionsGuid = AccountTransactions.EntryGuid) as xTypeOfCare
                                    from AccountTransactions
                                    Where EntryType In ({0})
                                        And YearWeek = ?
                                        And ChildGUID = '{1}'   
                                        Order By TransDate", CInt(EntryTypes.Fees), ChildGUID)

        Dim ta As New OleDbDataAdapter(strSQL, gblConnectionString)
        AddTextParameters(ta.SelectCommand, strYearWeek)
        Dim objCB As New OleDbCommandBuilder(ta)
        Dim ds As New DataSet

        ' OverwriteChanges makes the generated update commands match rows on the key alone, so
        ' values changed by others since the fill are overwritten.
        objCB.ConflictOption = ConflictOption.OverwriteChanges

        ta.Fill(ds, "AccountTransactions")

        Dim dt As DataTable = ds.Tables("AccountTransactions")
        dt.PrimaryKey = {dt.Columns("AccountTransactionsGuid")}

        Dim lstEnrolments As List(Of clsAccountGenerator.EnrolmentSearchFields) = clsAccountGenerator.GetChildEnrolmentsByChildGuid(ChildGUID)
        ' The query is deferred, so every Count or Where below filters the enrolment list again.
        Dim lstActiveEnrolment = From e In lstEnrolments
                                 Where e.IsValidEnrolmentToAssign()

        ' A child with no active enrolment is only reported; its fees are still processed, and
        ' EnrolmentGuid is left unchanged.
        If lstActiveEnrolment.Count = 0 Then
            strProgressComment = "Child does not have any active enrolment."
            RaiseProgressMessage(strProgressComment)
        End If

        Dim decNewHours As Decimal = 0
        Dim decNewCost As Decimal = 0
        Dim dtDate As Date = Nothing

        For Each dr As DataRow In dt.Rows
            ' Integer.Parse throws if EntryType cannot be read as a whole number.
            If Integer.Parse(dr("EntryType")) = EntryTypes.Fees Then

                Dim transDate As Date

                ' A row whose date cannot be parsed, or whose session no longer exists, is skipped
                ' without changes or audit stamps.
                If Not Date.TryParse(String.Format("{0}", dr("TransDate")), transDate) OrElse dr("xSessionName") Is DBNull.Value Then
                    strProgressComment = "Child has one invalid transactions."
                    RaiseProgressMessage(strProgressComment)
                    Continue For
                End If

                Dim dayOfWeek As DayOfWeek = transDate.DayOfWeek

                ' is the dayOfWeek in our list...
                If myDayOfWeeks.Contains(dayOfWeek) Then
                    ' check if there is a current enrolment on this date
                    If lstActiveEnrolment.Count > 0 Then
                        ' An enrolment is assigned only when exactly one matches the date; with
                        ' zero or several, the row keeps its current EnrolmentGuid.
                        Dim lstValidForThisDate = lstActiveEnrolment.Where(Function(e) e.IsValidForThisDate(transDate))

                        If lstValidForThisDate.Count = 0 Then
                            strProgressComment = $"Child does not have any enrolment valid for {transDate:dd/MM/yyyy}."
                            RaiseProgressMessage(strProgressComment)
                        ElseIf lstValidForThisDate.Count > 1 Then
                            strProgressComment = "Multiple enrolments for this child."
                            RaiseProgressMessage(strProgressComment)
                        Else
                            ' The GUID is stored as text through string interpolation.
                            dr("EnrolmentGuid") = $"{lstValidForThisDate.FirstOrDefault()?.EnrolmentGuid}"
                        End If
                    End If

                    Dim decNewSessionCost As Decimal = 0
                    Dim decNewExcursionCost As Decimal = 0

                    ' The stored amounts are read before any regeneration. TryParse leaves 0 when
                    ' the value is null or not numeric, so such rows subtract nothing on removal.
                    Decimal.TryParse(String.Format("{0}", dr("Amount")), decNewSessionCost)
                    Decimal.TryParse(String.Format("{0}", dr("ExcursionCost")), decNewExcursionCost)

                    decNewHours += DecCheck(dr("xSessionHours"))
                    decNewCost += decNewSessionCost + decNewExcursionCost

                    If ProcessEvent = "RemoveFees" Then
                        ' Can not remove fees that have been uploaded to CCS
                        If Not String.IsNullOrEmpty($"{dr("LatestAttendanceUploadToGovDate")}") Then
                            strProgressComment = $"Attendance for {transDate:dd/MM/yyyy} can not be removed, it was uploaded to CCS."
                            RaiseProgressMessage(strProgressComment)
                            Continue For
                        End If
                        ' Only amounts that were actually generated are subtracted; clearing the
                        ' flag leaves the stored Amount and ExcursionCost in place.
                        If dr("FeeGenerated") = True Then FeesGenerated = FeesGenerated - (decNewSessionCost + decNewExcursionCost)
                        dr("FeeGenerated") = False
                    ElseIf dr("FeeGenerated") = False And (ProcessEvent = "Generate" Or strComment = "Single Generate") Then
                        ' Get Rates...

                        Dim sessionCost As Decimal = 0

                        ' Reached only for rows not yet generated, when the event is "Generate" or
                        ' the comment is "Single Generate". The rate comes from the session's
                        ' current cost and is 0 if the session has no cost.
                        Decimal.TryParse(String.Format("{0}", dr("xSessionCost")), sessionCost)
                        ' The classification's SubsidyValue wins when present; otherwise the row's
                        ' own ExcursionCost is kept. For example, no subsidy and a stored 15 gives
                        ' 15, and a session cost of 95 then adds 110 below.
                        Decimal.TryParse(If(String.IsNullOrEmpty($"{dr("xExcursionCost")}"), $"{dr("ExcursionCost")}", $"{dr("xExcursionCost")}"), decNewExcursionCost)

                        FeesGenerated += sessionCost + decNewExcursionCost

                        dr("Amount") = sessionCost
                        dr("ExcursionCost") = decNewExcursionCost
                        ' The session's current times, hours and name are copied onto the
                        ' transaction itself, so the row holds its own copy of the session values.
                        dr("SessionTimeIN") = dr("xSessionTimeIn")
                        dr("SessionTimeOut") = dr("xSessionTimeOut")
                        dr("SessionHours") = dr("xSessionHours")
                        dr("SessionName") = dr("xSessionName")
                        dr("FeeGenerated") = True

                        ' Only non-excursion rows get the session description, which is cut to its
                        ' first 70 characters by Mid.
                        If String.IsNullOrEmpty($"{dr("ExcursionGuid")}") Then dr("Description") = Mid(dr("xSessionDescription"), 1, 70)
                        ' OSHC centres take the type of care from the session's classification,
                        ' with 0 when it is missing or not numeric; all other centres store 0.
                        If clsCentreDetails.CentreType = TypeOfCentre.OSHC Then
                            Dim typeOfCare As Integer = 0
                            Integer.TryParse($"{dr("xTypeOfCare")}", typeOfCare)
                            dr("TypeOfCare") = typeOfCare
                        Else
                            dr("TypeOfCare") = 0
                        End If
                        ' Because rows come in TransDate order, this holds the latest generated
                        ' date when the loop ends.
                        dtDate = transDate
                    End If

                    ' Only rows changed above get the comment and audit fields, so rows outside
                    ' the chosen weekdays stay untouched.
                    If dr.RowState = DataRowState.Modified Then
                        dr("Comments") = strComment
                        dr("ModifiedOn") = Date.Now
                        dr("ModifiedBy") = clsCentreDetails.KMLoginFullName
                    End If
                End If
            End If
        Next

        ' All changed rows are written in a single Update, and AcceptChanges then marks them as
        ' saved.
        ta.Update(ds, "AccountTransactions")
        ds.AcceptChanges()

        ' These steps receive identifiers rather than rows, so the Update above must run first for
        ' them to work on the saved transactions.
        ExecutePosAllFeesGeneratedEvents(strYearWeek, ChildGUID.ToString(), FamilyGUID.ToString())

        clsCCSCalculator.CalculateFeeRelief(ChildGUID.ToString, strYearWeek)

        ' Summarising fills drAccountSummary, which is saved next.
        SummariseAccountTransactions(strYearWeek, ChildGUID, FamilyGUID, drAccountSummary)

        daAccountSummary.Update(dsAccountSummary.Tables("AccountSummary_Table"))
        dsAccountSummary.AcceptChanges()

        ' dtDate stays Nothing when nothing was generated, including every removal. The SQL
        ' condition only moves LastDay forward, so a later stored LastDay is kept.
        If dtDate <> Nothing Then
            Vars.gblDBConnector.ExecuteNonQuery(String.Format("Update Children Set LastDay = {0} Where ChildrenGuid = '{1}' And (LastDay Is Null Or LastDay < {0})", SqlDate(dtDate), ChildGUID))
        End If
    End Sub

    ''' <summary>
    ''' Values are bound in order to the positional '?' placeholders, so the order of the arguments
    ''' must match the SQL. Nothing becomes DBNull.
    ''' </summary>
    Private Shared Sub AddTextParameters(command As OleDbCommand, ParamArray values() As String)
        For Each value As String In values
            command.Parameters.Add("?", OleDbType.VarWChar).Value = If(value Is Nothing, CObj(DBNull.Value), value)
        Next
    End Sub

    Private Shared Function QueryTable(sql As String, ParamArray values() As String) As DataTable
        ' Fill opens and closes the connection itself, and the adapter is disposed when the table
        ' is returned.
        Using da As New OleDbDataAdapter(sql, Vars.gblDBConnector.GetConnectionString())
            AddTextParameters(da.SelectCommand, values)
            Dim dt As New DataTable
            da.Fill(dt)
            Return dt
        End Using
    End Function

    ''' <summary>
    ''' ExecuteScalar returns the first column of the first row, or Nothing when the query returns
    ''' no rows.
    ''' </summary>
    Private Shared Function QueryValue(sql As String, ParamArray values() As String) As Object
        Using cn As New OleDbConnection(Vars.gblDBConnector.GetConnectionString())
            Using cmd As New OleDbCommand(sql, cn)
                AddTextParameters(cmd, values)
                cn.Open()
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Sub ExecuteCommand(sql As String, ParamArray values() As String)
        Using cn As New OleDbConnection(Vars.gblDBConnector.GetConnectionString())
            Using cmd As New OleDbCommand(sql, cn)
                AddTextParameters(cmd, values)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Sub RaiseProgressMessage(message As String)
        If GenerateMessageEvent Is Nothing Then Exit Sub
        RaiseEvent GenerateMessage(Me, New GenerateMessageEventArgs With {.Message = message})
    End Sub

    Private Sub RaiseProgressEvent(totalProcessed As Integer, totalRecords As Integer, totalFeeGenerated As Decimal)
        If GenerateProgressEvent Is Nothing Then Exit Sub
        RaiseEvent GenerateProgress(Me, New GenerateProgressEventArgs With {.TotalFeeGenerated = totalFeeGenerated, .TotalProcessed = totalProcessed, .TotalRecords = totalRecords})
    End Sub

    ''' <summary>
    ''' Rebuilds one week's summary without touching fees. It adds the child's estimated CCS fields
    ''' and the payment due, and Guid.Parse below throws if either id string is not a GUID.
    ''' </summary>
    Public Sub SummariseAccount(childGuid As String, familyGuid As String, yearWeek As String)
        Dim strAccountSummaryFields As String = GetAccountSummaryFields()

        Dim daAccountSummary As New OleDbDataAdapter(String.Format("Select {0} From AccountSummary where ChildGUID = ? and YearWeek = ?", strAccountSummaryFields), Vars.gblDBConnector.GetConnectionString())
        AddTextParameters(daAccountSummary.SelectCommand, childGuid, yearWeek)
        Dim dsAccountSummary As New DataSet
        Dim dtAccountSummary As New DataTable
        Dim cbAccountSummary As New OleDbCommandBuilder(daAccountSummary)
        cbAccountSummary.ConflictOption = ConflictOption.OverwriteChanges

        dtAccountSummary.TableName = "AccountSummary_Table"

        daAccountSummary.Fill(dtAccountSummary)
        dsAccountSummary.Tables.Add(dtAccountSummary)

        ' The key on ChildGUID and YearWeek matches the filter of the select. It is set only when
        ' the select returned at most one row, as duplicated summaries for a week can exist.
        If dtAccountSummary.Rows.Count <= 1 Then dtAccountSummary.PrimaryKey = {dtAccountSummary.Columns("ChildGUID"), dtAccountSummary.Columns("YearWeek")}

        Dim drAccountSummary As DataRow

        ' With duplicates, the first row the database returns is the one updated, since the select
        ' has no ordering.
        If dtAccountSummary.Rows.Count > 0 Then
            drAccountSummary = dtAccountSummary.Rows(0)
            drAccountSummary("ModifiedOn") = Today
            drAccountSummary("ModifiedBy") = clsCentreDetails.KMLoginFullName
        Else
            drAccountSummary = dtAccountSummary.NewRow
            drAccountSummary("ModifiedOn") = Now
            drAccountSummary("ModifiedBy") = clsCentreDetails.KMLoginFullName
            drAccountSummary("ChildGUID") = childGuid
            drAccountSummary("FamilyGUID") = familyGuid
            drAccountSummary("YearWeek") = yearWeek
            dsAccountSummary.Tables("AccountSummary_Table").Rows.Add(drAccountSummary)
        End If

        SummariseAccountTransactions(yearWeek, Guid.Parse(childGuid), Guid.Parse(familyGuid), drAccountSummary)

        ' If the first fee-relief row of entry type 4 for the week is marked as estimated, the
        ' child's estimated percentage, hours and withholding are copied onto the summary.
        If BoolCheck(QueryValue("Select top 1 IsEstimatedFeeRelief From AccountTransactions Where EntryType = 4 And YearWeek = ? And ChildGuid = ?", yearWeek, childGuid)) Then
            'save the child's related CCS fields.
            drAccountSummary("FamilyPercentage") = DecCheck(QueryValue("Select Top 1 ChildEstimatedPercentage From Children Where Visible = True And ChildrenGuid = ?", childGuid))
            drAccountSummary("FamilyMaximumHours") = DecCheck(QueryValue("Select Top 1 ChildEstimatedHours From Children Where Visible = True And ChildrenGuid = ?", childGuid))
            drAccountSummary("FamilyWithholdingPercentage") = DecCheck(QueryValue("Select Top 1 ChildEntitlementWithholdingPercentage From Children Where Visible = true And ChildrenGuid = ?", childGuid))
        End If

        ' This runs after the summary and CCS fields are filled, so it works on the completed row.
        CalculateAccountPaymentDue(drAccountSummary)

        daAccountSummary.Update(dsAccountSummary.Tables("AccountSummary_Table"))
        dsAccountSummary.AcceptChanges()
    End Sub

    Public Sub DeleteDublicatedAccountSummary(childGuid As String)
        ' Each week that has more than one summary row for the child is listed with its count.
        Dim dt As DataTable = QueryTable("Select YearWeek, Count(*) as RecordCount 
                                                        From AccountSummary
                                                        Where ChildGuid = ?
                                                        group by YearWeek
                                                        having count(*) > 1", childGuid)

        For Each dr As DataRow In dt.Rows
            Dim yearWeek = dr("YearWeek")
            ' Each call deletes only the highest-ID copy per week. Three copies of a week leave
            ' two after one call, and two leave one.
            ExecuteCommand("Delete From AccountSummary Where ID = (Select top 1 ID From AccountSummary Where ChildGuid = ? And YearWeek = ? Order By ID desc)", childGuid, $"{yearWeek}")
        Next
    End Sub

    Private Sub ExecutePosAllFeesGeneratedEvents(yearWeek As String, childGuid As String, familyGuid As String)
        ' BCP support is the only step run after fees are saved.
        ApplyBCPSupportFeeIfEnabled(yearWeek, childGuid, familyGuid)
    End Sub

    ''' <summary>
    ''' Add the BCP Fee if enabled in the CentreSettings
    ''' </summary>
    Private Sub ApplyBCPSupportFeeIfEnabled(yearWeek As String, childGuid As String, familyGuid As String)
        If Not CentreSettingsHelper.IsBCPSupportEnabled() Then Exit Sub
        ' A fee-relief record that is not estimated, labelled for BCP support, is added first. The
        ' update then links the BCP classification and stores the negated Amount on entry type 2
        ' rows, so an Amount of 80 gives -80.
        clsCCSCalculator.AddRecordToNotEstimateFeeRelief(childGuid, familyGuid, yearWeek, "BCP Support COVID-19", False)
        Dim bcpSupportGuid As String = ClassificationsManager.GetBcpPaymentSupportTypeId()
        ExecuteCommand("Update AccountTransactions Set 
	             AdditionalFeeGuid = ?
	            ,AdditionalFeeAmount = Amount * -1
            Where EntryType = 2 
                 And YearWeek = ? 
                 And ChildGuid = ?", bcpSupportGuid, yearWeek, childGuid)
    End Sub

End Class
