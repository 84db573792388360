' Lists and deletes the sessions belonging to one attendance record. The caller sets AttendanceID
' and ChildsName before the form loads. On load, matching CCMSSessions rows are read into a
' form-level DataSet and then copied cell by cell into the grid, with dates and times formatted.
' The delete button removes the attendance row and its sessions, then empties the grid.
Imports System.Data.OleDb
Public Class frmQuerySessions

    ''' <summary>
    ''' Read by both Load and the delete handler. A Nothing value is sent to the database as an
    ''' empty string rather than as a null parameter.
    ''' </summary>
    Public AttendanceID As String
    Public ChildsName As String

    Private ds As New DataSet

    Private Sub frmQuerySessions_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Me.Text = "Query Session For: " & ChildsName

        Dim oadapter As New OleDbDataAdapter()
        Dim UserCon As OleDbConnection = New OleDbConnection(gblConnectionString)

        ' OleDb binds "?" placeholders by position, so the name given to AddWithValue does not
        ' matter.
        oadapter = New OleDbDataAdapter("Select * from CCMSSessions Where AttendanceID = ?", UserCon)
        oadapter.SelectCommand.Parameters.AddWithValue("?", If(AttendanceID, String.Empty))

        ' Fill opens and closes the connection itself, which is why no explicit Open is needed
        ' here.
        oadapter.Fill(ds)

        Dim i As Integer

        For i = 0 To ds.Tables(0).Rows.Count - 1

            ' Writing to row i assumes the new row sits at index i, which holds only while the
            ' grid starts out empty.
            dgvSessions.Rows.Add()

            ' The escaped slashes stay literal whatever the culture's date separator is.
            dgvSessions.Rows(i).Cells("SessionDate").Value = Format$((ds.Tables(0).Rows(i)("SessionDate")), "dd\/MM\/yyyy")
            dgvSessions.Rows(i).Cells("SessionType").Value = ds.Tables(0).Rows(i)("SessionType")
            dgvSessions.Rows(i).Cells("SessionHours").Value = ds.Tables(0).Rows(i)("SessionHours")
            ' "HH" is the 24-hour clock, so 14:30 shows as 14:30.
            dgvSessions.Rows(i).Cells("SessionStartTime").Value = Format$((ds.Tables(0).Rows(i)("SessionStartTime")), "HH:mm")
            dgvSessions.Rows(i).Cells("SessionEndTime").Value = Format$((ds.Tables(0).Rows(i)("SessionEndTime")), "HH:mm")
            dgvSessions.Rows(i).Cells("AttendedHours").Value = ds.Tables(0).Rows(i)("AttendedHours")
            dgvSessions.Rows(i).Cells("FeeCharged").Value = ds.Tables(0).Rows(i)("FeeCharged")
            dgvSessions.Rows(i).Cells("AdditionalAbsenceReason").Value = ds.Tables(0).Rows(i)("AdditionalAbsenceReason")
            dgvSessions.Rows(i).Cells("JFASession").Value = ds.Tables(0).Rows(i)("JFASession")
            dgvSessions.Rows(i).Cells("TimeIn1").Value = Format$((ds.Tables(0).Rows(i)("TimeIn1")), "HH:mm")
            dgvSessions.Rows(i).Cells("TimeOut1").Value = Format$((ds.Tables(0).Rows(i)("TimeOut1")), "HH:mm")
            dgvSessions.Rows(i).Cells("PreSchoolIndicator").Value = ds.Tables(0).Rows(i)("PreSchoolIndicator")
            dgvSessions.Rows(i).Cells("PreSchoolHours").Value = ds.Tables(0).Rows(i)("PreSchoolHours")
        Next


    End Sub

    Private Sub butDelete_Click(sender As System.Object, e As System.EventArgs) Handles butDelete.Click

        Using UserCon As OleDbConnection = New OleDbConnection(gblConnectionString)

            Dim Qry As String = "Delete From CCMSAttendance Where  FaCSIAAttendanceID = ?"

            Dim sSQLStringSession As String = "   Delete From CCMSSessions   Where  AttendanceID = ?"

            Dim sqlcomm As OleDbCommand = New OleDbCommand(Qry, UserCon)
            sqlcomm.Parameters.AddWithValue("?", If(AttendanceID, String.Empty))
            sqlcomm.Connection.Open()
            sqlcomm.CommandType = CommandType.Text
            sqlcomm.CommandText = Qry

            sqlcomm.ExecuteNonQuery()

            ' The same command is reused, so its single parameter still binds AttendanceID for
            ' this second delete.
            sqlcomm.CommandText = sSQLStringSession

            sqlcomm.ExecuteNonQuery()


            sqlcomm.Dispose()


        End Using

        ' Only the grid is cleared; ds still holds the rows loaded earlier.
        dgvSessions.Rows.Clear()

    End Sub

    Private Sub dgvSessions_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSessions.CellContentClick

    End Sub
End Class
