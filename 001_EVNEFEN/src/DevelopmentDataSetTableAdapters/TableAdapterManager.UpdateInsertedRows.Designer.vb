Namespace DevelopmentDataSetTableAdapters
    
    '''<summary>
    '''TableAdapterManager is used to coordinate TableAdapters in the dataset to enable Hierarchical Update scenarios
    '''</summary>
    Partial Public Class TableAdapterManager
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Function UpdateInsertedRows(ByVal dataSet As DevelopmentDataSet, ByVal allAddedRows As Global.System.Collections.Generic.List(Of Global.System.Data.DataRow)) As Integer
            Dim result As Integer = 0
            Dim updatedRows() As Global.System.Data.DataRow
            If (Not (Me._absencePeriodsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.AbsencePeriods.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._absencePeriodsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._listFamilyTableAdapter) Is Nothing) Then
                updatedRows = dataSet.ListFamily.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._listFamilyTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._listTableAdapter) Is Nothing) Then
                updatedRows = dataSet.List.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._listTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._kMOasisKioskBookingTableAdapter) Is Nothing) Then
                updatedRows = dataSet.KMOasisKioskBooking.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._kMOasisKioskBookingTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._kMOasisImportedTableAdapter) Is Nothing) Then
                updatedRows = dataSet.KMOasisImported.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._kMOasisImportedTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._kMOasisChildrensDetailsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.KMOasisChildrensDetails.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._kMOasisChildrensDetailsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._kMOasisAttendancesTableAdapter) Is Nothing) Then
                updatedRows = dataSet.KMOasisAttendances.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._kMOasisAttendancesTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._kMMessagesTableAdapter) Is Nothing) Then
                updatedRows = dataSet.KMMessages.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._kMMessagesTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._logFileTableAdapter) Is Nothing) Then
                updatedRows = dataSet.LogFile.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._logFileTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._iSCasePaymentTypeTableAdapter) Is Nothing) Then
                updatedRows = dataSet.ISCasePaymentType.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._iSCasePaymentTypeTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._iSCaseClaimTableAdapter) Is Nothing) Then
                updatedRows = dataSet.ISCaseClaim.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._iSCaseClaimTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._iSCaseTableAdapter) Is Nothing) Then
                updatedRows = dataSet.ISCase.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._iSCaseTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._iSCarersTableAdapter) Is Nothing) Then
                updatedRows = dataSet.ISCarers.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._iSCarersTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._familiesTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Families.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._familiesTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._eziPaymentTableAdapter) Is Nothing) Then
                updatedRows = dataSet.EziPayment.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._eziPaymentTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._entitlementAdjustmentsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.EntitlementAdjustments.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._entitlementAdjustmentsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._depositsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Deposits.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._depositsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._iSCaseHoursTableAdapter) Is Nothing) Then
                updatedRows = dataSet.ISCaseHours.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._iSCaseHoursTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._deletedRefundsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.DeletedRefunds.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._deletedRefundsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._logosTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Logos.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._logosTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._receiptAllocationsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.ReceiptAllocations.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._receiptAllocationsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._waitingListDaysTableAdapter) Is Nothing) Then
                updatedRows = dataSet.WaitingListDays.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._waitingListDaysTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._vacancyHeaderTableAdapter) Is Nothing) Then
                updatedRows = dataSet.VacancyHeader.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._vacancyHeaderTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._vacancyTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Vacancy.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._vacancyTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._userDetailsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.UserDetails.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._userDetailsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._userDefaultsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.UserDefaults.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._userDefaultsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._transportBookingsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.TransportBookings.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._transportBookingsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._transactionsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Transactions.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._transactionsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._receiptTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Receipt.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._receiptTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._thirdPartiesTableAdapter) Is Nothing) Then
                updatedRows = dataSet.ThirdParties.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._thirdPartiesTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._sustainabilityTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Sustainability.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._sustainabilityTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._signOnHeadingsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.SignOnHeadings.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._signOnHeadingsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._sessionsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Sessions.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._sessionsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._schoolTransportTableAdapter) Is Nothing) Then
                updatedRows = dataSet.SchoolTransport.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._schoolTransportTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._reportSelectionTableAdapter) Is Nothing) Then
                updatedRows = dataSet.ReportSelection.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._reportSelectionTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._remindersTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Reminders.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._remindersTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._refundsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Refunds.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._refundsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._termsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Terms.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._termsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._waitingListPendingChildrenTableAdapter) Is Nothing) Then
                updatedRows = dataSet.WaitingListPendingChildren.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._waitingListPendingChildrenTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._deletedReceiptsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.DeletedReceipts.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._deletedReceiptsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._classificationsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Classifications.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._classificationsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCMSJFATableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCMSJFA.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCMSJFATableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCMSErrorsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCMSErrors.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCMSErrorsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCMSEnrolmentsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCMSEnrolments.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCMSEnrolmentsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCMSAttendanceTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCMSAttendance.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCMSAttendanceTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCBSummaryTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCBSummary.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCBSummaryTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._bookingsTemplateTableAdapter) Is Nothing) Then
                updatedRows = dataSet.BookingsTemplate.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._bookingsTemplateTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._bookingsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Bookings.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._bookingsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCMSMessagesTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCMSMessages.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCMSMessagesTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._bondsDeletedTableAdapter) Is Nothing) Then
                updatedRows = dataSet.BondsDeleted.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._bondsDeletedTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._approvals_UsersTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Approvals_Users.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._approvals_UsersTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._approvals_FeesHeaderTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Approvals_FeesHeader.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._approvals_FeesHeaderTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._approvals_FeesDetailsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Approvals_FeesDetails.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._approvals_FeesDetailsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._approvals_CentreTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Approvals_Centre.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._approvals_CentreTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._allTransactionsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.AllTransactions.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._allTransactionsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._accountTransactionsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.AccountTransactions.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._accountTransactionsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._accountSummaryTableAdapter) Is Nothing) Then
                updatedRows = dataSet.AccountSummary.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._accountSummaryTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._bondsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Bonds.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._bondsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._customReportsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CustomReports.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._customReportsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCMSPaymentsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCMSPayments.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCMSPaymentsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCSEnrolmentAdvancesTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCSEnrolmentAdvances.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCSEnrolmentAdvancesTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._childrenTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Children.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._childrenTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._child_ImmunisationsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.Child_Immunisations.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._child_ImmunisationsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._centreDetailsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CentreDetails.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._centreDetailsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCSSessionsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCSSessions.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCSSessionsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCSSessionReportStatusTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCSSessionReportStatus.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCSSessionReportStatusTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCSSessionReportSessionOfCareTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCSSessionReportSessionOfCare.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCSSessionReportSessionOfCareTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCSSessionReportHeaderTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCSSessionReportHeader.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCSSessionReportHeaderTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCMSSessionsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCMSSessions.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCMSSessionsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCSSessionReportChangeReasonTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCSSessionReportChangeReason.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCSSessionReportChangeReasonTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCSSessionOfCareAttendanceTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCSSessionOfCareAttendance.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCSSessionOfCareAttendanceTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCSPersonalWWCCTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCSPersonalWWCC.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCSPersonalWWCCTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCSPersonalRoleTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCSPersonalRole.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCSPersonalRoleTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCSPersonalTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCSPersonal.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCSPersonalTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCSEnrolmentStatusTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCSEnrolmentStatus.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCSEnrolmentStatusTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCSEnrolmentSessionsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCSEnrolmentSessions.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCSEnrolmentSessionsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCSEnrolmentsTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCSEnrolments.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCSEnrolmentsTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._cCSSessionOfCareOtherSubsidyTableAdapter) Is Nothing) Then
                updatedRows = dataSet.CCSSessionOfCareOtherSubsidy.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._cCSSessionOfCareOtherSubsidyTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            If (Not (Me._waitingListPendingFamiliesTableAdapter) Is Nothing) Then
                updatedRows = dataSet.WaitingListPendingFamilies.Select(Nothing, Nothing, Global.System.Data.DataViewRowState.Added)
                If ((Not (updatedRows) Is Nothing)  _
                            AndAlso (0 < updatedRows.Length)) Then
                    result = (result + Me._waitingListPendingFamiliesTableAdapter.Update(updatedRows))
                    allAddedRows.AddRange(updatedRows)
                End If
            End If
            Return result
        End Function
    End Class
End Namespace
