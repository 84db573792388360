Imports System.Data.OleDb

''' <summary>
''' The KM kiosk settings: the kiosk the admin server has given the centre (type, key, expiry; read
''' only) and the sessions whose bookings go to the kiosk (Sessions.ExcludeFromKiosk).
''' </summary>
Public Class frmKioskSettings

    Private Sub frmKioskSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblKioskType.Text = clsCentreDetails.KioskType
        txtKioskKey.Text = clsCentreDetails.KmKioskDigitalKey
        lblExpiryDate.Text = If(clsCentreDetails.KioskExpiryDate.HasValue, $"{clsCentreDetails.KioskExpiryDate:dd/MM/yyyy}", "")
        lblTrainingMode.Visible = My.Settings.KM_KioskTrainingModeActivated
        LoadKioskSessions(clbSessions)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveKioskSessions(clbSessions)
        Close()
    End Sub

    ''' <summary>
    ''' Lists the visible sessions, ticked when their bookings go to the kiosk.
    ''' </summary>
    Friend Shared Sub LoadKioskSessions(list As CheckedListBox)
        list.Items.Clear()
        Dim sessions = gblDBConnector.GetDataTable("Select s.SessionsGuid, c.Name + ' - ' + s.Name as SessionDescription, s.ExcludeFromKiosk
                                                    From Sessions as s Inner Join Classifications as c on c.ClassificationsGuid = s.ClassGuid
                                                    Where s.Visible = true Order By c.Name, s.Name")
        For Each row As DataRow In sessions.Rows
            list.Items.Add(New CheckBoxViewItem With {.Item = row("SessionsGuid"), .Text = $"{row("SessionDescription")}"}, Not BoolCheck(row("ExcludeFromKiosk")))
        Next
    End Sub

    Friend Shared Sub SaveKioskSessions(list As CheckedListBox)
        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            For i = 0 To list.Items.Count - 1
                Using cmd As New OleDbCommand("Update Sessions Set ExcludeFromKiosk = ? Where SessionsGuid = ?", cn)
                    cmd.Parameters.AddWithValue("@ExcludeFromKiosk", Not list.GetItemChecked(i))
                    cmd.Parameters.AddWithValue("@SessionsGuid", DirectCast(list.Items(i), CheckBoxViewItem).Item)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

End Class
