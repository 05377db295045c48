Imports MySql.Data.MySqlClient

Public Class Base

    ''' <summary>
    ''' The timer is enabled last, after the database is open, the centre settings are read and the
    ''' accounts are loaded. This way the first ServiceManager run finds all of them in place.
    ''' </summary>
    Private Sub Base_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        pDirectorio = My.Application.Info.DirectoryPath
        pTipoBD = 2 ' SQL Server
        AbrirBD(pTipoBD)
        pCentroLocal = LerSettingsBD("CentroLocal")
        pMultiCentro = LerSettingsBD("MultiCentro")

        CarregarContas()
        Timer1.Enabled = True
    End Sub

    ' Corre os serviços devidos desta unidade (ServiceManager) a cada minuto.
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer is off while ServiceManager runs, so a pending tick cannot start a second run,
        ' for example while a message box is pumping messages.
        Timer1.Enabled = False
        ServiceManager()
        Timer1.Enabled = True
    End Sub

    ' Linhas "a<TAB>b..." com as colunas do comando (datas em yyyy-MM-dd HH:mm:ss); os valores
    ' passam como @p0, @p1...
    Private Function LerRegistos(vTipo As Integer, vNomeBD As String, vSQL As String, ParamArray vValores() As Object) As ArrayList
        ' An example: a row 7, HC, 2 becomes "7<TAB>HC<TAB>2". If the connection cannot be opened,
        ' the list is empty. If the command fails, the error is shown and the lines read before
        ' the failure are returned.
        Dim vRegistos As New ArrayList
        Dim vCommand As MySqlCommand
        Dim vRegisto As MySqlDataReader
        Dim vLinha As String

        If AbrirMYSQL(vTipo, vNomeBD) Then
            Try
                vCommand = New MySqlCommand(vSQL, GlobaisMySQL.cConexao)
                ' Values bind in order, the first to @p0, so the placeholders in vSQL must follow
                ' the order of the arguments.
                For i = 0 To vValores.Length - 1
                    vCommand.Parameters.AddWithValue("@p" & i, vValores(i))
                Next
                vRegisto = vCommand.ExecuteReader
                While vRegisto.Read
                    vLinha = ""
                    For i = 0 To vRegisto.FieldCount - 1
                        ' A tab goes only between fields, so a line of n fields has n-1 tabs.
                        If i > 0 Then vLinha = vLinha & vbTab
                        ' Dates get a fixed format so the line does not depend on the machine's
                        ' culture.
                        If TypeOf vRegisto(i) Is Date Then
                            vLinha = vLinha & Format(vRegisto(i), "yyyy-MM-dd HH:mm:ss")
                        Else
                            vLinha = vLinha & vRegisto(i)
                        End If
                    Next
                    vRegistos.Add(vLinha)
                End While
                vRegisto.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ' This runs after the Try, and every exception is caught, so the connection is closed
            ' whether or not the command failed.
            FecharMYSQL()
        End If
        Return vRegistos
    End Function

    Private Function NomeBDConta() As String
        ' Column 1 of the accounts list is nomebd, so every per-account query goes to that
        ' account's database. This line throws if no account row has focus.
        Return ListViewContas.FocusedItem.SubItems(1).Text
    End Function

    Public Sub CarregarContas()
        ListViewContas.Clear()
        ' The widths follow the header order: 40 for ID, 190 for Nome BD, 65 for Grupo.
        CarregarListView(New ArrayList From {"ID", "Nome BD", "Grupo"},
                         LerRegistos(1, "", "select ID_Conta, nomebd, grupo from contas order by ID_Conta"),
                         ListViewContas, New ArrayList From {40, 190, 65})
        ' Selecting the first row raises SelectedIndexChanged, which loads the units. With no
        ' accounts, CarregarUnidades is called directly so the lists below are emptied.
        If ListViewContas.Items.Count > 0 Then
            ListViewContas.Items(0).Selected = True
        Else
            CarregarUnidades()
        End If
    End Sub

    ' Unidades da conta escolhida: as que têm serviços na base da conta (coluna 1 = NumUnidade).
    Public Sub CarregarUnidades()
        ' Each level clears its own list and then always calls the next level, so with no focused
        ' account the services and settings lists are emptied too.
        ListViewUnidades.Clear()
        If Not ListViewContas.FocusedItem Is Nothing Then
            CarregarListView(New ArrayList From {"Serviços", "Unidade"},
                             LerRegistos(3, NomeBDConta(), "select count(*), NumUnidade from servicerun group by NumUnidade order by NumUnidade"),
                             ListViewUnidades, New ArrayList From {70, 90})
        End If
        CarregarServicos()
    End Sub

    Public Sub CarregarServicos()
        ListViewServicos.Clear()
        If Not ListViewUnidades.FocusedItem Is Nothing Then
            ' The rows are filtered by NumUnidade, taken from column 1 of the focused unit row.
            CarregarListView(New ArrayList From {"ID", "Serviço", "Ativo", "Período", "Última execução", "Versão"},
                             LerRegistos(3, NomeBDConta(), "select ID_ServiceRun, Id_service, Ativo, Periodo, LastExecute, VersaoRenraRen from servicerun where NumUnidade=@p0 order by Id_service",
                                         ListViewUnidades.FocusedItem.SubItems(1).Text),
                             ListViewServicos, New ArrayList From {50, 60, 50, 60, 140, 80})
        End If
        CarregarSettings()
    End Sub

    Public Sub CarregarSettings()
        ListViewSettings.Clear()
        If Not ListViewServicos.FocusedItem Is Nothing Then
            ' Column 0 of the focused service row is its ID_ServiceRun.
            CarregarListView(New ArrayList From {"ID", "Setting", "Valor"},
                             LerRegistos(3, NomeBDConta(), "select ID_ServiceSettings, NomeSetting, Valor from servicesettings where Id_ServiceRun=@p0 order by ID_ServiceSettings",
                                         ListViewServicos.FocusedItem.SubItems(0).Text),
                             ListViewSettings, New ArrayList From {50, 150, 340})
        End If
    End Sub

    ' A linha escolhida fica também com o foco: os formulários leem FocusedItem.
    Private Sub ListViewContas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewContas.SelectedIndexChanged
        ' Changing the selection first raises this event with nothing selected. That call returns
        ' early, so the lists keep their content until the new row is selected.
        If ListViewContas.SelectedItems.Count = 0 Then Exit Sub
        ListViewContas.SelectedItems(0).Focused = True
        CarregarUnidades()
    End Sub

    Private Sub ListViewUnidades_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewUnidades.SelectedIndexChanged
        If ListViewUnidades.SelectedItems.Count = 0 Then Exit Sub
        ListViewUnidades.SelectedItems(0).Focused = True
        CarregarServicos()
    End Sub

    Private Sub ListViewServicos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewServicos.SelectedIndexChanged
        If ListViewServicos.SelectedItems.Count = 0 Then Exit Sub
        ListViewServicos.SelectedItems(0).Focused = True
        CarregarSettings()
    End Sub

    Private Sub ListViewSettings_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewSettings.SelectedIndexChanged
        If ListViewSettings.SelectedItems.Count = 0 Then Exit Sub
        ListViewSettings.SelectedItems(0).Focused = True
    End Sub

    Private Sub btInserirConta_Click(sender As Object, e As EventArgs) Handles btInserirConta.Click
        Dim vForm As New frmInserirConta
        vForm.ShowDialog()
        ' Reloading after the dialog shows a new account, and the selection goes back to the first
        ' row.
        CarregarContas()
    End Sub

    Private Sub btInserirUser_Click(sender As Object, e As EventArgs) Handles btInserirUser.Click
        If ListViewContas.FocusedItem Is Nothing Then
            MsgBox("Escolha uma conta.", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim vForm As New frmInserirUser
        vForm.ShowDialog()
    End Sub

    Private Sub btAlterarSetting_Click(sender As Object, e As EventArgs) Handles btAlterarSetting.Click
        If ListViewSettings.FocusedItem Is Nothing Then
            MsgBox("Escolha uma setting.", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim vForm As New frmAlterarSetting
        vForm.txtID.Text = ListViewSettings.FocusedItem.SubItems(0).Text
        vForm.txtValor.Text = ListViewSettings.FocusedItem.SubItems(2).Text
        vForm.ShowDialog()
        ' The dialog gets the ID and value from columns 0 and 2. Afterwards only the current
        ' service's settings are reloaded.
        CarregarSettings()
    End Sub

    Private Sub btChave_Click(sender As Object, e As EventArgs) Handles btChave.Click
        If ListViewUnidades.FocusedItem Is Nothing Then
            MsgBox("Escolha uma unidade.", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim vForm As New frmChave
        vForm.ShowDialog()
        ' The services are reloaded after the dialog, in case it changed rows of this unit.
        CarregarServicos()
    End Sub

    ' A hora escolhida passa a ser a LastExecute do serviço escolhido.
    Private Sub btAplicarHora_Click(sender As Object, e As EventArgs) Handles btAplicarHora.Click
        Dim vCommand As MySqlCommand

        If ListViewServicos.FocusedItem Is Nothing Then
            MsgBox("Escolha um serviço.", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim vForm As New frmAplicarHora
        If vForm.ShowDialog() = DialogResult.OK Then
            ' This uses connection type 3 to the focused account's database, as the lists do. The
            ' row is the one whose ID_ServiceRun is in column 0 of the service row.
            If AbrirMYSQL(3, NomeBDConta()) Then
                vCommand = New MySqlCommand("update servicerun set LastExecute=@lastexecute where ID_ServiceRun=@id", GlobaisMySQL.cConexao)
                vCommand.Parameters.AddWithValue("@lastexecute", vForm.DateTimePicker1.Value)
                vCommand.Parameters.AddWithValue("@id", ListViewServicos.FocusedItem.SubItems(0).Text)
                vCommand.ExecuteNonQuery()
                FecharMYSQL()
            End If
            ' Reloading makes "Última execução" show the new time; this happens only when the
            ' dialog returned OK.
            CarregarServicos()
        End If
    End Sub

End Class
