Imports System.Data.OleDb

''' <summary>
''' Shows one message from the centre's administrator (title in the caption). Once read, its
''' time stamp becomes the logged in user's last message seen (UserDetails.LastMessageTimeStamp),
''' so it is not shown to that user again.
''' </summary>
Public Class frmMessage

    Public MessageTimeStamp As Long

    Private Sub frmMessage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If MessageTimeStamp <= clsCentreDetails.KMLoginUserLastMessageTimeStamp Then Exit Sub
        clsCentreDetails.KMLoginUserLastMessageTimeStamp = MessageTimeStamp
        Try
            Using cn As New OleDbConnection(gblConnectionString),
                  cmd As New OleDbCommand("Update UserDetails Set LastMessageTimeStamp = ? Where ID = ?", cn)
                cmd.Parameters.AddWithValue("@LastMessageTimeStamp", CStr(MessageTimeStamp))
                cmd.Parameters.AddWithValue("@ID", clsCentreDetails.KMLoginUserID)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Message")
        End Try
    End Sub

End Class
