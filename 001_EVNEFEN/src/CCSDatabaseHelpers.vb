Imports System.Data.OleDb
Imports VALLANOR.CCS.Client.Constants

Public NotInheritable Class CCSDatabaseHelpers

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The CCS personnel id of the first user (lowest ID) whose CCS roles include Management or
    ''' Control; empty when there is none.
    ''' </summary>
    Public Shared Function GetFirstCCSPersonnelIdAsManagementAndControl() As String
        Using cn As New OleDbConnection(gblConnectionString)
            Using cmd As New OleDbCommand("Select CCSPersonnelId From UserDetails Where CCSRoles Like ? And CCSPersonnelId Is Not Null Order By ID", cn)
                cmd.Parameters.AddWithValue("@CCSRoles", "%" & CCSConstants.PersonnelRoles.ManagementOrControl & "%")
                cn.Open()
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        If $"{reader(0)}".Trim <> "" Then Return $"{reader(0)}".Trim
                    End While
                End Using
            End Using
        End Using
        Return ""
    End Function

End Class
