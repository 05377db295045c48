' Stand-in for the Crystal Reports viewer (CrystalDecisions.Windows.Forms), a report renderer that
' can't be had here. Plain: it shows the report it is given (title, formula texts and the rows in
' a grid) and its Imprimir button prints the report on the printer chosen in the print dialog.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.CrystalDecisions.Windows.Forms

    Public Enum ToolPanelViewType
        None = 0
        GroupTree = 1
    End Enum

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly vBarra As New ToolStrip
        Private ReadOnly vImprimir As New ToolStripButton("Imprimir")
        Private ReadOnly vAtualizar As New ToolStripButton("Atualizar")
        Private ReadOnly vCabecalho As New Label With {.Dock = DockStyle.Top, .AutoSize = True, .Padding = New Padding(6)}
        Private ReadOnly vGrelha As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        Private ReadOnly vEstado As New StatusStrip
        Private ReadOnly vEstadoTexto As New ToolStripStatusLabel

        Public Property ReportSource As Object
        ''' <summary>
        ''' ToolPanelView and the Show... properties after it are only stored: this stub never reads
        ''' them, while the real viewer shows or hides its panels and buttons by them.
        ''' </summary>
        Public Property ToolPanelView As ToolPanelViewType
        Public Property ShowGroupTreeButton As Boolean = True
        Public Property ShowLogo As Boolean = True
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowPageNavigateButtons As Boolean = True
        Public Property ShowParameterPanelButton As Boolean = True

        Public Sub New()
            vBarra.Items.AddRange({vImprimir, vAtualizar})
            vEstado.Items.Add(vEstadoTexto)
            Controls.AddRange({vGrelha, vCabecalho, vBarra, vEstado})
            AddHandler vImprimir.Click, AddressOf Imprimir
            AddHandler vAtualizar.Click, Sub() Refresh()
        End Sub

        Public Property ShowRefreshButton As Boolean
            Get
                Return vAtualizar.Visible
            End Get
            Set(value As Boolean)
                vAtualizar.Visible = value
            End Set
        End Property

        Public Property DisplayStatusBar As Boolean
            Get
                Return vEstado.Visible
            End Get
            Set(value As Boolean)
                vEstado.Visible = value
            End Set
        End Property

        ''' <summary>Zoom in percent of the normal text size.</summary>
        Public Sub Zoom(ByVal ZoomLevel As Integer)
            ' Here the level only scales fonts: 1 and 2, which the real viewer takes as page width
            ' and whole page, give text under 1 pt, and 0 makes the Font constructor throw.
            vCabecalho.Font = New Font(SystemFonts.DefaultFont.FontFamily, 9.0F * ZoomLevel / 100, FontStyle.Bold)
            vGrelha.Font = New Font(SystemFonts.DefaultFont.FontFamily, 8.25F * ZoomLevel / 100)
        End Sub

        ''' <summary>Shows the report source again: title and formula texts above, its rows in the grid.</summary>
        Public Overrides Sub Refresh()
            Dim vRelatorio = TryCast(ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            If vRelatorio IsNot Nothing Then
                Dim vTextos As New List(Of String)
                If "" & vRelatorio.SummaryInfo.ReportTitle <> "" Then vTextos.Add(vRelatorio.SummaryInfo.ReportTitle)
                vTextos.AddRange(vRelatorio.GetFormulas())
                vCabecalho.Text = String.Join(vbCrLf, vTextos)
                vGrelha.DataSource = vRelatorio.Dados
                vGrelha.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                vEstadoTexto.Text = If(vRelatorio.Dados Is Nothing, 0, vRelatorio.Dados.Rows.Count) & " registos"
            End If
            MyBase.Refresh()
        End Sub

        Private Sub Imprimir(sender As Object, e As EventArgs)
            Dim vRelatorio = TryCast(ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            If vRelatorio Is Nothing Then Exit Sub
            Using vDialogo As New PrintDialog
                If vRelatorio.PrintOptions.PrinterName <> "" Then vDialogo.PrinterSettings.PrinterName = vRelatorio.PrintOptions.PrinterName
                If vDialogo.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                vRelatorio.PrintOptions.PrinterName = vDialogo.PrinterSettings.PrinterName
                vRelatorio.PrintToPrinter(vDialogo.PrinterSettings.Copies, vDialogo.PrinterSettings.Collate, 0, 0)
            End Using
        End Sub

    End Class

End Namespace
