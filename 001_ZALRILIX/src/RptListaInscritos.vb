Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Typed wrapper around the embedded RptListaInscritos.rpt: the enrolment list of the classes (DataSetAulas.ListaInscritos).
''' </summary>
Public Class RptListaInscritos
    Inherits ReportClass

    ''' <summary>
    ''' Always True; the setter ignores any value assigned to it.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Fixed short name of the embedded report; assignments are silently dropped.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "RptListaInscritos.rpt"
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Namespace-qualified name used to find the embedded .rpt; if the namespace or file changes,
    ''' this string must change with it or loading fails.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "ZALRILIX.RptListaInscritos.rpt"
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Only calls the base constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

End Class
