Option Strict Off
Option Explicit On

Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ComponentModel
''' <summary>
''' The toolbox icon is the report.bmp resource, looked up relative to the ExportOptions type.
''' </summary>
<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedLockedByUser
    Inherits Component
    Implements ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' This always reports cacheable; assignments are dropped, so only an override can change it.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' do nothing
        End Set
    End Property

    'By default the Report object will be shared among all users, 
    'Override with True to create separate instance of Report for each logon
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' do nothing
        End Set
    End Property


    ''' <summary>
    ''' This is fixed to the shared default timeout; a set call has no effect.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            ' do nothing
        End Set
    End Property


    'Method to create a fresh report; derived cached reports must override this method to provide report object to cache
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        ' A new instance is built on each call, so the cache owns every report it receives.
        Dim oRpt As New LockedByUser
        ' This passes on the component's Site, which is Nothing unless the component is hosted in
        ' a container.
        oRpt.Site = Site
        Return oRpt
    End Function

    'This method is used to generate customized cache key based on RequestContext
    'Users can override this method to use their own cache key depending upon their application.
    'By default, The ViewerCore caches report based on information provided in RequestContext.
    'If this function returns null, default cache key is used
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        ' The request is never read, so every call gives the same result.
        Return Nothing
    End Function

End Class
