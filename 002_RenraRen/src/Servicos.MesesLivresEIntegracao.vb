Imports System.Data.OleDb

Partial Module Servicos

    Partial Public Class Service36

#Region "Getvwhere"

        ''' <summary>
        ''' Returns an SQL fragment chosen by vQue. An unknown key returns an empty string. The
        ''' Relacoes and FiltrosWhere texts are JOIN clauses and a WHERE body without its keyword,
        ''' so the caller places them inside a larger statement.
        ''' </summary>
        Private Shared Function GetStringSQL(ByVal vQue)

            Dim vSQL As String = ""

            Select Case vQue

                ' Because FiltrosWhere also requires T_Justificacoes.MesLivre=1, a payment with no
                ' matching justification row is excluded whenever both fragments are used
                ' together, despite the outer join.
                Case Is = "Relacoes"
                    vSQL &= "INNER JOIN Modalidades On Pagamentos_Totais.Modalidade = Modalidades.Codigo "
                    vSQL &= "LEFT OUTER JOIN T_justificacoes On Pagamentos_Totais.Id_Justificacao =  T_Justificacoes.Id_Justificacao "
                    vSQL &= "INNER JOIN Atletas On Pagamentos_Totais.Cliente = Atletas.Codigo "
                    vSQL &= "INNER JOIN Perfil On Atletas.CodPerfil = Perfil.Cod_Perfil "
                Case Is = "FiltrosWhere"
                    vSQL &= "Perfil.NaoEstatistica = 0 "
                    vSQL &= "And Atletas.CentroLocal = " & pCentroLocal
                    vSQL &= "And Atletas.Codigo > 0 "
                    vSQL &= "And Pagamentos_Totais.eliminado=0 "
                    vSQL &= "And "
                    vSQL &= "("
                    ' Keeps P payments only when NCtotalE is 0, keeps every K payment, and keeps F
                    ' payments only when their justification has MesLivreAtivo=1.
                    vSQL &= "(estado='P' and NCtotalE=0) or (estado='K') or (estado='F' AND T_Justificacoes.MesLivreAtivo=1)"
                    vSQL &= ") "
                    vSQL &= "And modalidades.registoinout = 1 "
                    vSQL &= "And T_Justificacoes.MesLivre=1 "
                Case Is = "Perfis"
                    vSQL &= "select nome, naoestatistica from perfil where cliente=1 and cod_perfil > 0 and eliminado=0 order by naoestatistica, nome"
                Case Is = "MesesLivres"
                    vSQL &= "select descricao, MesLivreAtivo from T_Justificacoes where MesLivre=1 and Eliminado=0 order by MesLivreAtivo desc"
                ' Declares the first day of each month from January to June, then opens a derived
                ' table and stops after its select list. The FROM, the grouping by client and the
                ' closing parenthesis must follow this text.
                Case Is = "PrimeiroSemestre"

                    ' Style 105 reads dd-mm-yyyy, so @anoanalise must already exist as a year
                    ' string; for year Y this gives the first of January of Y.
                    vSQL &= "declare @Janeiro as date = convert(date, '01-01-' + @anoanalise, 105);"

                    vSQL &= "declare @Fevereiro As Date = Convert(date, '01-02-' + @anoanalise, 105);"

                    vSQL &= "declare @Marco as date = convert(date, '01-03-' + @anoanalise, 105);"

                    vSQL &= "declare @Abril as date = convert(date, '01-04-' + @anoanalise, 105);"

                    vSQL &= "declare @Maio as date = convert(date, '01-05-' + @anoanalise, 105);"

                    vSQL &= "declare @Junho as date = convert(date, '01-06-' + @anoanalise, 105);"

                    vSQL &= "SELECT "
                    vSQL &= "SUM(Janeiro) As Janeiro, SUM(Fevereiro) As Fevereiro, SUM(Marco) As Marco, SUM(Abril) As Abril, SUM(Maio) As Maio, SUM(Junho) As Junho "
                    vSQL &= "FROM "
                    vSQL &= "("
                    vSQL &= "Select pagamentos_totais.cliente, "
                    ' A month counts when its first day falls between the first of data1's month
                    ' and one month before Data2. Example: data1 mid-March and Data2 on the first
                    ' of June give the range March 1 to May 1, so March, April and May count.
                    ' COUNT(DISTINCT ... THEN 1) is 0 or 1 per group, so the outer SUM counts
                    ' clients rather than payments.
                    vSQL &= "count(distinct CASE WHEN @Janeiro BETWEEN DATEADD(month, DATEDIFF(month, 0,  data1), 0) And DATEADD(month, -1, Data2) then 1 end) as Janeiro, "
                    vSQL &= "count(distinct CASE WHEN @Fevereiro BETWEEN DATEADD(month, DATEDIFF(month, 0,  data1), 0) And DATEADD(month, -1, Data2) then 1 end) as Fevereiro, "
                    vSQL &= "count(distinct CASE WHEN @Marco BETWEEN DATEADD(month, DATEDIFF(month, 0, data1),  0) And DATEADD(month, -1, Data2) then 1 end) as Marco, "
                    vSQL &= "count(distinct CASE WHEN @Abril BETWEEN DATEADD(month, DATEDIFF(month, 0, data1),  0) And DATEADD(month, -1, Data2) then 1 end) as Abril, "
                    vSQL &= "count(distinct CASE WHEN @Maio BETWEEN DATEADD(month, DATEDIFF(month, 0, data1),  0) And DATEADD(month, -1, Data2) then 1 end) as Maio, "
                    vSQL &= "count(distinct CASE WHEN @Junho BETWEEN DATEADD(month, DATEDIFF(month, 0, data1),  0) And DATEADD(month, -1, Data2) then 1 end) as Junho "

                ' Same construction as PrimeiroSemestre for July to December, using the same
                ' window rule per month.
                Case Is = "SegundoSemestre"

                    vSQL &= "declare @Julho as date = convert(date, '01-07-' + @anoanalise, 105);"

                    vSQL &= "declare @Agosto as date = convert(date, '01-08-' + @anoanalise, 105);"

                    vSQL &= "declare @Setembro as date = convert(date, '01-09-' + @anoanalise, 105);"

                    vSQL &= "declare @Outubro as date = convert(date, '01-10-' + @anoanalise, 105);"

                    vSQL &= "declare @Novembro as date = convert(date, '01-11-' + @anoanalise, 105);"

                    vSQL &= "declare @Dezembro as date = convert(date, '01-12-' + @anoanalise, 105);"

                    vSQL &= "SELECT "
                    vSQL &= "SUM(Julho) As Julho, SUM(Agosto) As Agosto, SUM(Setembro) As Setembro,  SUM(Outubro) As Outubro, SUM(Novembro) As Novembro, SUM(Dezembro) As Dezembro "
                    vSQL &= "FROM "
                    vSQL &= "("
                    vSQL &= "Select pagamentos_totais.cliente, "

                    vSQL &= "count(distinct CASE WHEN @Julho BETWEEN DATEADD(month, DATEDIFF(month, 0, data1),  0) And DATEADD(month, -1, Data2) then 1 end) as Julho, "
                    vSQL &= "count(distinct CASE WHEN @Agosto BETWEEN DATEADD(month, DATEDIFF(month, 0, data1),  0) And DATEADD(month, -1, Data2) then 1 end) as Agosto, "
                    vSQL &= "count(distinct CASE WHEN @Setembro BETWEEN DATEADD(month, DATEDIFF(month, 0,  data1), 0) And DATEADD(month, -1, Data2) then 1 end) as Setembro, "
                    vSQL &= "count(distinct CASE WHEN @Outubro BETWEEN DATEADD(month, DATEDIFF(month, 0,  data1), 0) And DATEADD(month, -1, Data2) then 1 end) as Outubro, "
                    vSQL &= "count(distinct CASE WHEN @Novembro BETWEEN DATEADD(month, DATEDIFF(month, 0,  data1), 0) And DATEADD(month, -1, Data2) then 1 end) as Novembro, "
                    vSQL &= "count(distinct CASE WHEN @Dezembro BETWEEN DATEADD(month, DATEDIFF(month, 0,  data1), 0) And DATEADD(month, -1, Data2) then 1 end) as Dezembro "

            End Select

            Return vSQL

        End Function

#End Region


    End Class

    Partial Public Class Service34
#Region "Integrar tabelas do SQL para o Mysql"
        ''' <summary>
        ''' Integração do Sql para Myssql
        ''' </summary>
        Public Shared Function IntegrarClientes(ByVal idService) As Boolean
            ' Opens the MySQL side first and returns False at once if it cannot. It then copies
            ' the atletas table into clientes.
            Try
                Dim vTabelaSQL As String = ""
                Dim vTabelaMysql As String = ""
                If mySQLBD.AbrirMYSQL(2, "") = False Then Return False
                vTabelaSQL = "atletas"
                vTabelaMysql = "clientes"
                Dim vIntegrou As Boolean = IntegrarTabela(vTabelaSQL, vTabelaMysql)

                ' The MySQL connection is closed before the result is checked, so it is also
                ' closed when the integration reports failure.
                mySQLBD.FecharMYSQL()
                If vIntegrou = False Then Return False
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        ''' Reads pending rows (sincDB=0) from the SQL side and, for each one, counts matching MySQL
        ''' rows to choose between INSERT and UPDATE. A row is flagged SincDB=1 only when MySQL
        ''' reports affected rows, so a failed row stays pending and is read again on a later call.
        ''' </summary>
        Private Shared Function IntegrarTabela(ByVal vTabelaSQL, ByVal vTabelaMySQL)
            Dim vSQL As String

            Dim vCampoI As Integer, vRegs As Integer
            Dim vArray As New ArrayList
            Dim vBooleano As Boolean = True
            Dim vResult As String
            Dim vCommand As New OleDbCommand("", vConexao)
            ' The SincDB update runs through the shared vConexao, not through the connection
            ' opened below for reading.
            Dim vCommand1 As New OleDbCommand("", vConexao)
            Dim vVarWhere As New ArrayList


            Dim vCampoIDMysql As String = ""
            Dim vWhere As String = ""
            Dim vArrayCampos As New ArrayList

            '1º passo obter os valores a serem transferidos.

            vSQL = ""
            ' Each call moves at most five pending rows of the local centre, taken in horasinc
            ' order. Any further pending rows wait for later calls.
            vSQL &= " select top 5 * from " & vTabelaSQL
            vSQL &= " where sincDB=0 and centro=" & pCentroLocal
            vSQL &= " order by horasinc"

            Dim vMyConnection As OleDbConnection
            Dim vSelectCmd As OleDbDataAdapter
            Dim vDataSet As New DataSet

            ' The read uses its own connection, and Fill loads every selected row into the DataSet
            ' before the loop starts. The updates made during the loop therefore do not disturb
            ' the rows being read.
            vMyConnection = New OleDbConnection(vPathConexao)

            Try
                vMyConnection.Open()

                vSelectCmd = New OleDbDataAdapter(vSQL, vMyConnection)
                vSelectCmd.Fill(vDataSet)
                For vCampoI = 0 To vDataSet.Tables(0).Rows.Count - 1
                    vArray = GetArrayCampo(vDataSet, vCampoI, vTabelaSQL)
                    vVarWhere = GetVwhereMySQL(vDataSet, vCampoI, vTabelaSQL)
                    ' Element 0 is the condition that identifies the row on the SQL side and is
                    ' used to flag it. Element 1 is the condition used against the MySQL table.
                    vCampoIDMysql = vVarWhere(0).ToString

                    vWhere = vVarWhere(1).ToString
                    vRegs = 0
                    ' The count comes back as text. Only the exact value "0" leads to an insert;
                    ' any other result goes to the update branch.
                    vResult = mySQLBD.VerificarElemento("select count(*) from " & vTabelaMySQL & " where " & vWhere)
                    Select Case vResult
                        Case Is = "0"
                            vSQL = GetStringInsert(vArray, vTabelaMySQL, "")
                            vRegs = mySQLBD.InsertMYSQLgenerico(vSQL)
                        Case Else
                            vSQL = GetStringUpdate(vArray, vTabelaMySQL, "where " & vWhere)
                            vRegs = mySQLBD.UpdateMYSQL(vSQL)
                    End Select

                    ' A zero result leaves SincDB at 0, so this row stays pending for the next
                    ' run.
                    If vRegs > 0 Then
                        vSQL = "update " & vTabelaSQL & " set SincDB=1 where " & vCampoIDMysql
                        Console.WriteLine(vSQL)
                        vCommand1.CommandText = vSQL
                        vCommand1.ExecuteNonQuery()
                    Else

                    End If
                Next

                vSelectCmd.Dispose()
                vMyConnection.Close()
            Catch ex As Exception
                Console.WriteLine("Não abriu a conexão")
                vMyConnection.Close()
                Return False
            End Try

            Return True
        End Function

        Private Shared Function GetArrayCampos(ByVal vDataSet, ByVal i, ByVal vTabela) As ArrayList
            Dim vArray As New ArrayList
            Select Case vTabela
                Case Is = "atletas"
                    Console.WriteLine("")
            End Select

            Return vArray
        End Function


#End Region
    End Class


End Module
