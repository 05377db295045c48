' Defines a strongly typed Crystal Reports class for the embedded
' RptVendasGlobalFormaPagamento.rpt resource, plus a component that serves it through
' ICachedReport. The report class only names its resource and exposes the report's sections by
' position. Layout and data binding come from the .rpt definition and the ReportClass base. The
' cached wrapper builds a fresh instance of the report whenever asked and reports a fixed caching
' policy with the same shape as the other cached report wrappers.
Option Explicit On

Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

Public Class RptVendasGlobalFormaPagamento
    Inherits ReportClass

    ''' <summary>
    ''' Fixed to True. The empty setter ignores any assignment, as do the setters of the two
    ''' resource name properties below.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' ResourceName and FullResourceName locate the embedded .rpt that the base class loads. The
    ''' full name adds the ZALRILIX prefix, so renaming the file or its root namespace means both
    ''' strings must change with it.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "RptVendasGlobalFormaPagamento.rpt"
        End Get
        Set(ByVal Value As String)
        End Set
    End Property



    Public Overrides Property FullResourceName() As String
        Get
            Return "ZALRILIX.RptVendasGlobalFormaPagamento.rpt"
        End Get
        Set(ByVal Value As String)
        End Set
    End Property
    ''' <summary>
    ''' Only calls the base constructor. The report definition itself comes through ReportClass from
    ''' the resource named above.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#Region "Report Sections"
    '<summary>
    'Returns the requested report section. 
    'Throws an exception if the section does not exist.
    '</summary>
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Sections are fetched by index, not by name: Section1 is index 0 and Section5 is
            ' index 8. Adding, removing or reordering sections in the .rpt therefore changes which
            ' section each property returns.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportHeaderSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' ReportHeaderSection2 is index 1 while PageHeaderSection1 is index 3, so the numbers
            ' in these names do not follow the order of the sections.
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property PageHeaderSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property PageHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupFooterSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property

#End Region

End Class

''' <summary>
''' Caching wrapper for RptVendasGlobalFormaPagamento, built the same way as the
''' CachedRptVendasGlobalDetalhe component.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedRptVendasGlobalFormaPagamento
    Inherits Component

    Implements ICachedReport
#Region " Report Source Implementation."

    ''' <summary>
    ''' Returns a new report object on every call and passes this component's Site on to it.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport

        Dim rptDoc As ReportDocument
        Dim rpt As New RptVendasGlobalFormaPagamento()
        rpt.Site = Me.Site
        rptDoc = rpt
        Return rptDoc
    End Function

    ''' <summary>
    ''' The key stays Nothing, so no customized cache key is supplied for any request.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing

        Return key
    End Function

    ''' <summary>
    ''' Always True. The setter is empty.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
            'do nothing
        End Set
    End Property


    ''' <summary>
    ''' Always False, whatever is assigned.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            'do nothing
        End Set
    End Property


    ''' <summary>
    ''' The timeout comes from the shared CachedReportConstants.DEFAULT_TIMEOUT. Changing that
    ''' constant therefore affects both wrappers shown here.
    ''' </summary>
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
