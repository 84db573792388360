''' <summary>
''' Finds a classification row of a given type, creates it when it is absent, and returns its GUID
''' as a string. The refund and surcharge lookups match by Name and query the database on each call.
''' The BCP fee lookup matches by Code and caches its result in a shared field for the rest of the
''' process.
''' </summary>
Public Class ClassificationsManager
  Private Shared _bcpSupportClassId As String
  Public Const DefaultGatewayRefundType As String = "(Payment Gateway Refund)"
  Public Const DefaultEzypaySurchargeType As String = "(EzyPay Surcharge)"
  Public Const DefaultBcpSupportCovid19Type As String = "(BCP Support - COVID19)"

  Public Shared Function GetGatewayRefundTypeGuid() As String
    Return GetOrCreateClassificationId(TypeOfClassification.PaymentRefundType, DefaultGatewayRefundType)
  End Function

  Public Shared Function GetEzyPaySurchargeId() As String
    Return GetOrCreateClassificationId(TypeOfClassification.SurchargeType, DefaultEzypaySurchargeType)
  End Function

  Public Shared Function GetBcpPaymentSupportTypeId() As String
    ' Only a non-blank cached ID skips the query; if the row is later removed, the cached ID is
    ' still returned.
    If String.IsNullOrWhiteSpace(_bcpSupportClassId) Then
      _bcpSupportClassId = GetOrCreateClassificationIdByCode(TypeOfClassification.AdditionalFee, "BCP", DefaultBcpSupportCovid19Type)
    End If
    Return _bcpSupportClassId
  End Function

  Private Shared Function GetOrCreateClassificationId(typeOfClass As TypeOfClassification, type As String) As String
    ' Interpolation turns a missing row into an empty string, which leads to the insert below.
    Dim existingId = $"{gblDBConnector.GetSQLValue($"Select Top 1 ClassificationsGuid From Classifications Where TypeID = {Convert.ToInt32(typeOfClass)} And Name = '{type}'")}"
    If Not String.IsNullOrEmpty(existingId) Then
      Return existingId
    End If
    Dim newId As String = Guid.NewGuid.ToString
    gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (Name, ClassificationsGuid, TypeID, Visible) Values ('{type}', '{newId}', {Convert.ToInt32(typeOfClass)}, True)")
    Return newId
  End Function

  Private Shared Function GetOrCreateClassificationIdByCode(typeOfClass As TypeOfClassification, code As String, name As String) As String
    ' Matching is by Code only; name is used just for a newly inserted row, so an existing BCP row
    ' keeps whatever Name it already has.
    Dim existingId = $"{gblDBConnector.GetSQLValue($"Select Top 1 ClassificationsGuid From Classifications Where TypeID = {Convert.ToInt32(typeOfClass)} And Code = '{code}'")}"
    If Not String.IsNullOrEmpty(existingId) Then
      Return existingId
    End If
    Dim newId As String = Guid.NewGuid.ToString
    gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (Code, Name, ClassificationsGuid, TypeID, Visible) Values ('{code}', '{name}', '{newId}', {Convert.ToInt32(typeOfClass)}, True)")
    Return newId
  End Function
End Class
