Imports MySql.Data.MySqlClient

Module mySQLBD

    ''' <summary>
    ''' A ligação MySQL partilhada por toda a aplicação (como mBD.BaseDados para o SQL Server).
    ''' </summary>
    Public Class GlobaisMySQL
        Public Shared cConexao As MySqlConnection
    End Class

    ' vTipo: 1 = base de administração (contas, produtos, users); 2 = base desta instalação
    ' (servicerun, servicesettings, resultados, clientes); 3 = base da conta escolhida na Base,
    ' cujo nomebd vem encriptado em vNomeBD.
    ' Em 1 a base é sempre a de administração: frmInserirUser passa o nomebd da conta, mas os
    ' utilizadores ficam na administração com o id_conta.
    ' Servidor, utilizador, password e nomes das bases vêm do Config.xml, encriptados.
    Public Function AbrirMYSQL(vTipo As Integer, Optional vNomeBD As String = "") As Boolean
        Dim vServidor As String
        Dim vUser As String
        Dim vPwd As String
        Dim vBaseDados As String = ""

        Try
            vServidor = DesEncripta(XML.LerSettingsXML("Settings/Global/ServidorMySQL", pDirectorio))
            vUser = DesEncripta(XML.LerSettingsXML("Settings/Global/UserMySQL", pDirectorio))
            vPwd = DesEncripta(XML.LerSettingsXML("Settings/Global/PwdMySQL", pDirectorio))

            Select Case vTipo
                Case 1
                    vBaseDados = DesEncripta(XML.LerSettingsXML("Settings/Global/NomeBDMySQL", pDirectorio))
                Case 2
                    vBaseDados = DesEncripta(XML.LerSettingsXML("Settings/Global/NomeBDMySQLLocal", pDirectorio))
                Case 3
                    vBaseDados = DesEncripta(vNomeBD)
            End Select

            FecharMYSQL()
            GlobaisMySQL.cConexao = New MySqlConnection("server=" & vServidor & ";uid=" & vUser & ";pwd=" & vPwd & ";database=" & vBaseDados & ";SslMode=None")
            GlobaisMySQL.cConexao.Open()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub FecharMYSQL()
        If Not GlobaisMySQL.cConexao Is Nothing Then
            GlobaisMySQL.cConexao.Close()
        End If
    End Sub

    Private Function MySQLAberto() As Boolean
        Return Not GlobaisMySQL.cConexao Is Nothing AndAlso GlobaisMySQL.cConexao.State = ConnectionState.Open
    End Function

    ' Settings do serviço vIdServico nesta unidade (pCentroLocal), uma linha "NomeSetting<TAB>Valor" por
    ' setting. Abre e fecha a base da instalação quando a ligação está fechada.
    Public Function CarregarListSettings(vIdServico) As ArrayList
        Dim vLista As New ArrayList
        Dim vAbriu As Boolean = False
        Dim vTextoSQL As String
        Dim vCommand As MySqlCommand
        Dim vRegisto As MySqlDataReader

        Try
            If Not MySQLAberto() Then
                If AbrirMYSQL(2) = False Then Return vLista
                vAbriu = True
            End If

            vTextoSQL = "select s.NomeSetting, s.Valor from servicesettings s inner join servicerun r on r.ID_ServiceRun=s.Id_ServiceRun"
            vTextoSQL = vTextoSQL & " where r.Id_service=@idservico and r.NumUnidade=@unidade order by s.ID_ServiceSettings"
            vCommand = New MySqlCommand(vTextoSQL, GlobaisMySQL.cConexao)
            vCommand.Parameters.AddWithValue("@idservico", vIdServico)
            vCommand.Parameters.AddWithValue("@unidade", pCentroLocal)
            vRegisto = vCommand.ExecuteReader
            While vRegisto.Read
                vLista.Add(vRegisto("NomeSetting") & vbTab & vRegisto("Valor"))
            End While
            vRegisto.Close()
        Catch ex As Exception
        End Try

        If vAbriu Then FecharMYSQL()
        Return vLista
    End Function

    ' Valor da setting vNome na lista de CarregarListSettings; "" quando não existe.
    Public Function LerListSettings(vLista As ArrayList, vNome As String) As String
        Dim vLinha As String
        Dim vPos As Integer

        For Each vLinha In vLista
            vPos = vLinha.IndexOf(vbTab)
            If UCase(vLinha.Substring(0, vPos)) = UCase(vNome) Then
                Return vLinha.Substring(vPos + 1)
            End If
        Next
        Return ""
    End Function

    ' Grava uma linha de resultados (id_query, centro, resultado, ordem) na base aberta.
    Public Function InsertMYSQL(vResultado As String, vCentro As Object, vIdQuery As Integer, vOrdem As Long) As Boolean
        Dim vCommand As MySqlCommand
        Try
            vCommand = New MySqlCommand("insert into resultados (id_query, centro, resultado, ordem) values (@id_query, @centro, @resultado, @ordem)", GlobaisMySQL.cConexao)
            vCommand.Parameters.AddWithValue("@id_query", vIdQuery)
            vCommand.Parameters.AddWithValue("@centro", vCentro)
            vCommand.Parameters.AddWithValue("@resultado", vResultado)
            vCommand.Parameters.AddWithValue("@ordem", vOrdem)
            vCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' Executa o comando na base aberta; devolve os registos afetados.
    Public Function UpdateMYSQL(vSQL As String) As Integer
        Dim vCommand As MySqlCommand
        Try
            vCommand = New MySqlCommand(vSQL, GlobaisMySQL.cConexao)
            Return vCommand.ExecuteNonQuery()
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function InsertMYSQLgenerico(vSQL As String) As Integer
        Return UpdateMYSQL(vSQL)
    End Function

    Public Function DeleteRegistos(vSQL As String) As Boolean
        Dim vCommand As MySqlCommand
        Try
            vCommand = New MySqlCommand(vSQL, GlobaisMySQL.cConexao)
            vCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' Executa todos os comandos numa só transação: ou ficam todos ou nenhum. Abre (e volta a
    ' fechar) a base da instalação quando a ligação está fechada.
    Public Function ExecutarTransactionMYSQL(vLista As ArrayList) As Boolean
        Dim vAbriu As Boolean = False
        Dim vTransacao As MySqlTransaction = Nothing
        Dim vCommand As MySqlCommand
        Dim vSQL As String

        ExecutarTransactionMYSQL = False
        Try
            If Not MySQLAberto() Then
                If AbrirMYSQL(2) = False Then Return False
                vAbriu = True
            End If

            vTransacao = GlobaisMySQL.cConexao.BeginTransaction()
            vCommand = New MySqlCommand("", GlobaisMySQL.cConexao, vTransacao)
            For Each vSQL In vLista
                vCommand.CommandText = vSQL
                vCommand.ExecuteNonQuery()
            Next
            vTransacao.Commit()
            ExecutarTransactionMYSQL = True
        Catch ex As Exception
            Try
                If Not vTransacao Is Nothing Then vTransacao.Rollback()
            Catch
            End Try
        End Try

        If vAbriu Then FecharMYSQL()
    End Function

    ' Primeiro valor do resultado como texto ("" sem resultado).
    Public Function VerificarElemento(vSQL As String) As String
        Dim vCommand As MySqlCommand
        Try
            vCommand = New MySqlCommand(vSQL, GlobaisMySQL.cConexao)
            Return "" & vCommand.ExecuteScalar
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Module
