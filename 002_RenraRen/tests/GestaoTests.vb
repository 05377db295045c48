Imports System.Globalization
Imports System.Text
Imports RenraRen

' RenraRen's business services (ServicosMG) 6, 9, 12, 13, 23, 26 and 28 run through the dispatcher
' (ExecutaServico) on business data in HC, with their servicerun row and settings in unit 9610; then
' the rules they rest on. The data are the tests' own (ids 9600-9699, CabDoc/LinhasDoc of those
' clients and suppliers, files under /tmp/hc-gestao) and are removed at the end.
Public Class GestaoTests
    Implements IDisposable

    ''' <summary>
    ''' Unit number that each scheduled service row and its settings are written under; Limpar
    ''' deletes by it, so every run starts with no servicerun rows for it.
    ''' </summary>
    Private Const vUnidade As Integer = 9610
    ''' <summary>
    ''' Scratch root for every file the services read or write: dispatch attachments under exped,
    ''' purchase workbooks under toc, movement workbooks under mov.
    ''' </summary>
    Private Const vPasta As String = "/tmp/hc-gestao"
    ''' <summary>
    ''' Read once at construction, so every date a test builds from it refers to the same day even
    ''' if the run crosses midnight.
    ''' </summary>
    Private ReadOnly vHoje As Date = Today
    ''' <summary>
    ''' Position in the local SMTP receiver's log taken once setup is done; Mensagens only reads
    ''' messages logged after it.
    ''' </summary>
    Private ReadOnly vInicioSmtp As Long
    ''' <summary>
    ''' Never assigned in this class; it is only passed to Executar and then used as the lower bound
    ''' that service-written timestamps must reach.
    ''' </summary>
    Private vInicio As Date

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this setup and Dispose wrap every single test.
    ''' </summary>
    Public Sub New()
        pDirectorio = AppDomain.CurrentDomain.BaseDirectory
        ' The base directory and the local unit are set before any service runs.
        AbrirBD(2)
        pCentroLocal = vUnidade
        pMultiCentro = 0
        ' Cleans before inserting as well as after, so rows left by an interrupted earlier run
        ' cannot clash with the fixed ids every test inserts.
        Limpar()
        ' The folder is wiped and recreated so workbooks and attachments from earlier runs cannot
        ' satisfy file assertions, such as the zero-length and missing-file checks.
        If Directory.Exists(vPasta) Then Directory.Delete(vPasta, True)
        Directory.CreateDirectory(vPasta)
        ' Taken after the folder and tables are reset, so mail sent during setup of a previous
        ' instance is not counted.
        vInicioSmtp = CorreioRecebido.Marca()
    End Sub

    ''' <summary>
    ''' Runs after every test, even a failed one, so the shared databases keep no test rows between
    ''' tests.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Limpar()
        vConexao.Close()
    End Sub

    ''' <summary>
    ''' Shared by the constructor and Dispose, and deletes only rows this class can have inserted.
    ''' </summary>
    Private Sub Limpar()
        ' Settings go first because they are matched to this unit's runs through the join, which
        ' needs the servicerun rows still present.
        TestDb.Exec("renraren_unit", "delete s from servicesettings s inner join servicerun r on r.ID_ServiceRun=s.Id_ServiceRun where r.NumUnidade=@p0; delete from servicerun where NumUnidade=@p0", vUnidade)
        ' Child rows are deleted before their parents: document lines before documents, notices
        ' before debt processes, lines and texts before instalment processes. TipoDoc id 1 is also
        ' removed because TiposDoc inserts it, and series are matched by their description because
        ' their ids are not fixed.
        TestDb.Exec("HC", "delete from LinhasDoc where id_CabDoc in (select ID_CabDoc from CabDoc where ID_Entidade between 9600 and 9699);" &
            " delete from CabDoc where ID_Entidade between 9600 and 9699;" &
            " delete from ParcelaresLinhas where id_Parcelares between 9600 and 9699; delete from ParcelaresLinhasTxt where id_Parcelares between 9600 and 9699;" &
            " delete from Parcelares where ID_Parcelares between 9600 and 9699; delete from series where Descricao='GestaoTests';" &
            " delete from ExpedicaoFicheiros where Id_Expedicao between 9600 and 9699; delete from Expedicao where Id_Cliente between 9600 and 9699;" &
            " delete from ProcessosDividaNotifica where Id_ProcessosDivida in (select ID_ProcessosDivida from ProcessosDivida where id_Cliente between 9600 and 9699);" &
            " delete from ProcessosDivida where id_Cliente between 9600 and 9699; delete from Movimentos where id_Conta between 9600 and 9699;" &
            " delete from LCT where id_Cliente between 9600 and 9699; delete from Clientes where ID_Cliente between 9600 and 9699;" &
            " delete from Fornecedores where ID_Fornecedor between 9600 and 9699; delete from Artigos where ID_Artigo between 9600 and 9699;" &
            " delete from Rubricas where ID_Rubrica between 9600 and 9699; delete from TipoDoc where ID_TipoDoc between 9600 and 9699 or ID_TipoDoc=1;" &
            " delete from Paises where ID_Pais=9600; delete from TipoExpedicao where ID_TipoExpedicao between 9600 and 9699;" &
            " delete from NotificacoesTiposFase where id_NotificacoesTipos between 9600 and 9699; delete from NotificacoesTipos where ID_NotificacoesTipos between 9600 and 9699;" &
            " delete from CONTAS where ID_conta between 9600 and 9699; delete from FormasPagam where ID_FormaPagam between 9600 and 9699")
    End Sub

    ' Service 6: each due, unsent dispatch goes by e-mail with its files to the client's document
    ' contacts (or, with none flagged, its other contacts) and is marked sent; one without address
    ' is marked sent with the error.
    <Fact>
    Public Sub Servico6_EnviaExpedicoesPendentesComFicheiros()
        ' Scheduled an hour in the past so the dispatcher treats service 6 as due, with the mail
        ' settings from Email appended as name/value pairs.
        Agendar(6, vUnidade, Now.AddHours(-1), Email(6))
        ' @p0 is the message template whose {NomeCliente}, {ContribuinteCliente} and {Ficheiros}
        ' markers the service fills in. @p1 is the folder the service reads attachments from, as
        ' Local/<Id_Expedicao>/<NomeFicheiro>.
        TestDb.Exec("HC", "insert into TipoExpedicao (ID_TipoExpedicao, Mensagem, Local, AssuntoEmail, DisplayNome, FormatoHTML) values (9601, @p0, @p1, 'Documentos do ginasio', 'Ginasio Teste', 1)",
                    "Caro {NomeCliente} ({ContribuinteCliente}), seguem: {Ficheiros}", vPasta & "/exped")
        ' Clients point at country 9600, so it must exist before any Cliente call.
        TestDb.Exec("HC", "insert into Paises (ID_Pais, PaisAlf, Descricao) values (9600, 'PT', 'Portugal')")
        ' Ana has a document contact, a plain contact and an opted-out one; only the document
        ' contact must receive the mail.
        Cliente(9601, "Ana Expedicao", "501000001", "docs:ana.docs@cliente.example", "ana@cliente.example", "off:ana.off@cliente.example")
        Cliente(9602, "Bruno Expedicao", "501000002", "bruno@cliente.example", "off:bruno.off@cliente.example")
        ' No addresses at all, so this dispatch takes the error path.
        Cliente(9603, "Carla Sem Email", "501000003")
        ' 9601-9603 due (9603's client has no address), 9604 not due yet, 9605 already sent.
        TestDb.Exec("HC", "insert into Expedicao (ID_Expedicao, Id_TipoExpedicao, Data, Id_Cliente, Enviado) values (9601, 9601, now() - interval 1 day, 9601, NULL)," &
            " (9602, 9601, now() - interval 1 hour, 9602, 0), (9603, 9601, now() - interval 1 hour, 9603, 0), (9604, 9601, now() + interval 1 day, 9602, 0), (9605, 9601, now() - interval 2 day, 9601, 1);" &
            " insert into ExpedicaoFicheiros (Id_Expedicao, NomeFicheiro) values (9601, 'FT 1.pdf'), (9601, 'RE 1.pdf'), (9602, 'FT 2.pdf'), (9603, 'FT 3.pdf'), (9604, 'FT 4.pdf'), (9605, 'FT 5.pdf')")
        ' The files live in one folder per dispatch id, matching the ExpedicaoFicheiros names, and
        ' each holds its own path as content, so an attachment read from the wrong dispatch would
        ' fail the content check.
        For Each vFicheiro In {"9601/FT 1.pdf", "9601/RE 1.pdf", "9602/FT 2.pdf", "9603/FT 3.pdf", "9604/FT 4.pdf", "9605/FT 5.pdf"}
            Directory.CreateDirectory(Path.GetDirectoryName(vPasta & "/exped/" & vFicheiro))
            File.WriteAllText(vPasta & "/exped/" & vFicheiro, "conteudo de " & vFicheiro)
        Next

        ' Executar drives the service through its scheduled row and must report success before any
        ' row or mail is checked.
        Assert.True(Executar(6, vUnidade, vInicio))

        ' Rows ordered by id, so the indexes 0 to 4 below are dispatches 9601 to 9605.
        Dim vExp = Linhas("select ID_Expedicao, Enviado, DataEnvio, MensagemEnviada, Destinatarios, LogErro from Expedicao where ID_Expedicao between 9601 and 9605 order by ID_Expedicao")
        ' 9601 with Enviado NULL is sent like an unsent one, 9604 (due tomorrow) stays unsent, and
        ' 9605 stays sent.
        Assert.Equal({True, True, True, False, True}, vExp.Select(Function(r) r("Enviado")).Cast(Of Boolean).ToArray())
        ' {Ficheiros} becomes the dispatch's file names joined by "<br />", in the order they were
        ' inserted.
        Assert.Equal("Caro Ana Expedicao (501000001), seguem: FT 1.pdf<br />RE 1.pdf", vExp(0)("MensagemEnviada"))
        ' Only the document contact is used, though Ana also has a plain contact.
        Assert.Equal("ana.docs@cliente.example", vExp(0)("Destinatarios"))
        Assert.Equal("bruno@cliente.example", vExp(1)("Destinatarios"))
        ' A client without addresses still has its dispatch marked sent, with this text in LogErro
        ' and an empty recipient list.
        Assert.Equal("Sem emails na ficha de cliente para enviar.", vExp(2)("LogErro"))
        Assert.Equal("", vExp(2)("Destinatarios"))
        For i = 0 To 2
            ' Dispatches 9601 to 9603 (indexes 0 to 2) all get a send date from this run,
            ' including the failed 9603.
            Assert.True(CDate(vExp(i)("DataEnvio")) >= vInicio)
        Next
        ' A successful send leaves LogErro NULL, and the already-sent 9605 is not touched, so its
        ' DataEnvio stays NULL.
        Assert.True(IsDBNull(vExp(0)("LogErro")) AndAlso IsDBNull(vExp(4)("DataEnvio")))

        ' Only two mails: 9603 had no address, and 9604 and 9605 were not picked.
        Dim vMails = Mensagens()
        Assert.Equal(2, vMails.Count)
        ' Mails arrive in dispatch order, 9601 then 9602.
        Assert.Equal("ana.docs@cliente.example", vMails(0).Para)
        Assert.Equal("Documentos do ginasio", vMails(0).Assunto)
        Assert.Equal("Caro Ana Expedicao (501000001), seguem: FT 1.pdf<br />RE 1.pdf", vMails(0).Texto)
        ' Attachments are keyed by file name; the bytes read back as UTF-8 must match what was
        ' written under 9601's folder.
        Assert.Equal("conteudo de 9601/FT 1.pdf", Encoding.UTF8.GetString(vMails(0).Anexos("FT 1.pdf")))
        Assert.Equal("conteudo de 9601/RE 1.pdf", Encoding.UTF8.GetString(vMails(0).Anexos("RE 1.pdf")))
        Assert.Equal("bruno@cliente.example", vMails(1).Para)
        ' Bruno's opted-out contact is not a recipient, and his mail carries only his own
        ' dispatch's file.
        Assert.Equal({"FT 2.pdf"}, vMails(1).Anexos.Keys.ToArray())
    End Sub

    ' Service 9: an unpaid document with a collection article, DiasAbertura days past due, opens a
    ' process with its phase 1 notice, which is given at once and queues phase 2; a due notice of
    ' an open process is given and queues the next; a process whose document was paid is closed.
    <Fact>
    Public Sub Servico9_AbreProcessosEDaAvisos()
        ' Service 9 sends no mail in this test, so no mail settings are scheduled with it.
        Agendar(9, vUnidade, Now.AddHours(-1))
        TiposDoc()
        ' The workflow opens 5 days past due. Phase 1 queues the next notice 15 days on and phase
        ' 2 queues it 30 days on. Article 9691 carries the workflow; article 9692 carries none
        ' (0).
        TestDb.Exec("HC", "insert into NotificacoesTipos (ID_NotificacoesTipos, Descricao, DiasAbertura) values (9691, 'Cobranca', 5);" &
            " insert into NotificacoesTiposFase (id_NotificacoesTipos, Fase, DiasProximoAviso, Assunto) values (9691, 1, 15, 'Aviso 1'), (9691, 2, 30, 'Aviso 2');" &
            " insert into Artigos (ID_Artigo, CodArtigo, Descricao, id_NotificacoesTipos) values (9691, 'PT', 'Treino pessoal', 9691), (9692, 'LOJA', 'Loja', 0)")
        ' Creates clients 9691 to 9695 with taxpayer numbers such as "501009691".
        For vCliente = 9691 To 9695
            Cliente(vCliente, "Cliente " & vCliente, "50100" & vCliente)
        Next
        ' 9691 due 10 days ago (opens), 9692 due 2 days ago (not yet), 9693 without collection
        ' article, 9694 with an open process, 9695 paid with an open process.
        Documento(969101, 9603, 9691, 1, vHoje.AddDays(-40), vHoje.AddDays(-10), 50)
        ' Due 2 days ago, under DiasAbertura 5, so no process opens yet.
        Documento(969201, 9603, 9692, 2, vHoje.AddDays(-32), vHoje.AddDays(-2), 50)
        Documento(969301, 9603, 9693, 3, vHoje.AddDays(-50), vHoje.AddDays(-20), 50)
        Documento(969401, 9603, 9694, 4, vHoje.AddDays(-60), vHoje.AddDays(-30), 50)
        ' Pending 0 and Liquidado 1, so this document counts as paid.
        Documento(969501, 9603, 9695, 5, vHoje.AddDays(-60), vHoje.AddDays(-30), 50, 0, 1)
        ' Document 969101 also holds a line with the non-collection article; its collection line
        ' alone is enough to open a process.
        LinhaDoc(969101, 969101, 9691, 50, 0, 0) : LinhaDoc(969102, 969101, 9692, 10, 0, 0)
        LinhaDoc(969201, 969201, 9691, 50, 0, 0) : LinhaDoc(969301, 969301, 9692, 50, 0, 0)
        LinhaDoc(969401, 969401, 9691, 50, 0, 0) : LinhaDoc(969501, 969501, 9691, 50, 0, 0)
        ' 9694 already had phase 1 given 25 days ago and has phase 2 due yesterday. 9695 has only
        ' a pending phase 2, on the paid document.
        TestDb.Exec("HC", "insert into ProcessosDivida (ID_ProcessosDivida, id_Cliente, Id_NotificacoesTipo, id_Artigo, Id_CabDoc, DataAbertura, Encerrado, FaseAtual) values" &
            " (9694, 9694, 9691, 9691, 969401, now() - interval 25 day, 0, 1), (9695, 9695, 9691, 9691, 969501, now() - interval 25 day, 0, 1);" &
            " insert into ProcessosDividaNotifica (Id_ProcessosDivida, Fase, ProximoAviso, Notificado, DataNotifica) values (9694, 1, now() - interval 25 day, 1, now() - interval 25 day)," &
            " (9694, 2, now() - interval 1 day, 0, NULL), (9695, 2, now() - interval 1 day, 0, NULL)")

        ' Runs service 9 through its scheduled row; it must report success.
        Assert.True(Executar(9, vUnidade, vInicio))

        ' Of clients 9691 to 9693 only 9691 qualifies: 9692 is not late enough and 9693 has no
        ' collection article.
        Dim vNovo = Linhas("select * from ProcessosDivida where id_Cliente between 9691 and 9693")
        Assert.Single(vNovo)
        ' The process takes the client, the workflow, the collection article and the document, and
        ' starts at phase 1.
        Assert.Equal({9691, 9691, 9691, 969101, 1}, {vNovo(0)("id_Cliente"), vNovo(0)("Id_NotificacoesTipo"), vNovo(0)("id_Artigo"), vNovo(0)("Id_CabDoc"), vNovo(0)("FaseAtual")}.Select(Function(v) CInt(v)).ToArray())
        Assert.False(vNovo(0)("Encerrado"))
        Assert.True(CDate(vNovo(0)("DataAbertura")) >= vInicio)
        ' A new process gets both its phase 1 row, given at once, and a queued phase 2 row.
        Dim vAvisos = Linhas("select Fase, Notificado, ProximoAviso, DataNotifica from ProcessosDividaNotifica where Id_ProcessosDivida=@p0 order by Fase", vNovo(0)("ID_ProcessosDivida"))
        Assert.Equal(2, vAvisos.Length)
        Assert.True(vAvisos(0)("Notificado") AndAlso CDate(vAvisos(0)("DataNotifica")) >= vInicio)
        Assert.False(vAvisos(1)("Notificado"))
        ' The next notice is due 15 days after this run, phase 1's DiasProximoAviso, bounded by
        ' vInicio+15 and Now+15.
        Assert.InRange(CDate(vAvisos(1)("ProximoAviso")), vInicio.AddDays(15), Now.AddDays(15))

        ' 9694's due phase 2 is given and phase 3 is queued; no duplicate process is opened for
        ' its still-unpaid document.
        vAvisos = Linhas("select Fase, Notificado, ProximoAviso from ProcessosDividaNotifica where Id_ProcessosDivida=9694 order by Fase")
        Assert.Equal({1, 2, 3}, vAvisos.Select(Function(r) CInt(r("Fase"))).ToArray())
        Assert.Equal({True, True, False}, vAvisos.Select(Function(r) CBool(r("Notificado"))).ToArray())
        ' Phase 3 is queued 30 days on, phase 2's DiasProximoAviso.
        Assert.InRange(CDate(vAvisos(2)("ProximoAviso")), vInicio.AddDays(30), Now.AddDays(30))
        Assert.Equal(1, CInt(TestDb.Scalar("HC", "select count(*) from ProcessosDivida where id_Cliente=9694")))

        ' The paid document's process is closed with a close date from this run.
        Dim vPago = Linhas("select Encerrado, DataFecho from ProcessosDivida where ID_ProcessosDivida=9695")(0)
        Assert.True(vPago("Encerrado") AndAlso CDate(vPago("DataFecho")) >= vInicio)
        ' Still one notice row: closing the process neither gives its pending notice nor queues
        ' another.
        Assert.Equal(1, CInt(TestDb.Scalar("HC", "select count(*) from ProcessosDividaNotifica where Id_ProcessosDivida=9695")))
    End Sub

    ' Service 12: the purchase workbooks of the current and previous months are rebuilt (older
    ' months are only built when missing): overheads (article type 10) and goods, debits and credits.
    <Fact>
    Public Sub Servico12_EscreveMapasDeComprasDoMes()
        ' The export root is stored as a setting passed through Main.Encripta, like the mail
        ' settings.
        Agendar(12, vUnidade, Now.AddHours(-1), "PathExportLocal", Main.Encripta(vPasta & "/toc"))
        TiposDoc()
        ' The previous month is computed with AddMonths, so January gives December of the year
        ' before.
        Dim vAnterior = vHoje.AddMonths(-1)
        ' Every month from January 2020 up to this month gets empty placeholder workbooks, except
        ' the two months the service must rebuild.
        For vAno = 2020 To vHoje.Year
            For vMes = 1 To If(vAno = vHoje.Year, vHoje.Month, 12)
                ' The current and previous months are skipped, so their workbooks exist only if
                ' the service writes them.
                If (vAno = vHoje.Year AndAlso vMes = vHoje.Month) OrElse (vAno = vAnterior.Year AndAlso vMes = vAnterior.Month) Then Continue For
                Dim vDir = vPasta & "/toc/" & vAno & "/" & vMes.ToString("00")
                Directory.CreateDirectory(vDir)
                For Each vSufixo In {"_OBS", "_OBS_creditos", "_MERC", "_MERC_creditos"}
                    ' Zero-length files in the four names the service writes: overheads, overhead
                    ' credits, goods and goods credits.
                    File.WriteAllText(vDir & "/" & vAno & vMes.ToString("00") & vSufixo & ".xlsx", "")
                Next
            Next
        Next
        ' 9611 is a domestic supplier (TipoMercado 0) and 9612 an EU one (1). Article 9611 is an
        ' overhead (type 10) with 50% VAT deduction; 9612 is goods with 100%.
        TestDb.Exec("HC", "insert into Fornecedores (ID_Fornecedor, CodForn, Nome, Contribuinte, TipoMercado) values (9611, 711, 'Fornecedor Nacional', '502000001', 0), (9612, 712, 'Fornecedor UE', 'ES12345678', 1);" &
            " insert into Rubricas (ID_Rubrica, NomeRubrica) values (9611, 'Energia'), (9612, 'Mercadorias');" &
            " insert into Artigos (ID_Artigo, CodArtigo, Descricao, id_TipoArtigo, id_Rubrica, DeducaoIVA) values (9611, 'ELEC', 'Eletricidade', 10, 9611, 50), (9612, 'SUPL', 'Suplementos', 1, 9612, 100)")
        ' A purchase invoice from the domestic supplier dated today; its two lines fall into
        ' different workbooks by article type.
        Documento(961101, 9611, 9611, 31, vHoje, vHoje, 369)
        LinhaDoc(961101, 961101, 9611, 100, 23, 23, "Luz escritorio") : LinhaDoc(961102, 961101, 9612, 200, 46, 23, "Proteina")
        ' A purchase credit note (TipoDoc 9612 has Debito 0) from the EU supplier.
        Documento(961201, 9612, 9612, 5, vHoje, vHoje, 61.5)
        LinhaDoc(961201, 961201, 9612, 50, 11.5, 23, "Proteina devolvida")
        ' Dated a month ago, so it belongs to the previous month, which is also rebuilt.
        Documento(961301, 9611, 9612, 32, vAnterior, vAnterior, 12.3)
        LinhaDoc(961301, 961301, 9611, 10, 2.3, 23, "Gas")

        ' Runs service 12; it must report success.
        Assert.True(Executar(12, vUnidade, vInicio))

        ' Workbooks sit in <root>/yyyy/MM/ and are named yyyyMM plus a suffix, for example
        ' /toc/2025/03/202503_OBS.xlsx.
        Dim vDirMes = vPasta & "/toc/" & vHoje.ToString("yyyy") & "/" & vHoje.ToString("MM") & "/" & vHoje.ToString("yyyyMM")
        Dim vNomeMes = GetMesExtenso(vHoje.Month, 1)
        Dim vNome As String = ""
        ' Folha returns the sheet's rows as text cells and fills vNome with the sheet name.
        Dim vFolha = Folha(File.ReadAllBytes(vDirMes & "_OBS.xlsx"), Nothing, vNome)
        Assert.Equal(vNomeMes & "_OBS", vNome)
        Assert.Equal({"Rubrica", "Código artigo", "Descrição artigo", "Fornecedor", "Nome", "NIF", "Tipo documento", "Série", "Nº doc", "Data", "Total sem IVA", "Total IVA", "Total com IVA", "Taxa IVA", "Dedução IVA", "IVA dedutível", "Mercado"}, vFolha(0))
        Assert.Equal(2, vFolha.Count)
        ' Série is the document year times 100 plus 1 (2025 gives 202501), and the date cell holds
        ' the date's OLE Automation number as text.
        Assert.Equal({"Energia", "ELEC", "Luz escritorio", "711", "Fornecedor Nacional", "502000001", "Fatura Compra", CStr(vHoje.Year * 100 + 1), "31", vHoje.ToOADate.ToString}, vFolha(1).Take(10).ToArray())
        ' Columns 10 to 15: net 100, VAT 23, gross 123, rate 23, deduction 50%, and deductible VAT
        ' 11.5 = 23 × 50%.
        Assert.Equal({100D, 23D, 123D, 23D, 50D, 11.5D}, vFolha(1).Skip(10).Take(6).Select(Function(v) Num(v)).ToArray())
        ' The market column is empty for a domestic supplier.
        Assert.Equal("", vFolha(1)(16))

        ' The goods line of the same invoice lands in the goods workbook, whose sheet is named
        ' with "_Mercadorias".
        vFolha = Folha(File.ReadAllBytes(vDirMes & "_MERC.xlsx"), Nothing, vNome)
        Assert.Equal(vNomeMes & "_Mercadorias", vNome)
        Assert.Equal({"Mercadorias", "SUPL", "Proteina"}, vFolha(1).Take(3).ToArray())
        ' Deductible VAT equals the full 46, since the goods article deducts 100%.
        Assert.Equal(46D, Num(vFolha(1)(15)))
        vFolha = Folha(File.ReadAllBytes(vDirMes & "_MERC_creditos.xlsx"), Nothing, vNome)
        Assert.Equal(vNomeMes & "_Mercadorias créditos", vNome)
        ' The credit note lands in the goods credits workbook with the document type's description
        ' in the type column.
        Assert.Equal({"Proteina devolvida", "712", "Fornecedor UE", "ES12345678", "Nota Credito Compra"}, vFolha(1).Skip(2).Take(5).ToArray())
        ' A supplier with TipoMercado 1 is labelled intra-community.
        Assert.Equal("Intracomunitário", vFolha(1)(16))
        ' Only the header row: no overhead credit exists this month, but the workbook is still
        ' written.
        Assert.Single(Folha(File.ReadAllBytes(vDirMes & "_OBS_creditos.xlsx"), Nothing, vNome))

        ' The previous month's overhead workbook was rebuilt from the gas line.
        vFolha = Folha(File.ReadAllBytes(vPasta & "/toc/" & vAnterior.ToString("yyyy") & "/" & vAnterior.ToString("MM") & "/" & vAnterior.ToString("yyyyMM") & "_OBS.xlsx"), Nothing, vNome)
        Assert.Equal(GetMesExtenso(vAnterior.Month, 1) & "_OBS", vNome)
        Assert.Equal({"Gas", "712"}, {vFolha(1)(2), vFolha(1)(3)})
        ' 2.3 VAT × 50% deduction gives 1.15.
        Assert.Equal(1.15D, Num(vFolha(1)(15)))
        ' An older month's placeholder stays empty, so existing older workbooks are not rewritten.
        Assert.Equal(0, New FileInfo(vPasta & "/toc/2020/01/202001_OBS.xlsx").Length)
    End Sub

    ' Prestações: the monthly process 9602 (its instalment 1 is the template) gets instalment 2 a
    ' month later; the unbilled lines up to today are invoiced in the year's FT series, one
    ' document per process, or per line for the amortising 9601, each signed on the hash chain.
    ' The closed process 9603 is left alone.
    Private Sub Prestacoes()
        ' Inserts document types and country 9600 before clients and documents refer to them.
        TiposDoc()
        ' @p0 is this year's series (2025 gives 202501). The texts of process 9602 are inserted
        ' out of order (Ordem 2 first) so the document must order them by Ordem. Process 9601
        ' amortises and 9603 is closed.
        TestDb.Exec("HC", "insert into series (id_TipoDoc, Serie, Descricao) values (1, @p0, 'GestaoTests');" &
            " insert into Artigos (ID_Artigo, CodArtigo, Descricao) values (9601, 'QUOTA', 'Quota mensal'), (9602, 'SEGURO', 'Seguro anual'), (9603, 'AMORT', 'Amortizacao');" &
            " insert into Parcelares (ID_Parcelares, id_Cliente, Tipo, NumPrestacoes, UltimaPrestacaoLancada, UltimaDataLancada, Amortiza, ProcessoEncerrado) values" &
            " (9601, 9601, 'Amortizacao', 10, 1, @p1, 1, 0), (9602, 9602, 'Mensalidade', 12, 1, @p2, 0, 0), (9603, 9603, 'Mensalidade', 12, 1, @p2, 0, 1);" &
            " insert into ParcelaresLinhasTxt (id_Parcelares, Ordem, Descricao) values (9602, 2, 'Prestação {NumPrestacao}/{TotalPrestacoes}: {Data1} a {Data2}, processo {NumProcesso}'), (9602, 1, 'Quota de {Mes1} de {Ano1}'), (9601, 1, 'Amortização {NumPrestacao} de {TotalPrestacoes}')",
            vHoje.Year * 100 + 1, Dia(40), vHoje.AddMonths(-1))
        ' Taxpayer numbers follow "501000" plus id minus 9000, which the invoice assertions
        ' rebuild.
        Cliente(9601, "Bruno Amortiza", "501000601")
        Cliente(9602, "Ana Prestações", "501000602")
        Cliente(9603, "Carla Encerrado", "501000603")
        ' First day of last month; the template lines' period, and the base the new instalment's
        ' period steps from.
        Dim vPeriodo = New Date(vHoje.AddMonths(-1).Year, vHoje.AddMonths(-1).Month, 1)
        TestDb.Exec("HC", "insert into ParcelaresLinhas (id_Parcelares, NumPrestacao, Data, DataPeriodo, LinhasModelo, id_Artigo, Quantidade, Valor, TaxaIva, ValorIVA, Total, ValorFaturado, ValorFaturado_id_CabDoc, id_userInsereLinha, dd) values" &
            " (9602, 1, @p0, @p1, 1, 9601, 2, 50, 23, 23, 123, 1, 961010, 7, 1), (9602, 1, @p0, @p1, 1, 9602, 1, 10, 6, 0.6, 10.6, 1, 961010, 7, 1)," &
            " (9601, 1, @p2, @p2, 0, 9603, 1, 80, 0, 0, 80, 1, 961010, 7, 0), (9601, 2, @p3, @p3, 0, 9603, 1, 80, 0, 0, 80, 0, 0, 7, 0), (9601, 3, @p4, @p4, 0, 9603, 1, 80, 0, 0, 80, 0, 0, 7, 0)," &
            " (9603, 2, @p4, @p4, 0, 9601, 1, 50, 23, 11.5, 61.5, 0, 0, 7, 0)",
            vHoje.AddMonths(-1), vPeriodo, Dia(40), Dia(20), Dia(5))
        ' The last document of the series, which the first new one chains on.
        Documento(961010, 1, 9601, 9000, Dia(30), Dia(30), 80, vHash:="HASHANTERIOR")
    End Sub

    ' vHoje minus vDias, but never before 1 January, so every date is in this year's series.
    Private Function Dia(vDias As Integer) As Date
        ' For example, on 10 January Dia(40) gives 1 January instead of 1 December, which would
        ' fall in last year's series.
        Return If(vHoje.AddDays(-vDias).Year < vHoje.Year, New Date(vHoje.Year, 1, 1), vHoje.AddDays(-vDias))
    End Function

    ' The text a document's hash signs (date;date+time;FT series/number;total;previous hash).
    Private Function TextoHash(vDoc As DataRow, vHashAnterior As String) As String
        ' Date and time parts use the same document date, with the Hora column appended after "T".
        Dim vData As Date = vDoc("Data")
        ' Totals use invariant "0.##", so 133.6 gives "133.6" and 80 gives "80". The "FT " prefix
        ' is fixed whatever the document type row says.
        Return vData.ToString("yyyy-MM-dd") & ";" & vData.ToString("yyyy-MM-dd") & "T" & vDoc("Hora") & ";FT " & vDoc("Serie") & "/" & vDoc("NumDoc") & ";" &
            CDec(vDoc("ValorTotcomIVA")).ToString("0.##", CultureInfo.InvariantCulture) & ";" & vHashAnterior
    End Function

    ''' <summary>
    ''' Service 13 run through the dispatcher: instalment creation and invoicing in one run, with
    ''' the hash chain continuing from the series' last document.
    ''' </summary>
    <Fact>
    Public Sub Servico13_LancaPrestacoesEFaturaComHash()
        ' Service 13 sends no mail in this test, so only the schedule row is needed.
        Agendar(13, vUnidade, Now.AddHours(-1))
        Prestacoes()

        Assert.True(Executar(13, vUnidade, vInicio))

        ' Last month plus a month rather than vHoje, because the day is clamped: on 31 March this
        ' gives 28 March (via 28 February).
        Dim vSeguinte = vHoje.AddMonths(-1).AddMonths(1)
        ' The new instalment's period is the first of the month after the template's period.
        Dim vPeriodo = New Date(vHoje.AddMonths(-1).Year, vHoje.AddMonths(-1).Month, 1).AddMonths(1)
        ' The two new lines come from the two template lines, in the template's article order.
        Dim vNovas = Linhas("select * from ParcelaresLinhas where id_Parcelares=9602 and NumPrestacao=2 order by ID_ParcelaresLinhas")
        Assert.Equal({9601, 9602}, vNovas.Select(Function(r) CInt(r("id_Artigo"))).ToArray())
        Assert.Equal({123D, 10.6D}, vNovas.Select(Function(r) CDec(r("Total"))).ToArray())
        For Each vLinha In vNovas
            Assert.Equal({vSeguinte, vPeriodo}, {CDate(vLinha("Data")), CDate(vLinha("DataPeriodo"))})
            ' The new lines are grouped as 1 and keep the template's user 7.
            Assert.Equal({1, 7}, {vLinha("Agrupamento"), vLinha("id_userInsereLinha")}.Select(Function(v) CInt(v)).ToArray())
            Assert.True(vLinha("dd") AndAlso Not vLinha("LinhasModelo"))
        Next
        Dim vProc = Linhas("select ID_Parcelares, UltimaPrestacaoLancada, UltimaDataLancada from Parcelares where ID_Parcelares in (9601, 9602, 9603) order by ID_Parcelares")
        ' 9601 ends on instalment 3, 9602 on its new 2, and closed 9603 stays on 1.
        Assert.Equal({3, 2, 1}, vProc.Select(Function(r) CInt(r("UltimaPrestacaoLancada"))).ToArray())
        ' UltimaDataLancada follows the last line invoiced for 9601 and the new instalment's date
        ' for 9602; 9603 keeps the date it was given.
        Assert.Equal({Dia(5), vSeguinte, vHoje.AddMonths(-1)}, vProc.Select(Function(r) CDate(r("UltimaDataLancada"))).ToArray())
        ' An amortising process gets no new instalment line; its existing ones are only invoiced.
        Assert.Equal(3, CInt(TestDb.Scalar("HC", "select count(*) from ParcelaresLinhas where id_Parcelares=9601")))
        ' The closed process neither has its line invoiced nor gains instalment 3.
        Assert.Equal(0, CInt(TestDb.Scalar("HC", "select count(*) from ParcelaresLinhas where id_Parcelares=9603 and (ValorFaturado=1 or NumPrestacao=3)")))

        ' Documents in creation order: amortisation instalments 2 and 3, then process 9602.
        Dim vDocs = Linhas("select * from CabDoc where ID_Entidade between 9601 and 9603 and ID_CabDoc <> 961010 order by NumDoc")
        ' Numbering continues from the series' last document, 9000: 9001 to 9003.
        Assert.Equal({9001, 9002, 9003}, vDocs.Select(Function(r) CInt(r("NumDoc"))).ToArray())
        Assert.Equal({9601, 9601, 9602}, vDocs.Select(Function(r) CInt(r("id_Parcelares"))).ToArray())
        Assert.Equal({9601, 9601, 9602}, vDocs.Select(Function(r) CInt(r("ID_Entidade"))).ToArray())
        ' 9602's document totals its two lines: 123 + 10.6 = 133.6 gross, and 23 + 0.6 = 23.6 VAT.
        Assert.Equal({80D, 80D, 133.6D}, vDocs.Select(Function(r) CDec(r("ValorTotcomIVA"))).ToArray())
        Assert.Equal({0D, 0D, 23.6D}, vDocs.Select(Function(r) CDec(r("ValorTotIVA"))).ToArray())
        ' Each document is dated with its line's date, which here is never before the last
        ' document's Dia(30).
        Assert.Equal({Dia(20), Dia(5), vSeguinte}, vDocs.Select(Function(r) CDate(r("Data"))).ToArray())
        ' The first new document chains on the hash stored on 961010; each later one chains on the
        ' one before.
        Dim vHashAnterior = "HASHANTERIOR"
        For Each vDoc In vDocs
            Assert.Equal(If(CInt(vDoc("ID_Entidade")) = 9601, "Bruno Amortiza", "Ana Prestações"), vDoc("Nome"))
            Assert.Equal(vDoc("Data"), vDoc("DataVencimento"))
            Assert.Equal(CDec(vDoc("ValorTotcomIVA")), CDec(vDoc("ValorPendente")))
            ' This key concatenates type 1, series and number, for example "1" + "202501" +
            ' "9001".
            Assert.Equal("1" & vDoc("Serie") & vDoc("NumDoc"), CStr(vDoc("IDtipodocserienumero")))
            ' Country and taxpayer number come from the client, such as "501000601" for client
            ' 9601.
            Assert.Equal({"FT", "PT", "Portugal", "501000" & vDoc("ID_Entidade") - 9000}, {vDoc("TipoDocumento"), vDoc("PaisAlf"), vDoc("Pais"), vDoc("Contribuinte")})
            Dim vHash As String = vDoc("Hash")
            ' Each hash is the signature of the text TextoHash builds over this document and the
            ' previous hash.
            Assert.Equal(PortugalTax2.Pt_CreateSignatureWithKeyAsString(TextoHash(vDoc, vHashAnterior)), vHash)
            ' The control code is the hash's characters at positions 0, 10, 20 and 30.
            Assert.Equal(vHash(0) & vHash(10) & vHash(20) & vHash(30), vDoc("HashControl"))
            vHashAnterior = vHash
        Next

        ' 9602's document lines in grid order: the article lines first, then the text lines.
        Dim vLinhas = Linhas("select * from LinhasDoc where id_CabDoc=@p0 order by LinhaGrid", vDocs(2)("ID_CabDoc"))
        ' Article lines are numbered 1 and 2; text lines take LinhaDoc 0.
        Assert.Equal({1, 2, 0, 0}, vLinhas.Select(Function(r) CInt(r("LinhaDoc"))).ToArray())
        ' Texts are upper-cased with markers filled in: month and year of the period, instalment 2
        ' of 12, the period from its first to its last day, and the process id.
        Assert.Equal({"Quota mensal", "Seguro anual", "QUOTA DE " & GetMesExtenso(vPeriodo.Month, 2).ToUpper & " DE " & vPeriodo.Year,
                      "PRESTAÇÃO 2/12: " & vPeriodo.ToString("dd-MM-yyyy") & " A " & vPeriodo.AddMonths(1).AddDays(-1).ToString("dd-MM-yyyy") & ", PROCESSO 9602"},
                     vLinhas.Select(Function(r) CStr(r("Descricao"))).ToArray())
        Assert.Equal({"QUOTA", "SEGURO", "", ""}, vLinhas.Select(Function(r) CStr(r("CodBarArt"))).ToArray())
        ' Text lines carry no amounts; article totals are copied from the instalment lines.
        Assert.Equal({123D, 10.6D, 0D, 0D}, vLinhas.Select(Function(r) CDec(r("TotcomIVA"))).ToArray())
        ' Net totals are quantity × value: 2 × 50 = 100 and 1 × 10 = 10.
        Assert.Equal({100D, 10D, 0D, 0D}, vLinhas.Select(Function(r) CDec(r("TotsemIVA"))).ToArray())
        ' The rate-6 and rate-23 lines are both NOR; the zero-amount text lines are ISE.
        Assert.Equal({"NOR", "NOR", "ISE", "ISE"}, vLinhas.Select(Function(r) CStr(r("TipoCatIVA"))).ToArray())
        ' An amortisation document has the article line and then its own text with {NumPrestacao}
        ' and {TotalPrestacoes} filled in.
        Assert.Equal({"Amortizacao", "AMORTIZAÇÃO 3 DE 10"}, Linhas("select Descricao from LinhasDoc where id_CabDoc=@p0 order by LinhaGrid", vDocs(1)("ID_CabDoc")).Select(Function(r) CStr(r(0))).ToArray())
        ' Lines billed in this run, in id order: 9601's instalments 2 and 3, then 9602's two new
        ' lines.
        Dim vFaturadas = Linhas("select ValorFaturado_id_CabDoc from ParcelaresLinhas where ValorFaturado=1 and id_Parcelares in (9601, 9602) and ValorFaturado_id_CabDoc <> 961010 order by ID_ParcelaresLinhas")
        ' Each amortisation line points at its own document; both 9602 lines point at the single
        ' 9602 document.
        Assert.Equal({vDocs(0)("ID_CabDoc"), vDocs(1)("ID_CabDoc"), vDocs(2)("ID_CabDoc"), vDocs(2)("ID_CabDoc")}, vFaturadas.Select(Function(r) r(0)).ToArray())
    End Sub

    ' Cobranças: workflow 9623 (opens 5 days after an instalment's date; phase 1 then phase 2
    ' 7 days later). Process 9631 has two overdue invoiced instalments and no collection process;
    ' 9632's process is due for phase 2; 9633's process is on a paid invoice; 9634 is not of the
    ' kind "Pagamento sem termo".
    Private Sub Cobrancas()
        ' Inserts document types and country 9600 before clients and documents refer to them.
        TiposDoc()
        ' Both phases carry a template with {NomeCliente}, {ContribuinteCliente} and
        ' {DocumentosDivida}; phase 1 queues the next notice 7 days on and phase 2 10 days on.
        TestDb.Exec("HC", "insert into NotificacoesTipos (ID_NotificacoesTipos, Descricao, DiasAbertura) values (9623, 'Sem termo', 5);" &
            " insert into NotificacoesTiposFase (id_NotificacoesTipos, Fase, DiasProximoAviso, Assunto, DisplayNome, Mensagem, FormatoHTML) values" &
            " (9623, 1, 7, 'Aviso 1', 'Cobrancas Ginasio', 'Caro {NomeCliente} ({ContribuinteCliente}):<br>{DocumentosDivida}', 1)," &
            " (9623, 2, 10, 'Aviso 2', 'Cobrancas Ginasio', 'Segundo aviso a {NomeCliente}<br>{DocumentosDivida}', 1);" &
            " insert into Parcelares (ID_Parcelares, id_Cliente, Tipo, ID_NotificacoesTipos, NumPrestacoes, UltimaPrestacaoLancada) values" &
            " (9631, 9631, 'Pagamento sem termo', 9623, 12, 3), (9632, 9632, 'Pagamento sem termo', 9623, 12, 1), (9633, 9633, 'Pagamento sem termo', 9623, 12, 1), (9634, 9634, 'Pagamento com termo', 9623, 12, 1)")
        ' Each client has one plain contact, which becomes the notice recipient.
        Cliente(9631, "Ana Divida", "501000031", "ana.divida@cliente.example")
        Cliente(9632, "Bruno Divida", "501000032", "bruno.divida@cliente.example")
        Cliente(9633, "Carla Paga", "501000033", "carla.paga@cliente.example")
        Cliente(9634, "Dora Outro", "501000034", "dora@cliente.example")
        ' Documents are linked to their process through vParcelar and dated as their own due
        ' dates.
        Documento(963101, 1, 9631, 101, vHoje.AddDays(-40), vHoje.AddDays(-40), 61.5, vParcelar:=9631)
        Documento(963102, 1, 9631, 102, vHoje.AddDays(-10), vHoje.AddDays(-10), 61.5, vParcelar:=9631)
        Documento(963201, 1, 9632, 103, vHoje.AddDays(-50), vHoje.AddDays(-50), 30, vParcelar:=9632)
        ' Pending 0 and Liquidado 1, so 9633's invoice counts as paid.
        Documento(963301, 1, 9633, 104, vHoje.AddDays(-40), vHoje.AddDays(-40), 30, 0, 1, 9633)
        Documento(963401, 1, 9634, 105, vHoje.AddDays(-40), vHoje.AddDays(-40), 30, vParcelar:=9634)
        ' 9631's instalment 3 is unbilled and dated 20 days ahead, so its debt is the two
        ' invoices. 9632's existing process is due for phase 2 yesterday; 9633's is not due for 5
        ' days.
        TestDb.Exec("HC", "insert into ParcelaresLinhas (id_Parcelares, NumPrestacao, Data, DataPeriodo, id_Artigo, Total, ValorFaturado, ValorFaturado_id_CabDoc) values" &
            " (9631, 1, @p0, @p0, 1, 61.5, 1, 963101), (9631, 2, @p1, @p1, 1, 61.5, 1, 963102), (9631, 3, @p2, @p2, 1, 61.5, 0, 0)," &
            " (9632, 1, @p3, @p3, 1, 30, 1, 963201), (9633, 1, @p0, @p0, 1, 30, 1, 963301), (9634, 1, @p0, @p0, 1, 30, 1, 963401);" &
            " insert into ProcessosDivida (ID_ProcessosDivida, id_Cliente, Id_NotificacoesTipos, id_Parcelares, Id_CabDoc, DataAbertura, ProximaFase, ProximaData, Encerrado) values" &
            " (9632, 9632, 9623, 9632, 963201, now() - interval 8 day, 2, now() - interval 1 day, 0), (9633, 9633, 9623, 9633, 963301, now() - interval 8 day, 1, now() + interval 5 day, 0)",
            vHoje.AddDays(-40), vHoje.AddDays(-10), vHoje.AddDays(20), vHoje.AddDays(-50))
    End Sub

    ' A line of the notice's table of overdue documents.
    Private Function LinhaDivida(vNumDoc As Integer, vData As Date, vValor As String) As String
        ' One table row: "Fatura <number>/<series>" padded to 25, the document date padded to 12,
        ' the due date (the same date in these tests), the value padded left to 16 and the days
        ' from that date to now padded left to 15. CStr follows the current culture's short date.
        Return ("Fatura " & vNumDoc & "/" & (vData.Year * 100 + 1)).PadRight(25) & CStr(vData).PadRight(12) & CStr(vData) & vValor.PadLeft(16) & CStr(DateDiff(DateInterval.Day, vData, Now)).PadLeft(15) & "<br>"
    End Function

    ''' <summary>
    ''' Service 23 run through the dispatcher on the Cobrancas data.
    ''' </summary>
    <Fact>
    Public Sub Servico23_AbreProcessosEEnviaAvisoDaFase()
        Agendar(23, vUnidade, Now.AddHours(-1), Email(23))
        Cobrancas()

        ' Runs service 23; it must report success.
        Assert.True(Executar(23, vUnidade, vInicio))

        ' 9634's process is not of the "Pagamento sem termo" kind, so only 9631 gets a new
        ' process.
        Dim vNovo = Linhas("select * from ProcessosDivida where id_Parcelares in (9631, 9634)")
        Assert.Single(vNovo)
        ' The process is opened on the older invoice 963101, and phase 1 is sent at once, so the
        ' next phase is 2.
        Assert.Equal({9631, 9631, 9623, 963101, 2}, {vNovo(0)("id_Cliente"), vNovo(0)("id_Parcelares"), vNovo(0)("Id_NotificacoesTipos"), vNovo(0)("Id_CabDoc"), vNovo(0)("ProximaFase")}.Select(Function(v) CInt(v)).ToArray())
        Assert.True(CDate(vNovo(0)("DataAbertura")) >= vInicio)
        ' The next date is phase 1's 7 days after sending.
        Assert.InRange(CDate(vNovo(0)("ProximaData")), vInicio.AddDays(7), Now.AddDays(7))
        Dim vSegundo = Linhas("select * from ProcessosDivida where ID_ProcessosDivida=9632")(0)
        ' 9632's phase 2 is sent and the process moves to phase 3, 10 days on.
        Assert.Equal(3, CInt(vSegundo("ProximaFase")))
        Assert.InRange(CDate(vSegundo("ProximaData")), vInicio.AddDays(10), Now.AddDays(10))
        ' Sorted by process id descending, the new process comes first, then 9632.
        Dim vAvisos = Linhas("select Id_ProcessosDivida, Fase, DataNotifica from ProcessosDividaNotifica where Id_ProcessosDivida in (@p0, 9632, 9633) order by Id_ProcessosDivida desc", vNovo(0)("ID_ProcessosDivida"))
        Assert.Equal({vNovo(0)("ID_ProcessosDivida"), 9632}, vAvisos.Select(Function(r) r("Id_ProcessosDivida")).ToArray())
        Assert.Equal({1, 2}, vAvisos.Select(Function(r) CInt(r("Fase"))).ToArray())
        Dim vPago = Linhas("select Encerrado, DataFecho, ProximaFase from ProcessosDivida where ID_ProcessosDivida=9633")(0)
        ' A process whose invoice is paid is closed, and no notice row is written for it.
        Assert.True(vPago("Encerrado") AndAlso CDate(vPago("DataFecho")) >= vInicio)

        ' Sorted by recipient because the order in which the mails are sent is not asserted.
        Dim vMails = Mensagens().OrderBy(Function(m) m.Para).ToList()
        Assert.Equal(2, vMails.Count)
        Assert.Equal({"ana.divida@cliente.example", "Aviso 1"}, {vMails(0).Para, vMails(0).Assunto})
        ' Header of the debt table the service puts in place of {DocumentosDivida}.
        Dim vTabela = "DOCUMENTO                DATA DOC.   DATA VENCIMENTO      VALOR    DIAS ATRASO<br>"
        ' Ana's notice lists both invoiced overdue documents but not the unbilled instalment;
        ' values use a comma decimal, as in "61,50".
        Assert.Equal("Caro Ana Divida (501000031):<br>" & vTabela & LinhaDivida(101, vHoje.AddDays(-40), "61,50") & LinhaDivida(102, vHoje.AddDays(-10), "61,50"), vMails(0).Texto)
        Assert.Equal({"bruno.divida@cliente.example", "Aviso 2"}, {vMails(1).Para, vMails(1).Assunto})
        Assert.Equal("Segundo aviso a Bruno Divida<br>" & vTabela & LinhaDivida(103, vHoje.AddDays(-50), "30,00"), vMails(1).Texto)
    End Sub

    ' Service 26: one workbook per account with the year's movements, in month and order sequence,
    ' with the signed value and the day's balance; an account without movements is left with no file.
    <Fact>
    Public Sub Servico26_EscreveMovimentosDoAnoPorConta()
        ' The exported year comes from the ExportaAno setting, not from today, so movements dated
        ' 2024 and 2026 fall outside it.
        Agendar(26, vUnidade, Now.AddHours(-1), "PathExportLocal", Main.Encripta(vPasta & "/mov"), "ExportaAno", "2025")
        ' The year folder already exists and holds a workbook for the account that will have no
        ' movements.
        Directory.CreateDirectory(vPasta & "/mov/2025")
        ' This stale workbook must be removed by the run.
        File.WriteAllText(vPasta & "/mov/2025/MOVIMENTOS_Vazia Teste.xlsx", "antigo")
        Cliente(9661, "Cliente Mov", "501000661")
        ' Caixa has two 2025 movements on the same day (RE 12 with Ordem 1, FT 7 with Ordem 2),
        ' one in March and two outside 2025. Banco has one debit; Vazia has none.
        TestDb.Exec("HC", "insert into Fornecedores (ID_Fornecedor, CodForn, Nome, Contribuinte) values (9661, 761, 'Fornecedor Mov', '502000661');" &
            " insert into CONTAS (ID_conta, CodigoConta, NomeConta) values (9661, 'CX', 'Caixa Teste'), (9662, 'BCO', 'Banco Teste'), (9663, 'VZ', 'Vazia Teste');" &
            " insert into FormasPagam (ID_FormaPagam, CodigoFP, Descricao) values (9661, 'NUM', 'Numerario');" &
            " insert into Movimentos (id_Conta, Data_Mov, Data_Doc, Data_Val, DescricaoDoc, id_FormaPagam, Debito, Entidade, id_Entidade, Valor, Ordem) values" &
            " (9661, '2024-12-31', '2024-12-31', '2024-12-31', 'Saldo inicial', 9661, 0, 'C', 9661, 20, 1)," &
            " (9661, '2025-02-10', '2025-02-09', '2025-02-11', 'FT 7', 9661, 1, 'F', 9661, 30, 2)," &
            " (9661, '2025-02-10', '2025-02-08', '2025-02-10', 'RE 12', 9661, 0, 'C', 9661, 100, 1)," &
            " (9661, '2025-03-05', '2025-03-05', '2025-03-05', 'RE 13', 9661, 0, 'C', 9661, 50.5, 1)," &
            " (9661, '2026-01-02', '2026-01-02', '2026-01-02', 'RE 14', 9661, 0, 'C', 9661, 5, 1)," &
            " (9662, '2025-06-01', '2025-06-01', '2025-06-01', 'Comissao', 9661, 1, 'F', 9661, 12, 1)")

        ' Runs service 26; it must report success.
        Assert.True(Executar(26, vUnidade, vInicio))

        Dim vNome As String = ""
        ' One workbook per account, named MOVIMENTOS_ plus the account name.
        Dim vFolha = Folha(File.ReadAllBytes(vPasta & "/mov/2025/MOVIMENTOS_Caixa Teste.xlsx"), Nothing, vNome)
        Assert.Equal("Movimentos", vNome)
        Assert.Equal({"Data Doc", "Data Mov", "Data Valor", "Documento", "Tipo Mov", "Ent Tipo", "Ent Num", "Ent Nome", "NIF", "Valor", "Saldo"}, vFolha(0))
        ' Header plus the three 2025 Caixa movements.
        Assert.Equal(4, vFolha.Count)
        ' Ordered by movement date then Ordem, so RE 12 (Ordem 1) comes before FT 7 although its
        ' document date is earlier. Ent Num is the client code, 9661 - 9000 = 661.
        Assert.Equal({CStr(#2/8/2025#), CStr(#2/10/2025#), CStr(#2/10/2025#), "RE 12", "Numerario", "C", "661", "Cliente Mov", "501000661"}, vFolha(1).Take(9).ToArray())
        ' A supplier's row shows type F, its code 761 and its supplier data.
        Assert.Equal({"FT 7", "F", "761", "Fornecedor Mov", "502000661"}, {vFolha(2)(3), vFolha(2)(5), vFolha(2)(6), vFolha(2)(7), vFolha(2)(8)})
        ' Value and balance pairs: credits positive and debits negative; both 10 February rows
        ' show that day's closing balance 100 - 30 = 90, then 90 + 50.5 = 140.5. The 2024 opening
        ' 20 is not included.
        Assert.Equal({100D, 90D, -30D, 90D, 50.5D, 140.5D}, vFolha.Skip(1).SelectMany(Function(l) l.Skip(9)).Select(Function(v) Num(v)).ToArray())
        vFolha = Folha(File.ReadAllBytes(vPasta & "/mov/2025/MOVIMENTOS_Banco Teste.xlsx"), Nothing, vNome)
        ' A single debit gives value -12 and balance -12.
        Assert.Equal({-12D, -12D}, vFolha(1).Skip(9).Select(Function(v) Num(v)).ToArray())
        ' The account with no movements is left with no workbook, even though one existed before.
        Assert.False(File.Exists(vPasta & "/mov/2025/MOVIMENTOS_Vazia Teste.xlsx"))
    End Sub

    ' Service 28: each client gets one notice for its documents more than 30 days overdue (at its
    ' document contacts when it has any), listing them; clients marked not to be warned, with a
    ' financial level or without e-mail are left out.
    <Fact>
    Public Sub Servico28_AvisaDocumentosVencidos()
        ' Only service 28 has its mail port passed encoded.
        Agendar(28, vUnidade, Now.AddHours(-1), Email(28))
        TiposDoc()
        Cliente(9681, "Ana Atraso", "501000081", "ana.atraso@cliente.example")
        Cliente(9682, "Bruno Nao Avisar", "501000082", "bruno.atraso@cliente.example")
        Cliente(9683, "Carla Nivel", "501000083", "carla.atraso@cliente.example")
        Cliente(9684, "Dora Atraso", "501000084", "docs:dora.docs@cliente.example", "dora@cliente.example")
        Cliente(9685, "Eva Recente", "501000085", "eva@cliente.example")
        Cliente(9686, "Filipa Sem Email", "501000086")
        ' 9682 asked not to be warned and 9683 has a financial level; both must be skipped.
        TestDb.Exec("HC", "update Clientes set NaoEnvioAvisoVenc=1 where ID_Cliente=9682; update Clientes set NivelFinanceiro=1 where ID_Cliente=9683")
        Documento(968101, 9603, 9681, 81, vHoje.AddDays(-45), vHoje.AddDays(-45), 40)
        ' Pending 10 of 25, so the notice must show 10,00, the pending amount, not the total.
        Documento(968102, 9603, 9681, 82, vHoje.AddDays(-35), vHoje.AddDays(-35), 25, 10)
        Documento(968103, 9603, 9681, 83, vHoje.AddDays(-10), vHoje.AddDays(-10), 25)
        ' Paid and 90 days old: not listed.
        Documento(968104, 9603, 9681, 84, vHoje.AddDays(-90), vHoje.AddDays(-90), 25, 0, 1)
        Documento(968201, 9603, 9682, 85, vHoje.AddDays(-60), vHoje.AddDays(-60), 25)
        Documento(968301, 9603, 9683, 86, vHoje.AddDays(-60), vHoje.AddDays(-60), 25)
        Documento(968401, 9603, 9684, 87, vHoje.AddDays(-60), vHoje.AddDays(-60), 25)
        ' 29 days overdue, under the 30-day threshold, so no notice.
        Documento(968501, 9603, 9685, 88, vHoje.AddDays(-29), vHoje.AddDays(-29), 25)
        Documento(968601, 9603, 9686, 89, vHoje.AddDays(-60), vHoje.AddDays(-60), 25)

        ' Runs service 28; it must report success.
        Assert.True(Executar(28, vUnidade, vInicio))

        Dim vMails = Mensagens()
        Assert.Equal(2, vMails.Count)
        ' Only Ana and Dora are warned; Dora's notice goes to her document contact, not her plain
        ' one.
        Assert.Equal({"ana.atraso@cliente.example", "dora.docs@cliente.example"}, vMails.Select(Function(m) m.Para).ToArray())
        ' Fixed introduction and column header of every notice of this service.
        Dim vTabela = "Estimado Cliente, encontram-se vencido o documento abaixo discriminado.<br>DOCUMENTO                 Nº     SÉRIE       DATA DOC.      VENCIMENTO       VALOR    DIAS ATRASO<br>"
        ' One row: type description padded to 20, number to 8, series (document year × 100 + 1) to
        ' 10, document and due dates to 16 each, value to 12 and days overdue to 15.
        Dim vLinha = Function(vNumDoc As Integer, vDias As Integer, vValor As String) "Fatura Loja".PadRight(20) & CStr(vNumDoc).PadLeft(8) & CStr(vHoje.AddDays(-vDias).Year * 100 + 1).PadLeft(10) &
            CStr(vHoje.AddDays(-vDias)).PadLeft(16) & CStr(vHoje.AddDays(-vDias)).PadLeft(16) & vValor.PadLeft(12) & CStr(vDias).PadLeft(15) & "<br>"
        Assert.Equal({"Documentos vencidos", "Documentos vencidos"}, vMails.Select(Function(m) m.Assunto).ToArray())
        ' Ana's notice lists 81 (45 days) and 82 (35 days) in that order; 83 at 10 days is left
        ' out.
        Assert.Equal(vTabela & vLinha(81, 45, "40,00") & vLinha(82, 35, "10,00"), vMails(0).Texto)
        ' Dora's notice lists her single 60-day document.
        Assert.Equal(vTabela & vLinha(87, 60, "25,00"), vMails(1).Texto)
    End Sub

    ' Instalment dates and numbering: the new instalment follows the highest-numbered line (not
    ' UltimaPrestacaoLancada), a month later with the day clamped to the month's end; processes
    ' whose next month falls after the next 10 days, or with every instalment posted, get none.
    <Fact>
    Public Sub Prestacoes_DatasENumeracao()
        ' 9641 has UltimaPrestacaoLancada 4 but its highest line is 5, dated 31 January 2099.
        ' 9642's last date is a month ago plus 11 days. 9643 has posted 3 of 3.
        TestDb.Exec("HC", "insert into Parcelares (ID_Parcelares, id_Cliente, Tipo, NumPrestacoes, UltimaPrestacaoLancada, UltimaDataLancada) values" &
            " (9641, 9641, 'Mensalidade', 12, 4, @p0), (9642, 9642, 'Mensalidade', 12, 1, @p1), (9643, 9643, 'Mensalidade', 3, 3, @p0);" &
            " insert into ParcelaresLinhas (id_Parcelares, NumPrestacao, Data, DataPeriodo, LinhasModelo, id_Artigo, Quantidade, Valor, TaxaIva, ValorIVA, Total, ValorFaturado, id_userInsereLinha) values" &
            " (9641, 1, '2099-01-05', '2099-01-01', 1, 9601, 1, 25.5, 23, 5.87, 31.37, 1, 3), (9641, 5, '2099-01-31', '2099-01-31', 0, 9601, 1, 25.5, 23, 5.87, 31.37, 0, 3)," &
            " (9642, 1, '2099-01-05', '2099-01-01', 1, 9601, 1, 10, 0, 0, 10, 1, 3), (9643, 1, '2099-01-05', '2099-01-01', 1, 9601, 1, 10, 0, 0, 10, 1, 3)",
            vHoje.AddMonths(-1), vHoje.AddMonths(-1).AddDays(11))

        ' Called directly rather than through the dispatcher, so no schedule row is needed; it
        ' must return True.
        Assert.True(CriarFaturaRecorrente(13))

        Dim vNova = Linhas("select * from ParcelaresLinhas where id_Parcelares=9641 and NumPrestacao=6")
        Assert.Single(vNova)
        ' 31 January 2099 plus a month is clamped to 28 February; the period date is set the same.
        Assert.Equal({#2/28/2099#, #2/28/2099#}, {CDate(vNova(0)("Data")), CDate(vNova(0)("DataPeriodo"))})
        ' Amounts come from the template line: 25.5 + 5.87 = 31.37.
        Assert.Equal({25.5D, 5.87D, 31.37D}, {CDec(vNova(0)("Valor")), CDec(vNova(0)("ValorIVA")), CDec(vNova(0)("Total"))})
        Assert.False(vNova(0)("ValorFaturado"))
        Dim vProc = Linhas("select UltimaPrestacaoLancada, UltimaDataLancada from Parcelares where ID_Parcelares between 9641 and 9643 order by ID_Parcelares")
        Assert.Equal({6, 1, 3}, vProc.Select(Function(r) CInt(r(0))).ToArray())
        ' For example, on 15 May 9642 last posted 26 April, so its next date, 26 May, is 11 days
        ' out and it gets no instalment.
        Assert.Equal({#2/28/2099#, vHoje.AddMonths(-1).AddDays(11), vHoje.AddMonths(-1)}, vProc.Select(Function(r) CDate(r(1))).ToArray())
        Assert.Equal(4, CInt(TestDb.Scalar("HC", "select count(*) from ParcelaresLinhas where id_Parcelares between 9641 and 9643 and NumPrestacao <> 6")))
        ' No invoice is produced, since the new line is dated in 2099, after today.
        Assert.Equal(0, CInt(TestDb.Scalar("HC", "select count(*) from CabDoc where ID_Entidade between 9641 and 9643")))
    End Sub

    ' The hash chain: the first document of an empty series is number 1 and signs an empty previous
    ' hash; a document is never dated before the series' last one and signs its hash; a December
    ' line stays in its year's series when a next year's line follows; a line whose year has no
    ' series stops the run with nothing invoiced and the service not stamped.
    <Fact>
    Public Sub Fatura_CadeiaDeHashESerie()
        ' The last part runs the service through the dispatcher, so it needs its schedule row.
        Agendar(13, vUnidade, Now.AddHours(-1))
        TiposDoc()
        Cliente(9651, "Eva Hash", "501000651")
        ' Series for 2018 and 2019 exist; 2019's is empty. The 2018 line's date is 15 June.
        TestDb.Exec("HC", "insert into series (id_TipoDoc, Serie, Descricao) values (1, 201801, 'GestaoTests'), (1, 201901, 'GestaoTests');" &
            " insert into Artigos (ID_Artigo, CodArtigo, Descricao) values (9651, 'AULA', 'Aula');" &
            " insert into Parcelares (ID_Parcelares, id_Cliente, Tipo, NumPrestacoes, UltimaPrestacaoLancada, UltimaDataLancada) values (9651, 9651, 'Mensalidade', 1, 1, '2018-06-15');" &
            " insert into ParcelaresLinhas (id_Parcelares, NumPrestacao, Data, DataPeriodo, id_Artigo, Quantidade, Valor, TaxaIva, ValorIVA, Total) values (9651, 1, '2018-06-15', '2018-06-01', 9651, 1, 50, 23, 11.5, 61.5)")
        ' The series' last document, number 41, is dated 20 June, after the line, and carries hash
        ' H2018.
        Documento(965110, 1, 9651, 41, #6/20/2018#, #6/20/2018#, 10, vHash:="H2018")

        ' First run: only the 2018 line exists, so only the 2018 document is made.
        Assert.True(CriarFaturaRecorrente(13))
        ' The 2019 line is added after the first run so it is invoiced as the 2019 series' very
        ' first document.
        TestDb.Exec("HC", "insert into ParcelaresLinhas (id_Parcelares, NumPrestacao, Data, DataPeriodo, id_Artigo, Quantidade, Valor, TaxaIva, ValorIVA, Total) values (9651, 2, '2019-03-15', '2019-03-01', 9651, 2, 20, 0, 0, 40)")
        Assert.True(CriarFaturaRecorrente(13))

        Dim vDocs = Linhas("select * from CabDoc where ID_Entidade=9651 and ID_CabDoc <> 965110 order by Serie")
        ' Continues 2018's series at 42, and starts 2019's at 1.
        Assert.Equal({"201801/42", "201901/1"}, vDocs.Select(Function(r) r("Serie") & "/" & r("NumDoc")).ToArray())
        Assert.Equal({#6/20/2018#, #3/15/2019#}, vDocs.Select(Function(r) CDate(r("Data"))).ToArray())
        ' The 2018 invoice is dated 20 June, the series' last date, not its line's 15 June.
        Assert.StartsWith("2018-06-20;2018-06-20T", TextoHash(vDocs(0), "H2018"))
        Assert.EndsWith(";FT 201801/42;61.5;H2018", TextoHash(vDocs(0), "H2018"))
        ' The 2018 document signs the hash of the previous document in its series.
        Assert.Equal(PortugalTax2.Pt_CreateSignatureWithKeyAsString(TextoHash(vDocs(0), "H2018")), vDocs(0)("Hash"))
        ' The first document of a series signs an empty previous hash.
        Assert.Equal(PortugalTax2.Pt_CreateSignatureWithKeyAsString(TextoHash(vDocs(1), "")), vDocs(1)("Hash"))
        ' Mid counts from 1, so these are the same four positions (0, 10, 20, 30) checked with
        ' indexing elsewhere.
        Assert.Equal(Mid(vDocs(1)("Hash"), 1, 1) & Mid(vDocs(1)("Hash"), 11, 1) & Mid(vDocs(1)("Hash"), 21, 1) & Mid(vDocs(1)("Hash"), 31, 1), vDocs(1)("HashControl"))

        ' A December line followed by another process's line of the next year: each is invoiced in
        ' its own year's series.
        TestDb.Exec("HC", "insert into Parcelares (ID_Parcelares, id_Cliente, Tipo, NumPrestacoes, UltimaPrestacaoLancada, UltimaDataLancada) values (9652, 9651, 'Mensalidade', 1, 1, '2018-12-20'), (9653, 9651, 'Mensalidade', 1, 1, '2019-04-10');" &
            " insert into ParcelaresLinhas (id_Parcelares, NumPrestacao, Data, DataPeriodo, id_Artigo, Quantidade, Valor, TaxaIva, ValorIVA, Total) values" &
            " (9652, 1, '2018-12-20', '2018-12-01', 9651, 1, 30, 0, 0, 30), (9653, 1, '2019-04-10', '2019-04-01', 9651, 1, 25, 0, 0, 25)")
        ' One run with both years pending must not move the December line into 2019's series.
        Assert.True(CriarFaturaRecorrente(13))
        vDocs = Linhas("select * from CabDoc where ID_Entidade=9651 and id_Parcelares in (9652, 9653) order by id_Parcelares")
        ' Each series continues from its own last number: 43 in 2018 and 2 in 2019.
        Assert.Equal({"201801/43", "201901/2"}, vDocs.Select(Function(r) r("Serie") & "/" & r("NumDoc")).ToArray())
        Assert.Equal({#12/20/2018#, #4/10/2019#}, vDocs.Select(Function(r) CDate(r("Data"))).ToArray())

        ' A 2017 line, for which no series exists.
        TestDb.Exec("HC", "insert into ParcelaresLinhas (id_Parcelares, NumPrestacao, Data, DataPeriodo, id_Artigo, Quantidade, Valor, TaxaIva, ValorIVA, Total) values (9651, 3, '2017-05-15', '2017-05-01', 9651, 1, 20, 0, 0, 20)")
        ' LastExecute before the run, to show that a failed run does not stamp the service.
        Dim vAntes As Date = TestDb.Scalar("renraren_unit", "select LastExecute from servicerun where Id_service=13 and NumUnidade=@p0", vUnidade)
        ' The dispatcher is called directly, without Executar, so the failed run can be observed
        ' through LastExecute alone.
        ExecutaServico(New ArrayList From {13})
        Assert.Equal(vAntes, TestDb.Scalar("renraren_unit", "select LastExecute from servicerun where Id_service=13 and NumUnidade=@p0", vUnidade))
        ' 965110 plus the four invoices from earlier runs: the 2017 line produced no document.
        Assert.Equal(5, CInt(TestDb.Scalar("HC", "select count(*) from CabDoc where ID_Entidade=9651")))
        ' The line stays unbilled, so a later run can pick it up once a series exists.
        Assert.False(Linhas("select ValorFaturado from ParcelaresLinhas where id_Parcelares=9651 and NumPrestacao=3")(0)(0))
    End Sub

    ' Phase advance of service 23: a notice that fails to send still moves the process on and
    ' alerts the BCC address; a client with no address gets nothing and stays; a process past the
    ' workflow's last phase, or not yet due, is not picked.
    <Fact>
    Public Sub Cobrancas_AvancoDeFase()
        ' The BCC address from Email is where send failures are reported.
        Agendar(23, vUnidade, Now.AddHours(-1), Email(23))
        TiposDoc()
        TestDb.Exec("HC", "insert into NotificacoesTipos (ID_NotificacoesTipos, Descricao, DiasAbertura) values (9671, 'Sem termo', 5);" &
            " insert into NotificacoesTiposFase (id_NotificacoesTipos, Fase, DiasProximoAviso, Assunto, DisplayNome, Mensagem, FormatoHTML) values" &
            " (9671, 1, 7, 'Aviso 1', 'Cobrancas', '{DocumentosDivida}', 1), (9671, 2, 10, 'Aviso 2', 'Cobrancas', '{DocumentosDivida}', 1)")
        ' Each id gets a process whose only instalment is invoiced and 30 days old, and the
        ' invoice itself, numbered id × 100 + 1 (9671 gives 967101).
        For vId = 9671 To 9674
            TestDb.Exec("HC", "insert into Parcelares (ID_Parcelares, id_Cliente, Tipo, ID_NotificacoesTipos, NumPrestacoes) values (@p0, @p0, 'Pagamento sem termo', 9671, 12);" &
                " insert into ParcelaresLinhas (id_Parcelares, NumPrestacao, Data, DataPeriodo, id_Artigo, Total, ValorFaturado, ValorFaturado_id_CabDoc) values (@p0, 1, @p1, @p1, 1, 20, 1, @p2)",
                vId, vHoje.AddDays(-30), vId * 100 + 1)
            Documento(vId * 100 + 1, 1, vId, vId, vHoje.AddDays(-30), vHoje.AddDays(-30), 20, vParcelar:=vId)
        Next
        ' An address without "@", so the send fails.
        Cliente(9671, "Ana Email Errado", "501000071", "sem-arroba")
        Cliente(9672, "Bruno Sem Email", "501000072")
        Cliente(9673, "Carla Ultima Fase", "501000073", "carla.fase@cliente.example")
        Cliente(9674, "Dora Mais Tarde", "501000074", "dora.fase@cliente.example")
        ' 9671 and 9672 are due for phase 1; 9673 is at phase 3, past the workflow's last phase
        ' (2); 9674 is not due for 2 days.
        TestDb.Exec("HC", "insert into ProcessosDivida (ID_ProcessosDivida, id_Cliente, Id_NotificacoesTipos, id_Parcelares, Id_CabDoc, DataAbertura, ProximaFase, ProximaData, Encerrado) values" &
            " (9671, 9671, 9671, 9671, 967101, now() - interval 9 day, 1, now() - interval 1 day, 0), (9672, 9672, 9671, 9672, 967201, now() - interval 9 day, 1, now() - interval 1 day, 0)," &
            " (9673, 9673, 9671, 9673, 967301, now() - interval 9 day, 3, now() - interval 1 day, 0), (9674, 9674, 9671, 9674, 967401, now() - interval 9 day, 1, now() + interval 2 day, 0)")

        Assert.True(Executar(23, vUnidade, vInicio))

        ' Only 9671 advances; no-address 9672, last-phase 9673 and not-yet-due 9674 keep their
        ' phase.
        Assert.Equal({2, 1, 3, 1}, Linhas("select ProximaFase from ProcessosDivida where ID_ProcessosDivida between 9671 and 9674 order by ID_ProcessosDivida").Select(Function(r) CInt(r(0))).ToArray())
        ' Each client already has an open process, so no new one is opened for the overdue
        ' invoices.
        Assert.Equal(0, CInt(TestDb.Scalar("HC", "select count(*) from ProcessosDivida where id_Cliente between 9671 and 9674 and ID_ProcessosDivida > 9674")))
        ' The failed send is still recorded as phase 1 given; no-address 9672 gets no row.
        Assert.Equal({"9671:1"}, Linhas("select Id_ProcessosDivida, Fase from ProcessosDividaNotifica where Id_ProcessosDivida between 9671 and 9674").Select(Function(r) r(0) & ":" & r(1)).ToArray())
        Dim vMails = Mensagens()
        Assert.Single(vMails)
        ' The only mail is the failure alert to the BCC address; nothing reaches the client.
        Assert.Equal("arquivo@ginasio.example", vMails(0).Para)
        ' The alert names the client and the process, with lines separated by vbCr.
        Assert.Equal("Erro no envio de notificação ao cliente: Ana Email Errado" & vbCr & "Processo: 9671" & vbCr & vbCr & "PODE FALTAR EMAIL VÁLIDO NO CLIENTE", vMails(0).Texto)
    End Sub

#Region "Helpers"
    Private Function Email(vId As Integer) As String()
        ' Only service 28 gets the port passed through Main.Encripta like the other values; every
        ' other id gets the plain "2525".
        Dim vPorta As String = If(vId = 28, Main.Encripta("2525"), "2525")
        Return {"EmailFrom", Main.Encripta("cobrancas@ginasio.example"), "EmailPwd", Main.Encripta("x"), "EmailPort", vPorta,
                "EmailHost", Main.Encripta("127.0.0.1"), "EmailBCC", Main.Encripta("arquivo@ginasio.example"), "EmailUser", Main.Encripta("cobrancas")}
    End Function

    Private Function Linhas(vSQL As String, ParamArray vValores() As Object) As DataRow()
        Return TestDb.Tabela("HC", vSQL, vValores).Rows.Cast(Of DataRow).ToArray()
    End Function

    ''' <summary>
    ''' CodCliente is the id minus 9000 (9661 gives 661); every client is in country 9600, which
    ''' must already exist.
    ''' </summary>
    Private Sub Cliente(vId As Integer, vNome As String, vContribuinte As String, ParamArray vEmails() As String)
        TestDb.Exec("HC", "insert into Clientes (ID_Cliente, CodCliente, Nome, Contribuinte, Morada1, Morada2, CodigoPostal, Localidade, id_Pais) values (@p0, @p0 - 9000, @p1, @p2, 'Rua A 1', '', '1000-001', 'Lisboa', 9600)", vId, vNome, vContribuinte)
        ' "x@y" a contact; "docs:x@y" one flagged EnvioDocs; "off:x@y" one that opted out.
        For Each vEmail In vEmails
            ' With no colon IndexOf gives -1, so the Substring starts at 0 and keeps the whole
            ' address; "docs:a@b" keeps "a@b" and sets EnvioDocs.
            TestDb.Exec("HC", "insert into LCT (id_Cliente, Email, EnvioDocs, NaoEnvioEmail) values (@p0, @p1, @p2, @p3)", vId,
                        vEmail.Substring(vEmail.IndexOf(":") + 1), vEmail.StartsWith("docs:"), vEmail.StartsWith("off:"))
        Next
    End Sub

    ''' <summary>
    ''' Also inserts country 9600, so a test must not call this and insert that country directly.
    ''' Types 1 and 9603 are sales invoices; 9611 and 9612 are purchase invoice and credit note, the
    ''' latter with Debito 0.
    ''' </summary>
    Private Sub TiposDoc()
        TestDb.Exec("HC", "insert into Paises (ID_Pais, PaisAlf, Descricao) values (9600, 'PT', 'Portugal');" &
            " insert into TipoDoc (ID_TipoDoc, Descricao, DescricaoSaft, Debito, DocVenda, DocCompra, GereCC) values (1, 'Fatura', 'FT', 1, 1, 0, 1), (9603, 'Fatura Loja', 'FT', 1, 1, 0, 1)," &
            " (9611, 'Fatura Compra', 'FT', 1, 0, 1, 0), (9612, 'Nota Credito Compra', 'NC', 0, 0, 1, 0)")
    End Sub

    ''' <summary>
    ''' Parameters run id, type, entity, number; vPendente -1 means fully pending, and vParcelar 0
    ''' means no instalment process.
    ''' </summary>
    Private Sub Documento(vId As Integer, vTipo As Integer, vEntidade As Integer, vNumDoc As Integer, vData As Date, vVencimento As Date, vTotal As Decimal,
                          Optional vPendente As Decimal = -1, Optional vLiquidado As Integer = 0, Optional vParcelar As Integer = 0, Optional vHash As String = "")
        ' Series is the date's year × 100 + 1 (2018 gives 201801), matching the FT series the
        ' instalment tests insert. TipoDocumento is always 'FT' and Hash is a backtick-quoted
        ' identifier.
        TestDb.Exec("HC", "insert into CabDoc (ID_CabDoc, ID_Entidade, id_TipoDoc, TipoDocumento, Serie, NumDoc, id_Parcelares, Data, DataVencimento, ValorTotcomIVA, ValorPendente, Liquidado, `Hash`) " &
                    "values (@p0, @p1, @p2, 'FT', @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)",
                    vId, vEntidade, vTipo, vData.Year * 100 + 1, vNumDoc, vParcelar, vData, vVencimento, vTotal, If(vPendente < 0, vTotal, vPendente), vLiquidado, vHash)
    End Sub

    ''' <summary>
    ''' Every line is number 1 in its grid with quantity 1, so Valor equals the net total.
    ''' </summary>
    Private Sub LinhaDoc(vId As Integer, vDoc As Integer, vArtigo As Integer, vSemIVA As Decimal, vIVA As Decimal, vTaxa As Decimal, Optional vDescricao As String = "Linha")
        ' The gross total is computed in SQL as net plus VAT: 100 + 23 gives 123.
        TestDb.Exec("HC", "insert into LinhasDoc (ID_LinhasDoc, id_CabDoc, LinhaGrid, LinhaDoc, id_Artigo, Descricao, Quantidade, Valor, TaxaIva, TotsemIVA, TotIVA, TotcomIVA) values (@p0, @p1, 1, 1, @p2, @p3, 1, @p4, @p5, @p4, @p6, @p4 + @p6)",
                    vId, vDoc, vArtigo, vDescricao, vSemIVA, vTaxa, vIVA)
    End Sub

    ' The messages from the services' sender that the local SMTP receiver logged since the test began.
    Private Function Mensagens() As List(Of MensagemRecebida)
        ' Keeps only mail whose From holds the sender address that Email configures, so mail from
        ' any other source is ignored.
        Return CorreioRecebido.Recebidas(vInicioSmtp).Where(Function(m) m.De.Contains("<cobrancas@ginasio.example>")).ToList()
    End Function

    ''' <summary>
    ''' Workbook cells hold numbers with a "." decimal, unlike the comma used in the mail texts,
    ''' hence the invariant culture.
    ''' </summary>
    Private Shared Function Num(vTexto As String) As Decimal
        Return Decimal.Parse(vTexto, CultureInfo.InvariantCulture)
    End Function
#End Region

End Class
