''' <summary>
''' Start of ZALRILIX. Other programs of the product start it once per job with key/:value
''' switches, e.g. RenraRen's Service38: who/:printvenda numdocumentos/:15;16 serie/:1
''' instancia/:(enc) user/:(enc) pwd/:(enc) tipoBD/:SQL nomeBD/:HC output/:3 query/:(enc)
''' pathServidor/:\\srv\hc Terminal/:1 UserLoginHC/:1 MostraProgressBar/:0.
''' instancia, user, pwd and query come encrypted with the programs' Encripta.
''' </summary>
Public Module mStart

    ''' <summary>
    ''' LerArgumentos fills these switch values and the jobs read them; an absent switch leaves "",
    ''' except Estado, which defaults to "0" so that MarcarAula books into the reception table.
    ''' Being Shared, they persist between runs in the same process.
    ''' </summary>
    Public Class HC6
        Public Shared Who As String = ""
        Public Shared Query As String = ""
        Public Shared NumDocumentos As String = ""
        Public Shared Serie As String = ""
        Public Shared Output As String = ""
        Public Shared PathServidor As String = ""
        Public Shared UserLoginHC As String = ""
        Public Shared MostraProgressBar As String = ""
        Public Shared TituloNotificacao As String = ""
        Public Shared IDG As String = ""
        Public Shared Data As String = ""
        Public Shared Estado As String = "0"
    End Class

    ''' <summary>
    ''' Main reads CentroLocal, Multicentro and SubDominio from the settings, while Terminal comes
    ''' from the switch; all of them stay 0 or "" when no value is given.
    ''' </summary>
    Public Class ZALRILIX
        Public Shared CentroLocal As Integer
        Public Shared Multicentro As Integer
        Public Shared Terminal As Integer
        Public Shared SubDominio As String = ""
    End Class

    Public Class Terminal
        ''' <summary>
        ''' Closes the other running copies of this program whose window has the given title.
        ''' </summary>
        Public Shared Sub FecharInstancias(ByVal vTitulo As String)
            Dim vAtual As Process = Process.GetCurrentProcess()
            For Each vProcesso As Process In Process.GetProcessesByName(vAtual.ProcessName)
                ' The current process is skipped by id. Prefixing "" turns a Nothing title into
                ' "", and CloseMainWindow only asks a window to close and does not wait for it.
                If vProcesso.Id <> vAtual.Id AndAlso "" & vProcesso.MainWindowTitle = vTitulo Then vProcesso.CloseMainWindow()
            Next
        End Sub
    End Class

    Public Sub Main()
        Application.EnableVisualStyles()
        ' These must run before any form is created.
        Application.SetCompatibleTextRenderingDefault(False)

        ' Skip(1) drops the program path, which GetCommandLineArgs returns as its first element.
        LerArgumentos(Environment.GetCommandLineArgs().Skip(1))

        ' The database has to be open before the settings are read; if it fails to open, End stops
        ' the process at once and no job runs.
        If BaseDados.AbrirBD() = False Then
            MsgBox("Não foi possível abrir a base de dados.", MsgBoxStyle.Critical, "Health Center Software")
            End
        End If

        ' Val gives 0 for a missing or non-numeric setting, and any exception leaves the defaults
        ' in place while the job still runs.
        Try
            ZALRILIX.CentroLocal = Val(Geral.GetSettings("CentroLocal", ""))
            ZALRILIX.Multicentro = Val(Geral.GetSettings("MultiCentro", ""))
            ZALRILIX.SubDominio = "" & Geral.GetSettings("SubDominio", "")
        Catch ex As Exception
        End Try

        ' LerArgumentos lowercases who, so the Case labels of ExecutaTrabalho have to be written
        ' in lowercase.
        ExecutaTrabalho(HC6.Who)
    End Sub

    ''' <summary>
    ''' Reads the key/:value switches. A value that had spaces reaches here split over several
    ''' arguments; the pieces without "/:" are joined back to the value before them.
    ''' </summary>
    Public Sub LerArgumentos(ByVal vArgumentos As IEnumerable(Of String))
        Dim vSwitches As New List(Of String())
        For Each vArgumento As String In vArgumentos
            ' Only the first "/:" splits, so a value may itself contain "/:". Because vPos must be
            ' > 0, an argument that begins with "/:" counts as a continuation piece, and any piece
            ' that comes before the first switch is dropped.
            Dim vPos As Integer = vArgumento.IndexOf("/:")
            If vPos > 0 Then
                vSwitches.Add({vArgumento.Substring(0, vPos), vArgumento.Substring(vPos + 2)})
            ElseIf vSwitches.Count > 0 Then
                ' Each piece is rejoined with a single space, e.g. "query/:Fatura" and "Recibo"
                ' give query = "Fatura Recibo"; runs of spaces in the original come back as one.
                vSwitches(vSwitches.Count - 1)(1) &= " " & vArgumento
            End If
        Next

        For Each vSwitch As String() In vSwitches
            Dim vValor As String = vSwitch(1)
            ' Keys match case-insensitively and unknown keys are ignored; when a key is repeated,
            ' the last one applied wins, since switches are handled in order.
            Select Case vSwitch(0).ToLower
                Case "who" : HC6.Who = vValor.ToLower
                ' Only instancia, user, pwd and query pass through DesEncripta; the other values
                ' are used as given, and only who is lowercased.
                Case "instancia" : BaseDados.SQLinstancia = DesEncripta(vValor)
                Case "user" : BaseDados.SQLuser = DesEncripta(vValor)
                Case "pwd" : BaseDados.SQLpwd = DesEncripta(vValor)
                Case "tipobd" : BaseDados.TipoBD = vValor
                Case "nomebd" : BaseDados.NomeBD = vValor
                Case "query" : HC6.Query = DesEncripta(vValor)
                Case "numdocumentos" : HC6.NumDocumentos = vValor
                Case "serie" : HC6.Serie = vValor
                Case "output" : HC6.Output = vValor
                Case "pathservidor" : HC6.PathServidor = vValor
                ' A non-numeric terminal becomes 0.
                Case "terminal" : ZALRILIX.Terminal = Val(vValor)
                Case "userloginhc" : HC6.UserLoginHC = vValor
                Case "mostraprogressbar" : HC6.MostraProgressBar = vValor
                Case "titulonotificacao" : HC6.TituloNotificacao = vValor
                Case "idg" : HC6.IDG = vValor
                Case "data" : HC6.Data = vValor
                Case "estado" : HC6.Estado = vValor
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Runs the job that who names (the README lists them).
    ''' </summary>
    Friend Sub ExecutaTrabalho(ByVal vWho As String)
        ' Jobs started with Application.Run block until their form closes, and a Tag is set before
        ' Run so the form can read it when it loads. An unknown who shows a message and Main
        ' returns, which ends the process.
        Select Case vWho
            Case "mapaaulas"
                Application.Run(FrmMapaAulas)
            Case "inscritosaula"
                ' query: the class cell "IDG;Lotacao;Inscritos;Vagas;Espera;Aula;Professor"
                FrmMapaAulasInscritos.Tag = HC6.Query
                Application.Run(FrmMapaAulasInscritos)
            Case "imprimiraulas"
                ' query: the classes "IDG;IDG;..."
                FrmMapaAulasImprimir.Tag = HC6.Query
                Application.Run(FrmMapaAulasImprimir)
            Case "marcaraula"
                MarcarAula()
            Case "covid"
                Application.Run(FrmCovidSubmeter)
            Case "notificacoes"
                Application.Run(FrmNotificacoesSend)
            Case "analisefaturacao"
                AnaliseFaturacao()
            Case "printvenda"
                ImprimirVendas()
            Case "aniversarios"
                Geral.Aniversario(HC6.Query)
            Case "series"
                Application.Run(FrmSeries)
            Case Else
                MsgBox("Trabalho desconhecido: " & vWho, MsgBoxStyle.Exclamation, "Health Center Software")
        End Select
    End Sub

    ''' <summary>
    ''' Books client query into class idg on date data (dd-MM-yyyy) in the reception table
    ''' (estado 0) or the app table (other estado), unless already booked, and prints the ticket.
    ''' </summary>
    Private Sub MarcarAula()
        ' ParseExact accepts only the exact dd-MM-yyyy form, so a missing or differently formatted
        ' data switch throws a FormatException, which nothing here catches.
        Dim vData As Date = Date.ParseExact(HC6.Data, "dd-MM-yyyy", Nothing)
        Aulas.GetDadosAula(HC6.IDG)
        ' Adds three counts: reception bookings on that day, app bookings on that day and a fixed
        ' reservation for the class on any day. Any total above 0 stops the job before it inserts
        ' or prints anything.
        If Aulas.VerificaMarcIDG(HC6.Query, HC6.IDG, vData) + Aulas.VerificaMarcIDGApp(HC6.Query, HC6.IDG, vData) + Aulas.VerificaReservaFixa(HC6.Query, HC6.IDG) > 0 Then
            MsgBox("O cliente já está marcado nesta aula.", MsgBoxStyle.Information, "Marcação de aula")
            Exit Sub
        ElseIf HC6.Estado = "0" Then
            Aulas.InserirMarcacao(HC6.Query, HC6.IDG, vData, "Marcar")
        Else
            Aulas.InserirMarcacaoAPP(HC6.Query, HC6.IDG, vData, "Marcar")
        End If
        ' When the terminal's print requirements fail, the booking stays made but no ticket is
        ' printed, and no message says so.
        If Geral.VerificaRequisitosImpressaoVenda(ZALRILIX.Terminal) Then Aulas.ImprimirSenha(HC6.Query, HC6.IDG, vData, HC6.Estado)
    End Sub

    ''' <summary>
    ''' The billing analysis over the caller's query: the collaborator and profile filters are
    ''' appended to it, its rows feed the global report and, totalled by Tabela and NomeGrupo,
    ''' the summary's tables and charts.
    ''' </summary>
    Private Sub AnaliseFaturacao()
        ' Cancelling either filter dialog ends the process with End, so no report is shown.
        If FrmAnaliseFaturacaoColab.ShowDialog() <> DialogResult.OK Then End
        If FrmAnaliseFaturacaoPerfil.ShowDialog() <> DialogResult.OK Then End
        ' Plain concatenation: the caller's query must accept the filter text appended straight
        ' after it, and the same text feeds both the report and the totals below.
        Dim vSQL As String = HC6.Query & FrmAnaliseFaturacaoColab.PtySQLColaboradores & FrmAnaliseFaturacaoPerfil.PtySQLPerfis
        Geral.ChamaRelatorioGlobal(New RptVendasGlobalDetalhe, vSQL, "Análise de Faturação", "", "", False, False)

        Dim vTabela As New DataTable
        Dim vAdaptador As New OleDbDataAdapter(vSQL, BaseDados.SQLconexao)
        ' The query runs a second time, into a plain DataTable; its rows must carry Tabela,
        ' NomeGrupo and Valor.
        vAdaptador.Fill(vTabela)
        Dim vTotais As New SortedDictionary(Of String, SortedDictionary(Of String, Decimal))
        For Each vLinha As DataRow In vTabela.Rows
            ' Prefixing "" turns DBNull into "", so a null Tabela or NomeGrupo is totalled under
            ' an empty key. A null Valor adds nothing but still creates its group at 0. E.g. rows
            ' (A, X, 10), (A, X, 5.5) and (A, Y, null) give A: X = 15.5, Y = 0.
            If Not vTotais.ContainsKey("" & vLinha("Tabela")) Then vTotais.Add("" & vLinha("Tabela"), New SortedDictionary(Of String, Decimal))
            Dim vGrupos = vTotais("" & vLinha("Tabela"))
            If Not vGrupos.ContainsKey("" & vLinha("NomeGrupo")) Then vGrupos.Add("" & vLinha("NomeGrupo"), 0)
            If Not IsDBNull(vLinha("Valor")) Then vGrupos("" & vLinha("NomeGrupo")) += CDec(vLinha("Valor"))
        Next

        ' One row per Tabela.
        Dim vDados(vTotais.Count - 1, 8) As String
        Dim vNum As Integer = 0
        ' With no rows, vDados has upper bound -1 and therefore no rows at all, so the summary
        ' receives an empty array.
        For Each vTotal In vTotais
            vDados(vNum, 0) = String.Join(vbTab, vTotal.Value.Keys)
            ' Keys and values enumerate the same sorted dictionary, so column 1 stays aligned with
            ' column 0. The invariant culture writes 15.5 rather than "15,5".
            vDados(vNum, 1) = String.Join(vbTab, vTotal.Value.Values.Select(Function(v) v.ToString(Globalization.CultureInfo.InvariantCulture)))
            vDados(vNum, 2) = vTotal.Key
            vDados(vNum, 3) = "Valor"
            vDados(vNum, 4) = ""
            vDados(vNum, 5) = "false"
            vDados(vNum, 6) = "bar"
            ' Each Tabela colours its groups from GetCoresChart(1) on, so the first group of every
            ' chart gets the same colour.
            vDados(vNum, 7) = String.Join(vbTab, vTotal.Value.Keys.Select(Function(k, i) Geral.GetCoresChart(i + 1)))
            vDados(vNum, 8) = vTotal.Key
            vNum += 1
        Next
        FrmAnaliseFaturacaoResumo.SetDados(vDados)
        Application.Run(FrmAnaliseFaturacaoResumo)
    End Sub

    ''' <summary>
    ''' The sales documents RenraRen's service 38 hands over: numbers numdocumentos ("15;16") of
    ''' series serie, query their description ("Fatura Recibo"). Each is printed from its lines on
    ''' the terminal's printer (output 1), e-mailed to its client as a PDF (output 2), or both (3),
    ''' and marked exported.
    ''' </summary>
    Private Sub ImprimirVendas()
        ' If the terminal's print requirements fail, End stops the process and no document is
        ' printed, e-mailed or marked.
        If Geral.VerificaRequisitosImpressaoVenda(ZALRILIX.Terminal) = False Then End
        ' Output works as bit flags: 1 prints, 2 e-mails and 3 does both; Val("") is 0, which does
        ' neither. Because of AndAlso, GetEmailDocs is called only when bit 2 is set, and only
        ' once for all documents.
        Dim vEnvia As Boolean = (Val(HC6.Output) And 2) = 2 AndAlso Email.GetEmailDocs(True, True, "Vendas")
        ' "15;16" gives two passes. A number whose lines return no rows is skipped completely: it
        ' is not printed, mailed or marked exported.
        For Each vNumero As String In HC6.NumDocumentos.Split(";"c)
            Dim vDados As New DataSetVendas
            ' ComandoDocumento inserts the series, number and centre WHERE between this select and
            ' the tail that follows it.
            Dim vAdaptador As New OleDbDataAdapter(ComandoDocumento("select recibos.Numero, recibos.Serie, recibos.Data as DataRecibo, pagamentos_totais.ID_PagTotais as Registo, " &
                "pagamentos_totais.Descricao as NomeProduto, pagamentos_totais.Quantidade, pagamentos_totais.TaxaIVA, pagamentos_totais.Total, pagamentos_totais.TotalSemIVA, " &
                "pagamentos_totais.LinhaDoc, pagamentos_totais.MotivoIsencaoIVA, pagamentos_totais.ValorUnitario as Unitario, recibos.Nome as NomeRecibo, " &
                "recibos.Morada as MoradaRecibo, recibos.Codigo_Postal as CodigoPostalRecibo, recibos.Localidade as LocalidadeRecibo, recibos.Contribuinte as ContribuinteRecibo, " &
                "recibos.Lugar as LugarRecibo, recibos.HashControl as HASHCONTROL, users.Nome as Operador, pagamentos_totais.TipoCatIVA, pagamentos_totais.TotalIVA, " &
                "FormasPagamento.Nome as NomeFormaPag, recibos.Obs, Atletas.NumCliente as NumeroCliente, Atletas.NumSocio, pagamentos_totais.ValorUnitSemIVA, " &
                "pagamentos_totais.Data1, pagamentos_totais.Data2, pagamentos_totais.Caderneta, pagamentos_totais.ApresentaPeriodo " &
                "from recibos inner join pagamentos_totais on pagamentos_totais.id_Recibo = recibos.ID_Recibo left join users on recibos.CodOperador = users.id_user " &
                "left join FormasPagamento on recibos.Tipo = FormasPagamento.Codigo left join Atletas on recibos.Cliente = Atletas.Codigo", vNumero,
                " and pagamentos_totais.Eliminado = 0 order by pagamentos_totais.LinhaDoc"))
            vAdaptador.Fill(vDados.Venda)
            If vDados.Venda.Rows.Count = 0 Then Continue For
            For Each vLinha As DataSetVendas.VendaRow In vDados.Venda.Rows
                ' Every line gets the query text, such as "Fatura Recibo", as its document
                ' description.
                vLinha.TipoDocDesc = HC6.Query
            Next

            Dim vRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            ' A title like "Fatura Recibo 1-15" is also used as the PDF file name below.
            vRpt.SummaryInfo.ReportTitle = HC6.Query & " " & HC6.Serie & "-" & vNumero
            vRpt.SetDataSource(vDados.Venda)
            If (Val(HC6.Output) And 1) = 1 Then
                vRpt.PrintOptions.PrinterName = If(PropriedadesImpressao.TipoImpressaoVenda = "2", PropriedadesImpressao.ImpressoraA4, PropriedadesImpressao.ImpressoraRolo)
                ' The roll printer is used unless TipoImpressaoVenda is "2"; the number of copies
                ' comes from NumVias.
                vRpt.PrintToPrinter(Val(PropriedadesImpressao.NumVias), False, 0, 0)
            End If
            ' Prefixing "" turns a missing client or e-mail into "", and such a document is not
            ' mailed.
            Dim vEmailCliente As String = "" & ComandoDocumento("select Atletas.Email from recibos inner join Atletas on recibos.Cliente = Atletas.Codigo", vNumero, "").ExecuteScalar
            If vEnvia And vEmailCliente <> "" Then
                Dim vAnexo As String = vRpt.SummaryInfo.ReportTitle & ".pdf"
                ' The PDF is written to the temp folder under the title's name, and EnviarEmail
                ' receives that folder and that name separately.
                vRpt.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, Path.Combine(Path.GetTempPath, vAnexo))
                Email.EnviarEmail(vEmailCliente, Path.GetTempPath, vAnexo)
            End If
            ' The document is marked exported whatever Output says, even when it was neither
            ' printed nor mailed.
            ComandoDocumento("update recibos set DocExportado = 1", vNumero, "").ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>vSQL on document vNumero of the series (of this centre), then vResto.</summary>
    Private Function ComandoDocumento(ByVal vSQL As String, ByVal vNumero As String, ByVal vResto As String) As OleDbCommand
        ' vResto follows the three conditions, so it must begin with " and" or " order by" (or be
        ' ""); the parameters are added in the same order as serie, numero and centro appear.
        Dim vCmd As New OleDbCommand(vSQL & " where recibos.Serie = ? and recibos.Numero = ? and recibos.CentroLocal = ?" & vResto, BaseDados.SQLconexao)
        vCmd.Parameters.AddWithValue("@serie", HC6.Serie)
        vCmd.Parameters.AddWithValue("@numero", vNumero)
        vCmd.Parameters.AddWithValue("@centro", ZALRILIX.CentroLocal)
        Return vCmd
    End Function

End Module
