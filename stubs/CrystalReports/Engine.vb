' Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine, .Shared and
' .ReportSource), a report renderer that can't be had here; the .rpt layouts are absent too.
' Plain: a report keeps its data source, summary info and formula fields; the viewer
' (Viewer.vb) shows them, and PrintToPrinter prints the same as text lines through
' System.Drawing.Printing to the printer named in PrintOptions.PrinterName.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Public ReadOnly Property SummaryInfo As New SummaryInfo
        Public ReadOnly Property DataDefinition As New DataDefinition
        Public ReadOnly Property PrintOptions As New PrintOptions
        Public ReadOnly Property ReportDefinition As New ReportDefinition
        ''' <summary>The table the report shows: the DataTable given, or the first table of the DataSet.</summary>
        Public Property Dados As DataTable

        Public Sub SetDataSource(ByVal dataSet As Object)
            If TypeOf dataSet Is DataSet Then
                Dados = CType(dataSet, DataSet).Tables(0)
            Else
                Dados = CType(dataSet, DataTable)
            End If
        End Sub

        ''' <summary>The formula texts as the report shows them: a quoted literal shows its text.</summary>
        Public Function GetFormulas() As List(Of String)
            Dim vLinhas As New List(Of String)
            For Each vCampo As FormulaFieldDefinition In DataDefinition.FormulaFields
                Dim vTexto As String = "" & vCampo.Text
                If vTexto.Length >= 2 AndAlso vTexto.StartsWith("'") AndAlso vTexto.EndsWith("'") Then vTexto = vTexto.Substring(1, vTexto.Length - 2)
                If vTexto.Length > 0 Then vLinhas.Add(vTexto)
            Next
            Return vLinhas
        End Function

        ''' <summary>
        ''' The report as text lines: title, formula texts, then the rows one a line under the
        ''' column heads, or, when that line is wider than vMaxCaracteres, each row as "column: value" lines.
        ''' </summary>
        Public Function GetLinhas(ByVal vMaxCaracteres As Integer) As List(Of String)
            Dim vLinhas As New List(Of String)
            If "" & SummaryInfo.ReportTitle <> "" Then vLinhas.Add(SummaryInfo.ReportTitle)
            vLinhas.AddRange(GetFormulas())
            If Dados Is Nothing Then Return vLinhas
            Dim vLarguras(Dados.Columns.Count - 1) As Integer
            For c As Integer = 0 To Dados.Columns.Count - 1
                vLarguras(c) = Dados.Columns(c).ColumnName.Length
                For Each vLinha As DataRow In Dados.Rows
                    vLarguras(c) = Math.Min(30, Math.Max(vLarguras(c), TextoCampo(vLinha(c)).Length))
                Next
            Next
            vLinhas.Add("")
            If vLarguras.Sum() + vLarguras.Length - 1 <= vMaxCaracteres Then
                vLinhas.Add(String.Join(" ", Dados.Columns.Cast(Of DataColumn).Select(Function(d, c) Ajusta(d.ColumnName, vLarguras(c)))))
                For Each vLinha As DataRow In Dados.Rows
                    vLinhas.Add(String.Join(" ", vLinha.ItemArray.Select(Function(v, c) Ajusta(TextoCampo(v), vLarguras(c)))))
                Next
            Else
                For Each vLinha As DataRow In Dados.Rows
                    For c As Integer = 0 To Dados.Columns.Count - 1
                        vLinhas.Add(Left(Dados.Columns(c).ColumnName & ": " & TextoCampo(vLinha(c)), vMaxCaracteres))
                    Next
                    vLinhas.Add("")
                Next
            End If
            Return vLinhas
        End Function

        Private Shared Function TextoCampo(ByVal vValor As Object) As String
            If TypeOf vValor Is Date AndAlso CDate(vValor).TimeOfDay.Ticks = 0 Then Return CDate(vValor).ToShortDateString
            Return vValor.ToString
        End Function

        Private Shared Function Ajusta(ByVal vTexto As String, ByVal vLargura As Integer) As String
            Return Left(vTexto, vLargura).PadRight(vLargura)
        End Function

        ''' <summary>Prints GetLinhas (as wide as the page) on the printer PrintOptions names (the default one when empty); page range 0, 0 is all.</summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Dim vLinhas As List(Of String) = Nothing
            Dim vProxima As Integer = 0
            Using vDocumento As New PrintDocument, vLetra As New Font(FontFamily.GenericMonospace, 8)
                vDocumento.DocumentName = If("" & SummaryInfo.ReportTitle = "", "Relatorio", SummaryInfo.ReportTitle)
                If "" & PrintOptions.PrinterName <> "" Then vDocumento.PrinterSettings.PrinterName = PrintOptions.PrinterName
                vDocumento.PrinterSettings.Copies = nCopies
                vDocumento.PrinterSettings.Collate = collated
                If PrintOptions.PrinterDuplex = [Shared].PrinterDuplex.Simplex Then vDocumento.PrinterSettings.Duplex = Duplex.Simplex
                AddHandler vDocumento.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        ' The page's bounds are in hundredths of an inch; Mono's printing draws in points.
                        e.Graphics.Transform = New Drawing2D.Matrix(0.72F, 0, 0, 0.72F, 0, 0)
                        If vLinhas Is Nothing Then vLinhas = GetLinhas(CInt(Math.Floor(e.MarginBounds.Width * 10 / e.Graphics.MeasureString("MMMMMMMMMM", vLetra).Width)))
                        Dim vY As Single = e.MarginBounds.Top
                        While vProxima < vLinhas.Count AndAlso vY + vLetra.GetHeight(e.Graphics) <= e.MarginBounds.Bottom
                            e.Graphics.DrawString(vLinhas(vProxima), vLetra, Brushes.Black, e.MarginBounds.Left, vY)
                            vY += vLetra.GetHeight(e.Graphics)
                            vProxima += 1
                        End While
                        e.HasMorePages = vProxima < vLinhas.Count
                    End Sub
                vDocumento.Print()
            End Using
        End Sub

        Public Sub Close()
            Dados = Nothing
        End Sub
    End Class

    ''' <summary>A report class generated from a .rpt: the resource names say which layout it stands for.</summary>
    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property ResourceName As String
        Public Overridable Property FullResourceName As String
    End Class

    Public Class SummaryInfo
        Public Property ReportTitle As String
        Public Property ReportAuthor As String
    End Class

    Public Class DataDefinition
        Public ReadOnly Property FormulaFields As New FormulaFieldDefinitions
    End Class

    ''' <summary>The report's formula fields; a name the report has not seen yet is added (no .rpt defines them here).</summary>
    Public Class FormulaFieldDefinitions
        Inherits List(Of FormulaFieldDefinition)

        Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As FormulaFieldDefinition
            Get
                Dim vCampo As FormulaFieldDefinition = Find(Function(f) f.Name = fieldName)
                If vCampo Is Nothing Then
                    vCampo = New FormulaFieldDefinition With {.Name = fieldName}
                    Add(vCampo)
                End If
                Return vCampo
            End Get
        End Property
    End Class

    Public Class FormulaFieldDefinition
        Public Property Name As String
        Public Property Text As String
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String = ""
        Public Property PrinterDuplex As [Shared].PrinterDuplex = [Shared].PrinterDuplex.Default
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New List(Of Section)
    End Class

    Public Class Section
        Public Property Name As String
    End Class

End Namespace

Namespace Global.CrystalDecisions.Shared

    Public Enum PrinterDuplex
        [Default] = 0
        Simplex = 1
    End Enum

    Public Class ExportOptions
    End Class

End Namespace

Namespace Global.CrystalDecisions.ReportSource

    Public Interface ICachedReport
        Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As RequestContext) As String
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
    End Interface

    Public Class RequestContext
    End Class

    Public Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromHours(6)
    End Class

End Namespace
