' Builds SQL select lists for the CCBSummary and account-summary queries, and turns a child's
' current CCMS enrolments into one display string. The field-list functions only return text. Each
' list ends without a trailing comma, so a FROM clause can follow it directly.
' GetEnrolmentDetailsAsSingleStr is the only function that touches the database: it opens its own
' connection from gblConnectionString, reads matching rows newest first and joins them into lines.
' It closes the connection in a Finally block.
Imports System.Data.OleDb
Module modSingleGetRoutines

    ''' <summary>
    ''' Lists the base weekly columns, then the same set again with BSC, ASC and VAC suffixes, then
    ''' the summary-only columns. Every fragment ends in a comma except the last, so a column added
    ''' after ReceiptNo needs a comma put in front of it. Names without the CCBSummary. prefix stay
    ''' unambiguous only while no other table in the caller's FROM clause has a column of that name.
    ''' </summary>
    Public Function GetSummaryFields() As String
        GetSummaryFields = ""
        GetSummaryFields &= "CCBSummary.ID, "
        GetSummaryFields &= "CCBSummary.ChildID, CCBSummary.YearWeek, CCBSummary.FamilyID, "
        GetSummaryFields &= "CCBSummary.ChildGuid, CCBSummary.FamilyGuid, "
        GetSummaryFields &= "AmountPaid, RefundGiven, "
        GetSummaryFields &= "WeeklyHours,    WeeklyFee,    CCBAmount,    CCRAmount,      "

        GetSummaryFields &= "JetHours,    JetFees,    JetAmount,    "
        GetSummaryFields &= "SurchargesCCBYes,    SurchargesCCBNo,    CreditsCCBYes,    CreditsCCBNo,    AmountDue,    CCBSpecial,    "

        GetSummaryFields &= "WeeklyHoursBSC, WeeklyFeeBSC, CCBAmountBSC, CCRAmountBSC,   "
        GetSummaryFields &= "JetHoursBSC, JetFeesBSC, JetAmountBSC, "
        GetSummaryFields &= "SurchargesCCBYesBSC, SurchargesCCBNoBSC, CreditsCCBYesBSC, CreditsCCBNoBSC, AmountDueBSC, CCBSpecialBSC, "
        GetSummaryFields &= "WeeklyHoursASC, WeeklyFeeASC, CCBAmountASC, CCRAmountASC,   "
        GetSummaryFields &= "JetHoursASC, JetFeesASC, JetAmountASC, "
        GetSummaryFields &= "SurchargesCCBYesASC, SurchargesCCBNoASC, CreditsCCBYesASC, CreditsCCBNoASC, AmountDueASC, CCBSpecialASC, "

        GetSummaryFields &= "WeeklyHoursVAC, WeeklyFeeVAC, CCBAmountVAC, CCRAmountVAC,   "
        GetSummaryFields &= "JetHoursVAC, JetFeesVAC, JetAmountVAC, "
        GetSummaryFields &= "SurchargesCCBYesVAC, SurchargesCCBNoVAC, CreditsCCBYesVAC, CreditsCCBNoVAC, AmountDueVAC, CCBSpecialVac, "
        GetSummaryFields &= "CCBSummary.KFundingSchemeAmount, CCBSummary.KFundingSchemeHours, "
        GetSummaryFields &= "CCBSummary.CCBSpecialReason, CCBSummary.EstimateGCCB, "
        GetSummaryFields &= "CCBSummary.SchoolAgePercent, CCBSummary.SchoolAge, CCBSummary.PartTimeLoading, CCBSummary.EstimateCCR, CCBSummary.EstimateCCR50, CCBSummary.CCBPercentage, "
        GetSummaryFields &= "CCBSummary.NominatedCCBHours, CCBSummary.SiblingsInOtherCare, CCBSummary.ExtendedHoursReason, CCBSummary.HigherJetRate,   "

        GetSummaryFields &= "CCBSummary.AttendanceID, CCBSummary.AttendanceIDBSC, CCBSummary.AttendanceIDASC,CCBSummary.AttendanceIDVAC, "
        GetSummaryFields &= "CCBSummary.ExcursionsCCBYes, CCBSummary.ExcursionsCCBYesBSC, CCBSummary.ExcursionsCCBYesASC, CCBSummary.ExcursionsCCBYesVAC, "
        GetSummaryFields &= "CCBSummary.ExcursionsCCBNo, CCBSummary.ExcursionsCCBNoBSC, CCBSummary.ExcursionsCCBNoASC, CCBSummary.ExcursionsCCBNoVAC, "
        GetSummaryFields &= "CCBSummary.WarningCodes, "
        GetSummaryFields &= "CCBSummary.ISSRecordPresent, "
        GetSummaryFields &= "CCBSummary.CCMSPaymentReceived, CCBSummary.CCMSPaymentReceivedBefore, CCBSummary.CCMSPaymentReceivedAfter, CCBSummary.CCMSPaymentReceivedVac, "
        GetSummaryFields &= "CCBSummary.ReceiptNo "

    End Function


    ''' <summary>
    ''' An enrolment matches when it started on or before inDate and either ends on or after it or
    ''' has an EndDate of 0, so open-ended enrolments count. Cancelled and user-disabled rows are
    ''' excluded.
    ''' </summary>
    Public Function GetEnrolmentDetailsAsSingleStr(ByVal inChildID As Long, ByVal inDate As Date) As String
        GetEnrolmentDetailsAsSingleStr = ""
        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.LongDayCare
            Case TypeOfCentre.OSHC
            Case TypeOfCentre.Occasional
            Case TypeOfCentre.PreSchool
            Case TypeOfCentre.FamilyDayCare
        End Select
        ' Values are joined straight into the SQL text: the date goes through SqlDate, the Long
        ' child ID goes in as digits, and the & operator turns False into its text form.
        Dim strSQL = " SELECT CCMSEnrolments.FaCSIAEnrolmentID, CCMSEnrolments.StartDate, CCMSEnrolments.EndDate, " &
                    "CCMSEnrolments.ChildID, CCMSEnrolments.CCBApprovalID " &
                    " From CCMSEnrolments  Where CCMSEnrolments.StartDate <= " & SqlDate(inDate) & " and (CCMSEnrolments.EndDate >= " & SqlDate(inDate) & " or CCMSEnrolments.EndDate = 0)  And CCMSEnrolments.ChildID = " & inChildID &
                    " And CCMSEnrolments.Status <> 'Cancelled'  and DisabledByUser = " & False &
                    " ORDER BY CCMSEnrolments.StartDate Desc"
        Dim sqlCommand As New System.Data.OleDb.OleDbCommand
        Dim oleDbConnection As OleDbConnection
        Dim oleDBDataReader As System.Data.OleDb.OleDbDataReader
        Dim CCBApprovalID As Object
        Dim endDate As String = ""
        Dim CentreName As String = ""
        oleDbConnection = New OleDbConnection(gblConnectionString)
        sqlCommand.Connection = oleDbConnection
        sqlCommand.CommandText = strSQL
        oleDbConnection.Open()
        Try
        oleDBDataReader = sqlCommand.ExecuteReader()
        While oleDBDataReader.Read()
            CCBApprovalID = oleDBDataReader.Item("CCBApprovalID")
            ' The prefix marks which service approval the enrolment belongs to, and LDC and FDC
            ' get none. CentreName is reset per row, so an ID that matches no case gets no
            ' prefix.
            CentreName = ""
            Select Case (CCBApprovalID)
                Case clsCentreDetails.ServiceCCBApprovalIDLDC
                    CentreName = ""
                Case clsCentreDetails.ServiceCCBApprovalIDBSC
                    CentreName = "(BSC)  "
                Case clsCentreDetails.ServiceCCBApprovalIDASC
                    CentreName = "(ASC)  "
                Case clsCentreDetails.ServiceCCBApprovalIDVAC
                    CentreName = "(VAC)  "
                Case clsCentreDetails.ServiceCCBApprovalIDFDC
                    CentreName = ""
            End Select
            endDate = CStr(DateCheck(oleDBDataReader.Item("EndDate")))
            ' An end date equal to #12:00:00 AM# is shown as open-ended, with no To part; any
            ' other date adds ' To ' followed by the date.
            endDate = CStr(IIf(CDate(endDate) = #12:00:00 AM#, "", " To " & endDate))
            ' The first row gets no line break because the string is still empty. After any row
            ' the string holds at least '  From ' plus a start date, so it is longer than 5 and
            ' each later row is preceded by CRLF.
            If GetEnrolmentDetailsAsSingleStr.Length > 5 Then GetEnrolmentDetailsAsSingleStr &= vbCrLf
            GetEnrolmentDetailsAsSingleStr = GetEnrolmentDetailsAsSingleStr & CentreName & oleDBDataReader.Item("FaCSIAEnrolmentID") & "  From " & oleDBDataReader.Item("StartDate") & endDate
        End While
        Finally
            oleDbConnection.Close()
        End Try
        ' The text is still empty here only when the reader returned no rows.
        If GetEnrolmentDetailsAsSingleStr.Length < 1 Then GetEnrolmentDetailsAsSingleStr = "No CCMS Enrolment"
        Return GetEnrolmentDetailsAsSingleStr
    End Function
    ''' <summary>
    ''' None of these names carry a table prefix. The break before ReceiptNo puts its comma at the
    ''' start of the last fragment instead of the end of the one before, and the list ends without a
    ''' comma.
    ''' </summary>
    Public Function GetAccountSummaryFields() As String
        GetAccountSummaryFields = ""
        GetAccountSummaryFields &= "ID, "
        GetAccountSummaryFields &= "ModifiedOn,ModifiedBy, AccountSummaryGUID,ChildGUID, FamilyGUID, CentreGUID, YearWeek, "
        GetAccountSummaryFields &= "WeeklySessionHoursCBC, WeeklySessionHoursBSC, WeeklySessionHoursASC, WeeklySessionHoursVAC,WeeklyFee, CCSAmount, SurchargesCCSYes, "
        GetAccountSummaryFields &= "SurchargesCCSNo,CreditsCCSYes, CreditsCCSNo, AmountDue, ExcursionsCCSYes, ExcursionsCCSNo,AmountPaid ,RefundGiven "
        GetAccountSummaryFields &= ",ReceiptNo, ISSRecordPresent,KFundingSchemeAmount, KFundingSchemeHours, ThirdPartyAmount, FamilyPercentage, FamilyMaximumHours, CCSAttendancesStatus, WeeklyISHours, FamilyWithholdingPercentage "

    End Function
End Module
