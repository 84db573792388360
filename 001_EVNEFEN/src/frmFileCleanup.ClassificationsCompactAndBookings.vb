' Brings the database's classification and booking data up to a GUID-linked form, then compacts
' the Access file. CheckClassifications gives classifications missing a GUID a new one, then
' copies each classification's GUID onto related rows that still hold only its numeric ID. It also
' fills child GUIDs on immunisation, transport and bond rows.
' TransferOldBookingTemplate2NewBookingTemplate builds BookingsTemplate rows from Bookings.
' CheckBookings copies TypeOfCare onto fee transactions by joining through Sessions.ClassGUID,
' which CheckClassifications fills in, so sessions still lacking that GUID go unmatched. All four
' share gblDBConnector, gblConnectionString and this form's progress bars and labels.
Imports System.IO
Imports System.Data.OleDb
Imports Janus.Windows.GridEX
Imports VALLANOR.CCS.Client
Imports JRO
Imports CCSServiceProxy
Imports EVNEFEN.clsPayFile
Imports EVNEFEN.frmMsgBox
Imports System.Net.Http
Imports KindyManager.Services
Imports System.Net.Http.Formatting
Imports KM.Common
Imports System.Data.SqlClient
Imports EVNEFEN.frmFileUpgrade

Partial Public Class frmFileCleanup
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Works in two phases: first it writes missing GUIDs onto Classifications rows, then it walks
    ''' every classification and stamps its GUID onto related rows by TypeID. The progress bar is
    ''' used as a fixed step scale of 0 to 20 rather than a row count.
    ''' </summary>
    Sub CheckClassifications()
        ' Get all the Classifications where ClassificationsGuid is null and allocate a new Guid
        gblDBConnector.ExecuteNonQuery("Delete From Classifications Where TypeID is null ")
        Dim lvSQL As String
        ' Each IIf turns a null into length 0, so null and empty text both count as missing; a row
        ' is picked if either GUID is missing.
        lvSQL = "Select * From Classifications where IIf(ClassificationsGuid is null, 0, len(ClassificationsGuid)) = 0 or
                                            IIf(CentreGuid is null, 0, len(CentreGuid)) = 0"


        Dim ClassificationsTable As New DataSet

        Using cn = New OleDbConnection(gblConnectionString)
            cn.Open()
            Using da = New OleDbDataAdapter(lvSQL, cn)
                ' The command builder produces the UPDATE that da.Update needs from this Select *;
                ' without it the edited rows could not be written back.
                Dim cb = New OleDbCommandBuilder(da)
                da.Fill(ClassificationsTable, "Classifications")
                pgbClassifications.Maximum = ClassificationsTable.Tables("Classifications").Rows.Count
                pgbClassifications.Value = 0

                For Each ClassificationRow As DataRow In ClassificationsTable.Tables("Classifications").Rows
                    ' Interpolating the value turns DBNull into empty text, so null and "" both
                    ' get a new GUID, while an existing GUID is kept.
                    If String.IsNullOrEmpty($"{ClassificationRow("ClassificationsGuid")}") Then
                        ClassificationRow("ClassificationsGuid") = Guid.NewGuid
                    End If
                    ' Every selected row gets the current centre's GUID, including rows picked
                    ' only because their ClassificationsGuid was empty.
                    ClassificationRow("CentreGuid") = clsCentreDetails.CentreGUID
                    Me.pgbClassifications.Value += 1
                    lblClassifications.Text = dbNullCheck(ClassificationRow("Name"))
                    ' DoEvents lets the label and progress bar repaint during the loop, and also
                    ' lets other queued UI events run.
                    Application.DoEvents()

                Next
                ' The edits stay in memory until this single Update after the loop.
                da.Update(ClassificationsTable, "Classifications")
            End Using
        End Using

        'Get a table of the Classifications for the new Guids we have allocated.
        pgbClassifications.Maximum = 10
        Application.DoEvents()
        ' All classifications are re-read, not just the ones given GUIDs above, so related rows of
        ' older classifications are also filled in.
        Dim ClassificationsTableList = gblDBConnector.GetDataTable("Select * From Classifications Order By TypeID ")
        Dim ClassID As Long = 0
        Dim ClassGUID As String = ""

        pgbClassifications.Maximum = 20
        Application.DoEvents()

        ' Update the Related Table
        Dim ChildrenTable As DataTable = gblDBConnector.GetDataTable("Select top 1 * From Children ")
        ' Column lists are probed once from one-row reads, so the updates below run only where the
        ' gate column is found.
        Dim ReligionPropertyExists = ChildrenTable.Columns.IndexOf("ReligionID") > 0
        Dim WaitListPriorityPropertyExists = ChildrenTable.Columns.IndexOf("WaitListPriority") > 0
        Dim RefundTypePropertyExists = gblDBConnector.GetDataTable("Select top 1 * From Refunds ").Columns.IndexOf("RefundType") > 0

        Dim SuburbPropertyExists = ChildrenTable.Columns.IndexOf("SuburbID") > 0

        Dim ImmunisationsTable As DataTable = gblDBConnector.GetDataTable("Select top 1 * From Child_Immunisations ")
        Dim ImmunisationsPropertyExists = ImmunisationsTable.Columns.IndexOf("ChildID") > 0

        Dim SchoolsTable As DataTable = gblDBConnector.GetDataTable("Select top 1 * From SchoolTransport ")
        Dim SchoolChildPropertyExists = SchoolsTable.Columns.IndexOf("ChildID") > 0

        Dim BondsTable As DataTable = gblDBConnector.GetDataTable("Select top 1 * From Bonds ")
        Dim BondsPropertyExists = BondsTable.Columns.IndexOf("ChildID") > 0

        For Each clType As DataRow In ClassificationsTableList.Rows
            ClassID = CLng(clType("ID"))
            ClassGUID = CStr(clType("ClassificationsGuid"))
            ' Each active branch sets the GUID only on rows whose numeric key equals ClassID and
            ' whose GUID column is still null or empty, so a second run leaves rows that are
            ' already set alone. Empty branches, and a few that only move the progress bar, change
            ' no data.
            Select Case clType("TypeID")

                Case TypeOfClassification.ClassType
                    ' Sessions are skipped entirely when IsNewCentre is set.
                    If Not IsNewCentre Then
                        lblClassifications.Text = "Sessions Type"
                        pgbClassifications.Value = 1
                        ' For example, classification ID 5 with GUID G sets ClassGuid = G on every
                        ' session with ClassID 5 whose ClassGuid is empty.
                        gblDBConnector.ExecuteNonQuery($"Update Sessions Set ClassGuid = '{ClassGUID}' Where ClassID = {ClassID} And IIf(ClassGuid is null, 0, len(ClassGuid)) = 0")
                        Application.DoEvents()
                    End If

                Case TypeOfClassification.ReligionType
                    If ReligionPropertyExists Then
                        pgbClassifications.Value = 2
                        lblClassifications.Text = "Religion Type"
                        gblDBConnector.ExecuteNonQuery($"Update Children Set ReligionGuid = '{ClassGUID}' Where ReligionID = {ClassID} And IIf(ReligionGuid is null, 0, len(ReligionGuid)) = 0")

                    End If
                    Application.DoEvents()

                Case TypeOfClassification.PaymentType
                    pgbClassifications.Value = 3
                    lblClassifications.Text = "Payment Type"
                    gblDBConnector.ExecuteNonQuery($"Update Receipt Set PaymentTypeGuid = '{ClassGUID}' Where PaymentType = {ClassID} And IIf(PaymentTypeGuid is null, 0, len(PaymentTypeGuid)) = 0")
                    Application.DoEvents()

                Case TypeOfClassification.SurchargeType
                    pgbClassifications.Value = 4
                    lblClassifications.Text = "Surcharge Type"
                    Application.DoEvents()

                Case TypeOfClassification.BookingCategoryType

                Case TypeOfClassification.SubsidyType

                Case TypeOfClassification.BankNameType

                Case TypeOfClassification.AbsencesType

                Case TypeOfClassification.SchoolsType
                    pgbClassifications.Value = 9
                    lblClassifications.Text = "School Transport"
                    Application.DoEvents()

                Case TypeOfClassification.WaitingListPriorityType
                    If WaitListPriorityPropertyExists Then
                        pgbClassifications.Value = 10
                        lblClassifications.Text = "Waiting List Type"
                        gblDBConnector.ExecuteNonQuery("Update Children Set WaitListPriorityGuid = '" & ClassGUID & "'  Where WaitListPriority = " & ClassID & " And IIf(WaitListPriorityGuid is null, 0, len(WaitListPriorityGuid)) = 0")

                    End If
                    Application.DoEvents()

                Case TypeOfClassification.ExcursionType
                    pgbClassifications.Value = 11
                    lblClassifications.Text = "Excursion Type"
                    Application.DoEvents()

                Case TypeOfClassification.SurchargeCreditType
                    pgbClassifications.Value = 12
                    lblClassifications.Text = "Surcharge Type"
                    Application.DoEvents()

                Case TypeOfClassification.PaymentRefundType
                    If RefundTypePropertyExists Then
                        pgbClassifications.Value = 13
                        lblClassifications.Text = "Refund Type"
                        gblDBConnector.ExecuteNonQuery("Update Refunds        Set RefundTypeGuid =  '" & ClassGUID & "' Where RefundType  = " & ClassID & " And IIf(RefundTypeGuid is null, 0, len(RefundTypeGuid)) = 0")
                    End If
                    Application.DoEvents()

                Case TypeOfClassification.SuburbNamesType
                    ' The gate checks Children.SuburbID, but the updates below touch Families and
                    ' CentreDetails, each matched by its own suburb ID column.
                    If SuburbPropertyExists Then
                        pgbClassifications.Value = 14
                        lblClassifications.Text = "Suburbs"
                        Application.DoEvents()
                        gblDBConnector.ExecuteNonQuery("Update Families      Set GuardiansSuburbGuid = '" & ClassGUID & "'  Where GuardiansSuburbID = " & ClassID & " And IIf(GuardiansSuburbGuid is null, 0, len(GuardiansSuburbGuid)) = 0")
                        gblDBConnector.ExecuteNonQuery("Update Families      Set PartnersSuburbGuid  = '" & ClassGUID & "'  Where PartnersSuburbID  = " & ClassID & " And IIf(PartnersSuburbGuid is null, 0, len(PartnersSuburbGuid)) = 0")
                        gblDBConnector.ExecuteNonQuery("Update CentreDetails Set SuburbGuid          = '" & ClassGUID & "'  Where SuburbID          = " & ClassID & " And IIf(SuburbGuid is null, 0, len(SuburbGuid)) = 0")

                        Application.DoEvents()
                    End If

                Case TypeOfClassification.ImmunisationType
                    If ImmunisationsPropertyExists Then
                        pgbClassifications.Value = 15
                        lblClassifications.Text = "Immunisation Type"
                        Application.DoEvents()
                        gblDBConnector.ExecuteNonQuery("Update Child_Immunisations Set ClassificationGuid = '" & ClassGUID & "'  Where ClassificationID  = " & ClassID & " And IIf(ClassificationGuid is null, 0, len(ClassificationGuid)) = 0")
                        Application.DoEvents()
                        ' Runs once for each immunisation-type classification. After the first
                        ' pass ChildGuid is no longer null, so later passes find no rows.
                        Dim dtI = gblDBConnector.GetDataTable(" SELECT DISTINCT Child_Immunisations.ChildID, Children.ChildrenGUID  FROM Children INNER JOIN Child_Immunisations ON Children.ID = Child_Immunisations.ChildID  Where ChildID > 0  And Children.ChildrenGUID > ''  And Child_Immunisations.ChildGuid is null")
                        For Each Immun As DataRow In dtI.Rows
                            gblDBConnector.ExecuteNonQuery("Update Child_Immunisations Set ChildGuid = '" & Immun("ChildrenGUID") & "' Where ChildID = " & Immun("ChildID"))
                        Next

                    End If

                Case TypeOfClassification.AgeGroupType

                Case TypeOfClassification.BondType

                Case TypeOfClassification.BondRefundType

                Case TypeOfClassification.BusRunType

            End Select
        Next
        ' The child-GUID fill for SchoolTransport and Bonds runs once, after the classification
        ' loop.
        pgbClassifications.Value = 18
        lblClassifications.Text = "SchoolTransport"
        Application.DoEvents()

        If SchoolChildPropertyExists Then
            Using cn = New OleDbConnection(gblConnectionString)
                cn.Open()
                Using da = New OleDbDataAdapter(
                    " SELECT Children.Surname, Children.FirstName, Children.ID, Children.ChildrenGUID, SchoolTransport.ChildGuid  From SchoolTransport INNER Join Children On SchoolTransport.ChildID = Children.ID  Where ((IIf(SchoolTransport.ChildGuid Is Null, 0, Len(SchoolTransport.ChildGuid)) = 0)) ",
                    cn)
                    ' Reuses the same DataSet under a new table name; the adapter only fills here,
                    ' and the writes go through ExecuteNonQuery.
                    da.Fill(ClassificationsTable, "SchoolBookings")
                    ' The first failed update shows the error and stops the remaining transport
                    ' updates, but the method carries on to Bonds.
                    Try
                        For Each schoolBooking As DataRow In ClassificationsTable.Tables("SchoolBookings").Rows
                            ' Each joined row updates every transport row of that ChildID. A child
                            ' with three transport rows is updated three times with the same GUID.
                            gblDBConnector.ExecuteNonQuery("Update SchoolTransport Set ChildGUID = '" & schoolBooking("ChildrenGUID") & "' Where ChildID = " & schoolBooking("ID"))
                        Next
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                End Using
            End Using
        End If

        pgbClassifications.Value = 19
        lblClassifications.Text = "Bonds"
        Application.DoEvents()

        If BondsPropertyExists Then
            Application.DoEvents()
            ' DISTINCT on ChildID with ChildrenGUID gives one update per child, and only for
            ' children that already have a GUID.
            Dim dt = gblDBConnector.GetDataTable(" SELECT DISTINCT Bonds.ChildID, Children.ChildrenGUID  FROM Children INNER JOIN Bonds ON Children.ID = Bonds.ChildID  Where ChildID > 0  And Children.ChildrenGUID > ''  And Bonds.ChildGuid is null")
            For Each bBonds As DataRow In dt.Rows
                gblDBConnector.ExecuteNonQuery("Update Bonds Set ChildGuid = '" & bBonds("ChildrenGUID") & "' Where ChildID = " & bBonds("ChildID"))
            Next
        End If

        pgbClassifications.Value = 20
        lblClassifications.Text = "Complete"
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Compacts the database into a work file, replaces the original with it and removes the work
    ''' file. The steps are nested so each runs only if the one before it succeeded, and the title
    ''' of each error box tells which step failed.
    ''' </summary>
    Private Sub CompactDB()
        Dim Compacter = New JetEngine
        Dim Msg As String = ""
        ' A path that starts with a backslash resolves to the root of the current drive.
        Const KMCompactPath = "\KMCompact"
        If Not Directory.Exists(KMCompactPath) Then
            Try
                Directory.CreateDirectory(KMCompactPath)
            Catch ex As Exception
                MsgBox(ex.Message, Nothing, "Err Compact-01")
                Exit Sub
            End Try
        ElseIf My.Computer.FileSystem.FileExists(KMCompactPath & "\Compact1.accdb") Then
            Try
                ' AllDialogs shows the shell's file-operation dialogs, and SendToRecycleBin keeps
                ' the deleted file recoverable.
                My.Computer.FileSystem.DeleteFile(KMCompactPath & "\Compact1.accdb", FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin)
            Catch ex As Exception
                MsgBox(ex.Message, Nothing, "Err Compact-01b")
                Exit Sub
            End Try
        End If

        Try
            Dim Ace As New Microsoft.Office.Interop.Access.Dao.DBEngineClass
            ' The original file is untouched until this compact succeeds. On failure only
            ' Compact-02 is shown.
            Ace.CompactDatabase(gblXMLDB.DatabaseLocation, KMCompactPath & "\Compact1.accdb")
            Try
                ' The original goes to the Recycle Bin before the copy back. If the copy then
                ' fails (Compact-04), the compacted file stays in the work folder.
                My.Computer.FileSystem.DeleteFile(gblXMLDB.DatabaseLocation, FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin)
                Try
                    My.Computer.FileSystem.CopyFile(KMCompactPath & "\Compact1.accdb", gblXMLDB.DatabaseLocation)
                    Try
                        My.Computer.FileSystem.DeleteFile(KMCompactPath & "\Compact1.accdb", FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin)
                    Catch ex As Exception
                        MsgBox(ex.Message, Nothing, "Err Compact-05")
                    End Try
                Catch ex As Exception
                    MsgBox(ex.Message, Nothing, "Err Compact-04")
                End Try
            Catch ex As Exception
                MsgBox(ex.Message, Nothing, "Err Compact-03")
            End Try
        Catch ex As Exception
            MsgBox(ex.Message, Nothing, "Err Compact-02")
        End Try

        ' Shown on every path that gets this far, including after a failed nested step; only the
        ' two early Exit Subs skip it.
        MsgBox("Update Finished")

    End Sub

    ''' <summary>
    ''' Removes template rows with no child or session GUID, then creates BookingsTemplate rows from
    ''' the Bookings of visible children. A child gets new rows only if it had no template row when
    ''' the method started.
    ''' </summary>
    Private Sub TransferOldBookingTemplate2NewBookingTemplate()
        Dim ClassificationsTable As New DataSet

        gblDBConnector.ExecuteNonQuery("Delete From BookingsTemplate Where IIf(ChildGuid Is null, 0, Len(ChildGuid)) = 0 Or IIf(SessionGuid Is null, 0, Len(SessionGuid)) = 0")

        ' -1 is True for an Access yes/no field, so only visible children are carried over.
        Dim oldTemplates = gblDBConnector.GetDataTable("Select * From Bookings inner join Children On Bookings.ChildGuid=Children.ChildrenGuid where Children.Visible=-1  ")

        Dim newTemplates = gblDBConnector.GetDataTable("Select * From BookingsTemplate")
        ' The lookups run against this copy taken before any rows are added. A child with Monday
        ' and Tuesday bookings and no template therefore gets both rows, while a child with any
        ' existing template row gets none.
        Dim updateDataTable = newTemplates.Copy
        newTemplates.TableName = "BookingsTemplate"

        pgbBookingsTemplate.Maximum = oldTemplates.Rows.Count
        pgbBookingsTemplate.Value = 0

        ' Placing the table in the DataSet lets the Update call below find it by the name
        ' BookingsTemplate.
        ClassificationsTable.Tables.Add(newTemplates)

        For Each oldTemplateRow As DataRow In oldTemplates.Rows
            pgbBookingsTemplate.Increment(1)

            Dim bookingRow =
            (From bookingDt In updateDataTable.Select("ChildGuid = '" & oldTemplateRow("ChildGuid") & "'")).
                    FirstOrDefault

            If bookingRow Is Nothing Then
                Dim bookingInfo = newTemplates.NewRow

                bookingInfo("ModifiedOn") = Date.Now
                bookingInfo("ModifiedBy") = clsCentreDetails.KMLoginFullName
                bookingInfo("BookingsTemplateGUID") = Guid.NewGuid
                bookingInfo("ChildGuid") = oldTemplateRow("ChildGuid")
                bookingInfo("TypeOfCare") = oldTemplateRow("TypeOfCare")
                ' The day number is shifted down by one, so an old DayOfWeekNo of 2 is stored as
                ' 1.
                Dim lvDayOfWeek As Integer = oldTemplateRow("DayOfWeekNo") - 1
                bookingInfo("DayOfWeekNo") = lvDayOfWeek
                bookingInfo("DayDisplayOrder") = oldTemplateRow("DayDisplayOrder")
                bookingInfo("SessionTimeIN") = oldTemplateRow("Arrival")
                bookingInfo("SessionTimeOut") = oldTemplateRow("Departure")
                bookingInfo("SessionType") = oldTemplateRow("SessionType")
                bookingInfo("KFundingScheme") = oldTemplateRow("KFundingScheme")

                bookingInfo("TypeID") = oldTemplateRow("TypeID")
                bookingInfo("SessionGUID") = oldTemplateRow("SessionGUID")
                bookingInfo("PreSchoolHours") = oldTemplateRow("PreSchoolHours")
                bookingInfo("PreSchoolIndicator") = oldTemplateRow("PreSchoolIndicator")

                ' The numeric bus-run ID is turned into that classification's GUID; if the lookup
                ' returns Nothing, BusRunGuid is left unset.
                If NumCheck(oldTemplateRow("BusRunId")) > 0 Then
                    Dim lvBusRun As String = gblDBConnector.GetSQLValue("Select ClassificationsGUID from Classifications where id= " & oldTemplateRow("BusRunId"))
                    If lvBusRun IsNot Nothing Then
                        bookingInfo("BusRunGuid") = lvBusRun
                    End If
                End If

                newTemplates.Rows.Add(bookingInfo)

                ' The counter label only refreshes when a row is actually added, although the bar
                ' advances for every old row.
                lblBookingsTemplate.Text = $"{pgbBookingsTemplate.Value} / {pgbBookingsTemplate.Maximum}"

            End If

        Next
        Dim DBConnection = gblDBConnector.GetDbConnection
        Try
            Dim bookingTemplateDA = gblDBConnector.BuildDataAdapter(DBConnection, "select * from BookingsTemplate", "BookingsTemplate")
            ' Only the rows added in the loop are new in the table, so this Update inserts them
            ' and leaves the existing template rows as they were.
            bookingTemplateDA.Update(ClassificationsTable)
        Finally
            ' Finally closes the connection even if the update throws, and the exception still
            ' reaches the caller.
            DBConnection.Close()
        End Try
        lblBookingsTemplate.Text = "Completed"
    End Sub
    ''' <summary>
    ''' Sets TypeOfCare on transactions to the TypeOfCare of the classification of the session they
    ''' were entered against. Transactions with no matching session keep their value.
    ''' </summary>
    Private Sub CheckBookings()
        pgbBookings.Value = 0
        ' Join path: AccountTransactions.EntryGuid to Sessions.SessionsGUID, then
        ' Sessions.ClassGUID to Classifications.ClassificationsGUID.
        Dim sessionSQL As String = " SELECT AccountTransactions.AccountTransactionsGUID, AccountTransactions.TypeOfCare as BookingsTOC, Classifications.TypeOfCare as ClassTOC " &
                " From Classifications INNER JOIN  " &
                " (AccountTransactions INNER JOIN  " &
                " Sessions ON AccountTransactions.EntryGuid = Sessions.SessionsGUID)  " &
                " ON Classifications.ClassificationsGUID = Sessions.ClassGUID  " &
                " Where EntryType = " & EntryTypes.Fees
        Dim sessionsData As DataTable = gblDBConnector.GetDataTable(sessionSQL)
        Using cn = New OleDbConnection(gblConnectionString),
              da = New OleDbDataAdapter(
                    " SELECT ID, AccountTransactionsGUID, TypeOfCare as BookingsTOC " &
                    " From AccountTransactions " &
                    " Where EntryType = " & 2, cn),
               cb = New OleDbCommandBuilder(da)

            Dim bookingsData As DataSet = New DataSet
            da.Fill(bookingsData, "BookingsTable")

            ' Maximum is one more than the row count, so after the loop the bar stops one step
            ' short of full.
            pgbBookings.Maximum = bookingsData.Tables("BookingsTable").Rows.Count + 1
            pgbBookings.Value = 0

            For Each bookingRow As DataRow In bookingsData.Tables("BookingsTable").Rows
                ' Matching is by GUID text against the pre-read session join; only the first match
                ' is used if a transaction has several.
                Dim sessionRow = (From sessionDt In sessionsData.Select("AccountTransactionsGUID = '" & bookingRow("AccountTransactionsGUID") & "'")).FirstOrDefault
                If sessionRow IsNot Nothing AndAlso Not IsDBNull(sessionRow) Then
                    bookingRow.BeginEdit()
                    bookingRow("BookingsTOC") = sessionRow("ClassTOC")
                    bookingRow.EndEdit()
                End If
                pgbBookings.Increment(1)
                Application.DoEvents()
            Next

            ' One Update writes back every edited row through the command builder attached to this
            ' adapter.
            da.Update(bookingsData.Tables("BookingsTable"))

        End Using

        gblDBConnector.ExecuteNonQuery("Delete From AccountTransactions Where YearWeek = '1854' ")
        lblBookings.Text = "Completed"
    End Sub


End Class
