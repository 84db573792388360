' Saves a device registration result to the centre settings table and copies it into the shared
' clsCentreDetails properties. SaveDeviceRegistration writes only to the database and
' UpdateCentreDetailsProperties only changes in-memory values, so callers that need both must call
' both.
Imports VALLANOR.CCS.Client.DeviceRegistration

Public Class CCSDeviceManager

  Public Sub SaveDeviceRegistration(registrationResult As RegistrationDeviceResult)
    ' The statement has no Where clause, so every CentreDetails row receives these values.
    Dim sqlUpdate As String =
                    "Update CentreDetails Set 
                                        CCSDeviceRegistrationStatus = @RegistrationStatus, 
                                        CCSDeviceName = @DeviceName, 
                                        CCSDeviceExpiryOn = @DeviceExpiryOn, 
                                        CCSDeviceKeyExpiryOn = @KeyExpiryOn, 
                                        CCSPRODAOrgId = @OrgId, 
                                        CCSRSAPrivateKeyXml = @PrivateKeyXml,
                                        CCSPRODADeviceUpdatedOn = @DeviceUpdatedOn"
    Using cn As New OleDb.OleDbConnection(gblConnectionString)
      Using updateCmd = cn.CreateCommand
        updateCmd.CommandText = sqlUpdate
        ' OleDb binds parameters by position, not by name, so these must stay in the same order as
        ' the Set list.
        With updateCmd.Parameters
          .AddWithValue("@RegistrationStatus", If(registrationResult.IsDeviceActivated, "Activated", "Unregistered"))
          ' Missing strings are stored as empty text, and missing dates as DBNull.
          .AddWithValue("@DeviceName", If(registrationResult.DeviceName, ""))
          .AddWithValue("@DeviceExpiryOn", If(registrationResult.DeviceExpiryOn.HasValue, registrationResult.DeviceExpiryOn.Value, DBNull.Value))
          .AddWithValue("@KeyExpiryOn", If(registrationResult.KeyExpiryOn.HasValue, registrationResult.KeyExpiryOn.Value, DBNull.Value))
          .AddWithValue("@OrgId", If(registrationResult.PRODAOrgId, ""))
          .AddWithValue("@PrivateKeyXml", If(registrationResult.PrivateRSAKeysXml, ""))
          ' This value is sent as text in yyyy-MM-dd HH:mm:ss form rather than as a date.
          .AddWithValue("@DeviceUpdatedOn", If(registrationResult.DeviceUpdatedOn Is Nothing, DBNull.Value, $"{registrationResult.DeviceUpdatedOn:yyyy-MM-dd HH:mm:ss}"))
        End With
        cn.Open()
        updateCmd.ExecuteNonQuery()
      End Using
    End Using
  End Sub

  Public Sub UpdateCentreDetailsProperties(registrationResult As RegistrationDeviceResult)
    ' Unlike the save, null values here stay Nothing instead of becoming empty strings.
    clsCentreDetails.CCSDeviceExpiryOn = registrationResult.DeviceExpiryOn
    clsCentreDetails.CCSDeviceKeyExpiryOn = registrationResult.KeyExpiryOn
    clsCentreDetails.CCSDeviceName = registrationResult.DeviceName
    clsCentreDetails.CCSDeviceRegistrationStatus = If(registrationResult.IsDeviceActivated, "Activated", "Unregistered")
    clsCentreDetails.CCSPRODAOrgId = registrationResult.PRODAOrgId
    clsCentreDetails.CCSRSAPrivateKeyXML = registrationResult.PrivateRSAKeysXml
    clsCentreDetails.CCSPRODADeviceUpdatedOn = registrationResult.DeviceUpdatedOn
  End Sub
End Class
