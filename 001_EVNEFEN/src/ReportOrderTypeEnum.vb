''' <summary>
''' Sort direction for reports; Asc is the zero default value.
''' </summary>
Public Enum ReportOrderTypeEnum
    Asc
    Desc
End Enum
