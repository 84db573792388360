Partial Public Class frmUpdateDataStructure

    ''' <summary>
    ''' The tables and columns of the CCMS (legacy) interface and the CCB accounts that its jobs
    ''' query: enrolments, attendances and their sessions, payments, messages, JFA periods,
    ''' entitlement adjustments, vacancies, approval personnel and fees, the weekly CCB summary
    ''' and the older columns of Transactions, Children, CentreDetails, DeletedReceipts and DeletedRefunds.
    ''' </summary>
    Private Sub UpdateCCMSTables()

        ' DoEvents runs both before and after the message is appended, so the form repaints and
        ' the new line shows while the long run of schema calls below blocks the UI thread.
        Application.DoEvents()
        Me.txtUpdateMessage.Text = Me.txtUpdateMessage.Text & vbCrLf & "CCMS Tables"
        Application.DoEvents()

        ' Each table is created before any AddFields call names it; Transactions, Children,
        ' ISCase, UserDetails, CentreDetails, DeletedReceipts and DeletedRefunds get no
        ' CreateTable in this routine, only added columns.
        gblDBConnector.CreateTable("CCMSEnrolments")
        ' Calls are grouped by column type: every name in one AddFields call gets the same type
        ' and size, so a column needing a different type has to go in a different call. Size 0 is
        ' passed for every non-text type; only Text columns here carry a width.
        AddFields("CCMSEnrolments", ColType.Date, 0, "ChgDate", "StartDate", "EndDate", "FormalisedDate", "DeemedExitDate", "ChildDateOfBirth",
                  "ParentGuardianDateOfBirth", "CCBParentChildStartDate", "CCBDetailsUpdated", "DisablityEffectiveDate", "SpecialNeedsEffectiveDate",
                  "NannyEligibilityEffectiveDate")
        AddFields("CCMSEnrolments", ColType.Integer, 0, "ChgUser", "YTDAbsences")
        ' ChildID and FamilyID are Long here, the same type that the CCBSummary and Transactions
        ' groups give them.
        AddFields("CCMSEnrolments", ColType.Long, 0, "ChildID", "FamilyID", "NannyHouseholdIncome", "NannyApprovedHours")
        ' CCBPercentage is a Currency column, the type that CCBSummary and the attendance tables
        ' also give it.
        AddFields("CCMSEnrolments", ColType.Currency, 0, "CCBPercentage", "EnrolmentAdvanceAmount", "NannyCurrentSubsidyPercentage")
        AddFields("CCMSEnrolments", ColType.Boolean, 0, "DisabledByUser")
        ' Every text column of the enrolment, from the IDs and CRNs to the names and status
        ' fields, shares the one width of 50.
        AddFields("CCMSEnrolments", ColType.Text, 50, "TransactionId", "ReturnCode", "ReturnError", "ReturnMessage", "CCBApprovalID", "FaCSIAEnrolmentID",
                  "ServiceProviderEnrolmentReference", "Type", "Status", "ChildCRN", "ChildFirstName", "ChildMiddleName", "ChildLastName", "ChildGender",
                  "ParentGuardianCRN", "ParentGuardianFirstName", "ParentGuardianMiddleName", "ParentGuardianLastName", "ParentGuardianGender",
                  "CCBEligibleHours", "CCBMethod", "CCRMethod", "CCBType", "CCBParentChildStatus", "RequestEnrolmentAdvance", "ServiceType",
                  "EnrolmentAdvanceStatus", "IndigenousStatus", "ChildServiceClientID", "ParentGuardianServiceClientID", "AuthorisedPersonFirstName",
                  "AuthorisedPersonLastName", "AuthorisedPersonId", "Disability", "SpecialNeeds", "JetDetailsExist", "JFAEligibilityDetailsRequest",
                  "NannyEligibilityId", "NannyApplicationReferenceNumber", "NannyEligibilityStatus", "NannyEligibilityUpdated")

        ' The download fills CCMSAttendanceTemp and CCMSSessionsTemp first and then copies each
        ' week into CCMSAttendance and CCMSSessions, so each pair has the same columns.
        For Each table In {"CCMSAttendance", "CCMSAttendanceTemp"}
            ' To add an attendance column, add it inside this loop; the same calls then run for
            ' both names and the two tables stay column for column alike.
            gblDBConnector.CreateTable(table)
            AddFields(table, ColType.Date, 0, "ChgDate", "WeekEnding", "CentrelinkProcessedDate", "DateUploaded", "RecoveryPlanDate")
            AddFields(table, ColType.Integer, 0, "ChgUser", "NumberofAbsences", "ClaimedPeriodsOf24HourCare", "ClaimedMultipleChildCount",
                      "CCBNumberofAbsencesPaid", "CCBPeriodof24HourCarePaid", "CCBMultipleChildCount", "YTDAbsences")
            AddFields(table, ColType.Currency, 0, "FeeForChargedStandardHours", "FeeForChargedNonStandardHours", "CertifiedStandardHourlyRate",
                      "CertifiedNonStandardHourlyRate", "FeeForChargedAllStandardHours", "TotalFee", "FeeForChargedJFAStandardHours",
                      "FeeForChargedJFANonStandardHours", "FeeForAllChargedJFAHours", "TotalJFAFee", "CCBTotalFeeReduction", "CCRTotalFeeReduction",
                      "CCBAdjustments", "CCBPayToService", "CCRPayToService", "JFATotalEntitlement", "JFAAdjustments", "JFAPayToService", "CCBPercentage",
                      "CCBStandardHoursFeeReduction", "CCBNonStandardHoursFeeReduction", "CCBLDCPartTimeRate", "JFAStandardHoursEntitlement",
                      "JFANonStandardHoursEntitlement")
            ' The two calculation-detail columns are Memo rather than Text, so they are not held
            ' to the 50-character width of the text columns.
            AddFields(table, ColType.Memo, 0, "CCBCalculationDetails", "JFACalculationDetails")
            AddFields(table, ColType.Text, 50, "CCBApprovalId", "FaCSIAEnrolmentID", "FaCSIAAttendanceID", "ServiceProviderAttendanceReference",
                      "ServiceProviderAttendanceBatchNumber", "ServiceExempt", "ChargedStandardHours", "ChargedNonStandardHours", "IncreaseEntitlementReason",
                      "IncreaseHoursReason", "ChargedJFAStandardHours", "ChargedJFANonStandardHours", "CCBSchoolChild", "NominatedHours", "AttendanceStatus",
                      "CCBPaymentStatus", "JFAPaymentStatus", "CentrelinkInterfaceStatus", "CCBTotalHours", "JFATotalHours", "CCBType", "CCBMethod",
                      "CCBStandardHours", "CCBNonStandardHours", "CCBIneligible", "CCBIneligibleReason", "JFAStandardHours", "JFANonStandardHours",
                      "JFAIneligible", "JFAIneligibleReason", "CCBRecovery")
        Next

        ' Here too, a column added inside the loop reaches both the session table and its Temp
        ' pair.
        For Each table In {"CCMSSessions", "CCMSSessionsTemp"}
            gblDBConnector.CreateTable(table)
            AddFields(table, ColType.Date, 0, "SessionDate")
            AddFields(table, ColType.Currency, 0, "FeeCharged")
            ' Session times such as SessionStartTime, SessionEndTime and TimeIn1 through TimeOut4
            ' are Text 50 columns; SessionDate is the only Date column of the session tables.
            AddFields(table, ColType.Text, 50, "PreSchoolHours", "AttendanceID", "ServiceProviderSessionReference", "SessionType", "SessionHours", "SessionStartTime",
                      "SessionEndTime", "AttendedHours", "AdditionalAbsenceReason", "JFASession", "CarerId", "TimeIn1", "TimeOut1", "TimeIn2", "TimeOut2",
                      "TimeIn3", "TimeOut3", "TimeIn4", "TimeOut4", "MoreThanFour", "Start24HrCarePeriod", "PreSchoolIndicator")
        Next

        gblDBConnector.CreateTable("CCMSPayments")
        AddFields("CCMSPayments", ColType.Date, 0, "ChgDate", "DatePaid", "ProcessingDate", "CCMSPaymentsLastTransfered")
        AddFields("CCMSPayments", ColType.Long, 0, "ChgUser")
        ' ReturnCode is an Integer in CCMSPayments but a Text 50 column in CCMSEnrolments, so code
        ' that reads both tables cannot assume one type.
        AddFields("CCMSPayments", ColType.Integer, 0, "ReturnCode")
        AddFields("CCMSPayments", ColType.Currency, 0, "GSTExclusiveAmount")
        ' RemittanceDescription alone gets a width of 250; the payment's other text columns take
        ' 50.
        AddFields("CCMSPayments", ColType.Text, 250, "RemittanceDescription")
        AddFields("CCMSPayments", ColType.Text, 50, "TypeOfError", "TransactionID", "ReturnError", "ReturnMessage", "LastPage", "PaymentLineItemID",
                  "ClearingNumber", "PayeeID", "CCBApprovalId", "FinancialYear", "InvoiceNumber", "OrganisationInvoiceNumber", "PaymentType",
                  "PaymentOrRefund", "OffsetIndicator", "EnrolmentID", "AttendanceID")

        gblDBConnector.CreateTable("CCMSMessages")
        AddFields("CCMSMessages", ColType.Date, 0, "Generated", "DateOfEffect", "DateReceived")
        ' Comments is a Memo column here, as it is in CCMSJFA below.
        AddFields("CCMSMessages", ColType.Memo, 0, "Comments")
        AddFields("CCMSMessages", ColType.Text, 50, "CCBApprovalID", "MessageID", "Source", "SourceID", "Type")

        gblDBConnector.CreateTable("CCMSJFA")
        AddFields("CCMSJFA", ColType.Date, 0, "ChgDate", "StartDate", "EndDate", "JFADetailsUpdated")
        ' In CCMSJFA, ChgUser is Text 50, whereas the enrolment, attendance, payments,
        ' Approvals_Users and Transactions groups make it Integer or Long.
        AddFields("CCMSJFA", ColType.Text, 50, "ChgUser", "EnrolmentID", "Days")
        AddFields("CCMSJFA", ColType.Memo, 0, "Comments")

        gblDBConnector.CreateTable("EntitlementAdjustments")
        AddFields("EntitlementAdjustments", ColType.Date, 0, "WeekEnding", "AdjustmentIncurredDate")
        ' The three adjustment amounts are Currency, like the money columns of the attendance
        ' tables.
        AddFields("EntitlementAdjustments", ColType.Currency, 0, "AmountNotPassedOn", "CCBAdjustmentAmount", "CCRAdjustmentAmount")
        AddFields("EntitlementAdjustments", ColType.Text, 50, "TransactionID", "EntitlementAdjustmentID", "CCBApprovalID", "FaCSIAEnrolmentId",
                  "FaCSIAAttendanceId", "ServiceProviderCPOFRReference", "ReasonForAdjustment", "CPOFRStatus", "CPOFRCLKInterfaceStatus",
                  "CPOFRCCBAdjustmentPaymentStatus", "CPOFRCCRAdjustmentPaymentStatus", "CreateAuthorisedID", "CreateAuthorisedPersonFirstName",
                  "CreateAuthorisedPersonLastName", "CancelAuthorisedID", "CancelAuthorisedPersonFirstName", "CancelAuthorisedPersonLastName")

        gblDBConnector.CreateTable("Vacancy")
        ' Vacancy gives YearWeek a width of 20, while VacancyHeader gives it 50 and CCBSummary
        ' gives it 4.
        AddFields("Vacancy", ColType.Text, 20, "YearWeek", "ApprovalID")
        AddFields("Vacancy", ColType.Long, 0, "WeekDay", "Vacancy")
        ' Three of these names start with a digit (0To24, 25To35, 36Plus), so Access SQL that
        ' names them has to bracket them, as in [0To24].
        AddFields("Vacancy", ColType.Boolean, 0, "0To24", "25To35", "36Plus", "SchoolChild", "Permanent", "Casual", "FullDay", "HalfDay", "Other")

        gblDBConnector.CreateTable("VacancyHeader")
        AddFields("VacancyHeader", ColType.Text, 50, "YearWeek", "ApprovalID", "AuthPersonID", "AuthPersonFName", "AuthPersonLName")
        ' VacancyHeader repeats Vacancy's nine Boolean flags and adds ServiceOperational and
        ' InHomeCare to them.
        AddFields("VacancyHeader", ColType.Boolean, 0, "ServiceOperational", "InHomeCare", "0To24", "25To35", "36Plus", "SchoolChild", "Permanent",
                  "Casual", "FullDay", "HalfDay", "Other")

        gblDBConnector.CreateTable("Approvals_Users")
        AddFields("Approvals_Users", ColType.Date, 0, "StartDate", "EndDate", "DateOfBirth", "DateOfEffect", "ChgDate")
        AddFields("Approvals_Users", ColType.Boolean, 0, "IsAuthorisedPerson", "IsContact", "IsCurrent", "IsKeyPersonnel")
        AddFields("Approvals_Users", ColType.Long, 0, "KMUserID", "ChgUser")
        ' Firstname, Lastname and Surname are three separate Text 50 columns of Approvals_Users,
        ' beside the authorised person's own first and last names.
        AddFields("Approvals_Users", ColType.Text, 50, "CCBApprovalID", "AuthorisedPersonId", "AuthorisedPersonFirstname", "AuthorisedPersonLastname",
                  "SPPersonnelId", "CCMSPersonnelId", "CarerCRN", "AddressLine1", "AddressLine2", "PostCode", "State", "Suburb", "AuthorisationStatus",
                  "EmailAddress", "Firstname", "Lastname", "Surname", "NQAId", "PhoneNumber", "PositionTitle", "PositionType", "QualificationOther",
                  "Relationship", "RoleOfContact", "Title", "Qualification1", "Qualification2", "Qualification3", "Status")
        ' The Family Details permission of User Profiles (frmUsers).
        AddFields("UserDetails", ColType.Boolean, 0, "Families")

        gblDBConnector.CreateTable("Approvals_FeesHeader")
        AddFields("Approvals_FeesHeader", ColType.Date, 0, "LastUpdatedOn", "ExpiryDate", "DoE")
        AddFields("Approvals_FeesHeader", ColType.Boolean, 0, "AdditionalLevy", "IsCurrent")
        AddFields("Approvals_FeesHeader", ColType.Currency, 0, "LevyAmount")
        ' The two comment fields are Memo, so they are not held to 50 characters the way the text
        ' columns that follow are.
        AddFields("Approvals_FeesHeader", ColType.Memo, 0, "AdditionalComments", "AdditionalCommentsForPublication")
        AddFields("Approvals_FeesHeader", ColType.Text, 50, "CCBApprovalID", "MyChildContactEmail", "Phone", "UpdateAuthorisedPersonFirstName",
                  "UpdateAuthorisedPersonId", "UpdateAuthorisedPersonLastName", "FeeHeaderRowId", "TransportService", "EducationalPrograms",
                  "ExcursionIncursion", "FeeStatus", "MyChildContactPersonnelId", "MyChildContactFirstName", "MyChildContactLastName",
                  "MyChildContactPhone", "Email", "Website")

        gblDBConnector.CreateTable("Approvals_FeesDetails")
        AddFields("Approvals_FeesDetails", ColType.Boolean, 0, "AfternoonTeaIncluded", "BreakfastIncluded", "LunchIncluded", "MorningTeaIncluded",
                  "NappiesIncluded", "OtherMealsIncluded")
        AddFields("Approvals_FeesDetails", ColType.Currency, 0, "RateMax", "RateMin")
        ' The detail table's FeeHeaderRowID is Text 50, the same type and width as FeeHeaderRowId
        ' in Approvals_FeesHeader.
        AddFields("Approvals_FeesDetails", ColType.Text, 50, "CCBApprovalID", "AgeGroup", "FeeDetailRowId", "Period", "FeeHeaderRowID")

        ' One row per child and week: the fees, subsidy and payments of each care type (the
        ' columns ending BSC, ASC and VAC, and the older Before, After and Vac ones).
        Application.DoEvents()
        ' A second progress line marks the start of the CCB Summary stage, and the same DoEvents
        ' pair lets it paint.
        Me.txtUpdateMessage.Text = Me.txtUpdateMessage.Text & vbCrLf & "CCB Summary"
        Application.DoEvents()
        gblDBConnector.CreateTable("CCBSummary")
        ' The reason columns are Long, and CCBSpecialReason and ExtendedHoursReason each come in
        ' six forms: plain, BSC, ASC, Vac, Before and After.
        AddFields("CCBSummary", ColType.Long, 0, "ChildID", "FamilyID", "ReceiptNo", "SiblingsInOtherCare", "CCBSpecialReason", "CCBSpecialReasonBSC",
                  "CCBSpecialReasonASC", "CCBSpecialReasonVac", "CCBSpecialReasonBefore", "CCBSpecialReasonAfter", "ExtendedHoursReason",
                  "ExtendedHoursReasonBSC", "ExtendedHoursReasonASC", "ExtendedHoursReasonVac", "ExtendedHoursReasonBefore", "ExtendedHoursReasonAfter")
        ' YearWeek is only 4 characters wide here, the same width that CentreDetails gives
        ' KM_StartWeek and CCMSStartWeek below.
        AddFields("CCBSummary", ColType.Text, 4, "YearWeek")
        AddFields("CCBSummary", ColType.Text, 50, "ChildGUID", "FamilyGUID", "AttendanceID", "AttendanceIDBSC", "AttendanceIDASC", "AttendanceIDVAC",
                  "AttendanceIDBefore", "AttendanceIDAfter", "WarningCodes")
        AddFields("CCBSummary", ColType.Date, 0, "ModifiedOnUtc")
        ' Five of these flags (EstimateGCCB, EstimateCCR, EstimateCCR50, HigherJetRate, SchoolAge)
        ' are Boolean columns that Children also gets below.
        AddFields("CCBSummary", ColType.Boolean, 0, "EstimateGCCB", "EstimateCCR", "EstimateCCR50", "HigherJetRate", "SchoolAge", "ISSRecordPresent",
                  "CCMSPaymentReceived", "CCMSPaymentReceivedBefore", "CCMSPaymentReceivedAfter", "CCMSPaymentReceivedVac")
        ' These are the plain, unsuffixed money and hours columns; the loops below add the
        ' suffixed forms of the same names.
        AddFields("CCBSummary", ColType.Currency, 0, "AmountPaid", "RefundGiven", "BookedHours", "EligibleHours", "NominatedCCBHours", "CCBPercentage",
                  "CCBPercent", "CCBPercentBefore", "CCBPercentAfter", "CCBPercentVac", "SchoolAgePercent", "PartTimeLoading", "KFundingSchemeAmount",
                  "KFundingSchemeHours", "WeeklyHours", "WeeklyFee", "CCBAmount", "CCRAmount", "JetHours", "JetFees", "JetAmount", "SurchargesCCBYes",
                  "SurchargesCCBNo", "CreditsCCBYes", "CreditsCCBNo", "ExcursionsCCBYes", "ExcursionsCCBNo", "AmountDue", "CCBSpecial", "Surcharges",
                  "Credits", "Excursions")
        ' Each care type appends its suffix to the same 15 names, so for BSC the names run
        ' WeeklyHoursBSC, WeeklyFeeBSC through CCBSpecialBSC, and the three passes add 45 Currency
        ' columns.
        For Each care In {"BSC", "ASC", "VAC"}
            AddFields("CCBSummary", ColType.Currency, 0, "WeeklyHours" & care, "WeeklyFee" & care, "CCBAmount" & care, "CCRAmount" & care, "JetHours" & care,
                      "JetFees" & care, "JetAmount" & care, "SurchargesCCBYes" & care, "SurchargesCCBNo" & care, "CreditsCCBYes" & care,
                      "CreditsCCBNo" & care, "ExcursionsCCBYes" & care, "ExcursionsCCBNo" & care, "AmountDue" & care, "CCBSpecial" & care)
        Next
        ' Before and After get a shorter list of nine names, with no hours and no CCBYes or CCBNo
        ' split, so for After the names run WeeklyFeeAfter through AmountDueAfter, and the two
        ' passes add 18 columns.
        For Each care In {"Before", "After"}
            AddFields("CCBSummary", ColType.Currency, 0, "WeeklyFee" & care, "CCBAmount" & care, "CCRAmount" & care, "JetAmount" & care,
                      "CCBSpecial" & care, "Surcharges" & care, "Credits" & care, "Excursions" & care, "AmountDue" & care)
        Next
        ' Vac gets only these three plain forms here; its split and hours columns come from the
        ' VAC pass above, where the names carry the CCBYes or CCBNo part and so differ from these.
        AddFields("CCBSummary", ColType.Currency, 0, "SurchargesVac", "CreditsVac", "ExcursionsVac")

        ' The session rows of the legacy accounts (Transactions is created in UpdateKMTables with
        ' its newer columns only).
        AddFields("Transactions", ColType.Long, 0, "ChildID", "FamilyID", "EntryType", "TOC", "DayOfWeekNo", "ChgUser", "AbsencesID")
        ' The four allocation columns are Integer, whereas the ID and code columns added just
        ' above are Long.
        AddFields("Transactions", ColType.Integer, 0, "BookingAllocation", "BookingAllocationMax", "ExcursionAllocation", "ExcursionAllocationMax")
        ' Arrival and Departure are Date columns in Transactions, whereas the session tables keep
        ' their times as text.
        AddFields("Transactions", ColType.Date, 0, "TransDate", "Arrival", "Departure", "ChgDate", "CCSDatePaid", "CCSProcessingDate",
                  "ExcursionFormReceivedOn", "BookingFormReceivedOn")
        AddFields("Transactions", ColType.Currency, 0, "Amount", "Hours", "CCBAmount", "ExcursionCost", "Surcharge", "PreSchoolHours", "AttendedHours",
                  "FeeCharged")
        AddFields("Transactions", ColType.Boolean, 0, "Absent", "AbsCounted", "CCB", "Jet", "FeeGenerated", "MakeUpDay", "KFundingScheme", "PupilFreeDay", "JFASession")
        ' As in the other tables, every text column of Transactions gets the one width of 50.
        AddFields("Transactions", ColType.Text, 50, "AbsComments", "AttendanceID", "CCBApprovalID", "Comments", "DayOfWeekStr", "Description",
                  "EnrolmentID", "ISCaseID", "PreSchool", "PreSchoolIndicator", "ServiceProviderSessionReference", "SessionName", "SessionType",
                  "TransactionsGUID", "UserName", "FeeCscsType")

        ' Children gets one enrolment ID per care type (LDC, BSC, ASC, Vac, FDC, OCC), each Text
        ' 20, while Transactions and CCMSJFA hold EnrolmentID at width 50.
        AddFields("Children", ColType.Text, 20, "EnrolmentIDLDC", "EnrolmentIDBSC", "EnrolmentIDASC", "EnrolmentIDVac", "EnrolmentIDFDC",
                  "EnrolmentIDOCC", "CCMSOB")
        AddFields("Children", ColType.Currency, 0, "EstimatedCCBPercentage", "NominatedCCBHours")
        ' SiblingsInOtherCare is Long here, and the Boolean SiblingInOtherCare on the next line is
        ' a separate column.
        AddFields("Children", ColType.Long, 0, "SiblingsInOtherCare", "ExtendedHoursReason", "CCBSpecialReason", "ReligionID")
        AddFields("Children", ColType.Boolean, 0, "SchoolAge", "SiblingInOtherCare", "EstimateGCCB", "EstimateCCR", "EstimateCCR50", "HigherJetRate")

        ' ISCase gets only CCBApprovalID, at width 20.
        AddFields("ISCase", ColType.Text, 20, "CCBApprovalID")

        ' Seven care types times four names gives 28 columns; for PS the pass adds CCBApprovalIDPS
        ' and KM_RegoNoPS as Text 20, then CCBApprovalDatePS and KM_ExpiryDatePS as Date.
        For Each care In {"LDC", "BSC", "ASC", "VAC", "FDC", "OCC", "PS"}
            AddFields("CentreDetails", ColType.Text, 20, "CCBApprovalID" & care, "KM_RegoNo" & care)
            AddFields("CentreDetails", ColType.Date, 0, "CCBApprovalDate" & care, "KM_ExpiryDate" & care)
        Next
        ' KM_RegoNoNAN is added outside the loop because NAN is not one of the loop's care
        ' suffixes, so it gets no matching approval date or expiry date column.
        AddFields("CentreDetails", ColType.Text, 20, "KM_RegoNoNAN", "CCMSPayeeID", "CCMSOrganisationID", "CCMSPayeeUsername", "CCMSPayeePassword")
        ' Both start-week columns are 4 characters wide, like the YearWeek column of CCBSummary.
        AddFields("CentreDetails", ColType.Text, 4, "KM_StartWeek", "CCMSStartWeek")
        AddFields("CentreDetails", ColType.Text, 50, "CCCALastUpdate", "ProgramConverted")
        AddFields("CentreDetails", ColType.Date, 0, "CCCALastUpdateDate", "CCMSPaymentsLastDownloaded")
        AddFields("CentreDetails", ColType.Currency, 0, "StandardHourlyRate")
        AddFields("CentreDetails", ColType.Boolean, 0, "CCMSTransactionsHaveAccurred", "DeactivateCCMS")
        AddFields("CentreDetails", ColType.Long, 0, "SuburbID")
        ' The two deleted-record tables gain only a ChgDate column each.
        AddFields("DeletedReceipts", ColType.Date, 0, "ChgDate")
        AddFields("DeletedRefunds", ColType.Date, 0, "ChgDate")

    End Sub

    ''' <summary>
    ''' Adds columns of one type and size to a table, the way each AddField line above adds one.
    ''' </summary>
    Private Sub AddFields(table As String, type As ColType, size As Integer, ParamArray names As String())
        ' Names are added one at a time in the order given, and an empty names list adds nothing.
        For Each column In names
            ' Every column goes through with the same four False flags, so all the columns this
            ' helper adds share those AddField settings; only the name, table, type and size vary.
            gblDBConnector.AddField(column, table, type, False, size, False, False, False)
        Next
    End Sub

End Class
