''' <summary>
''' Gates support reminders on clsCentreDetails.SupportExpiryDate: a reminder starts on the expiry
''' day, expiry applies after a 14-day grace, and an unset date (MinValue) counts as expired.
''' </summary>
Public Class RegistrationValidations

    Public Shared ReadOnly Property ShouldShowReminder As Boolean
        Get
            Return clsCentreDetails.SupportExpiryDate <> DateTime.MinValue AndAlso Date.Today >= clsCentreDetails.SupportExpiryDate
        End Get
    End Property

    Public Shared ReadOnly Property IsExpired As Boolean
        Get
            ' Expiring on day 0 gives a reminder from day 0 and expiry from day 15.
            Return clsCentreDetails.SupportExpiryDate = DateTime.MinValue OrElse Date.Today > clsCentreDetails.SupportExpiryDate.AddDays(14)
        End Get
    End Property

    Public Shared ReadOnly Property GraceDate As Date
        Get
            If clsCentreDetails.SupportExpiryDate = DateTime.MinValue Then
                Return DateTime.Today
            End If
            Return clsCentreDetails.SupportExpiryDate.AddDays(14)
        End Get
    End Property
End Class
