Imports System.Reflection

''' <summary>
''' The typed DataSets as the reports and forms that jobs rest on fill and read them, on a database
''' made by the program's own structure update.
''' </summary>
Public Class DataSetsTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts on a freshly created
    ''' database with these centre details.
    ''' </summary>
    Public Sub New()
        TestDatabase.Create()
        clsCentreDetails.CentreName = "Centre"
        clsCentreDetails.CentreYearWeek = "2110"
    End Sub

    ''' <summary>Runs an action that opens modal windows (the report viewer), closing each as it shows.</summary>
    Private Shared Sub ClosingDialogs(action As Action)
        ' Application.Idle fires while a modal loop such as ShowDialog waits for input. The
        ' handler therefore runs once the report viewer is up and closes it, which lets the click
        ' return.
        Dim closer As EventHandler = Sub(s, e)
                                         ' ToList takes a copy first, because closing a form
                                         ' changes Application.OpenForms during the loop.
                                         For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                             f.Close()
                                         Next
                                     End Sub
        AddHandler Application.Idle, closer
        Try
            action()
        Finally
            ' Removing the handler in Finally keeps it off Application.Idle for later tests, even
            ' when the action throws.
            RemoveHandler Application.Idle, closer
        End Try
    End Sub

    Private Shared Function Field(Of T)(owner As Object, name As String) As T
        ' GetField returns Nothing when no private instance field has that name, and the GetValue
        ' call then throws.
        Return CType(owner.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(owner), T)
    End Function

    Private Shared Function AddFamily(surname As String) As String
        Dim familyGuid = Guid.NewGuid().ToString()
        gblDBConnector.ExecuteNonQuery("Insert Into Families (FamilyGUID, GuardiansSurname, GuardiansFirstName, EMail, EmergenceyContact1, Visible) " &
                                       $"Values ('{familyGuid}', '{surname}', 'Jo', '{surname}@mail.test', 'Nan {surname}', True)")
        Return familyGuid
    End Function

    Private Shared Function AddChild(familyGuid As String, firstName As String) As String
        Dim childGuid = Guid.NewGuid().ToString()
        ' Children stores both the family's GUID and its numeric ID, so the ID is looked up from
        ' the GUID first.
        Dim familyId = gblDBConnector.GetSQLValue($"Select ID From Families Where FamilyGUID = '{familyGuid}'")
        ' Every child's surname is 'Kid', so full names come out as "Kid" followed by the first
        ' name.
        gblDBConnector.ExecuteNonQuery("Insert Into Children (ChildrenGUID, FamilyGuid, FamilyID, FirstName, Surname, DOB, Visible) " &
                                       $"Values ('{childGuid}', '{familyGuid}', {familyId}, '{firstName}', 'Kid', #1/2/2019#, True)")
        Return childGuid
    End Function

    ' A list added in the grid is saved with the chosen list type and a GUID.
    <Fact>
    Public Sub FamilyListSavesANewListWithItsType()
        Using form As New frmFamilyList()
            ' Show raises the form's Load event before its controls are driven below.
            form.Show()
            form.cmbListType.SelectedItem = "Email"
            Dim list = form.DsReports.List.NewListRow()
            list.Name = "Newsletter"
            form.DsReports.List.AddListRow(list)
            ' After saving, the new row is expected to carry its database ID, which must be
            ' positive.
            form.btnSave.PerformClick()
            Assert.True(form.DsReports.List.Single().ID > 0)
        End Using
        ' Choosing "Email" in the combo box is expected to store Type 3.
        Assert.Equal(3, CInt(gblDBConnector.GetSQLValue("Select Type From List Where Name = 'Newsletter'")))
        ' 36 is the length of a GUID in its hyphenated text form.
        Assert.Equal(36, gblDBConnector.GetSQLValue("Select ListGUID From List Where Name = 'Newsletter'").ToString().Length)
    End Sub

    ' Payments and refunds of a week range, named by their type and totalled per type.
    <Fact>
    Public Sub PaymentsReportNamesAndTotalsPaymentsAndRefundsByType()
        Dim cash = Guid.NewGuid().ToString(), refund = Guid.NewGuid().ToString()
        gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, Name, TypeID) Values ('{cash}', 'Cash', 3)")
        gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, Name, TypeID) Values ('{refund}', 'Cheque Refund', 13)")
        Dim family = AddFamily("Smith")
        ' Each string supplies ReceiptNo and TotalAmount: receipt 7 for 50 and receipt 8 for 30,
        ' both filed in week 2110.
        For Each receipt In {"7, 50", "8, 30"}
            gblDBConnector.ExecuteNonQuery("Insert Into Receipt (ReceiptNo, TotalAmount, ReceiptDate, FamilyGuid, PaymentTypeGuid, YearWeek) " &
                                           $"Values ({receipt}, #5/3/2021#, '{family}', '{cash}', '2110')")
        Next
        gblDBConnector.ExecuteNonQuery("Insert Into Refunds (RefundNo, RefundDate, FamilyGuid, RefundTypeGuid, TotalAmount, YearWeek) " &
                                       $"Values (3, #5/4/2021#, '{family}', '{refund}', 20, '2110')")

        Using form As New frmPaymentReportSelection()
            form.Show()
            form.txtStart.Text = "2110"
            form.txtEnd.Text = "2110"
            ' Printing opens the report viewer modally, and ClosingDialogs closes it so that
            ' PerformClick returns.
            ClosingDialogs(Sub() form.butPrintReport.PerformClick())

            ' The report's data is read from the form's private field "ds".
            Dim ds = Field(Of dsPaymentsReport)(form, "ds")
            ' Three rows are expected: the two receipts and the one refund.
            Assert.Equal(3, ds.Payments.Count)
            ' The two cash receipts total 50 + 30 = 80.
            Assert.Equal(80D, ds.PaymentSummary.Single(Function(r) r.PaymentType = "Cash").Amount)
            ' The 20 refund is totalled as a negative amount.
            Assert.Equal(-20D, ds.PaymentSummary.Single(Function(r) r.PaymentType = "Cheque Refund").Amount)
            ' Every row is grouped under the single week of the chosen range.
            Assert.All(ds.Payments, Sub(r) Assert.Equal("Week 2110", r.GroupField))
        End Using
    End Sub

    ' The ticked families' details, one row per child, with every contact column copied for printing.
    <Fact>
    Public Sub FamilyDetailsListPrintsTickedFamiliesWithTheirContacts()
        ' There are two families, each with one child.
        AddChild(AddFamily("Adams"), "Ann")
        AddChild(AddFamily("Baker"), "Bob")

        Using form As New frmFamilyListingAll()
            form.Show()
            ' One grid row is expected per family, with no placeholder row.
            Assert.Equal(2, form.dgvFamilies.Rows.Count)
            ' Row 1 is expected to hold Baker, the second family added, and only that row is
            ' ticked.
            form.dgvFamilies.Rows(1).Cells("colSelect").Value = True
            ClosingDialogs(Sub() form.btnPrintSelected.PerformClick())

            ' The printed rows are read from the form's private field datasetForPrinting, in its
            ' FamiliesPrint table.
            Dim printed = Field(Of dsReportListings)(form, "datasetForPrinting").FamiliesPrint
            ' Only the ticked family is printed, as one row for its one child.
            Assert.Equal(1, printed.Rows.Count)
            Assert.Equal("Baker@mail.test", printed.Rows(0)("Email"))
            Assert.Equal("Nan Baker", printed.Rows(0)("EContact1"))
            Assert.Equal("Bob", printed.Rows(0)("Firstname"))
        End Using
    End Sub

    ' Families with booked children are listed; printing puts the ticked ones in ReportSelection.
    <Fact>
    Public Sub VerificationFormSelectsTheTickedFamilies()
        ' A CentreDetails row is inserted before the form opens.
        gblDBConnector.ExecuteNonQuery("Insert Into CentreDetails (Name) Values ('Centre')")
        Dim classGuid = Guid.NewGuid().ToString(), sessionGuid = Guid.NewGuid().ToString()
        gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, Name, TypeID) Values ('{classGuid}', 'Joeys', 1)")
        gblDBConnector.ExecuteNonQuery($"Insert Into Sessions (SessionsGUID, ClassGUID, Name) Values ('{sessionGuid}', '{classGuid}', 'Full Day')")
        Dim booked = AddFamily("Clark")
        ' Only Clark's child Cy gets a template booking, made through a session of the 'Joeys'
        ' class.
        gblDBConnector.ExecuteNonQuery($"Insert Into BookingsTemplate (ChildGuid, SessionGuid, DayOfWeekNo) Values ('{AddChild(booked, "Cy")}', '{sessionGuid}', 2)")
        ' Dunn has a child but no booking, so Dunn is expected not to be listed.
        AddChild(AddFamily("Dunn"), "Di")

        Using form As New frmVerifcationForm()
            form.Show()
            ' The count leaves out the grid's new-row placeholder, so one row means only Clark is
            ' listed.
            Assert.Equal(1, form.dgvFamilies.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
            form.dgvFamilies.Rows(0).Cells("Selected").Value = True
            ClosingDialogs(Sub() form.butPrint.PerformClick())
        End Using

        ' Printing is expected to store the ticked family's ID in ReportSelection.SelectedID.
        Assert.Equal(gblDBConnector.GetSQLValue($"Select ID From Families Where FamilyGUID = '{booked}'"),
                     gblDBConnector.GetSQLValue("Select SelectedID From ReportSelection"))
    End Sub

    ' The CCMS payments report: a care week's payments, with the week number and the payment or
    ' refund amount the report prints.
    <Fact>
    Public Sub CcmsPaymentsOfACareWeekGetTheirWeekAndAmounts()
        ' The CCMS tables are created here and given the columns the table adapter reads.
        For Each table In {"CCMSPayments", "CCMSAttendance", "CCMSEnrolments"}
            gblDBConnector.CreateTable(table)
        Next
        For Each column In ("ChgUser TypeOfError TransactionID ReturnCode ReturnError ReturnMessage LastPage PaymentLineItemID ClearingNumber PayeeID " &
                            "CCBApprovalId FinancialYear InvoiceNumber OrganisationInvoiceNumber PaymentType RemittanceDescription PaymentOrRefund " &
                            "OffsetIndicator EnrolmentID AttendanceID").Split(" "c)
            gblDBConnector.AddField(column, "CCMSPayments", ColType.Text, 50)
        Next
        For Each column In {"ChgDate", "DatePaid", "ProcessingDate"}
            gblDBConnector.AddField(column, "CCMSPayments", ColType.Date, 0)
        Next
        gblDBConnector.AddField("GSTExclusiveAmount", "CCMSPayments", ColType.Currency, 0)
        gblDBConnector.AddField("FaCSIAAttendanceID", "CCMSAttendance", ColType.Text, 15)
        gblDBConnector.AddField("WeekEnding", "CCMSAttendance", ColType.Date, 0)
        gblDBConnector.AddField("FaCSIAEnrolmentID", "CCMSEnrolments", ColType.Text, 15)
        gblDBConnector.AddField("ChildID", "CCMSEnrolments", ColType.Long, 0)

        ' The new child is linked to enrolment E1, which the payments name.
        Dim childId = gblDBConnector.GetSQLValue($"Select ID From Children Where ChildrenGUID = '{AddChild(AddFamily("Evans"), "Eve")}'")
        gblDBConnector.ExecuteNonQuery($"Insert Into CCMSEnrolments (FaCSIAEnrolmentID, ChildID) Values ('E1', {childId})")
        ' Attendance A1's week ends on Sunday 9 May 2021, and A2's ends a week later.
        gblDBConnector.ExecuteNonQuery("Insert Into CCMSAttendance (FaCSIAAttendanceID, WeekEnding) Values ('A1', #5/9/2021#)")
        gblDBConnector.ExecuteNonQuery("Insert Into CCMSAttendance (FaCSIAAttendanceID, WeekEnding) Values ('A2', #5/16/2021#)")
        ' Each string supplies AttendanceID, PaymentOrRefund and the amount: A1 has a payment of
        ' 40 and a refund of 15, and A2 has a payment of 99.
        For Each payment In {"'A1', 'Payment', 40", "'A1', 'Refund', 15", "'A2', 'Payment', 99"}
            gblDBConnector.ExecuteNonQuery("Insert Into CCMSPayments (EnrolmentID, AttendanceID, PaymentOrRefund, GSTExclusiveAmount, PaymentType, DatePaid) " &
                                           $"Values ('E1', {payment}, 'CCB', #5/20/2021#)")
        Next

        Dim ds As New dsCCMSPayments
        ' The fill covers Monday 3 May to Sunday 9 May 2021. A2's week ends on 16 May, outside
        ' that range.
        Call New dsCCMSPaymentsTableAdapters.CCMSPaymentsTableAdapter().FillByPaymentWeek(ds.CCMSPayments, #5/3/2021#, #5/9/2021#)
        Using form As New frmCCMSPayments()
            ' processPaymentsTable is a private instance method; the form is created for it but
            ' never shown.
            GetType(frmCCMSPayments).GetMethod("processPaymentsTable", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {ds.CCMSPayments})
        End Using

        ' Two rows are expected, A1's payment and its refund; A2's 99 is left out.
        Assert.Equal(2, ds.CCMSPayments.Count)
        Dim paid = ds.CCMSPayments.Single(Function(r) r.PaymentOrRefund = "Payment")
        Dim refunded = ds.CCMSPayments.Single(Function(r) r.PaymentOrRefund = "Refund")
        ' The amount goes to PaymentAmt for a payment and to RefundAmt for a refund.
        Assert.Equal(40D, paid.PaymentAmt)
        Assert.Equal(15D, refunded.RefundAmt)
        ' The week ending 9 May 2021 began Monday 3 May, which is 17 weeks after 4 January, so
        ' this is week 2118.
        Assert.Equal(clsYearWeekDates.GetYWFromDate(#5/9/2021#), paid.WeekNumber)
        ' The full name is written surname first, then first name.
        Assert.Equal("Kid Eve", paid.ChildFullName)
    End Sub
End Class
