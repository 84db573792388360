''' <summary>
''' MustInherit with only shared members, so it is never instantiated.
''' </summary>
Public MustInherit Class KMConstants

    Public Const ESTIMATED_FEE_RELIEF_DESCRIPTION As String = " ** Estimated Fee Relief"

    ' We will set the fee relief to be the actual fee charged if this reference value were provided by the service as the
    ' fee reference (i.e. set not to estimate fee relief)
    Public Const DO_NOT_ESTIMATE_FEE_RELIEF_REFERENCE As String = "(Do Not Estimate Fee Relief)"

    ''' <summary>
    ''' True only before the same cutoff that ShouldBlockUploadWithoutSignedHours uses; this one
    ''' checks today's date.
    ''' </summary>
    Public Shared ReadOnly Property AllowUploadAttendancesWithoutSignedHours As Boolean
        Get
            Return Date.Today < New Date(2019, 1, 14)
        End Get
    End Property

    ''' <summary>
    ''' Checks the Monday of the given year-week, not today, so a week is judged by when it fell
    ''' rather than by when it is uploaded.
    ''' </summary>
    Public Shared Function ShouldBlockUploadWithoutSignedHours(yearWeek As String) As Boolean
        Return clsYearWeekDates.GetMondayDateFromYW(yearWeek) >= New Date(2019, 1, 14)
    End Function

    Public MustInherit Class AttendancesUploadStatuses
        Public Const ATTENDANCES_UPLOADED As String = "AttendancesUploaded"
        Public Const PAYMENT_RECEIVED As String = "PaymentReceived"
    End Class

    Public MustInherit Class MailServiceTypes
        Public Const SMTP_CLIENT As String = "MailService:Smtp"
        Public Const SEND_GRID_API As String = "MailService:SendGridApi"
        Public Const KM_SEND_GRID_API As String = "MailServices:KmSendGridApi"
    End Class

    Public MustInherit Class CentreSettingsKeys
        Public Const BCPPaymentsEnabled As String = "BCPPaymentsEnabled"
        Public Const KindyHubEnabled As String = "KindyHubEnabled"
    End Class

    ' Cap for weekly attendances reported under 'Pre-school – not a responsible person'
    ' Effective from 1 Jan 2018
    Public Const CCS_MAX_PRE_SCHOOL_HOURS As Decimal = 36D

    ' Administrators have 7 days to cancel an override key AFTER THEY ARE REGISTERED in MD
    ' Calibration administrators ignore this time limit
    Public Const CCS_DEVICE_KEY_REGISTRATON_DAYS As Integer = 7

    ''' <summary>
    ''' SendGrid API key
    ''' </summary>
    Public Const SendGridApiKey As String = "YOUR_SENDGRID_API_KEY"
End Class
