''' <summary>
''' The terminal's print settings (settings table, per id_Terminal), filled by
''' Geral.VerificaRequisitosImpressaoVenda.
''' </summary>
Public Class PropriedadesImpressao
    Public Shared ImpressoraA4 As String = ""
    Public Shared ImpressoraRolo As String = ""
    ''' <summary>"1" roll printer, "2" A4.</summary>
    Public Shared TipoImpressaoVenda As String = ""
    Public Shared QuestionaImprimeVenda As String = ""
    Public Shared NumVias As String = ""
    Public Shared MargemEsquerda As String = ""
    Public Shared MostraBoxDocumento As Boolean
    Public Shared Moeda As String = ""
End Class
