' Fills in missing identifiers in the Access data and deletes obsolete data for this cleanup form.
' The load handler sets which controls each login sees, the checkbox dependency map and the UI
' dispatcher. Later steps rely on that dispatcher and map. ExecuteStep runs one step and lets the
' user abort, retry or ignore a failure. Progress from the transaction GUID routine is marshalled
' back onto the UI thread through the captured dispatcher.
Imports System.Data.OleDb
Imports KindyManager.Services

Partial Public Class frmFileCleanup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True only when the centre's SpecialFlag equals exactly 10001; any other value gives False.
    ''' </summary>
    Public ReadOnly Property IsNewCentre As Boolean
        Get
            Return clsCentreDetails.SpecialFlag = 10001
        End Get
    End Property

    Private Sub frmFileCleanup_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' The demo data button appears only for the login ID "1001", compared as a string.
        butCreateDemoData.Visible = clsCentreDetails.KMLoginUserID = "1001"
        ' Only a support (super user) login shows this button.
        btnDeleteAllThePayments.Visible = clsCentreDetails.IsSuperUser

        txtRemovePaymentForYW.Text = clsCentreDetails.CentreYearWeek

        ' Any login without support rights hides this tab for the session.
        If Not clsCentreDetails.IsSuperUser Then
            TabControl1.TabPages.Remove(tpSuperCoolTab)
        End If

        ' Clearing first lets the load handler run again without Add throwing on a duplicate
        ' checkbox key.
        dicCheckboxRequirements.Clear()
        dicCheckboxRequirements.Add(chkChildren, {chkFamilies})
        dicCheckboxRequirements.Add(chkReceipts, {chkFamilies})
        dicCheckboxRequirements.Add(chkRefunds, {chkFamilies})
        dicCheckboxRequirements.Add(chkSessions, {chkClassifications})
        dicCheckboxRequirements.Add(chkBookingsTemple, {chkTransactions})

        ' Captured on the thread running the load handler, so
        ' HandleTransactionsProgressStatusChanged can post updates back here from another thread.
        uiDispatcher = Windows.Threading.Dispatcher.CurrentDispatcher

        If Not clsCentreDetails.IsSuperUser Then
            TabControl1.TabPages.Remove(TabPageCompareWithBackup)
        End If

        ' Set the generated year week 
        txtYearWeek.Text = clsYearWeekDates.getYearWeekNumber(Date.Now, 0)
    End Sub

    ''' <summary>
    ''' Checking a box also checks each box it depends on, for example chkSessions checks
    ''' chkClassifications. Each forced check raises this handler again, so dependencies cascade.
    ''' Unchecking never clears anything.
    ''' </summary>
    Private Sub CheckboxCheckRequirements(sender As Object, e As EventArgs) Handles chkChildren.CheckedChanged, chkTransactions.CheckedChanged, chkReceipts.CheckedChanged, chkFamilies.CheckedChanged, chkClassifications.CheckedChanged, chkSessions.CheckedChanged, chkRefunds.CheckedChanged, chkBookingsTemple.CheckedChanged, chkBookings.CheckedChanged
        Dim originalCheckbox As CheckBox = CType(sender, CheckBox)
        If originalCheckbox.Checked Then
            If dicCheckboxRequirements.ContainsKey(originalCheckbox) Then
                For Each requiredCheckbox In dicCheckboxRequirements(originalCheckbox)
                    requiredCheckbox.Checked = originalCheckbox.Checked
                Next
            End If

            txtYearWeek.Visible = chkTransactions.Checked
        End If
    End Sub

    ''' <summary>
    ''' Returns whether the caller should go on. Abort gives False, while Ignore or any other result
    ''' gives True. Retry calls itself again with the same action, so every repeated failure adds
    ''' one level of recursion.
    ''' </summary>
    Private Function ExecuteStep(action As Action, stepName As String) As Boolean
        Dim oKeepExecuting As Boolean = True

        Try
            action.Invoke()
        Catch ex As Exception
            Dim strErrorMessage As String = String.Format("Opps, fail to execute the step {0}.{2}Error Message: {1}", stepName, ex.Message, Environment.NewLine)
            Select Case MessageBox.Show(Me, strErrorMessage, "Error message", MessageBoxButtons.AbortRetryIgnore)
                Case DialogResult.Abort
                    oKeepExecuting = False
                Case DialogResult.Ignore
                    oKeepExecuting = True
                Case DialogResult.Retry
                    oKeepExecuting = ExecuteStep(action, stepName)
                Case Else
                    oKeepExecuting = True
            End Select
        End Try

        Return oKeepExecuting
    End Function

    ''' <summary>
    ''' String.Format turns a Nothing result from an empty CentreDetails table into an empty string,
    ''' so this never returns Nothing.
    ''' </summary>
    Private Function GetCentreGuid() As String
        Dim strQuery As String = "Select top 1 CentreDetailsGuid From CentreDetails Where CentreDetailsGuid is not null"

        Using gblCon As OleDbConnection = New OleDbConnection(gblConnectionString)
            gblCon.Open()
            Using Cmd As OleDbCommand = gblCon.CreateCommand
                Cmd.CommandText = strQuery
                Return String.Format("{0}", Cmd.ExecuteScalar())
            End Using
        End Using
    End Function

#Region "Remove old Access data"
    ''' <summary>
    ''' These tables are no longer used in the live system, but due to the large amount of space they take up in the access database
    '''  they are causing space issues.  These tables are no longer backed up or updated.  
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RemoveCCBData()
        ' first the receipts
        gblDBConnector.ExecuteNonQuery("Delete From Receipt Where YearWeek < '1827'")
        gblDBConnector.ExecuteNonQuery("Delete From Refunds Where YearWeek < '1827'")

        gblDBConnector.DeleteTable("LogFile")

        gblDBConnector.DeleteTable("CCBSummary")

        ' then delete the transactions
        gblDBConnector.DeleteTable("Transactions")
    End Sub
#End Region

    ''' <summary>
    ''' Dispatcher.Invoke is synchronous, so the reporting thread waits until the display has been
    ''' updated.
    ''' </summary>
    Public Sub HandleTransactionsProgressStatusChanged(progressStatus As ProgressStatus)
        uiDispatcher.Invoke(Sub() UpdateStatusDisplay(progressStatus))
    End Sub

    Public Sub CheckTransactions()
        ' The year week typed in txtYearWeek is passed through unchanged, with Nothing as the
        ' first argument.
        Call modFileCleanupRoutines.UpdateTransactionsGuids(Nothing, txtYearWeek.Text, AddressOf HandleTransactionsProgressStatusChanged)
    End Sub

    ''' <summary>
    ''' Add a Family Guid and Centre Guid to any new families
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CheckFamilies(Optional CalledFromOutside As Boolean = False)


        ' Access treats a NULL and a zero-length GUID as missing in the same way: IIf maps NULL to
        ' length 0, so a row is selected if either GUID has length 0.
        Dim strFamilies As String = "Select * From Families Where IIf(FamilyGuid Is null, 0, Len(FamilyGuid)) = 0 Or IIf(CentreGuid Is null, 0, Len(CentreGuid)) = 0 Order by GuardiansSurname, GuardiansFirstName "
        Dim dsFamilies As New DataSet

        Using gblCon As OleDbConnection = New OleDbConnection(gblConnectionString)
            gblCon.Open()
            Using oDaFamilies As OleDbDataAdapter = New OleDbDataAdapter(strFamilies, gblCon)
                ' The builder derives the UPDATE command from this SELECT, and the adapter's
                ' Update call below needs it. It only works if the selected rows carry a primary
                ' key.
                Dim oCB As OleDbCommandBuilder = New OleDbCommandBuilder(oDaFamilies)
                oDaFamilies.Fill(dsFamilies, "Families")


                If CalledFromOutside = False Then
                    pgbFamilies.Maximum = dsFamilies.Tables("Families").Rows.Count
                    pgbFamilies.Value = 0
                End If


                For Each drFamily As DataRow In dsFamilies.Tables("Families").Rows
                    If dbNullCheck(drFamily("FamilyGuid")) = "" Then
                        ' An existing FamilyGuid is kept, but CentreGuid is overwritten on every
                        ' selected row, even rows selected only because FamilyGuid was missing.
                        drFamily("FamilyGuid") = Guid.NewGuid
                    End If

                    drFamily("CentreGuid") = clsCentreDetails.CentreGUID

                    If CalledFromOutside = False Then
                        pgbFamilies.Value += 1
                        lblFamilyName.Text = Trim(dbNullCheck(drFamily("GuardiansSurname"))) + "  " + Trim(dbNullCheck(drFamily("GuardiansFirstName")))
                    End If

                    ' Lets the form repaint between rows, so the progress bar and name label stay
                    ' live during a long loop.
                    Application.DoEvents()
                Next
                ' All changed rows are written back in one call, so no row is saved if the loop
                ' throws first.
                oDaFamilies.Update(dsFamilies, "Families")
            End Using
        End Using
        ' These run even when CalledFromOutside is True, which sets the label to "Complete" and
        ' fills the bar.
        lblFamilyName.Text = "Complete"
        pgbFamilies.Value = pgbFamilies.Maximum

    End Sub

End Class
