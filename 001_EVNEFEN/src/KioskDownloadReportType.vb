''' <summary>
''' Severity of a kiosk download report entry; Success is the zero default value.
''' </summary>
Public Enum KioskDownloadReportType
    Success
    Warn
    [Error]
End Enum
