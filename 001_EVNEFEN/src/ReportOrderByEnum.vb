''' <summary>
''' Sort key for reports; None is the zero default value.
''' </summary>
Public Enum ReportOrderByEnum
    None
    Name
    Age
    Birthday
End Enum
