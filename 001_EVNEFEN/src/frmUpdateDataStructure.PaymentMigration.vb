Imports System.Data.OleDb

Partial Public Class frmUpdateDataStructure

    ''' <summary>
    ''' Moves the centre's EziDebit digital key from CentreDetails to the payment gateway settings
    ''' (gateway "ezidebit", key "digitalkey") and makes EziDebit the centre's gateway when none is
    ''' chosen yet. A key already in the gateway settings is kept.
    ''' </summary>
    Private Function MigratePayments() As Task
        ' The migration runs on a thread-pool thread through Task.Run, so the caller must await
        ' the returned task to see it finish or to receive any database error.
        Return Task.Run(
            Sub()
                ' A missing key comes back through dbNullCheck and is trimmed. An empty result
                ' returns at once, so neither the setting nor the centre's gateway type is
                ' touched.
                Dim digitalKey As String = dbNullCheck(gblDBConnector.GetSQLValue("Select EziDebitDigitalKey From CentreDetails")).Trim
                If digitalKey = "" Then Return
                ' A separate connection is opened here so the commands below can take positional
                ' parameters.
                Using cn As New OleDbConnection(gblConnectionString)
                    cn.Open()
                    ' OleDb fills the ? placeholders by position, so the parameters must be added
                    ' in the same order as the placeholders.
                    Using cmd As New OleDbCommand("Select Count(*) From PaymentGatewaySettings Where GatewayType = ? And SettingKey = ?", cn)
                        cmd.Parameters.AddWithValue("@GatewayType", "ezidebit")
                        cmd.Parameters.AddWithValue("@SettingKey", "digitalkey")
                        ' The insert happens only when the count is 0, so a key that is already
                        ' stored keeps its value.
                        If CInt(cmd.ExecuteScalar()) = 0 Then
                            cmd.CommandText = "Insert Into PaymentGatewaySettings (PaymentGatewaySettingsGuid, GatewayType, SettingKey, SettingValue) Values (?, ?, ?, ?)"
                            ' The same command object is reused for the insert, so its old
                            ' parameters are cleared before the insert's four are added.
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@PaymentGatewaySettingsGuid", Guid.NewGuid().ToString())
                            cmd.Parameters.AddWithValue("@GatewayType", "ezidebit")
                            cmd.Parameters.AddWithValue("@SettingKey", "digitalkey")
                            cmd.Parameters.AddWithValue("@SettingValue", digitalKey)
                            cmd.ExecuteNonQuery()
                        End If
                    End Using
                    ' This step runs even when the setting already existed. It changes only rows
                    ' whose gateway type is null or empty.
                    Using cmd As New OleDbCommand("Update CentreDetails Set PaymentGatewayType = ? Where PaymentGatewayType Is Null Or PaymentGatewayType = ''", cn)
                        cmd.Parameters.AddWithValue("@PaymentGatewayType", "ezidebit")
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
            End Sub)
    End Function

End Class
