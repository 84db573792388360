' Supplies crtIndigenousReport instances through the ICachedReport interface, with fixed caching
' settings. Each property getter returns a constant and each setter discards the value it is
' given, so the settings cannot be changed at runtime.
Imports Microsoft.VisualBasic
Imports System
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.ComponentModel
<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions),"report.bmp")>  _
Public Class CachedcrtIndigenousReport
    Inherits Component
    Implements ICachedReport


    ''' <summary>
    ''' Builds a new report on every call and gives it this component's Site, so the report sits in
    ''' the same container as the component that made it.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements ICachedReport.CreateReport

		Dim report As New crtIndigenousReport

		report.Site = Me.Site

		Return report

    End Function

    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        <System.Diagnostics.DebuggerStepThrough()> _
        Get
            ' Caching is always on, whatever is assigned to the property.
            Return True
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        <System.Diagnostics.DebuggerStepThrough()> _
        Get
            ' Always False, whatever is assigned.
            Return False
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        <System.Diagnostics.DebuggerStepThrough()> _
        Get
            ' Always the shared default timeout from CachedReportConstants; assigned values are
            ' ignored.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
        End Set
    End Property

    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' The default implementation is to let CrystalReportViewer figures out the key
        Return Nothing
    End Function

End Class
