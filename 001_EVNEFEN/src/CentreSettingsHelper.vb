Public NotInheritable Class CentreSettingsHelper

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The centre's "BCP Support" setting (Centre Details), from the loaded CentreSettings.
    ''' </summary>
    Public Shared Function IsBCPSupportEnabled() As Boolean
        Return CentreSettingsManager.GetAll(False).GetOrDefault(KMConstants.CentreSettingsKeys.BCPPaymentsEnabled, False)
    End Function

End Class
