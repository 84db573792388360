' Shows the attendance rows passed in by the caller in a grid, one line per row, with the selected
' week in the title, so AttendanceData and SelectedWeek must be set before the form loads.
Imports System.Windows.Forms

Public Class frmQKFSDetails
    Public AttendanceData As DataTable
    Public SelectedWeek As String

    Private Sub frmQKFSDetails_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.Text = String.Format(" Details for Week: {0}", SelectedWeek)

        For Each dr In AttendanceData.Rows

            ' The absent column is blank when the value is null or false.
            DataGridView1.Rows.Add( _
                dr.item("Childsname"),
                Format(dr.item("TransDate"), "ddd dd/MM/yyyy"), _
                dr.item("ActualAttendance"), _
                If(IsDBNull(dr.item("Absent")) OrElse dr.item("Absent") = False, "", "Absent"), _
                dr.item("IndigenousStatus"), _
                dr.item("HealthCareNo") _
                )

        Next

    End Sub
End Class
