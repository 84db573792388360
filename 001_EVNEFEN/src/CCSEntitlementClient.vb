' Pulls today's entitlement records for the centre's CCS service from a remote entitlement client
' and copies them onto local enrolment and child records. The constructor resolves the client from
' the Autofac container, and both fetch methods use it. Synchronisation runs in a fixed order:
' fetch, clear the old entitlement columns, load enrolments and visible children, match each
' entitlement by enrolment id, then save the children followed by the enrolments. Progress is
' reported as text through an optional callback.
Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Entities.Entitlements
Imports VALLANOR.CCS.Client.DataFilters

Public Class CCSEntitlementClient
    ''' <summary>
    ''' Resolved once per instance and shared by both entitlement queries.
    ''' </summary>
    Private Client As EntitlementClient


    Public Sub New()
        Client = Bootstrap.Container.Resolve(Of EntitlementClient)()
    End Sub

    ''' <summary>
    ''' Maps an enrolment id to its child's guid and a "Surname, FirstName" display name. It covers
    ''' only visible children whose enrolment is still active locally.
    ''' </summary>
    Private Function GetChildrenEnrolments() As DataTable
        Return gblDBConnector.GetDataTable("Select e.EnrolmentId, e.ChildGuid, c.Surname + ', ' + c.FirstName as ChildName, e.IsInactiveInKm
                    From CCSEnrolments as e
	                    Inner Join Children as c On e.ChildGuid = c.ChildrenGuid
                    Where c.Visible = True And e.IsInactiveInKm = False")
    End Function

    ''' <summary>
    ''' The filter restricts results to this centre's service id and to today's date. The task is
    ''' returned unawaited, so callers await it.
    ''' </summary>
    Public Function GetAllEntitlements() As Task(Of IEnumerable(Of Entitlement))
        Dim filter = DataFilter.Create(Of EntitlementDataFilter)(). _
            WithServiceId(clsCentreDetails.CCSServiceID). _
            WithDate(Date.Today)

        Return Client.GetEntitlementsAsync(filter)
    End Function

    Private Sub RemoveChildrenEntitlements()
        gblDBConnector.ExecuteNonQuery("Update Children
                                            Set ChildEstimatedPercentage = Null
                                                ,ChildEstimatedHours = Null
                                                ,ChildEntitlementWithholdingPercentage = Null
                                                ,IsEligibleForPreSchoolHours = False
                                            Where Visible = True")
    End Sub

    ''' <summary>
    ''' Has no Where clause, so every enrolment row is cleared, including enrolments that the sync
    ''' later fails to match.
    ''' </summary>
    Private Sub RemoveEnrolmentEntitlements()
        gblDBConnector.ExecuteNonQuery("Update CCSEnrolments
                                            Set EntitlementPercentage = Null
                                                ,EntitlementMaximumHours = Null
                                                ,EntitlementWithholding = Null
                                                ,AbsenceCount = Null")
    End Sub

    Public Async Function SynchroniseChildrenEntitlements(Optional ByVal progressAction As Action(Of String) = Nothing) As Task(Of Boolean)
        Try
            progressAction?.Invoke("Fetching latest enrolment entitlements...")
            Dim entitlements = Await GetAllEntitlements()
            ' An empty result returns True before anything is cleared, so existing local values
            ' stay as they were.
            If entitlements.Count = 0 Then
                progressAction?.Invoke("There is none enrolment entitlements from CCS.")
                Return True
            End If

            progressAction?.Invoke($"Found {entitlements.Count} record(s).")

            ' Clearing runs before the tables are loaded, so the loaded rows already hold nulls.
            ' Only rows matched below get new values.
            RemoveEnrolmentEntitlements()
            RemoveChildrenEntitlements()

            progressAction?.Invoke("Loading the children details...")
            Dim dtChildren = GetChildrenEnrolments()

            ' The IIf guards Len against a null id, so only enrolments with a non-empty
            ' EnrolmentId are loaded for saving.
            Dim dtEnrolments = gblDBConnector.GetDataTable("Select * From CCSEnrolments Where IIf(EnrolmentId is null, 0, len(EnrolmentId)) > 0")

            Using cnChildren = New OleDb.OleDbConnection(gblConnectionString)
                ' Loads only visible children whose ChildrenGuid is longer than five characters.
                Using da = New OleDb.OleDbDataAdapter("Select * From Children Where Visible = True And IIf(ChildrenGuid is null, 0, len(ChildrenGuid)) > 5", cnChildren)
                    Dim cmd As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(da)
                    ' OverwriteChanges makes the generated update match rows on key only. Edits
                    ' made elsewhere since the fill are overwritten.
                    cmd.ConflictOption = ConflictOption.OverwriteChanges
                    Dim ds As DataSet = New DataSet
                    da.Fill(ds, "Children")
                    Dim dtChildTable = ds.Tables("Children")
                    ' Setting the key enforces unique guids in the loaded table.
                    dtChildTable.PrimaryKey = {dtChildTable.Columns("ChildrenGuid")}

                    For Each itm In entitlements
                        Dim percentage = itm.CcsPercentage
                        Dim withholding = itm.CcsWithholdingPercentage
                        Dim totalHours = itm.CcsTotalHoursPerFortnight
                        Dim isExcemptedFromPreschool = itm.PreschoolExemption

                        ' When several rows share an enrolment id, the highest OccurrenceNumber
                        ' wins. For example, with occurrences 1 and 3, only row 3 is updated.
                        Dim row As DataRow = dtEnrolments.Select($"EnrolmentId = '{itm.EnrolmentId}'", "OccurrenceNumber DESC").FirstOrDefault
                        If Not row Is Nothing Then
                            row.Item("EntitlementPercentage") = percentage
                            row.Item("EntitlementMaximumHours") = totalHours
                            row.Item("EntitlementWithholding") = withholding
                            row.Item("AbsenceCount") = itm.AbsenceCount
                        End If

                        ' The enrolment row above is updated even when no child matches here. A
                        ' missed match is only reported, and the loop moves on.
                        Dim dr As DataRow = dtChildren.Select($"EnrolmentId = '{itm.EnrolmentId}'").FirstOrDefault

                        If dr Is Nothing Then
                            progressAction?.Invoke($"No child found for the enrolment {itm.EnrolmentId}")
                            Continue For
                        End If

                        Dim childGuid = $"{dr.Item("ChildGuid")}"
                        Dim childName = $"{dr.Item("ChildName")}"

                        progressAction?.Invoke($"Updating the percentage for the child {childName}, enrolment {itm.EnrolmentId}.")
                        Dim row2 As DataRow = dtChildTable.Select($"ChildrenGuid = '{childGuid}'").FirstOrDefault

                        If Not row2 Is Nothing Then
                            row2.Item("ChildEstimatedPercentage") = percentage
                            row2.Item("ChildEstimatedHours") = totalHours
                            row2.Item("ChildEntitlementWithholdingPercentage") = withholding
                            row2.Item("IsEligibleForPreSchoolHours") = isExcemptedFromPreschool
                        End If
                    Next

                    ' Writes back only the child rows changed in the loop.
                    da.Update(ds, "Children")
                End Using
            End Using

            ' A failed enrolment save is reported, and the method returns False.
            Try
                ' Children are already saved at this point. A failure here leaves the child
                ' changes in place while the enrolment changes are lost.
                DatabaseUtils.UpdateTableData(dtEnrolments, "CCSEnrolments", Nothing)
            Catch ex As Exception
                progressAction?.Invoke($"Fail to update the CCS Enrolments: {ex.Message}")
                Return False
            End Try

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same filter as GetAllEntitlements, narrowed to one enrolment. It returns the first
    ''' match, or Nothing when the result is empty or Nothing.
    ''' </summary>
    Public Async Function GetEntitlementAsync(enrolmentId As String) As Task(Of Entitlement)
        Dim filter = DataFilter.Create(Of EntitlementDataFilter)(). _
            WithServiceId(clsCentreDetails.CCSServiceID). _
            WithDate(Date.Today). _
            WithEnrolmentId(enrolmentId)

        Dim entitlements = Await Client.GetEntitlementsAsync(filter)
        Return entitlements?.FirstOrDefault
    End Function
End Class
