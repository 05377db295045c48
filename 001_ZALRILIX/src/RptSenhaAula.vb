Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Typed wrapper around the embedded RptSenhaAula.rpt: the class ticket (DataSetAulas.ListaClientesAula).
''' </summary>
Public Class RptSenhaAula
    Inherits ReportClass

    ''' <summary>
    ''' Always True; setting it has no effect.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Constant short name of the embedded ticket report; assignments are discarded.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "RptSenhaAula.rpt"
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Namespace-qualified name under which the embedded .rpt is found; renaming the namespace or
    ''' the file without updating it breaks loading.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "ZALRILIX.RptSenhaAula.rpt"
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Only the base constructor runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

End Class
