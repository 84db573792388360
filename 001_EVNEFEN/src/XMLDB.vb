''' <summary>
''' The older company file format: only the connection string and the web service settings.
''' ReadCompanyXMLFileOld reads it and rewrites the file as XMLDBNEW.
''' </summary>
Public Class XMLDB
    Public Property MainConnectionString As String = ""
    Public Property FaCSIA_URL As String = ""
    Public Property EziPayments_URL As String = ""
    Public Property SourceSystemCodeType As String = ""
    Public Property UpdatedBy As String = ""
    Public Property UpdateDate As Date
End Class
