Imports RenraRen

' Analytics services 1, 2, 3, 7, 8, 21, 29 and 36: each runs through ExecutaServico, as
' ServiceManager runs a due service, on club data this file puts in HC for centre 61. The tests
' check the rows published to renraren_unit.resultados and the lastexecute stamp.
Public Class AnaliticaTests

    ''' <summary>
    ''' Centre number for every row these tests write; the ids of their own records (961000-961099
    ''' for clients and documents, 9610-9619 for profiles, statuses and lookups) are built from it,
    ''' and Limpar deletes by those same ranges and by this centre.
    ''' </summary>
    Private Const C As Integer = 61
    ''' <summary>
    ''' Index 0 is empty so a month number 1-12 picks its abbreviation directly; these are the
    ''' labels the published rows carry, such as "Mar" or "Abr".
    ''' </summary>
    Private Shared ReadOnly vMeses() As String = {"", "Jan", "Fev", "Mar", "Abr", "Mai", "Jun", "Jul", "Ago", "Set", "Out", "Nov", "Dez"}

#Region "Preparação"
    ' As Base does before its timer runs ServiceManager: folder of Config.xml, the club database
    ' open and this unit's centre.
    Private Shared Sub Ligar()
        ' BaseDirectory ends with a path separator; trimming it leaves the bare folder in
        ' pDirectorio.
        RenraRen.Main.pDirectorio = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        RenraRen.Main.AbrirBD(2)
        RenraRen.Main.pCentroLocal = C
    End Sub

    ' The published rows of one result, by ordem.
    Private Shared Function Publicado(vIdQuery As Integer, Optional vCentro As Integer = C) As List(Of String)
        Dim vLista As New List(Of String)
        ' Rows with the same ordem keep their insertion order through the second sort key,
        ' ID_Resultado, so comparisons against fixed lists are stable.
        For Each vLinha As DataRow In TestDb.Tabela("renraren_unit", "select resultado from resultados where centro=@p0 and id_query=@p1 order by ordem, ID_Resultado", vCentro, vIdQuery).Rows
            vLista.Add(vLinha(0))
        Next
        Return vLista
    End Function

    ' A row without its first (or last) field, the time the service ran.
    Private Shared Function SemPrimeiro(vLinhas As List(Of String)) As List(Of String)
        ' When a row has no comma, IndexOf gives -1 and Substring(0) returns the row whole.
        Return vLinhas.Select(Function(x) x.Substring(x.IndexOf(","c) + 1)).ToList()
    End Function

    Private Shared Function SemUltimo(vLinhas As List(Of String)) As List(Of String)
        ' Each row needs at least one comma: with none, LastIndexOf gives -1 and Substring(0, -1)
        ' throws.
        Return vLinhas.Select(Function(x) x.Substring(0, x.LastIndexOf(","c))).ToList()
    End Function

    ''' <summary>
    ''' Invariant format, e.g. 15 March 2025 at 10:00 gives "2025-03-15 10:00:00", whatever the
    ''' thread culture.
    ''' </summary>
    Private Shared Function D(vData As Date) As String
        Return vData.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' March 2025 gives "2025-Mar"; with vSep " - " it gives "2025 - Mar", the label used by
    ''' service 2.
    ''' </summary>
    Private Shared Function AnoMes(vData As Date, Optional vSep As String = "-") As String
        Return vData.Year & vSep & vMeses(vData.Month)
    End Function

    ' Profiles 9610 (counted) and 9611 (NaoEstatistica), status 9610 (active) and 9611.
    Private Shared Sub Perfis()
        ' Both profiles have Cliente=1; only NaoEstatistica differs, so each test can show a 9611
        ' member being left out of the counts.
        TestDb.Exec("HC", "insert into Perfil (Cod_Perfil, Nome, NaoEstatistica, Cliente, Eliminado) values (9610, 'Perfil Teste61', 0, 1, 0), (9611, 'Perfil NE Teste61', 1, 1, 0)")
        TestDb.Exec("HC", "insert into Status (ID_Status, Descricao, ContaComoAtivo) values (9610, 'Ativo Teste61', 1), (9611, 'Inativo Teste61', 0)")
    End Sub

    Private Shared Sub Atleta(vCodigo As Integer, vSexo As Object, vNascimento As Object, Optional vPerfil As Integer = 9610, Optional vStatus As Integer = 9610, Optional vEliminado As Integer = 0)
        TestDb.Exec("HC", "insert into Atletas (Codigo, NumCliente, Nome, Sexo, Nascimento, ID_Status, CodPerfil, Eliminado, CentroLocal) values (@p0, @p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                    vCodigo, "Atleta " & vCodigo, vSexo, vNascimento, vStatus, vPerfil, vEliminado, C)
    End Sub

    ''' <summary>
    ''' Pairs used by the tests: (1, 0) is an activation and (0, 1) a cancellation. Object
    ''' parameters let DBNull be passed.
    ''' </summary>
    Private Shared Sub Historico(vCliente As Integer, vDataHora As Date, vAtivo As Object, vInativo As Object, Optional vMotivo As String = "Teste61", Optional vEliminado As Integer = 0, Optional vStatus As Integer = 1)
        TestDb.Exec("HC", "insert into HistoricoStatus (CodCliente, DataHora, Status, ContaAtivo, ContaInativo, Motivo, Eliminado) values (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                    vCliente, vDataHora, vStatus, vAtivo, vInativo, vMotivo, vEliminado)
    End Sub

    ' Removes everything these tests put in HC and renraren_unit.
    Private Shared Sub Limpar()
        ' Rows that point at clients, classes, methods or plans go before Atletas, Perfil and
        ' Status.
        TestDb.Exec("HC", "delete from HistoricoStatus where CodCliente between 961000 and 961099")
        TestDb.Exec("HC", "delete from Entradas where CentroLocal=61")
        TestDb.Exec("HC", "delete from CCMarcacoes where CentroLocal=61")
        TestDb.Exec("HC", "delete from CCAulas where IDA between 9610 and 9619")
        TestDb.Exec("HC", "delete from pagamentos_totais where Cliente between 961000 and 961099")
        TestDb.Exec("HC", "delete from recibos where CentroLocal=61")
        TestDb.Exec("HC", "delete from FormasPagamento where Codigo between 9610 and 9619")
        TestDb.Exec("HC", "delete from Modalidades where Codigo between 9610 and 9619")
        TestDb.Exec("HC", "delete from T_Justificacoes where Id_Justificacao between 9610 and 9619")
        TestDb.Exec("HC", "delete from Atletas where Codigo between 961000 and 961099")
        TestDb.Exec("HC", "delete from Perfil where Cod_Perfil between 9610 and 9619")
        TestDb.Exec("HC", "delete from Status where ID_Status between 9610 and 9619")
        ' servicesettings goes first because its subquery needs the centre's servicerun rows to
        ' still exist.
        TestDb.Exec("renraren_unit", "delete from servicesettings where Id_ServiceRun in (select ID_ServiceRun from servicerun where NumUnidade=61)")
        TestDb.Exec("renraren_unit", "delete from servicerun where NumUnidade=61")
        TestDb.Exec("renraren_unit", "delete from resultados where centro=61")
    End Sub
#End Region

    ' Service 1: gains and losses per month with the revenue per active member (1), age bands per
    ' month (2), members by sex (3) and today's age bands (4, each band under 41); duplicate opening
    ' rows cleaned first.
    <Fact>
    Public Sub Servico1_PublicaInscritosPorMesSexoEIdade()
        ' Runs before the data is built and again in Finally, so rows left by an aborted run
        ' cannot change the counts.
        Limpar()
        Try
            ' M1 is the first day of the month three months back, M2 the month after it, and M0
            ' twelve months before M1, so every date is in the past.
            Dim vM1 As New Date(Today.AddMonths(-3).Year, Today.AddMonths(-3).Month, 1)
            Dim vM2 = vM1.AddMonths(1)
            Dim vM0 = vM1.AddMonths(-12)
            Perfis()
            Atleta(961001, "M", Today.AddYears(-16).AddMonths(-1))     ' 15 at M1, 16 today
            Atleta(961002, "F", Today.AddYears(-36).AddMonths(-6))
            Atleta(961003, DBNull.Value, Today.AddYears(-76))          ' no sex: set to F
            Atleta(961004, "M", New Date(1980, 1, 1), vStatus:=9611)
            Atleta(961005, "F", New Date(1985, 1, 1), vPerfil:=9611)
            ' Two opening rows of 961004: the one with the lower ContaAtivo is flagged eliminated.
            Historico(961004, vM0.AddDays(4), 1, 0, "Abertura de ficha - Cliente")
            Historico(961004, vM0.AddDays(5), 0, 1, "Abertura de ficha - Cliente")
            Historico(961001, vM1.AddDays(9), 1, 0)
            Historico(961002, vM1.AddDays(14), 1, 0)
            Historico(961003, vM1.AddDays(19), 1, 0)
            Historico(961005, vM1.AddDays(19), 1, 0)
            Historico(961002, vM2.AddDays(9), 0, 1)
            Historico(961001, vM2.AddDays(9), 0, 1, vEliminado:=1)
            ' Sales lines: plans (M) 100 and a credit of 20, a service (S) 30 in M1; a plan 50 in M2.
            TestDb.Exec("HC", "insert into FormasPagamento (Codigo, Nome) values (9610, 'Teste61')")
            TestDb.Exec("HC", "insert into Modalidades (Codigo, Descricao) values (9610, 'Plano Teste61')")
            ' Fields: date, debit flag, plan (Modalidade), service, total with VAT, total without
            ' VAT.
            Dim vLinhas = {New Object() {vM1.AddDays(3), 0, 9610, 0, 100D, 81.3D}, New Object() {vM1.AddDays(5), 1, 9610, 0, 20D, 16.26D},
                           New Object() {vM1.AddDays(6), 0, 0, 9610, 30D, 24.39D}, New Object() {vM2.AddDays(2), 0, 9610, 0, 50D, 40.65D}}
            Dim vNumero = 1
            For Each vL In vLinhas
                ' A line with debit flag 1 is written as an NC document; the others are FR.
                TestDb.Exec("HC", "insert into recibos (TipoDocumento, Serie, Numero, Data, Cliente, Tipo, Debito, Valor_Euro, TotalSemIVA, CentroLocal) values (@p0, 1, @p1, @p2, 961002, 9610, @p3, @p4, @p5, 61)",
                            If(vL(1) = 1, "NC", "FR"), vNumero, vL(0), vL(1), vL(4), vL(5))
                ' Each line is tied to the receipt inserted just before it, taken as the highest
                ' ID_Recibo of centre 61.
                TestDb.Exec("HC", "insert into pagamentos_totais (id_Recibo, Cliente, Modalidade, Servico, Total, TotalSemIVA, CentroLocal) values ((select max(ID_Recibo) from recibos where CentroLocal=61), 961002, @p0, @p1, @p2, @p3, 61)",
                            vL(2), vL(3), vL(4), vL(5))
                vNumero += 1
            Next
            Agendar(1, C, #1/1/2000#)
            Ligar()

            Assert.True(Executar(1, C))

            ' Of the two opening rows of 961004, only the one with ContaAtivo=0 is expected to be
            ' flagged; the other is the single gain published for M0.
            Assert.Equal(1, TestDb.Scalar("HC", "select count(*) from HistoricoStatus where CodCliente=961004 and Eliminado=1 and ContaAtivo=0"))
            ' Per month after the run time: gains, losses, net, running actives, plan revenue,
            ' services, then revenue per active member. In M1 there are 3 gains (961005 is
            ' excluded), 1+3=4 actives and plans 100-20=80, so 80/4=20 and (80+30)/4=27.5. Net of
            ' VAT, 81.3-16.26=65.04, plus 24.39 gives 89.43. In M2, 961002 is lost (961001's loss
            ' row is eliminated), so 3 actives and 50/3=16.67.
            Assert.Equal({vM0.Year & "," & vM0.Month & "," & AnoMes(vM0) & ",1,0,1,1,0,0,0,0,1,0,0,0,0,0,0,0",
                          vM1.Year & "," & vM1.Month & "," & AnoMes(vM1) & ",3,0,3,4,80,30,20,27.5,1,0,1,0,65.04,24.39,110,89.43",
                          vM2.Year & "," & vM2.Month & "," & AnoMes(vM2) & ",0,1,-1,3,50,0,16.67,16.67,0,0,0,1,40.65,0,50,40.65"}.ToList(),
                         SemPrimeiro(Publicado(1)))
            Dim vIdades = Publicado(2)
            ' Eight bands for each of the three months; GetRange(8, 8) is M1's block.
            Assert.Equal(24, vIdades.Count)
            Dim vMes1 = vM1.Year & "," & vM1.Month & "," & AnoMes(vM1) & ","
            ' Rows read band, gains, losses: in M1, 961001 is 15, 961002 is 36 and 961003 is 76.
            Assert.Equal({vMes1 & "Idade < 16,1,0", vMes1 & "Idade 16-20,0,0", vMes1 & "Idade 21-30,0,0", vMes1 & "Idade 31-40,1,0",
                          vMes1 & "Idade 41-50,0,0", vMes1 & "Idade 51-60,0,0", vMes1 & "Idade 61-70,0,0", vMes1 & "Idade > 70,1,0"}.ToList(), vIdades.GetRange(8, 8))
            ' Index 19 is M2's fourth band (8+8+3): the loss of 961002, aged 36.
            Assert.Equal(vM2.Year & "," & vM2.Month & "," & AnoMes(vM2) & ",Idade 31-40,0,1", vIdades(19))
            ' Counts 961001 (M), 961002 (F) and 961003, whose empty sex counts as F. 961004 is on
            ' the inactive status 9611 and 961005 on the uncounted profile.
            Assert.Equal({"Feminino, 2", "Masculino, 1"}.ToList(), Publicado(3).OrderBy(Function(x) x).ToList())
            ' Today's band counts in band order, then the total: 16, 36 and 76 fall in 16-20,
            ' 31-40 and > 70.
            Assert.Equal({"0, 1, 0, 1, 0, 0, 0, 1, 3"}.ToList(), Publicado(4))
            Assert.Equal({"Idade < 16,0", "Idade 16-20,1", "Idade 21-30,0", "Idade 31-40,1", "Idade 41-50,0",
                          "Idade 51-60,0", "Idade 61-70,0", "Idade > 70,1", "Total,3"}.ToList(), Publicado(41))

            ' Run again, on the same data, under a culture whose decimal separator is a dot: the
            ' same rows.
            Dim vInscritos = SemPrimeiro(Publicado(1))
            ' The first run set this sex to F; it is cleared so the second run meets the same
            ' input.
            TestDb.Exec("HC", "update Atletas set Sexo=NULL where Codigo=961003")
            ' Under en-US the expected rows still use a dot and the same rounding, so the
            ' published text does not follow the thread culture.
            NaCultura("en-US", Sub() Assert.True(Executar(1, C)))
            Assert.Equal(vInscritos, SemPrimeiro(Publicado(1)))
        Finally
            Limpar()
        End Try
    End Sub

    ' Service 2: net receipts per month and payment method (credits subtracted), two decimals.
    <Fact>
    Public Sub Servico2_PublicaRecebimentosMensaisPorFormaDePagamento()
        Limpar()
        Try
            TestDb.Exec("HC", "insert into FormasPagamento (Codigo, Nome) values (9610, 'Numerário'), (9611, 'Cartão')")
            ' Fields: date, payment method, debit flag, amount, receipt number, eliminated.
            Dim vRecibos = {New Object() {"2025-03-05", 9610, 0, 50D, 1, 0}, New Object() {"2025-03-20", 9610, 0, 20.5D, 2, 0},
                            New Object() {"2025-03-25", 9610, 1, 10D, 3, 0}, New Object() {"2025-03-10", 9611, 0, 35D, 4, 0},
                            New Object() {"2025-04-02", 9611, 0, 12.3D, 5, 0}, New Object() {"2025-04-03", 9610, 0, 99D, 0, 0},
                            New Object() {"2025-04-04", 9610, 0, 99D, 6, 1}, New Object() {"2018-12-04", 9610, 0, 99D, 7, 0}}
            For Each vR In vRecibos
                TestDb.Exec("HC", "insert into recibos (TipoDocumento, Serie, Numero, Data, Tipo, Debito, Valor_Euro, Eliminado, CentroLocal) values ('FR', 1, @p0, @p1, @p2, @p3, @p4, @p5, 61)",
                            vR(4), vR(0), vR(1), vR(2), vR(3), vR(5))
            Next
            Agendar(2, C, #1/1/2000#)
            Ligar()

            Assert.True(Executar(2, C))

            ' Cash in March is 50+20.5-10=60.50. The April cash receipts are absent: one has
            ' number 0, the other is eliminated. The 2018 receipt is also absent. Method names are
            ' published without accents.
            Assert.Equal({"2025,3,2025 - Mar,Cartao,35.00", "2025,3,2025 - Mar,Numerario,60.50", "2025,4,2025 - Abr,Cartao,12.30"}.ToList(), Publicado(6))
        Finally
            Limpar()
        End Try
    End Sub

    ' Service 3: cancellations per month from PrimeiroMes on, with the average days since the
    ' latest earlier activation and the average age, both whole numbers.
    <Fact>
    Public Sub Servico3_PublicaCancelamentosMensais()
        Limpar()
        Try
            ' The previous year keeps every date in the past whatever day the test runs.
            Dim P = Today.Year - 1
            Perfis()
            Atleta(961001, "M", New Date(P - 36, 8, 10))
            Atleta(961002, "F", New Date(P - 26, 6, 15))
            Atleta(961003, "F", New Date(P - 50, 1, 1))
            Atleta(961004, "M", New Date(P - 40, 1, 1))
            Atleta(961005, "F", New Date(P - 30, 1, 1), vPerfil:=9611)
            Historico(961001, New Date(P - 1, 1, 1), 1, 0)
            Historico(961001, New Date(P, 4, 10), 1, 0)
            Historico(961001, New Date(P, 6, 15), 0, 1)                 ' 66 days, 35 years
            Historico(961001, New Date(P, 6, 25), 0, 1, vEliminado:=1)
            Historico(961002, New Date(P, 5, 1), 1, 0)
            Historico(961002, New Date(P, 6, 15), 0, 1)                 ' 45 days, 26 years
            Historico(961002, New Date(P, 6, 16), 0, 1, vStatus:=0)
            Historico(961003, New Date(P, 7, 20), 0, 1)                 ' no activation, 50 years
            Historico(961004, New Date(P, 1, 2), 1, 0)
            Historico(961004, New Date(P, 5, 20), 0, 1)                 ' before PrimeiroMes
            Historico(961005, New Date(P, 6, 20), 0, 1)
            ' PrimeiroMes makes June of P the first month read, so the May cancellation of 961004
            ' stays out.
            Agendar(3, C, #1/1/2000#, "PrimeiroMes", P & "-06-01")
            Ligar()

            Assert.True(Executar(3, C))

            ' Fields: count, average days, average age, year, month, label. June: (66+45)/2=55.5
            ' gives 55 and (35+26)/2=30.5 gives 30. 961001's eliminated row, 961002's status-0 row
            ' and 961005's profile are left out. July's days are empty because 961003 has no
            ' earlier activation.
            Assert.Equal({"2,55,30," & P & ",6," & P & "-Jun", "1,,50," & P & ",7," & P & "-Jul"}.ToList(), Publicado(5))
        Finally
            Limpar()
        End Try
    End Sub

    ' Service 7: visits and distinct clients per month and sex, current year and the two before.
    <Fact>
    Public Sub Servico7_PublicaVisitasMensaisPorSexo()
        Limpar()
        Try
            ' The previous year is within the current year and the two before, while the Year-3
            ' entry below falls outside.
            Dim P = Today.Year - 1
            Perfis()
            Atleta(961001, "F", New Date(1990, 1, 1))
            Atleta(961002, "F", New Date(1990, 1, 1))
            Atleta(961003, "M", New Date(1990, 1, 1))
            Atleta(961004, DBNull.Value, New Date(1990, 1, 1))
            Atleta(961005, "M", New Date(1990, 1, 1), vPerfil:=9611)
            Dim vEntradas = {New Object() {961001, New Date(P, 5, 3, 10, 0, 0), 0}, New Object() {961001, New Date(P, 5, 31, 23, 30, 0), 0},
                             New Object() {961002, New Date(P, 5, 12, 9, 0, 0), 0}, New Object() {961003, New Date(P, 5, 12, 9, 0, 0), 0},
                             New Object() {961001, New Date(P, 6, 1, 0, 10, 0), 0}, New Object() {961004, New Date(P, 6, 2), 0},
                             New Object() {961002, New Date(P, 6, 3), 1}, New Object() {961005, New Date(P, 6, 3), 0},
                             New Object() {961003, New Date(Today.Year - 3, 12, 31), 0}}
            For Each vE In vEntradas
                TestDb.Exec("HC", "insert into Entradas (Atleta, Data, Hora_Entrada, Hora_Saida, Eliminado, CentroLocal) values (@p0, @p1, '1900-01-01 10:00', '1900-01-01 11:00', @p2, 61)", vE(0), vE(1), vE(2))
            Next
            Agendar(7, C, #1/1/2000#)
            Ligar()

            Assert.True(Executar(7, C))

            ' Read as clients (all, F, M), then visits (all, F, M). May: clients 961001-961003,
            ' visits 2+1+1=4, with the 23:30 visit on 31 May kept in May. June counts only 961001:
            ' 961002's entry is eliminated, 961004 has no sex and 961005 is on the uncounted
            ' profile.
            Assert.Equal({P & ",5," & P & "-Mai,3,2,1,4,3,1", P & ",6," & P & "-Jun,1,1,0,1,1,0"}.ToList(), SemPrimeiro(Publicado(7)))
        Finally
            Limpar()
        End Try
    End Sub

    ' Service 8: entries and exits per weekday (Sunday = 1), hour and quarter hour, with the
    ' running occupancy; exits left at midnight or before the entry are moved to 23:59:59.
    <Fact>
    Public Sub Servico8_PublicaOcupacaoPorQuartoDeHora()
        Limpar()
        Try
            ' DayOfWeek counts Sunday as 0, so this is the Sunday of the previous week; a
            ' Wednesday gives Today minus 10 days.
            Dim vDomingo = Today.AddDays(-7 - Today.DayOfWeek)
            Dim vHoras = {New String() {"10:05", "1900-01-01 11:20"}, New String() {"10:10", "1900-01-01 10:50"}, New String() {"11:16", "1900-01-01 11:29"},
                          New String() {"12:47", "1900-01-01 12:59"}, New String() {"13:00", "1900-01-02 00:00"}}
            For Each vH In vHoras
                ' The day is in Data; both times carry the placeholder date 1900-01-01, and an
                ' exit of 1900-01-02 00:00 is the midnight case.
                TestDb.Exec("HC", "insert into Entradas (Atleta, Data, Hora_Entrada, Hora_Saida, CentroLocal) values (961001, @p0, @p1, @p2, 61)", vDomingo, "1900-01-01 " & vH(0), vH(1))
            Next
            ' An eliminated entry at 10:00-10:30 that must leave no trace in the rows below.
            TestDb.Exec("HC", "insert into Entradas (Atleta, Data, Hora_Entrada, Hora_Saida, Eliminado, CentroLocal) values (961001, @p0, '1900-01-01 10:00', '1900-01-01 10:30', 1, 61)", vDomingo)
            Agendar(8, C, #1/1/2000#)
            Ligar()

            Assert.True(Executar(8, C))

            Dim vMes = AnoMes(vDomingo) & ",1,"
            ' Fields after weekday 1: hour, quarter (0-3), entries, exits, running occupancy,
            ' label. 10:05 and 10:10 fall in quarter 0 (occupancy 2). The 10:50 exit drops it to
            ' 1, and 11:16 in with 11:20 and 11:29 out bring it to 0. The midnight exit becomes
            ' 23:59:59, quarter 3 of hour 23.
            Assert.Equal({vMes & "10,0,2,0,2,10:00", vMes & "10,3,0,1,1,10:45", vMes & "11,1,1,2,0,11:15", vMes & "12,3,1,1,0,12:45", vMes & "13,0,1,0,1,13:00",
                          vMes & "23,3,0,1,0,23:45"}.ToList(), Publicado(8))
        Finally
            Limpar()
        End Try
    End Sub

    ' Service 21: bookings, distinct members and bookings per member, per month and class.
    <Fact>
    Public Sub Servico21_PublicaFrequenciaMensalPorAula()
        Limpar()
        Try
            Perfis()
            Atleta(961001, "F", New Date(1990, 1, 1))
            Atleta(961002, "M", New Date(1990, 1, 1))
            Atleta(961005, "F", New Date(1990, 1, 1), vPerfil:=9611)
            Atleta(961006, "F", New Date(1990, 1, 1), vEliminado:=1)
            TestDb.Exec("HC", "insert into CCAulas (IDA, Nome) values (9610, 'Pilates'), (9611, 'Step Avançado')")
            ' Fields: client, date, class, cancelled (Desmarcado), eliminated.
            Dim vMarcacoes = {New Object() {961001, "2025-03-03", 9610, 0, 0}, New Object() {961001, "2025-03-10", 9610, 0, 0}, New Object() {961002, "2025-03-10", 9610, 0, 0},
                              New Object() {961001, "2025-03-04", 9611, 0, 0}, New Object() {961002, "2025-04-01", 9611, 0, 0}, New Object() {961002, "2025-04-08", 9611, 0, 0},
                              New Object() {961002, "2025-03-17", 9610, 1, 0}, New Object() {961002, "2025-03-24", 9610, 0, 1},
                              New Object() {961005, "2025-03-17", 9610, 0, 0}, New Object() {961006, "2025-03-17", 9610, 0, 0}}
            For Each vM In vMarcacoes
                TestDb.Exec("HC", "insert into CCMarcacoes (CodigoCliente, Data, CodigoAula, Desmarcado, Eliminado, CentroLocal) values (@p0, @p1, @p2, @p3, @p4, 61)", vM(0), vM(1), vM(2), vM(3), vM(4))
            Next
            Agendar(21, C, #1/1/2000#)
            Ligar()

            Assert.True(Executar(21, C))

            ' March Pilates: 961001 twice and 961002 once, 3 bookings / 2 members = 1.5. Cancelled
            ' and eliminated bookings, 961005's profile and the eliminated 961006 are left out.
            ' Class names lose their accents, and the trailing field is cut by SemUltimo.
            Assert.Equal({"2025,3,2025-Mar,Pilates,3,2,1.5", "2025,3,2025-Mar,Step Avancado,1,1,1", "2025,4,2025-Abr,Step Avancado,2,1,2"}.ToList(), SemUltimo(Publicado(9)))
        Finally
            Limpar()
        End Try
    End Sub

    ' Service 29: purchase totals and deductible VAT per month, debit flag and kind (type 10 =
    ' overheads, Obs; other types Merc), published for centre 1.
    <Fact>
    Public Sub Servico29_PublicaTotaisMensaisDeCompras()
        Limpar()
        Try
            ' 9610 is a debit purchase document and 9611 a credit one (Debito 0).
            TestDb.Exec("HC", "insert into TipoDoc (ID_TipoDoc, Descricao, DescricaoSaft, Debito, DocCompra) values (9610, 'Compra Teste61', 'FC', 1, 1), (9611, 'Credito Teste61', 'NCC', 0, 1)")
            TestDb.Exec("HC", "insert into Fornecedores (ID_Fornecedor, CodForn, Nome) values (9610, 9610, 'Fornecedor Teste61')")
            ' Article 9610 (type 10) is overheads with all its VAT deductible; article 9611 is
            ' merchandise with half deductible.
            TestDb.Exec("HC", "insert into Artigos (ID_Artigo, CodArtigo, Descricao, id_TipoArtigo, DeducaoIVA) values (9610, 'OBS61', 'Luz', 10, 100), (9611, 'MERC61', 'Agua', 1, 50)")
            ' Fields: document id, document type, date, cancelled (Anulado).
            Dim vDocs = {New Object() {961001, 9610, "2019-02-10", 0}, New Object() {961002, 9610, "2019-02-20", 0}, New Object() {961003, 9611, "2019-02-25", 0},
                         New Object() {961004, 9610, "2019-03-05", 0}, New Object() {961005, 9610, "2019-03-06", 1}, New Object() {961006, 9610, "2018-12-01", 0}}
            For Each vDoc In vDocs
                TestDb.Exec("HC", "insert into CabDoc (ID_CabDoc, ID_Entidade, id_TipoDoc, Serie, NumDoc, Data, Anulado) values (@p0, 9610, @p1, 2019, @p0, @p2, @p3)", vDoc(0), vDoc(1), vDoc(2), vDoc(3))
            Next
            ' Fields: document, line number, article, total with VAT, VAT; the total without VAT
            ' is computed in the insert.
            Dim vLinhas = {New Object() {961001, 1, 9610, 123D, 23D}, New Object() {961001, 2, 9611, 61.5D, 11.5D}, New Object() {961001, 0, 9611, 999D, 9D},
                           New Object() {961002, 1, 9611, 123D, 23D}, New Object() {961003, 1, 9611, 24.6D, 4.6D}, New Object() {961004, 1, 9610, 10D, 0D},
                           New Object() {961005, 1, 9610, 999D, 9D}, New Object() {961006, 1, 9610, 999D, 9D}}
            Dim vId = 961001
            For Each vL In vLinhas
                TestDb.Exec("HC", "insert into LinhasDoc (ID_LinhasDoc, id_CabDoc, LinhaDoc, id_Artigo, TotcomIVA, TotIVA, TotsemIVA) values (@p0, @p1, @p2, @p3, @p4, @p5, @p4 - @p5)", vId, vL(0), vL(1), vL(2), vL(3), vL(4))
                vId += 1
            Next
            Agendar(29, C, #1/1/2000#)
            Ligar()

            Assert.True(Executar(29, C))

            ' Only 2019 rows are kept, which leaves the 2018 document and rows of other data in
            ' centre 1 out of the comparison.
            Dim vLinhasPub = Publicado(101, 1).Where(Function(x) x.StartsWith("2019,")).Select(Function(x) x.Split(","c)).ToList()
            ' The last field is re-read as a number so that, e.g., "17.250" and "17.25" compare
            ' equal.
            Dim vTotais = vLinhasPub.Select(Function(x) String.Join(",", x.Take(5)) & "," & Double.Parse(x(5), Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)).OrderBy(Function(x) x).ToList()
            Assert.Equal({"2019,2,False,Merc,24.60,2.3", "2019,2,True,Merc,184.50,17.25", "2019,2,True,Obs,123.00,23", "2019,3,True,Obs,10.00,0"}.ToList(), vTotais)
        Finally
            TestDb.Exec("HC", "delete from LinhasDoc where id_CabDoc between 961000 and 961099")
            TestDb.Exec("HC", "delete from CabDoc where ID_CabDoc between 961000 and 961099")
            TestDb.Exec("HC", "delete from Artigos where ID_Artigo between 9610 and 9619")
            TestDb.Exec("HC", "delete from Fornecedores where ID_Fornecedor between 9610 and 9619")
            TestDb.Exec("HC", "delete from TipoDoc where ID_TipoDoc between 9610 and 9619")
            TestDb.Exec("renraren_unit", "delete from resultados where centro=1 and id_query=101")
            Limpar()
        End Try
    End Sub

    ' Service 36: clients covered by a paid or free month in each month since the first receipt,
    ' beside the same month a year before (10); the profiles (11) and free-month reasons (12).
    <Fact>
    Public Sub Servico36_PublicaMesesCobertos()
        Limpar()
        Try
            Dim Y = Today.Year
            Perfis()
            For Each vCodigo In {961001, 961002, 961003, 961004}
                Atleta(vCodigo, "F", New Date(1990, 1, 1))
            Next
            Atleta(961005, "F", New Date(1990, 1, 1), vPerfil:=9611)
            ' The receipt numbered 0 is two years back; the expected months still start in January
            ' of last year.
            TestDb.Exec("HC", "insert into recibos (TipoDocumento, Serie, Numero, Data, CentroLocal) values ('FR', 1, 1, @p0, 61), ('FR', 1, 0, @p1, 61)", New Date(Y - 1, 1, 15), New Date(Y - 2, 1, 15))
            TestDb.Exec("HC", "insert into Modalidades (Codigo, Descricao, RegistoInOut) values (9610, 'Plano Teste61', 1), (9611, 'Sem entradas Teste61', 0)")
            ' Both are free-month reasons; only 9611 counts the client as active.
            TestDb.Exec("HC", "insert into T_Justificacoes (Id_Justificacao, Descricao, MesLivre, MesLivreAtivo) values (9610, 'Oferta Teste61', 1, 0), (9611, 'Mes gratis Teste61', 1, 1)")
            ' Fields: client, plan, reason, state, credited amount, start, end.
            Dim vPagamentos = {New Object() {961001, 9610, 9610, "P", 0D, New Date(Y, 3, 5), New Date(Y, 4, 5)},
                               New Object() {961002, 9610, 9611, "F", 0D, New Date(Y, 2, 20), New Date(Y, 6, 10)},
                               New Object() {961002, 9610, 9610, "P", 0D, New Date(Y, 3, 1), New Date(Y, 3, 31)},
                               New Object() {961003, 9610, 9610, "F", 0D, New Date(Y, 3, 1), New Date(Y, 3, 31)},
                               New Object() {961004, 9610, 9610, "K", 0D, New Date(Y - 1, 3, 10), New Date(Y - 1, 4, 10)},
                               New Object() {961001, 9610, 9610, "P", 5D, New Date(Y, 7, 1), New Date(Y, 7, 31)},
                               New Object() {961001, 9611, 9610, "P", 0D, New Date(Y, 8, 1), New Date(Y, 8, 31)},
                               New Object() {961001, 9610, 0, "P", 0D, New Date(Y, 9, 1), New Date(Y, 9, 30)},
                               New Object() {961005, 9610, 9610, "K", 0D, New Date(Y, 10, 1), New Date(Y, 10, 31)}}
            For Each vP In vPagamentos
                TestDb.Exec("HC", "insert into pagamentos_totais (Cliente, Modalidade, Id_Justificacao, Estado, NCtotalE, Data1, Data2, CentroLocal) values (@p0, @p1, @p2, @p3, @p4, @p5, @p6, 61)",
                            vP(0), vP(1), vP(2), vP(3), vP(4), vP(5), vP(6))
            Next
            Agendar(36, C, #1/1/2000#)
            Ligar()

            Assert.True(Executar(36, C))

            Dim vNomes = {"", "Janeiro", "Fevereiro", "Março", "Abril", "Maio", "Junho", "Julho", "Agosto", "Setembro", "Outubro", "Novembro", "Dezembro"}
            Dim vEsperado As New List(Of String)
            ' Index 0 is unused; January-December of this year. 961002's free span from 20
            ' February to 10 June counts February to May, and March adds 961001 and 961002's paid
            ' month. As last year's 10 March to 10 April counts only March, 961001's 5 March to 5
            ' April also counts only March. 961003's reason does not count as active. July to
            ' October stay at 0, though each has a row.
            Dim vContagem = New Integer() {0, 0, 1, 2, 1, 1, 0, 0, 0, 0, 0, 0, 0}
            For i = 1 To 12
                ' Last year's rows compare against a year with no months, hence the final 0; this
                ' year's rows carry last year's count, 1 in March.
                vEsperado.Add((Y - 1) & "," & i & "," & vNomes(i) & "," & If(i = 3, 1, 0) & "," & vNomes(i) & ",0")
            Next
            For i = 1 To 12
                vEsperado.Add(Y & "," & i & "," & vNomes(i) & "," & vContagem(i) & "," & vNomes(i) & "," & If(i = 3, 1, 0))
            Next
            Assert.Equal(vEsperado, SemPrimeiro(Publicado(10)))
            Assert.Contains("Perfil Teste61,0", Publicado(11))
            Assert.Contains("Perfil NE Teste61,1", Publicado(11))
            Dim vJustificacoes = Publicado(12)
            ' The reason counted as active is expected before the one that is not.
            Assert.True(vJustificacoes.IndexOf("Mes gratis Teste61,1") >= 0 AndAlso vJustificacoes.IndexOf("Mes gratis Teste61,1") < vJustificacoes.IndexOf("Oferta Teste61,0"))

            ' With no receipt yet, the centre's months start in the current year (none before it).
            TestDb.Exec("HC", "delete from recibos where CentroLocal=61")
            Assert.True(Executar(36, C))
            ' Only this year's twelve rows remain, and their comparison column becomes 0.
            Assert.Equal(SemUltimo(vEsperado.Skip(12).ToList()).Select(Function(x) x & ",0").ToList(), SemPrimeiro(Publicado(10)))
        Finally
            Limpar()
        End Try
    End Sub

    ' The age at a status row is the year boundaries crossed, less one while that year's birthday
    ' is still to come: on the birthday itself the new age counts. Bands: < 16, 16-20, ..., > 70.
    <Fact>
    Public Sub Regras_IdadeNaDataContaOAniversarioEEscalaoPeloLimite()
        Limpar()
        Try
            ' The time of day, 10:00, is irrelevant to the age: only the date against the birthday
            ' counts.
            Dim vDia As New Date(2025, 3, 15, 10, 0, 0)
            Perfis()
            Dim vNascimentos = {New Date(2009, 3, 15), New Date(2009, 3, 16), New Date(2004, 3, 16), New Date(2004, 3, 15), New Date(1954, 3, 16), New Date(1954, 3, 15)}
            For i = 0 To vNascimentos.Length - 1
                Atleta(961001 + i, "F", vNascimentos(i))
                Historico(961001 + i, vDia, 1, 0)
            Next
            Ligar()

            ' Service 1's monthly-band step is called directly, with no servicerun row, so only
            ' query 2 is compared.
            Assert.True(Servicos.Service1.Inscritos(1))

            Dim vMes = "2025,3,2025-Mar,"
            ' On 15 March 2025: born 2009-03-15 is 16 (16-20) and born 2009-03-16 is 15. Born
            ' 2004-03-16 is 20 and born 2004-03-15 is 21. Born 1954-03-16 is 70 (61-70) and born
            ' 1954-03-15 is 71 (> 70).
            Assert.Equal({vMes & "Idade < 16,1,0", vMes & "Idade 16-20,2,0", vMes & "Idade 21-30,1,0", vMes & "Idade 31-40,0,0",
                          vMes & "Idade 41-50,0,0", vMes & "Idade 51-60,0,0", vMes & "Idade 61-70,1,0", vMes & "Idade > 70,1,0"}.ToList(), Publicado(2))
        Finally
            Limpar()
        End Try
    End Sub

    ' DATEDIFF counts the boundaries crossed: one minute across midnight is a day of membership,
    ' and a cancellation the day before the birthday is still the younger age. Averages of whole
    ' numbers stay whole (15.5 gives 15).
    <Fact>
    Public Sub Regras_DiasEAnosContamFronteirasEMediasInteiras()
        Limpar()
        Try
            Dim P = Today.Year - 1
            Perfis()
            Atleta(961001, "F", New Date(P - 30, 5, 1))
            Atleta(961002, "M", New Date(P - 30, 5, 2))
            Historico(961001, New Date(P, 4, 30, 23, 59, 0), 1, 0)
            Historico(961001, New Date(P, 5, 1, 0, 1, 0), 0, 1)         ' 1 day, 30 years
            Historico(961002, New Date(P, 4, 1, 18, 0, 0), 1, 0)
            Historico(961002, New Date(P, 5, 1, 10, 0, 0), 0, 1)        ' 30 days, 29 years
            ' Scheduled without PrimeiroMes, so the May cancellations are read with the default
            ' start.
            Agendar(3, C, #1/1/2000#)
            Ligar()

            Assert.True(Servicos.Service3(3))

            ' (1+30)/2=15.5 gives 15 days and (30+29)/2=29.5 gives 29 years.
            Assert.Equal({"2,15,29," & P & ",5," & P & "-Mai"}.ToList(), Publicado(5))
        Finally
            Limpar()
        End Try
    End Sub

    ' Service 8 reads from the first day of the month a year back: that day is in, the day before
    ' is out; the weekday is numbered from Sunday = 1.
    <Fact>
    Public Sub Regras_OcupacaoComecaNoPrimeiroDiaDoMesHaUmAno()
        Limpar()
        Try
            ' First day of the month twelve months back; the second insert is the day before it.
            Dim vInicio As New Date(Today.AddMonths(-12).Year, Today.AddMonths(-12).Month, 1)
            For Each vDia In {vInicio, vInicio.AddDays(-1)}
                TestDb.Exec("HC", "insert into Entradas (Atleta, Data, Hora_Entrada, Hora_Saida, CentroLocal) values (961001, @p0, '1900-01-01 09:00', '1900-01-01 09:20', 61)", vDia)
            Next
            Ligar()

            Assert.True(Servicos.ServiceHoras())

            ' .NET numbers Sunday as 0, so adding 1 gives the published weekday.
            Dim vMes = AnoMes(vInicio) & "," & (vInicio.DayOfWeek + 1)
            ' Only one of the two days appears: a 9:00 entry in quarter 0 (occupancy 1) and the
            ' 9:20 exit in quarter 1 (back to 0); the hour label has no leading zero.
            Assert.Equal({vMes & ",9,0,1,0,1,9:00", vMes & ",9,1,0,1,0,9:15"}.ToList(), Publicado(8))
        Finally
            Limpar()
        End Try
    End Sub

End Class
