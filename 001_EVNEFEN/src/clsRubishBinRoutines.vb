Imports System.Data.OleDb

Public NotInheritable Class clsRubishBinRoutines

    Private Sub New()
    End Sub

    ''' <summary>
    ''' True when the family (familyGuid) or the child (childGuid; pass "" for the other) has a
    ''' CCS enrolment still in force: one that is not inactive in Kindy Manager and whose latest
    ''' status is not ceased, rejected, withdrawn or not approved.
    ''' </summary>
    Public Shared Function CheckForChildrenWithActiveCCSEnrolments(familyGuid As String, childGuid As String) As Boolean
        Dim sql As String = "Select Count(*) From CCSEnrolments As e Inner Join Children As c On e.childGuid = c.ChildrenGuid " &
                            "Where (c.FamilyGuid = ? Or c.ChildrenGuid = ?) And (e.IsInactiveInKm Is Null Or e.IsInactiveInKm = False) " &
                            "And (e.latestStatus Is Null Or e.latestStatus Not In ('CEASED', 'REJECT', 'WITHDR', 'NOTAPP'))"
        Using cn As New OleDbConnection(gblConnectionString)
            Using cmd As New OleDbCommand(sql, cn)
                cmd.Parameters.AddWithValue("@FamilyGuid", If(familyGuid, "").ToString())
                cmd.Parameters.AddWithValue("@ChildGuid", If(childGuid, "").ToString())
                cn.Open()
                Return CInt(cmd.ExecuteScalar()) > 0
            End Using
        End Using
    End Function

End Class
