Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Windows.Forms
Imports ZALRILIX

' ZALRILIX jobs billing analysis and printing and e-mailing the sales documents RenraRen hands
' over, started as mStart starts them, on sales of series 93: documents with plans and
' services, two payment methods, collaborators and client profiles (ids 93xx, terminal 93;
' removed again after each test).
Public Class VendasTests
    Implements IDisposable

    ' The caller's query (as the README gives it): every line once per breakdown (Tabela), grouped
    ' by product group or by payment method; the filters are appended to its WHERE.
    Private Const vConsulta As String =
        "select SAFTq.InvoiceDate, SAFTq.NumCliente as Numcliente, SAFTq.Nome, SAFTq.ProductDescription, " &
        "IIF(T.Tabela = 'Grupos', SAFTq.NomeGrupo, SAFTq.NomeFP) as NomeGrupo, SAFTq.Debito as DebitoConverted, " &
        "IIF(SAFTq.Debito = 1, -SAFTq.ValorTot, SAFTq.ValorTot) as Valor, T.Tabela, SAFTq.Serie, SAFTq.Numero, SAFTq.NumLinha, SAFTq.NomeFP, " &
        "users.Nome as NomeGestComerProf, SAFTq.Quantidade, SAFTq.Contribuinte as NIFvenda " &
        "from SAFTQueryInvoice_line SAFTq cross join (select 'Grupos' as Tabela union all select 'Formas de pagamento') T " &
        "left join Atletas Atl on SAFTq.Cliente = Atl.Codigo left join users on SAFTq.id_Consultor = users.id_user " &
        "where SAFTq.Serie = 93"

    ''' <summary>
    ''' xUnit builds a new instance for every test, so this constructor runs before each one. It
    ''' first clears any 93xx rows left over. It then seeds users, profiles, clients, payment
    ''' methods, a plan, a service and three series-93 documents. Only after that does it read the
    ''' switches and open the database, so the program sees the seeded rows.
    ''' </summary>
    Public Sub New()
        ' Clearing before inserting means rows left by a run that stopped before Dispose cannot
        ' cause duplicate keys in the inserts below.
        Limpar()
        ' Each user has at most one role flag: 9301 manages clients, 9302 sells, 9303 teaches, and
        ' 9304 has none and only appears as the operator.
        TestDb.Exec("HC", "insert into users (id_user, Nome, GestorCliente, ComercialUser, Professor) values (9301, 'Gestora T', 1, 0, 0), (9302, 'Comercial T', 0, 1, 0), (9303, 'Professor T', 0, 0, 1), (9304, 'Operador T', 0, 0, 0)")
        TestDb.Exec("HC", "insert into Perfil (Cod_Perfil, Nome) values (9301, 'Perfil A T'), (9302, 'Perfil B T'), (9303, 'Perfil C T')")
        ' Client 9301 has an e-mail address and profile 9301. Client 9302 has an empty address and
        ' profile 9302. No client has profile 9303.
        TestDb.Exec("HC", "insert into Atletas (Codigo, NumCliente, NumSocio, Nome, Email, CodPerfil) values (9301, 801, 11, 'Cliente A', 'cliente9301@example.org', 9301), (9302, 802, 12, 'Cliente B', '', 9302)")
        TestDb.Exec("HC", "insert into FormasPagamento (Codigo, Nome) values (9301, 'Numerário T'), (9302, 'Multibanco T')")
        TestDb.Exec("HC", "insert into Modalidades (Codigo, Descricao) values (9301, 'Musculação T'); insert into servicos (Codigo, Servico) values (9301, 'Avaliação T')")
        ' Document, type, number, client, payment method, operator, client manager, salesperson.
        TestDb.Exec("HC", "insert into recibos (ID_Recibo, TipoDocumento, Serie, Numero, Data, Cliente, Nome, Contribuinte, Tipo, CodOperador, id_Consultor, id_Comercial, Valor_Euro, CentroLocal) values " &
                    "(9301, 'FR', 93, 1, '2026-12-01', 9301, 'Cliente A', '123456789', 9301, 9304, 9301, 9302, 45, 1)," &
                    "(9302, 'FR', 93, 2, '2026-12-02', 9302, 'Cliente B', '987654321', 9302, 9304, 9301, 0, 30, 1)," &
                    "(9303, 'FR', 93, 3, '2026-12-03', 9301, 'Cliente A', '123456789', 9302, 9304, 0, 0, 20, 1)")
        ' Document 9301 has a plan line of 30 and a service line of 15, making 45. Document 9302
        ' has a plan line of 30, and document 9303 a service line of 20. These totals match each
        ' document's Valor_Euro.
        TestDb.Exec("HC", "insert into pagamentos_totais (id_Recibo, LinhaDoc, Cliente, Modalidade, Servico, Descricao, Quantidade, ValorUnitario, TaxaIVA, TotalSemIVA, TotalIVA, Total) values " &
                    "(9301, 1, 9301, 9301, 0, 'Mensalidade dezembro', 1, 30, 23, 24.39, 5.61, 30)," &
                    "(9301, 2, 9301, 0, 9301, 'Avaliação física', 1, 15, 23, 12.20, 2.80, 15)," &
                    "(9302, 1, 9302, 9301, 0, 'Mensalidade dezembro', 1, 30, 23, 24.39, 5.61, 30)," &
                    "(9303, 1, 9301, 0, 9301, 'Avaliação física', 1, 20, 23, 16.26, 3.74, 20)")
        ' The switches take the same form as on the command line, with server, user and password
        ' passed through Encripta. Terminal 93 ties the settings rows that the printing tests
        ' write and read to this fixture.
        mStart.LerArgumentos({"instancia/:" & mGenericBD.Encripta("127.0.0.1"), "user/:" & mGenericBD.Encripta("hc"), "pwd/:" & mGenericBD.Encripta("hc"), "tipoBD/:SQL", "nomeBD/:HC", "Terminal/:93"})
        ' The database is opened only after LerArgumentos, because its connection details come
        ' from the switches just read.
        BaseDados.AbrirBD()
        ' CentroLocal 1 is the CentroLocal of all three seeded documents.
        mStart.ZALRILIX.CentroLocal = 1
    End Sub

    ''' <summary>
    ''' Rows are deleted by the id ranges the tests use. The Perfil range runs to 9304, which covers
    ''' the profile one test adds. The pagamentos_totais range also covers the extra lines the
    ''' printing test adds to document 9301. Settings for terminals 93 and 94 and the 'Conta T93'
    ''' account rows are only written inside tests.
    ''' </summary>
    Private Sub Limpar()
        TestDb.Exec("HC", "delete from users where id_user between 9301 and 9304; delete from Perfil where Cod_Perfil between 9301 and 9304; delete from Atletas where Codigo between 9301 and 9302;" &
                    "delete from FormasPagamento where Codigo between 9301 and 9302; delete from Modalidades where Codigo = 9301; delete from servicos where Codigo = 9301;" &
                    "delete from pagamentos_totais where id_Recibo between 9301 and 9303; delete from recibos where ID_Recibo between 9301 and 9303;" &
                    "delete from settings where id_Terminal between 93 and 94; delete from EmailLigaContas where Funcao = 'Vendas' and Display = 'Clube T93'; delete from EmailContas where NomeConta = 'Conta T93'")
    End Sub

    ''' <summary>
    ''' This runs after each test, so rows a test adds (lines, profile 9304, settings, e-mail
    ''' accounts) never reach the next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Limpar()
    End Sub

    ' ---- billing analysis ---------------------------------------------------------------------

    ' Client manager Gestora T and profile A only: the report shows those lines once per
    ' breakdown, and HC.html has a table and a chart of their totals per breakdown.
    <Fact>
    Public Sub AnaliseFiltradaMostraRelatorioEResumoComOsTotais()
        ' This is the query the program filters; the fragments the filter forms build are appended
        ' after "SAFTq.Serie = 93".
        mStart.HC6.Query = vConsulta
        ' This is set only in the last step; if that step never succeeds it stays Nothing and the
        ' assertion below fails.
        Dim vDados As DataTable = Nothing
        ' The steps are checked in turn, and each returns False while the form it needs is not
        ' open yet.
        Conduzir("analisefaturacao",
            Function()
                Dim vColab = Aberto("FrmAnaliseFaturacaoColab")
                If vColab Is Nothing Then Return False
                ' Manager 9301 keeps documents 1 and 2, which both have id_Consultor 9301, and
                ' drops document 3, which has id_Consultor 0.
                CType(Controlo(vColab, "ComboGestorCliente"), ComboBox).SelectedValue = "9301"
                CType(Controlo(vColab, "BtnAplicar"), Button).PerformClick()
                Return True
            End Function,
            Function()
                Dim vPerfil = Aberto("FrmAnaliseFaturacaoPerfil")
                If vPerfil Is Nothing Then Return False
                ' Unticking profile 9302 drops client 9302. That leaves only document 1, with its
                ' lines of 30 and 15.
                CType(Controlo(vPerfil, "TreePerfis"), TreeView).Nodes("9302").Checked = False
                CType(Controlo(vPerfil, "BtnAplicar"), Button).PerformClick()
                Return True
            End Function,
            Function()
                ' The step succeeds only when both the report and the summary are open; both are
                ' then closed.
                Dim vPrint = Aberto("FrmPrint"), vResumo = Aberto("FrmAnaliseFaturacaoResumo")
                If vPrint Is Nothing OrElse vResumo Is Nothing Then Return False
                vDados = CType(Controlo(vPrint, "crViewer"), CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource.Dados
                vPrint.Close()
                vResumo.Close()
                Return True
            End Function)
        ' Each of document 1's two lines appears once per breakdown. Under Formas de pagamento
        ' both fall under the one payment method; under Grupos they split by plan and service. The
        ' values are shown in invariant culture.
        Assert.Equal({"Formas de pagamento|Numerário T|Avaliação física|15.00", "Formas de pagamento|Numerário T|Mensalidade dezembro|30.00",
                      "Grupos|Avaliação T|Avaliação física|15.00", "Grupos|Musculação T|Mensalidade dezembro|30.00"},
                     vDados.Rows.Cast(Of DataRow).Select(Function(r) r("Tabela") & "|" & r("NomeGrupo") & "|" & r("ProductDescription") & "|" & CDec(r("Valor")).ToString(CultureInfo.InvariantCulture)).OrderBy(Function(l) l))
        Dim vHtml = File.ReadAllText(Path.Combine(Application.StartupPath, "HC.html"))
        Assert.Contains("<caption>Grupos</caption>", vHtml)
        ' The shares are of the table total 45: 15/45 = 33,33% and 30/45 = 66,67%. The single
        ' payment method carries all 45, so it shows 100,00%.
        Assert.Contains("<td>Avaliação T</td><td style='text-align:right'>15,00</td><td style='text-align:right'>33,33%</td>", vHtml)
        Assert.Contains("<td>Musculação T</td><td style='text-align:right'>30,00</td><td style='text-align:right'>66,67%</td>", vHtml)
        Assert.Contains("<td>Numerário T</td><td style='text-align:right'>45,00</td><td style='text-align:right'>100,00%</td>", vHtml)
        ' The chart data use a point as the decimal separator, while the table cells above use a
        ' comma.
        Assert.Contains("labels: ['Avaliação T','Musculação T'],datasets: [{ data: ['15.00','30.00'],", vHtml)
        Assert.Contains("labels: ['Numerário T'],datasets: [{ data: ['45.00'],", vHtml)
    End Sub

    ' The fragments appended to the query: "Todos" adds nothing, "Nenhum associado" asks for id 0,
    ' one person for that id; profiles all ticked add nothing, none keeps only the -99 seed, and
    ' otherwise the shorter list is named; a profile added since the last choice starts ticked.
    <Fact>
    Public Sub Filtros_FragmentosSQLParaTodosNenhumEAlguns()
        ' Applying with every combo at its default adds no fragment at all.
        Dim vColab As New FrmAnaliseFaturacaoColab
        Mostrar(vColab, Sub() vColab.BtnAplicar.PerformClick())
        Assert.Equal("", vColab.PtySQLColaboradores)
        vColab = New FrmAnaliseFaturacaoColab
        Mostrar(vColab,
            Sub()
                ' 99998 selects the entry that asks for id 0; a real user id asks for exactly that
                ' id.
                vColab.ComboGestorCliente.SelectedValue = "99998"
                vColab.ComboComerciais.SelectedValue = "99998"
                vColab.ComboProfessores.SelectedValue = "9303"
                vColab.ComboOperador.SelectedValue = "9304"
                vColab.BtnAplicar.PerformClick()
            End Sub)
        Assert.Equal(" And (SAFTq.id_Consultor = 0) And (SAFTq.id_Comercial = 0) And (SAFTq.id_Prof = 9303) And (SAFTq.CodOperador = 9304)", vColab.PtySQLColaboradores)

        Dim vPerfis As New List(Of String)
        ' The four tick patterns are: all profiles, none, only 9301, and all but 9301.
        For Each vMarcar As Func(Of TreeNode, Boolean) In {Function(n) True, Function(n) False, Function(n) n.Name = "9301", Function(n) n.Name <> "9301"}
            Dim vPerfil As New FrmAnaliseFaturacaoPerfil
            Mostrar(vPerfil,
                Sub()
                    For Each vNo As TreeNode In vPerfil.TreePerfis.Nodes
                        vNo.Checked = vMarcar(vNo)
                    Next
                    vPerfil.BtnAplicar.PerformClick()
                End Sub)
            vPerfis.Add(vPerfil.PtySQLPerfis)
        Next
        ' With none ticked, only the -99 seed remains. With 9301 alone ticked, the ticked list is
        ' the shorter one and is named with Or. With all but 9301 ticked, the unticked list is
        ' shorter and is excluded with <>.
        Assert.Equal({"", " And (Atl.CodPerfil = -99)", " And (Atl.CodPerfil = -99 Or Atl.CodPerfil=9301)", " And (Atl.CodPerfil <> -99 And Atl.CodPerfil <>9301)"}, vPerfis)

        ' A profile added after the choices were saved starts ticked; the saved ones keep theirs.
        TestDb.Exec("HC", "insert into Perfil (Cod_Perfil, Nome) values (9304, 'Perfil D T')")
        ' Three saved choices map in order to the first three profiles. Profile 9304, just
        ' inserted, has no saved choice and starts ticked, so only the first profile (9301) stays
        ' out.
        Dim vSeguinte As New FrmAnaliseFaturacaoPerfil With {.PtyArrayPerfis = New ArrayList From {False, True, True}}
        Mostrar(vSeguinte, Sub() vSeguinte.BtnAplicar.PerformClick())
        Assert.Equal(" And (Atl.CodPerfil <> -99 And Atl.CodPerfil <>9301)", vSeguinte.PtySQLPerfis)
    End Sub

    ' Under pt-PT: thousands with a space, decimal comma, each row's share of the table total,
    ' the TOTAL row always 100,00%; a zero total gives 0,00%.
    <Fact>
    Public Sub SetDados_TotaisEPercentagensEmPtPT()
        ' Under pt-PT the group separator is a no-break space (ChrW(160)) and the decimal
        ' separator is a comma, as the assertions below expect.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("pt-PT")
        ' There are two tables of nine columns. Column 0 holds tab-separated labels, column 1
        ' their values with a point as decimal separator, and column 8 the caption. Columns 2 to 7
        ' are filled by the loop: either from the caption or with fixed values.
        Dim vDados(1, 8) As String
        vDados(0, 0) = "Planos" & vbTab & "Serviços" & vbTab & "Bar" : vDados(0, 1) = "1234.5" & vbTab & "765.5" & vbTab & "0" : vDados(0, 8) = "Grupos"
        vDados(1, 0) = "Nada" : vDados(1, 1) = "0" : vDados(1, 8) = "Vazio"
        For i = 0 To 1
            vDados(i, 2) = vDados(i, 8) : vDados(i, 3) = "Valor" : vDados(i, 4) = "" : vDados(i, 5) = "false" : vDados(i, 6) = "bar" : vDados(i, 7) = Geral.GetCoresChart(1)
        Next
        ' SetDados is the only call made before HC.html is read below; Using disposes the form
        ' afterwards.
        Using vResumo As New FrmAnaliseFaturacaoResumo
            vResumo.SetDados(vDados)
        End Using
        Dim vHtml = File.ReadAllText(Path.Combine(Application.StartupPath, "HC.html"))
        Dim e = ChrW(160)
        ' 1234,5 of a 2000 total is 61,725%, shown as 61,73%. 765,5 is 38,275%, shown as 38,28%.
        ' The rounded rows therefore add up to 100,01, while the TOTAL row still shows 100,00%.
        Assert.Contains("<td>Planos</td><td style='text-align:right'>1" & e & "234,50</td><td style='text-align:right'>61,73%</td>", vHtml)
        Assert.Contains("<td>Serviços</td><td style='text-align:right'>765,50</td><td style='text-align:right'>38,28%</td>", vHtml)
        Assert.Contains("<td>Bar</td><td style='text-align:right'>0,00</td><td style='text-align:right'>0,00%</td>", vHtml)
        Assert.Contains("<td>TOTAL</td><td style='text-align:right'>2" & e & "000,00</td><td style='text-align:right'>100,00%</td>", vHtml)
        ' A table whose total is zero shows 0,00% for its row rather than failing on the division.
        Assert.Contains("<td>Nada</td><td style='text-align:right'>0,00</td><td style='text-align:right'>0,00%</td>", vHtml)
        ' Each of the two tables gets its own canvas, numbered with one digit.
        Assert.Equal(2, Regex.Matches(vHtml, "<canvas id='mychart\d'>").Count)
    End Sub

    ' ---- printing and e-mailing the sales documents -------------------------------------------

    ' First run on terminal 93: the printer is chosen and saved for the terminal; documents 1 (over
    ' more than one page) and 2 are printed on it, e-mailed to the client that has an address, and
    ' marked exported.
    <Fact>
    Public Sub PrintVendaImprimeEnviaEMarcaOsDocumentos()
        ' The account points at the local receiver on port 2525 with TipoConexao 1, which sends
        ' without SSL. The password is stored encrypted and passed as a parameter.
        TestDb.Exec("HC", "insert into EmailContas (NomeConta, Email, Porta, TipoConexao, Host, EmailUser, EmailPassword) values ('Conta T93', 'clube93@example.org', '2525', 1, '127.0.0.1', 'clube', @p0)", Geral.Encripta("segredo"))
        TestDb.Exec("HC", "insert into EmailLigaContas (IDEmailConta, Funcao, Display, PermitePersonalizar, Assunto, Texto) select ID, 'Vendas', 'Clube T93', 1, 'Documento', 'Segue o documento.' from EmailContas where NomeConta = 'Conta T93'")
        ' Three more lines bring document 1 to five lines, enough to run past one page.
        TestDb.Exec("HC", "insert into pagamentos_totais (id_Recibo, LinhaDoc, Cliente, Modalidade, Servico, Descricao, Quantidade, ValorUnitario, TaxaIVA, TotalSemIVA, TotalIVA, Total) values " &
                    "(9301, 3, 9301, 0, 9301, 'Produto Tres', 1, 1, 23, 0.81, 0.19, 1), (9301, 4, 9301, 0, 9301, 'Produto Quatro', 1, 1, 23, 0.81, 0.19, 1), (9301, 5, 9301, 0, 9301, 'Produto Cinco', 1, 1, 23, 0.81, 0.19, 1)")
        ' The existing PDFs and the SMTP log length are recorded first, so only files and log text
        ' from this run are checked.
        Dim vPdfs = Pdfs(), vSmtp = New FileInfo("/tmp/hc-run/smtp.log").Length
        ' These are cleared so that values left by earlier tests do not stand in for terminal 93's
        ' settings.
        PropriedadesImpressao.ImpressoraRolo = "" : PropriedadesImpressao.TipoImpressaoVenda = "" : PropriedadesImpressao.NumVias = ""
        ' Documents 1 and 2 of series 93 are requested, with output 3 and the query name encrypted
        ' like the other switches. Document 3 is not named.
        mStart.LerArgumentos({"numdocumentos/:1;2", "serie/:93", "output/:3", "query/:" & mGenericBD.Encripta("Fatura Recibo")})
        Conduzir("printvenda",
            Function()
                ' The printer dialog comes first; choosing PDF makes the printed pages arrive as
                ' files that are read below.
                Dim vRegisto = Aberto("FrmRegistoImpressora")
                If vRegisto Is Nothing Then Return False
                CType(Controlo(vRegisto, "ListPrinters"), ListBox).SelectedItem = "PDF"
                CType(Controlo(vRegisto, "btOk"), Button).PerformClick()
                Return True
            End Function,
            Function()
                Dim vMensagem = Aberto("FrmGetMensagemEmail")
                If vMensagem Is Nothing Then Return False
                ' The subject typed here is the text the mail check later looks for in the log.
                Controlo(vMensagem, "txtAssunto").Text = "Documento do Clube T93"
                CType(Controlo(vMensagem, "btOk"), Button).PerformClick()
                Return True
            End Function)
        ' The chosen printer is stored in settings under terminal 93.
        Assert.Equal("PDF", TestDb.Scalar("HC", "select Valor from settings where NomeFuncao = 'ImpressoraRolo' and id_Terminal = 93"))
        ' DocExportado is set on the two documents handled, while document 3 keeps an empty value.
        Assert.Equal({"1|True", "2|True", "3|"}, TestDb.Tabela("HC", "select Numero, DocExportado from recibos where Serie = 93 order by Numero").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1).ToString))
        ' Document 1's five lines fill more than one page: each is printed once, to its last field.
        Dim vImpressos As String() = {}
        ' The PDFs are polled because they may appear later. The check passes when exactly two new
        ' files start with the document title and both reach the last field, ApresentaPeriodo.
        Assert.True(Esperar(Function()
                                vImpressos = Pdfs.Except(vPdfs).Select(AddressOf TextoPdf).Where(Function(t) t.StartsWith("Fatura Recibo 93-")).OrderBy(Function(t) t).ToArray
                                Return vImpressos.Length = 2 AndAlso vImpressos.All(Function(t) t.Contains("ApresentaPeriodo"))
                            End Function))
        ' Form feeds (ChrW(12)) separate the pages, so more than two parts means more than one
        ' page.
        Assert.True(vImpressos(0).Split(ChrW(12)).Length > 2)
        Assert.Equal({"Mensalidade dezembro", "Avaliação física", "Produto Tres", "Produto Quatro", "Produto Cinco"},
                     Regex.Matches(vImpressos(0), "NomeProduto: (.*)").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray)
        ' Five ApresentaPeriodo fields for five lines show that no line was cut or repeated across
        ' the page break.
        Assert.Equal(5, Regex.Matches(vImpressos(0), "ApresentaPeriodo: 0").Count)
        Assert.StartsWith("Fatura Recibo 93-2", vImpressos(1))
        Dim vMail As String = ""
        Assert.True(Esperar(Function()
                                vMail = LerDesde("/tmp/hc-run/smtp.log", vSmtp)
                                Return vMail.Contains("Documento do Clube T93")
                            End Function))
        ' Only client 9301 has an address, so only document 1's PDF is attached. Document 2 goes
        ' to client 9302, whose address is empty, so it is printed but not mailed.
        Assert.Contains("cliente9301@example.org", vMail)
        Assert.Contains("Fatura Recibo 93-1.pdf", vMail)
        Assert.DoesNotContain("Fatura Recibo 93-2.pdf", vMail)
    End Sub

    ' Each terminal reads its own rows; the print type defaults to the roll printer and the copies to 1.
    <Fact>
    Public Sub VerificaRequisitos_ImpressorasPorTerminal()
        ' Terminal 93 gets an A4 printer, print type 2 and 2 copies; terminal 94 gets only a roll
        ' printer.
        TestDb.Exec("HC", "insert into settings (NomeFuncao, Valor, id_Terminal) values ('ImpressoraA4', 'PDF', 93), ('TipoImpressaoVenda', '2', 93), ('NumVias', '2', 93), ('ImpressoraRolo', 'Rolo T94', 94)")
        Dim vLer = Function(vTerminal As Integer) As String
                       ' The properties are cleared before each read so that one terminal's values
                       ' cannot carry over into the other's result.
                       PropriedadesImpressao.ImpressoraA4 = "" : PropriedadesImpressao.ImpressoraRolo = "" : PropriedadesImpressao.TipoImpressaoVenda = "" : PropriedadesImpressao.NumVias = ""
                       Dim vOk = Geral.VerificaRequisitosImpressaoVenda(vTerminal)
                       Return vOk & "|" & PropriedadesImpressao.ImpressoraA4 & "|" & PropriedadesImpressao.ImpressoraRolo & "|" & PropriedadesImpressao.TipoImpressaoVenda & "|" & PropriedadesImpressao.NumVias
                   End Function
        Assert.Equal("True|PDF||2|2", vLer(93))
        ' Terminal 94 has no TipoImpressaoVenda or NumVias rows, so both fall back to 1.
        Assert.Equal("True||Rolo T94|1|1", vLer(94))
    End Sub

    ' TipoConexao 1 sends without SSL; 2 to 4 ask for SSL (the local receiver has none, so the
    ' sending fails) with the system's, TLS 1.1 or TLS 1.2 protocol.
    <Fact>
    Public Sub EnviarEmail_ModosTLS()
        ' SecurityProtocol is process-wide; it is saved here and restored in Finally because modes
        ' 2 to 4 change it.
        Dim vProtocolo = Net.ServicePointManager.SecurityProtocol
        Try
            Email.EmailServerSMTP = "127.0.0.1" : Email.SMTPportaEmail = "2525" : Email.EmailUser = "clube" : Email.EmailPassword = "x"
            Email.Emailfrom = "clube93@example.org" : Email.EmailNome = "Clube" : Email.EmailAssuntoVendas = "Modo TLS T93" : Email.EmailTxt = "Teste"
            Dim vResultados As New List(Of String)
            For vModo = 1 To 4
                Email.TipoConexao = vModo
                ' Mode 1 records no protocol, since it sends without SSL.
                vResultados.Add(Email.EnviarEmail("tls@example.org", "", "") & "|" & If(vModo = 1, "", Net.ServicePointManager.SecurityProtocol.ToString))
            Next
            Assert.Equal({"True|", "False|SystemDefault", "False|Tls11", "False|Tls12"}, vResultados)
        Finally
            Net.ServicePointManager.SecurityProtocol = vProtocolo
        End Try
    End Sub

    ' ---- Driving the program ------------------------------------------------------------------

    ' Shows a form modally and does vPasso in it once it is up.
    Private Shared Sub Mostrar(vForm As Form, vPasso As Action)
        ' BeginInvoke queues the step on the message loop that ShowDialog runs, so the step starts
        ' after the Shown handler returns. ShowDialog returns only once the form closes, so the
        ' step has to lead to that.
        AddHandler vForm.Shown, Sub() vForm.BeginInvoke(vPasso)
        vForm.ShowDialog()
    End Sub

End Class
