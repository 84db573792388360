' Wraps the crtCOVID19Supplementary report so that a Crystal Reports cache can create it through
' ICachedReport. The properties return fixed settings, and CreateReport builds a new report on
' each call. The class keeps no state of its own.
Option Strict Off
Option Explicit On


<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcrtCOVID19Supplementary
    Inherits System.ComponentModel.Component
	Implements CrystalDecisions.ReportSource.ICachedReport


	Public Sub New()
		MyBase.New
	End Sub


	''' <summary>
	''' The setter is empty, so any value assigned is dropped and the getter still returns True.
	''' </summary>
	Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
		Get
			Return  True
		End Get
		Set
		End Set
	End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
		Get
			Return False
		End Get
		Set
		End Set
	End Property


	Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
		Get
			Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
		End Get
		Set
		End Set
	End Property


	''' <summary>
	''' Each call makes a fresh instance and copies this component's Site onto it, so the report
	''' sits in the same container as the wrapper.
	''' </summary>
	Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
		Dim tempReport As crtCOVID19Supplementary = New crtCOVID19Supplementary
		tempReport.Site = Me.Site
		Return tempReport
	End Function


	''' <summary>
	''' The request is ignored and Nothing comes back every time, so no key is built from the
	''' request context.
	''' </summary>
	Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
		Return Nothing
	End Function
End Class
