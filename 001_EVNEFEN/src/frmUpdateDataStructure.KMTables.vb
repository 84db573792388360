Partial Public Class frmUpdateDataStructure
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Brings the open database up to the current table layout in one pass on the UI thread. Most
    ''' sections follow the same pattern: CreateTable, one AddField per column, DeleteField for
    ''' retired columns, then any AddIndex. There is no Try block in this method. An exception from
    ''' any connector call ends it at that point, the steps already issued are not undone here, and
    ''' every later section is skipped.
    ''' </summary>
    Private Sub UpdateKMTables()

        ' Nothing pumps window messages until after GetDatabase returns. This text may therefore
        ' only be painted once the database is already open.
        txtUpdateMessage.Text = "Opening Database"

        ' GetDatabase is passed gblXMLDB. When it returns Nothing, the three globals below keep
        ' whatever values they already held, and both With blocks work on that earlier
        ' gblDBConnector.
        Dim database = DBManager.GetDatabase(gblXMLDB)

        ' If the CType below throws, gblDBConnector has not yet been replaced, so the two
        ' connection string globals also keep their earlier values and no table has been touched.
        If database IsNot Nothing Then
            ' CType throws InvalidCastException if the returned object is not an AccessDB. A
            ' database of any other kind therefore stops the update here, before any table is
            ' touched.
            gblDBConnector = CType(database, AccessDB)
            ' The connection string is written into gblXMLDB first and then copied from there into
            ' gblConnectionString, so both globals hold the same string.
            gblXMLDB.MainConnectionString = gblDBConnector.GetConnectionString
            ' Keep this line after the one above it: in the other order gblConnectionString would
            ' receive the MainConnectionString that gblXMLDB held before GetDatabase was called.
            gblConnectionString = gblXMLDB.MainConnectionString
        End If

        ' DoEvents lets the form repaint the progress box between the steps of this long
        ' synchronous run. Without these calls the text would only appear once the whole method
        ' finished. DoEvents also dispatches any other pending input, so other handlers on this
        ' form can run between steps.
        Application.DoEvents()
        ' Each message is appended after a vbNewLine, so the box keeps the list of every section
        ' reached. If a step throws, the last line names the section that was in progress.
        txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Account Summary Table"

        ' With evaluates gblDBConnector once, here. Every call up to End With goes to that same
        ' object, even if the global is reassigned in the meantime.
        With gblDBConnector


            ' This DoEvents comes right after the Account Summary Table line is appended, so that
            ' text can paint before CreateTable starts; the DoEvents just outside the With ran
            ' before the append.
            Application.DoEvents()

            ' CreateTable comes first in every section, ahead of each AddField, DeleteField and
            ' AddIndex that names the same table, so those calls have a table to act on.
            .CreateTable("AccountSummary")
            ' Each table's own GUID column is Text of size 50, the same width given to link
            ' columns such as ChildGUID, FamilyGUID and CentreGUID, so a GUID taken from one table
            ' fits another table's link column.
            .AddField("AccountSummaryGUID", "AccountSummary", ColType.Text, False, 50, False, False, False)
            .AddField("ChildGUID", "AccountSummary", ColType.Text, False, 50, False, False, False)
            .AddField("FamilyGUID", "AccountSummary", ColType.Text, False, 50, False, False, False)
            .AddField("CentreGUID", "AccountSummary", ColType.Text, False, 50, False, False, False)
            ' Only three columns in this method pass True in both the sixth and seventh AddField
            ' arguments: YearWeek here, BookingsTemplate.ChildGuid and Classifications.TypeID.
            ' Check those flags before copying this line for another column.
            .AddField("YearWeek", "AccountSummary", ColType.Text, False, 4, True, True, False)
            ' Hour figures such as these weekly session hours are Currency rather than Integer, so
            ' a value of 7.5 hours keeps its fraction; Currency keeps four decimal places.
            .AddField("WeeklySessionHoursCBC", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("WeeklySessionHoursBSC", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("WeeklySessionHoursASC", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("WeeklySessionHoursVAC", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            ' WeeklyFee and the amount columns after it use Currency with size 8, the same form as
            ' Amount and CCSAmount in AccountTransactions.
            .AddField("WeeklyFee", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("WeeklyISHours", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("CCSAmount", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("SurchargesCCSYes", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("SurchargesCCSNo", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("CreditsCCSYes", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("CreditsCCSNo", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("AmountDue", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("ExcursionsCCSYes", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("ExcursionsCCSNo", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("AmountPaid", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("RefundGiven", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            ' ReceiptNo is a Long here, the type ReceiptNo also has in Receipt and DeletedReceipts
            ' further down.
            .AddField("ReceiptNo", "AccountSummary", ColType.Long, False, 0, False, False, False)
            ' In this section the size argument carries a value only for Text and Currency
            ' columns; the Long and Boolean columns pass 0.
            .AddField("ISSRecordPresent", "AccountSummary", ColType.Boolean, False, 0, False, False, False)
            .AddField("KFundingSchemeAmount", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("KFundingSchemeHours", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("ThirdPartyAmount", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("FamilyPercentage", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("FamilyMaximumHours", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("FamilyWithholdingPercentage", "AccountSummary", ColType.Currency, False, 8, False, False, False)
            .AddField("CCSAttendancesStatus", "AccountSummary", ColType.Text, False, 50, False, False, False)
            ' Each index uses the column name for both of its first two arguments. An AddIndex
            ' must stay after the AddField for the column it names.
            .AddIndex("AccountSummaryGUID", "AccountSummaryGUID", "AccountSummary", False)
            ' Only AccountSummaryGUID, ChildGUID and FamilyGUID get AddIndex calls in this table;
            ' CentreGUID and YearWeek get none here.
            .AddIndex("ChildGUID", "ChildGUID", "AccountSummary", False)
            .AddIndex("FamilyGUID", "FamilyGUID", "AccountSummary", False)

            ' Most sections open with this DoEvents, message, DoEvents pattern: the first call
            ' paints text still pending and the second paints the new section name before its
            ' CreateTable runs.
            Application.DoEvents()
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Account Transactions Table"
            Application.DoEvents()
            ' AccountTransactions is handled in three runs: all of its columns are added, then 14
            ' retired columns are dropped, then its three indexes are built.
            .CreateTable("AccountTransactions")

            .AddField("AccountTransactionsGUID", "AccountTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("UserName", "AccountTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("ChildGUID", "AccountTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("FamilyGUID", "AccountTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("ThirdPartyGUID", "AccountTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("ThirdPartyAmount", "AccountTransactions", ColType.Currency, False, 8, False, False, False)
            .AddField("CentreGUID", "AccountTransactions", ColType.Text, False, 50, False, False, False)
            ' YearWeek has the same size 4 as AccountSummary.YearWeek but passes False in the
            ' sixth and seventh AddField arguments, where that column passes True in both.
            .AddField("YearWeek", "AccountTransactions", ColType.Text, False, 4, False, False, False)
            ' TransDate is Date, and so are the signed and session time columns below, so times of
            ' day are held in Date values and not in text.
            .AddField("TransDate", "AccountTransactions", ColType.Date, False, 0, False, False, False)
            ' EntryType, SessionName, AbsenceReason and EnrolmentGuid are the only
            ' AccountTransactions columns with True in the seventh AddField argument.
            .AddField("EntryType", "AccountTransactions", ColType.Long, False, 0, False, True, False)
            .AddField("Amount", "AccountTransactions", ColType.Currency, False, 8, False, False, False)
            ' SignedTimeIn and SignedTimeOut are separate columns from SessionTimeIN and
            ' SessionTimeOut further down; BookingsTemplate reuses only the session pair.
            .AddField("SignedTimeIn", "AccountTransactions", ColType.Date, False, 0, False, False, False)
            .AddField("SignedTimeOut", "AccountTransactions", ColType.Date, False, 0, False, False, False)
            ' Every Memo column in this method passes size 0, these included.
            .AddField("SignatureIn", "AccountTransactions", ColType.Memo, False, 0, False, False, False)
            ' As Memo columns, SignatureIn and SignatureOut are not held to the 255-character
            ' limit of an Access Text column.
            .AddField("SignatureOut", "AccountTransactions", ColType.Memo, False, 0, False, False, False)
            .AddField("SessionHours", "AccountTransactions", ColType.Currency, False, 8, False, False, False)
            .AddField("SessionTimeIN", "AccountTransactions", ColType.Date, False, 0, False, False, False)
            .AddField("SessionTimeOut", "AccountTransactions", ColType.Date, False, 0, False, False, False)
            ' SessionType is Text of size 30 here and in Bookings and BookingsTemplate, so a value
            ' fits whichever of those tables it is copied between; MyChildVacancies and
            ' MyChildFeeDetails use wider SessionType columns.
            .AddField("SessionType", "AccountTransactions", ColType.Text, False, 30, False, False, False)
            .AddField("SessionName", "AccountTransactions", ColType.Text, False, 50, False, True, False)
            .AddField("EligibleForFeeRelief", "AccountTransactions", ColType.Boolean, False, 0, False, False, False)
            ' KFundingScheme stays in this table; the KFunding columns dropped later in this
            ' method belong to CentreDetails only.
            .AddField("KFundingScheme", "AccountTransactions", ColType.Boolean, False, 0, False, False, False)
            .AddField("KFundingSchemeAmount", "AccountTransactions", ColType.Currency, False, 8, False, False, False)
            .AddField("Absent", "AccountTransactions", ColType.Boolean, False, 0, False, False, False)
            .AddField("AbsenceReason", "AccountTransactions", ColType.Text, False, 10, False, True, False)
            .AddField("AbsenceDocumentHeld", "AccountTransactions", ColType.Boolean, False, 0, False, False, False)
            ' ExcursionGuid is requested as Text 50. UpdateAccountTransactionCommentsColumn later
            ' alters it to VarChar(50) whenever the column it reads back has any type other than
            ' String, for example a numeric column.
            .AddField("ExcursionGuid", "AccountTransactions", ColType.Text, False, 50, False, False, False)
            ' ExcursionAllocation and ExcursionAllocationMax below are Integer counts while
            ' ExcursionCost is Currency; BookingAllocation and BookingAllocationMax further down
            ' repeat the same Integer pair for bookings.
            .AddField("ExcursionCost", "AccountTransactions", ColType.Currency, False, 8, False, False, False)
            .AddField("ExcursionFormReceivedOn", "AccountTransactions", ColType.Date, False, 8, False, False, False)
            .AddField("ExcursionAllocation", "AccountTransactions", ColType.Integer, False, 0, False, False, False)
            .AddField("ExcursionAllocationMax", "AccountTransactions", ColType.Integer, False, 0, False, False, False)
            .AddField("ExcursionAppliedDate", "AccountTransactions", ColType.Date, False, 0, False, False, False)
            .AddField("BookingFormReceivedOn", "AccountTransactions", ColType.Date, False, 8, False, False, False)
            .AddField("BookingAllocation", "AccountTransactions", ColType.Integer, False, 0, False, False, False)
            .AddField("BookingAllocationMax", "AccountTransactions", ColType.Integer, False, 0, False, False, False)
            ' Comments is requested at 200. UpdateAccountTransactionCommentsColumn widens an
            ' existing Comments column to 200 only when its MaxLength is under 50, so a column at
            ' 40 becomes 200 while one at 75 stays at 75.
            .AddField("Comments", "AccountTransactions", ColType.Text, False, 200, False, False, False)
            ' Description holds 75 characters in this table, while Description is requested at 250
            ' in Refunds and at 50 in Receipt.
            .AddField("Description", "AccountTransactions", ColType.Text, False, 75, False, False, False)
            .AddField("AutoGenerated", "AccountTransactions", ColType.Boolean, False, 0, False, False, False)
            .AddField("CCSAmount", "AccountTransactions", ColType.Currency, False, 8, False, False, False)
            ' EZIPaymentReference holds 100 characters here but Receipt.EziPaymentReference holds
            ' 50, so a reference longer than 50 fits this table and not that one.
            .AddField("EZIPaymentReference", "AccountTransactions", ColType.Text, False, 100, False, False, False)
            ' PreSchool matches the width 30 of Sessions.PreSchool, and PreSchoolIndicator two
            ' lines down matches the width 30 used in Bookings and BookingsTemplate.
            .AddField("PreSchool", "AccountTransactions", ColType.Text, False, 30, False, False, False)
            .AddField("PreSchoolHours", "AccountTransactions", ColType.Currency, False, 8, False, False, False)
            .AddField("PreSchoolIndicator", "AccountTransactions", ColType.Text, False, 30, False, False, False)
            .AddField("FeeGenerated", "AccountTransactions", ColType.Boolean, False, 0, False, False, False)
            ' CreditNoteNo is Long, the type used for ReceiptNo, RefundNo and the bond number
            ' columns elsewhere in this method.
            .AddField("CreditNoteNo", "AccountTransactions", ColType.Long, False, 0, False, False, False)
            .AddField("BusRunGuid", "AccountTransactions", ColType.Text, False, 0, False, False, False)
            ' EntryGuid is Text 50 here and in Transactions, so the same value fits both tables.
            .AddField("EntryGuid", "AccountTransactions", ColType.Text, False, 50, False, False, False)
            ' SignInIdentifyName is requested at 200. UpdateAccountTransactionSignNameColumns then
            ' alters it to 255 only when its MaxLength is 100 or less, so a column at 200 keeps
            ' 200 while one at 100 becomes 255.
            .AddField("SignInIdentifyName", "AccountTransactions", ColType.Text, False, 200, False, False, False)
            .AddField("SignInIdentifyPhone", "AccountTransactions", ColType.Text, False, 50, False, False, False)
            ' SignOutIdentifyName and SignAbsentIdentifyName go through the same 100-or-less test
            ' in that helper; the phone columns beside them are not checked by it.
            .AddField("SignOutIdentifyName", "AccountTransactions", ColType.Text, False, 200, False, False, False)
            .AddField("SignOutIdentifyPhone", "AccountTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("SignAbsentSignature", "AccountTransactions", ColType.Memo, False, 0, False, False, False)
            .AddField("SignAbsentIdentifyName", "AccountTransactions", ColType.Text, False, 200, False, False, False)
            .AddField("SignAbsentIdentifyPhone", "AccountTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("KioskAttendanceStatus", "AccountTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("KioskBookingStatus", "AccountTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("KioskLock", "AccountTransactions", ColType.Boolean, False, 0, False, False, False)
            ' TypeOfCare is Integer here, as it is in Bookings, BookingsTemplate and
            ' Classifications.
            .AddField("TypeOfCare", "AccountTransactions", ColType.Integer, False, 0, False, False, False)
            .AddField("EnrolmentGuid", "AccountTransactions", ColType.Text, False, 50, False, True, False)
            .AddField("LatestAttendanceUploadToGovDate", "AccountTransactions", ColType.Date, False, 0, False, False, False)
            .AddField("LatestPaymentReceivedFromGovDate", "AccountTransactions", ColType.Date, False, 0, False, False, False)
            .AddField("IsEstimatedFeeRelief", "AccountTransactions", ColType.Boolean, False, 0, False, False, False)
            .AddField("GeneralReference", "AccountTransactions", ColType.Text, False, 200, False, False, False)
            ' ISCaseClaimId also holds 30 characters in this table, while ISCaseClaim stores
            ' ISCaseClaimID at 15.
            .AddField("ISCaseID", "AccountTransactions", ColType.Text, False, 30, False, False, False)
            .AddField("ISCaseClaimId", "AccountTransactions", ColType.Text, False, 30, False, False, False)
            ' ISHours is Currency here and in BookingsTemplate, whereas the hour columns of the
            ' inclusion support tables created later are Text.
            .AddField("ISHours", "AccountTransactions", ColType.Currency, False, 8, False, False, False)
            .AddField("ISEducatorId", "AccountTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("ISEducatorName", "AccountTransactions", ColType.Text, False, 100, False, False, False)
            .AddField("ISHoursUploadedDate", "AccountTransactions", ColType.Date, False, 0, False, False, False)
            ' These three use the shorter AddField form, which takes only a type and a size. The
            ' remaining options are left to that overload.
            .AddField("CCSAmountEstimated", "AccountTransactions", ColType.Currency, 8)
            .AddField("AdditionalFeeGuid", "AccountTransactions", ColType.Text, 50)
            .AddField("AdditionalFeeAmount", "AccountTransactions", ColType.Currency, 8)

            ' These drops run after the AccountTransactions adds above. If one of them throws, the
            ' new columns have already been requested.
            .DeleteField("Uploaded", "AccountTransactions")
            .DeleteField("ToBeDeleted", "AccountTransactions")
            .DeleteField("UploadError", "AccountTransactions")
            .DeleteField("UploadErrorText", "AccountTransactions")
            ' CCS, TOC and CCSProcessingDate are dropped by exact name; CCSAmount and
            ' CCSAmountEstimated, added above, are other names and stay.
            .DeleteField("CCS", "AccountTransactions")
            .DeleteField("TOC", "AccountTransactions")
            .DeleteField("CCSProcessingDate", "AccountTransactions")
            .DeleteField("ServiceProviderSessionReference", "AccountTransactions")
            .DeleteField("CCSDatePaid", "AccountTransactions")
            .DeleteField("WeekNumberInFortnight", "AccountTransactions")
            .DeleteField("AttendedHours", "AccountTransactions")
            .DeleteField("ReceiptFrom", "AccountTransactions")
            .DeleteField("ReceiptTo", "AccountTransactions")
            .DeleteField("SpecialCCS", "AccountTransactions")

            ' The indexes come after the adds and drops, so they are built once the columns they
            ' name have been added.
            .AddIndex("AccountTransactionsGUID", "AccountTransactionsGUID", "AccountTransactions", False)
            .AddIndex("ChildGUID", "ChildGUID", "AccountTransactions", False)
            .AddIndex("FamilyGUID", "FamilyGUID", "AccountTransactions", False)

        End With

        ' Both helpers are called outside the With block, after every AccountTransactions column
        ' above has been added. Keep them after that section.
        Call UpdateAccountTransactionCommentsColumn()

        ' Both helpers catch the exceptions from their queries and Alters and append the message
        ' to txtUpdateMessage, so a failure there lets this method go on to JobKeeperAllowance,
        ' unlike a failing AddField, which ends the whole method.
        Call UpdateAccountTransactionSignNameColumns()

        ' This DoEvents paints any message the two helpers appended before the second With block
        ' starts.
        Application.DoEvents()

        ' A new With block re-reads gblDBConnector at this point, after the two helper calls above
        ' have run.
        With gblDBConnector

            ' JobKeeperAllowance has no progress line of its own. While it is built, the box still
            ' ends with the Account Transactions message.
            .CreateTable("JobKeeperAllowance")
            .AddField("JobKeeperAllowanceGuid", "JobKeeperAllowance", ColType.Text, False, 50, False, False, False)
            .AddField("YearWeek", "JobKeeperAllowance", ColType.Text, False, 4, False, False, False)
            .AddField("Amount", "JobKeeperAllowance", ColType.Currency, False, 0, False, False, False)

            ' The Bonds tables restart the DoEvents, message, DoEvents pattern that
            ' JobKeeperAllowance did without.
            Application.DoEvents()
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Bonds Tables"
            Application.DoEvents()
            ' Bonds and BondsDeleted share their bond columns in name, type and size; BondsDeleted
            ' adds ChildID, Reason and a numeric FamilyID and has no Visible column.
            .CreateTable("Bonds")

            .AddField("BondsGUID", "Bonds", ColType.Text, False, 50, False, False, False)
            .AddField("ChildGUID", "Bonds", ColType.Text, False, 50, False, False, False)
            .AddField("FamilyGUID", "Bonds", ColType.Text, False, 50, False, False, False)
            ' EntryType is Long here and passes False in the seventh argument, while EntryType in
            ' AccountTransactions passes True.
            .AddField("EntryType", "Bonds", ColType.Long, False, 0, False, False, False)
            .AddField("BondsDate", "Bonds", ColType.Date, False, 0, False, False, False)
            .AddField("Bond", "Bonds", ColType.Currency, False, 8, False, False, False)
            .AddField("Payments", "Bonds", ColType.Currency, False, 8, False, False, False)
            .AddField("BondInvoiceNo", "Bonds", ColType.Long, False, 0, False, False, False)
            .AddField("BondPaymentNo", "Bonds", ColType.Long, False, 0, False, False, False)
            .AddField("BondCreditNo", "Bonds", ColType.Long, False, 0, False, False, False)
            .AddField("BondRefundNo", "Bonds", ColType.Long, False, 0, False, False, False)
            ' Comments holds 50 characters in Bonds and BondsDeleted, against the 200 requested
            ' for Comments in AccountTransactions.
            .AddField("Comments", "Bonds", ColType.Text, False, 50, False, False, False)
            .AddField("UserName", "Bonds", ColType.Text, False, 50, False, False, False)
            .AddField("Visible", "Bonds", ColType.Boolean, False, 0, False, False, False)
            ' FamilyID is removed from Bonds. FamilyGUID, added above, remains this table's link
            ' to a family.
            .DeleteField("FamilyID", "Bonds")

            .CreateTable("BondsDeleted")

            .AddField("BondsDeletedGuid", "BondsDeleted", ColType.Text, False, 50, False, False, False)
            ' BondsDeleted keeps ChildID as a Long beside ChildGUID; unlike FamilyID, ChildID is
            ' not dropped from this table.
            .AddField("ChildID", "BondsDeleted", ColType.Long, False, 0, False, False, False)
            .AddField("FamilyID", "BondsDeleted", ColType.Long, False, 0, False, False, False)
            .AddField("ChildGUID", "BondsDeleted", ColType.Text, False, 50, False, False, False)
            .AddField("FamilyGUID", "BondsDeleted", ColType.Text, False, 50, False, False, False)
            .AddField("EntryType", "BondsDeleted", ColType.Long, False, 0, False, False, False)
            .AddField("BondsDate", "BondsDeleted", ColType.Date, False, 0, False, False, False)
            .AddField("Bond", "BondsDeleted", ColType.Currency, False, 8, False, False, False)
            .AddField("Payments", "BondsDeleted", ColType.Currency, False, 8, False, False, False)
            .AddField("BondInvoiceNo", "BondsDeleted", ColType.Long, False, 0, False, False, False)
            .AddField("BondPaymentNo", "BondsDeleted", ColType.Long, False, 0, False, False, False)
            .AddField("BondCreditNo", "BondsDeleted", ColType.Long, False, 0, False, False, False)
            .AddField("BondRefundNo", "BondsDeleted", ColType.Long, False, 0, False, False, False)
            .AddField("Comments", "BondsDeleted", ColType.Text, False, 50, False, False, False)
            ' Reason has the 50-character width of Reason in DeletedReceipts and DeletedRefunds.
            .AddField("Reason", "BondsDeleted", ColType.Text, False, 50, False, False, False)
            .AddField("UserName", "BondsDeleted", ColType.Text, False, 50, False, False, False)
            ' This DeleteField runs after the FamilyID AddField earlier in this section. It is the
            ' later of the two calls for that column.
            .DeleteField("FamilyID", "BondsDeleted")

            ' This DoEvents ends the Bonds work before the Bookings message is appended.
            Application.DoEvents()

            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Bookings Template Table"
            Application.DoEvents()
            ' Bookings is the old weekly booking template (frmBooking, frmGlobalBookingsUpdate2,
            ' BookingsFromTemplate), one row per child, day and session.
            .CreateTable("Bookings")
            .AddField("BookingsGuid", "Bookings", ColType.Text, False, 50, False, False, False)
            ' ChildID, SessionID and BusRunID in Bookings are Long numeric links beside the Text
            ' ChildGUID; BookingsTemplate uses the Text SessionGUID and BusRunGuid instead.
            .AddField("ChildID", "Bookings", ColType.Long, False, 0, False, False, False)
            .AddField("DayOfWeekNo", "Bookings", ColType.Long, False, 0, False, False, False)
            .AddField("SessionID", "Bookings", ColType.Long, False, 0, False, False, False)
            .AddField("TypeOfCare", "Bookings", ColType.Integer, False, 0, False, False, False)
            .AddField("SessionType", "Bookings", ColType.Text, False, 30, False, False, False)
            ' Arrival and Departure are Date columns; BookingsTemplate keeps its times in
            ' SessionTimeIN and SessionTimeOut, also Date.
            .AddField("Arrival", "Bookings", ColType.Date, False, 0, False, False, False)
            .AddField("Departure", "Bookings", ColType.Date, False, 0, False, False, False)
            ' Jet is Boolean here and in KMOasisImported.
            .AddField("Jet", "Bookings", ColType.Boolean, False, 0, False, False, False)
            .AddField("KFundingScheme", "Bookings", ColType.Boolean, False, 0, False, False, False)
            .AddField("PreSchoolHours", "Bookings", ColType.Currency, False, 8, False, False, False)
            .AddField("PreSchoolIndicator", "Bookings", ColType.Text, False, 30, False, False, False)
            .AddField("BusRunID", "Bookings", ColType.Long, False, 0, False, False, False)
            ' ChgUser is Long, so it records a numeric user and not a user name.
            .AddField("ChgDate", "Bookings", ColType.Date, False, 0, False, False, False)
            .AddField("ChgUser", "Bookings", ColType.Long, False, 0, False, False, False)
            .AddField("ChildGUID", "Bookings", ColType.Text, False, 50, False, False, False)
            ' A kindy centre's Bookings table also gets these columns.
            If clsCentreDetails.CentreType = TypeOfCentre.PreSchool AndAlso .TablesExists("Bookings") Then
                .AddField("ChildGUID", "Bookings", ColType.Text, False, 50, False, False, False)
                ' The If needs both a PreSchool centre type and an existing Bookings table; for
                ' any other centre type Bookings gets no FamilyGUID or ModifiedOnUtc from this
                ' method.
                .AddField("FamilyGUID", "Bookings", ColType.Text, False, 50, False, False, False)
                ' ModifiedOnUtc has the same name and Date type as the columns given to CCBSummary
                ' and Transactions further down.
                .AddField("ModifiedOnUtc", "Bookings", ColType.Date, False, 0, False, False, False)
            End If
            ' The "Bookings Template Table" message covers both the Bookings columns above and
            ' this table.
            .CreateTable("BookingsTemplate")

            .AddField("BookingsTemplateGuid", "BookingsTemplate", ColType.Text, False, 50, False, False, False)
            .AddField("ChildGuid", "BookingsTemplate", ColType.Text, False, 50, True, True, False)
            .AddField("EnrolmentGuid", "BookingsTemplate", ColType.Text, False, 50, False, True, False)
            ' TypeOfCare and DayOfWeekNo have the Integer and Long types that the same names have
            ' in Bookings.
            .AddField("TypeOfCare", "BookingsTemplate", ColType.Integer, False, 0, False, False, False)
            .AddField("DayOfWeekNo", "BookingsTemplate", ColType.Long, False, 0, False, False, False)
            ' DayDisplayOrder is a second Long beside DayOfWeekNo, so the order in which days are
            ' displayed is stored apart from the day number.
            .AddField("DayDisplayOrder", "BookingsTemplate", ColType.Long, False, 0, False, False, False)
            ' SessionTimeIN and SessionTimeOut share their names and Date type with
            ' AccountTransactions.
            .AddField("SessionTimeIN", "BookingsTemplate", ColType.Date, False, 0, False, False, False)
            .AddField("SessionTimeOut", "BookingsTemplate", ColType.Date, False, 0, False, False, False)
            .AddField("SessionType", "BookingsTemplate", ColType.Text, False, 30, False, False, False)
            .AddField("KFundingScheme", "BookingsTemplate", ColType.Boolean, False, 0, False, False, False)
            ' TypeID is Long here, as it is in Classifications, CustomReports and Reminders.
            .AddField("TypeID", "BookingsTemplate", ColType.Long, False, 0, False, False, False)
            .AddField("SessionGUID", "BookingsTemplate", ColType.Text, False, 50, False, False, False)
            .AddField("PreSchoolHours", "BookingsTemplate", ColType.Currency, False, 8, False, False, False)
            .AddField("PreSchoolIndicator", "BookingsTemplate", ColType.Text, False, 30, False, False, False)
            .AddField("BusRunGuid", "BookingsTemplate", ColType.Text, False, 50, False, False, False)
            ' ThirdPartyGuid and ThirdPartyAmount match ThirdPartyGUID and ThirdPartyAmount in
            ' AccountTransactions in type and size.
            .AddField("ThirdPartyGuid", "BookingsTemplate", ColType.Text, False, 50, False, False, False)
            .AddField("ThirdPartyAmount", "BookingsTemplate", ColType.Currency, False, 8, False, False, False)
            .AddField("ISHours", "BookingsTemplate", ColType.Currency, False, 8, False, False, False)
            ' AdditionalFeeGuid and AdditionalFeeAmount use the full AddField form here with sizes
            ' 50 and 8, the same sizes passed through the short form for AccountTransactions.
            .AddField("AdditionalFeeGuid", "BookingsTemplate", ColType.Text, False, 50, False, False, False)
            .AddField("AdditionalFeeAmount", "BookingsTemplate", ColType.Currency, False, 8, False, False, False)

            ' CCBSummary is likewise only extended when it already exists. It is never created
            ' here.
            If .TablesExists("CCBSummary") Then
                .AddField("ChildGUID", "CCBSummary", ColType.Text, False, 50, False, False, False)
                .AddField("FamilyGUID", "CCBSummary", ColType.Text, False, 50, False, False, False)
                .AddField("ModifiedOnUtc", "CCBSummary", ColType.Date, False, 0, False, False, False)
            End If
            ' CCSHourlyRateCaps has no progress line of its own. The box still shows the Bookings
            ' Template message.
            .CreateTable("CCSHourlyRateCaps")

            .AddField("CCSHourlyRateCapsGUID", "CCSHourlyRateCaps", ColType.Text, False, 50, False, False, False)
            .AddField("FinancialYear", "CCSHourlyRateCaps", ColType.Text, False, 20, False, False, False)
            .AddField("NonSchoolAgeCap", "CCSHourlyRateCaps", ColType.Currency, False, 8, False, False, False)
            .AddField("SchoolAgeCap", "CCSHourlyRateCaps", ColType.Currency, False, 8, False, False, False)

            Application.DoEvents()
            ' This message stays the last section name for the whole CentreDetails section, from
            ' the first drop to UseKindyManagerFromAddress.
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Centre Details Table"
            Application.DoEvents()
            ' In CentreDetails the first group of retired columns is dropped before the current
            ' columns are added. Most other sections do their drops last.
            .CreateTable("CentreDetails")
            ' The eight SignInField drops open a run of 33 DeleteField calls that all finish
            ' before any CentreDetails column is added.
            .DeleteField("SignInField1Name", "CentreDetails")
            .DeleteField("SignInField2Name", "CentreDetails")
            .DeleteField("SignInField3Name", "CentreDetails")
            .DeleteField("SignInField4Name", "CentreDetails")
            .DeleteField("SignInField1Length", "CentreDetails")
            .DeleteField("SignInField2Length", "CentreDetails")
            .DeleteField("SignInField3Length", "CentreDetails")
            .DeleteField("SignInField4Length", "CentreDetails")
            ' AlternateBookings and the two ShortName columns are not added back anywhere in this
            ' section.
            .DeleteField("AlternateBookings", "CentreDetails")
            .DeleteField("ShortName1", "CentreDetails")
            .DeleteField("ShortName2", "CentreDetails")
            ' Fourteen font name, size, bold and attribute columns are dropped from here to
            ' BodyAttr.
            .DeleteField("SubHdrFontName", "CentreDetails")
            .DeleteField("BodyFontName", "CentreDetails")
            .DeleteField("SubHdrFontSize", "CentreDetails")
            .DeleteField("BodyFontSize", "CentreDetails")
            .DeleteField("SubHdrFontBold", "CentreDetails")
            .DeleteField("BodyFontBold", "CentreDetails")
            .DeleteField("HeadingFont", "CentreDetails")
            .DeleteField("SubHeadingFont", "CentreDetails")
            .DeleteField("BodyFont", "CentreDetails")
            .DeleteField("SubHeadingSize", "CentreDetails")
            .DeleteField("BodySize", "CentreDetails")
            .DeleteField("HeadingAttr", "CentreDetails")
            .DeleteField("SubHeadingAttr", "CentreDetails")
            .DeleteField("BodyAttr", "CentreDetails")
            ' Five margin columns and the two Label columns follow the fonts, and ConvertedToVer5
            ' ends the group.
            .DeleteField("BottomMargin", "CentreDetails")
            .DeleteField("TopMargin", "CentreDetails")
            .DeleteField("InterMargin", "CentreDetails")
            .DeleteField("GlobalBottomMargin", "CentreDetails")
            .DeleteField("LeftMargin", "CentreDetails")
            .DeleteField("LabelMessage", "CentreDetails")
            .DeleteField("LabelHeight", "CentreDetails")
            .DeleteField("ConvertedToVer5", "CentreDetails")

            ' The CentreDetails adds run from here to UseKindyManagerFromAddress, with three more
            ' groups of drops between them: the Bank columns, the KFunding columns and
            ' CCSMaximumHourlyRate.
            .AddField("CentreDetailsGUID", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("Name", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("ServiceType", "CentreDetails", ColType.Text, False, 50, False, False, False)
            ' ServiceID is Text 20 here and in ISCase, while ISCaseClaim, ISCaseHours and
            ' ISCasePaymentType use ServiceId at 50.
            .AddField("ServiceID", "CentreDetails", ColType.Text, False, 20, False, False, False)
            .AddField("GroupCode", "CentreDetails", ColType.Text, False, 20, False, False, False)
            .AddField("Street", "CentreDetails", ColType.Text, False, 50, False, False, False)
            ' SuburbGuid is a Text 50 link, the form also used for the guardian and partner
            ' suburbs in Families and for SuburbGuid in ThirdParties.
            .AddField("SuburbGuid", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("Phone", "CentreDetails", ColType.Text, False, 20, False, False, False)
            .AddField("Mobile", "CentreDetails", ColType.Text, False, 20, False, False, False)
            .AddField("Fax", "CentreDetails", ColType.Text, False, 20, False, False, False)
            .AddField("ACN", "CentreDetails", ColType.Text, False, 20, False, False, False)
            .AddField("ABN", "CentreDetails", ColType.Text, False, 20, False, False, False)
            .AddField("Notes", "CentreDetails", ColType.Memo, False, 0, False, False, False)
            ' YearWeek keeps the four-character width it has in every table in this method except
            ' the KMOasis ones.
            .AddField("YearWeek", "CentreDetails", ColType.Text, False, 4, False, False, False)
            .AddField("TypeOfCentre", "CentreDetails", ColType.Integer, False, 0, False, False, False)
            .AddField("UseJETOption", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("UseBirthdayReminders", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("UseImmunisationReminders", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("UseFamilyReminders", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("UsePhotos", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("UseMultiCentres", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("GridColumnRatio", "CentreDetails", ColType.Currency, False, 0, False, False, False)
            .AddField("UseBirthdayReminders", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("UseTransportOption", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("UseExcursionsOption", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("AuthorisedSignatory", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("ReceiptMessage", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("BackGroundColour", "CentreDetails", ColType.Long, False, 0, False, False, False)
            .AddField("BackGroundColourCode", "CentreDetails", ColType.Long, False, 0, False, False, False)
            .AddField("EnrolmentUpdatedDate", "CentreDetails", ColType.Date, False, 0, False, False, False)
            .AddField("SupportExpiryDate", "CentreDetails", ColType.Date, False, 0, False, False, False)
            .AddField("KioskExpiryDate", "CentreDetails", ColType.Date, False, 0, False, False, False)
            ' OpeningTime and ClosingTime are Text 20 and not Date; MyChildOperationalDetails
            ' keeps OpenTime and CloseTime as Text 10.
            .AddField("OpeningTime", "CentreDetails", ColType.Text, False, 20, False, False, False)
            .AddField("ClosingTime", "CentreDetails", ColType.Text, False, 20, False, False, False)
            .AddField("MaxNumberOfChildren", "CentreDetails", ColType.Integer, False, 0, False, False, False)
            .AddField("ShowCCSToolBar", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            ' ExecutePostDatabaseUpdateTasks sets EstimateCCS True on every CentreDetails row when
            ' the stored DatabaseVersion is below 6.629: at 6.5 that update runs, at 6.63 it does
            ' not.
            .AddField("EstimateCCS", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("ShowCCMSToolBar", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("TypeOfCentre", "CentreDetails", ColType.Integer, False, 0, False, False, False)
            .AddField("CCMSLogonID", "CentreDetails", ColType.Text, False, 15, False, False, False)
            .AddField("CCMSPassword", "CentreDetails", ColType.Text, False, 15, False, False, False)
            .AddField("SpecialFlag", "CentreDetails", ColType.Integer, False, 0, False, False, False)
            ' EziClientCode and EziBranchCode take 10 characters, while EziDebitCustomerId and
            ' EziDebitCustomerReference below take 100.
            .AddField("EziClientCode", "CentreDetails", ColType.Text, False, 10, False, False, False)
            .AddField("EziBranchCode", "CentreDetails", ColType.Text, False, 10, False, False, False)
            .AddField("EziDebitEmail", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EziDebitManualEntry", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            ' EziDebitDigitalKey is Text 50, like OasisDigitalKey and KMKioskDigitalKey further
            ' down.
            .AddField("EziDebitDigitalKey", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EziDebitDownloadedDate", "CentreDetails", ColType.Date, False, 0, False, False, False)
            .AddField("EziDebitCustomerId", "CentreDetails", ColType.Text, False, 100, False, False, False)
            .AddField("EziDebitCustomerReference", "CentreDetails", ColType.Text, False, 100, False, False, False)

            ' EMailReportsTo is Text, while StatementMessage and Disclaimer after it are Memo.
            .AddField("EMailReportsTo", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("StatementMessage", "CentreDetails", ColType.Memo, False, 0, False, False, False)
            .AddField("Disclaimer", "CentreDetails", ColType.Memo, False, 0, False, False, False)
            ' The four Bank columns are a second group of drops, run in the middle of the adds
            ' between Disclaimer and BPayBillerCode.
            .DeleteField("BankAccountName", "CentreDetails")
            .DeleteField("BankName", "CentreDetails")
            .DeleteField("BankBSB", "CentreDetails")
            .DeleteField("BankAccountNo", "CentreDetails")
            ' BPayBillerCode and BPayCustomerPrefix are centre settings; the per-family
            ' BPayReferenceNumber is kept in Families at 20 characters.
            .AddField("BPayBillerCode", "CentreDetails", ColType.Text, False, 30, False, False, False)
            .AddField("BPayCustomerPrefix", "CentreDetails", ColType.Text, False, 10, False, False, False)
            .AddField("DisplaySystemReminder", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("EmailAddress", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EmailIncoming", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EmailOutgoing", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EmailUserName", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EmailPassword", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EmailPort", "CentreDetails", ColType.Integer, False, 0, False, False, False)
            .AddField("EmailSSL", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("EmailClient", "CentreDetails", ColType.Text, False, 50, False, False, False)
            ' EmailDefaultSettings holds 50 characters. UpdateDefaultMailType writes
            ' MailService:Smtp, 16 characters, into every CentreDetails row when the stored value
            ' is empty or one of UseCentre, UseMailJet and UseSendGrid.
            .AddField("EmailDefaultSettings", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EmailForAccountsDept", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("ProxyUserName", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("ProxyUserPassword", "CentreDetails", ColType.Text, False, 50, False, False, False)
            ' SigPath, StatementLogoPath and LogonImagePath share the width 75 with
            ' OasisExcelFilePath further down.
            .AddField("SigPath", "CentreDetails", ColType.Text, False, 75, False, False, False)
            .AddField("StatementLogoPath", "CentreDetails", ColType.Text, False, 75, False, False, False)
            .AddField("LogonImagePath", "CentreDetails", ColType.Text, False, 75, False, False, False)
            .AddField("SignatoryName", "CentreDetails", ColType.Text, False, 75, False, False, False)
            .AddField("SignatoryPosition", "CentreDetails", ColType.Text, False, 75, False, False, False)
            ' DatabaseVersion is Currency, which keeps four decimal places, enough for thresholds
            ' such as 6.629 and 7.12. ExecutePostDatabaseUpdateTasks reads it: at 7.05 it sets
            ' classifications and sessions visible and fixes CCS payments, and skips the payment,
            ' mail type, school age and signature steps.
            .AddField("DatabaseVersion", "CentreDetails", ColType.Currency, False, 8, False, False, False)
            ' A third group of drops removes six KFunding settings from CentreDetails;
            ' KFundingScheme stays in AccountTransactions, Bookings and BookingsTemplate.
            .DeleteField("KFundingScheme", "CentreDetails")
            .DeleteField("KFundingYearlyAmount", "CentreDetails")
            .DeleteField("KFundingWeeksPerYear", "CentreDetails")
            .DeleteField("KFundingDaysPerWeek", "CentreDetails")
            .DeleteField("KFundingAmountAllocatedPerSession", "CentreDetails")
            .DeleteField("KFundingAmountAllocatedPerWeek", "CentreDetails")
            .AddField("KioskType", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("KioskLastDownLoaded", "CentreDetails", ColType.Date, False, 0, False, False, False)
            .AddField("OasisExcelFilePath", "CentreDetails", ColType.Text, False, 75, False, False, False)
            .AddField("OasisDigitalKey", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("KMKioskDigitalKey", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("KioskLastChangesId", "CentreDetails", ColType.Integer, False, 0, False, False, False)

            .AddField("CCSDeviceRegistrationStatus", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("CCSDeviceName", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("CCSDeviceExpiryOn", "CentreDetails", ColType.Date, False, 0, False, False, False)
            .AddField("CCSDeviceKeyExpiryOn", "CentreDetails", ColType.Date, False, 0, False, False, False)

            .AddField("CCSPRODAOrgId", "CentreDetails", ColType.Text, False, 50, False, False, False)
            ' As a Memo column, CCSRSAPrivateKeyXML is not held to the 255-character limit of a
            ' Text column.
            .AddField("CCSRSAPrivateKeyXML", "CentreDetails", ColType.Memo, False, 0, False, False, False)
            .AddField("CCSProviderId", "CentreDetails", ColType.Text, False, 50, False, False, False)
            .AddField("BookingsUploadedDateUtc", "CentreDetails", ColType.Date, False, 0, False, False, False)
            ' EnableInclusionSupport is only a stored flag here; the ISCase tables later in this
            ' method are created whatever its value.
            .AddField("EnableInclusionSupport", "CentreDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("CCSPRODADeviceUpdatedOn", "CentreDetails", ColType.Date, False, 0, False, False, False)
            ' CCSMaximumHourlyRate is dropped in a single call between the adds; the
            ' CCSHourlyRateCaps table above keeps caps by FinancialYear.
            .DeleteField("CCSMaximumHourlyRate", "CentreDetails")
            ' PaymentGatewayType is Text 50, the width of GatewayType in EziDebitTransactions,
            ' FamilyPaymentGateway and PaymentGatewaySettings.
            .AddField("PaymentGatewayType", "CentreDetails", ColType.Text, False, 50, False, False, False)

            ' IncludeSignatureOnReports and UseKindyManagerFromAddress use the shorter AddField
            ' form and pass a size of 0.
            .AddField("IncludeSignatureOnReports", "CentreDetails", ColType.Boolean, 0)

            ' EmailAddressName holds twice the 50 characters of EmailAddress above.
            .AddField("EmailAddressName", "CentreDetails", ColType.Text, False, 100, False, False, False)
            .AddField("UseKindyManagerFromAddress", "CentreDetails", ColType.Boolean, 0)

            ' Here the message is appended with one DoEvents after it, so it paints just before
            ' Children is created.
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Childrens Table"
            Application.DoEvents()
            ' Children gets its columns in several runs, with the Estimated drops and then 23
            ' Given and Imm drops between them, and its two indexes last.
            .CreateTable("Children")
            .AddField("ChildrenGUID", "Children", ColType.Text, False, 50, False, False, False)
            .AddField("FamilyGuid", "Children", ColType.Text, False, 50, False, False, False)
            .AddField("CentreGuid", "Children", ColType.Text, False, 50, False, False, False)
            ' CRN holds 20 characters here and in WaitingListPendingChildren.ChildCRN, but 14 in
            ' Families.
            .AddField("CRN", "Children", ColType.Text, False, 20, False, False, False)
            .AddField("FirstName", "Children", ColType.Text, False, 50, False, True, False)
            .AddField("Surname", "Children", ColType.Text, False, 50, False, True, False)
            ' DOB is a Date here, while KMOasisChildrensDetails keeps DateOfBirth as Text.
            .AddField("DOB", "Children", ColType.Date, False, 0, False, False, False)
            ' Gender has the single-character width of ChildGender in WaitingListPendingChildren.
            .AddField("Gender", "Children", ColType.Text, False, 1, False, False, False)
            ' UpdateDefaultSchoolAge overwrites IsSchoolAge for every child when the stored
            ' DatabaseVersion is below 7.02: at an OSHC centre every row becomes True, at any
            ' other centre type every row becomes False.
            .AddField("IsSchoolAge", "Children", ColType.Boolean, False, 0, False, False, False)
            .AddField("IncludeOnStatement", "Children", ColType.Boolean, False, 0, False, False, False)
            .AddField("PrintLabel", "Children", ColType.Boolean, False, 0, False, False, False)
            .AddField("ReligionGuid", "Children", ColType.Text, False, 50, False, False, False)
            .AddField("IndigenousStatus", "Children", ColType.Text, False, 30, False, False, False)
            .AddField("Disabilities", "Children", ColType.Text, False, 30, False, False, False)
            .AddField("NonEnglishBackground", "Children", ColType.Text, False, 30, False, False, False)
            ' ChildServiceClientID has the 20-character width of ParentGuardianServiceClientID in
            ' Families.
            .AddField("ChildServiceClientID", "Children", ColType.Text, False, 20, False, False, False)
            .AddField("EnrolmentLastUpdated", "Children", ColType.Date, False, 0, False, False, False)
            .AddField("SchoolGuid", "Children", ColType.Text, False, 50, False, False, False)
            ' Visible is a Boolean here, as in Families, Bonds, Sessions, Classifications and
            ' ThirdParties.
            .AddField("Visible", "Children", ColType.Boolean, False, 0, False, False, False)
            .AddField("FirstDay", "Children", ColType.Date, False, 0, False, False, False)
            .AddField("LastDay", "Children", ColType.Date, False, 0, False, False, False)
            .AddField("Notes", "Children", ColType.Memo, False, 0, False, False, False)
            .AddField("YTDAbsences", "Children", ColType.Integer, False, 0, False, False, False)

            ' FamilyID is a Long kept beside the Text FamilyGuid link.
            .AddField("FamilyID", "Children", ColType.Long, False, 0, False, False, False)
            ' EstimatedPercentage and EstimatedHours are dropped. ChildEstimatedPercentage and
            ' ChildEstimatedHours are added just below under different names, so this drop does
            ' not touch them.
            .DeleteField("EstimatedPercentage", "Children")
            .DeleteField("EstimatedHours", "Children")

            .AddField("ChildEstimatedPercentage", "Children", ColType.Currency, False, 8, False, False, False)
            .AddField("ChildEstimatedHours", "Children", ColType.Currency, False, 8, False, False, False)
            .AddField("IsEligibleForPreSchoolHours", "Children", ColType.Boolean, False, 0, False, False, False)
            .AddField("AdditionalUserCode", "Children", ColType.Text, False, 50, False, False, False)
            ' The WaitList columns keep waiting list dates, priority and comments on the Children
            ' row itself; WaitListPriorityGuid is Text 50 like PriorityGuid in WaitingListDays and
            ' WaitingListPendingChildren.
            .AddField("WaitListDateApplied", "Children", ColType.Date, False, 0, False, False, False)
            .AddField("WaitListDateRequired", "Children", ColType.Date, False, 0, False, False, False)
            .AddField("WaitListPriorityGuid", "Children", ColType.Text, False, 50, False, False, False)
            .AddField("WaitListComments", "Children", ColType.Memo, False, 0, False, False, False)

            .AddField("Medication", "Children", ColType.Memo, False, 0, False, False, False)
            .AddField("Allergies", "Children", ColType.Memo, False, 0, False, False, False)
            .AddField("ImmNotes", "Children", ColType.Memo, False, 0, False, False, False)
            .AddField("DEComments", "Children", ColType.Memo, False, 0, False, False, False)
            .AddField("DoNotEstimateFeeRelief", "Children", ColType.Boolean, False, 0, False, False, False)
            .AddField("KindyHubFlag", "Children", ColType.Boolean, False, 0, False, False, False)
            .AddField("ChildEntitlementWithholdingPercentage", "Children", ColType.Currency, False, 4, False, False, False)

            ' AccountingFlagGuid is the last Children add; the 23 drops that follow are 14 Given
            ' columns and 9 Imm columns.
            .AddField("AccountingFlagGuid", "Children", ColType.Text, False, 50, False, False, False)
            ' The Given and Imm columns are removed from Children. Child_Immunisations, built
            ' further down, has ChildGuid and ClassificationGuid columns.
            .DeleteField("GivenBirth_Qld", "Children")
            .DeleteField("Given2Months_Qld", "Children")
            .DeleteField("Given4Months_Qld", "Children")
            .DeleteField("Given6Months_Qld", "Children")
            .DeleteField("Given12Months_Qld", "Children")
            .DeleteField("Given18Months_Qld", "Children")
            .DeleteField("Given4Years_Qld", "Children")
            ' The seven Vic drops mirror the seven Qld drops above, from GivenBirth to
            ' Given4Years.
            .DeleteField("GivenBirth_Vic", "Children")
            .DeleteField("Given2Months_Vic", "Children")
            .DeleteField("Given4Months_Vic", "Children")
            .DeleteField("Given6Months_Vic", "Children")
            .DeleteField("Given12Months_Vic", "Children")
            .DeleteField("Given18Months_Vic", "Children")
            .DeleteField("Given4Years_Vic", "Children")
            ' The nine Imm drops run from ImmBirth to Imm10Years.
            .DeleteField("ImmBirth", "Children")
            .DeleteField("Imm2Months", "Children")
            .DeleteField("Imm4Months", "Children")
            .DeleteField("Imm6Months", "Children")
            .DeleteField("Imm12Months", "Children")
            .DeleteField("Imm18Months", "Children")
            .DeleteField("Imm2Years", "Children")
            .DeleteField("Imm4Years", "Children")
            .DeleteField("Imm10Years", "Children")

            Application.DoEvents()
            ' Both indexes follow every Children AddField, so their columns have already been
            ' added.
            .AddIndex("ChildrenGUID", "ChildrenGUID", "Children", False)
            .AddIndex("FamilyGUID", "FamilyGUID", "Children", False)

            ' Classifications and CustomReports are both built while this is the last section name
            ' in the box.
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Classifications Table"
            Application.DoEvents()
            ' In Classifications, TypeID and Code pass True in the seventh AddField argument, and
            ' TypeID also passes it in the sixth.
            .CreateTable("Classifications")
            .AddField("ClassificationsGUID", "Classifications", ColType.Text, False, 50, False, False, False)
            .AddField("CentreGuid", "Classifications", ColType.Text, False, 50, False, False, False)
            ' TypeID is the column ExecutePostDatabaseUpdateTasks filters on: below version 7.07
            ' it sets Visible True where TypeID equals ClassificationTypeEnum.Disability.
            .AddField("TypeID", "Classifications", ColType.Long, False, 0, True, True, False)
            ' Code has the 12-character width of Code in CustomReports.
            .AddField("Code", "Classifications", ColType.Text, False, 12, False, True, False)
            .AddField("Name", "Classifications", ColType.Text, False, 50, False, False, False)
            .AddField("SubsidyValue", "Classifications", ColType.Currency, False, 8, False, False, False)
            .AddField("IncludesGST", "Classifications", ColType.Boolean, False, 0, False, False, False)
            .AddField("Text1", "Classifications", ColType.Text, False, 50, False, False, False)
            .AddField("Text2", "Classifications", ColType.Text, False, 50, False, False, False)
            .AddField("Text3", "Classifications", ColType.Text, False, 50, False, False, False)
            .AddField("Maximum", "Classifications", ColType.Long, False, 0, False, False, False)
            .AddField("Weighted", "Classifications", ColType.Long, False, 0, False, False, False)
            .AddField("Comments", "Classifications", ColType.Memo, False, 0, False, False, False)
            .AddField("CCSEligible", "Classifications", ColType.Boolean, False, 0, False, False, False)
            ' ExecutePostDatabaseUpdateTasks sets Visible True on every Classifications row while
            ' the stored version is below 7.12; at 7.08 that update runs, at 7.12 it does not.
            .AddField("Visible", "Classifications", ColType.Boolean, False, 0, False, False, False)
            .AddField("TypeOfCare", "Classifications", ColType.Integer, False, 0, False, False, False)

            ' CustomReports has no progress line; Classifications Table stays the last section
            ' name while it is built.
            .CreateTable("CustomReports")
            .AddField("CustomReportsGUID", "CustomReports", ColType.Text, False, 50, False, False, False)
            ' TypeID and Code repeat the Long and Text 12 forms used in Classifications, but pass
            ' False in the seventh argument.
            .AddField("TypeID", "CustomReports", ColType.Long, False, 0, False, False, False)
            .AddField("Code", "CustomReports", ColType.Text, False, 12, False, False, False)
            .AddField("Name", "CustomReports", ColType.Text, False, 50, False, False, False)
            ' FirstColumn and Heading1 to Heading8 each pair with a Currency width column below:
            ' FirstColumnWidth and Width1 to Width8.
            .AddField("FirstColumn", "CustomReports", ColType.Text, False, 50, False, False, False)
            .AddField("Heading1", "CustomReports", ColType.Text, False, 50, False, False, False)
            .AddField("Heading2", "CustomReports", ColType.Text, False, 50, False, False, False)
            .AddField("Heading3", "CustomReports", ColType.Text, False, 50, False, False, False)
            .AddField("Heading4", "CustomReports", ColType.Text, False, 50, False, False, False)
            .AddField("Heading5", "CustomReports", ColType.Text, False, 50, False, False, False)
            .AddField("Heading6", "CustomReports", ColType.Text, False, 50, False, False, False)
            .AddField("Heading7", "CustomReports", ColType.Text, False, 50, False, False, False)
            .AddField("Heading8", "CustomReports", ColType.Text, False, 50, False, False, False)
            ' Widths and RowHeight are Currency, so a fractional width keeps up to four decimal
            ' places.
            .AddField("FirstColumnWidth", "CustomReports", ColType.Currency, False, 8, False, False, False)
            .AddField("Width1", "CustomReports", ColType.Currency, False, 8, False, False, False)
            .AddField("Width2", "CustomReports", ColType.Currency, False, 8, False, False, False)
            .AddField("Width3", "CustomReports", ColType.Currency, False, 8, False, False, False)
            .AddField("Width4", "CustomReports", ColType.Currency, False, 8, False, False, False)
            .AddField("Width5", "CustomReports", ColType.Currency, False, 8, False, False, False)
            .AddField("Width6", "CustomReports", ColType.Currency, False, 8, False, False, False)
            .AddField("Width7", "CustomReports", ColType.Currency, False, 8, False, False, False)
            .AddField("Width8", "CustomReports", ColType.Currency, False, 8, False, False, False)
            .AddField("RowHeight", "CustomReports", ColType.Currency, False, 8, False, False, False)

            Application.DoEvents()
            ' This message covers Child_Immunisations, DeletedReceipts and DeletedRefunds.
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Immunisations Table"
            Application.DoEvents()

            ' Child_Immunisations drops its older columns, ChildID among them, after ChildGuid and
            ' ClassificationGuid have been added.
            .CreateTable("Child_Immunisations")
            .AddField("Child_ImmunisationsGuid", "Child_Immunisations", ColType.Text, False, 50, False, False, False)
            .AddField("ChildGuid", "Child_Immunisations", ColType.Text, False, 50, False, False, False)
            .AddField("ClassificationGuid", "Child_Immunisations", ColType.Text, False, 50, False, False, False)
            .AddField("ImmunisationStatus", "Child_Immunisations", ColType.Text, False, 50, False, False, False)

            ' The seven drops run from DateGiven to ChgUser.
            .DeleteField("DateGiven", "Child_Immunisations")
            .DeleteField("Disease", "Child_Immunisations")
            .DeleteField("ImmunisationAge", "Child_Immunisations")
            .DeleteField("Immunisation", "Child_Immunisations")
            .DeleteField("ImmunisationMonths", "Child_Immunisations")
            .DeleteField("ChildID", "Child_Immunisations")
            .DeleteField("ChgUser", "Child_Immunisations")

            ' DeletedReceipts and DeletedRefunds match each other column for column, with Receipt
            ' or Payment names in one and Refund names in the other. A column added to one is
            ' usually looked for in the matching place in the other.
            .CreateTable("DeletedReceipts")
            ' ReceiptNo and ReceiptDate take the Long and Date forms they have in Receipt.
            .AddField("DeletedReceiptsGuid", "DeletedReceipts", ColType.Text, False, 50, False, False, False)
            .AddField("ReceiptNo", "DeletedReceipts", ColType.Long, False, 0, False, False, False)
            .AddField("ReceiptDate", "DeletedReceipts", ColType.Date, False, 0, False, False, False)
            .AddField("FamilyName", "DeletedReceipts", ColType.Text, False, 50, False, False, False)
            .AddField("ReceiptAmount", "DeletedReceipts", ColType.Currency, False, 8, False, False, False)
            .AddField("ChildName", "DeletedReceipts", ColType.Text, False, 50, False, False, False)
            .AddField("ChildAmount", "DeletedReceipts", ColType.Currency, False, 8, False, False, False)
            ' PaymentTypeGuid is Text 50 and PaymentType further down is Long, the same pair kept
            ' in Receipt.
            .AddField("PaymentTypeGuid", "DeletedReceipts", ColType.Text, False, 50, False, False, False)
            .AddField("UsersName", "DeletedReceipts", ColType.Text, False, 50, False, False, False)
            .AddField("Reason", "DeletedReceipts", ColType.Text, False, 50, False, False, False)
            ' A Receipt Reference holds 20 characters, so it always fits this 50-character column.
            .AddField("Reference", "DeletedReceipts", ColType.Text, False, 50, False, False, False)
            .AddField("Notes", "DeletedReceipts", ColType.Text, False, 50, False, False, False)
            ' FamilyGuid and CentreGuid here pass False in the seventh argument, where Receipt
            ' passes True for both.
            .AddField("FamilyGuid", "DeletedReceipts", ColType.Text, False, 50, False, False, False)
            .AddField("PaymentType", "DeletedReceipts", ColType.Long, False, 0, False, False, False)
            .AddField("CentreGuid", "DeletedReceipts", ColType.Text, False, 50, False, False, False)

            .CreateTable("DeletedRefunds")
            ' RefundNo and RefundDate take the Long and Date forms they have in Refunds.
            .AddField("DeletedRefundsGuid", "DeletedRefunds", ColType.Text, False, 50, False, False, False)
            .AddField("RefundNo", "DeletedRefunds", ColType.Long, False, 0, False, False, False)
            .AddField("RefundDate", "DeletedRefunds", ColType.Date, False, 0, False, False, False)
            .AddField("FamilyName", "DeletedRefunds", ColType.Text, False, 50, False, False, False)
            .AddField("RefundAmount", "DeletedRefunds", ColType.Currency, False, 8, False, False, False)
            .AddField("ChildName", "DeletedRefunds", ColType.Text, False, 50, False, False, False)
            .AddField("ChildAmount", "DeletedRefunds", ColType.Currency, False, 8, False, False, False)
            ' RefundTypeGuid and RefundType are the Text and Long pair also kept in Refunds.
            .AddField("RefundTypeGuid", "DeletedRefunds", ColType.Text, False, 50, False, False, False)
            ' UsersName is spelled the same here, in DeletedReceipts and in Refunds, while Receipt
            ' uses UserName.
            .AddField("UsersName", "DeletedRefunds", ColType.Text, False, 50, False, False, False)
            .AddField("Reason", "DeletedRefunds", ColType.Text, False, 50, False, False, False)
            .AddField("Reference", "DeletedRefunds", ColType.Text, False, 50, False, False, False)
            .AddField("Notes", "DeletedRefunds", ColType.Text, False, 50, False, False, False)
            .AddField("FamilyGuid", "DeletedRefunds", ColType.Text, False, 50, False, False, False)
            .AddField("RefundType", "DeletedRefunds", ColType.Long, False, 0, False, False, False)
            .AddField("CentreGuid", "DeletedRefunds", ColType.Text, False, 50, False, False, False)
            ' This DoEvents ends the deleted-record tables before the Ezi Debit message.
            Application.DoEvents()

            ' This message covers EziPayment, the removal of EziDebitPayments and
            ' EziDebitTransactions.
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Ezi Debit Table"
            Application.DoEvents()
            'set up ezidebit paymentstable
            'check table exists...if not create it
            .CreateTable("EziPayment")

            .AddField("EziPaymentGUID", "EziPayment", ColType.Text, False, 50, False, False, False)
            .AddField("EziPaymentReference", "EziPayment", ColType.Text, False, 50, False, False, False)
            .AddField("EziYourSystemReference", "EziPayment", ColType.Text, False, 50, False, False, False)
            .AddField("EziYourGeneralReference", "EziPayment", ColType.Text, False, 50, False, False, False)
            .AddField("UserName", "EziPayment", ColType.Text, False, 50, False, False, False)
            ' EziUploadDate is a Date, unlike EziDebitDate and EziSettlementDate in this table.
            .AddField("EziUploadDate", "EziPayment", ColType.Date, False, 0, False, False, False)
            .AddField("EziPaymentAmount", "EziPayment", ColType.Currency, False, 8, False, False, False)
            .AddField("EziStatus", "EziPayment", ColType.Text, False, 10, False, False, False)
            .AddField("EziStatusDescription", "EziPayment", ColType.Text, False, 50, False, False, False)
            .AddField("EziKMStatus", "EziPayment", ColType.Text, False, 20, False, False, False)
            ' FamilyReference takes 100 characters, twice the 50 of EziReference in Families.
            .AddField("FamilyReference", "EziPayment", ColType.Text, False, 100, False, False, False)
            .AddField("FamilyGuid", "EziPayment", ColType.Text, False, 50, False, False, False)
            .AddField("ChildGuid", "EziPayment", ColType.Text, False, 50, False, False, False)
            ' FamilyID and ChildID are Long, kept beside FamilyGuid and ChildGuid.
            .AddField("FamilyID", "EziPayment", ColType.Long, False, 0, False, False, False)
            .AddField("ChildID", "EziPayment", ColType.Long, False, 0, False, False, False)
            ' EziDebitDate and EziSettlementDate are Text columns of size 20 in EziPayment but
            ' Date columns in EziDebitTransactions. EziBankReturnCode is Long here but Text there.
            ' Code reading the same name from both tables has to handle different types.
            .AddField("EziDebitDate", "EziPayment", ColType.Text, False, 20, False, False, False)
            ' EziPaymentID holds 100 characters here but EziPaymentId in EziDebitTransactions
            ' holds 50.
            .AddField("EziPaymentID", "EziPayment", ColType.Text, False, 100, False, False, False)
            ' EziPaymentMethod holds 5 characters here, 1 in Families and 50 in
            ' EziDebitTransactions.
            .AddField("EziPaymentMethod", "EziPayment", ColType.Text, False, 5, False, False, False)
            .AddField("EziPaymentSource", "EziPayment", ColType.Text, False, 50, False, False, False)
            .AddField("EziCustomerAmount", "EziPayment", ColType.Currency, False, 8, False, False, False)
            .AddField("EziScheduledAmount", "EziPayment", ColType.Currency, False, 8, False, False, False)
            .AddField("EziSetupFee", "EziPayment", ColType.Currency, False, 8, False, False, False)
            .AddField("EziTranFeeClient", "EziPayment", ColType.Currency, False, 8, False, False, False)
            .AddField("EziTranFeeCust", "EziPayment", ColType.Currency, False, 8, False, False, False)
            .AddField("EziSettlementDate", "EziPayment", ColType.Text, False, 20, False, False, False)
            .AddField("EziInvoiceID", "EziPayment", ColType.Text, False, 50, False, False, False)
            ' EziPaymentStatus holds only 2 characters here, against 50 in EziDebitTransactions.
            .AddField("EziPaymentStatus", "EziPayment", ColType.Text, False, 2, False, False, False)
            .AddField("EziBankReturnCode", "EziPayment", ColType.Long, False, 0, False, False, False)
            ' UpdateEziDebitTransactionsColumnsSize widens only the EziDebitTransactions column of
            ' this name, so EziBankFailedReason stays at 100 here.
            .AddField("EziBankFailedReason", "EziPayment", ColType.Text, False, 100, False, False, False)
            .AddField("TransactionGuid", "EziPayment", ColType.Text, False, 50, False, False, False)
            .AddField("EziCustomerName", "EziPayment", ColType.Text, False, 50, False, False, False)
            .AddField("BankReceiptID", "EziPayment", ColType.Text, False, 50, False, False, False)
            .AddField("PaymentStatusDescription", "EziPayment", ColType.Text, False, 100, False, False, False)
            .AddField("EzidebitCustomerID", "EziPayment", ColType.Text, False, 50, False, False, False)
            .AddField("EziCustName", "EziPayment", ColType.Text, False, 100, False, False, False)
            ' EziDebitPayments is dropped as a whole table, and only after EziPayment and all its
            ' columns have been created above.
            .DeleteTable("EziDebitPayments")

            .CreateTable("EziDebitTransactions")
            .AddField("EziDebitTransactionsGuid", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("ChildGuid", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("FamilyGuid", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            ' GatewayType has the width 50 of PaymentGatewayType in CentreDetails.
            .AddField("GatewayType", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            ' FamilyEziReference has the width 50 of EziReference in Families.
            .AddField("FamilyEziReference", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("KMStatus", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            ' A table created by this call has UploadedAmount as Currency, so the String test in
            ' RecreateEziDebitTransactions does not match it.
            .AddField("UploadedAmount", "EziDebitTransactions", ColType.Currency, False, 50, False, False, False)
            .AddField("UploadedDate", "EziDebitTransactions", ColType.Date, False, 0, False, False, False)
            .AddField("EziKmReference", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("EziDebitDate", "EziDebitTransactions", ColType.Date, False, 0, False, False, False)
            .AddField("EziSettlementDate", "EziDebitTransactions", ColType.Date, False, 0, False, False, False)
            .AddField("EziPaymentStatus", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("EziPaymentMethod", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("EziPaymentMethodType", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("EziPaymentId", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("EziInvoiceId", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            ' EziBankFailedReason is requested at 255. UpdateEziDebitTransactionsColumnsSize then
            ' alters it to 255 only when its MaxLength is 100 or less: a column at 100, the width
            ' RecreateEziDebitTransactions gives it, becomes 255, and one at 255 is skipped.
            .AddField("EziBankFailedReason", "EziDebitTransactions", ColType.Text, False, 255, False, False, False)
            .AddField("EziBankReceiptId", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("EziBankReturnCode", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("EziScheduledAmount", "EziDebitTransactions", ColType.Currency, False, 8, False, False, False)
            .AddField("EziPaymentAmount", "EziDebitTransactions", ColType.Currency, False, 8, False, False, False)

            .AddField("KMReceiptId", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            ' RefundAmount, RefundId and RefundDescription keep refund details on the transaction
            ' row; RefundDescription has the 250 width of Refunds.Description.
            .AddField("RefundAmount", "EziDebitTransactions", ColType.Currency, False, 8, False, False, False)
            .AddField("RefundId", "EziDebitTransactions", ColType.Text, False, 50, False, False, False)
            .AddField("RefundDescription", "EziDebitTransactions", ColType.Text, False, 250, False, False, False)
            .AddField("GatewayTransactionFee", "EziDebitTransactions", ColType.Currency, False, 8, False, False, False)
            .AddField("TransactionId", "EziDebitTransactions", ColType.Text, False, 100, False, False, False)
            .AddField("GatewayAdditionalReference", "EziDebitTransactions", ColType.Text, False, 250, False, False, False)

            ' Runs after every EziDebitTransactions AddField above, so all of that table's columns
            ' have been added by then.
            Call UpdateEziDebitTransactionsColumnsSize()

            ' This DoEvents paints any message appended by UpdateEziDebitTransactionsColumnsSize.
            Application.DoEvents()
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Families Table"
            Application.DoEvents()
            ' Families is built as one long run of adds with two small groups of drops between
            ' them.
            .CreateTable("Families")

            ' FamilyGUID is the column the Families index is built on.
            .AddField("FamilyGUID", "Families", ColType.Text, False, 50, False, False, False)
            ' OldRefCode, CentreGuid, GuardiansFirstName and GuardiansSurname pass True in the
            ' seventh AddField argument.
            .AddField("OldRefCode", "Families", ColType.Text, False, 10, False, True, False)
            .AddField("CentreGuid", "Families", ColType.Text, False, 50, False, True, False)
            .AddField("GuardiansTitle", "Families", ColType.Text, False, 10, False, False, False)
            ' GuardiansFirstName and GuardiansSurname hold 30 characters, while ParentFirstName
            ' and ParentLastName in WaitingListPendingFamilies hold 20.
            .AddField("GuardiansFirstName", "Families", ColType.Text, False, 30, False, True, False)
            .AddField("GuardiansSurname", "Families", ColType.Text, False, 30, False, True, False)
            .AddField("GuardiansStreet", "Families", ColType.Text, False, 40, False, False, False)
            .AddField("GuardiansSuburbGuid", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("GuardiansDOB", "Families", ColType.Date, False, 0, False, False, False)
            .AddField("GuardiansHomePhone", "Families", ColType.Text, False, 20, False, False, False)
            .AddField("GuardiansMobilePhone", "Families", ColType.Text, False, 20, False, False, False)
            .AddField("GuardiansEmployerName", "Families", ColType.Text, False, 40, False, False, False)
            .AddField("GuardiansEmployerPhone", "Families", ColType.Text, False, 20, False, False, False)
            ' ParentGuardianServiceClientID has the 20-character width of ChildServiceClientID in
            ' Children.
            .AddField("ParentGuardianServiceClientID", "Families", ColType.Text, False, 20, False, False, False)
            ' EMail and Email2 each pair with an IncludeEmail Boolean just below.
            .AddField("EMail", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("Email2", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("IncludeEmail1", "Families", ColType.Boolean, False, 0, False, False, False)
            .AddField("IncludeEmail2", "Families", ColType.Boolean, False, 0, False, False, False)
            .AddField("GovNotes", "Families", ColType.Memo, False, 0, False, False, False)
            ' Three emergency contacts are kept as fixed numbered columns, each a 50-character
            ' name and two 20-character phones; the IsEmergencyContact1 to 3 KioskVisible flags
            ' further down use the same numbers.
            .AddField("EmergenceyContact1", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyPhone1", "Families", ColType.Text, False, 20, False, False, False)
            .AddField("EmergenceyMobile1", "Families", ColType.Text, False, 20, False, False, False)
            .AddField("EmergenceyContact2", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyPhone2", "Families", ColType.Text, False, 20, False, False, False)
            .AddField("EmergenceyMobile2", "Families", ColType.Text, False, 20, False, False, False)
            .AddField("EmergenceyContact3", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyPhone3", "Families", ColType.Text, False, 20, False, False, False)
            .AddField("EmergenceyMobile3", "Families", ColType.Text, False, 20, False, False, False)
            ' The partner columns repeat the guardian layout: title 10, names 30, phones 20.
            .AddField("PartnersTitle", "Families", ColType.Text, False, 10, False, False, False)
            .AddField("PartnersFirstName", "Families", ColType.Text, False, 30, False, False, False)
            .AddField("PartnersSurname", "Families", ColType.Text, False, 30, False, False, False)
            ' PartnersStreet holds 50 characters while GuardiansStreet holds 40.
            .AddField("PartnersStreet", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("PartnersSuburbGuid", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("PartnersHomePhone", "Families", ColType.Text, False, 20, False, False, False)
            .AddField("PartnersMobilePhone", "Families", ColType.Text, False, 20, False, False, False)
            .AddField("AmbulanceSubscriber", "Families", ColType.Boolean, False, 20, False, False, False)
            .AddField("AmbulanceSubscriptionNo", "Families", ColType.Text, False, 15, False, False, False)
            .AddField("AcceptArrangements", "Families", ColType.Boolean, False, 0, False, False, False)
            .AddField("PartnersMobilePhone", "Families", ColType.Text, False, 20, False, False, False)
            .AddField("PartnersEmployerName", "Families", ColType.Text, False, 40, False, False, False)
            .AddField("PartnersEmployerPhone", "Families", ColType.Text, False, 20, False, False, False)
            .AddField("DoctorsName", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("DoctorsStreet", "Families", ColType.Text, False, 35, False, False, False)
            ' DoctorsSuburbID is a Long, while the guardian and partner suburbs are Text 50 GUID
            ' columns.
            .AddField("DoctorsSuburbID", "Families", ColType.Long, False, 0, False, False, False)
            .AddField("DoctorsPhone", "Families", ColType.Text, False, 20, False, False, False)
            .AddField("DentistName", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("DentistPhone", "Families", ColType.Text, False, 20, False, False, False)
            .AddField("Comments", "Families", ColType.Memo, False, 0, False, False, False)
            .AddField("Drawer", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("BankID", "Families", ColType.Long, False, 0, False, False, False)
            .AddField("Branch", "Families", ColType.Text, False, 30, False, False, False)
            .AddField("PrintStatement", "Families", ColType.Boolean, False, 0, False, False, False)
            ' EziReference has the width 50 of FamilyEziReference in EziDebitTransactions.
            .AddField("EziReference", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("EziYourSystemReference", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("EziYourGeneralReference", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("EziStatusCode", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("EziStatusDescription", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("EziDebit", "Families", ColType.Boolean, False, 0, False, False, False)
            .AddField("EziDebitMaxAmount", "Families", ColType.Currency, False, 8, False, False, False)
            ' EziContractStartDate is a Date, as ContractStartDate is in FamilyPaymentGateway.
            .AddField("EziContractStartDate", "Families", ColType.Date, False, 0, False, False, False)
            .AddField("EziSmsPaymentReminder", "Families", ColType.Boolean, False, 0, False, False, False)
            .AddField("EziSmsFailedNotification", "Families", ColType.Boolean, False, 0, False, False, False)
            .AddField("EziSmsExpiredCard", "Families", ColType.Boolean, False, 0, False, False, False)
            .AddField("EziPaymentMethod", "Families", ColType.Text, False, 1, False, False, False)
            .AddField("CCExpiry", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("MedicareNo", "Families", ColType.Text, False, 15, False, False, False)
            .AddField("HealthCareNo", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("LicenceNo", "Families", ColType.Text, False, 50, False, False, False)
            .AddField("EziPhone", "Families", ColType.Text, False, 20, False, False, False)

            ' CRN holds 14 characters here, against 20 in Children.
            .AddField("CRN", "Families", ColType.Text, False, 14, False, False, False)
            .AddField("BPayReferenceNumber", "Families", ColType.Text, False, 20, False, False, False)
            .AddField("Visible", "Families", ColType.Boolean, False, 0, False, False, False)

            ' As in Children, the family-level EstimatedPercentage and EstimatedHours columns are
            ' dropped.
            .DeleteField("EstimatedPercentage", "Families")
            .DeleteField("EstimatedHours", "Families")

            ' The four KioskVisible flags cover the partner and each numbered emergency contact.
            .AddField("IsPartnerContactKioskVisible", "Families", ColType.Boolean, False, 0, False, False, False)
            .AddField("IsEmergencyContact1KioskVisible", "Families", ColType.Boolean, False, 0, False, False, False)
            .AddField("IsEmergencyContact2KioskVisible", "Families", ColType.Boolean, False, 0, False, False, False)
            .AddField("IsEmergencyContact3KioskVisible", "Families", ColType.Boolean, False, 0, False, False, False)

            ' IsThirdParty is dropped from Families. ThirdParties is created as its own table
            ' further down.
            .DeleteField("IsThirdParty", "Families")

            Application.DoEvents()
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Inclusion Support Subsidy Tables"
            Application.DoEvents()

            ' The "Inclusion Support Subsidy Tables" line is shown before this Families index, so
            ' a stall on the index displays that message. The inclusion support tables themselves
            ' start after PaymentGatewaySettings.
            .AddIndex("FamilyGUID", "FamilyGUID", "Families", False)

            ' FamilyPaymentGateway follows with its message appended before a single DoEvents.
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Family Payment Gateway Table"
            Application.DoEvents()
            .CreateTable("FamilyPaymentGateway")
            .AddField("FamilyPaymentGatewayGuid", "FamilyPaymentGateway", ColType.Text, False, 50, False, False, False)
            .AddField("FamilyGuid", "FamilyPaymentGateway", ColType.Text, False, 50, False, False, False)
            ' FamilyName takes 100 characters, while FamilyName in DeletedReceipts and
            ' DeletedRefunds takes 50.
            .AddField("FamilyName", "FamilyPaymentGateway", ColType.Text, False, 100, False, False, False)
            .AddField("CustomerId", "FamilyPaymentGateway", ColType.Text, False, 100, False, False, False)
            .AddField("GatewayType", "FamilyPaymentGateway", ColType.Text, False, 50, False, False, False)
            .AddField("KMStatus", "FamilyPaymentGateway", ColType.Text, False, 50, False, False, False)
            .AddField("GatewayStatus", "FamilyPaymentGateway", ColType.Text, False, 50, False, False, False)
            .AddField("GatewayStatusReason", "FamilyPaymentGateway", ColType.Text, False, 100, False, False, False)
            .AddField("CustomerReference", "FamilyPaymentGateway", ColType.Text, False, 100, False, False, False)
            ' PaymentMethod holds 100 characters here, twice EziPaymentMethod in
            ' EziDebitTransactions.
            .AddField("PaymentMethod", "FamilyPaymentGateway", ColType.Text, False, 100, False, False, False)
            .AddField("PaymentMethodType", "FamilyPaymentGateway", ColType.Text, False, 50, False, False, False)
            .AddField("ContractStartDate", "FamilyPaymentGateway", ColType.Date, False, 0, False, False, False)
            .AddField("CreatedOn", "FamilyPaymentGateway", ColType.Date, False, 0, False, False, False)
            .AddField("CreatedBy", "FamilyPaymentGateway", ColType.Text, False, 50, False, False, False)

            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Immunisation Log Table"
            Application.DoEvents()
            .CreateTable("ImmunisationLog")
            .AddField("ImmunisationLogGuid", "ImmunisationLog", ColType.Text, False, 50, False, False, False)
            ' ChildrenGuid is spelled like the ChildrenGUID key of Children, while most other
            ' tables name this link ChildGuid.
            .AddField("ChildrenGuid", "ImmunisationLog", ColType.Text, False, 50, False, False, False)
            .AddField("DateTimeSent", "ImmunisationLog", ColType.Date, False, 0, False, False, False)
            ' EmailAddress1 and EmailAddress2 hold 100 characters, twice the EMail columns in
            ' Families.
            .AddField("EmailAddress1", "ImmunisationLog", ColType.Text, False, 100, False, False, False)
            .AddField("EmailAddress2", "ImmunisationLog", ColType.Text, False, 100, False, False, False)
            .AddField("Subject", "ImmunisationLog", ColType.Text, False, 100, False, False, False)
            .AddField("Message", "ImmunisationLog", ColType.Memo, False, 0, False, False, False)
            ' UserName holds 100 characters here, while the other UserName columns in this method
            ' hold 50.
            .AddField("UserName", "ImmunisationLog", ColType.Text, False, 100, False, False, False)

            ' PaymentGatewaySettings has no progress line, so Immunisation Log Table stays the
            ' last section name while it is built.
            Application.DoEvents()
            ' Settings are kept as key and value text pairs. A value longer than 250 characters
            ' does not fit SettingValue.
            .CreateTable("PaymentGatewaySettings")
            .AddField("PaymentGatewaySettingsGuid", "PaymentGatewaySettings", ColType.Text, False, 50, False, False, False)
            ' GatewayType is Text 50 here too, so the same gateway type value fits every table
            ' that has one.
            .AddField("GatewayType", "PaymentGatewaySettings", ColType.Text, False, 50, False, False, False)
            .AddField("SettingKey", "PaymentGatewaySettings", ColType.Text, False, 100, False, False, False)
            .AddField("SettingValue", "PaymentGatewaySettings", ColType.Text, False, 250, False, False, False)

            'Add InclusionSupportTables  

            .CreateTable("ISCase")
            ' From ISCase on, through List, the KMOasis tables, KMMessages, LogFile and Logos, the
            ' last section name in the box is still Immunisation Log Table.
            .AddField("ServiceID", "ISCase", ColType.Text, False, 20, False, False, False)
            ' ISCaseID is Text of size 15 in ISCase, ISCaseClaim, ISCaseHours and
            ' ISCasePaymentType, but size 30 in AccountTransactions. A value longer than 15 fits
            ' the transaction column but not these tables.
            .AddField("ISCaseID", "ISCase", ColType.Text, False, 15, False, False, False)
            .AddField("EnrolmentID", "ISCase", ColType.Text, False, 50, False, False, False)
            .AddField("ISCaseStartDate", "ISCase", ColType.Date, False, 0, False, False, False)
            .AddField("ISCaseEndDate", "ISCase", ColType.Date, False, 0, False, False, False)
            .AddField("Status", "ISCase", ColType.Text, False, 30, False, False, False)
            .AddField("ISCaseType", "ISCase", ColType.Text, False, 30, False, False, False)
            .AddField("ISReviewDate", "ISCase", ColType.Date, False, 0, False, False, False)
            .AddField("ISFFirstname", "ISCase", ColType.Text, False, 50, False, False, False)
            .AddField("ISFLastname", "ISCase", ColType.Text, False, 50, False, False, False)
            .AddField("ISCaseSetting", "ISCase", ColType.Text, False, 100, False, False, False)
            .AddField("ISARegion", "ISCase", ColType.Text, False, 50, False, False, False)
            .AddField("ISAOrganisationName", "ISCase", ColType.Text, False, 100, False, False, False)
            ' Hours and balances in the inclusion support tables are Text columns, for example
            ' AllowedNonFTFHours at size 10. Any arithmetic on them needs a conversion first.
            .AddField("AllowedNonFTFHours", "ISCase", ColType.Text, False, 10, False, False, False)
            .AddField("NonFTFHoursBalance", "ISCase", ColType.Text, False, 10, False, False, False)
            ' PrimaryCarerID has the 30-character width of SPPersonnelID in ISCarers, and each
            ' carer postcode the width 4 of PostCode there.
            .AddField("PrimaryCarerID", "ISCase", ColType.Text, False, 30, False, False, False)
            .AddField("PrimaryCarerFirstname", "ISCase", ColType.Text, False, 50, False, False, False)
            .AddField("PrimaryCarerLastname", "ISCase", ColType.Text, False, 50, False, False, False)
            .AddField("PrimaryCarerPostcode", "ISCase", ColType.Text, False, 4, False, False, False)
            ' The three backup carers repeat the primary carer layout: ID 30, names 50, postcode
            ' 4.
            .AddField("Backup1CarerID", "ISCase", ColType.Text, False, 30, False, False, False)
            .AddField("Backup1CarerFirstname", "ISCase", ColType.Text, False, 50, False, False, False)
            .AddField("Backup1CarerLastname", "ISCase", ColType.Text, False, 50, False, False, False)
            .AddField("Backup1CarerPostcode", "ISCase", ColType.Text, False, 4, False, False, False)
            .AddField("Backup2CarerID", "ISCase", ColType.Text, False, 30, False, False, False)
            .AddField("Backup2CarerFirstname", "ISCase", ColType.Text, False, 50, False, False, False)
            .AddField("Backup2CarerLastname", "ISCase", ColType.Text, False, 50, False, False, False)
            .AddField("Backup2CarerPostcode", "ISCase", ColType.Text, False, 4, False, False, False)
            .AddField("Backup3CarerID", "ISCase", ColType.Text, False, 30, False, False, False)
            .AddField("Backup3CarerFirstname", "ISCase", ColType.Text, False, 50, False, False, False)
            .AddField("Backup3CarerLastname", "ISCase", ColType.Text, False, 50, False, False, False)
            .AddField("Backup3CarerPostcode", "ISCase", ColType.Text, False, 4, False, False, False)
            .AddField("CareProvision", "ISCase", ColType.Text, False, 30, False, False, False)
            .AddField("CareEnviromentName", "ISCase", ColType.Text, False, 100, False, False, False)
            .AddField("IARegion", "ISCase", ColType.Text, False, 30, False, False, False)
            .AddField("IPFirstName", "ISCase", ColType.Text, False, 50, False, False, False)
            .AddField("IPLastName", "ISCase", ColType.Text, False, 50, False, False, False)
            .AddField("IAOrgName", "ISCase", ColType.Text, False, 100, False, False, False)
            ' Each of the four ISCase tables adds its own GUID column last, after the case data.
            .AddField("ISCaseGuid", "ISCase", ColType.Text, False, 50, False, False, False)

            .CreateTable("ISCaseClaim")
            .AddField("ISCaseID", "ISCaseClaim", ColType.Text, False, 15, False, False, False)
            ' CCBApprovalID and ISCaseClaimID hold 15 characters; AccountTransactions holds
            ' ISCaseClaimId at 30.
            .AddField("CCBApprovalID", "ISCaseClaim", ColType.Text, False, 15, False, False, False)
            .AddField("ISCaseClaimID", "ISCaseClaim", ColType.Text, False, 15, False, False, False)
            .AddField("ServiceProviderISCaseClaimReference", "ISCaseClaim", ColType.Text, False, 50, False, False, False)
            ' WeekEnding is a Date and YearWeek beside it is four characters, so a claim carries
            ' its week in both forms.
            .AddField("WeekEnding", "ISCaseClaim", ColType.Date, False, 0, False, False, False)
            .AddField("YearWeek", "ISCaseClaim", ColType.Text, False, 4, False, False, False)
            .AddField("ISPaymentType", "ISCaseClaim", ColType.Text, False, 30, False, False, False)
            .AddField("ServiceProvision", "ISCaseClaim", ColType.Text, False, 30, False, False, False)
            ' HoursClaimed and HoursPaid are Text of size 6, while GSTExclusiveAmount beside them
            ' is Currency.
            .AddField("HoursClaimed", "ISCaseClaim", ColType.Text, False, 6, False, False, False)
            .AddField("HoursPaid", "ISCaseClaim", ColType.Text, False, 6, False, False, False)
            .AddField("GSTExclusiveAmount", "ISCaseClaim", ColType.Currency, False, 8, False, False, False)
            .AddField("ISCaseClaimStatus", "ISCaseClaim", ColType.Text, False, 30, False, False, False)
            .AddField("CreateDate", "ISCaseClaim", ColType.Date, False, 0, False, False, False)
            .AddField("CancelDate", "ISCaseClaim", ColType.Date, False, 0, False, False, False)
            .AddField("UpdatedSince", "ISCaseClaim", ColType.Date, False, 0, False, False, False)
            ' ServiceId holds 50 characters here, against 20 for ServiceID in ISCase.
            .AddField("ServiceId", "ISCaseClaim", ColType.Text, False, 50, False, False, False)
            .AddField("ISCaseClaimGuid", "ISCaseClaim", ColType.Text, False, 50, False, False, False)

            .CreateTable("ISCaseHours")
            .AddField("ISCaseID", "ISCaseHours", ColType.Text, False, 15, False, False, False)
            ' FACSIAEnrolmentID is Text 50 here and in ISCasePaymentType; ISCase calls its column
            ' EnrolmentID.
            .AddField("FACSIAEnrolmentID", "ISCaseHours", ColType.Text, False, 50, False, False, False)
            .AddField("DayOfCare", "ISCaseHours", ColType.Text, False, 30, False, False, False)
            .AddField("PaymentType", "ISCaseHours", ColType.Text, False, 30, False, False, False)
            .AddField("VariableWeek", "ISCaseHours", ColType.Text, False, 30, False, False, False)
            ' MaximumHrsForSetting and DayHours are Text, so an hour value here is a string until
            ' it is converted.
            .AddField("MaximumHrsForSetting", "ISCaseHours", ColType.Text, False, 6, False, False, False)
            .AddField("DayHours", "ISCaseHours", ColType.Text, False, 10, False, False, False)
            .AddField("ServiceId", "ISCaseHours", ColType.Text, False, 50, False, False, False)
            .AddField("ISCaseHoursGuid", "ISCaseHours", ColType.Text, False, 50, False, False, False)


            ' Hours, Tolerance and Balance in this table are created at 10 and then checked by
            ' UpdateInclusionSupportPaymentColumns after the last AddField below.
            .CreateTable("ISCasePaymentType")
            .AddField("ISCaseID", "ISCasePaymentType", ColType.Text, False, 15, False, False, False)
            .AddField("FACSIAEnrolmentID", "ISCasePaymentType", ColType.Text, False, 50, False, False, False)
            .AddField("Payment", "ISCasePaymentType", ColType.Long, False, 30, False, False, False)
            .AddField("PaymentType", "ISCasePaymentType", ColType.Text, False, 30, False, False, False)
            .AddField("Period", "ISCasePaymentType", ColType.Text, False, 30, False, False, False)
            ' UpdateInclusionSupportPaymentColumns alters Hours to 20 when its MaxLength is 10 or
            ' less, so a fresh column at 10 becomes 20 in the same run, and on the next run the 20
            ' fails the test and is left alone.
            .AddField("Hours", "ISCasePaymentType", ColType.Text, False, 10, False, False, False)
            ' Tolerance goes through the same 10-or-less test in that helper.
            .AddField("Tolerance", "ISCasePaymentType", ColType.Text, False, 10, False, False, False)
            ' Balance goes through that test as well.
            .AddField("Balance", "ISCasePaymentType", ColType.Text, False, 10, False, False, False)
            .AddField("ServiceId", "ISCasePaymentType", ColType.Text, False, 50, False, False, False)
            .AddField("ISCasePaymentTypeGuid", "ISCasePaymentType", ColType.Text, False, 15, False, False, False)

            ' Runs after the ISCasePaymentType AddField calls. Keep it after that section.
            Call UpdateInclusionSupportPaymentColumns()

            'Add Inclusion support carers table

            .CreateTable("ISCarers")
            ' ISCarers has no GUID column of its own, unlike most tables in this method.
            .AddField("PrimaryCarer", "ISCarers", ColType.Boolean, False, 0, False, False, False)
            .AddField("SPPersonnelID", "ISCarers", ColType.Text, False, 30, False, False, False)
            .AddField("FirstName", "ISCarers", ColType.Text, False, 50, False, False, False)
            .AddField("FirstName", "ISCarers", ColType.Text, False, 50, False, False, False)
            .AddField("LastName", "ISCarers", ColType.Text, False, 50, False, False, False)
            .AddField("PostCode", "ISCarers", ColType.Text, False, 4, False, False, False)

            .CreateTable("List")
            .AddField("ListGUID", "List", ColType.Text, False, 50, False, False, False)
            .AddField("Name", "List", ColType.Text, False, 50, False, False, False)
            .AddField("Type", "List", ColType.Long, False, 0, False, False, False)

            ' ListFamily holds link columns only, for a list, a family and a child.
            .CreateTable("ListFamily")

            .AddField("ListFamilyGUID", "ListFamily", ColType.Text, False, 50, False, False, False)
            ' ListFamily keeps the numeric ListID and FamilyID next to ListGuid and FamilyGuid.
            ' Both sets of columns are added here.
            .AddField("ListID", "ListFamily", ColType.Long, False, 0, False, False, False)
            .AddField("FamilyID", "ListFamily", ColType.Long, False, 0, False, False, False)
            .AddField("ListGuid", "ListFamily", ColType.Text, False, 50, False, False, False)
            .AddField("FamilyGuid", "ListFamily", ColType.Text, False, 50, False, False, False)
            ' ChildGuid has no numeric ChildID beside it in this table, unlike ListGuid and
            ' FamilyGuid.
            .AddField("ChildGuid", "ListFamily", ColType.Text, False, 50, False, False, False)

            ' KMOasisAttendances, KMOasisKioskBooking and KMOasisChildrensDetails have no key
            ' column named after their table. Every column in them is Text, including YearWeek at
            ' size 50, which is 4 in the other tables.
            .CreateTable("KMOasisAttendances")
            .AddField("ChildID", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("FirstName", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("Surname", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            ' KMOasisKioskBooking uses ClassGUID where this table has ClassID.
            .AddField("ClassID", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("ChildsName", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("ClassName", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("YearWeek", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("MondayBooked", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("TuesdayBooked", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("WednesdayBooked", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("ThursdayBooked", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("FridayBooked", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("SaturdayBooked", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("SundayBooked", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            ' GuardiansEmail holds 100 characters in each of the three KMOasis contact tables; the
            ' other contact columns hold 50.
            .AddField("GuardiansEmail", "KMOasisAttendances", ColType.Text, False, 100, False, False, False)
            .AddField("GuardiansFirstName", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("GuardiansSurname", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("GuardiansHomePhone", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("GuardiansMobilePhone", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("PartnersFirstName", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("PartnersSurname", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("PartnersPhone1", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("PartnersPhone1", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            ' Each of the three emergency contacts has a name and two phones, numbered as in
            ' Families but named EmergenceyContactN with Name, Phone1 and Phone2.
            .AddField("EmergenceyContact1Name", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact1Phone1", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact1Phone2", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact2Name", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact2Phone1", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact2Phone2", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact3Name", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact3Phone1", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact3Phone2", "KMOasisAttendances", ColType.Text, False, 50, False, False, False)
            ' SoftwareReference appears only in KMOasisAttendances.
            .AddField("SoftwareReference", "KMOasisAttendances", ColType.Text, False, 100, False, False, False)

            .CreateTable("KMOasisKioskBooking")
            ' ChildGUID appears in KMOasisKioskBooking only; the other KMOasis tables identify the
            ' child by ChildID.
            .AddField("ChildGUID", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("ChildID", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("FirstName", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("Surname", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("ChildsName", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("ClassGUID", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("ClassName", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("YearWeek", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            ' The seven Booked columns pair with the seven Reference columns below, Monday to
            ' Sunday.
            .AddField("MondayBooked", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("TuesdayBooked", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("WednesdayBooked", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("ThursdayBooked", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("FridayBooked", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("SaturdayBooked", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("SundayBooked", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("MondayReference", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("TuesdayReference", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("WednesdayReference", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("ThursdayReference", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("FridayReference", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("SaturdayReference", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("SundayReference", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            ' The guardian, partner and emergency contact columns repeat those of
            ' KMOasisAttendances.
            .AddField("GuardiansFirstName", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("GuardiansSurname", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("GuardiansEmail", "KMOasisKioskBooking", ColType.Text, False, 100, False, False, False)
            .AddField("GuardiansHomePhone", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("GuardiansMobilePhone", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("PartnersFirstName", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("PartnersSurname", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            ' PartnersPhone1 is the only partner phone column in this table.
            .AddField("PartnersPhone1", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact1Name", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact1Phone1", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact1Phone2", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact2Name", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact2Phone1", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact2Phone2", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact3Name", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact3Phone1", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact3Phone2", "KMOasisKioskBooking", ColType.Text, False, 50, False, False, False)

            .CreateTable("KMOasisChildrensDetails")
            .AddField("ChildID", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("FirstName", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("Surname", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            ' DateOfBirth is stored as Text of size 20, not as a Date column.
            .AddField("DateOfBirth", "KMOasisChildrensDetails", ColType.Text, False, 20, False, False, False)
            ' These contact columns repeat the set used in the two KMOasis tables above.
            .AddField("GuardiansFirstName", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("GuardiansSurname", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("GuardiansEmail", "KMOasisChildrensDetails", ColType.Text, False, 100, False, False, False)
            .AddField("GuardiansHomePhone", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("GuardiansMobilePhone", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("PartnersFirstName", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("PartnersSurname", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("PartnersPhone1", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("PartnersPhone1", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact1Name", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact1Phone1", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact1Phone2", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact2Name", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact2Phone1", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact2Phone2", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact3Name", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact3Phone1", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)
            .AddField("EmergenceyContact3Phone2", "KMOasisChildrensDetails", ColType.Text, False, 50, False, False, False)

            .CreateTable("KMOasisImported")
            ' KMOasisImported stores ChildID, ClassID and SessionID as Long, whereas the other
            ' KMOasis tables store ChildID as Text.
            .AddField("AttendanceDate", "KMOasisImported", ColType.Date, False, 0, False, False, False)
            'AttendanceDate, ChildID, ChildsName, DayOfAttendance, ClassRoom, ClassID, SessionID, Jet

            .AddField("ChildID", "KMOasisImported", ColType.Long, False, 0, False, False, False)
            .AddField("ChildsName", "KMOasisImported", ColType.Text, False, 50, False, False, False)
            .AddField("DayOfAttendance", "KMOasisImported", ColType.Text, False, 50, False, False, False)
            .AddField("ClassRoom", "KMOasisImported", ColType.Text, False, 50, False, False, False)
            .AddField("ClassID", "KMOasisImported", ColType.Long, False, 0, False, False, False)
            .AddField("SessionID", "KMOasisImported", ColType.Long, False, 0, False, False, False)
            .AddField("SessionName", "KMOasisImported", ColType.Text, False, 50, False, False, False)
            .AddField("Cost", "KMOasisImported", ColType.Currency, False, 8, False, False, False)
            .AddField("Jet", "KMOasisImported", ColType.Boolean, False, 0, False, False, False)

            .CreateTable("KMMessages")

            .AddField("KMMessagesGUID", "KMMessages", ColType.Text, False, 50, False, False, False)
            .AddField("MessageID", "KMMessages", ColType.Text, False, 50, False, False, False)
            .AddField("DatePosted", "KMMessages", ColType.Date, False, 0, False, False, False)
            .AddField("Category", "KMMessages", ColType.Text, False, 50, False, False, False)
            ' Subject at 100 and Message as Memo are the same forms ImmunisationLog uses.
            .AddField("Subject", "KMMessages", ColType.Text, False, 100, False, False, False)
            .AddField("Message", "KMMessages", ColType.Memo, False, 0, False, False, False)
            .AddField("GroupID", "KMMessages", ColType.Text, False, 50, False, False, False)
            .AddField("CentreID", "KMMessages", ColType.Text, False, 15, False, False, False)
            .AddField("ExpiryDate", "KMMessages", ColType.Date, False, 0, False, False, False)
            .AddField("PCFrom", "KMMessages", ColType.Text, False, 4, False, False, False)
            .AddField("PCTo", "KMMessages", ColType.Text, False, 4, False, False, False)
            .AddField("HasBeenViewed", "KMMessages", ColType.Boolean, False, 0, False, False, False)

            .CreateTable("LogFile")
            .AddField("LogFileGUID", "LogFile", ColType.Text, False, 50, False, False, False)
            ' The comment after each LogFile AddField describes the column added just above it,
            ' not the one that follows.
            .AddField("LogType", "LogFile", ColType.Integer, False, 0, False, False, False)
            '  1 - User Logon Failed, 2 - User Signon Successful
            .AddField("LogName", "LogFile", ColType.Text, False, 60, False, False, False)
            '  Only used for Logon Failed - otherwise it is the Windows Userid
            .AddField("EMailAddress", "LogFile", ColType.Text, False, 60, False, False, False)
            '  Email address given when Not Found message displayed
            .AddField("Comments", "LogFile", ColType.Text, False, 60, False, False, False)
            '  Machine name for Logon Failed - otherwise it is the User's full name
            .AddField("LogDate", "LogFile", ColType.Date, False, 0, False, False, False)
            '  Date and time stamp
            .CreateTable("Logos")

            .AddField("LogosGUID", "Logos", ColType.Text, False, 50, False, False, False)
            .AddField("Locked", "Logos", ColType.Boolean, False, 0, False, False, False)
            .AddField("LocationReports", "Logos", ColType.Text, False, 128, False, False, False)
            .AddField("LocationLogin", "Logos", ColType.Text, False, 128, False, False, False)

            Application.DoEvents()
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Receipts Tables"
            Application.DoEvents()

            ' Receipt keeps the numeric FamilyID and PaymentType columns next to FamilyGuid and
            ' PaymentTypeGuid.
            .CreateTable("Receipt")

            .AddField("ReceiptGUID", "Receipt", ColType.Text, False, 50, False, False, False)
            ' ReceiptNo is Long, as in AccountSummary and DeletedReceipts.
            .AddField("ReceiptNo", "Receipt", ColType.Long, False, 0, False, False, False)
            .AddField("ReceiptDate", "Receipt", ColType.Date, False, 0, False, False, False)
            ' FamilyGuid and CentreGuid pass True in the seventh AddField argument in this table
            ' and in Refunds.
            .AddField("FamilyGuid", "Receipt", ColType.Text, False, 50, False, True, False)
            .AddField("PaymentTypeGuid", "Receipt", ColType.Text, False, 50, False, False, False)
            .AddField("Description", "Receipt", ColType.Text, False, 50, False, False, False)
            ' TotalAmount is Currency 8 here and in Refunds.
            .AddField("TotalAmount", "Receipt", ColType.Currency, False, 8, False, False, False)
            ' Reference holds 20 characters, so it always fits the 50-character Reference of
            ' DeletedReceipts.
            .AddField("Reference", "Receipt", ColType.Text, False, 20, False, False, False)
            .AddField("Printed", "Receipt", ColType.Boolean, False, 0, False, False, False)
            .AddField("YearWeek", "Receipt", ColType.Text, False, 4, False, False, False)
            ' UserName here is named UsersName in Refunds and in the two Deleted tables.
            .AddField("UserName", "Receipt", ColType.Text, False, 50, False, False, False)
            ' EziPaymentReference holds 50 characters here, 100 in AccountTransactions.
            .AddField("EziPaymentReference", "Receipt", ColType.Text, False, 50, False, False, False)
            .AddField("FamilyID", "Receipt", ColType.Long, False, 0, False, False, False)
            .AddField("PaymentType", "Receipt", ColType.Long, False, 0, False, False, False)
            .AddField("CentreGuid", "Receipt", ColType.Text, False, 50, False, True, False)

            .CreateTable("Refunds")

            .AddField("RefundsGUID", "Refunds", ColType.Text, False, 50, False, False, False)
            .AddField("RefundNo", "Refunds", ColType.Long, False, 0, False, False, False)
            .AddField("RefundDate", "Refunds", ColType.Date, False, 0, False, False, False)
            .AddField("FamilyGuid", "Refunds", ColType.Text, False, 50, False, True, False)
            ' RefundTypeGuid and RefundType are the Text and Long pair that PaymentTypeGuid and
            ' PaymentType form in Receipt.
            .AddField("RefundTypeGuid", "Refunds", ColType.Text, False, 50, False, False, False)
            .AddField("RefundType", "Refunds", ColType.Long, False, 0, False, False, False)
            ' UpdateRefundsDescriptionColumnLength alters Description to 250 only when its
            ' MaxLength is under 50: a column at 40 becomes 250, one at 100 stays 100.
            .AddField("Description", "Refunds", ColType.Text, False, 250, False, False, False)
            .AddField("TotalAmount", "Refunds", ColType.Currency, False, 8, False, False, False)
            .AddField("YearWeek", "Refunds", ColType.Text, False, 4, False, False, False)
            .AddField("UsersName", "Refunds", ColType.Text, False, 50, False, False, False)
            ' FamilyID is a Long kept beside FamilyGuid, as in Receipt.
            .AddField("FamilyID", "Refunds", ColType.Long, False, 0, False, False, False)
            .AddField("CentreGuid", "Refunds", ColType.Text, False, 50, False, True, False)
            ' GeneralReference in Refunds holds 100 characters, while the AccountTransactions
            ' column of the same name holds 200.
            .AddField("GeneralReference", "Refunds", ColType.Text, False, 100, False, True, False)

            ' Runs after the Refunds Description AddField at size 250. Keep it after that call.
            Call UpdateRefundsDescriptionColumnLength()

            ' Reminders, ReportSelection and SchoolTransport have no progress lines; they are
            ' built while Receipts Tables is the last section name.
            .CreateTable("Reminders")

            .AddField("RemindersGUID", "Reminders", ColType.Text, False, 50, False, False, False)
            .AddField("FamilyGuid", "Reminders", ColType.Text, False, 50, False, False, False)
            .AddField("ChildGuid", "Reminders", ColType.Text, False, 50, False, False, False)
            .AddField("TypeID", "Reminders", ColType.Long, False, 0, False, False, False)
            .AddField("RemindMeOn", "Reminders", ColType.Date, False, 0, False, False, False)
            .AddField("Message", "Reminders", ColType.Text, False, 250, False, False, False)
            .AddField("Done", "Reminders", ColType.Boolean, False, 0, False, False, False)

            .CreateTable("ReportSelection")

            .AddField("ReportSelectionGuid", "ReportSelection", ColType.Text, False, 50, False, False, False)
            .AddField("SelectedID", "ReportSelection", ColType.Long, False, 0, False, False, False)

            ' SchoolTransport keeps Monday to Friday morning and afternoon flags, with one
            ' 100-character comment for each half of the day.
            .CreateTable("SchoolTransport")
            .AddField("SchoolTransportGuid", "SchoolTransport", ColType.Text, False, 50, False, False, False)
            .AddField("AMMon", "SchoolTransport", ColType.Boolean, False, 0, False, False, False)
            .AddField("AMTue", "SchoolTransport", ColType.Boolean, False, 0, False, False, False)
            .AddField("AMWed", "SchoolTransport", ColType.Boolean, False, 0, False, False, False)
            .AddField("AMThu", "SchoolTransport", ColType.Boolean, False, 0, False, False, False)
            .AddField("AMFri", "SchoolTransport", ColType.Boolean, False, 0, False, False, False)
            .AddField("AMComment", "SchoolTransport", ColType.Text, False, 100, False, False, False)
            .AddField("PMMon", "SchoolTransport", ColType.Boolean, False, 0, False, False, False)
            .AddField("PMTue", "SchoolTransport", ColType.Boolean, False, 0, False, False, False)
            .AddField("PMWed", "SchoolTransport", ColType.Boolean, False, 0, False, False, False)
            .AddField("PMThu", "SchoolTransport", ColType.Boolean, False, 0, False, False, False)
            .AddField("PMFri", "SchoolTransport", ColType.Boolean, False, 0, False, False, False)
            .AddField("PMComment", "SchoolTransport", ColType.Text, False, 100, False, False, False)
            .AddField("ChildsName", "SchoolTransport", ColType.Text, False, 50, False, False, False)
            .AddField("CentreGuid", "SchoolTransport", ColType.Text, False, 50, False, False, False)
            .AddField("SchoolGuid", "SchoolTransport", ColType.Text, False, 50, False, False, False)
            .AddField("ChildGuid", "SchoolTransport", ColType.Text, False, 50, False, False, False)
            .AddField("ModifiedOn", "SchoolTransport", ColType.Date, False, 0, False, False, False)
            .AddField("ModifiedBy", "SchoolTransport", ColType.Text, False, 50, False, False, False)
            ' SchoolID and ChildID are Long columns kept beside SchoolGuid and ChildGuid.
            .AddField("SchoolID", "SchoolTransport", ColType.Long, False, 0, False, False, False)
            .AddField("ChildID", "SchoolTransport", ColType.Long, False, 0, False, False, False)
            ' The drop names exactly "Guid". It does not match SchoolTransportGuid, SchoolGuid,
            ' ChildGuid or CentreGuid, which all stay.
            .DeleteField("Guid", "SchoolTransport")

            Application.DoEvents()
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Sessions Table"
            Application.DoEvents()

            .CreateTable("Sessions")

            .AddField("SessionsGUID", "Sessions", ColType.Text, False, 50, False, False, False)
            .AddField("CentreGuid", "Sessions", ColType.Text, False, 50, False, False, False)
            .AddField("ClassGUID", "Sessions", ColType.Text, False, 50, False, False, False)
            .AddField("Name", "Sessions", ColType.Text, False, 50, False, False, False)
            .AddField("Hours", "Sessions", ColType.Currency, False, 8, False, False, False)
            .AddField("Cost", "Sessions", ColType.Currency, False, 8, False, False, False)
            .AddField("IsCostPerHour", "Sessions", ColType.Boolean, False, 0, False, False, False)
            .AddField("SubsidyID", "Sessions", ColType.Long, False, 0, False, True, False)
            .AddField("ClassID", "Sessions", ColType.Long, False, 0, False, True, False)
            .AddField("Start", "Sessions", ColType.Date, False, 0, False, False, False)
            .AddField("Finish", "Sessions", ColType.Date, False, 0, False, False, False)
            ' PreSchool has the 30-character width of PreSchool in AccountTransactions.
            .AddField("PreSchool", "Sessions", ColType.Text, False, 30, False, False, False)
            .AddField("PupilFreeDay", "Sessions", ColType.Boolean, False, 0, False, False, False)
            ' ExecutePostDatabaseUpdateTasks sets Visible True on every Sessions row when the
            ' stored version is below 7.07.
            .AddField("Visible", "Sessions", ColType.Boolean, False, 0, False, False, False)
            .AddField("ExcludeFromKiosk", "Sessions", ColType.Boolean, False, 0, False, False, False)
            ' Sustainability, Transactions and ThirdParties are built while the box still ends
            ' with "Sessions Table".
            .CreateTable("Sustainability")

            .AddField("SustainabilityGUID", "Sustainability", ColType.Text, False, 50, False, False, False)
            .AddField("Director", "Sustainability", ColType.Text, False, 50, False, False, False)
            .AddField("Sponsor", "Sustainability", ColType.Text, False, 50, False, False, False)
            ' ProvideASC, ProvideBSC and ProvideVAC each pair with an Integer ApprovedPlaces
            ' column below.
            .AddField("ProvideASC", "Sustainability", ColType.Boolean, False, 0, False, False, False)
            .AddField("ProvideBSC", "Sustainability", ColType.Boolean, False, 0, False, False, False)
            .AddField("ProvideVAC", "Sustainability", ColType.Boolean, False, 0, False, False, False)
            .AddField("ASCApprovedPlaces", "Sustainability", ColType.Integer, False, 0, False, False, False)
            .AddField("BSCApprovedPlaces", "Sustainability", ColType.Integer, False, 0, False, False, False)
            .AddField("VACApprovedPlaces", "Sustainability", ColType.Integer, False, 0, False, False, False)
            .AddField("NotForProfit", "Sustainability", ColType.Boolean, False, 0, False, False, False)
            .AddField("OtherServices", "Sustainability", ColType.Boolean, False, 0, False, False, False)
            .AddField("WhatOtherServices", "Sustainability", ColType.Text, False, 50, False, False, False)

            ' Transactions is created unconditionally. CCBSummary above receives the same
            ' ChildGUID, FamilyGUID and ModifiedOnUtc columns only when that table already exists.
            .CreateTable("Transactions")
            ' Transactions has no GUID key named after itself; every GUID column in it is a link.
            .AddField("ChildGUID", "Transactions", ColType.Text, False, 50, False, False, False)
            .AddField("FamilyGUID", "Transactions", ColType.Text, False, 50, False, False, False)
            .AddField("ModifiedOnUtc", "Transactions", ColType.Date, False, 0, False, False, False)
            ' EntryID and ExcursionID are Long, kept beside EntryGuid and ExcursionGuid.
            .AddField("EntryID", "Transactions", ColType.Long, False, 0, False, False, False)
            .AddField("ExcursionID", "Transactions", ColType.Long, False, 0, False, False, False)
            ' yearweek is four characters like YearWeek elsewhere; Access does not distinguish
            ' column names by case.
            .AddField("yearweek", "Transactions", ColType.Text, False, 4, False, False, False)
            .AddField("EntryGuid", "Transactions", ColType.Text, False, 50, False, False, False)
            .AddField("ExcursionGuid", "Transactions", ColType.Text, False, 50, False, False, False)
            .AddField("CentreGuid", "Transactions", ColType.Text, False, 50, False, False, False)
            .AddField("SessionsGuid", "Transactions", ColType.Text, False, 50, False, False, False)
            .AddField("BusRunID", "Transactions", ColType.Long, False, 0, False, False, False)

            .CreateTable("ThirdParties")
            .AddField("thirdPartiesGuid", "ThirdParties", ColType.Text, False, 50, False, False, False)
            .AddField("Title", "ThirdParties", ColType.Text, False, 10, False, False, False)
            ' FirstName and Surname hold 30 characters, the width of the guardian names in
            ' Families.
            .AddField("FirstName", "ThirdParties", ColType.Text, False, 30, False, True, False)
            .AddField("Surname", "ThirdParties", ColType.Text, False, 30, False, True, False)
            ' Street holds 40 characters, like GuardiansStreet in Families.
            .AddField("Street", "ThirdParties", ColType.Text, False, 40, False, False, False)
            .AddField("SuburbGuid", "ThirdParties", ColType.Text, False, 50, False, False, False)
            .AddField("LandPhone", "ThirdParties", ColType.Text, False, 20, False, False, False)
            .AddField("MobilePhone", "ThirdParties", ColType.Text, False, 20, False, False, False)
            .AddField("Organisation", "ThirdParties", ColType.Text, False, 40, False, False, False)
            .AddField("Email", "ThirdParties", ColType.Text, False, 50, False, False, False)
            .AddField("Visible", "ThirdParties", ColType.Boolean, False, 0, False, False, False)

            Application.DoEvents()
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "User Tables"
            Application.DoEvents()

            .CreateTable("UserDetails")

            .AddField("UserDetailsGuid", "UserDetails", ColType.Text, False, 50, False, False, False)
            .AddField("UserGuid", "UserDetails", ColType.Text, False, 50, False, False, False)
            .AddField("Login", "UserDetails", ColType.Text, False, 15, False, False, False)
            .AddField("Password1", "UserDetails", ColType.Text, False, 15, False, False, False)
            ' Firstname and Surname hold 25 characters, while the CCS name columns below hold 100.
            .AddField("Firstname", "UserDetails", ColType.Text, False, 25, False, False, False)
            .AddField("Surname", "UserDetails", ColType.Text, False, 25, False, False, False)
            .AddField("Supervisor", "UserDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("CCSPersonnelId", "UserDetails", ColType.Text, False, 20, False, False, False)
            .AddField("CCSFirstname", "UserDetails", ColType.Text, False, 100, False, False, False)
            .AddField("CCSMiddlename", "UserDetails", ColType.Text, False, 100, False, False, False)
            .AddField("CCSLastname", "UserDetails", ColType.Text, False, 100, False, False, False)
            .AddField("CCSDateOfBirth", "UserDetails", ColType.Date, False, 0, False, False, False)
            ' CCSRoles holds 255 characters, the most an Access Text column can hold.
            .AddField("CCSRoles", "UserDetails", ColType.Text, False, 255, False, False, False)

            ' The three Contact columns also hold 255, against 50 and 100 for the Contact columns
            ' of MyChildDetails.
            .AddField("ContactPhone", "UserDetails", ColType.Text, False, 255, False, False, False)
            .AddField("ContactMobile", "UserDetails", ColType.Text, False, 255, False, False, False)
            .AddField("ContactEmail", "UserDetails", ColType.Text, False, 255, False, False, False)

            .AddField("InclusionSupportEducator", "UserDetails", ColType.Boolean, False, 0, False, False, False)
            ' LastMessageTimeStamp is Text, not Date.
            .AddField("LastMessageTimeStamp", "UserDetails", ColType.Text, False, 50, False, False, False)

            Application.DoEvents()
            ' The "Vacancy Tables" message is shown while UserDefaults is handled. The vacancy
            ' tables come after the waiting list tables.
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Vacancy Tables"
            ' This DoEvents paints the Vacancy Tables line before GetFieldSize is called.
            Application.DoEvents()

            ' When the UserOption1 column of UserDefaults still has size 15, the whole
            ' UserDefaults table goes through DeleteTable before CreateTable runs. The AddField
            ' calls below then rebuild it with UserOption1 at 50. This test must stay ahead of
            ' CreateTable. Once the column has been added at 50, the test no longer matches, so
            ' later runs leave the table alone.
            If .GetFieldSize("UserOption1", "UserDefaults") = 15 Then .DeleteTable("UserDefaults")
            ' This DoEvents runs between the possible DeleteTable and the CreateTable.
            Application.DoEvents()
            .CreateTable("UserDefaults")

            .AddField("UserDefaultsGuid", "UserDefaults", ColType.Text, False, 50, False, False, False)
            ' UpdateDefaultMailType sets UserCurrentLocation to MailService:Smtp in rows whose
            ' value equals the old centre mail type; at 50 characters the 16-character value fits.
            .AddField("UserCurrentLocation", "UserDefaults", ColType.Text, False, 50, False, False, False)
            ' This is the 50 that the GetFieldSize test above compares against 15.
            .AddField("UserOption1", "UserDefaults", ColType.Text, False, 50, False, False, False)
            .AddField("UserOption2", "UserDefaults", ColType.Text, False, 50, False, False, False)
            .AddField("UserOption3", "UserDefaults", ColType.Text, False, 50, False, False, False)
            .AddField("UserOption4", "UserDefaults", ColType.Text, False, 50, False, False, False)
            .AddField("UserOption5", "UserDefaults", ColType.Text, False, 50, False, False, False)
            .AddField("UserOption6", "UserDefaults", ColType.Text, False, 100, False, False, False)
            .AddField("UserOption7", "UserDefaults", ColType.Memo, False, 0, False, False, False)
            .AddField("UserOption8", "UserDefaults", ColType.Text, False, 100, False, False, False)

            Application.DoEvents()
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "Waiting List Table"
            Application.DoEvents()

            .CreateTable("WaitingListDays")

            .AddField("WaitingListDaysGUID", "WaitingListDays", ColType.Text, False, 50, False, False, False)
            .AddField("ChildGuid", "WaitingListDays", ColType.Text, False, 50, False, False, False)
            .AddField("PriorityGuid", "WaitingListDays", ColType.Text, False, 50, False, False, False)
            .AddField("SessionGuid", "WaitingListDays", ColType.Text, False, 50, False, False, False)
            ' WaitingListDays keeps the numeric ChildID and SessionID next to ChildGuid and
            ' SessionGuid.
            .AddField("ChildID", "WaitingListDays", ColType.Long, False, 0, False, False, False)
            .AddField("DayNumber", "WaitingListDays", ColType.Integer, False, 0, False, False, False)
            .AddField("SessionID", "WaitingListDays", ColType.Long, False, 0, False, False, False)
            .AddField("ExistingChild", "WaitingListDays", ColType.Boolean, False, 0, False, False, False)
            .AddField("Comments", "WaitingListDays", ColType.Text, False, 100, False, False, False)
            .AddField("CentreGuid", "WaitingListDays", ColType.Text, False, 50, False, False, False)

            ' UpdatePendingWaitingListColumns looks at this table only inside its check for
            ' WaitingListPendingFamilies; both tables are created in this method before the helper
            ' runs.
            .CreateTable("WaitingListPendingChildren")
            ' The helper alters WaitingListPendingChildrenGuid and PendingFamilyGuid to
            ' VarChar(50) only when their MaxLength is under 50, for example 38; at 50 they are
            ' left alone.
            .AddField("WaitingListPendingChildrenGuid", "WaitingListPendingChildren", ColType.Text, False, 50, False, False, False)
            .AddField("PendingFamilyGuid", "WaitingListPendingChildren", ColType.Text, False, 50, False, False, False)
            ' ChildFirstName and ChildLastName hold 20 characters here, while FirstName and
            ' Surname in Children hold 50. A name that fits here always fits there, but not the
            ' other way round.
            .AddField("ChildFirstName", "WaitingListPendingChildren", ColType.Text, False, 20, False, False, False)
            .AddField("ChildLastName", "WaitingListPendingChildren", ColType.Text, False, 20, False, False, False)
            .AddField("ChildDOB", "WaitingListPendingChildren", ColType.Date, False, 0, False, False, False)
            ' ChildCRN has the 20-character width of CRN in Children.
            .AddField("ChildCRN", "WaitingListPendingChildren", ColType.Text, False, 20, False, False, False)
            .AddField("DateRequired", "WaitingListPendingChildren", ColType.Date, False, 0, False, False, False)
            ' ChildGender has the single-character width of Gender in Children.
            .AddField("ChildGender", "WaitingListPendingChildren", ColType.Text, False, 1, False, False, False)

            ' PriorityGuid is the third column of this table that the helper checks against 50.
            .AddField("PriorityGuid", "WaitingListPendingChildren", ColType.Text, False, 50, False, False, False)
            .AddField("DateApplied", "WaitingListPendingChildren", ColType.Date, False, 0, False, False, False)
            .AddField("WaitingListComments", "WaitingListPendingChildren", ColType.Memo, False, 0, False, False, False)

            .CreateTable("WaitingListPendingFamilies")
            ' WaitingListPendingFamiliesGuid and ParentSuburbGuid are the two columns of this
            ' table that the helper checks against 50.
            .AddField("WaitingListPendingFamiliesGuid", "WaitingListPendingFamilies", ColType.Text, False, 50, False, False, False)
            .AddField("ParentFirstName", "WaitingListPendingFamilies", ColType.Text, False, 20, False, False, False)
            .AddField("ParentLastName", "WaitingListPendingFamilies", ColType.Text, False, 20, False, False, False)
            .AddField("ParentDOB", "WaitingListPendingFamilies", ColType.Date, False, 0, False, False, False)
            .AddField("ParentCRN", "WaitingListPendingFamilies", ColType.Text, False, 20, False, False, False)
            ' ParentStreet has the 40-character width of GuardiansStreet in Families.
            .AddField("ParentStreet", "WaitingListPendingFamilies", ColType.Text, False, 40, False, False, False)
            .AddField("ParentSuburbGuid", "WaitingListPendingFamilies", ColType.Text, False, 50, False, False, False)
            .AddField("ParentHomePhone", "WaitingListPendingFamilies", ColType.Text, False, 20, False, False, False)
            .AddField("ParentMobilePhone", "WaitingListPendingFamilies", ColType.Text, False, 20, False, False, False)
            ' ParentEmail has the 50-character width of EMail in Families.
            .AddField("ParentEmail", "WaitingListPendingFamilies", ColType.Text, False, 50, False, False, False)
            ' Runs after both WaitingListPending tables have been given their columns. Keep it
            ' after the WaitingListPendingFamilies section.
            Call UpdatePendingWaitingListColumns()
            Application.DoEvents()
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "MyChild Vacancies"
            Application.DoEvents()

            .CreateTable("MyChildVacancies")

            .AddField("MyChildVacanciesGuid", "MyChildVacancies", ColType.Text, False, 10, False, False, False)
            .AddField("DayOfWeek", "MyChildVacancies", ColType.Integer, False, 0, False, False, False)
            .AddField("VacancyAvailable", "MyChildVacancies", ColType.Text, False, 10, False, False, False)
            ' SessionType, VacancyType and AgeGroups hold 250 characters; SessionType is 30 in
            ' AccountTransactions and 50 in MyChildFeeDetails.
            .AddField("SessionType", "MyChildVacancies", ColType.Text, False, 250, False, False, False)
            .AddField("VacancyType", "MyChildVacancies", ColType.Text, False, 250, False, False, False)
            .AddField("AgeGroups", "MyChildVacancies", ColType.Text, False, 250, False, False, False)
            .AddField("ListName", "MyChildVacancies", ColType.Text, False, 100, False, False, False)

            Application.DoEvents()
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "MyChild Details"
            Application.DoEvents()

            ' MyChildDetails and MyChildOperationalDetails are both built under the MyChild
            ' Details message.
            .CreateTable("MyChildDetails")

            .AddField("MyChildDetailsGuid", "MyChildDetails", ColType.Text, False, 50, False, False, False)
            ' ContactPhone and ContactMobile hold 50 characters here, against 255 in UserDetails.
            .AddField("ContactPhone", "MyChildDetails", ColType.Text, False, 50, False, False, False)
            .AddField("ContactMobile", "MyChildDetails", ColType.Text, False, 50, False, False, False)
            .AddField("ContactEmail", "MyChildDetails", ColType.Text, False, 100, False, False, False)
            .AddField("ContactWebsite", "MyChildDetails", ColType.Text, False, 200, False, False, False)
            .AddField("FeeUrlChecked", "MyChildDetails", ColType.Boolean, False, 0, False, False, False)
            .AddField("FeeUrl", "MyChildDetails", ColType.Text, False, 100, False, False, False)
            ' DisplayVacancies and DisplayFeeData are dropped only after the current
            ' MyChildDetails columns have been added.
            .DeleteField("DisplayVacancies", "MyChildDetails")
            .DeleteField("DisplayFeeData", "MyChildDetails")

            .CreateTable("MyChildOperationalDetails")

            .AddField("MyChildOperationalDetailsGuid", "MyChildOperationalDetails", ColType.Text, False, 50, False, False, False)
            ' OperationDay is Integer, like DayOfWeek in MyChildVacancies.
            .AddField("OperationDay", "MyChildOperationalDetails", ColType.Integer, False, 0, False, False, False)
            .AddField("ServiceKey", "MyChildOperationalDetails", ColType.Text, False, 50, False, False, False)
            .AddField("IsCentreOpen", "MyChildOperationalDetails", ColType.Boolean, False, 0, False, False, False)
            ' OpenTime and CloseTime are Text 10, while OpeningTime and ClosingTime in
            ' CentreDetails are Text 20.
            .AddField("OpenTime", "MyChildOperationalDetails", ColType.Text, False, 10, False, False, False)
            .AddField("CloseTime", "MyChildOperationalDetails", ColType.Text, False, 10, False, False, False)

            Application.DoEvents()
            txtUpdateMessage.Text = txtUpdateMessage.Text & vbNewLine & "MyChild Fee Details"
            Application.DoEvents()

            ' MyChildFeeDetails is the last table this method creates, under the MyChild Fee
            ' Details message.
            .CreateTable("MyChildFeeDetails")

            .AddField("MyChildFeeDetailsGuid", "MyChildFeeDetails", ColType.Text, False, 50, False, False, False)
            .AddField("FeeKey", "MyChildFeeDetails", ColType.Text, False, 100, False, False, False)
            ' SessionType and AgeGroup hold 50 characters, against 250 for SessionType and
            ' AgeGroups in MyChildVacancies.
            .AddField("SessionType", "MyChildFeeDetails", ColType.Text, False, 50, False, False, False)
            .AddField("AgeGroup", "MyChildFeeDetails", ColType.Text, False, 50, False, False, False)
            ' FeeAmount is Currency 8, the form used for most money columns in this method.
            .AddField("FeeAmount", "MyChildFeeDetails", ColType.Currency, False, 8, False, False, False)
            ' InclusionKey is the last column this method adds.
            .AddField("InclusionKey", "MyChildFeeDetails", ColType.Text, False, 50, False, False, False)

            ' This last DoEvents paints the final message. When the method returns normally, the
            ' box ends with "MyChild Fee Details".
            Application.DoEvents()

        End With

    End Sub
End Class
