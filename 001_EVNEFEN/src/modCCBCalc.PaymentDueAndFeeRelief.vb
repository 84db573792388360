Imports System.Data.OleDb

Partial Module modCCBCalc

    ''' <summary>
    ''' The week's amount the family owes for each care column of the CCBSummary row, from the
    ''' totals SummariseTransactions and CalculateCCB left in it: fees, surcharges and excursions
    ''' less credits and the fee relief (CCB, special CCB, JET and CCR). Payments and refunds are
    ''' not part of it. Example: fee 100 + surcharge 10 - credit 5 - CCB 60 - CCR 10 = 35.
    ''' </summary>
    Public Sub CalculatePaymentDue(ByRef SummaryRecord As DataRow)
        For Each care In {"", "BSC", "ASC", "VAC"}
            SummaryRecord("AmountDue" & care) = DecCheck(SummaryRecord("WeeklyFee" & care)) _
                + DecCheck(SummaryRecord("SurchargesCCBYes" & care)) + DecCheck(SummaryRecord("SurchargesCCBNo" & care)) _
                + DecCheck(SummaryRecord("ExcursionsCCBYes" & care)) + DecCheck(SummaryRecord("ExcursionsCCBNo" & care)) _
                - DecCheck(SummaryRecord("CreditsCCBYes" & care)) - DecCheck(SummaryRecord("CreditsCCBNo" & care)) _
                - DecCheck(SummaryRecord("CCBAmount" & care)) - DecCheck(SummaryRecord("CCBSpecial" & care)) _
                - DecCheck(SummaryRecord("JetAmount" & care)) - DecCheck(SummaryRecord("CCRAmount" & care))
        Next
    End Sub

    ''' <summary>
    ''' Writes the fee relief CalculateCCB estimated for one type of care ("LDC", "BSC", "ASC",
    ''' "VAC", "OCC", "FDC" or "NANNY") as the week's transactions: CCB (EntryType 4), JET (8) and
    ''' CCR (9), dated the Sunday of the week. The estimates written before for that care are
    ''' replaced. Nothing is written once CCMS has paid the week (its attendance ID is set), as the
    ''' paid amounts are then already there.
    ''' </summary>
    Public Sub CreateFeeReliefTransactions(ByVal SummaryRecord As DataRow, ByVal careType As String)
        Dim suffix As String = If(careType = "BSC" OrElse careType = "ASC" OrElse careType = "VAC", careType, "")
        If dbNullCheck(SummaryRecord("AttendanceID" & suffix)) <> "" Then Exit Sub

        Dim toc As TypeOfCare
        Select Case careType
            Case "BSC" : toc = TypeOfCare.BeforeSchoolCare
            Case "ASC" : toc = TypeOfCare.AfterSchoolCare
            Case "VAC" : toc = TypeOfCare.VacationalCare
            Case "OCC" : toc = TypeOfCare.OccasionalCare
            Case "FDC" : toc = TypeOfCare.FamilyDayCare
            Case "NANNY" : toc = TypeOfCare.Nanny
            Case Else : toc = TypeOfCare.LongDayCare
        End Select

        Dim yearWeek As String = CStr(SummaryRecord("YearWeek"))
        Dim childID As Integer = CInt(NumCheck(SummaryRecord("ChildID")))
        Dim weekEnding As Date = clsYearWeekDates.GetMondayDateFromYW(yearWeek).AddDays(6)
        Dim reliefs = {New With {.EntryType = EntryTypes.CCB, .Amount = DecCheck(SummaryRecord("CCBAmount" & suffix)), .Description = "Estimated CCB"},
                       New With {.EntryType = EntryTypes.CCBJet, .Amount = DecCheck(SummaryRecord("JetAmount" & suffix)), .Description = "Estimated JET"},
                       New With {.EntryType = EntryTypes.CCR, .Amount = DecCheck(SummaryRecord("CCRAmount" & suffix)), .Description = "Estimated CCR"}}

        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            Using cmd As New OleDbCommand("Delete From Transactions Where ChildID = ? And YearWeek = ? And TOC = ? And EntryType In (4, 8, 9) " &
                                          "And (AttendanceID Is Null Or AttendanceID = '')", cn)
                cmd.Parameters.AddWithValue("@ChildID", childID)
                cmd.Parameters.AddWithValue("@YearWeek", yearWeek)
                cmd.Parameters.AddWithValue("@TOC", CInt(toc))
                cmd.ExecuteNonQuery()
            End Using
            For Each relief In reliefs.Where(Function(r) r.Amount <> 0)
                Using cmd As New OleDbCommand("Insert Into Transactions (ChildID, FamilyID, YearWeek, EntryID, EntryType, Amount, TransDate, Description, CCBApprovalID, TOC, ChgDate) " &
                                              "Values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", cn)
                    cmd.Parameters.AddWithValue("@ChildID", childID)
                    cmd.Parameters.AddWithValue("@FamilyID", CInt(NumCheck(SummaryRecord("FamilyID"))))
                    cmd.Parameters.AddWithValue("@YearWeek", yearWeek)
                    cmd.Parameters.AddWithValue("@EntryID", 1)
                    cmd.Parameters.AddWithValue("@EntryType", CInt(relief.EntryType))
                    cmd.Parameters.AddWithValue("@Amount", relief.Amount)
                    cmd.Parameters.AddWithValue("@TransDate", weekEnding)
                    cmd.Parameters.AddWithValue("@Description", relief.Description)
                    cmd.Parameters.AddWithValue("@CCBApprovalID", If(DataEntryGenerator.GetApprovalID(toc), ""))
                    cmd.Parameters.AddWithValue("@TOC", CInt(toc))
                    cmd.Parameters.AddWithValue("@ChgDate", Now)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Traces a step of the CCB calculation when the program runs in debug mode.
    ''' </summary>
    Public Sub MFDEBUG(message As String)
        If RunInDebugMode Then Debug.WriteLine(message, "modCCBCalc")
    End Sub

End Module
