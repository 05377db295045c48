Imports System.Windows.Forms
Imports RenraRen

' RenraRen's admin forms as they are used from Base (its buttons open the forms, which read
' Base's lists), and ServiceManager's due rule. The rows are the tests' own, in units
' 9001/9002 and accounts named rr_teste_*, and are removed at the end.
Public Class RenraRenAdminTests

    ''' <summary>
    ''' Unit number the service rows are written under; LimparUnidades deletes units 9001 and 9002
    ''' by their literal numbers, so changing this means changing those too.
    ''' </summary>
    Private Const vUnidade As Integer = 9001
    ''' <summary>
    ''' The nomebd that EscolherContaTeste stores for each test account, in the form Main.Encripta
    ''' gives; the same helper is what the tests compare stored passwords and settings against.
    ''' </summary>
    Private ReadOnly vNomeBDUnidade As String = Main.Encripta("renraren_unit")

    ' Base as the program shows it (the default instance the forms read), with its timer stopped.
    Private Function AbrirBase() As Base
        ' The default instance from My.Forms is the one the forms read Base's lists from; a Base
        ' made with New would be a separate form whose selections they never see. After Close
        ' disposes it, the next access gives a fresh one, so each test starts clean.
        Dim vBase As Base = Global.RenraRen.My.MyProject.Forms.Base
        vBase.Show()
        ' Stopping Timer1 keeps its Tick handler from running between the test's steps and
        ' changing what the test reads.
        vBase.Timer1.Enabled = False
        ' Lets the window messages that Show posted be handled before the test reads Base's lists.
        Application.DoEvents()
        Return vBase
    End Function

    Private Sub Escolher(vLista As ListView, vColuna As Integer, vTexto As String)
        ' First throws when no row has that text in that column, which fails the test at the step
        ' that picked it. The DoEvents after it lets messages that the selection posts be handled
        ' before the next pick, such as a service after its account.
        vLista.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(vColuna).Text = vTexto).Selected = True
        Application.DoEvents()
    End Sub

    ' Clicks vBotao on Base; when the modal form T opens, vAcao fills it and presses its Ok. A form
    ' that does not open, or an error in vAcao, fails the test instead of leaving a dialog open.
    Private Sub ClicarEResponder(Of T As Form)(vBotao As Button, vAcao As Action(Of T))
        Dim vErro As Exception = Nothing
        Dim vEspera As Integer = 0
        ' PerformClick on a button that opens a dialog modally does not return until the dialog
        ' closes. A Windows Forms timer still ticks inside the dialog's message loop, so the form
        ' is filled from the Tick handler, every 100 ms.
        Dim vTimer As New Timer With {.Interval = 100}
        AddHandler vTimer.Tick,
            Sub()
                Dim vForm = Application.OpenForms.OfType(Of T).FirstOrDefault()
                vEspera += 1
                ' Waits up to 50 ticks, about 5 s, for form T. On the 50th tick with nothing open,
                ' it goes on and throws below.
                If vForm Is Nothing AndAlso vEspera < 50 Then Return
                ' Stopped before vAcao runs, because vAcao presses buttons that may block or take
                ' a while, and a second tick must not fill the form again.
                vTimer.Stop()
                Try
                    If vForm Is Nothing Then Throw New Exception(GetType(T).Name & " não abriu")
                    vAcao(vForm)
                Catch ex As Exception
                    vErro = ex
                    ' Closing every modal form lets ShowDialog return, so PerformClick comes back
                    ' and the test ends instead of hanging with the dialog open.
                    For Each vAberto In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                        vAberto.Close()
                    Next
                End Try
            End Sub
        vTimer.Start()
        vBotao.PerformClick()
        vTimer.Dispose()
        Application.DoEvents()
        ' The exception was caught inside the tick. It is thrown again here, on the test's own
        ' call, after the click has returned, so the test fails with it.
        If vErro IsNot Nothing Then Throw vErro
    End Sub

    ' A test account on this installation's database, chosen in Base, with unit 9001 chosen when it
    ' has service runs.
    Private Function EscolherContaTeste(vBase As Base, vGrupo As String) As Integer
        TestDb.Exec("renraren", "insert into contas (nomebd, grupo) values (@p0, @p1)", vNomeBDUnidade, vGrupo)
        ' The highest id of the group is the row just inserted, because each test uses its own
        ' group and deletes it at the end.
        Dim vIdConta As Integer = TestDb.Scalar("renraren", "select max(ID_Conta) from contas where grupo=@p0", vGrupo)
        ' Base's account list is reloaded so the row just inserted can be picked.
        vBase.CarregarContas()
        Escolher(vBase.ListViewContas, 0, vIdConta.ToString)
        ' The unit list shows 9001 only when service rows exist for it. Tests that insert services
        ' first get the unit chosen; InserirUser inserts none and chooses only the account.
        If vBase.ListViewUnidades.Items.Cast(Of ListViewItem).Any(Function(i) i.SubItems(1).Text = vUnidade.ToString) Then
            Escolher(vBase.ListViewUnidades, 1, vUnidade.ToString)
        End If
        Return vIdConta
    End Function

    Private Sub LimparUnidades()
        ' Settings go first, because they are found through their run. Deleting the runs first
        ' would leave settings that this join can no longer reach.
        TestDb.Exec("renraren_unit", "delete s from servicesettings s inner join servicerun r on r.ID_ServiceRun=s.Id_ServiceRun where r.NumUnidade in (9001, 9002);" &
                    " delete from servicerun where NumUnidade in (9001, 9002)")
    End Sub

    Private Function InserirServico(vIdServico As Integer, vUnidadeServico As Integer, vAtivo As Integer, vPeriodo As Integer, vLastExecute As Date) As Integer
        TestDb.Exec("renraren_unit", "insert into servicerun (Id_service, NumUnidade, Ativo, Periodo, LastExecute) values (@p0, @p1, @p2, @p3, @p4)",
                    vIdServico, vUnidadeServico, vAtivo, vPeriodo, vLastExecute)
        ' The newest run of that service and unit, which is the row just inserted.
        Return TestDb.Scalar("renraren_unit", "select max(ID_ServiceRun) from servicerun where NumUnidade=@p0 and Id_service=@p1", vUnidadeServico, vIdServico)
    End Function

    <Fact>
    Public Sub InserirConta_GravaAContaEBaseMostraA()
        Dim vBase = AbrirBase()
        Try
            ClicarEResponder(Of frmInserirConta)(vBase.btInserirConta,
                Sub(f)
                    f.TextBox1.Text = "rr_teste_conta"
                    f.TextBox2.Text = "GRP_CONTA"
                    f.Button1.PerformClick()
                End Sub)

            ' Checks the database row, then Base's list, where column 1 holds nomebd, to show that
            ' Base reloaded its accounts after the form closed.
            Assert.Equal("GRP_CONTA", TestDb.Scalar("renraren", "select grupo from contas where nomebd='rr_teste_conta'"))
            Assert.Contains(vBase.ListViewContas.Items.Cast(Of ListViewItem), Function(i) i.SubItems(1).Text = "rr_teste_conta")
        Finally
            ' Closed in Finally so a failed assertion does not leave Base open for the next test.
            vBase.Close()
            TestDb.Exec("renraren", "delete from contas where nomebd='rr_teste_conta'")
        End Try
    End Sub

    <Fact>
    Public Sub InserirUser_GravaOUtilizadorDaContaComOsProdutosMarcados()
        Dim vBase = AbrirBase()
        Try
            ' Two products, with only the second one checked, so the check on users_produtos
            ' proves that unchecked products are not linked.
            TestDb.Exec("renraren", "insert into produtos (NomeProduto) values ('rr_teste_p1'), ('rr_teste_p2')")
            Dim vIdConta = EscolherContaTeste(vBase, "rr_teste_user")

            ClicarEResponder(Of frmInserirUser)(vBase.btInserirUser,
                Sub(f)
                    f.txtNome.Text = "Utilizador Teste"
                    f.txtLogin.Text = "rr_teste_login"
                    f.txtPassword.Text = "segredo"
                    f.TreeProdutos.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "rr_teste_p2").Checked = True
                    f.btOk.PerformClick()
                End Sub)

            Dim vUser = TestDb.Tabela("renraren", "select ID_User, id_conta, pwd, nome from users where login='rr_teste_login'")
            Assert.Equal(1, vUser.Rows.Count)
            Assert.Equal(vIdConta, CInt(vUser.Rows(0)("id_conta")))
            ' The password is expected as Main.Encripta of the text typed, not as the text itself.
            Assert.Equal(Main.Encripta("segredo"), vUser.Rows(0)("pwd"))
            Assert.Equal("Utilizador Teste", vUser.Rows(0)("nome"))
            Dim vProdutos = TestDb.Tabela("renraren", "select p.NomeProduto from users_produtos up inner join produtos p on p.ID_Produto=up.id_produto where up.id_user=@p0", vUser.Rows(0)("ID_User"))
            Assert.Equal({"rr_teste_p2"}, vProdutos.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray)
        Finally
            vBase.Close()
            ' The links are deleted through a join on users, so they must go before the user rows.
            TestDb.Exec("renraren", "delete up from users_produtos up inner join users u on u.ID_User=up.id_user where u.login='rr_teste_login';" &
                        " delete from users where login='rr_teste_login'; delete from produtos where NomeProduto like 'rr_teste_%';" &
                        " delete from contas where grupo='rr_teste_user'")
        End Try
    End Sub

    <Fact>
    Public Sub AlterarSetting_AbrePreenchidaEGravaOValorEncriptado()
        Dim vBase = AbrirBase()
        Try
            LimparUnidades()
            ' An inactive run with a period of 1440 minutes and an old date: it exists only so
            ' unit 9001 is listed and its settings can be chosen.
            Dim vIdRun = InserirServico(33, vUnidade, 0, 1440, #1/1/2000#)
            TestDb.Exec("renraren_unit", "insert into servicesettings (Id_ServiceRun, NomeSetting, Valor) values (@p0, 'Servidor', 'antigo')", vIdRun)
            Dim vIdSetting As Integer = TestDb.Scalar("renraren_unit", "select max(ID_ServiceSettings) from servicesettings where Id_ServiceRun=@p0", vIdRun)
            EscolherContaTeste(vBase, "rr_teste_setting")
            Escolher(vBase.ListViewServicos, 0, vIdRun.ToString)
            Escolher(vBase.ListViewSettings, 0, vIdSetting.ToString)

            ClicarEResponder(Of frmAlterarSetting)(vBase.btAlterarSetting,
                Sub(f)
                    ' The form must open already holding the chosen setting's id and its current
                    ' value.
                    Assert.Equal(vIdSetting.ToString, f.txtID.Text)
                    Assert.Equal("antigo", f.txtValor.Text)
                    f.txtValor.Text = "http://127.0.0.1/novo"
                    ' With CheckBox1 checked, the value is expected to be stored as Main.Encripta
                    ' of the new text.
                    f.CheckBox1.Checked = True
                    f.Button1.PerformClick()
                End Sub)

            Assert.Equal(Main.Encripta("http://127.0.0.1/novo"), TestDb.Scalar("renraren_unit", "select Valor from servicesettings where ID_ServiceSettings=@p0", vIdSetting))
        Finally
            vBase.Close()
            LimparUnidades()
            TestDb.Exec("renraren", "delete from contas where grupo='rr_teste_setting'")
        End Try
    End Sub

    ' The first key creates service 16 for the unit with Chave and an empty ChaveExecutada; a new
    ' key replaces Chave and clears ChaveExecutada, on the same rows.
    <Fact>
    Public Sub ChaveDeAtivacao_CriaOServico16DaUnidadeESubstituiAChave()
        Dim vBase = AbrirBase()
        Try
            LimparUnidades()
            ' Service 7 only makes unit 9001 appear and be chosen; service 16 must not exist
            ' before the first key.
            InserirServico(7, vUnidade, 0, 1440, #1/1/2000#)
            EscolherContaTeste(vBase, "rr_teste_chave")
            For Each vChave In {"CHAVE-TESTE-1", "CHAVE-TESTE-2"}
                ClicarEResponder(Of frmChave)(vBase.btChave,
                    Sub(f)
                        f.txtChave.Text = vChave
                        f.Button1.PerformClick()
                    End Sub)
                Dim vRun = TestDb.Tabela("renraren_unit", "select ID_ServiceRun, Ativo, Periodo from servicerun where NumUnidade=@p0 and Id_service=16", vUnidade)
                ' Exactly one run for service 16 on both passes, so the second key updates the
                ' rows the first key created instead of adding new ones.
                Assert.Equal(1, vRun.Rows.Count)
                ' Ativo 1 and Periodo 5 are expected on both passes.
                Assert.Equal({1, 5}, {CInt(vRun.Rows(0)("Ativo")), CInt(vRun.Rows(0)("Periodo"))})
                Dim vSettings = TestDb.Tabela("renraren_unit", "select NomeSetting, Valor from servicesettings where Id_ServiceRun=@p0 order by NomeSetting", vRun.Rows(0)("ID_ServiceRun"))
                ' Sorted by NomeSetting, so Rows(0) is Chave and Rows(1) is ChaveExecutada.
                Assert.Equal({"Chave", "ChaveExecutada"}, vSettings.Rows.Cast(Of DataRow).Select(Function(r) r("NomeSetting").ToString).ToArray)
                Assert.Equal(vChave, vSettings.Rows(0)("Valor"))
                ' The first key writes an empty text, while the second leaves NULL, so the
                ' expected value depends on the pass.
                If vChave.EndsWith("1") Then
                    Assert.Equal("", vSettings.Rows(1)("Valor"))
                Else
                    Assert.Equal(DBNull.Value, vSettings.Rows(1)("Valor"))
                End If
            Next
        Finally
            vBase.Close()
            LimparUnidades()
            TestDb.Exec("renraren", "delete from contas where grupo='rr_teste_chave'")
        End Try
    End Sub

    <Fact>
    Public Sub AplicarHora_PoeAHoraNaLastExecuteDoServicoEscolhido()
        Dim vBase = AbrirBase()
        Try
            LimparUnidades()
            Dim vIdRun = InserirServico(7, vUnidade, 0, 1440, #1/1/2000#)
            ' A second service of the same unit, to prove that only the selected one gets the new
            ' time.
            Dim vOutro = InserirServico(8, vUnidade, 0, 1440, #1/1/2000#)
            EscolherContaTeste(vBase, "rr_teste_hora")
            Escolher(vBase.ListViewServicos, 0, vIdRun.ToString)
            ' 03:15 today has no seconds or fractions, so it can be compared exactly with the
            ' value read back.
            Dim vHora As Date = Today.AddHours(3).AddMinutes(15)

            ClicarEResponder(Of frmAplicarHora)(vBase.btAplicarHora,
                Sub(f)
                    f.DateTimePicker1.Value = vHora
                    f.Button1.PerformClick()
                End Sub)

            Assert.Equal(vHora, TestDb.Scalar("renraren_unit", "select LastExecute from servicerun where ID_ServiceRun=@p0", vIdRun))
            Assert.Equal(#1/1/2000#, TestDb.Scalar("renraren_unit", "select LastExecute from servicerun where ID_ServiceRun=@p0", vOutro))
        Finally
            vBase.Close()
            LimparUnidades()
            TestDb.Exec("renraren", "delete from contas where grupo='rr_teste_hora'")
        End Try
    End Sub

    ' Of the active services of this unit, the one whose LastExecute + Periodo is past runs (33
    ' sends its KPIs to the receiver here) and is stamped; one not yet due, an inactive one and
    ' another unit's are left as they were. A tick before, while this installation's database could not
    ' be opened, runs nothing and leaves the log file free for the next tick.
    <Fact>
    Public Sub ServiceManager_CorreEMarcaSoOsServicosDevidosDestaUnidade()
        ' Saved so Finally can restore it, because the test sets the unit this installation counts
        ' as local.
        Dim vCentroAntes = Main.pCentroLocal
        ' Listens on /kpi/. Its Url becomes service 33's encoded Servidor, and Pedido completes
        ' with the request's method first when a request arrives.
        Dim vRecetor As New RecetorHttp("/kpi/")
        Try
            LimparUnidades()
            ' Ninety minutes ago. With a period of 60, the run is 30 minutes past due; with 1440,
            ' it is still 1350 minutes from due.
            Dim vAntes = Now.AddMinutes(-90)
            Dim vDevido = InserirServico(33, vUnidade, 1, 60, vAntes)
            TestDb.Exec("renraren_unit", "insert into servicesettings (Id_ServiceRun, NomeSetting, Valor) values (@p0, 'User', @p1), (@p0, 'Pwd', @p1), (@p0, 'Servidor', @p2), (@p0, 'IdUnidade', '9001')",
                        vDevido, Main.Encripta("hc"), Main.Encripta(vRecetor.Url))
            Dim vNaoDevido = InserirServico(99, vUnidade, 1, 1440, vAntes)
            Dim vInativo = InserirServico(98, vUnidade, 0, 60, vAntes)
            ' Active and past due, but in unit 9002. It must be skipped because pCentroLocal is
            ' 9001.
            Dim vOutraUnidade = InserirServico(97, 9002, 1, 60, vAntes)
            ' ServiceManager reads Config.xml from pDirectorio. A copy naming a database that does
            ' not exist is saved in a folder of its own, for the first tick only.
            Main.pDirectorio = Global.RenraRen.My.MyProject.Application.Info.DirectoryPath
            Main.pCentroLocal = vUnidade
            Dim vConfig As New System.Xml.XmlDocument
            vConfig.Load(Main.pDirectorio & "/Config.xml")
            vConfig.SelectSingleNode("Settings/Global/NomeBDMySQLLocal").InnerText = Main.Encripta("renraren_nao_existe")
            Directory.CreateDirectory("/tmp/hc-servicemanager")
            vConfig.Save("/tmp/hc-servicemanager/Config.xml")
            Main.pDirectorio = "/tmp/hc-servicemanager"
            Servicos.ServiceManager()
            ' Restored before the second call, so the second tick reads the real Config.xml and
            ' reaches the real database.
            Main.pDirectorio = Global.RenraRen.My.MyProject.Application.Info.DirectoryPath
            Directory.Delete("/tmp/hc-servicemanager", True)

            Servicos.ServiceManager()

            ' Waits up to 5 s for service 33 to reach the receiver.
            Assert.True(vRecetor.Pedido.Wait(5000))
            Assert.Equal("POST", vRecetor.Pedido.Result(0))
            Dim vRun = TestDb.Tabela("renraren_unit", "select ID_ServiceRun, LastExecute, VersaoRenraRen from servicerun where NumUnidade in (9001, 9002) order by ID_ServiceRun")
            ' First throws if a run is missing, which fails the test.
            Dim vLinha = Function(vId As Integer) vRun.Rows.Cast(Of DataRow).First(Function(r) CInt(r("ID_ServiceRun")) = vId)
            ' The due run is stamped with the current time, so its LastExecute falls within the
            ' last minute.
            Assert.InRange(CDate(vLinha(vDevido)("LastExecute")), Now.AddMinutes(-1), Now)
            Assert.Equal(Global.RenraRen.My.MyProject.Application.Info.Version.ToString, vLinha(vDevido)("VersaoRenraRen"))
            For Each vId In {vNaoDevido, vInativo, vOutraUnidade}
                ' Compared as text to the second, because vAntes comes from Now with fractions of
                ' a second that the stored value does not keep.
                Assert.Equal(vAntes.ToString("yyyy-MM-dd HH:mm:ss"), CDate(vLinha(vId)("LastExecute")).ToString("yyyy-MM-dd HH:mm:ss"))
                ' InserirServico leaves VersaoRenraRen NULL, so a value here would mean the run
                ' was processed.
                Assert.Equal(DBNull.Value, vLinha(vId)("VersaoRenraRen"))
            Next
        Finally
            Main.pCentroLocal = vCentroAntes
            vRecetor.Dispose()
            LimparUnidades()
        End Try
    End Sub

End Class
