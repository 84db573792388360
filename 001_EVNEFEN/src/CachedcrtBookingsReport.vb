''' <summary>
''' The toolbox icon is the "report.bmp" resource looked up beside the ExportOptions type, not a
''' bitmap from this project.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>
Public Class CachedcrtBookingsReport
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport
    ''' <summary>
    ''' Determines whether the report object is cacheable.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' The setter discards its value, so this report stays cacheable whatever a caller
            ' assigns.
            Return True
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Sets whether the logon information is shared.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Always False, and the setter discards its value, so database logon information is
            ' never shared with other report instances.
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Sets the time the cache is alive before the report object expires.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Always the library default; values assigned to this property are discarded, so the
            ' timeout cannot be changed per instance.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
        End Set
    End Property
    ''' <summary>
    ''' Creates the Report object.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' Each call builds a fresh report and hands it this component's Site, so the report sits
        ' in the same container context as its wrapper.
        Return New crtBookingsReport() With {.Site = Me.Site}
    End Function
    ''' <summary>
    ''' Provides extra information about the report request.
    ''' </summary>
    ''' <param name="request">Contains information about the report request. This information includes information such as locale, preferred view, parameters, etc. </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        'The default cache key is produced internally by using the rpt file path and the report parameters. 
        'To customize the cache key, you need to compute your own string based on the properties found in the request context. 
        'For example, if the report depends on the user and if the credentials don't flow on the database login when using OLEDB, 
        'then you can add CachedReportConstants.USERIDENTITY_Token + Thread.CurrentPrincipal.Identity.Name.ToString(System.Globalization.CultureInfo.InvariantCulture)
        'Multiple customizations can be concatenated to this default key using the CachedReportConstants.KEY_SEPARATOR_STRING delimiter, 
        'for example, return CachedReportConstants.KEY_SEPARATOR_STRING + "customkey1" + CachedReportConstants.KEY_SEPARATOR_STRING + "customkey2"
        'Please refer to the help for the ICachedReport.GetCustomizedCacheKey() method in the .NET Developer's Guide.
        Return Nothing
    End Function
End Class
