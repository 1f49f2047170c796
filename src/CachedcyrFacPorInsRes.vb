' Exposes the cyrFacPorInsRes report as a component through the Crystal Reports ICachedReport
' interface. CreateReport builds a new report instance on each call. The other members return
' fixed values: the report is cacheable, database logon is not shared, the timeout is the
' library's default and there is no custom cache key.
Imports System.ComponentModel
Imports CrystalDecisions.ReportSource

<Global.System.Drawing.ToolboxBitmapAttribute(GetType(Global.CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcyrFacPorInsRes
    Inherits Component
    Implements Global.CrystalDecisions.ReportSource.ICachedReport

    Public Overridable Function CreateReport() As Global.CrystalDecisions.CrystalReports.Engine.ReportDocument Implements Global.CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim report As cyrFacPorInsRes = New cyrFacPorInsRes()
        ' Passing on this component's site lets the new report reach the same container services.
        ' An unsited component passes Nothing.
        report.Site = Me.Site
        Return report
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As Global.CrystalDecisions.Shared.RequestContext) As String Implements Global.CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' The request is never read, so every request gets Nothing here.
        Dim key As String = Nothing
        Return key
    End Function

    '''<summary>
    '''Gets a value indicating whether the report can be cached at all.
    '''</summary>
    Public Overridable Property IsCacheable() As Boolean Implements Global.CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements Global.CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' This is fixed at False. Like every setter in this class, the one below discards the
            ' assigned value.
            Return False
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property

    ''<summary>
    ''Specifies the length of time for which a report can stay in the 
    ''cache.
    ''</summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements Global.CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            'Do nothing
        End Set
    End Property
End Class
