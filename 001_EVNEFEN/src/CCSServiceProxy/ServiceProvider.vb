Imports VALLANOR.CCS.Client

Namespace Global.CCSServiceProxy

    ''' <summary>
    ''' Holds the CCS service settings Bootstrap builds, for the CCMS v2 client and the device key
    ''' refresh.
    ''' </summary>
    Public NotInheritable Class ServiceProvider
        Private Sub New()
        End Sub

        Public Shared Property ServiceSettings As CCSServiceConfiguration

        Public Shared Sub RegisterSettings(settings As CCSServiceConfiguration)
            ServiceSettings = settings
        End Sub
    End Class

End Namespace
