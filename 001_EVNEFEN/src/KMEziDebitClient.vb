''// ReSharper disable CheckNamespace
''// ReSharper disable NotAccessedField.Local


Option Strict On
Option Explicit On
Option Infer Off
Imports EVNEFEN.EziPaymentsV3_5DemoNonPCI

Public Class KMEziDebitClient
    Private EziDebitClient As NonPCIService

    Public Sub New()
        ' The service endpoint comes from application settings and is read once, when the client
        ' is built.
        EziDebitClient = New NonPCIService(My.Settings.KM5_EziPaymentsV3_5DemoNonPCI_NonPCIService)
    End Sub

    Public Function SearchForEziDebitIdByCentreGuid(centreId As String) As String

        Dim details As EziResponseOfCustomerDetailsTHgMB7oL = EziDebitClient.GetCustomerDetails("YOUR_EZIDEBIT_DIGITAL_KEY", Nothing, centreId)

        ' Returns Nothing instead of throwing when the response or its Data is missing.
        Return details?.Data?.EzidebitCustomerID

    End Function
End Class
