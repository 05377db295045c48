Imports System.Drawing
Imports System.Windows.Forms
Imports ZALRILIX

' The class jobs (class map, enrolled and waiting lists, printed lists, booking with
' ticket), run as mStart runs them, on club data with several classes, rooms, teachers, members
' and waiting-list entries (ids 91xx; removed again after each test).
Public Class AulasTests
    Implements IDisposable

    ''' <summary>
    ''' The date MarcarAula parses in dd-MM-yyyy; it falls on a Monday, which the grid below numbers
    ''' 2.
    ''' </summary>
    Private Const vHoje As String = "14-12-2026"

    Public Sub New()
        ' Cleaning first means leftovers from an aborted run cannot collide with the fixed ids
        ' inserted below.
        Limpar()
        ' Three classes, two rooms, two teachers, model 91.
        TestDb.Exec("HC", "insert into CCModelos (IDM, Nome, Predefinida, Eliminado) values (91, 'Modelo Teste', 0, 0)")
        TestDb.Exec("HC", "insert into CCAulas (IDA, Nome) values (9101, 'Pilates T'), (9102, 'Yoga T'), (9103, 'Spinning T')")
        TestDb.Exec("HC", "insert into Salas (NumSala, Nome) values (9101, 'Estúdio A'), (9102, 'Sala B')")
        TestDb.Exec("HC", "insert into users (id_user, Nome, Professor) values (9101, 'Ana Prof', 1), (9102, 'Rui Prof', 1)")
        ' IDG, hour, weekday (1 = Sunday), class, teacher, room, places, limited, deleted
        TestDb.Exec("HC", "insert into CCGrelha (IDG, Modelo, Hora, DiaSemana, Aula, Professor, Numsala, Lotacao, LimitarInscricoes, Eliminado) values " &
                    "(9101, 91, '1900-01-01 09:00', 2, 9101, 9101, 9101, 2, 1, 0)," &
                    "(9102, 91, '1900-01-01 09:00', 4, 9102, 9102, 9101, 1, 1, 0)," &
                    "(9103, 91, '1900-01-01 18:00', 1, 9103, 9101, 9102, 1, 1, 0)," &
                    "(9104, 91, '1900-01-01 18:00', 3, 9101, 9102, 9102, 5, 1, 0)," &
                    "(9105, 91, '1900-01-01 20:00', 6, 9102, 9101, 9102, 3, 1, 0)," &
                    "(9106, 91, '1900-01-01 20:00', 5, 9102, 9101, 9102, 3, 0, 0)," &
                    "(9107, 91, '1900-01-01 20:00', 7, 9102, 9101, 9102, 3, 1, 1)," &
                    "(9108, 91, '1900-01-01 00:00', 2, 9103, 9102, 9101, 9, 0, 0)")
        ' Only the flags set in the grid rows below decide which classes the map shows: 9106 and
        ' 9108 do not limit enrolment and 9107 is deleted, and none of the three appear in the
        ' expected map rows.
        TestDb.Exec("HC", "insert into Status (ID_Status, Descricao) values (91, 'Ativo T')")
        ' Members (NumCliente > -1) and a prospect (NumVisita), one inactive.
        TestDb.Exec("HC", "insert into Atletas (Codigo, NumCliente, NumVisita, Nome, Nascimento, Telemovel, ID_Status, Inactivo, Eliminado) values " &
                    "(9101, 501, 0, 'Maria Teste', '1990-05-20', '911111111', 91, 0, 0)," &
                    "(9102, -1, 77, 'João Teste', '2000-12-31', '922222222', 91, 0, 0)," &
                    "(9103, 503, 0, 'Inês Teste', '1985-01-10', '933333333', 91, 1, 0)")
        ' Enrolments: 9101 holds client 9101 and the inactive client 9103; 9102 holds 9102; 9103
        ' holds 9101; 9104 holds 9101 and 9102.
        TestDb.Exec("HC", "insert into ModalidadesCliente_GrelhaHoraria (Cliente, IDG, Modalidade, Desactivo, Eliminado) values " &
                    "(9101, 9101, 0, 0, 0), (9102, 9102, 0, 0, 0), (9101, 9103, 0, 0, 0), (9101, 9104, 0, 0, 0), (9102, 9104, 0, 0, 0), (9103, 9101, 0, 0, 0)")
        ' Entry 910401 is already confirmed, so classes 9101, 9103 and 9104 have 0, 2 and 1 open
        ' waiting entries.
        TestDb.Exec("HC", "insert into ListaEsperaActividades (ID_ListaEspera, IDG, Data, Nome, Idade, Contacto, Obs, Confirmado, Eliminado) values " &
                    "(910101, 9103, '2026-12-01', 'Espera Um', 30, '961111111', '', 0, 0)," &
                    "(910201, 9103, '2026-12-02', 'Espera Dois', 41, '962222222', '', 0, 0)," &
                    "(910301, 9104, '2026-12-03', 'Espera Três', 25, '963333333', 'manhãs', 0, 0)," &
                    "(910401, 9101, '2026-12-04', 'Já Confirmado', 50, '964444444', '', 1, 0)")
        ' Terminal 91's roll printer is the PDF printer that Pdfs reads from.
        TestDb.Exec("HC", "insert into settings (NomeFuncao, Valor, id_Terminal) values ('ImpressoraRolo', 'PDF', 91)")

        ' What mStart reads from the switches and the settings.
        mStart.LerArgumentos({"instancia/:" & mGenericBD.Encripta("127.0.0.1"), "user/:" & mGenericBD.Encripta("hc"), "pwd/:" & mGenericBD.Encripta("hc"),
                              "tipoBD/:SQL", "nomeBD/:HC", "Terminal/:91"})
        ' instancia, user and pwd are passed encrypted because LerArgumentos decrypts them.
        BaseDados.AbrirBD()
        ' Set directly because Main, which would read them from the settings, is not run.
        mStart.ZALRILIX.CentroLocal = 3
        mStart.ZALRILIX.Multicentro = 0
        ' The map's filter state is Shared and would otherwise carry over from an earlier test in
        ' the same process.
        FrmMapaAulas.vDataSetFiltros = New DataSet
        FrmMapaAulas.vFiltroAplicadoAulas = False
        FrmMapaAulas.vFiltroAplicadoProfessores = False
        FrmMapaAulas.vFiltroAplicadoLocais = False
    End Sub

    Private Sub Limpar()
        TestDb.Exec("HC", "delete from CCModelos where IDM = 91; delete from CCAulas where IDA between 9101 and 9103; delete from Salas where NumSala between 9101 and 9102;" &
                    "delete from users where id_user between 9101 and 9102; delete from CCGrelha where IDG between 9101 and 9108; delete from Status where ID_Status = 91;" &
                    "delete from Atletas where Codigo between 9101 and 9103; delete from ModalidadesCliente_GrelhaHoraria where IDG between 9101 and 9108;" &
                    "delete from ListaEsperaActividades where IDG between 9101 and 9108; delete from settings where id_Terminal = 91;" &
                    "delete from CCMarcacoes_Temp where CodigoGrelha between 9101 and 9108; delete from CCMarcacoesWeb_Temp where CodigoGrelha between 9101 and 9108;" &
                    "delete from CCReservas where CodigoGrelha between 9101 and 9108")
    End Sub

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the constructor and Dispose bracket every
    ''' single test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Limpar()
    End Sub

    ' ---- class map ----------------------------------------------------------------------------

    <Fact>
    Public Sub MapaMostraCadaAulaNaSuaCelulaComACorDaLotacaoEOsFiltrosEstreitam()
        Dim vGrelha As DataGridView = Nothing
        ' 9105 has no teacher and no room yet (both 0).
        TestDb.Exec("HC", "update CCGrelha set Professor = 0, Numsala = 0 where IDG = 9105")
        ' Columns 2 to 8 are Monday to Sunday. Class 9105, with teacher and room 0, shows an empty
        ' room and "Yoga T | " on Friday.
        Dim vTodas = {"09:00|Estúdio A|Pilates T | Ana Prof||Yoga T | Rui Prof||||",
                      "18:00|Sala B||Pilates T | Rui Prof|||||Spinning T | Ana Prof",
                      "20:00||||||Yoga T | ||"}
        Dim vSoAna = {"09:00|Estúdio A|Pilates T | Ana Prof||||||",
                      "18:00|Sala B|||||||Spinning T | Ana Prof",
                      "20:00||||||Yoga T | ||"}
        Dim vSemRui As Func(Of Boolean) =
            Function()
                ' The filter dialog: untick teacher Rui and apply.
                Dim vFiltros = Aberto("FrmMapaAulasFiltros")
                If vFiltros Is Nothing Then Return False
                Dim vArvore As TreeView = Controlo(vFiltros, "TreeProfessores")
                vArvore.Focus()
                vArvore.Nodes("9102").Checked = False
                Controlo(vFiltros, "Button1").Focus()
                ' Clicked synchronously, since this click closes the dialog; Clicar is used only
                ' where a click opens one.
                CType(Controlo(vFiltros, "Button1"), Button).PerformClick()
                Return True
            End Function
        Dim vFiltrou As Func(Of Boolean) =
            Function()
                ' Waits until the filter dialog has gone before checking the narrowed grid.
                If Aberto("FrmMapaAulasFiltros") IsNot Nothing Then Return False
                Assert.Equal(vSoAna, Linhas(vGrelha))
                Aberto("FrmMapaAulas").Close()
                Return True
            End Function
        Conduzir("mapaaulas",
            Function()
                Dim vForm = Aberto("FrmMapaAulas")
                If vForm Is Nothing Then Return False
                CType(Controlo(vForm, "ComboModelos"), ComboBox).SelectedValue = 91
                vGrelha = Controlo(vForm, "DGV1")
                Assert.Equal(vTodas, Linhas(vGrelha))
                ' The tag is IDG;Lotacao;Inscritos;Vagas;Espera. For 9101 that is 2 places and 1
                ' enrolled, because inactive client 9103 is not counted, leaving 1 free and 0
                ' waiting, since the confirmed entry is left out.
                Assert.Equal("9101;2;1;1;0;Pilates T;Ana Prof", vGrelha.Rows(0).Cells(2).Tag)
                ' For 9104: 5 places, 2 enrolled, 5 − 2 = 3 free and 1 open waiting entry.
                Assert.Equal("9104;5;2;3;1;Pilates T;Rui Prof", vGrelha.Rows(1).Cells(3).Tag)
                ' Colours follow availability: 9101 is available, 9102 is full with 1 of 1 places
                ' taken, 9104 is available with a waiting list, and 9103 is full with 2 waiting.
                Assert.Equal(Color.FromArgb(0, 192, 0).ToArgb, vGrelha.Rows(0).Cells(2).Style.BackColor.ToArgb)
                Assert.Equal(Color.FromArgb(252, 93, 68).ToArgb, vGrelha.Rows(0).Cells(4).Style.BackColor.ToArgb)
                Assert.Equal(Color.FromArgb(235, 255, 191).ToArgb, vGrelha.Rows(1).Cells(3).Style.BackColor.ToArgb)
                Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb, vGrelha.Rows(1).Cells(8).Style.BackColor.ToArgb)
                Clicar(Controlo(vForm, "Filtrar"))
                Return True
            End Function, vSemRui, vFiltrou)
        ' Opened again in the same session, the map keeps the filter chosen before, and the
        ' filter applied again still leaves Rui out.
        Conduzir("mapaaulas",
            Function()
                Dim vForm = Aberto("FrmMapaAulas")
                If vForm Is Nothing Then Return False
                CType(Controlo(vForm, "ComboModelos"), ComboBox).SelectedValue = 91
                vGrelha = Controlo(vForm, "DGV1")
                ' Nothing resets the filter between the two runs; only the constructor does, so
                ' the map opens already without Rui's classes 9102 and 9104.
                Assert.Equal(vSoAna, Linhas(vGrelha))
                Clicar(Controlo(vForm, "Filtrar"))
                Return True
            End Function, vSemRui, vFiltrou)
    End Sub

    ' ---- enrolled and waiting lists -----------------------------------------------------------

    <Fact>
    Public Sub InscritosComIdadesEListaDeEsperaQueSeAcrescenta()
        ' A class cell tag, as the map would pass it, for class 9104.
        mStart.HC6.Query = "9104;5;2;3;1;Pilates T;Rui Prof"
        Dim vForm As Form = Nothing
        Conduzir("inscritosaula",
            Function()
                vForm = Aberto("FrmMapaAulasInscritos")
                If vForm Is Nothing Then Return False
                Dim vInscritos As DataGridView = Controlo(vForm, "DGinscritos")
                ' Member 9101 shows as C with NumCliente 501, and prospect 9102 shows as P with
                ' NumVisita 77. Ages are computed against today, and sorting makes the row order
                ' irrelevant.
                Assert.Equal({"C|501|Maria Teste|" & Idade(#1990-05-20#) & "|911111111",
                              "P|77|João Teste|" & Idade(#2000-12-31#) & "|922222222"}, Linhas(vInscritos).OrderBy(Function(l) l))
                ' Column 0 is skipped; columns 1 to 3 are name, age and contact of 9104's only
                ' open entry.
                Assert.Equal({"Espera Três|25|963333333"}, Linhas(Controlo(vForm, "DGespera")).Select(Function(l) String.Join("|", l.Split("|"c).Skip(1).Take(3))))
                Clicar(Controlo(vForm, "Adicionar"))
                Return True
            End Function,
            Function()
                Dim vEspera = Aberto("FrmMapaAulasColocaEspera")
                If vEspera Is Nothing Then Return False
                Controlo(vEspera, "txtNome").Text = "Nova Espera"
                Controlo(vEspera, "txtIdade").Text = "33"
                Controlo(vEspera, "txtContacto").Text = "965555555"
                CType(Controlo(vEspera, "btOk"), Button).PerformClick()
                Return True
            End Function,
            Function()
                ' The dialog has closed with OK, so the waiting grid has been reloaded with the
                ' new entry.
                If Aberto("FrmMapaAulasColocaEspera") IsNot Nothing Then Return False
                Assert.Equal({"Espera Três", "Nova Espera"}, Linhas(Controlo(vForm, "DGespera")).Select(Function(l) l.Split("|"c)(1)).OrderBy(Function(l) l))
                vForm.Close()
                Return True
            End Function)
        ' Read after Conduzir returns, once the form has saved and closed.
        Dim vLinha = TestDb.Tabela("HC", "select ID_ListaEspera, Idade, Contacto, Centro, Confirmado, Eliminado from ListaEsperaActividades where IDG = 9104 and Nome = 'Nova Espera'").Rows(0)
        ' The new id ends in the centre's two digits (GetNewRegisto, not multicentre).
        Assert.EndsWith("03", vLinha("ID_ListaEspera").ToString)
        ' "33" passes through Val and CInt unchanged; Centro is the CentroLocal 3 set in the
        ' constructor.
        Assert.Equal(33, CInt(vLinha("Idade")))
        Assert.Equal(3, CInt(vLinha("Centro")))
    End Sub

    ' ---- printed lists ------------------------------------------------------------------------

    <Fact>
    Public Sub ImprimirMostraOsInscritosDasAulasEscolhidas()
        ' Classes 9103 and 9104 are the ones to print.
        mStart.HC6.Query = "9103;9104"
        Dim vDados As DataTable = Nothing
        Conduzir("imprimiraulas",
            Function()
                Dim vForm = Aberto("FrmMapaAulasImprimir")
                If vForm Is Nothing Then Return False
                ' Index 1 is the attendance sheet, as the report type asserted below confirms.
                CType(Controlo(vForm, "ComboMapas"), ComboBox).SelectedIndex = 1
                Clicar(Controlo(vForm, "BotaoOk"))
                Return True
            End Function,
            Function()
                Dim vPrint = Aberto("FrmPrint")
                If vPrint Is Nothing Then Return False
                Dim vViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer = Controlo(vPrint, "crViewer")
                Dim vRelatorio As CrystalDecisions.CrystalReports.Engine.ReportDocument = vViewer.ReportSource
                Assert.IsType(Of RptListaInscritosPresencas)(vRelatorio)
                Assert.Equal("Lista de inscritos por aula", vRelatorio.SummaryInfo.ReportTitle)
                vDados = vRelatorio.Dados
                vPrint.Close()
                Return True
            End Function,
            Function()
                If Aberto("FrmPrint") IsNot Nothing Then Return False
                Aberto("FrmMapaAulasImprimir").Close()
                Return True
            End Function)
        ' Client 9101 appears once for each of 9103 and 9104, and client 9102 only for 9104.
        ' Sorting fixes the order.
        Assert.Equal({"João Teste|9104|Pilates T|Sala B|Rui Prof", "Maria Teste|9103|Spinning T|Sala B|Ana Prof", "Maria Teste|9104|Pilates T|Sala B|Rui Prof"},
                     vDados.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Nome") & "|" & r("IDG") & "|" & r("NomeAula") & "|" & r("LocalAula") & "|" & r("NomeProfessor"))).OrderBy(Function(l) l).ToArray)
    End Sub

    ' ---- booking with ticket ------------------------------------------------------------------

    <Fact>
    Public Sub MarcarAulaNaRececcaoGravaAMarcacaoEImprimeASenha()
        ' Taking a snapshot first means only PDFs written by this booking count.
        Dim vAntes = Pdfs()
        ' "Confirm attendance now?" - Yes.
        Dim vSim = Function()
                       Dim vPergunta = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text = "Registar comparência do aluno na aula")
                       If vPergunta Is Nothing Then Return False
                       vPergunta.DialogResult = DialogResult.Yes
                       Return True
                   End Function
        ' query carries the client and is encrypted because LerArgumentos decrypts it; estado 0
        ' selects the reception table.
        mStart.LerArgumentos({"query/:" & mGenericBD.Encripta("9101"), "idg/:9104", "data/:" & vHoje, "estado/:0"})
        Conduzir("marcaraula", vSim)
        Dim vLinha = TestDb.Tabela("HC", "select * from CCMarcacoes_Temp where CodigoGrelha = 9104 and CodigoCliente = 9101").Rows.Cast(Of DataRow).Single
        Assert.Equal(New Date(2026, 12, 14), CDate(vLinha("Data")))
        ' Hour and HoraSaiu come from class 9104's 18:00 in the grid.
        Assert.Equal("18:00:00", vLinha("Hora").ToString)
        Assert.Equal("18:00:00", vLinha("HoraSaiu").ToString)
        ' Room 9102, teacher 9102 and class 9101 come from grid row 9104. DiaSemana 3 is the
        ' grid's Tuesday even though vHoje is a Monday, and both centre columns hold CentroLocal
        ' 3.
        Assert.Equal({1, 1, 1, 1, 1, 9102, 9102, 9101, 3, 3, 3}, {"Entrou", "Saiu", "Terminado", "Reserva", "ReservaConfirmada", "NumSala", "Professor", "CodigoAula", "DiaSemana", "CentroLocal", "Centro"}.Select(Function(c) Convert.ToInt32(vLinha(c))))
        ' Printing is asynchronous, so the test waits up to 30 s for a new PDF.
        Assert.True(Esperar(Function() Pdfs.Except(vAntes).Any))
        ' A class with no teacher and no room yet (both 0) is booked all the same.
        TestDb.Exec("HC", "update CCGrelha set Professor = 0, Numsala = 0 where IDG = 9105")
        mStart.LerArgumentos({"query/:" & mGenericBD.Encripta("9102"), "idg/:9105", "data/:" & vHoje, "estado/:0"})
        Conduzir("marcaraula", vSim)
        ' The zero room and teacher are copied as they are, and DiaSemana 6 comes from grid row
        ' 9105.
        Assert.Equal({0, 0, 9102, 6}, {"NumSala", "Professor", "CodigoAula", "DiaSemana"}.Select(Function(c) Convert.ToInt32(TestDb.Tabela("HC", "select * from CCMarcacoes_Temp where CodigoGrelha = 9105 and CodigoCliente = 9102").Rows(0)(c))))
    End Sub

    ' ---- Rules --------------------------------------------------------------------------------

    <Fact>
    Public Sub GetCorLotacao_BandasDeOcupacao()
        ' Band edges as asserted: 25 stays in the first band while 25.01 moves up, and 75 and
        ' 99.99 fall in later bands. 100 is red, and both 0 and 120 get white.
        Assert.Equal(Color.FromArgb(198, 239, 206), Aulas.GetCorLotacao(25D))
        Assert.Equal(Color.FromArgb(255, 242, 204), Aulas.GetCorLotacao(25.01D))
        Assert.Equal(Color.FromArgb(255, 217, 102), Aulas.GetCorLotacao(75D))
        Assert.Equal(Color.FromArgb(244, 177, 131), Aulas.GetCorLotacao(99.99D))
        Assert.Equal(Color.FromArgb(255, 0, 0), Aulas.GetCorLotacao(100D))
        Assert.Equal(Color.FromArgb(255, 255, 255), Aulas.GetCorLotacao(0D))
        Assert.Equal(Color.FromArgb(255, 255, 255), Aulas.GetCorLotacao(120D))
    End Sub

    <Fact>
    Public Sub FiltroDeDisponibilidade_CadaTipoMostraSoAsSuasAulas()
        Dim vResultado As New Dictionary(Of String, String)
        Conduzir("mapaaulas",
            Function()
                Dim vForm = Aberto("FrmMapaAulas")
                If vForm Is Nothing Then Return False
                CType(Controlo(vForm, "ComboModelos"), ComboBox).SelectedValue = 91
                Dim vTipos As ComboBox = Controlo(vForm, "ComboDisponibilidade")
                For Each vTipo In {"Disponível", "Disponível com Lista de Espera", "Lotada", "Lotada com Lista de Espera"}
                    vTipos.SelectedItem = vTipo
                    ' The first field of each tag is the IDG, collected row by row and then column
                    ' by column.
                    vResultado(vTipo) = String.Join(",", CType(Controlo(vForm, "DGV1"), DataGridView).Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)).Where(Function(c) c.Tag IsNot Nothing).Select(Function(c) c.Tag.ToString.Split(";"c)(0)))
                Next
                vForm.Close()
                Return True
            End Function)
        ' 9105 has places and nobody enrolled, so it is available too.
        Assert.Equal("9101,9105", vResultado("Disponível"))
        ' 9104 has 3 free places and 1 open waiting entry, 9102 is 1 of 1 full with none waiting,
        ' and 9103 is 1 of 1 full with 2 waiting.
        Assert.Equal("9104", vResultado("Disponível com Lista de Espera"))
        Assert.Equal("9102", vResultado("Lotada"))
        Assert.Equal("9103", vResultado("Lotada com Lista de Espera"))
    End Sub

    <Fact>
    Public Sub GetNewRegisto_MarcacaoAppTemOSufixoDoCentro()
        ' This seeded ID is the highest one; without its last two digits it gives the 999999 that
        ' the expected ids build on.
        TestDb.Exec("HC", "insert into CCMarcacoesWeb_Temp (ID, CodigoCliente, CodigoGrelha, Data, Estado) values (99999901, 9102, 9105, '2026-12-13', 999)")
        ' Loaded before the insert, the same order MarcarAula follows.
        Aulas.GetDadosAula("9108")
        ' Class at 00:00: booking with "Marcar" after the start is confirmed without asking (Estado 510).
        Aulas.InserirMarcacaoAPP("9101", "9108", New Date(2026, 12, 14), "Marcar")
        ' Switching to multicentre between the two inserts makes the second id follow the max + 1
        ' rule.
        mStart.ZALRILIX.Multicentro = 1
        Aulas.InserirMarcacaoAPP("9102", "9108", New Date(2026, 12, 14), "Marcar")
        Dim vLinhas = TestDb.Tabela("HC", "select ID, CodigoCliente, Estado, Reserva, ReservaConfirmada, Entrou, Centro, Motivo from CCMarcacoesWeb_Temp where CodigoGrelha = 9108 order by ID").Rows
        ' Not multicentre: (999999 + 1) & "03"; multicentre: max + 1.
        Assert.Equal({100000003, 100000004}, vLinhas.Cast(Of DataRow).Select(Function(r) CInt(r("ID"))))
        ' The first booking was made after the 00:00 start of class 9108: Estado 510, reservation
        ' confirmed, not entered, centre 3.
        Assert.Equal({510, 1, 1, 0, 3}, {"Estado", "Reserva", "ReservaConfirmada", "Entrou", "Centro"}.Select(Function(c) Convert.ToInt32(vLinhas(0)(c))))
        Assert.Equal("Reserva App - por Receção após início da aula", vLinhas(0)("Motivo"))
    End Sub

    <Fact>
    Public Sub VerificacoesDeMarcacaoRepetida()
        Dim vDia As New Date(2026, 12, 14)
        ' Client 9101's live booking, 9102's cancelled one, 9103's deleted one, and 9101's booking
        ' in another class on the next day.
        TestDb.Exec("HC", "insert into CCMarcacoes_Temp (CodigoCliente, CodigoGrelha, Data, Desmarcado, Eliminado) values (9101, 9101, '2026-12-14', 0, 0), (9102, 9101, '2026-12-14', 1, 0), (9103, 9101, '2026-12-14', 0, 1), (9101, 9102, '2026-12-15', 0, 0)")
        ' App state 310 counts and state 320 does not.
        TestDb.Exec("HC", "insert into CCMarcacoesWeb_Temp (ID, CodigoCliente, CodigoGrelha, Data, Estado) values (99999801, 9101, 9101, '2026-12-14', 310), (99999802, 9102, 9101, '2026-12-14', 320)")
        TestDb.Exec("HC", "insert into CCReservas (CodigoCliente, CodigoGrelha, Desactivo, Eliminado) values (9101, 9103, 0, 0), (9102, 9103, 1, 0)")
        ' Reception: only live bookings of that day count.
        Assert.Equal({1, 0, 0, 0}, {Aulas.VerificaMarcIDG("9101", "9101", vDia), Aulas.VerificaMarcIDG("9102", "9101", vDia), Aulas.VerificaMarcIDG("9103", "9101", vDia), Aulas.VerificaMarcIDG("9101", "9102", vDia)})
        ' App: only the listed states count.
        Assert.Equal({1, 0}, {Aulas.VerificaMarcIDGApp("9101", "9101", vDia), Aulas.VerificaMarcIDGApp("9102", "9101", vDia)})
        ' Fixed reservation: only active ones.
        Assert.Equal({1, 0}, {Aulas.VerificaReservaFixa("9101", "9103"), Aulas.VerificaReservaFixa("9102", "9103")})
        ' Booking an already booked client adds no row.
        mStart.LerArgumentos({"query/:" & mGenericBD.Encripta("9101"), "idg/:9101", "data/:" & vHoje, "estado/:0"})
        ' Client 9101 is already booked in class 9101 on vHoje, so MarcarAula shows the notice and
        ' returns without inserting or printing.
        Conduzir("marcaraula",
            Function()
                Dim vAviso = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text = "Marcação de aula")
                If vAviso Is Nothing Then Return False
                vAviso.DialogResult = DialogResult.OK
                Return True
            End Function)
        Assert.Equal(1L, CLng(TestDb.Scalar("HC", "select count(*) from CCMarcacoes_Temp where CodigoCliente = 9101 and CodigoGrelha = 9101 and Eliminado = 0")))
    End Sub

    ' ---- Driving the program ------------------------------------------------------------------

    ' A click posted to the control's form, as the mouse would.
    Private Shared Sub Clicar(vControlo As Control)
        ' OnClick is protected, so it is reached through reflection.
        Dim vOnClick = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' BeginInvoke posts the click, so the timer tick returns before any modal dialog the click
        ' opens, and the next step then runs inside that dialog's message loop.
        vControlo.BeginInvoke(Sub() vOnClick.Invoke(vControlo, {EventArgs.Empty}))
    End Sub

    Private Shared Function Linhas(vGrelha As DataGridView) As String()
        ' The new-row placeholder is left out, and prefixing "" turns a Nothing formatted value
        ' into "".
        Return vGrelha.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) "" & c.FormattedValue))).ToArray
    End Function

End Class
