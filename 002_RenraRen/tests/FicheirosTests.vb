Imports System.Diagnostics
Imports System.Xml
Imports RenraRen

' File services 4, 5, 11, 14, 32 and 35: each runs through ExecutaServico, as ServiceManager runs a
' due service of unit 72, on club rows this file puts in HC (codes 972000-972999, 9820-9829). The
' files go to the FTP receiver (scripts/setup.sh: 127.0.0.1:2121 hc/hc, folder /tmp/hc-run/ftp),
' to a folder or by e-mail, as the settings (encrypted where the code decrypts them) say.
' Service 10 (self-update) runs in RenraRen itself, started from a copy of its exe folder.
Public Class FicheirosTests
    Implements IDisposable

    ''' <summary>
    ''' Unit 72 names service 4's file (072_AULAS.txt) and starts each of its lines. Limpar's SQL
    ''' repeats 72 literally.
    ''' </summary>
    Private Const C As Integer = 72
    ''' <summary>
    ''' The folder where the FTP receiver stores uploads. It sits under the same HC_RUN root as the
    ''' SMTP log.
    ''' </summary>
    Private Shared ReadOnly vFtp As String = Path.Combine(If(Environment.GetEnvironmentVariable("HC_RUN"), "/tmp/hc-run"), "ftp")

    ''' <summary>
    ''' The current directory is not changed here, unlike in EmailTests. Service 10 gets its folder
    ''' from the process it starts instead.
    ''' </summary>
    Public Sub New()
        Limpar()
        RenraRen.Main.pDirectorio = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        RenraRen.Main.AbrirBD(2)
        RenraRen.Main.pCentroLocal = C
    End Sub

    ''' <summary>
    ''' Only uploads with fixed names are removed. Files written under pDirectorio and uploads
    ''' checked by other tests stay where they are.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Limpar()
        For Each vNome In {"072_AULAS.txt", "HC072.xml", "BWH72.txt", "PARK72.txt", "Q72.csv"}
            NoFtp(vNome)
        Next
    End Sub

    ''' <summary>
    ''' Rows that point at members, models and modalities (grid, entries, plans) are deleted ahead
    ''' of the rows they point at. New test data must stay within these code ranges.
    ''' </summary>
    Private Shared Sub Limpar()
        TestDb.Exec("HC", "delete from CCGrelha where IDG between 972000 and 972999; delete from CCModelos where IDM between 9820 and 9829;" &
                    " delete from Salas where NumSala between 9820 and 9829; delete from CCAulas where IDA between 9820 and 9829;" &
                    " delete from users where id_user between 9820 and 9829; delete from Entradas where Atleta between 972000 and 972999;" &
                    " delete from ModalidadesCliente where Cliente between 972000 and 972999; delete from Modalidades where Codigo between 9820 and 9829;" &
                    " delete from Atletas where Codigo between 972000 and 972999; delete from Status where ID_Status between 9820 and 9829;" &
                    " delete from Perfil where Cod_Perfil between 9820 and 9829")
        ' Service 10's row lives in its own database, renraren_unit72, which that test drops
        ' itself.
        TestDb.Exec("renraren_unit", "delete from servicesettings where Id_ServiceRun in (select ID_ServiceRun from servicerun where NumUnidade=72);" &
                    " delete from servicerun where NumUnidade=72")
    End Sub

    ' FTP settings of the local receiver under the names a service reads, encrypted.
    Private Shared Function Ftp(vEndereco As String, vUser As String, vPwd As String, Optional vPwdFTP As String = "hc") As String()
        ' Three name/value pairs, with each value encrypted. The caller gives the setting names
        ' because service 14 reads other names (…_BWH). A vPwdFTP other than hc, such as errada,
        ' makes the upload log-in fail.
        Return {vEndereco, Main.Encripta("ftp://127.0.0.1:2121"), vUser, Main.Encripta("hc"), vPwd, Main.Encripta(vPwdFTP)}
    End Function

    ''' <summary>
    ''' Deleting any earlier upload first means a file found after the run was sent by that run.
    ''' </summary>
    Private Shared Function NoFtp(vNome As String) As String
        Dim vFicheiro = Path.Combine(vFtp, vNome)
        If File.Exists(vFicheiro) Then File.Delete(vFicheiro)
        Return vFicheiro
    End Function

    ''' <summary>
    ''' The services also write the file in pDirectorio, and the tests compare that copy with the
    ''' uploaded one.
    ''' </summary>
    Private Shared Function Local(vNome As String) As String
        Return Path.Combine(RenraRen.Main.pDirectorio, vNome)
    End Function

    ''' <summary>
    ''' An optional Object left as Nothing becomes DBNull, so CodBar, CodPin and Email stay NULL.
    ''' Sexo defaults to F.
    ''' </summary>
    Private Shared Sub Atleta(vCodigo As Integer, vNumCliente As Integer, vNome As String, Optional vEliminado As Integer = 0, Optional vInactivo As Integer = 0,
                              Optional vCodBar As Object = Nothing, Optional vCodPin As Object = Nothing, Optional vEmail As Object = Nothing, Optional vSexo As String = "F")
        TestDb.Exec("HC", "insert into Atletas (Codigo, NumCliente, Nome, Sexo, Email, CodBar, CodPin, Inactivo, Eliminado) values (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
                    vCodigo, vNumCliente, vNome, vSexo, If(vEmail, DBNull.Value), If(vCodBar, DBNull.Value), If(vCodPin, DBNull.Value), vInactivo, vEliminado)
    End Sub

    ' Service 4: the default model's visible slots of this centre, one line each, to FTP as 072_AULAS.txt.
    <Fact>
    Public Sub Servico4_EnviaAulasDoModeloPredefinidoPorFtp()
        ' Model 9820 is the default (Predefinida 1) and 9821 is not, so only 9820's slots may
        ' appear.
        TestDb.Exec("HC", "insert into CCModelos (IDM, Nome, Predefinida) values (9820, 'Inverno', 1), (9821, 'Verão', 0);" &
                    " insert into Salas (NumSala, Nome) values (9820, 'Sala Azul'); insert into CCAulas (IDA, Nome) values (9820, 'Pilates'), (9821, 'Yoga');" &
                    " insert into users (id_user, Nome, Login) values (9820, 'Rui Prof', 'rprof')")
        ' Only 972001 and 972002 qualify. 972003 is hidden (Oculto 1), 972004 belongs to model
        ' 9821 and 972005 to centre 1. 972002 has Professor 0, so its teacher field is empty.
        TestDb.Exec("HC", "insert into CCGrelha (IDG, Modelo, Hora, DiaSemana, Aula, Professor, Numsala, Oculto, CentroLocal) values" &
                    " (972001, 9820, '1900-01-01 09:30', 2, 9820, 9820, 9820, 0, 72), (972002, 9820, '1900-01-01 18:00', 4, 9821, 0, 9820, 0, 72)," &
                    " (972003, 9820, '1900-01-01 10:00', 3, 9821, 0, 9820, 1, 72), (972004, 9821, '1900-01-01 11:00', 5, 9820, 0, 9820, 0, 72)," &
                    " (972005, 9820, '1900-01-01 12:00', 6, 9820, 0, 9820, 0, 1)")
        Agendar(4, C, #1/1/2000#, Ftp("EnderecoFTP", "UserFTP", "PwdFTP"))
        Dim vEnviado = NoFtp("072_AULAS.txt")

        Assert.True(Executar(4, C))

        ' Each line is centre;weekday;HH:mm;room;class;teacher;. Lines are sorted ordinally before
        ' comparing, so the service's write order is not tested.
        Dim vEsperado = {"72;2;09:30;Sala Azul;Pilates;Rui Prof;", "72;4;18:00;Sala Azul;Yoga;;"}
        Assert.Equal(vEsperado, File.ReadAllLines(Local("072_AULAS.txt")).OrderBy(Function(x) x, StringComparer.Ordinal))
        Assert.Equal(vEsperado, File.ReadAllLines(vEnviado).OrderBy(Function(x) x, StringComparer.Ordinal))
    End Sub

    ' Service 5: members not deleted, with status, profile and last visit not deleted, as HC072.xml to FTP.
    <Fact>
    Public Sub Servico5_EnviaClientesComUltimaVisitaPorFtp()
        TestDb.Exec("HC", "insert into Status (ID_Status, Descricao) values (9820, 'Ativo'); insert into Perfil (Cod_Perfil, Nome) values (9820, 'Normal')")
        TestDb.Exec("HC", "insert into Atletas (Codigo, NumCliente, Nome, Contribuinte, Nascimento, Morada, Codigo_Postal, Localidade, Sexo, Telemovel, Email," &
                    " Inactivo, id_userProf, id_userComercial, CodPerfil, ID_Status, Data_Inscricao) values" &
                    " (972101, 97211, 'Ana Lima', '123456789', '1990-03-15', 'Rua A 1', '1000-001', 'Lisboa', 'F', '912345678', 'ana72@example.test', 0, 3, 4, 9820, 9820, '2025-01-10')," &
                    " (972102, 97212, 'Bruno Reis', NULL, NULL, NULL, NULL, NULL, 'M', NULL, NULL, 1, 0, 0, 0, 0, NULL)")
        Atleta(972103, 97213, "Apagado", vEliminado:=1)
        Atleta(972104, 0, "Prospect")
        Atleta(972105, 97215, "Costa & Filhos <Lda>")
        ' Ana's last visit is 2026-11-02 10:15. The later entry of 2026-12-01 has Eliminado 1 and
        ' must not count.
        TestDb.Exec("HC", "insert into Entradas (Atleta, Data, CentroLocal) values (972101, '2026-10-01 09:00', 72), (972101, '2026-11-02 10:15', 72);" &
                    " insert into Entradas (Atleta, Data, CentroLocal, Eliminado) values (972101, '2026-12-01 08:00', 72, 1)")
        Agendar(5, C, #1/1/2000#, Ftp("EnderecoFTP", "UserFTP", "PwdFTP"))
        Dim vEnviado = NoFtp("HC072.xml")

        Assert.True(Executar(5, C))

        ' The local file and the uploaded one must be byte-for-byte the same text.
        Assert.Equal(File.ReadAllText(Local("HC072.xml")), File.ReadAllText(vEnviado))
        Dim vXml As New XmlDocument
        vXml.Load(vEnviado)
        Dim vClientes = vXml.SelectNodes("/HC/DadosCliente")
        ' The count comes from HC, so members already there that are not deleted and have
        ' NumCliente > 0 are expected as well.
        Assert.Equal(CInt(TestDb.Scalar("HC", "select count(*) from Atletas where Eliminado=0 and NumCliente>0")), vClientes.Count)
        Dim vAna = vXml.SelectSingleNode("/HC/DadosCliente[IdCliente='972101']")
        ' Child elements in document order. Dates come out as dd/MM/yyyy, the last visit with its
        ' time, and Inactivo as False.
        Assert.Equal("972101|97211|Ana Lima|123456789|15/03/1990|Rua A 1|1000-001|Lisboa|F|912345678|ana72@example.test|False|3|4|9820|Normal|9820|Ativo|10/01/2025|02/11/2026 10:15:00",
                     String.Join("|", vAna.ChildNodes.Cast(Of XmlNode).Select(Function(n) n.InnerText)))
        Dim vBruno = vXml.SelectSingleNode("/HC/DadosCliente[IdCliente='972102']")
        ' NULL columns and the missing status (0) and profile (0) give empty elements, not missing
        ' ones, so every record has the same fields.
        Assert.Equal("972102|97212|Bruno Reis||||||M|||True|0|0|0||0|||",
                     String.Join("|", vBruno.ChildNodes.Cast(Of XmlNode).Select(Function(n) n.InnerText)))
        Assert.Null(vXml.SelectSingleNode("/HC/DadosCliente[IdCliente='972103' or IdCliente='972104']"))
        ' The & and <> round-trip through XML escaping and come back unchanged in InnerText.
        Assert.Equal("Costa & Filhos <Lda>", vXml.SelectSingleNode("/HC/DadosCliente[IdCliente='972105']/Nome").InnerText)
    End Sub

    ' Service 11: every client with numcliente > 0 (deleted ones too) to the folder and file of its settings.
    <Fact>
    Public Sub Servico11_EscreveClientesNaPastaConfigurada()
        ' The file is deleted beforehand, so the lines read afterwards come from this run.
        Dim vPasta = Path.Combine(Path.GetTempPath(), "hc72_export")
        Directory.CreateDirectory(vPasta)
        Dim vFicheiro = Path.Combine(vPasta, "clientes72.txt")
        If File.Exists(vFicheiro) Then File.Delete(vFicheiro)
        Atleta(972201, 97221, "Carla Dias", vEmail:="carla72@example.test")
        Atleta(972202, 97222, "Duarte Luz", vEliminado:=1, vInactivo:=1, vSexo:="M")
        Atleta(972203, -5, "Prospect")
        Agendar(11, C, #1/1/2000#, "PathFicheiro", Main.Encripta(vPasta), "NomeFicheiro", Main.Encripta("clientes72.txt"))

        Assert.True(Executar(11, C))

        Dim vLinhas = File.ReadAllLines(vFicheiro)
        ' Unlike service 5, deleted members count too; only NumCliente > 0 is required.
        Assert.Equal(CInt(TestDb.Scalar("HC", "select count(*) from Atletas where NumCliente>0")), vLinhas.Length)
        ' Each line is NumCliente;Nome;Email;Sexo;flag. A NULL e-mail gives an empty field, as in
        ' Duarte's line.
        Assert.Contains("97221;Carla Dias;carla72@example.test;F;False", vLinhas)
        Assert.Contains("97222;Duarte Luz;;M;True", vLinhas)
        Assert.DoesNotContain(vLinhas, Function(x) x.Contains("Prospect"))
        File.Delete(vFicheiro)
    End Sub

    ' Service 14: clients with a drinks plan valid until 7 days ago (ValidadeTemp for temporary plans),
    ' split into first name and surname, plus the staff with a card, to FTP under NomeFicheiroFTP.
    <Fact>
    Public Sub Servico14_EnviaListaDaMaquinaDeBebidasPorFtp()
        ' 9820 allows 2 drinks a day 30 apart and 9821 allows 998. 9822 allows 0 and must leave
        ' its member out. Staff 9822 has an empty codbar, so it is left out too.
        TestDb.Exec("HC", "insert into Modalidades (Codigo, Descricao, BebMaximoDia, BebIntervalo) values (9820, 'Bebidas 2', 2, 30), (9821, 'Bebidas livre', 998, 0), (9822, 'Sem bebidas', 0, 0);" &
                    " insert into users (id_user, Nome, Login, codbar) values (9821, 'Rui Prof', 'rprof', 'u72'), (9822, 'Sem Cartao', 'scartao', '')")
        ' 972301's plan ended 3 days ago, inside the 7 days. 972302's temporary plan ends in 10
        ' days. 972303 ended 10 days ago, 972304 has the no-drinks plan and 972305 is inactive, so
        ' those three are expected to be absent.
        Atleta(972301, 97231, "Ana Sousa", vCodBar:="ab72x", vCodPin:="1234")
        Atleta(972302, 97232, "Rui", vCodBar:="cd72y")
        Atleta(972303, 97233, "Caducado Ha Muito", vCodBar:="ef72z")
        Atleta(972304, 97234, "Sem Bebidas", vCodBar:="gh72w")
        Atleta(972305, 97235, "Inativo Total", vCodBar:="ij72v", vInactivo:=1)
        TestDb.Exec("HC", "insert into ModalidadesCliente (Cliente, Modalidade, Validade, ValidadeTemp, Temp, Desactiva) values" &
                    " (972301, 9820, @p0, NULL, 0, 0), (972302, 9821, NULL, @p1, 1, 0), (972303, 9820, @p2, NULL, 0, 0)," &
                    " (972304, 9822, @p1, NULL, 0, 0), (972305, 9820, @p1, NULL, 0, 0)",
                    Today.AddDays(-3), Today.AddDays(10), Today.AddDays(-10))
        Agendar(14, C, #1/1/2000#, "IncluiUsers", "1", "NomeFicheiroFTP", Main.Encripta("BWH72.txt"), "EnderecoFTP_BWH", Main.Encripta("ftp://127.0.0.1:2121"),
                "UserFTP_BWH", Main.Encripta("hc"), "Pwd_BWH", Main.Encripta("hc"))
        Dim vEnviado = NoFtp("BWH72.txt")

        Assert.True(Executar(14, C))

        ' Field 7 carries the member code, so codes 972301-972309 start with 97230. The staff line
        ' is found by its card u72 instead.
        Dim vMeus = File.ReadAllLines(vEnviado).Where(Function(x) x.Split(";"c)(7).StartsWith("97230") OrElse x.Contains(";u72;")).OrderBy(Function(x) x, StringComparer.Ordinal).ToArray()
        ' The PIN comes first, else the card again (Rui), and the card is upper-cased. Ana Sousa
        ' splits into " Sousa" and "Ana " with the spaces kept, while a one-word name leaves the
        ' second part empty. The staff line has 99;0 and -1 for the code.
        Assert.Equal({"1234;AB72X; Sousa;Ana ;2;30;111111111;972301", ";u72;Rui Prof;rprof;99;0;111111111;-1", "CD72Y;CD72Y;Rui;;998;0;111000000;972302"}, vMeus)
    End Sub

    ' Service 32 (Output 1): the parking list (view xPark) to FTP under NomeFicheiro.
    <Fact>
    Public Sub Servico32_EnviaListaDoEstacionamentoPorFtp()
        Estacionamento()
        ' The Output setting is plain text and picks the FTP route. The FTP pairs from Ftp are
        ' appended to the array.
        Agendar(32, C, #1/1/2000#, {"NomeFicheiro", Main.Encripta("PARK72.txt"), "Output", "1"}.Concat(Ftp("EnderecoFTP", "UserFTP", "PwdFTP")).ToArray())
        Dim vEnviado = NoFtp("PARK72.txt")

        Assert.True(Executar(32, C))

        Dim vLinhas = File.ReadAllLines(vEnviado)
        Assert.Equal(CInt(TestDb.Scalar("HC", "select count(*) from xPark")), vLinhas.Length)
        ' 972401 has two parking plans but appears once, with the later date 31/01/2027. 972402 is
        ' inactive and 972403's plan has no parking.
        Assert.Equal({"97241;Eva Park;31/01/2027;P72A"}, vLinhas.Where(Function(x) x.StartsWith("9724")).ToArray())
    End Sub

    Private Shared Sub Estacionamento()
        TestDb.Exec("HC", "insert into Modalidades (Codigo, Descricao, Estacionamento) values (9823, 'Parque', 1), (9824, 'Sem parque', 0)")
        Atleta(972401, 97241, "Eva Park", vCodBar:="P72A")
        Atleta(972402, 97242, "Inativa Park", vCodBar:="P72B", vInactivo:=1)
        Atleta(972403, 97243, "Sem Parque", vCodBar:="P72C")
        TestDb.Exec("HC", "insert into ModalidadesCliente (Cliente, Modalidade, Validade) values (972401, 9823, '2026-06-30'), (972401, 9823, '2027-01-31')," &
                    " (972402, 9823, '2027-01-31'), (972403, 9824, '2027-01-31')")
    End Sub

    ' Service 35 (Output1 1): the stored query's rows as ';' lines, to FTP under NomeFicheiro1.
    <Fact>
    Public Sub Servico35_EnviaResultadoDaQueryGuardadaPorFtp()
        Atleta(972501, 97251, "Filipa Rosa")
        Atleta(972502, 97252, "Gil Nunes", vSexo:="M")
        Atleta(972503, 97253, "Helena Paz")
        ' top 2 keeps Filipa and Gil, and LEN gives 11 for Filipa Rosa and 9 for Gil Nunes. The
        ' columns are joined by ';' with no header line.
        Agendar(35, C, #1/1/2000#, {"NomeFicheiro1", Main.Encripta("Q72.csv"), "Output1", "1",
                "Query1", Main.Encripta("select top 2 NumCliente, Nome + ' (' + Sexo + ')' as NomeSexo, LEN(Nome) from Atletas where Codigo between 972501 and 972599 order by NumCliente")
                }.Concat(Ftp("EnderecoFTP", "UserFTP", "PwdFTP")).ToArray())
        Dim vEnviado = NoFtp("Q72.csv")

        Assert.True(Executar(35, C))

        Assert.Equal({"97251;Filipa Rosa (F);11", "97252;Gil Nunes (M);9"}, File.ReadAllLines(vEnviado))
    End Sub

    ' Output 2 of services 32 and 35: the same file goes by e-mail to EmailDestino, as an attachment.
    <Fact>
    Public Sub Servicos32e35_Output2_EnviamOFicheiroPorEmail()
        Estacionamento()
        ' Shared by both services. The port goes as EmailPort, encrypted, and Mensagem as plain
        ' text.
        Dim vEmail = {"EmailFrom", Main.Encripta("clube72@example.test"), "EmailPwd", Main.Encripta("x"), "EmailPort", Main.Encripta("2525"),
                      "EmailHost", Main.Encripta("127.0.0.1"), "EmailDestino", Main.Encripta("parque72@example.test"), "EmailBCC", Main.Encripta(""), "Mensagem", "Segue a lista."}
        Agendar(32, C, #1/1/2000#, {"NomeFicheiro", Main.Encripta("PARK72m.txt"), "Output", "2"}.Concat(vEmail).ToArray())
        Agendar(35, C, #1/1/2000#, {"NomeFicheiro1", Main.Encripta("Q72m.csv"), "Output1", "2",
                "Query1", Main.Encripta("select NumCliente, Nome from Atletas where Codigo = 972401")}.Concat(vEmail).ToArray())
        Dim vMarca = CorreioRecebido.Marca()

        Assert.True(Executar(32, C))
        ' Messages arrive in run order, so vMensagens(0) is service 32's and (1) is service 35's.
        Assert.True(Executar(35, C))

        Dim vMensagens = CorreioRecebido.Recebidas(vMarca)
        Assert.Equal(2, vMensagens.Count)
        For Each vM In vMensagens
            Assert.Equal("parque72@example.test", vM.Para)
            Assert.Equal("Lista de clientes com estacionamento associado", vM.Assunto)
            Assert.Equal("Segue a lista.", vM.Texto)
        Next
        Assert.Contains("97241;Eva Park;31/01/2027;P72A", Text.Encoding.UTF8.GetString(vMensagens(0).Anexos("PARK72m.txt")))
        ' TrimEnd drops the line break the file ends with.
        Assert.Equal("97241;Eva Park", Text.Encoding.UTF8.GetString(vMensagens(1).Anexos("Q72m.csv")).TrimEnd())
    End Sub

    ' A failed upload (wrong FTP password): the file is still written locally; service 4 counts the
    ' run as done all the same, service 32 does not (its run stays due).
    <Fact>
    Public Sub UploadFalhado_Servico4CarimbaServico32NaoCarimba()
        ' This single slot has no room or teacher, so both fields are empty in the local line.
        TestDb.Exec("HC", "insert into CCModelos (IDM, Nome, Predefinida) values (9820, 'Inverno', 1); insert into CCAulas (IDA, Nome) values (9820, 'Pilates');" &
                    " insert into CCGrelha (IDG, Modelo, Hora, DiaSemana, Aula, CentroLocal) values (972001, 9820, '1900-01-01 09:30', 2, 9820, 72)")
        Estacionamento()
        Agendar(4, C, #1/1/2000#, Ftp("EnderecoFTP", "UserFTP", "PwdFTP", "errada"))
        Agendar(32, C, #1/1/2000#, {"NomeFicheiro", Main.Encripta("PARK72f.txt"), "Output", "1"}.Concat(Ftp("EnderecoFTP", "UserFTP", "PwdFTP", "errada")).ToArray())
        Dim vAulas = NoFtp("072_AULAS.txt")
        Dim vParque = NoFtp("PARK72f.txt")

        ' Service 4 counts the run as done even though the upload failed.
        Assert.True(Executar(4, C))
        Assert.False(Executar(32, C))

        ' Neither upload arrived, since NoFtp cleared both names before the run.
        Assert.False(File.Exists(vAulas))
        Assert.False(File.Exists(vParque))
        Assert.Equal({"72;2;09:30;;Pilates;;"}, File.ReadAllLines(Local("072_AULAS.txt")))
        Assert.Contains("97241;Eva Park;31/01/2027;P72A", File.ReadAllLines(Local("PARK72f.txt")))
    End Sub

    ' Service 10, run by RenraRen started from a copy of its exe folder whose Config.xml names its own
    ' installation database (renraren_unit72, so no other RenraRen running here picks the row up): it
    ' fetches RenraRen.exe from the address in its settings, keeps the old exe as RenraRenOld.exe,
    ' turns itself off and stamps its run, also when an earlier update left its files behind.
    <Fact>
    Public Sub Servico10_RenraRenAtualizaOProprioExecutavel()
        ' A fresh copy of the test output folder, which holds RenraRen.exe and Config.xml, so the
        ' update replaces files only in the copy.
        Dim vPasta = Path.Combine(Path.GetTempPath(), "hc72_renraren")
        If Directory.Exists(vPasta) Then Directory.Delete(vPasta, True)
        Directory.CreateDirectory(vPasta)
        For Each vF In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            File.Copy(vF, Path.Combine(vPasta, Path.GetFileName(vF)))
        Next
        Dim vConfig As New XmlDocument
        vConfig.Load(Path.Combine(vPasta, "Config.xml"))
        ' NomeBDMySQLLocal is stored encrypted, like the other settings RenraRen reads.
        vConfig.SelectSingleNode("Settings/Global/NomeBDMySQLLocal").InnerText = Main.Encripta("renraren_unit72")
        vConfig.Save(Path.Combine(vPasta, "Config.xml"))
        Dim vAtual = File.ReadAllBytes(Path.Combine(vPasta, "RenraRen.exe"))
        ' What an earlier update leaves: the exe it replaced, and a download that did not finish.
        File.WriteAllText(Path.Combine(vPasta, "RenraRenOld.exe"), "anterior")
        File.WriteAllText(Path.Combine(vPasta, "RenraRenNew.exe"), "incompleto")
        ' The old bytes plus a suffix, so the new exe can be told apart from the old one in the
        ' asserts.
        Dim vNova = vAtual.Concat(Text.Encoding.ASCII.GetBytes("versao72")).ToArray()
        Directory.CreateDirectory(Path.Combine(vFtp, "updates72"))
        File.WriteAllBytes(Path.Combine(vFtp, "updates72", "RenraRen.exe"), vNova)
        ' The repository's root: the folder above this one that holds GymManagement.slnx.
        Dim vRaiz = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' Climbs the parent folders until one holds the solution file. The schema script is read
        ' from there.
        While Not File.Exists(Path.Combine(vRaiz.FullName, "GymManagement.slnx"))
            vRaiz = vRaiz.Parent
        End While
        TestDb.Exec("renraren_unit", "drop database if exists renraren_unit72; create database renraren_unit72")
        Try
            ' Builds the schema from the repository's script, then adds service 10 as ID 10 under
            ' unit 1, due since 2000-01-01. @p1 is used for both UserFTP and PwdFTP.
            TestDb.Exec("renraren_unit72", File.ReadAllText(Path.Combine(vRaiz.FullName, "sql/mysql/renraren_unit.sql")) &
                        vbLf & "insert into servicerun (ID_ServiceRun, Id_service, NumUnidade, Ativo, Periodo, LastExecute) values (10, 10, 1, 1, 60, '2000-01-01');" &
                        " insert into servicesettings (Id_ServiceRun, NomeSetting, Valor) values (10, 'EnderecoFTP', @p0), (10, 'UserFTP', @p1), (10, 'PwdFTP', @p1)",
                        Main.Encripta("ftp://127.0.0.1:2121/updates72"), Main.Encripta("hc"))

            ' The working directory is the copy, so RenraRen reads the edited Config.xml and the
            ' update lands in that folder.
            Dim vPrograma = Process.Start(New ProcessStartInfo("mono", "RenraRen.exe") With {.WorkingDirectory = vPasta, .UseShellExecute = False})
            Try
                ' Polls once a second, for up to 150 seconds, until row 10 shows Ativo 0 and a
                ' later LastExecute.
                Dim vFim = Now.AddSeconds(150)
                While Now < vFim AndAlso CInt(TestDb.Scalar("renraren_unit72", "select count(*) from servicerun where ID_ServiceRun=10 and Ativo=0 and LastExecute > '2000-01-01'")) = 0
                    Threading.Thread.Sleep(1000)
                End While
            Finally
                ' Killed in Finally, so the process never outlives the test. WaitForExit comes
                ' before the folder delete in the outer Finally.
                vPrograma.Kill()
                vPrograma.WaitForExit()
            End Try

            Dim vLinha = TestDb.Tabela("renraren_unit72", "select Ativo, LastExecute from servicerun where ID_ServiceRun=10").Rows(0)
            Assert.Equal(0, CInt(vLinha(0)))
            Assert.True(CDate(vLinha(1)) > Today.AddDays(-1))
            Assert.Equal(vNova, File.ReadAllBytes(Path.Combine(vPasta, "RenraRen.exe")))
            Assert.Equal(vAtual, File.ReadAllBytes(Path.Combine(vPasta, "RenraRenOld.exe")))
            Assert.False(File.Exists(Path.Combine(vPasta, "RenraRenNew.exe")))
        Finally
            ' Runs even when an assert fails, so the next run starts with no renraren_unit72
            ' database and no leftover folders.
            TestDb.Exec("renraren_unit", "drop database if exists renraren_unit72")
            Directory.Delete(vPasta, True)
            Directory.Delete(Path.Combine(vFtp, "updates72"), True)
        End Try
    End Sub

End Class
