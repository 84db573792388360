''' <summary>
''' Reasons a booking cannot be deleted; None is the zero default value.
''' </summary>
Public Enum BookingCanNotBeDeletedReason
    None
    FeeGenerated
    UploadedToKiosk
End Enum
