Imports System.Threading
Imports System.Windows.Forms
Imports Newtonsoft.Json.Linq
Imports ZALRILIX

' ZALRILIX jobs COVID certificate, app notifications, birthday report and the tax authority's
' series service, started as mStart starts them, on clients 92xx (removed again after each test).
' The COVID and notification jobs end the process (End), so they run as ZALRILIX.exe of their
' own; the COVID job is driven with the mouse and keyboard (xdotool) as the receptionist drives
' it. The web services are the local HTTP receiver (settings UrlNotificacoes/UrlSeriesAT, its log http.log).
Public Class DiversosTests
    Implements IDisposable

    ''' <summary>
    ''' Server folder handed to the COVID job as pathServidor. The constructor creates it and Limpar
    ''' deletes it with everything under it, so each test starts with no archived certificates.
    ''' </summary>
    Private ReadOnly vServidor As String = Path.Combine(Path.GetTempPath, "zalrilix-servidor")
    ''' <summary>
    ''' Log of the local HTTP receiver. Its folder comes from HC_RUN, or /tmp/hc-run when that
    ''' variable is unset. It is Shared because the shared TamanhoLog reads it.
    ''' </summary>
    Private Shared ReadOnly vLogHttp As String = Path.Combine(If(Environment.GetEnvironmentVariable("HC_RUN"), "/tmp/hc-run"), "http.log")

    Public Sub New()
        ' Clearing first removes rows left by a run that stopped before Dispose, so the insert of
        ' codes 9201 to 9204 cannot collide with them.
        Limpar()
        ' Birth months matter for the report test: 9201 and 9202 fall in the current month (days
        ' 24 and 3), 9203 in the next one (Month Mod 12 + 1, so month 12 gives 1), and 9204 has
        ' none. 9201 alone starts without status, dated 2020-08-01.
        TestDb.Exec("HC", "insert into Atletas (Codigo, NumCliente, Nome, Nascimento, Telemovel, Telefone, StatusCovid, ValidadeCertificadoVac, Sinc, Centro) values " &
                    "(9201, 701, 'Covid Sem', @p0, '911000001', '211000001', 0, '2020-08-01', 1, 9)," &
                    "(9202, 702, 'Covid Com', @p1, '911000002', NULL, 1, '2022-03-15', 1, 9)," &
                    "(9203, 703, 'Outro Mes', @p2, '911000003', NULL, 1, '2022-03-15', 1, 9)," &
                    "(9204, 704, 'Covid Data', NULL, '911000004', NULL, 1, '2022-03-15', 1, 9)",
                    New Date(1980, Today.Month, 24), New Date(1995, Today.Month, 3), New Date(1990, Today.Month Mod 12 + 1, 10))
        ' Opens the database for code running in this test process from the same switches the
        ' child ZALRILIX.exe processes get, so both work on HC.
        mStart.LerArgumentos(Ligacao)
        BaseDados.AbrirBD()
        mStart.ZALRILIX.CentroLocal = 1
        Directory.CreateDirectory(vServidor)
    End Sub

    Private Sub Limpar()
        ' Removes only this class's rows: the clients 9201 to 9204, their CRM rows and
        ' notification batches 9201 and 9202.
        TestDb.Exec("HC", "delete from Atletas where Codigo between 9201 and 9204; delete from CRM where id_Cliente between 9201 and 9204;" &
                    "delete from NotificacoesWeb where headernotif_ID between 9201 and 9202")
        If Directory.Exists(vServidor) Then Directory.Delete(vServidor, True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Limpar()
    End Sub

    ' ---- COVID certificate --------------------------------------------------------------------

    <Fact>
    Public Sub ConfirmarCertificadoArquivaOFicheiroEGravaAtletaECRM()
        Dim vCertificado = Path.Combine(vServidor, "certificado.png")
        ' A small file with a .png name to pick in the Open dialog; the test then expects it
        ' archived as CTF9201.png, extension kept.
        File.WriteAllBytes(vCertificado, {137, 80, 78, 71})
        Covid(9201,
            Sub()
                Clicar(45, 105)                             ' Certificado Verificado
                Clicar(347, 105)                            ' the day of Validade, one up
                Xdo("key Up")
                Clicar(102, 226)                            ' Procurar...
                Janela("Open")
                ' Janela only proves the dialog is visible, so the pause gives it keyboard focus
                ' before typing.
                Thread.Sleep(700)
                Xdo("type --delay 20 """ & vCertificado & """")
                Xdo("key Return")
                ' The file is archived when it is picked, before Ok. Esperar polls until the copy
                ' exists, so Ok is not pressed too early.
                Assert.True(Esperar(Function() File.Exists(Path.Combine(vServidor, "Arquivo", "9201", "CTFs", "CTF9201.png"))))
                Clicar(520, 300)                            ' Ok
                Responder("Confirmação de operação")
            End Sub)
        Dim vAtleta = TestDb.Tabela("HC", "select * from Atletas where Codigo = 9201").Rows(0)
        ' After confirming, the status is 1 and Sinc is 0, so the row is synced again, and Centro
        ' is the local centre 1 even though the row was inserted with 9.
        Assert.Equal({1, 0, 1}, {"StatusCovid", "Sinc", "Centro"}.Select(Function(c) CInt(vAtleta(c))))
        Assert.Equal(New Date(2021, 8, 2), CDate(vAtleta("ValidadeCertificadoVac")))
        ' The two-minute window covers the time the on-screen steps take.
        Assert.True(CDate(vAtleta("HoraSinc")) > Now.AddMinutes(-2))
        Dim vCRM = TestDb.Tabela("HC", "select * from CRM where id_Cliente = 9201").Rows.Cast(Of DataRow).Single
        Assert.Equal("Certificado confirmado pelo operador", vCRM("Observacao"))
        ' The CRM id ends in the local centre's two digits, 01 for centre 1.
        Assert.EndsWith("01", vCRM("ID_CRM").ToString)
        ' Both users are 7, the UserLoginHC switch that Covid passes.
        Assert.Equal({7, 7, 1}, {"id_User", "id_userResp", "Centro"}.Select(Function(c) CInt(vCRM(c))))
    End Sub

    ' Withdrawing (after Yes) clears the status and the date and deletes the archived file, also
    ' when the date was changed too; changing only the date keeps the status; unticked with no
    ' status only warns and writes nothing, also when the date was changed.
    <Fact>
    Public Sub RetirarCertificadoAlterarDataEAvisoSemVisto()
        Dim vPasta = Path.Combine(vServidor, "Arquivo", "9202", "CTFs")
        ' An archived certificate already exists for 9202, so the withdrawal can be seen deleting
        ' it.
        Directory.CreateDirectory(vPasta)
        File.WriteAllText(Path.Combine(vPasta, "CTF9202.pdf"), "%PDF")
        Covid(9202,
            Sub()
                ' 9202 has a status, so unticking and pressing Ok brings up two confirmations in a
                ' row.
                Clicar(45, 105)
                Clicar(520, 300)
                Responder("Confirmação de operação")        ' Yes: withdraw and delete the file
                Responder("Confirmação de operação")
            End Sub)
        Covid(9203,
            Sub()
                ' 9203 only moves its date one day up, from 15 to 16 March 2022, with the tick
                ' left on.
                Clicar(347, 105)
                Xdo("key Up")
                Clicar(520, 300)
                Responder("Confirmação de operação")
            End Sub)
        Covid(9204,
            Sub()
                ' 9204 is unticked and its date changed: the withdrawal wins and the date resets,
                ' as the expected row shows.
                Clicar(45, 105)
                Clicar(347, 105)
                Xdo("key Up")
                Clicar(520, 300)
                Responder("Confirmação de operação")        ' Yes: withdraw
                Responder("Confirmação de operação")
            End Sub)
        Covid(9201,
            Sub()
                ' 9201 has no status, so Ok only warns and the form stays open. The second Ok,
                ' after a date change, warns again, and Cancelar closes the form.
                Clicar(520, 300)
                Responder("Confirmação em falta")
                Clicar(347, 105)
                Xdo("key Up")
                Clicar(520, 300)
                Responder("Confirmação em falta")
                Clicar(396, 300)                            ' Cancelar
            End Sub)
        Dim vAtletas = TestDb.Tabela("HC", "select Codigo, StatusCovid, ValidadeCertificadoVac, Sinc from Atletas where Codigo between 9201 and 9204 order by Codigo").Rows
        ' 9201 is untouched (Sinc still True). 9202 and 9204 are withdrawn to 0 and 01/08/2020
        ' with Sinc False. 9203 keeps status 1 with 16/03/2022.
        Assert.Equal({"0|01/08/2020|True", "0|01/08/2020|False", "1|16/03/2022|False", "0|01/08/2020|False"}, vAtletas.Cast(Of DataRow).Select(Function(r) r("StatusCovid") & "|" & CDate(r("ValidadeCertificadoVac")).ToString("dd/MM/yyyy") & "|" & r("Sinc")))
        Assert.False(File.Exists(Path.Combine(vPasta, "CTF9202.pdf")))
        ' One CRM row per client changed; none for 9201, because its warnings write nothing.
        Assert.Equal({"9202|Certificado retirado pelo operador", "9203|Data alterada", "9204|Certificado retirado pelo operador"},
                     TestDb.Tabela("HC", "select id_Cliente, Observacao from CRM where id_Cliente between 9201 and 9204 order by id_Cliente").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1)))
    End Sub

    ' ---- app notifications --------------------------------------------------------------------

    ' The batch's rows go to the notification service as one JSON post; an empty batch posts nothing.
    <Fact>
    Public Sub EnviaOLoteDeNotificacoesEmJSON()
        ' Batch 9201 holds two notifications for two different clients.
        TestDb.Exec("HC", "insert into NotificacoesWeb (notif_ID, headernotif_ID, cliente_id, message, msgSendDate) values " &
                    "(920101, 9201, 9201, 'Aula de hoje cancelada', '2026-12-14 10:30:00'), (920102, 9201, 9202, 'Olá, até amanhã', '2026-12-15 08:00:00')")
        ' Log length before the runs; LerDesde reads only what is appended after it, so earlier
        ' requests in the shared log are ignored.
        Dim vInicio = TamanhoLog()
        Correr("who/:notificacoes", "numdocumentos/:9202", "titulonotificacao/:Aviso do clube")
        ' Batch 9202 has no rows, so nothing is posted. The second read also starts at vInicio, so
        ' this empty run is covered by the Single check too.
        Assert.DoesNotContain("registar_notificacoes", LerDesde(vLogHttp, vInicio))

        Correr("who/:notificacoes", "numdocumentos/:9201", "titulonotificacao/:Aviso do clube")
        ' Entries in the log are split on "=== "; Single also asserts there is exactly one post to
        ' this endpoint.
        Dim vPedido = LerDesde(vLogHttp, vInicio).Split({"=== "}, StringSplitOptions.RemoveEmptyEntries).Single(Function(p) p.Contains("POST /hc/php/registar_notificacoes.php"))
        Assert.Contains("Content-Type: application/json; charset=utf-8", vPedido)
        ' The JSON body starts at the first "{" after the headers.
        Dim vJson = JObject.Parse(vPedido.Substring(vPedido.IndexOf("{")))
        Assert.Equal(1, CInt(vJson("centrolocal")))
        Assert.Equal(3, CInt(vJson("tipoNotificacao")))
        ' Sorted, so only the content is compared, not the order. Every entry carries the same
        ' title, from the titulonotificacao switch.
        Assert.Equal({"9201|Aviso do clube|Aula de hoje cancelada|14/12/2026 10:30:00", "9202|Aviso do clube|Olá, até amanhã|15/12/2026 08:00:00"},
                     vJson("notificacoes").Select(Function(n) n("idcliente").ToString & "|" & n("titulo").ToString & "|" & n("mensagem").ToString & "|" & n("dataEnvio").ToString).OrderBy(Function(l) l))
    End Sub

    ' ---- birthday report ----------------------------------------------------------------------

    <Fact>
    Public Sub RelatorioDeAniversariosMostraOsClientesDaConsulta()
        ' The query drops 9203 (next month) and 9204 (no birth date). Ordering by day puts 9202
        ' (day 3) before 9201 (day 24).
        mStart.HC6.Query = "select Nome, NumCliente, Telemovel, Telefone, FLOOR(DATEDIFF(DAY, Nascimento, GETDATE()) / 365.25) as Idade, Nascimento as DataNascimento " &
                           "from Atletas where Eliminado = 0 and DATEPART(MONTH, Nascimento) = DATEPART(MONTH, GETDATE()) and Codigo between 9201 and 9203 order by DATEPART(DAY, Nascimento)"
        Dim vRelatorio As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Conduzir("aniversarios",
            Function()
                ' Returns False while FrmPrint is not open. Once it is, the report source is kept
                ' and the form is closed.
                Dim vPrint = Aberto("FrmPrint")
                If vPrint Is Nothing Then Return False
                Assert.Equal("Aniversários", vPrint.Text)
                vRelatorio = CType(vPrint.Controls.Find("crViewer", True)(0), CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource
                vPrint.Close()
                Return True
            End Function)
        Assert.IsType(Of RptAniversario)(vRelatorio)
        ' 9202's NULL Telefone shows as an empty field between two bars.
        Assert.Equal({"Covid Com|702|911000002||" & Idade(New Date(1995, Today.Month, 3)) & "|03/" & Today.ToString("MM") & "/1995",
                      "Covid Sem|701|911000001|211000001|" & Idade(New Date(1980, Today.Month, 24)) & "|24/" & Today.ToString("MM") & "/1980"},
                     vRelatorio.Dados.Rows.Cast(Of DataRow).Select(Function(r) r("Nome") & "|" & r("NumCliente") & "|" & r("Telemovel") & "|" & r("Telefone") & "|" & r("Idade") & "|" & CDate(r("DataNascimento")).ToString("dd/MM/yyyy")))
    End Sub

    ' ---- the tax authority's series service ---------------------------------------------------

    <Fact>
    Public Sub ConsultaDeSeriesChegaAoServicoDaAT()
        Dim vInicio = TamanhoLog()
        Conduzir("series",
            Function()
                Dim vForm = Aberto("FrmSeries")
                If vForm Is Nothing Then Return False
                ' Clicking Button1 sends the series query. The form is closed only after
                ' PerformClick returns.
                CType(vForm.Controls.Find("Button1", True)(0), Button).PerformClick()
                vForm.Close()
                Return True
            End Function)
        ' Expects exactly one POST to the series endpoint since vInicio.
        Dim vPedido = LerDesde(vLogHttp, vInicio).Split({"=== "}, StringSplitOptions.RemoveEmptyEntries).Single(Function(p) p.Contains("POST /SeriesWSService"))
        Assert.Contains("Content-Type: text/xml; charset=utf-8", vPedido)
        Assert.Contains("SOAPAction: http://at.gov.pt/SeriesWS/consultarSeriesRequest", vPedido)
        Assert.Contains("<wss:UsernameToken><wss:Username>USERNAME_PLACEHOLDER</wss:Username>", vPedido)
        ' The request is a SOAP envelope, its header and body in it.
        Dim vXml As New Xml.XmlDocument
        ' The XML starts at the first "<" after the headers; Trim drops the whitespace before the
        ' next log entry.
        vXml.LoadXml(vPedido.Substring(vPedido.IndexOf("<")).Trim)
        Assert.Equal("Envelope|http://schemas.xmlsoap.org/soap/envelope/", vXml.DocumentElement.LocalName & "|" & vXml.DocumentElement.NamespaceURI)
        Assert.Equal({"Header", "Body"}, vXml.DocumentElement.ChildNodes.Cast(Of Xml.XmlNode).Select(Function(n) n.LocalName))
    End Sub

    ' ---- Driving the program ------------------------------------------------------------------

    Private Shared Function Ligacao() As String()
        ' Connection switches: instance, user and password are passed through mGenericBD.Encripta,
        ' while the database type, database name and terminal 1 are plain.
        Return {"instancia/:" & mGenericBD.Encripta("127.0.0.1"), "user/:" & mGenericBD.Encripta("hc"), "pwd/:" & mGenericBD.Encripta("hc"), "tipoBD/:SQL", "nomeBD/:HC", "Terminal/:1"}
    End Function

    ' ZALRILIX.exe with the connection switches and these, until it ends.
    Private Shared Sub Correr(ParamArray vSwitches() As String)
        ' Each argument is quoted, so the temp paths and texts with spaces stay one argument each;
        ' the exe runs under mono.
        Dim vArgumentos = String.Join(" ", {Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ZALRILIX.exe")}.Concat(Ligacao()).Concat(vSwitches).Select(Function(a) """" & a & """"))
        Using vProcesso = Process.Start(New ProcessStartInfo("mono", vArgumentos) With {.UseShellExecute = False})
            Assert.True(vProcesso.WaitForExit(60000), "ZALRILIX não terminou")
        End Using
    End Sub

    ' The COVID form for client vCodigo, with vPassos done on screen while it runs.
    Private Sub Covid(vCodigo As Integer, vPassos As Action)
        ' The client code goes encrypted as query, next to the server folder and user 7, the
        ' values the COVID assertions rely on.
        Dim vArgumentos = String.Join(" ", {Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ZALRILIX.exe")}.Concat(Ligacao()).Concat({"who/:covid", "query/:" & mGenericBD.Encripta(vCodigo), "pathServidor/:" & vServidor, "UserLoginHC/:7"}).Select(Function(a) """" & a & """"))
        Using vProcesso = Process.Start(New ProcessStartInfo("mono", vArgumentos) With {.UseShellExecute = False})
            Try
                Janela("Submeter Certificado Covid")
                ' The window shows before the form has finished loading: a click then is lost.
                Thread.Sleep(1500)
                vPassos()
                ' vPassos must end with the form closed, since the job then ends its process.
                Assert.True(vProcesso.WaitForExit(30000), "ZALRILIX não terminou")
            Finally
                ' A process still running after a failed step is killed, so its form is not left
                ' open for the next test.
                If Not vProcesso.HasExited Then vProcesso.Kill()
            End Try
        End Using
    End Sub

    Private Shared Function Xdo(vArgumentos As String) As String
        ' The output is trimmed, so an empty string means xdotool found nothing.
        Return Saida("xdotool", vArgumentos).Trim
    End Function

    ' The window with this title (xdotool matches the title's ASCII letters).
    Private Shared Function Janela(vTitulo As String) As String
        Dim vJanela As String = ""
        Assert.True(Esperar(Function()
                                ' Anchored with ^ and $, so a longer title containing this one
                                ' does not match. Several ids may come back, one per line.
                                vJanela = Xdo("search --onlyvisible --name ""^" & Padrao(vTitulo) & "$""")
                                Return vJanela <> ""
                            End Function), vTitulo)
        ' With several matching windows, the last id listed is used.
        Return vJanela.Split(ControlChars.Lf).Last
    End Function

    ' A click at a point of the COVID form as its designer places it (591x333, scaled to its font).
    Private Shared Sub Clicar(x As Integer, y As Integer)
        ' getwindowgeometry --shell prints KEY=value lines, read here into a dictionary of
        ' integers.
        Dim vGeometria = Xdo("getwindowgeometry --shell " & Janela("Submeter Certificado Covid")).Split(ControlChars.Lf).ToDictionary(Function(l) l.Split("="c)(0), Function(l) CInt(l.Split("="c)(1)))
        ' Scales the designer point by the real size and adds the window origin. Example: X 100
        ' and WIDTH 1182 turn x 45 into 100 + 45 × 1182 / 591 = 190.
        Xdo("mousemove " & CInt(vGeometria("X") + x * vGeometria("WIDTH") / 591) & " " & CInt(vGeometria("Y") + y * vGeometria("HEIGHT") / 333) & " click 1")
        ' Gives the form time to react before the next action.
        Thread.Sleep(500)
    End Sub

    ' Answers the message box with this title with its default button.
    Private Shared Sub Responder(vTitulo As String)
        Dim vJanela = Janela(vTitulo)
        ' Gives the box time to take focus before Return.
        Thread.Sleep(700)
        Xdo("key Return")
        ' Waits until this box's id is no longer visible, so the next Responder with the same
        ' title does not answer the same box again.
        Assert.True(Esperar(Function() Not Xdo("search --onlyvisible --name ""^" & Padrao(vTitulo) & "$""").Contains(vJanela)), vTitulo)
    End Sub

    Private Shared Function Padrao(vTitulo As String) As String
        ' Each character above 127 becomes ".+", so "Confirmação" becomes "Confirma.+.+o".
        Return String.Concat(vTitulo.Select(Function(c) If(AscW(c) > 127, ".+", c.ToString)))
    End Function

    Private Shared Function TamanhoLog() As Long
        ' 0 when the receiver has not written a log yet, so reading starts at its beginning.
        Return If(File.Exists(vLogHttp), New FileInfo(vLogHttp).Length, 0)
    End Function

End Class
