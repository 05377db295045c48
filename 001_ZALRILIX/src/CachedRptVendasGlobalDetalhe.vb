' Wraps the RptVendasGlobalDetalhe report as a designer component that a Crystal Reports cached
' report source reaches through ICachedReport. CreateReport builds the report on demand. The
' properties fix the caching policy: the report is cacheable, it does not share database logon,
' and it uses the default timeout from CachedReportConstants.
Option Explicit On

Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedRptVendasGlobalDetalhe
    Inherits Component

    Implements ICachedReport
#Region " Report Source Implementation."

    ''' <summary>
    ''' Each call returns a new report instance that carries this component's Site.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport

        Dim rptDoc As ReportDocument
        Dim rpt As New RptVendasGlobalDetalhe()
        rpt.Site = Me.Site
        rptDoc = rpt
        Return rptDoc
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing

        Return key
    End Function

    ''' <summary>
    ''' These getters return constants and the setters discard the value, so assigning these
    ''' properties never changes the caching behaviour.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
            'do nothing
        End Set
    End Property


    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            'do nothing
        End Set
    End Property


    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal Value As TimeSpan)
            'do nothing
        End Set
    End Property
#End Region
End Class
