''' <summary>
''' The company file (&lt;name&gt;.xml) as ReadCompanyXMLFile and WriteCompanyXMLFile keep it: which
''' database the company uses and where it is, its connection string and the web service addresses.
''' </summary>
Public Class XMLDBNEW
    Public Property DatabaseType As String = "ACCDB"
    Public Property DatabaseLocation As String = ""
    Public Property DatabaseName As String = ""
    Public Property MainConnectionString As String = ""
    Public Property FaCSIA_URL As String = ""
    Public Property EziPayments_URL As String = ""
    Public Property SourceSystemCodeType As String = ""
    Public Property UpdateDate As Date
End Class
