' Exposes the ReleaseBreakdown report to Crystal's report cache with fixed settings: it is
' cacheable, it does not share database logon info, and it uses the library's default timeout.
' Assignments to these properties are dropped, so a subclass must override the getters to change
' them.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> Public Class CachedReleaseBreakdown
	Inherits Component

	Implements ICachedReport

	Public Sub New()
		MyBase.New()
	End Sub

	Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
		Get
			Return True
		End Get
		Set(ByVal Value As Boolean)
		End Set
	End Property

	Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
		Get
			Return False
		End Get
		Set(ByVal Value As Boolean)
		End Set
	End Property

	Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
		Get
			Return CachedReportConstants.DEFAULT_TIMEOUT
		End Get
		Set(ByVal Value As TimeSpan)
		End Set
	End Property

	''' <summary>
	''' Builds a new document on each call, sharing this component's Site.
	''' </summary>
	Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
		Dim rpt As New ReleaseBreakdown
		rpt.Site = Site
		Return rpt
	End Function

	''' <summary>
	''' Returning Nothing supplies no custom cache key for any request.
	''' </summary>
	Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
		Return Nothing
	End Function

End Class
