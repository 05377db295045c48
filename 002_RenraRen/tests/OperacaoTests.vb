Imports MySql.Data.MySqlClient
Imports RenraRen

' RenraRen's club-operation services 15, 16, 18, 20, 24, 30, 33, 34 and 38, each run through the
' dispatcher (ExecutaServico) as ServiceManager runs a due service, on club data in HC with several
' clients; then the rules they rest on. The clients are the tests' own (Codigo 9700-9799) in unit
' 9700, except for 20, 24 and 30, which read their centre from the club's settings (1, as Base
' does). The rows are removed at the end.
Public Class OperacaoTests
    Implements IDisposable

    Private Const vUnidade As Integer = 9700
    Private ReadOnly vInicio As Date
    Private ReadOnly vCoresAntes As String
    Private ReadOnly vCoresAVAntes As String

    Public Sub New()
        pDirectorio = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        AbrirBD(2)
        pCentroLocal = vUnidade
        pMultiCentro = 0
        Limpar()
        vInicio = CDate(TestDb.Scalar("HC", "select now()")).AddSeconds(-1)
        vCoresAntes = TestDb.Scalar("HC", "select cores from `Default`")
        vCoresAVAntes = TestDb.Scalar("HC", "select cores from DefaultAV where id_terminais=0")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        TestDb.Exec("HC", "update `Default` set cores=@p0; update DefaultAV set cores=@p1 where id_terminais=0", vCoresAntes, vCoresAVAntes)
        ' Services 20, 24 and 30 also act on other clients of centre 1 that fit: their rows of this run go too.
        For Each vTabela In {"LPEC", "LPEM", "LPEF"}
            TestDb.Exec("HC", "delete from " & vTabela & " where id_FichaTreino in (select ID_FichaTreino from FichaTreino where HoraSinc >= @p0 and id_User=7)", vInicio)
        Next
        TestDb.Exec("HC", "delete from FichaTreino where HoraSinc >= @p0 and id_User=7; delete from CRM where HoraSinc >= @p0 and Observacao like 'Programa de Treino nº % atribuído automaticamente.';" &
                    " delete from NotificacoesWeb where HoraSinc >= @p0 and msgType=99 and Imagem in ('nf001', 'nf020')", vInicio)
        Limpar()
        vConexao.Close()
    End Sub

    Private Sub Limpar()
        TestDb.Exec("renraren_unit", "delete s from servicesettings s inner join servicerun r on r.ID_ServiceRun=s.Id_ServiceRun where r.NumUnidade=@p0 or (r.NumUnidade=1 and r.Id_service in (20, 24, 30));" &
                    " delete from servicerun where NumUnidade=@p0 or (NumUnidade=1 and Id_service in (20, 24, 30)); delete from clientes where IDcliente between 9700 and 9799", vUnidade)
        TestDb.Exec("HC", "delete from Entradas where Atleta between 9700 and 9799; delete from Entradas_Temp where Atleta between 9700 and 9799;" &
                    " delete from TornBloqueios where id_Cliente between 9700 and 9799; delete from NotificacoesWeb where cliente_id between 9700 and 9799;" &
                    " delete from Marc where Cliente between 9700 and 9799; delete from Alertas where Cliente between 9700 and 9799;" &
                    " delete from LPEC where id_FichaTreino in (select ID_FichaTreino from FichaTreino where id_Cliente between 9700 and 9799);" &
                    " delete from LPEM where id_FichaTreino in (select ID_FichaTreino from FichaTreino where id_Cliente between 9700 and 9799);" &
                    " delete from LPEF where id_FichaTreino in (select ID_FichaTreino from FichaTreino where id_Cliente between 9700 and 9799);" &
                    " delete from FichaTreino where id_Cliente between 9700 and 9799; delete from CRM where id_Cliente between 9700 and 9799;" &
                    " delete from FichaTreinoTemplateExercicios where id_FTTCab between 9700 and 9799; delete from FichaTreinoTemplateCab where ID_FTTCab between 9700 and 9799;" &
                    " delete from recibos where Serie between 9700 and 9799; delete from Modalidades where Codigo between 9700 and 9799;" &
                    " delete from Status where ID_Status between 9700 and 9799; delete from Atletas where Codigo between 9700 and 9799;" &
                    " delete from CORES where corCAMPO like 'ABC1%'; delete from CORESAV where corCAMPO like 'abc1%'")
    End Sub

#Region "Preparação"
    ' A client of the unit, active member; vMais sets other columns ("Email='x', Sexo='F'").
    Private Sub Atleta(vCodigo As Integer, vNome As String, Optional vMais As String = "")
        TestDb.Exec("HC", "insert into Atletas (Codigo, NumCliente, Nome, Sexo, Centro, CentroLocal, ID_Status, HoraSinc) values (@p0, @p0 - 9000, @p1, 'M', @p2, @p2, 9701, now())", vCodigo, vNome, pCentroLocal)
        If vMais <> "" Then TestDb.Exec("HC", "update Atletas set " & vMais & " where Codigo=@p0", vCodigo)
    End Sub

    Private Function Linhas(vSQL As String, ParamArray vValores() As Object) As List(Of DataRow)
        Return TestDb.Tabela("HC", vSQL, vValores).Rows.Cast(Of DataRow).ToList()
    End Function

    Private Function Agora() As Date
        Return CDate(TestDb.Scalar("HC", "select now()"))
    End Function
#End Region

    ' Service 15: a client inside longer than MinutosMaximo on a plan of GrupoBloquear is blocked at
    ' the turnstile (a TornBloqueios row and the client's BloqueioTorn); one inside for less time,
    ' one on another group's plan and one already blocked are left alone. The first block into an empty
    ' TornBloqueios (as on a new club) is number 1, a later one the highest plus one. The code compares
    ' times of day on its connection's clock, which reads noon for the run, so that the test passes at any hour.
    <Fact>
    Public Sub Servico15_BloqueiaOTorniqueteDeQuemEstaDentroHaMaisTempo()
        Agendar(15, pCentroLocal, Now.AddMinutes(-10), "MinutosMaximo", "90", "GrupoBloquear", "97")
        TestDb.Exec("HC", "insert into Modalidades (Codigo, Descricao, Grupo) values (9701, 'Livre Trânsito', 97), (9702, 'Natação', 98)")
        Atleta(9701, "Ana Demorada")
        Atleta(9702, "Bruno Recente")
        Atleta(9703, "Carla Natacao")
        Atleta(9704, "Duarte Bloqueado", "BloqueioTorn=1, BloqueioTornObs='antes'")
        Atleta(9705, "Eva Seguinte")
        Dim vLigacao = vConexao.GetType().GetField("Motor", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(vConexao).Ligacao
        Dim vRelogio As New MySqlCommand("set @hcZona = @@time_zone; set time_zone = @p0; select now()", vLigacao)
        vRelogio.Parameters.AddWithValue("@p0", (12 - CDate(TestDb.Scalar("HC", "select utc_timestamp()")).Hour).ToString("+00;-00") & ":00")
        Dim vUltimo As Integer
        Try
            Dim vAgora As Date = vRelogio.ExecuteScalar
            Dim vHoraLonga = New Date(1900, 1, 1).Add(vAgora.AddMinutes(-120).TimeOfDay)
            Dim vHoraCurta = New Date(1900, 1, 1).Add(vAgora.AddMinutes(-30).TimeOfDay)
            TestDb.Exec("HC", "insert into Entradas_Temp (Atleta, Data, Hora_Entrada, Modalidade) values (9701, curdate(), @p0, 9701), (9702, curdate(), @p1, 9701), (9703, curdate(), @p0, 9702), (9704, curdate(), @p0, 9701)",
                        vHoraLonga, vHoraCurta)
            vUltimo = TestDb.Scalar("HC", "select coalesce(max(ID_TornBloqueios), 0) from TornBloqueios")

            Assert.True(Executar(15, pCentroLocal))
            TestDb.Exec("HC", "insert into Entradas_Temp (Atleta, Data, Hora_Entrada, Modalidade) values (9705, curdate(), @p0, 9701)", vHoraLonga)
            Assert.True(Executar(15, pCentroLocal))
        Finally
            Call New MySqlCommand("set time_zone = @hcZona", vLigacao).ExecuteNonQuery()
        End Try

        Dim vHoraLida As Date = TestDb.Scalar("HC", "select Hora_Entrada from Entradas_Temp where Atleta=9701")
        Dim vMensagem = "Cliente com frequência superior a 90 minutos. Entrou às " & vHoraLida
        Dim vBloqueios = Linhas("select * from TornBloqueios where id_Cliente between 9701 and 9705 order by ID_TornBloqueios")
        Assert.Equal({9701, 9705}, vBloqueios.Select(Function(r) CInt(r("id_Cliente"))).ToArray)
        Dim vNovo = vBloqueios(0)
        Assert.Equal({vUltimo + 1, vUltimo + 2}, vBloqueios.Select(Function(r) CInt(r("ID_TornBloqueios"))).ToArray)
        Assert.Equal({"99", "ADMIN", vMensagem, "1", "88888", "1", "False"},
                     {vNovo("id_userBloqueio").ToString, vNovo("NomeOperador"), vNovo("BloqueioTornObs"), vNovo("TipoBloqueioTorn").ToString, vNovo("id_PagTotais").ToString, vNovo("Centro").ToString, CBool(vNovo("Sinc")).ToString})
        Assert.InRange(CDate(vNovo("DataRegisto")), Now.AddMinutes(-1), Now)
        Assert.Equal(CDate(vNovo("DataRegisto")), CDate(vNovo("DataOrdem")))
        Dim vAtletas = Linhas("select Codigo, BloqueioTorn, id_userBloqueio, BloqueioTornObs, Centro from Atletas where Codigo between 9701 and 9705 order by Codigo")
        Assert.Equal({"True|1|" & vMensagem & "|1", "False|0||9700", "False|0||9700", "True|0|antes|9700", "True|1|" & vMensagem & "|1"},
                     vAtletas.Select(Function(r) CBool(r(1)) & "|" & r(2) & "|" & r(3).ToString & "|" & r(4)).ToArray)
    End Sub

    ' Service 16 applies the stored key (any text in the G0-G1-G2-G3 form; nothing checks it) to the
    ' cores of [Default] and, with PP=1, of [DefaultAV] terminal 0, logs both, and switches itself off.
    <Fact>
    Public Sub Servico16_AplicaAChaveAsCoresEDesligaSe()
        Dim vRun = Agendar(16, pCentroLocal, Now.AddMinutes(-10), "Chave", "03x07-02y11-05z01-QWERTY", "ChaveExecutada", "", "PP", "1")
        TestDb.Exec("HC", "update `Default` set cores='ABCDEFGHIJKLMNOPQRSTUVWXYZ0123'; update DefaultAV set cores='abcdefghijklmnopqrstuvwxyz4567' where id_terminais=0")

        Assert.True(Executar(16, pCentroLocal))

        ' Characters 3 and 7 of the key's text go to positions 8-9, 2 and 11 to 27-28, 5 and 1 to
        ' 20-21; position 4 becomes 1.
        Assert.Equal("ABC1EFGx2JKLMNOPQRS70VWXYZ3023", TestDb.Scalar("HC", "select cores from `Default`"))
        Assert.Equal("abc1efgx2jklmnopqrs70vwxyz3067", TestDb.Scalar("HC", "select cores from DefaultAV where id_terminais=0"))
        Assert.Equal(1L, CLng(TestDb.Scalar("HC", "select count(*) from CORES where corCAMPO='ABC1EFGx2JKLMNOPQRS70VWXYZ3023'")))
        Assert.Equal(1L, CLng(TestDb.Scalar("HC", "select count(*) from CORESAV where corCAMPO='abc1efgx2jklmnopqrs70vwxyz3067'")))
        Assert.Equal(0, CInt(TestDb.Scalar("renraren_unit", "select Ativo from servicerun where ID_ServiceRun=@p0", vRun)))
    End Sub

    ' Service 18 turns on the web account of the unit's active members whose e-mail is valid.
    <Fact>
    Public Sub Servico18_AtivaAContaWebDeQuemTemEmailValido()
        Agendar(18, pCentroLocal, Now.AddMinutes(-10))
        Atleta(9711, "Ana Valida", "Email='ana.silva@ginasio.pt', Sinc=1, SincWeb=1")
        Atleta(9712, "Bruno Arrobas", "Email='bruno@@ginasio.pt', Sinc=1, SincWeb=1")
        Atleta(9713, "Carla JaTem", "Email='carla@ginasio.pt', webUser=1, Sinc=1, SincWeb=1")
        Atleta(9714, "Duarte Inativo", "Email='duarte@ginasio.pt', Inactivo=1, Sinc=1, SincWeb=1")
        Atleta(9715, "Eva Outra Unidade", "Email='eva@ginasio.pt', CentroLocal=1, Sinc=1, SincWeb=1")
        Atleta(9716, "Filipe Prospect", "Email='filipe@ginasio.pt', NumCliente=0, Sinc=1, SincWeb=1")
        Atleta(9717, "Gil Curto", "Email='g@p.', Sinc=1, SincWeb=1")

        Assert.True(Executar(18, pCentroLocal))

        Dim vAtletas = Linhas("select Codigo, webUser, SincWeb, Sinc from Atletas where Codigo between 9711 and 9717 order by Codigo")
        Assert.Equal({"9711 True False False", "9712 False True True", "9713 True True True", "9714 False True True", "9715 False True True", "9716 False True True", "9717 False True True"},
                     vAtletas.Select(Function(r) r(0) & " " & CBool(r(1)) & " " & CBool(r(2)) & " " & CBool(r(3))).ToArray)
    End Sub

    ' ValidaEmail: one @ not at either end and not followed by a dot, a dot after it and not at either
    ' end, no ".." after the @, only letters a-z, digits, @ . - _ and at least 5 characters.
    <Fact>
    Public Sub ValidaEmail_AceitaSoEnderecosBemFormados()
        For Each vEmail In {"ana.silva@ginasio.pt", "a_b-c9@x.pt", "a@b.c", "ana..silva@ginasio.pt"}
            Assert.True(Main.ValidaEmail(vEmail), vEmail)
        Next
        For Each vEmail In {"a@b.", "@ginasio.pt", "ana@", "ana@.pt", "ana@@ginasio.pt", "ana@ginasio", ".ana@ginasio.pt", "ana@ginasio..pt",
                            "josé@ginasio.pt", "ana silva@ginasio.pt", "a@b", "anagin.pt"}
            Assert.False(Main.ValidaEmail(vEmail), vEmail)
        Next
    End Sub

    ' Service 20, on days 1 to 5 of the month: members with more visit days in last month than in the
    ' month before get the positive text, fewer the negative, as many (not zero) the "same" text, as
    ' app notifications from 12:00 to 23:00 (tomorrow when run after noon). Days, not visits, count;
    ' inactive members and members without a web code get none. On other days it does nothing and
    ' its run is not stamped. (Run under faketime, e.g. faketime -f "@2026-12-03 10:00:00", for days 1-5.)
    <Fact>
    Public Sub Servico20_NotificaATendenciaDasVisitasNosPrimeirosDiasDoMes()
        pCentroLocal = 1
        Agendar(20, pCentroLocal, Now.AddMinutes(-10), "TextoPositivo", "Mais treinos, parabéns!", "TextoNegativo", "Sentimos a sua falta.", "TextoMantem", "Continue assim.")
        Dim vMesA = New Date(Today.Year, Today.Month, 1).AddMonths(-2)
        Dim vMesB = vMesA.AddMonths(1)
        Dim vVisitas = New Dictionary(Of Integer, Date()) From {
            {9721, {vMesA.AddDays(3), vMesB.AddDays(1), vMesB.AddDays(2), vMesB.AddDays(9)}},
            {9722, {vMesA.AddDays(1), vMesA.AddDays(2), vMesA.AddDays(3), vMesB.AddDays(4), vMesB.AddDays(4).AddHours(5), vMesB.AddDays(4).AddHours(8)}},
            {9723, {vMesA.AddDays(5), vMesA.AddDays(6), vMesB.AddDays(5), vMesB.AddDays(6)}},
            {9724, {Today}},
            {9725, {vMesB.AddDays(1)}},
            {9726, {vMesB.AddDays(1)}}}
        Atleta(9721, "Ana Mais", "webcodigo='W9721'")
        Atleta(9722, "Bruno Menos", "webcodigo='W9722'")
        Atleta(9723, "Carla Igual", "webcodigo='W9723'")
        Atleta(9724, "Duarte Nada", "webcodigo='W9724'")
        Atleta(9725, "Eva Sem Web")
        Atleta(9726, "Filipe Inativo", "webcodigo='W9726', Inactivo=1")
        For Each vCliente In vVisitas
            For Each vData In vCliente.Value
                TestDb.Exec("HC", "insert into Entradas (Atleta, Data, Hora_Entrada) values (@p0, @p1, @p2)", vCliente.Key, vData, New Date(1900, 1, 1).Add(vData.TimeOfDay))
            Next
        Next

        Dim vCarimbado = Executar(20, pCentroLocal)

        Dim vNotif = Linhas("select cliente_id, message, msgType, headernotif_ID, msgSendDate, msgEndDate, Imagem, CentroLocal, Centro, Sinc, SincWeb, notif_ID from NotificacoesWeb where cliente_id between 9721 and 9726 order by cliente_id")
        If Now.Day > 5 Then
            Assert.False(vCarimbado)
            Assert.Empty(vNotif)
            Return
        End If
        Assert.True(vCarimbado)
        Assert.Equal({"9721 Mais treinos, parabéns!", "9722 Sentimos a sua falta.", "9723 Continue assim."}, vNotif.Select(Function(r) r(0) & " " & r(1)).ToArray)
        Dim vDia = Agora().Date.AddDays(If(Now.Hour >= 12, 1, 0))
        For Each vLinha In vNotif
            Assert.Equal({"99", "0", vDia.AddHours(12).ToString, vDia.AddHours(23).ToString, "nf001", "1", "1", "False", "False"},
                         {vLinha(2).ToString, vLinha(3).ToString, vLinha(4).ToString, vLinha(5).ToString, vLinha(6), vLinha(7).ToString, vLinha(8).ToString, CBool(vLinha(9)).ToString, CBool(vLinha(10)).ToString})
            Assert.EndsWith("01", vLinha(11).ToString)
        Next
    End Sub

    ' Service 24 with Tabela=Marc: each EnvioCodigo "type;text;hh:mm" sends the members booked for
    ' tomorrow in that service type the text, with <hh:mm> as the booking's hour, from hh:mm today to
    ' 23:00; bookings of other days, cancelled by the member or deleted get none.
    <Fact>
    Public Sub Servico24_LembraAsMarcacoesDeAmanha()
        pCentroLocal = 1
        Agendar(24, pCentroLocal, Now.AddMinutes(-10), "Tabela", "Marc", "EnvioCodigo", "5;Amanhã tem treino PT às <hh:mm>.;10:00", "EnvioCodigo", "6;Aula de amanhã às <hh:mm>;09:30")
        Dim vAmanha = Agora().Date.AddDays(1)
        For Each vCodigo In {9731, 9732, 9733, 9734, 9735}
            Atleta(vCodigo, "Cliente " & vCodigo)
        Next
        TestDb.Exec("HC", "insert into Marc (Cliente, Hora1, Servico, DesmarcouUser, Eliminado) values (9731, @p0, 5, 0, 0), (9732, @p1, 6, 0, 0), (9733, @p2, 5, 0, 0), (9734, @p0, 5, 1, 0), (9735, @p0, 5, 0, 1), (9732, @p3, 7, 0, 0)",
                    vAmanha.AddHours(18).AddMinutes(30), vAmanha.AddHours(7).AddMinutes(5), vAmanha.AddDays(1).AddHours(18), vAmanha.AddHours(12))

        Assert.True(Executar(24, pCentroLocal))

        Dim vHoje = vAmanha.AddDays(-1)
        Dim vNotif = Linhas("select cliente_id, message, msgSendDate, msgEndDate, Imagem from NotificacoesWeb where cliente_id between 9731 and 9735 order by cliente_id")
        Assert.Equal({"9731|Amanhã tem treino PT às 18:30.|" & vHoje.AddHours(10) & "|" & vHoje.AddHours(23) & "|nf020",
                      "9732|Aula de amanhã às 07:05|" & vHoje.AddHours(9).AddMinutes(30) & "|" & vHoje.AddHours(23) & "|nf020"},
                     vNotif.Select(Function(r) r(0) & "|" & r(1) & "|" & r(2) & "|" & r(3) & "|" & r(4)).ToArray)
    End Sub

    ' Service 24 with any other Tabela reads the service alerts (Alertas) dated tomorrow.
    <Fact>
    Public Sub Servico24_ComOutraTabelaLembraOsAlertasDeAmanha()
        pCentroLocal = 1
        Agendar(24, pCentroLocal, Now.AddMinutes(-10), "Tabela", "", "EnvioCodigo", "3;Avaliação física amanhã às <hh:mm>;11:15")
        Dim vAmanha = Agora().Date.AddDays(1)
        Atleta(9736, "Ana Alerta")
        Atleta(9737, "Bruno Hoje")
        TestDb.Exec("HC", "insert into Alertas (Descricao, Cliente, Data, Hora, Servico) values ('Avaliação', 9736, @p0, '1900-01-01 16:45', 3), ('Avaliação', 9737, @p1, '1900-01-01 16:45', 3)",
                    vAmanha, vAmanha.AddDays(-1))

        Assert.True(Executar(24, pCentroLocal))

        Dim vNotif = Linhas("select cliente_id, message, msgSendDate from NotificacoesWeb where cliente_id between 9736 and 9737")
        Assert.Equal({"9736|Avaliação física amanhã às 16:45|" & vAmanha.AddDays(-1).AddHours(11).AddMinutes(15)},
                     vNotif.Select(Function(r) r(0) & "|" & r(1) & "|" & r(2)).ToArray)
    End Sub

    ' Service 30 gives each active member without a training plan a plan copied from the female (Sexo
    ' F) or male template: the plan, its cardio (LPEC), weights (LPEM) and flexibility (LPEF)
    ' exercises on the template's days, and a CRM note. Members with a plan, inactive or prospects
    ' get none.
    <Fact>
    Public Sub Servico30_AtribuiOPlanoDoTemplateFemininoOuMasculino()
        pCentroLocal = 1
        Agendar(30, pCentroLocal, Now.AddMinutes(-10), "TemplateF", "9701", "TemplateM", "9702", "UserID", "7")
        TestDb.Exec("HC", "insert into Status (ID_Status, Descricao, Inactivo) values (9701, 'Ativo', 0), (9702, 'Suspenso', 1)")
        TestDb.Exec("HC", "insert into FichaTreinoTemplateCab (ID_FTTCab, Nome, NumDiasValidade, id_ProgramaTreino, CargaDefault, NumSessoes, UsaCiclos, NumCiclos) values" &
                    " (9701, 'Feminino', 30, 41, 2.5, 12, 1, 3), (9702, 'Masculino', 60, 42, 5, 8, 0, 4)")
        TestDb.Exec("HC", "insert into FichaTreinoTemplateExercicios (id_FTTCab, CicloDia, Ordenacao, Tipo, id_Exercicio, v1, v2, v21, v3, v31, v4, v5, v6, v7) values" &
                    " (9701, 1, 1, 0, 501, 3, 20, 25, 8.5, 9.5, 2, 140, 3.2, 150.5)," &
                    " (9701, 3, 2, 1, 601, 4, 12, 10, 22.5, 25, 60, 0, 0, 0)," &
                    " (9701, 7, 3, 2, 701, 2, 30, 0, 0, 0, 0, 0, 0, 0)," &
                    " (9701, 2, 4, 5, 801, 1, 1, 0, 0, 0, 0, 0, 0, 0)," &
                    " (9702, 2, 1, 1, 602, 5, 8, 0, 40, 0, 90, 0, 0, 0)")
        TestDb.Exec("HC", "insert into FichaTreinoTemplateExercicios (id_FTTCab, CicloDia, Ordenacao, Tipo, id_Exercicio, Eliminado) values (9701, 5, 9, 0, 509, 1)")
        Atleta(9741, "Ana Feminina", "Sexo='F'")
        Atleta(9742, "Bruno Masculino", "Sexo='M'")
        Atleta(9743, "Carla Com Plano", "Sexo='F'")
        Atleta(9744, "Duarte Suspenso", "ID_Status=9702")
        Atleta(9745, "Eva Prospect", "Sexo='F', NumCliente=0")
        TestDb.Exec("HC", "insert into FichaTreino (ID_FichaTreino, id_Cliente, NumFicha) values (970001, 9743, 1)")

        Assert.True(Executar(30, pCentroLocal))

        Dim vPlanos = Linhas("select * from FichaTreino where id_Cliente between 9741 and 9745 order by id_Cliente, ID_FichaTreino")
        Assert.Equal({9741, 9742, 9743}, vPlanos.Select(Function(r) CInt(r("id_Cliente"))).ToArray)
        Dim vAna = vPlanos(0), vBruno = vPlanos(1)
        Assert.Equal({"1", "7", "7", "12", "2,50", "41", "True", "3", "1", "False"},
                     {vAna("NumFicha").ToString, vAna("id_User").ToString, vAna("id_userProf").ToString, vAna("NumSessoes").ToString, vAna("CargaDefault").ToString,
                      vAna("ID_ProgramaTreino").ToString, CBool(vAna("UsaCiclos")).ToString, vAna("NumCiclos").ToString, vAna("Centro").ToString, CBool(vAna("PermiteEditarPT")).ToString})
        Assert.Equal({"8", "5,00", "42", "False", "0"}, {vBruno("NumSessoes").ToString, vBruno("CargaDefault").ToString, vBruno("ID_ProgramaTreino").ToString, CBool(vBruno("UsaCiclos")).ToString, vBruno("NumCiclos").ToString})
        Assert.InRange(CDate(vAna("DataFicha")), Now.AddMinutes(-1), Now)
        Assert.Equal(CDate(vAna("DataFicha")).AddDays(30), CDate(vAna("DataFim")))
        Assert.Equal(CDate(vBruno("DataFicha")).AddDays(60), CDate(vBruno("DataFim")))

        Dim vFichaAna = vAna("ID_FichaTreino"), vFichaBruno = vBruno("ID_FichaTreino")
        Dim vCardio = Linhas("select * from LPEC where id_FichaTreino=@p0", vFichaAna)
        Assert.Equal({"501 1 7 True False 3 20 25 8,50 9,50 2,00 140 3,20 150,50 1"},
                     vCardio.Select(Function(r) String.Join(" ", r("id_Exercicio"), r("Ordenacao"), r("id_User"), CBool(r("Segunda")), CBool(r("Sexta")), r("Programa"), r("Tempo"), r("Tempo1"),
                                                            r("Velocidade"), r("Velocidade1"), r("InclinacaoNivel"), r("FCT"), r("Distancia"), r("Potencia"), r("Centro"))).ToArray)
        Dim vPesos = Linhas("select * from LPEM where id_FichaTreino in (@p0, @p1) order by id_Exercicio", vFichaAna, vFichaBruno)
        Assert.Equal({vFichaAna & " 601 2 True 4 12 10 22,50 25,00 60", vFichaBruno & " 602 1 False 5 8 0 40,00 0,00 90"},
                     vPesos.Select(Function(r) String.Join(" ", r("id_FichaTreino"), r("id_Exercicio"), r("Ordenacao"), CBool(r("Quarta")), r("Series"), r("Repeticoes"), r("Repeticoes1"),
                                                           r("Carga"), r("Carga1"), r("Descanso"))).ToArray)
        Dim vFlex = Linhas("select * from LPEF where id_FichaTreino in (@p0, @p1)", vFichaAna, vFichaBruno)
        Assert.Equal({vFichaAna & " 701 3 True 2 30"}, vFlex.Select(Function(r) String.Join(" ", r("id_FichaTreino"), r("id_Exercicio"), r("Ordenacao"), CBool(r("Domingo")), r("Series"), r("Tempo"))).ToArray)

        Dim vCRM = Linhas("select id_Cliente, Entidade, id_userResp, id_User, Observacao, Imprimir, Origem, Auto, Centro from CRM where id_Cliente between 9741 and 9745 order by id_Cliente")
        Assert.Equal({"9741 C 7 7 Programa de Treino nº 1 atribuído automaticamente. True 1 True 1", "9742 C 7 7 Programa de Treino nº 1 atribuído automaticamente. True 1 True 1"},
                     vCRM.Select(Function(r) String.Join(" ", r(0), r(1), r(2), r(3), r(4), CBool(r(5)), r(6), CBool(r(7)), r(8))).ToArray)

        ' A run under a culture that writes dates month first, on a 12-hour clock, stores the same dates.
        Atleta(9746, "Filipa Cultura", "Sexo='F'")
        NaCultura("en-US", Sub() Assert.True(Executar(30, pCentroLocal)))
        Dim vFilipa = Linhas("select * from FichaTreino where id_Cliente=9746")
        Assert.Single(vFilipa)
        Assert.InRange(CDate(vFilipa(0)("DataFicha")), Now.AddMinutes(-1), Now)
        Assert.Equal(CDate(vFilipa(0)("DataFicha")).AddDays(30), CDate(vFilipa(0)("DataFim")))
    End Sub

    ' Service 33 pushes the unit's KPIs to the FitnessKPI service at the Servidor setting, with the
    ' user and password settings decoded.
    <Fact>
    Public Sub Servico33_EnviaOsKPIsAoServidorDaSetting()
        Using vRecetor As New RecetorHttp("/fitnesskpi/")
            Agendar(33, pCentroLocal, Now.AddMinutes(-10), "User", Main.Encripta("clube9700"), "Pwd", Main.Encripta("segredo"), "Servidor", Main.Encripta(vRecetor.Url), "IdUnidade", "9700")

            Assert.True(Executar(33, pCentroLocal))

            Assert.True(vRecetor.Pedido.Wait(5000))
            Dim vPartes = vRecetor.Pedido.Result
            Assert.Equal("POST", vPartes(0))
            Assert.Equal("Basic " & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("clube9700:segredo")), vPartes(1))
            Assert.Contains("""idUnidade"":""9700""", vPartes(2))
        End Using
    End Sub

    ' Service 34 copies the unit's five longest-waiting changed clients (SincDB=0, oldest HoraSinc
    ' first) to MySQL clientes, inserting new ones and updating known ones, and marks them SincDB=1.
    ' Texts with an apostrophe (a surname, an address) are copied as they are.
    <Fact>
    Public Sub Servico34_ReplicaCincoClientesAlteradosParaOMySQL()
        Agendar(34, pCentroLocal, Now.AddMinutes(-10))
        For i = 1 To 6
            Atleta(9750 + i, "Cliente " & i, "HoraSinc='2001-01-0" & i & "'")
        Next
        TestDb.Exec("HC", "update Atletas set Nome='Ana Réplica', Sexo='F', Nascimento='1990-03-15 00:00', Data_Inscricao='2024-09-01 10:30', Email='ana@ginasio.pt', Telemovel='912345678'," &
                    " Codigo_Postal='1000-001', Localidade='Lisboa', CodBar='C9751', BloqueioTorn=1, BloqueioTornObs='Pagamento', ID_Status=3, CodPerfil=2, id_userProf=7, NumVisita=15 where Codigo=9751")
        Atleta(9757, "Ja Sincronizado", "SincDB=1, HoraSinc='2000-01-01'")
        Atleta(9758, "Outra Unidade", "Centro=1, CentroLocal=1, HoraSinc='2000-01-01'")
        TestDb.Exec("HC", "update Atletas set Morada=@p0 where Codigo=9752; update Atletas set Nome=@p1 where Codigo=9753", "Rua d'Ouro", "Rui D'Almeida")
        TestDb.Exec("renraren_unit", "insert into clientes (IDcliente, Nome, Email) values (9752, 'Nome Antigo', 'antigo@x.pt')")

        Assert.True(Executar(34, pCentroLocal))

        Dim vSinc = Linhas("select Codigo, SincDB from Atletas where Codigo between 9751 and 9758 order by Codigo")
        Assert.Equal({True, True, True, True, True, False, True, False}, vSinc.Select(Function(r) CBool(r(1))).ToArray)
        Dim vClientes = TestDb.Tabela("renraren_unit", "select * from clientes where IDcliente between 9700 and 9799 order by IDcliente").Rows.Cast(Of DataRow).ToList()
        Assert.Equal({9751, 9752, 9753, 9754, 9755}, vClientes.Select(Function(r) CInt(r("IDcliente"))).ToArray)
        Dim vAna = vClientes(0)
        Assert.Equal({"3", "2", "7", "751", "15", "2024-09-01", "Ana Réplica", "F", "1990-03-15", "ana@ginasio.pt", "912345678", "1000-001", "Lisboa", "C9751", "Pagamento", "1", "0", "9700", "9700", "", ""},
                     {vAna("IDstatus").ToString, vAna("IDperfil").ToString, vAna("IDprofessor").ToString, vAna("NumCliente").ToString, vAna("NumProspect").ToString,
                      CDate(vAna("DataCliente")).ToString("yyyy-MM-dd"), vAna("Nome"), vAna("Sexo"), CDate(vAna("DataNascimento")).ToString("yyyy-MM-dd"), vAna("Email"), vAna("Telemovel"),
                      vAna("CodigoPostal"), vAna("Localidade"), vAna("Codbar"), vAna("NotaBloqueio"), vAna("Bloqueado").ToString, vAna("NaoEnviaSMS").ToString, vAna("Centro").ToString,
                      vAna("CentroLocal").ToString, vAna("Morada").ToString, vAna("DataProspect").ToString})
        Assert.Equal({"Cliente 2", "", "Rua d'Ouro"}, {vClientes(1)("Nome"), vClientes(1)("Email"), vClientes(1)("Morada")})
        Assert.Equal("Rui D'Almeida", vClientes(2)("Nome"))
    End Sub

    ' Service 38 hands ZALRILIX.exe (in PathZALRILIX) the first series' unexported FR/FS/NC documents
    ' of the unit, at most MaximoFicheiros of them, with the database switches encoded.
    <Fact>
    Public Sub Servico38_PassaAoZALRILIXOsDocumentosPorExportar()
        Dim vPasta = "/tmp/hc-op38"
        If Directory.Exists(vPasta) Then Directory.Delete(vPasta, True)
        Directory.CreateDirectory(vPasta)
        ' ZALRILIX's place is taken by a script that writes down the switches it was given.
        File.WriteAllText(vPasta & "/ZALRILIX.exe", "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" > " & vPasta & "/switches.txt" & vbLf)
        Process.Start("chmod", "+x " & vPasta & "/ZALRILIX.exe").WaitForExit()
        Agendar(38, pCentroLocal, Now.AddMinutes(-10), "MaximoFicheiros", "3", "PathZALRILIX", vPasta, "PathServidor", "/srv/hc")
        TestDb.Exec("HC", "insert into recibos (TipoDocumento, Serie, Numero, Data, DocExportado, Anulado, Eliminado, CentroLocal) values" &
                    " ('FR', 9702, 1, now(), 0, 0, 0, 9700), ('FR', 9701, 5, now(), 1, 0, 0, 9700), ('FR', 9701, 6, now(), NULL, 0, 0, 9700), ('FS', 9701, 7, now(), 0, 0, 1, 9700)," &
                    " ('NC', 9701, 8, now(), 0, 1, 0, 9700), ('RE', 9701, 9, now(), 0, 0, 0, 9700), ('FS', 9701, 10, now(), 0, 0, 0, 9700), ('NC', 9701, 11, now(), 0, 0, 0, 9700)," &
                    " ('FR', 9701, 12, now(), 0, 0, 0, 9700), ('FR', 9701, 4, now(), 0, 0, 0, 1)")

        Assert.True(Executar(38, pCentroLocal))

        For i = 1 To 50
            If File.Exists(vPasta & "/switches.txt") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal({"who/:printvenda", "numdocumentos/:6;10;11", "serie/:9701", "instancia/:" & Main.Encripta("127.0.0.1"), "user/:" & Main.Encripta("hc"), "pwd/:" & Main.Encripta("hc"),
                      "tipoBD/:SQL", "nomeBD/:HC", "output/:3", "query/:" & Main.Encripta("Fatura Recibo"), "pathServidor/:/srv/hc", "Terminal/:1", "UserLoginHC/:1", "MostraProgressBar/:0"},
                     File.ReadAllLines(vPasta & "/switches.txt"))
    End Sub

End Class
