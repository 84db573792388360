' Prepares a database for a new owner. One button clears a fixed list of tables through the shared
' `Vars.gblDBConnector`, runs the data-structure update dialog and then reports completion.
' Another button regenerates identifiers. `ResetGuids` opens its own OleDb connection from
' `gblConnectionString` and gives the centre a new GUID in every listed table. It then walks
' families, children, sessions and classifications in that order, gives each row a fresh GUID and
' rewrites the referencing columns before the row's own key. Both paths need the globals from
' `modPublicVars` to be set up before the form is used.
Imports System.Data.OleDb
Imports EVNEFEN.modPublicVars

Public Class frmNewOwner

    Private Sub frmNewOwner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub butClearData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClearData.Click
    
        ' Disabled first so a second click cannot start the deletions again while the handler
        ' runs; nothing in this handler re-enables it, so it stays disabled for the life of this
        ' form instance.
        butClearData.Enabled = False

        '---------------------------------------------------------------------------------- 
        '-----------------Delete the following tables:------------------------------------
        '----------------------------------------------------------------------------------
        Vars.gblDBConnector.DeleteTable("AbsencePeriods")
        ' Each call hands one table name to the connector, one after another with no check between
        ' calls, so the effect of a failure part way through depends on `DeleteTable` itself.
        ' Families, Children, Sessions, Classifications and CentreDetails are not in this list,
        ' and those are the tables `ResetGuids` rekeys.
        Vars.gblDBConnector.DeleteTable("AbsencesFOC")
        Vars.gblDBConnector.DeleteTable("AccountSummary")
        Vars.gblDBConnector.DeleteTable("AccountTransactions")
        Vars.gblDBConnector.DeleteTable("Approvals_Centre")
        Vars.gblDBConnector.DeleteTable("Approvals_FeesDetails")
        Vars.gblDBConnector.DeleteTable("Approvals_FeesHeader")
        Vars.gblDBConnector.DeleteTable("Approvals_Users")
        Vars.gblDBConnector.DeleteTable("BondRegister")
        Vars.gblDBConnector.DeleteTable("Bonds")
        Vars.gblDBConnector.DeleteTable("BondsDeleted")
        Vars.gblDBConnector.DeleteTable("Bookings")
        Vars.gblDBConnector.DeleteTable("BookingDetails")
        Vars.gblDBConnector.DeleteTable("BulkCCBListing")
        Vars.gblDBConnector.DeleteTable("CCBSummary")
        Vars.gblDBConnector.DeleteTable("CCMSAttendance")
        Vars.gblDBConnector.DeleteTable("CCMSEnrolments")
        Vars.gblDBConnector.DeleteTable("CCMSErrors")
        Vars.gblDBConnector.DeleteTable("CCMSJFA")
        Vars.gblDBConnector.DeleteTable("CCMSMessages")
        Vars.gblDBConnector.DeleteTable("CCMSPayments")
        Vars.gblDBConnector.DeleteTable("CCMSSessions")
        Vars.gblDBConnector.DeleteTable("CCSEnrolmentAdvances")
        Vars.gblDBConnector.DeleteTable("CCSEnrolments")
        Vars.gblDBConnector.DeleteTable("CCSEnrolmentSessions")
        Vars.gblDBConnector.DeleteTable("CCSEnrolmentStatus")
        Vars.gblDBConnector.DeleteTable("CCSPayments")
        Vars.gblDBConnector.DeleteTable("CCSPersonalRole")
        Vars.gblDBConnector.DeleteTable("CCSPersonalWWCC")
        Vars.gblDBConnector.DeleteTable("CCSSessionOfCareAttendance")
        Vars.gblDBConnector.DeleteTable("CCSSessionOfCareOtherSubsidy")
        Vars.gblDBConnector.DeleteTable("CCSSessionReportChangeReason")
        Vars.gblDBConnector.DeleteTable("CCSSessionReportHeader")
        Vars.gblDBConnector.DeleteTable("CCSSessionReportReasons")
        Vars.gblDBConnector.DeleteTable("CCSSessionReportSessionOfCare")
        Vars.gblDBConnector.DeleteTable("CCSSessionReportStatus")
        Vars.gblDBConnector.DeleteTable("DeletedReceipts")
        Vars.gblDBConnector.DeleteTable("DeletedRefunds")
        Vars.gblDBConnector.DeleteTable("DepositDetails")
        Vars.gblDBConnector.DeleteTable("Deposits")
        Vars.gblDBConnector.DeleteTable("EntitlementAdjustments")
        Vars.gblDBConnector.DeleteTable("EziDebitTransactions")
        Vars.gblDBConnector.DeleteTable("EziPayment")
        Vars.gblDBConnector.DeleteTable("GovDetails")
        Vars.gblDBConnector.DeleteTable("ISCase")
        Vars.gblDBConnector.DeleteTable("ISCaseClaim")
        Vars.gblDBConnector.DeleteTable("ISCaseHours")
        Vars.gblDBConnector.DeleteTable("ISCasePaymentType")
        Vars.gblDBConnector.DeleteTable("KMMessages")
        Vars.gblDBConnector.DeleteTable("KMOasisAttendances")
        Vars.gblDBConnector.DeleteTable("KMOasisImported")
        Vars.gblDBConnector.DeleteTable("ListFamily")
        Vars.gblDBConnector.DeleteTable("LodgementDetails")
        Vars.gblDBConnector.DeleteTable("LogFile")
        Vars.gblDBConnector.DeleteTable("MyChildDetails")
        Vars.gblDBConnector.DeleteTable("MyChildFeeDetails")
        Vars.gblDBConnector.DeleteTable("MyChildOperationalDetails")
        Vars.gblDBConnector.DeleteTable("MyChildVacancies")
        Vars.gblDBConnector.DeleteTable("Receipt")
        Vars.gblDBConnector.DeleteTable("ReceiptAllocations")
        Vars.gblDBConnector.DeleteTable("Refunds")
        Vars.gblDBConnector.DeleteTable("Reminders")
        Vars.gblDBConnector.DeleteTable("ReportSelection")
        Vars.gblDBConnector.DeleteTable("SignOnHeadings")
        Vars.gblDBConnector.DeleteTable("Sustainability")
        Vars.gblDBConnector.DeleteTable("Terms")
        Vars.gblDBConnector.DeleteTable("User")
        Vars.gblDBConnector.DeleteTable("UserDetails")
        Vars.gblDBConnector.DeleteTable("Transactions")

        '=================================================================================

        My.Forms.frmUpdateDataStructure.ShowDialog()
        ' `ShowDialog` blocks until the update form closes. Disposing the `My.Forms` default
        ' instance means the next access to `frmUpdateDataStructure` builds a fresh form instead
        ' of reusing a disposed one.
        My.Forms.frmUpdateDataStructure.Dispose()

        ' Reached once the dialog has closed, whatever happened inside it.
        MsgBox("Update Complete")
    End Sub
    ''' <summary>
    ''' Rekeys the centre, then families, children, sessions and classifications. Every statement
    ''' goes through one command on one connection. For each old key, the dependent tables are
    ''' updated while they still hold the old value, and the owning table's key is changed last.
    ''' </summary>
    Private Sub ResetGuids()

        Dim adoCommand As New OleDbCommand
        Dim conn As New OleDbConnection(gblConnectionString)
        conn.Open()
        ' This connection is opened once and reused by every `ExecuteNonQuery` below; it is closed
        ' only after the last loop.
        adoCommand.Connection = conn

        Dim DT1 As DataTable

        Dim DT2 As DataTable
     
        Dim DT4 As DataTable


        ' A new random GUID string; the same value is written to every table in the centre block
        ' below.
        Dim NewCentreGuid As String = System.Guid.NewGuid.ToString

        Dim str As Object = Vars.gblDBConnector.GetSQLValue("Select CentreDetailsGUID From CentreDetails ")

        ' OleDb binds `?` placeholders by position, not by name, so `@CentreGuid` is just the
        ' first parameter. Clearing first keeps parameters left from an earlier use out of the
        ' binding.
        adoCommand.Parameters.Clear()
        adoCommand.Parameters.AddWithValue("@CentreGuid", NewCentreGuid)

        ' With no `Where` clause, every row of CentreDetails and of each table below gets the new
        ' centre GUID, whatever value it held before.
        adoCommand.CommandText = "Update CentreDetails Set CentreDetailsGUID = ?"
        adoCommand.ExecuteNonQuery()
        ' Keeps the in-memory centre GUID equal to the database value for the rest of the running
        ' program.
        clsCentreDetails.CentreGUID = NewCentreGuid
        adoCommand.CommandText = "Update Families Set CentreGuid = ?"
        adoCommand.ExecuteNonQuery()
        adoCommand.CommandText = "Update Children Set CentreGuid = ?"
        adoCommand.ExecuteNonQuery()
        adoCommand.CommandText = "Update Classifications Set CentreGuid = ?"
        adoCommand.ExecuteNonQuery()
        adoCommand.CommandText = "Update Sessions Set CentreGuid = ?"
        adoCommand.ExecuteNonQuery()
        adoCommand.CommandText = "Update AccountSummary Set CentreGuid = ?"
        adoCommand.ExecuteNonQuery()
        adoCommand.CommandText = "Update AccountTransactions Set CentreGuid = ?"
        adoCommand.ExecuteNonQuery()
        adoCommand.CommandText = "Update CCSEnrolments Set CentreGuid = ?"
        adoCommand.ExecuteNonQuery()

        '-----------------------------------------------------------------------------------------------------------------
        DT1 = Vars.gblDBConnector.GetDataTable("Select FamilyGUID From Families ")


        ' For each family, the two parameters are set once and shared by all eight statements: the
        ' first `?` takes the new GUID and the second the old. For example, old A and new B turn
        ' every `FamilyGuid` A into B in Children, AccountSummary and the others, and finally in
        ' Families itself.
        For Each sdsERow As DataRow In DT1.Rows

            ' Read as `Object` straight from the row and passed to the parameter unchanged.
            Dim OLDFamilyGuid = sdsERow("FamilyGUID")

            Dim NewFamilyGuid As String = System.Guid.NewGuid.ToString

            adoCommand.Parameters.Clear()
            adoCommand.Parameters.AddWithValue("@NewGuid", NewFamilyGuid)
            adoCommand.Parameters.AddWithValue("@OldGuid", OLDFamilyGuid)

            adoCommand.CommandText = "Update Children Set FamilyGuid = ?  Where FamilyGuid = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update AccountSummary Set FamilyGuid = ?  Where FamilyGuid = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update AccountTransactions Set FamilyGuid = ?  Where FamilyGuid = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update Receipt Set FamilyGuid = ?  Where FamilyGuid = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update Refunds Set FamilyGuid = ?  Where FamilyGuid = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update EziDebitTransactions Set FamilyGuid = ?  Where FamilyGuid = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update FamilyPaymentGateway Set FamilyGuid = ?  Where FamilyGuid = ?"
            adoCommand.ExecuteNonQuery()
            ' Families is updated last, so the old key is still present in it while the dependent
            ' tables are matched.
            adoCommand.CommandText = "Update Families Set FamilyGuid = ?  Where FamilyGuid = ?"
            adoCommand.ExecuteNonQuery()

        Next

        '-----------------------------------------------------------------------------------------------------------------
        DT2 = Vars.gblDBConnector.GetDataTable("Select ChildrenGUID From Children ")


        ' Children were already moved to their new family GUIDs above. Only the child key and the
        ' columns that refer to it change here, and the Children row itself is changed last.
        For Each sdsERow As DataRow In DT2.Rows

            Dim OLDChildGuid = sdsERow("ChildrenGUID")

            Dim NewChildGuid As String = System.Guid.NewGuid.ToString

            adoCommand.Parameters.Clear()
            adoCommand.Parameters.AddWithValue("@NewGuid", NewChildGuid)
            adoCommand.Parameters.AddWithValue("@OldGuid", OLDChildGuid)

            adoCommand.CommandText = "Update CCSEnrolments Set ChildGuid = ?  Where ChildGuid = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update CCSEnrolmentSessions Set ChildGuid = ?  Where ChildGuid = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update AccountSummary Set ChildGuid = ?  Where ChildGuid = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update AccountTransactions Set ChildGuid = ?  Where ChildGuid = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update BookingsTemplate Set ChildGuid = ?  Where ChildGuid = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update EziDebitTransactions Set ChildGuid = ?  Where ChildGuid = ?"
            adoCommand.ExecuteNonQuery()

            ' The Children key column is `ChildrenGUID`, while the dependent tables use
            ' `ChildGuid`.
            adoCommand.CommandText = "Update Children Set ChildrenGUID = ?  Where ChildrenGUID = ?"
            adoCommand.ExecuteNonQuery()

        Next

        '-----------------------------------------------------------------------------------------------------------------
        DT4 = Vars.gblDBConnector.GetDataTable("Select SessionsGUID From Sessions ")


        ' Same pattern for sessions: dependent references first, then the session's own key.
        For Each sdsERow As DataRow In DT4.Rows

            Dim OLDSessionGuid = sdsERow("SessionsGUID")

            Dim NewSessionGuid As String = System.Guid.NewGuid.ToString

            adoCommand.Parameters.Clear()
            adoCommand.Parameters.AddWithValue("@NewGuid", NewSessionGuid)
            adoCommand.Parameters.AddWithValue("@OldGuid", OLDSessionGuid)

            ' In this pass `AccountTransactions.EntryGuid` is matched against session GUIDs. The
            ' classification pass below matches the same column against classification GUIDs.
            adoCommand.CommandText = "Update AccountTransactions Set EntryGuid = ?  Where EntryGuid = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update BookingsTemplate Set SessionGUID = ?  Where SessionGUID = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update CCSEnrolmentSessions Set SessionsGUID = ?  Where SessionsGUID = ?"
            adoCommand.ExecuteNonQuery()

            adoCommand.CommandText = "Update Sessions Set SessionsGuid = ?  Where SessionsGuid = ?"
            adoCommand.ExecuteNonQuery()
        Next
        '-----------------------------------------------------------------------------------------------------------------
        DT1 = Vars.gblDBConnector.GetDataTable("Select ClassificationsGuid From Classifications ")


        ' `DT1` is reused for the classification list. The query names `ClassificationsGuid` and
        ' the row is read with `ClassificationsGUID`; `DataRow` column lookup falls back to a
        ' case-insensitive match, so both refer to the same column.
        For Each sdsERow As DataRow In DT1.Rows


            ' The variable names say session, but they hold classification GUIDs for this loop.
            Dim OLDSessionGuid = sdsERow("ClassificationsGUID")

            Dim NewSessionGuid As String = System.Guid.NewGuid.ToString

            adoCommand.Parameters.Clear()
            adoCommand.Parameters.AddWithValue("@NewGuid", NewSessionGuid)
            adoCommand.Parameters.AddWithValue("@OldGuid", OLDSessionGuid)

            ' Sessions were rekeyed above, but their `ClassGUID` still holds the old
            ' classification value at this point, so it is matched here.
            adoCommand.CommandText = "Update Sessions Set ClassGUID = ?  Where ClassGUID = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update AccountTransactions Set EntryGuid = ?  Where EntryGuid = ?"
            adoCommand.ExecuteNonQuery()
            ' The same classification GUID is also matched against the guardian and partner suburb
            ' columns in Families and the suburb column in CentreDetails. Classification rows used
            ' as suburbs therefore keep their links after rekeying.
            adoCommand.CommandText = "Update Families Set GuardiansSuburbGuid = ?  Where GuardiansSuburbGuid = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update Families Set PartnersSuburbGuid = ?  Where PartnersSuburbGuid = ?"
            adoCommand.ExecuteNonQuery()
            adoCommand.CommandText = "Update CentreDetails Set SuburbGuid = ?  Where SuburbGuid = ?"
            adoCommand.ExecuteNonQuery()

            ' Changed last, as with the other tables, so every reference above could still find
            ' the old value.
            adoCommand.CommandText = "Update Classifications Set ClassificationsGUID = ?  Where ClassificationsGUID = ?"
            adoCommand.ExecuteNonQuery()
        Next
        '----------------------------------------------------------------------------------------------------------------

        conn.Close()

    End Sub
    Private Sub ResetChildren()


    End Sub
    Private Sub ResetClassifications()


    End Sub
    Private Sub ResetSessions()


    End Sub
  
    ''' <summary>
    ''' Runs the whole rekeying directly on the UI thread, with no confirmation step before it.
    ''' </summary>
    Private Sub butResetGuids_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butResetGuids.Click
        ResetGuids()
    End Sub
End Class
