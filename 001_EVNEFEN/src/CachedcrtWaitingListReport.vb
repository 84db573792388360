Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

''' <summary>
''' Cacheable wrapper that hands out crtWaitingListReport instances. Every setter below ignores its
''' value, so the getters always return fixed settings.
''' </summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcrtWaitingListReport
    Inherits Component
    Implements ICachedReport

#Region " ICachedReport Implementation "

    ' Summary:
    '     Indicates whether this report is cacheable
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            'do nothing
        End Set
    End Property

    ' Summary:
    '     Indicates that this report requires database login.
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            ' Always False, so cached copies of this report share no database logon information.
            Return False
        End Get
        Set(ByVal value As Boolean)
            'do nothing
        End Set
    End Property


    ' Summary:
    '     The length of time the cached copy of the report is considered valid.
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            ' Every instance uses the same shared timeout constant.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            'do nothing
        End Set
    End Property

    ' Summary:
    '     Create the instance of the ReportDocument that is to be cached.
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim objrpt As crtWaitingListReport
        objrpt = New crtWaitingListReport
        ' Passes on this component's Site, which is Nothing when the component is not sited in a
        ' container.
        objrpt.Site = Site
        Return objrpt
    End Function

    ' Summary:
    '     A unique string identifier for this cached report. By default, the name
    '     of the Type of the CachedReport shall be used for this.
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' By default return nothing, in order to use the 
        ' default which is the type name.
        Return Nothing
    End Function

#End Region

End Class
