' Shared helpers for choosing a child on a wellbeing form. One builds a table of candidate
' children with their CWA or PEA enrolments. The other shows a given table in a single-selection
' lookup dialog and passes the chosen row to a callback.
Imports Autofac

Public MustInherit Class ChildWellbeingFormHelpers
    ''' <summary>
    ''' Load the children by searching into the arrangement with CWA or PEA.
    ''' </summary>
    Public Shared Function LoadChildrenLookupTableWithEnrolmentId() As DataTable
        ' A child qualifies with either a CRN and a DOB or a non-empty enrolment id. A child with
        ' several matching enrolments therefore appears once per enrolment, and rows are ordered
        ' by surname and then first name.
        Dim query = "Select c.Surname + ', ' + c.FirstName as ChildName, c.Surname, c.Firstname, c.CRN, c.DOB, c.ChildrenGuid , e.EnrolmentId, e.arrangementType, e.arrangementStartDate, e.latestStatus
                        From Children as c 
	                        Inner Join CCSEnrolments as e On c.ChildrenGuid = e.ChildGuid
                        Where c.Visible = True 
                                And e.arrangementType In ('CWA', 'PEA')
                                And e.IsInactiveInKm = False
                                And (
                                       (IIf(c.CRN is null, 0, Len(c.CRN)) > 0 And c.DOB is not null)
                                        Or IIf(e.EnrolmentId is null, 0, Len(e.EnrolmentId)) > 0
                                    )
                        Order by c.Surname, c.FirstName"

        Return gblDBConnector.GetDataTable(query)
    End Function

    Public Shared Sub ShowChildrenLookupDialog(dtChildren As DataTable, callback As Action(Of DataRow))
        ' Without a table or a callback, the method returns without showing anything.
        If dtChildren Is Nothing Then
            Exit Sub
        End If

        If callback Is Nothing Then
            Exit Sub
        End If

        'Load the children data into the lookup
        Using frmLookup = New frmLookupSingle("Children Lookup", dtChildren, "Surname", "Surname", "ChildrenGuid", gblChildGuid)
            With frmLookup
                ' These extra grid columns bind by DataPropertyName to Firstname, EnrolmentId and
                ' arrangementType, so the table passed in needs those columns.
                .DataGridView1.Columns.Add("Firstname", "Firstname")
                .DataGridView1.Columns.Add("EnrolmentId", "EnrolmentId")
                .DataGridView1.Columns.Add("arrangementType", "Enrolment Type")
                .DataGridView1.Columns.Item("Firstname").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                .DataGridView1.Columns.Item("Firstname").DataPropertyName = "Firstname"
                .DataGridView1.Columns.Item("EnrolmentId").DataPropertyName = "EnrolmentId"
                .DataGridView1.Columns.Item("arrangementType").DataPropertyName = "arrangementType"

                ' The callback runs on every close, not only after a selection, and receives
                ' whatever SelectedRow holds at that point. It is attached before ShowDialog, so
                ' it fires before the Using block disposes the form.
                AddHandler .Closed, Sub(sender, e)
                                        callback.Invoke(.SelectedRow)
                                    End Sub
                .ShowDialog()
            End With
        End Using
    End Sub
End Class
