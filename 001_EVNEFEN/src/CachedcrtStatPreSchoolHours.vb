' Supplies the report engine with new crtStatPreSchoolHours reports through the ICachedReport
' interface, so a viewer can ask this component for a report and read its caching settings. The
' cache settings are fixed: each getter returns a constant and each setter throws away the value
' it is given.
Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcrtStatPreSchoolHours
    Inherits Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property IsCacheable() As Boolean _
               Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Assigning to this property has no effect, because the setter is empty; reads always
            ' give True.
            Return True
        End Get
        Set(value As Boolean)

        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean _
           Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(value As Boolean)

        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan _
           Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' The timeout always comes from the shared constant; as with the other properties, the
            ' setter ignores assignments.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value As TimeSpan)

        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument _
               Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As crtStatPreSchoolHours = New crtStatPreSchoolHours()
        ' The new report takes this component's site, so it joins the same container as the
        ' component that created it.
        rpt.Site = Me.Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String _
               Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' Returning Nothing gives the engine no custom cache key for any request.
        Return Nothing
    End Function
End Class
