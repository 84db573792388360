Imports System.Data.OleDb

''' <summary>
''' The Oasis kiosk settings: the centre's Oasis digital key and the sessions whose bookings go to
''' Oasis (Sessions.ExcludeFromKiosk).
''' </summary>
Public Class frmOasisSettings

    Private Sub frmOasisSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtOasisDigitalKey.Text = clsCentreDetails.OasisDigitalKey
        frmKioskSettings.LoadKioskSessions(clbSessions)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Using cn As New OleDbConnection(gblConnectionString), cmd As New OleDbCommand("Update CentreDetails Set OasisDigitalKey = ?", cn)
            cmd.Parameters.AddWithValue("@OasisDigitalKey", txtOasisDigitalKey.Text.Trim())
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        clsCentreDetails.OasisDigitalKey = txtOasisDigitalKey.Text.Trim()
        frmKioskSettings.SaveKioskSessions(clbSessions)
        Close()
    End Sub

End Class
