Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' Designer component that gives out a new cyrAgentes for each CreateReport call through
''' ICachedReport.
''' </summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcyrAgentes
    Inherits Component
    Implements ICachedReport

    ' Methods
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim document1 As New cyrAgentes
        ' The report gets this component's Site, so it uses the same hosting container.
        document1.Site = Me.Site
        Return document1
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim text1 As String
        ' No custom cache key is built. Every request gets Nothing, whatever its content.
        text1 = Nothing
        Return text1
    End Function


    ' Properties
    <Browsable(False)> Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Assignments are ignored, so the report always reports itself as cacheable.
            Return
        End Set
    End Property

    <Browsable(False)> Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            Return
        End Set
    End Property

    <Browsable(False)> Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
            Return
        End Set
    End Property

End Class
