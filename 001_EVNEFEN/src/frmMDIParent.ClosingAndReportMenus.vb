' Routes the parent window's menu and toolbar clicks to child screens, and on closing adds a copy
' of the database file to a daily zip archive. Most handlers set MdiParent on a form's VB default
' instance and show it. A few first check gblDatabaseConnectionSuccessful and keep one live
' instance in a Screen_ field, rebuilding it once disposed. Closing builds KM_yyyymmdd.zip in a
' KMHistory folder at the executable's drive root, checks whether the database entry is already
' there, and otherwise adds it directly or through AddDBToArchiveUsingStream. CheckExpiryDates
' warns about kiosk expiry, with reminders spaced out by a saved setting.
Imports System.IO.Compression
Imports System.IO.Packaging
Imports KM.Services.Interop

Partial Public Class frmMDIParent
    Inherits System.Windows.Forms.Form

#Region "Screen Globals"

#End Region

#Region "WebButtons"

    ''' <summary>
    ''' Uses the VB default instance of the form, so repeated clicks show the same window; once it
    ''' has been closed and disposed, My.Forms hands back a fresh instance on the next access.
    ''' </summary>
    Private Sub ISSViewerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ISSViewerToolStripMenuItem.Click
        frmISSViewer.MdiParent = Me
        frmISSViewer.Show()
    End Sub

#End Region

#Region "Reports"

    Private Sub VerificationListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerificationListToolStripMenuItem.Click
        frmEnrolmentsLastUpdated.MdiParent = Me
        frmEnrolmentsLastUpdated.Show()
    End Sub

#End Region

#Region "Kiosk Buttons"

    Private Sub tsbCCBEstimator_Click(sender As Object, e As EventArgs) Handles tsbCCBEstimator.Click
        frmCCBEstimator.MdiParent = Me
        frmCCBEstimator.Show()
    End Sub

#End Region

#Region "Entitlement Adjustments"

    ''' <summary>
    ''' Keeps at most one create screen alive through the Screen_EntitlementAdjustmentsCreate field
    ''' instead of the default instance, so a second click reuses the open window.
    ''' </summary>
    Private Sub CreateEntitlementAdjustmentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateEntitlementAdjustmentToolStripMenuItem.Click
        ' Without a database connection the screen would have nothing to work with, so the user is
        ' told and nothing opens.
        If gblDatabaseConnectionSuccessful = False Then
            MsgBox("Database Needs to be Located ", MsgBoxStyle.OkOnly, "Database Needs to be Updated")
            Exit Sub
        End If

        ' Three cases: no instance yet, a live instance that is only raised, or a closed and
        ' disposed instance that must be rebuilt because a disposed form cannot be shown again.
        If IsNothing(Screen_EntitlementAdjustmentsCreate) = False Then
            If Screen_EntitlementAdjustmentsCreate.IsDisposed = False Then
                Screen_EntitlementAdjustmentsCreate.BringToFront()
            Else
                'Screen is disposed so let's recreate it
                Screen_EntitlementAdjustmentsCreate = New frmEntitlementAdjustmentsCreate()

                ' MdiParent has to be set before Show so the form opens inside this window rather
                ' than as a separate top-level window.
                Screen_EntitlementAdjustmentsCreate.MdiParent = Me
                Screen_EntitlementAdjustmentsCreate.Show()
            End If
        Else

            Screen_EntitlementAdjustmentsCreate = New frmEntitlementAdjustmentsCreate()

            Screen_EntitlementAdjustmentsCreate.MdiParent = Me
            Screen_EntitlementAdjustmentsCreate.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same single-instance pattern as the create screen, tracked in its own field so the create
    ''' and query screens can be open together.
    ''' </summary>
    Private Sub QueryEntitlementAdjustmentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QueryEntitlementAdjustmentsToolStripMenuItem.Click
        If gblDatabaseConnectionSuccessful = False Then
            MsgBox("Database Needs to be Located ", MsgBoxStyle.OkOnly, "Database Needs to be Updated")
            Exit Sub
        End If

        If IsNothing(Screen_EntitlementAdjustmentsQuery) = False Then
            If Screen_EntitlementAdjustmentsQuery.IsDisposed = False Then
                Screen_EntitlementAdjustmentsQuery.BringToFront()
            Else
                'Screen is disposed so let's recreate it
                Screen_EntitlementAdjustmentsQuery = New frmEntitlementAdjustmentsQuery()

                Screen_EntitlementAdjustmentsQuery.MdiParent = Me
                Screen_EntitlementAdjustmentsQuery.Show()
            End If
        Else

            Screen_EntitlementAdjustmentsQuery = New frmEntitlementAdjustmentsQuery()

            Screen_EntitlementAdjustmentsQuery.MdiParent = Me
            Screen_EntitlementAdjustmentsQuery.Show()
        End If
    End Sub

#End Region

#Region "UpdateToolStripMenuItem_Click Route"

    ''' <summary>
    ''' Same database guard and single-instance reuse as the entitlement screens, applied to the
    ''' messages screen.
    ''' </summary>
    Private Sub tsbMessages_Click(sender As Object, e As EventArgs) Handles tsbMessages.Click
        If gblDatabaseConnectionSuccessful = False Then
            MsgBox("Database Needs to be Located ", MsgBoxStyle.OkOnly, "Database Needs to be Updated")
            Exit Sub
        End If

        'Make sure there isnt another open instance of this screen already
        If IsNothing(Screen_RetrieveGovMessages) = False Then
            If Screen_RetrieveGovMessages.IsDisposed = False Then
                Screen_RetrieveGovMessages.BringToFront()
            Else
                'Screen is disposed so let's recreate it
                Screen_RetrieveGovMessages = New frmRetrieveMessages()

                Screen_RetrieveGovMessages.MdiParent = Me
                Screen_RetrieveGovMessages.Show()
            End If
        Else

            Screen_RetrieveGovMessages = New frmRetrieveMessages()

            Screen_RetrieveGovMessages.MdiParent = Me
            Screen_RetrieveGovMessages.Show()
        End If
    End Sub

#End Region

#Region "Reports"

    ''' <summary>
    ''' The report screen is built with the same constructor arguments on both creation paths, so a
    ''' rebuilt window starts out like the first one.
    ''' </summary>
    Private Sub EmergencyListToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EmergencyListToolStripMenuItem.Click
        If gblDatabaseConnectionSuccessful = False Then
            MsgBox("Database Needs to be Located ", MsgBoxStyle.OkOnly, "Database Needs to be Updated")
            Exit Sub
        End If

        'Make sure there isnt another open instance of this screen already
        If IsNothing(Screen_Report_EmergencyList) = False Then
            If Screen_Report_EmergencyList.IsDisposed = False Then
                Screen_Report_EmergencyList.BringToFront()
            Else
                'Screen is disposed so let's recreate it
                Screen_Report_EmergencyList = New frmEmergencyReport(False, "")

                Screen_Report_EmergencyList.MdiParent = Me
                Screen_Report_EmergencyList.Show()
            End If
        Else
            Screen_Report_EmergencyList = New frmEmergencyReport(False, "")

            Screen_Report_EmergencyList.MdiParent = Me
            Screen_Report_EmergencyList.Show()
        End If
    End Sub

    Private Sub IndigenousListToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles IndigenousListToolStripMenuItem.Click
        frmIndigenousReport.MdiParent = Me
        frmIndigenousReport.Show()
    End Sub

    Private Sub WaitingListToolStripMenuItem1_Click_1(sender As System.Object, e As System.EventArgs) Handles WaitingListToolStripMenuItem1.Click
        frmWaitingListReport.MdiParent = Me
        frmWaitingListReport.Show()
    End Sub

    Private Sub ReceiptsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReceiptsToolStripMenuItem.Click
        frmReceipts.MdiParent = Me
        frmReceipts.Show()
    End Sub

#End Region

#Region "Routing Tools"
    Private Sub GlobalCCBPercentageUpdateToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        frmGlobalCCBPercentageUpdate.MdiParent = Me
        frmGlobalCCBPercentageUpdate.Show()
    End Sub

#End Region

#Region "Booking Setup"
    Private Sub UseASelectedWeeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        frmGlobalBookingsUpdate.MdiParent = Me
        frmGlobalBookingsUpdate.Show()
    End Sub

    Private Sub UseBookingsTempleToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        frmGlobalBookingsUpdate2.MdiParent = Me
        frmGlobalBookingsUpdate2.Show()
    End Sub
#End Region

#Region "Web Site"

    Private Sub GlobalDeleteChildrenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GlobalDeleteChildrenToolStripMenuItem.Click
        frmGlobalDeleteChildren.MdiParent = Me
        frmGlobalDeleteChildren.Show()
    End Sub

    Private Sub GlobalImmunisationResetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GlobalImmunisationResetToolStripMenuItem.Click
        frmGlobalImmunisationReset.MdiParent = Me
        frmGlobalImmunisationReset.Show()
    End Sub

    Private Sub MarkAbsencesToolStripMenuItem_Click(sender As Object, e As EventArgs)
        frmGlobalMarkAbsencesCCS.MdiParent = Me
        frmGlobalMarkAbsencesCCS.Show()
    End Sub

    Private Sub GlobalDeleteFamiliesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GlobalDeleteFamiliesToolStripMenuItem.Click
        frmGlobalDeleteFamilies.MdiParent = Me
        frmGlobalDeleteFamilies.Show()
    End Sub

    Private Sub QueryEnrolmentToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles QueryEnrolmentToolStripMenuItem1.Click
        frmEnrolmentsQuery.MdiParent = Me
        frmEnrolmentsQuery.Show()
    End Sub

#End Region

#Region "HealthCare Cards"
    ''' <summary>
    ''' Builds the report in code instead of through a child screen: families are loaded, wrapped in
    ''' a DataSet and handed to the report, which is then shown modally.
    ''' </summary>
    Private Sub HealthcareCardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HealthcareCardToolStripMenuItem.Click
        Dim frmReports As New crtFamilyHealthCareCard
        Dim dsRpt As New DataSet
        Dim dtFamilies As DataTable

        ' Keeps rows filtered on Visible and on a non-blank HealthCareNo, sorted by guardian
        ' surname and then first name.
        dtFamilies = gblDBConnector.GetDataTable("Select * From Families Where Visible = -1 and HealthCareNo > '' Order By GuardiansSurname, GuardiansFirstName ")
        ' The report binds its data tables by name, so this name has to match the table the report
        ' was designed against.
        dtFamilies.TableName = "FamiliesPrint"
        dsRpt.Tables.Add(dtFamilies)

        frmReports.SetDataSource(dsRpt)
        ' Crystal formula text needs a quoted string literal, so the centre name is wrapped in
        ' single quotes and any quote inside it is doubled, for example Kids' Place becomes
        ' 'Kids'' Place'.
        frmReports.DataDefinition.FormulaFields("CentreName").Text = "'" & Global.EVNEFEN.clsCentreDetails.CentreName.Replace("'", "''") & "'"

        Dim frmReportsView As New frmReportsViewer(frmReports, "Family Healthcare Card Listing")
        ' ShowDialog blocks the parent until the viewer closes, unlike the modeless child screens
        ' elsewhere.
        frmReportsView.ShowDialog()
    End Sub

#End Region

#Region "Web Page Window Holder"

    Private Sub WebSiteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WebSiteToolStripMenuItem.Click
        frmWebPageHolder.MdiParent = Me
        ' Sizes the holder relative to the parent, for example a 1200 by 800 parent gives a 1100
        ' by 600 window.
        frmWebPageHolder.Height = Me.Size.Height - 200
        frmWebPageHolder.Width = Me.Size.Width - 100
        frmWebPageHolder.Show()
    End Sub

#End Region

#Region "Cloud Database Routines"

    Private Sub ClearDatabaseForNewOwnerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearDatabaseForNewOwnerToolStripMenuItem.Click
        frmNewOwner.MdiParent = Me
        frmNewOwner.Show()
    End Sub

#End Region

#Region "Program Closing Routines"

    ''' <summary>
    ''' Archives the database on exit unless the program runs from the P:\ drive root. RootPath is
    ''' just the drive, for example C:\ when the executable sits in C:\Apps.
    ''' </summary>
    Private Sub frmMDIParent_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim RootPath = System.IO.Path.GetPathRoot(Application.ExecutablePath)
        Dim HistoryPath = "KMHistory"
        Dim WereHistoryLocationExists = False

        If RootPath <> "P:\" Then
            ' Month and day are padded to two digits, so month 3 and day 5 become 03 and 05,
            ' giving one archive name per calendar day.
            Dim ZipName = "KM_" & Today.Year & Today.Month.ToString("#00") & Today.Day.ToString("#00") & ".zip"
            ZipName = IO.Path.Combine(RootPath, HistoryPath, ZipName)
            ' With no database location the flag stays False, so the stream fallback below is
            ' still tried, and its errors are caught there.
            If (gblXMLDB.DatabaseLocation IsNot Nothing) AndAlso (gblXMLDB.DatabaseLocation.Length > 0) Then
                Dim targetFolder = IO.Path.Combine(RootPath, HistoryPath)
                If System.IO.Directory.Exists(targetFolder) = False Then
                    System.IO.Directory.CreateDirectory(targetFolder)
                End If
                'Create the file
                If IO.File.Exists(ZipName) = True Then
                    Try
                        Using archive = ZipFile.OpenRead(ZipName)
                            For Each oEntry In archive.Entries
                                ' Entry names are unescaped first because parts written through
                                ' System.IO.Packaging store escaped names, such as a space as %20.
                                If System.Uri.UnescapeDataString(oEntry.Name).Equals(IO.Path.GetFileName(gblXMLDB.DatabaseName)) Then
                                    WereHistoryLocationExists = True
                                    Exit For
                                End If
                            Next
                        End Using
                    Catch ex As Exception
                        ' An archive that cannot be read is deleted; the flag stays False, so the
                        ' fallback then builds a new archive in its place.
                        IO.File.Delete(ZipName)
                    End Try
                Else
                    Try
                        ' DoEvents lets the closing label repaint before compression holds up the
                        ' UI thread.
                        ToolStripStatusLabelClosing.Visible = True
                        Application.DoEvents()
                        Using archive = ZipFile.Open(ZipName, System.IO.Compression.ZipArchiveMode.Create)
                            ' Fastest compression trades archive size for a shorter pause at
                            ' shutdown.
                            archive.CreateEntryFromFile(gblXMLDB.DatabaseLocation, IO.Path.GetFileName(gblXMLDB.DatabaseName), CompressionLevel.Fastest)
                            WereHistoryLocationExists = True
                        End Using
                    Catch ex As Exception

                    End Try
                End If
            End If
            Try
                ' Reached when today's archive lacks the entry, could not be read and was deleted,
                ' or could not be created.
                If WereHistoryLocationExists = False Then
                    ToolStripStatusLabelClosing.Visible = True
                    Application.DoEvents()
                    AddDBToArchiveUsingStream(ZipName, gblXMLDB.DatabaseLocation, IO.Path.GetFileName(gblXMLDB.DatabaseName))
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens the zip as a package, creating it if missing, reads the whole database file into
    ''' memory and writes it as a single part. Any failure, including a part with the same name
    ''' already in the package, is swallowed, so closing is never blocked.
    ''' </summary>
    Private Sub AddDBToArchiveUsingStream(ByVal ZipFileName As String, ByVal dbFilenameandLocation As String, ByVal FileNameOnly As String)
        Try
            Dim ExistingPackage As ZipPackage
            ExistingPackage = CType(Package.Open(ZipFileName, IO.FileMode.OpenOrCreate), ZipPackage)
            Using ExistingPackage

            Dim bites As Byte() = IO.File.ReadAllBytes(dbFilenameandLocation)
            ' CreatePartUri turns the bare file name into an absolute part URI such as /name,
            ' escaping characters as the packaging rules require.
            Dim partUriDocument As Uri = PackUriHelper.CreatePartUri(New Uri(IO.Path.GetFileName(dbFilenameandLocation), UriKind.Relative))
            Dim part As PackagePart = ExistingPackage.CreatePart(partUriDocument, "application/zip", CompressionOption.Maximum)
            Dim s As IO.Stream = part.GetStream()
            s.Write(bites, 0, bites.Length)
            ' Closing the package flushes the part's data into the zip file; the Using block then
            ' disposes it.
            ExistingPackage.Close()
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same daily archive as the closing handler, but with no drive check, Optimal compression and
    ''' entries named from DatabaseLocation. Fallback failures are reported in a message box instead
    ''' of being ignored.
    ''' </summary>
    Private Sub CloseAndSave()
        Dim RootPath = System.IO.Path.GetPathRoot(Application.ExecutablePath)
        Dim HistoryPath = "KMHistory"
        Dim WereHistoryLocationExists = False

        Dim ZipName = "KM_" & Today.Year & Today.Month.ToString("#00") & Today.Day.ToString("#00") & ".zip"
        ZipName = IO.Path.Combine(RootPath, HistoryPath, ZipName)
        If gblXMLDB.DatabaseLocation.Length > 0 Then
            Dim targetFolder = IO.Path.Combine(RootPath, HistoryPath)
            If System.IO.Directory.Exists(targetFolder) = False Then
                System.IO.Directory.CreateDirectory(targetFolder)
            End If
            'Create the file
            If IO.File.Exists(ZipName) = True Then
                Try
                    ' The whole entry list is scanned, so the flag ends True if any entry's full
                    ' name matches.
                    Using archive As System.IO.Compression.ZipArchive = ZipFile.Open(ZipName, System.IO.Compression.ZipArchiveMode.Read)
                        For Each oEntry In archive.Entries
                            If oEntry.FullName = IO.Path.GetFileName(gblXMLDB.DatabaseName) Then
                                WereHistoryLocationExists = True
                            End If
                        Next
                    End Using
                Catch ex As Exception

                End Try
            Else
                Try
                    Using archive As System.IO.Compression.ZipArchive = ZipFile.Open(ZipName, System.IO.Compression.ZipArchiveMode.Create)
                        archive.CreateEntryFromFile(gblXMLDB.DatabaseLocation, IO.Path.GetFileName(gblXMLDB.DatabaseLocation), CompressionLevel.Optimal)
                        WereHistoryLocationExists = True
                    End Using
                Catch ex As Exception

                End Try
            End If
        End If
        Try
            ' Update mode opens the existing archive, or creates it, and appends the database as a
            ' new entry.
            If WereHistoryLocationExists = False Then
                Dim archive As System.IO.Compression.ZipArchive
                archive = ZipFile.Open(ZipName, System.IO.Compression.ZipArchiveMode.Update)
                Using archive
                archive.CreateEntryFromFile(gblXMLDB.DatabaseLocation, IO.Path.GetFileName(gblXMLDB.DatabaseLocation))
                archive.Dispose()
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Didnt Work 1")
        End Try
    End Sub

#End Region

#Region "Eziypay Routine - to convert the Eziydebit Fee to a effective payment"

    Private Sub RemoveEziDebitFeesTempToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveEziDebitFeesTempToolStripMenuItem.Click
        frmRemoveEziDebitPayments.MdiParent = Me
        frmRemoveEziDebitPayments.Show()
    End Sub

#End Region

    Private Sub TransportBookingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TransportBookingsToolStripMenuItem.Click
        frmTransportBookings.MdiParent = Me
        frmTransportBookings.Show()
    End Sub


    Private Sub PaymentActivityReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PaymentActivityReportToolStripMenuItem.Click
        frmLastPaymentActiviy.MdiParent = Me
        frmLastPaymentActiviy.Show()
    End Sub

#Region "OASIS Specific Routines"

    Private Sub ExportToOasisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportToOasisToolStripMenuItem.Click
        ' Only the exact value oasis_v2 selects the newer export screen; any other kiosk type,
        ' including no value, opens the original one.
        If clsCentreDetails.KioskType = "oasis_v2" Then
            frmOasisV2.MdiParent = Me
            frmOasisV2.Show()
        Else
            frmOasis.MdiParent = Me
            frmOasis.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens the download screen the same way, with no database or kiosk-type check.
    ''' </summary>
    Private Sub ImportFromOasisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportFromOasisToolStripMenuItem.Click
        frmOasisDownload.MdiParent = Me
        frmOasisDownload.Show()
    End Sub

#End Region

#Region "Assign New BPAY Codes To All Families"
    Private Sub AssignBayCodesToFamiliesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AssignBayCodesToFamiliesToolStripMenuItem.Click
        frmGlobalAssignBpayCodes.MdiParent = Me
        frmGlobalAssignBpayCodes.Show()
    End Sub
#End Region

#Region "Families Rolls ListingReports"

    Private Sub FamiliesByClassToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FamiliesByClassToolStripMenuItem.Click
        frmFamilyListingByClass.MdiParent = Me
        frmFamilyListingByClass.Show()
    End Sub

    Private Sub AllFamiliesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllFamiliesToolStripMenuItem.Click
        frmFamilyListingAll.MdiParent = Me
        frmFamilyListingAll.Show()
    End Sub

    Private Sub FamilyBPayListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FamilyBPayListToolStripMenuItem.Click
        frmBPayList.MdiParent = Me
        frmBPayList.Show()
    End Sub

#End Region

#Region "Attendance Reports"

    Private Sub AttendanceReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AttendanceReportToolStripMenuItem.Click
        frmAttendanceByClassReport.MdiParent = Me
        frmAttendanceByClassReport.Show()
    End Sub

    Private Sub AttendanceReportsAgeGroupsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AttendanceReportsAgeGroupsToolStripMenuItem.Click
        frmAttendanceByAgeGroupReport.MdiParent = Me
        frmAttendanceByAgeGroupReport.Show()
    End Sub

    Private Sub AttendanceReportByChldToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AttendanceReportByChldToolStripMenuItem.Click
        frmAttendanceByChild.MdiParent = Me
        frmAttendanceByChild.Show()
    End Sub

#End Region

#Region "Financials Reports"
    Private Sub FinancialSummaryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FinancialSummaryToolStripMenuItem.Click
        frmFinancialSummary.MdiParent = Me
        frmFinancialSummary.Show()
    End Sub
#End Region

#Region "Reports Kiosk"
    Private Sub PreSchoolHoursToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreSchoolHoursToolStripMenuItem.Click
        frmPreSchoolHours.MdiParent = Me
        frmPreSchoolHours.Show()
    End Sub

#End Region

#Region "Customer roll setup"

    Private Sub CustomRollSetupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomRollSetupToolStripMenuItem.Click
        frmCustomRollSetup.MdiParent = Me
        frmCustomRollSetup.Show()
    End Sub

#End Region

#Region "Global Restore Families"
    Private Sub DeletedFamiliesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeletedFamiliesToolStripMenuItem.Click
        frmGlobalRestoreFamilies.MdiParent = Me
        frmGlobalRestoreFamilies.Show()
    End Sub

#End Region

#Region "Global Restore Children"
    Private Sub DeletedChildrenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeletedChildrenToolStripMenuItem.Click
        frmGlobalRestoreChildren.MdiParent = Me
        frmGlobalRestoreChildren.Show()
    End Sub
#End Region

#Region "Backup the database"
    Private Sub BackupDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BackupDatabaseToolStripMenuItem.Click
        frmBackup.MdiParent = Me
        frmBackup.Show()
    End Sub
#End Region

#Region "Auto reports all"
    Private Sub AutoReportsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutoReportsToolStripMenuItem.Click
        frmAutoReports.MdiParent = Me
        frmAutoReports.Show()
    End Sub
#End Region

#Region "Attendance Reports"
    Private Sub ExcursionsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        frmExcursionsByChild.MdiParent = Me
        frmExcursionsByChild.Show()
    End Sub
#End Region

#Region "Kiosk Week Attendance"

    ''' <summary>
    ''' The menu item's Tag has to hold an IBookingListFormProvider; DirectCast throws if it holds
    ''' anything else, and a missing Tag makes the click do nothing.
    ''' </summary>
    Private Sub ListBookingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiKioskListBookings.Click
        Dim senderAsToolStripMenuItem = DirectCast(sender, ToolStripItem)

        If senderAsToolStripMenuItem.Tag IsNot Nothing Then
            Dim frm As Form
            With DirectCast(senderAsToolStripMenuItem.Tag, IBookingListFormProvider)
                ' An open attendance window is found by its type name and reused. The provider is
                ' only passed in when a new window is built, so a reused window keeps the provider
                ' it was created with.
                frm = MdiChildren.FirstOrDefault(Function(mdi) mdi.GetType().Name = GetType(frmWeekAttendanceFromServer).Name)
                If frm Is Nothing Then
                    frm = New frmWeekAttendanceFromServer(DirectCast(senderAsToolStripMenuItem.Tag, IBookingListFormProvider))
                End If
            End With

            ' Setting MdiParent again on a reused child is harmless; BringToFront raises it above
            ' the other children.
            frm.MdiParent = Me
            frm.Show()
            frm.BringToFront()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Shows an expiry reminder when the kiosk expiry date is set, is not the default Date value,
    ''' and falls on or before today.
    ''' </summary>
    Private Sub CheckExpiryDates()
        If clsCentreDetails.KioskExpiryDate.HasValue AndAlso clsCentreDetails.KioskExpiryDate.Value <> Nothing AndAlso clsCentreDetails.KioskExpiryDate <= DateTime.Today Then
            Dim message As String = Nothing
            ' Throttles reminders using the saved time, so a reminder only appears once that time
            ' is at least three hours in the past.
            If My.Settings.KM_KioskExpiry_LastReminderDate <= DateTime.Now.AddHours(-3) Then
                ' Uses the grace-period date when one is set, otherwise the expiry date plus five
                ' days; for example, expiry today with no grace date allows use until five days
                ' from today.
                Dim actualExpiryDate = If(clsCentreDetails.KioskExpiryWithGracePeriod, clsCentreDetails.KioskExpiryDate?.AddDays(5))

                ' Three messages: expires today, already expired but still within the allowed
                ' date, or past the allowed date.
                If clsCentreDetails.KioskExpiryDate = DateTime.Today Then
                    message = $"Your Kiosk Service expires today, but you can still using it normally until {actualExpiryDate:dd/MM/yy (dddd)}."
                ElseIf DateTime.Today <= actualExpiryDate Then
                    message = $"Your Kiosk Service is expired, but you can still using it normally until {actualExpiryDate:dd/MM/yy (dddd)}"
                Else
                    message = "Sorry - Bad News. Your Kiosk Service is expired. "
                End If

                Me.ShowErrorMessage($"{message}{Environment.NewLine}{Environment.NewLine}Please call us to sort it out.{Environment.NewLine}{Environment.NewLine}Have a nice day ;)", "Hi Dear ^-^")
                ' Saving now plus three hours, together with the three-hour check above, spaces
                ' reminders about six hours apart: a reminder at 9:00 saves 12:00, and the check
                ' passes again from 15:00.
                My.Settings.KM_KioskExpiry_LastReminderDate = DateTime.Now.AddHours(3)
                ' Saving persists the reminder time, so the spacing still holds after the program
                ' restarts.
                My.Settings.Save()
            End If
        End If
    End Sub
End Class
