''' <summary>
''' Column data types that IDatabase.AddField uses when it adds fields to tables.
''' </summary>
Public Enum ColType
    Text
    [Integer]
    [Long]
    [Date]
    GUID
    Currency
    Memo
    [Boolean]
End Enum
