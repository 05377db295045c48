Imports RenraRen

' E-mail services 19, 25, 27 and 31: each runs through ExecutaServico, as ServiceManager runs a due
' service, on club rows this file puts in HC (codes 97300-97399 and 973000-973999, 9830-9839), with
' its settings (encrypted where the code decrypts them) pointing at the SMTP receiver of
' scripts/setup.sh (127.0.0.1:2525), whose log shows what it received. Unit 73; service 31 reads
' its centre from HC's settings (1).
Public Class EmailTests
    Implements IDisposable

    ''' <summary>
    ''' Unit 73 is written into the servicerun rows and into pCentroLocal. Limpar's SQL repeats 73
    ''' literally, so a new value here must be changed there as well.
    ''' </summary>
    Private Const C As Integer = 73

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with Limpar. That clears
    ''' rows left behind by a run that stopped before Dispose.
    ''' </summary>
    Public Sub New()
        Limpar()
        RenraRen.Main.pDirectorio = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        ' Services 25 and 27 look for DocumentFormat.OpenXml.dll in the current folder: RenraRen runs from its exe folder.
        Environment.CurrentDirectory = RenraRen.Main.pDirectorio
        ' The database connection and pCentroLocal live on RenraRen's shared Main, so services run
        ' in-process see the centre set here. In the service 27 test, the booking from centre 1 is
        ' the one expected to be left out.
        RenraRen.Main.AbrirBD(2)
        RenraRen.Main.pCentroLocal = C
    End Sub

    ''' <summary>
    ''' xUnit calls Dispose after each test. Deleting the rows here means a rerun can insert the
    ''' same fixed codes without key clashes.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Limpar()
    End Sub

    ''' <summary>
    ''' Every row a test inserts must use codes inside these ranges, or it survives into later runs.
    ''' Service 31 runs under unit 1, hence the extra NumUnidade=1 clause. Settings go first because
    ''' they are found through their servicerun rows.
    ''' </summary>
    Private Shared Sub Limpar()
        TestDb.Exec("HC", "delete from CCMarcacoesWeb where ID between 973000 and 973999; delete from CCAulas where IDA between 9830 and 9839;" &
                    " delete from Atletas where Codigo between 97300 and 97399 or Codigo between 973000 and 973999; delete from Status where ID_Status between 9830 and 9839")
        TestDb.Exec("renraren_unit", "delete from servicesettings where Id_ServiceRun in (select ID_ServiceRun from servicerun where NumUnidade=73 or (NumUnidade=1 and Id_service=31));" &
                    " delete from servicerun where NumUnidade=73 or (NumUnidade=1 and Id_service=31)")
    End Sub

    ''' <summary>
    ''' Encrypts with RenraRen's own Main.Encripta, so the service decrypts the setting back to the
    ''' given text. Settings passed without E, such as EmailPorta, MaximoEmails or EmailTeste here,
    ''' are stored as plain text.
    ''' </summary>
    Private Shared Function E(v As String) As String
        Return Main.Encripta(v)
    End Function

    ''' <summary>
    ''' Gives (0) emailapp, the send mark, and (1) emailErro, the error text, of one member. Rows(0)
    ''' throws if the code has no row.
    ''' </summary>
    Private Shared Function EmailApp(vCodigo As Integer) As Object()
        Return TestDb.Tabela("HC", "select emailapp, emailErro from Atletas where Codigo=@p0", vCodigo).Rows(0).ItemArray
    End Function

#Region "Service 19"
    ''' <summary>
    ''' A last run on 2000-01-01 leaves the service due. The stored query only picks rows with
    ''' emailapp = 0, so members marked 1 or 56 by a run are not picked by the next one. Rows come
    ''' back ordered by Codigo, and the tests rely on that order of messages.
    ''' </summary>
    Private Shared Sub Agendar19(vMaximo As String, vTeste As String, Optional vAnexos As String = "")
        Agendar(19, C, #1/1/2000#, "EmailFrom", E("clube73@example.test"), "EmailDisplay", E("Ginásio Teste"), "EmailHost", E("127.0.0.1"), "EmailPorta", "2525",
                "Anexos", E(vAnexos), "EmailUser", E(""), "EmailPwd", E("x"), "EmailSubject", E("Ative a app do ginásio"),
                "GinasioMensagem", E("Olá {NomeCliente}, conta {CodigoConta}, senha {SenhaAtivacao}, e-mail {Email}: {LinkApple} {LinkGoogle}"),
                "Query", E("select email, codigo, nome, webcodigo from Atletas where Codigo between 97300 and 97399 and emailapp = 0 order by Codigo"),
                "LinkApple", "https://apple.example/app73", "LinkGoogle", "https://google.example/app73", "EmailTeste", vTeste, "EmailBCC", "",
                "EmailErro", "1", "MaximoEmails", vMaximo)
    End Sub

    ''' <summary>
    ''' NumCliente equals Codigo. webcodigo is the text the activation password is built from.
    ''' </summary>
    Private Shared Sub Cliente19(vCodigo As Integer, vNome As String, vEmail As String, vWebCodigo As String)
        TestDb.Exec("HC", "insert into Atletas (Codigo, NumCliente, Nome, Email, webcodigo) values (@p0, @p0, @p1, @p2, @p3)", vCodigo, vNome, vEmail, vWebCodigo)
    End Sub

    ' Service 19: one activation mail per row of the stored query, with the placeholders filled and the
    ' Anexos files attached; each client sent is marked emailapp=1.
    <Fact>
    Public Sub Servico19_EnviaEmailsDeAtivacaoEMarcaEmailApp()
        ' The attachment is a real file in the temp folder. Anexos carries its path, and the
        ' receiver sees it under its file name, guia73.txt.
        Dim vGuia = Path.Combine(Path.GetTempPath(), "guia73.txt")
        File.WriteAllText(vGuia, "Guia da app")
        Cliente19(97301, "Ana Costa", "ana73@example.test", "12345678901234567890")
        Cliente19(97302, "Bruno Dias", "bruno73@example.test", "ABCDEFGHIJ")
        Agendar19("10", "", vGuia)
        ' Taken after the setup and just before the run, so Recebidas returns only the mail this
        ' run sent.
        Dim vMarca = CorreioRecebido.Marca()

        Assert.True(Executar(19, C))

        Dim vMensagens = CorreioRecebido.Recebidas(vMarca)
        ' Ana comes before Bruno because the stored query orders by Codigo.
        Assert.Equal({"ana73@example.test", "bruno73@example.test"}, vMensagens.Select(Function(m) m.Para))
        Assert.All(vMensagens, Sub(m) Assert.Equal("Ative a app do ginásio", m.Assunto))
        Assert.All(vMensagens, Sub(m) Assert.Contains("Ginásio Teste", m.De))
        ' Conta is Codigo padded to six digits: 97301 gives 097301. The password is webcodigo in
        ' groups of five joined by '-': 12345678901234567890 gives 12345-67890-12345-67890.
        Assert.Equal("Olá Ana Costa, conta 097301, senha 12345-67890-12345-67890, e-mail ana73@example.test: https://apple.example/app73 https://google.example/app73", vMensagens(0).Texto)
        ' A ten-character webcodigo, ABCDEFGHIJ, fills only two groups; the two empty ones still
        ' get their dashes, giving ABCDE-FGHIJ--.
        Assert.Equal("Olá Bruno Dias, conta 097302, senha ABCDE-FGHIJ--, e-mail bruno73@example.test: https://apple.example/app73 https://google.example/app73", vMensagens(1).Texto)
        Assert.All(vMensagens, Sub(m) Assert.Equal("Guia da app", System.Text.Encoding.UTF8.GetString(m.Anexos("guia73.txt"))))
        Assert.Equal(1, CInt(EmailApp(97301)(0)))
        Assert.Equal(1, CInt(EmailApp(97302)(0)))
    End Sub

    ' A send that fails (an address SMTP refuses) marks the client emailapp=56 with the error text
    ' (EmailErro=1) and the run goes on; MaximoEmails counts every row handled, so the third row waits.
    <Fact>
    Public Sub Servico19_EnvioFalhadoMarcaOClienteEMaximoEmailsLimitaAsLinhas()
        ' With MaximoEmails 2, rows 97311 (failed) and 97312 (sent) use up the limit, though only
        ' one message reaches the receiver.
        Cliente19(97311, "Sem Email", "sem-arroba", "11111222223333344444")
        Cliente19(97312, "Carla Reis", "carla73@example.test", "55555666667777788888")
        Cliente19(97313, "Dora Lopes", "dora73@example.test", "99999000001111122222")
        Agendar19("2", "")
        Dim vMarca = CorreioRecebido.Marca()

        Assert.True(Executar(19, C))

        Assert.Equal({"carla73@example.test"}, CorreioRecebido.Recebidas(vMarca).Select(Function(m) m.Para))
        Dim vFalhado = EmailApp(97311)
        Assert.Equal(56, CInt(vFalhado(0)))
        ' The error text is only checked as non-empty; its wording is not fixed by this test.
        Assert.False(String.IsNullOrEmpty("" & vFalhado(1)))
        Assert.Equal(1, CInt(EmailApp(97312)(0)))
        ' Still 0, so the query's emailapp = 0 filter picks this member on the next run.
        Assert.Equal(0, CInt(EmailApp(97313)(0)))
    End Sub
#End Region

    ' With EmailTeste set, the mails go only to the test address and no client is marked sent: service 19 sends the
    ' first row only; service 31 stops once it has sent one active and one inactive sample.
    <Fact>
    Public Sub EmailTeste_EnviaSoAmostrasParaOEnderecoDeTeste()
        ' The same members as the first service 19 test, but EmailTeste is set for both services.
        Cliente19(97301, "Ana Costa", "ana73@example.test", "12345678901234567890")
        Cliente19(97302, "Bruno Dias", "bruno73@example.test", "ABCDEFGHIJ")
        Agendar19("10", "teste73@example.test")
        ' Eva (active) and Gil (inactive) have birthdays today, and Ivo is a second active member
        ' with a birthday. Three messages are expected in total: one from service 19 and two from
        ' service 31, so Ivo gets none.
        Aniversariantes()
        Atleta31(973407, "Ivo Ativo", "ivo73@example.test", Today.AddYears(-20), 9831)
        Agendar31("teste73@example.test")
        Dim vMarca = CorreioRecebido.Marca()

        Assert.True(Executar(19, C))
        ' Service 31 is scheduled under unit 1, as Agendar31 stores it, not under C.
        Assert.True(Executar(31, 1))

        Dim vMensagens = CorreioRecebido.Recebidas(vMarca)
        Assert.Equal({"teste73@example.test", "teste73@example.test", "teste73@example.test"}, vMensagens.Select(Function(m) m.Para))
        Assert.StartsWith("Olá Ana Costa,", vMensagens(0).Texto)
        ' Skip(1) drops service 19's sample. Eva's active text then comes before Gil's inactive
        ' one.
        Assert.Equal({"Parabéns, Eva Ramos!", "Volte, Gil Teles."}, vMensagens.Skip(1).Select(Function(m) m.Texto))
        ' The sample's row is written as not sent (56, no error text), never as emailapp=1; the next waits.
        Dim vAmostra = EmailApp(97301)
        Assert.Equal(56, CInt(vAmostra(0)))
        Assert.Equal("", "" & vAmostra(1))
        Assert.Equal(0, CInt(EmailApp(97302)(0)))
    End Sub

    ' Service 25: an XLSX (sheet SG) of the active members with no trainer, mailed to EmailDestino.
    <Fact>
    Public Sub Servico25_EnviaExcelDosClientesSemGestorDeTreino()
        ' One included row and one row per exclusion. 973102 has a trainer (id_userProf 5), 973103
        ' is inactive, 973105 is deleted and 973106 has NumCliente 0. 973104, with a NULL phone,
        ' is still listed.
        TestDb.Exec("HC", "insert into Atletas (Codigo, NumCliente, Nome, Telemovel, id_userProf, Inactivo, Eliminado) values" &
                    " (973101, 973101, 'Carla Melo', '912000001', 0, 0, 0), (973102, 973102, 'Com Gestor', '912000002', 5, 0, 0)," &
                    " (973103, 973103, 'Inativo', '912000003', 0, 1, 0), (973104, 973104, 'Sem Telemovel', NULL, 0, 0, 0)," &
                    " (973105, 973105, 'Apagado', '912000005', 0, 0, 1), (973106, 0, 'Prospect', '912000006', 0, 0, 0)")
        ' Service 25 reads its port as EmailPort, encrypted, while services 19 and 31 read
        ' EmailPorta as plain text. The name must match the service being scheduled.
        Agendar(25, C, #1/1/2000#, "EmailDestino", E("gestao73@example.test"), "EmailFrom", E("clube73@example.test"), "EmailHost", E("127.0.0.1"),
                "EmailPort", E("2525"), "EmailPwd", E("x"))
        Dim vMarca = CorreioRecebido.Marca()

        Assert.True(Executar(25, C))

        Dim vMensagem = CorreioRecebido.Recebidas(vMarca).Single()
        Assert.Equal("gestao73@example.test", vMensagem.Para)
        Assert.Equal("Clientes sem gestor de treino atribuído", vMensagem.Assunto)
        Assert.Contains("Segue anexo Excel com clientes que ainda não têm Gestor de Treino associado.", vMensagem.Texto)
        ' Folha finds the sheet by its name SG. First throws if the workbook has no such sheet.
        Dim vLinhas = Folha(vMensagem.Anexos("SemGestorTreinoAtribuido.xlsx"), "SG")
        ' The expected rows come from the same filter run on HC, so other qualifying members
        ' already in HC are expected too. The header row comes first. A NULL phone becomes ""
        ' through "" &, matching the empty cell.
        Dim vEsperado = {New String() {"numcliente", "nome", "telemovel"}}.Concat(
            TestDb.Tabela("HC", "select numcliente, nome, telemovel from Atletas where inactivo=0 and numcliente>0 and eliminado=0 and id_userProf=0 order by numcliente").Rows.Cast(Of DataRow).
            Select(Function(r) New String() {"" & r(0), "" & r(1), "" & r(2)})).ToList()
        Assert.Equal(vEsperado, vLinhas)
        Assert.Contains({"973101", "Carla Melo", "912000001"}, vLinhas)
        Assert.Contains({"973104", "Sem Telemovel", ""}, vLinhas)
        Assert.DoesNotContain(vLinhas, Function(l) l(0) = "973102" OrElse l(0) = "973103" OrElse l(0) = "973105" OrElse l(1) = "Prospect")
    End Sub

    ' Service 27: an XLSX (sheet Folha1) of this centre's bookings from yesterday on that the booking
    ' service cancelled itself, ordered by day and hour (date cells, 24-hour 'HH:mm'), mailed to EmailDestino.
    <Fact>
    Public Sub Servico27_EnviaExcelDasMarcacoesDesmarcadasAutomaticamente()
        ' The member's NumCliente 97321 differs from its Codigo 973201. The sheet shows 97321, so
        ' the service writes NumCliente, not the code.
        TestDb.Exec("HC", "insert into CCAulas (IDA, Nome) values (9831, 'Zumba'), (9832, 'Body Pump');" &
                    " insert into Atletas (Codigo, NumCliente, Nome, Telemovel, Email) values (973201, 97321, 'Duarte Sá', '913000001', 'duarte73@example.test')")
        Dim vAuto = "Desmarcação Auto via Serviço"
        ' Only 973201 (today 14:30) and 973202 (yesterday 19:05) qualify. 973203 is three days
        ' old, 973204 has another MotivoWeb, 973205 is in centre 1 and 973206 has Desmarcado 0.
        ' Hora carries the date 1900-01-01, so only its time counts.
        TestDb.Exec("HC", "insert into CCMarcacoesWeb (ID, CodigoCliente, Data, Hora, CodigoAula, Desmarcado, Eliminado, Estado, MotivoWeb, Centro) values" &
                    " (973201, 973201, @p0, '1900-01-01 14:30', 9831, 1, 0, 720, @p3, 73), (973202, 973201, @p1, '1900-01-01 19:05', 9832, 1, 0, 720, @p3, 73)," &
                    " (973203, 973201, @p2, '1900-01-01 10:00', 9831, 1, 0, 720, @p3, 73), (973204, 973201, @p0, '1900-01-01 11:00', 9831, 1, 0, 720, 'Desmarcado pelo cliente', 73)," &
                    " (973205, 973201, @p0, '1900-01-01 12:00', 9831, 1, 0, 720, @p3, 1), (973206, 973201, @p0, '1900-01-01 13:00', 9831, 0, 0, 720, @p3, 73)",
                    Today, Today.AddDays(-1), Today.AddDays(-3), vAuto)
        Agendar(27, C, #1/1/2000#, "EmailDestino", E("rececao73@example.test"), "EmailFrom", E("clube73@example.test"), "EmailHost", E("127.0.0.1"),
                "EmailPort", E("2525"), "EmailPwd", E("x"))
        Dim vMarca = CorreioRecebido.Marca()

        Assert.True(Executar(27, C))

        Dim vMensagem = CorreioRecebido.Recebidas(vMarca).Single()
        Assert.Equal("rececao73@example.test", vMensagem.Para)
        Assert.Equal("Clientes que não compareceram à aula marcada", vMensagem.Assunto)
        Assert.Contains("Segue anexo Excel com clientes que não compareceram à aula que marcaram", vMensagem.Texto)
        Dim vLinhas = Folha(vMensagem.Anexos("ClientesComFaltaAula.xlsx"), "Folha1")
        ' Dia cells hold date serial numbers, compared as the text of ToOADate. The row from
        ' yesterday comes first because rows are ordered by day, then hour.
        Assert.Equal({New String() {"numcliente", "nome", "telemovel", "email", "Aula", "Dia", "Hora"},
                      New String() {"97321", "Duarte Sá", "913000001", "duarte73@example.test", "Body Pump", Today.AddDays(-1).ToOADate().ToString(), "19:05"},
                      New String() {"97321", "Duarte Sá", "913000001", "duarte73@example.test", "Zumba", Today.ToOADate().ToString(), "14:30"}}, vLinhas)
    End Sub

#Region "Service 31"
    ''' <summary>
    ''' Centre defaults to 1, the centre service 31 reads. A vNumCliente of -1 means NumCliente
    ''' takes the code.
    ''' </summary>
    Private Shared Sub Atleta31(vCodigo As Integer, vNome As String, vEmail As String, vNascimento As Date, vStatus As Integer,
                                Optional vCentro As Integer = 1, Optional vNumCliente As Integer = -1)
        TestDb.Exec("HC", "insert into Atletas (Codigo, NumCliente, Nome, Email, Nascimento, ID_Status, CentroLocal) values (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                    vCodigo, If(vNumCliente < 0, vCodigo, vNumCliente), vNome, vEmail, vNascimento, vStatus, vCentro)
    End Sub

    ''' <summary>
    ''' Status 9831 is active (Inactivo 0) and 9832 inactive. Of these six members only Eva and Gil
    ''' qualify. Amanha's birthday is tomorrow, Sem Email has no address, Outro Centro is in centre
    ''' 2 and Prospect has NumCliente 0.
    ''' </summary>
    Private Shared Sub Aniversariantes()
        TestDb.Exec("HC", "insert into Status (ID_Status, Descricao, Inactivo) values (9831, 'Ativo', 0), (9832, 'Inativo', 1)")
        Atleta31(973401, "Eva Ramos", "eva73@example.test", Today.AddYears(-30), 9831)
        Atleta31(973402, "Gil Teles", "gil73@example.test", Today.AddYears(-40), 9832)
        Atleta31(973403, "Amanha Faz", "amanha73@example.test", Today.AddYears(-30).AddDays(1), 9831)
        Atleta31(973404, "Sem Email", "", Today.AddYears(-30), 9831)
        Atleta31(973405, "Outro Centro", "outro73@example.test", Today.AddYears(-30), 9831, vCentro:=2)
        Atleta31(973406, "Prospect", "prospect73@example.test", Today.AddYears(-30), 9831, vNumCliente:=0)
    End Sub

    ''' <summary>
    ''' The last run is five minutes ago, so by Agendar's rule a running RenraRen does not take the
    ''' row; Executar runs it directly all the same. MensagemA/I and AssuntoA/I are plain text,
    ''' while the mail settings are encrypted.
    ''' </summary>
    Private Shared Sub Agendar31(vTeste As String)
        Agendar(31, 1, Now.AddMinutes(-5), "EmailFrom", E("clube73@example.test"), "EmailDisplay", E("Clube Teste"), "EmailHost", E("127.0.0.1"), "EmailPorta", "2525",
                "EmailUser", E(""), "EmailPwd", E("x"), "EmailTeste", vTeste, "MensagemA", "Parabéns, {NomeCliente}!", "MensagemI", "Volte, {NomeCliente}.",
                "AssuntoA", "Feliz aniversário", "AssuntoI", "Temos saudades suas")
    End Sub

    ' Service 31: members of this centre born on today's day and month, with an e-mail, get the
    ' active or inactive text of their status.
    <Fact>
    Public Sub Servico31_EnviaEmailsDeAniversarioPorEstado()
        Aniversariantes()
        Agendar31("")
        Dim vMarca = CorreioRecebido.Marca()

        Assert.True(Executar(31, 1))

        ' Other HC members with a birthday today may also be mailed, so only this file's addresses
        ' are kept. Sorting by address puts Eva before Gil, which lines the subjects and texts up
        ' with their expected order.
        Dim vMensagens = CorreioRecebido.Recebidas(vMarca).Where(Function(m) m.Para.EndsWith("73@example.test")).OrderBy(Function(m) m.Para).ToList()
        Assert.Equal({"eva73@example.test", "gil73@example.test"}, vMensagens.Select(Function(m) m.Para))
        Assert.Equal({"Feliz aniversário", "Temos saudades suas"}, vMensagens.Select(Function(m) m.Assunto))
        Assert.Equal({"Parabéns, Eva Ramos!", "Volte, Gil Teles."}, vMensagens.Select(Function(m) m.Texto))
        ' De holds the display name EmailDisplay as well as the address, hence Contains.
        Assert.All(vMensagens, Sub(m) Assert.Contains("Clube Teste", m.De))
    End Sub
#End Region

End Class
