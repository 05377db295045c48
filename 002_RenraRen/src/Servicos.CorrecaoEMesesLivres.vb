' Maintenance and statistics helpers for one local centre, identified by pCentroLocal, all working
' through the shared OleDb connection vConexao. Correcao marks surplus duplicate 'Abertura de
' ficha - Cliente' status rows as eliminated. GetQuery returns the text of one of five
' centre-filtered reporting queries, chosen by number. EstatisticaMesesLivres reads monthly counts
' of clients with free-month payments plus two lookup lists from the OleDb source. It queues every
' delete and insert for the MySQL resultados table in one list and hands that list to
' ExecutarTransactionMYSQL in a single call, with the delete for each id_query placed ahead of its
' inserts.
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Windows.Forms.Design
Imports DocumentFormat.OpenXml.Drawing.Diagrams
Imports MySql.Data.MySqlClient
Imports Newtonsoft.Json

Partial Module Servicos
    Partial Public Class Service1
        ''' <summary>
        ''' Finds clients with more than one live 'Abertura de ficha - Cliente' row in
        ''' HistoricoStatus and marks one of those rows as eliminated. Only one row per client is
        ''' removed per call, so a client with three such rows still has two afterwards and is found
        ''' again on the next call. It returns True whenever it finishes without an exception, and
        ''' nothing in it returns False.
        ''' </summary>
        Public Shared Function Correcao() As Boolean
            Dim myreader As OleDbDataReader
            Dim mycmd As New OleDbCommand
            Dim mycmdUpdate As New OleDbCommand
            Dim strSQL As String

            mycmd.Connection = vConexao
            mycmdUpdate.Connection = vConexao

            Dim idhitoricostatus As Long

            strSQL = ""
            ' Grouping by codcliente and motivo with count(*)>1 yields each affected client
            ' exactly once, however many duplicate opening rows it has.
            strSQL = strSQL & " select codcliente from HistoricoStatus" & _
                        " where eliminado=0" & _
                        " and motivo='Abertura de ficha - Cliente'" & _
                        " group by codcliente, motivo" & _
                        " having count(*)>1"
            mycmd.CommandText = strSQL
            myreader = mycmd.ExecuteReader
            While myreader.Read
                ' ExecuteScalar takes only the first row. With ascending contaativo that is the
                ' row with the lowest value, and NULLs sort first in SQL Server. That row is the
                ' one eliminated and the others stay.
                mycmdUpdate.CommandText = "select id_historicostatus from historicostatus where eliminado=0 and motivo='Abertura de ficha - Cliente' and codcliente=" & myreader("codcliente") & " order by contaativo"
                idhitoricostatus = mycmdUpdate.ExecuteScalar
                mycmdUpdate.CommandText = "update historicostatus set eliminado=1, sinc=0, centro=" & pCentroLocal & ", horasinc=getdate() where id_historicostatus=" & idhitoricostatus
                mycmdUpdate.ExecuteNonQuery()

            End While
            myreader.Close()

            Correcao = True
        End Function

        ''' <summary>
        ''' Returns the SQL text for report number vQuery, and every variant is filtered by
        ''' pCentroLocal. vQuery is untyped, so it is compared with the integer cases after
        ''' conversion. Any number other than 1 to 5 yields an empty string, which leaves the caller
        ''' no query to run.
        ''' </summary>
        Public Shared Function GetQuery(vQuery) As String
            Dim res As String
            res = ""

            Select Case vQuery
                Case 1
                    res = ""
                    ' Cases 1 and 2 differ only in the first letter of productgroup, 'M' versus
                    ' 'S'. Lines with debito=1 are subtracted rather than added. A month with 100
                    ' invoiced and a debit line of 30 therefore sums to 70, both in valor and in
                    ' valorTotSemIVA.
                    res = res & " select year(data) as ano, month(data) as mes, sum(iif(debito=1,-valortot,valortot)) as valor, sum(iif(debito=1,-valortotSemIVA,valortotSemIVA)) as valorTotSemIVA from SAFTQueryInvoice_line"
                    res = res & " where centrolocal=" & pCentroLocal
                    res = res & " and left(productgroup,1)='M'"
                    res = res & " group by year(data), month(data)"
                    res = res & " order by ano, mes"

                Case 2
                    res = ""
                    res = res & " select year(data) as ano, month(data) as mes, sum(iif(debito=1,-valortot,valortot)) as valor, sum(iif(debito=1,-valortotSemIVA,valortotSemIVA)) as valorTotSemIVA from SAFTQueryInvoice_line"
                    res = res & " where centrolocal=" & pCentroLocal
                    res = res & " and left(productgroup,1)='S'"
                    res = res & " group by year(data), month(data)"
                    res = res & " order by ano, mes"

                Case 3
                    res = ""
                    ' Counts, per year and month of DataHora, status rows with contaativo=1 (the
                    ' Pos columns) and with containativo=1 (the Neg columns), broken down by sex
                    ' and by age band. COUNT over a CASE without ELSE skips the NULLs, so each
                    ' column counts only matching rows. A client with several rows in a month is
                    ' counted once per row.
                    res = res & " SELECT YEAR(dbo.HistoricoStatus.DataHora) AS ano, MONTH(dbo.HistoricoStatus.DataHora) AS mes,"
                    res = res & " COUNT(CASE WHEN contaativo = 1 THEN codcliente END) AS positivos, "
                    res = res & " COUNT(CASE WHEN containativo = 1 THEN codcliente END) AS negativos,"
                    res = res & " COUNT(CASE WHEN contaativo = 1 and Atletas.Sexo='M' THEN codcliente END) AS MasculinoPos, "
                    res = res & " COUNT(CASE WHEN containativo = 1 and Atletas.Sexo='M' THEN codcliente END) AS MasculinoNeg, "
                    res = res & " COUNT(CASE WHEN contaativo = 1 and Atletas.Sexo='F' THEN codcliente END) AS FemininoPos, "
                    res = res & " COUNT(CASE WHEN containativo = 1 and Atletas.Sexo='F' THEN codcliente END) AS FemininoNeg, "
                    res = res & " COUNT(CASE WHEN contaativo = 1 and "
                    ' Age at DataHora is the year difference minus one when the birthday, moved
                    ' into DataHora's year, falls after DataHora. Take a client born in June with
                    ' a status row in March of the year they turn 20. DATEDIFF gives 20, the
                    ' shifted birthday lies after DataHora, and the age is 19, which lands in the
                    ' 16 to 20 band.
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END < 16 "
                    res = res & " THEN CodCliente END) AS IdadeMenos16Pos,"
                    res = res & " COUNT(CASE WHEN containativo = 1 and "
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END < 16 "
                    res = res & " THEN CodCliente END) AS IdadeMenos16Neg,"
                    res = res & " COUNT(CASE WHEN contaativo = 1 and "
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    ' The bands are under 16, 16 to 20, then tens from 21 to 30 up to 61 to 70,
                    ' then over 70. The Idade1621 aliases cover ages 16 to 20.
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END BETWEEN 16 AND 20 "
                    res = res & " THEN CodCliente END) AS Idade1621Pos,"
                    res = res & " COUNT(CASE WHEN containativo = 1 and "
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END BETWEEN 16 AND 20 "
                    res = res & " THEN CodCliente END) AS Idade1621Neg,"
                    res = res & " COUNT(CASE WHEN contaativo = 1 and "
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END BETWEEN 21 AND 30 "
                    res = res & " THEN CodCliente END) AS Idade2130Pos,"
                    res = res & " COUNT(CASE WHEN containativo = 1 and "
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END BETWEEN 21 AND 30 "
                    res = res & " THEN CodCliente END) AS Idade2130Neg,"
                    res = res & " COUNT(CASE WHEN contaativo = 1 and "
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END BETWEEN 31 AND 40 "
                    res = res & " THEN CodCliente END) AS Idade3140Pos,"
                    res = res & " COUNT(CASE WHEN containativo = 1 and "
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END BETWEEN 31 AND 40 "
                    res = res & " THEN CodCliente END) AS Idade3140Neg,"
                    res = res & " COUNT(CASE WHEN contaativo = 1 and "
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END  BETWEEN 41 AND 50 "
                    res = res & " THEN CodCliente END) AS Idade4150Pos,"
                    res = res & " COUNT(CASE WHEN containativo = 1 and "
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END  BETWEEN 41 AND 50 "
                    res = res & " THEN CodCliente END) AS Idade4150Neg,"
                    res = res & " COUNT(CASE WHEN contaativo = 1 and "
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END  BETWEEN 51 AND 60 "
                    res = res & " THEN CodCliente END) AS Idade5160Pos,"
                    res = res & " COUNT(CASE WHEN containativo = 1 and "
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END  BETWEEN 51 AND 60 "
                    res = res & " THEN CodCliente END) AS Idade5160Neg,"
                    res = res & " COUNT(CASE WHEN contaativo = 1 and "
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END BETWEEN 61 AND 70 "
                    res = res & " THEN CodCliente END) AS Idade6170Pos,"
                    res = res & " COUNT(CASE WHEN containativo = 1 and "
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END BETWEEN 61 AND 70 "
                    res = res & " THEN CodCliente END) AS Idade6170Neg,"
                    res = res & " COUNT(CASE WHEN contaativo = 1 and "
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END > 70 "
                    res = res & " THEN CodCliente END) AS IdadeMais70Pos,"
                    res = res & " COUNT(CASE WHEN containativo = 1 and "
                    res = res & " DATEDIFF(yy, dbo.Atletas.Nascimento, dbo.HistoricoStatus.DataHora) - CASE WHEN dateadd(yy, datediff(yy, dbo.Atletas.nascimento, "
                    res = res & " dbo.HistoricoStatus.DataHora), dbo.Atletas.nascimento) > dbo.HistoricoStatus.DataHora THEN 1 ELSE 0 END > 70 "
                    res = res & " THEN CodCliente END) AS IdadeMais70Neg"
                    res = res & " FROM dbo.HistoricoStatus "
                    res = res & " INNER JOIN dbo.Atletas ON dbo.HistoricoStatus.CodCliente = dbo.Atletas.Codigo "
                    res = res & " INNER JOIN dbo.Perfil ON dbo.Atletas.CodPerfil = dbo.Perfil.Cod_Perfil"
                    ' Rows with a NULL ContaAtivo and eliminated rows are left out. So are
                    ' athletes whose profile has NaoEstatistica set, and only athletes of the
                    ' local centre are counted.
                    res = res & " WHERE (dbo.HistoricoStatus.ContaAtivo IS NOT NULL) AND (dbo.HistoricoStatus.Eliminado = 0) AND (dbo.Perfil.NaoEstatistica = 0)"
                    res = res & " AND dbo.Atletas.CentroLocal=" & pCentroLocal
                    res = res & " GROUP BY YEAR(dbo.HistoricoStatus.DataHora), MONTH(dbo.HistoricoStatus.DataHora)"
                    res = res & " ORDER BY ano, mes"
                Case 4
                    res = ""
                    ' Case 4 counts current athletes per sex: not eliminated, NumCliente above 0,
                    ' a status with ContaComoAtivo=1 and a profile not excluded from statistics.
                    ' It reads the present state of Atletas rather than the history, so it has no
                    ' month grouping.
                    res = res & " Select COUNT(*) As TotalSexo, Atletas.Sexo "
                    res = res & " FROM Atletas INNER JOIN "
                    res = res & " Perfil On Atletas.CodPerfil = Perfil.Cod_Perfil INNER JOIN "
                    res = res & " Status On Atletas.ID_Status = Status.ID_Status "
                    res = res & " WHERE (Perfil.NaoEstatistica = 0) And (Atletas.Eliminado = 0) And (Atletas.NumCliente > 0) And (Status.ContaComoAtivo = 1) "
                    res = res & " And Atletas.CentroLocal=" & pCentroLocal
                    res = res & " GROUP BY Atletas.Sexo"

                Case 5
                    res = ""
                    ' Case 5 uses the same filter as case 4 but buckets athletes by age today,
                    ' computed as days since birth divided by the constant and floored. Total
                    ' counts every matching athlete, including those with no nascimento, who fall
                    ' into no band. The bands can therefore add up to less than Total.
                    res = res & " Select COUNT(Case When FLOOR(DATEDIFF(DAY, nascimento, getdate()) / 365.23076923074) BETWEEN 0 And 15 Then 1 End) As Total0015,"
                    res = res & " COUNT(Case When FLOOR(DATEDIFF(DAY, nascimento, getdate()) / 365.23076923074) BETWEEN 16 And 20 Then 1 End) As Total1620,"
                    res = res & " COUNT(Case When FLOOR(DATEDIFF(DAY, nascimento, getdate()) / 365.23076923074) BETWEEN 21 And 30 Then 1 End) As Total2130,"
                    res = res & " COUNT(Case When FLOOR(DATEDIFF(DAY, nascimento, getdate()) / 365.23076923074) BETWEEN 31 And 40 Then 1 End) As Total3140,"
                    res = res & " COUNT(Case When FLOOR(DATEDIFF(DAY, nascimento, getdate()) / 365.23076923074) BETWEEN 41 And 50 Then 1 End) As Total4150,"
                    res = res & " COUNT(Case When FLOOR(DATEDIFF(DAY, nascimento, getdate()) / 365.23076923074) BETWEEN 51 And 60 Then 1 End) As Total5160,"
                    res = res & " COUNT(Case When FLOOR(DATEDIFF(DAY, nascimento, getdate()) / 365.23076923074) BETWEEN 61 And 70 Then 1 End) As Total6170,"
                    res = res & " COUNT(Case When FLOOR(DATEDIFF(DAY, nascimento, getdate()) / 365.23076923074) BETWEEN 71 And 200 Then 1 End) As Total7100,"
                    res = res & " COUNT(*) As Total"
                    res = res & " FROM Atletas INNER JOIN"
                    res = res & " Perfil On Atletas.CodPerfil = Perfil.Cod_Perfil INNER JOIN"
                    res = res & " Status On Atletas.ID_Status = Status.ID_Status"
                    res = res & " WHERE (Perfil.NaoEstatistica = 0) And (Atletas.Eliminado = 0) And (Atletas.NumCliente > 0) And (Status.ContaComoAtivo = 1)"
                    res = res & " And Atletas.CentroLocal=" & pCentroLocal

                Case Else
                    res = ""

            End Select
            Return res
        End Function

    End Class

    Partial Public Class Service36
        ''' <summary>
        ''' Builds the free-month statistics and two lookup lists for the local centre and stores
        ''' them in the MySQL resultados table under id_query 10, 11 and 12. Every statement is only
        ''' collected in Arraymy while reading from vConexao, and nothing is written until the end.
        ''' The method returns False when the MySQL connection cannot be opened, and otherwise
        ''' whatever ExecutarTransactionMYSQL returns.
        ''' </summary>
        Public Shared Function EstatisticaMesesLivres(idService)
            Dim result As Boolean
            Dim strSQL As String
            strSQL = ""
            Dim myreader As OleDbDataReader
            Dim mycmd As New OleDbCommand
            mycmd.Connection = vConexao
            ' vTotalAnoAnterior is indexed by month 1 to 12. It holds the previous year's count for
            ' the same month and stays 0 throughout the first year.
            Dim vTotalAnoAnterior(13) As Integer

            strSQL = strSQL & "select top 1 data from recibos where CentroLocal=" & pCentroLocal & " and numero>0 order by data"
            mycmd.CommandText = strSQL
            ' The start year is taken from the oldest receipt of this centre with numero>0, or is
            ' the current year while the centre has none.
            Dim vPrimeira As Object = mycmd.ExecuteScalar
            Dim primeiraDATA As Date = If(IsDate(vPrimeira), vPrimeira, Now)
            Dim ano As Integer = Year(primeiraDATA)
            Dim strsqlMySql As String
            Dim lista As String
            Dim Arraymy As New ArrayList()
            Dim ordem As Integer = 0
            Dim idQuery As Integer = 10
            ' Each id_query block starts with a delete of that centre's old rows, queued before
            ' its inserts. Running the list in order therefore replaces the previous results
            ' instead of adding to them.
            strSQL = "delete from resultados where centro=" & pCentroLocal & " and id_query=" & idQuery
            Arraymy.Add(strSQL)
            Dim mesNome, mesExtenso As String

            For x As Integer = 1 To 12
                vTotalAnoAnterior(x) = 0
            Next

            ' The loop reuses ano as its counter and covers every month of every year from the
            ' start year through the current one. This includes months of the current year that
            ' have not ended yet. A start year two years before the current one gives 36 rows.
            For ano = ano To Year(Now)
                For i = 1 To 12
                    strSQL = ""
                    ' Year and month are passed as varchar variables and joined into a dd-mm-yyyy
                    ' string read with style 105. For month 2 the start is '01-2-' plus the year,
                    ' and @FimMes is one month later minus a day, which is the last day of
                    ' February in leap and normal years alike.
                    strSQL = strSQL & " Declare @anoanalise as varchar(4)='" & ano & "';"
                    strSQL = strSQL & " Declare @mesanalise as varchar(2)='" & i & "';"
                    strSQL = strSQL & " Declare @InicioMes as date = convert(datetime,'01-' + @mesanalise +   '-' + @anoanalise, 105);"
                    strSQL = strSQL & " Declare @FimMes As Date = DateAdd(Day, -1, DateAdd(Month, 1, @InicioMes));"
                    ' The inner query groups by client, so the outer COUNT gives the number of
                    ' distinct clients, not of payments.
                    strSQL = strSQL & " select count(*) from ("
                    strSQL = strSQL & " select pagamentos_totais.cliente From pagamentos_totais INNER JOIN Modalidades On Pagamentos_Totais.Modalidade = Modalidades.Codigo LEFT OUTER JOIN T_justificacoes On Pagamentos_Totais.Id_Justificacao =  T_Justificacoes.Id_Justificacao INNER JOIN Atletas On Pagamentos_Totais.Cliente = Atletas.Codigo INNER JOIN Perfil On Atletas.CodPerfil = Perfil.Cod_Perfil"
                    strSQL = strSQL & " WHERE Perfil.NaoEstatistica = 0 And Atletas.CentroLocal = " & pCentroLocal & " And Atletas.Codigo > 0"
                    strSQL = strSQL & " And Pagamentos_Totais.eliminado = 0 and"
                    strSQL = strSQL & " ("
                    ' A payment qualifies when its estado is 'P' with NCtotalE=0, or 'K', or 'F'
                    ' with a justification that has MesLivreAtivo=1.
                    strSQL = strSQL & " (estado ='P' and NCtotalE=0) Or (estado='K') or (estado='F' AND T_Justificacoes.MesLivreAtivo=1)"
                    strSQL = strSQL & " ) "
                    ' The test T_Justificacoes.MesLivre=1 rejects rows where the LEFT OUTER JOIN
                    ' found no justification, because the column is NULL there. In effect only
                    ' payments with a free-month justification are counted.
                    strSQL = strSQL & " and modalidades.registoinout = 1 And T_Justificacoes.MesLivre=1 and"
                    strSQL = strSQL & " ("
                    ' A payment falls in the month when data1 lies inside it, or when it starts
                    ' before the month and data2 is after the month's last day. A payment that
                    ' starts earlier and ends within the month is not counted.
                    strSQL = strSQL & " (data1 >= @InicioMes And data1 <= @FimMes)"
                    strSQL = strSQL & " Or"
                    strSQL = strSQL & " (data1 < @InicioMes And data2 > @FimMes)"
                    strSQL = strSQL & " )"
                    strSQL = strSQL & " GROUP BY pagamentos_totais.cliente"
                    strSQL = strSQL & ") As myQuery;"
                    mycmd.CommandText = strSQL
                    ' ExecuteScalar returns the count as an object, converted implicitly to
                    ' Integer. A month with no qualifying clients gives 0.
                    Dim vTotalMes As Integer = mycmd.ExecuteScalar

                    ' mesNome and mesExtenso come from the same call with the same arguments, so
                    ' both fields of the row hold the same text.
                    mesNome = GetMesExtenso(i, 2)
                    mesExtenso = GetMesExtenso(i, 2)

                    ' resultado is one comma-separated string holding seven fields. They are the
                    ' timestamp, year, month number, month name, this month's count, the month
                    ' name again and the count for the same month a year earlier. Now is turned
                    ' into text in the current culture's format.
                    lista = Now & "," & ano & "," & i & "," & mesNome & "," & vTotalMes & "," & mesExtenso & "," & vTotalAnoAnterior(i)
                    ' ordem starts at 0 and is incremented before use, so the rows are numbered
                    ' from 1 in chronological order across all years.
                    ordem = ordem + 1
                    strsqlMySql = "insert into resultados (id_query, centro, resultado, ordem) values (" & idQuery & ", " & pCentroLocal & ", '" & lista & "', " & ordem & ")"
                    Arraymy.Add(strsqlMySql)

                    ' vTotalAnoAnterior is updated only after the row is built. The row therefore
                    ' carries last year's value, and this year's value moves on to the same month of
                    ' the next year.
                    vTotalAnoAnterior(i) = vTotalMes
                Next
            Next

            ' Blocks 11 and 12 start ordem at 1 and increment it after each insert, so their rows
            ' are also numbered from 1.
            idQuery = 11
            ordem = 1
            strSQL = "delete from resultados where centro=" & pCentroLocal & " and id_query=" & idQuery
            Arraymy.Add(strSQL)
            ' The result set of GetStringSQL("Perfis") must include nome and naoestatistica
            ' columns. Each profile becomes 'name,1' or 'name,0' according to that flag.
            strSQL = GetStringSQL("Perfis")
            mycmd.CommandText = strSQL
            myreader = mycmd.ExecuteReader()
            While myreader.Read
                If myreader("naoestatistica") = True Then
                    lista = myreader("nome") & "," & "1"
                Else
                    lista = myreader("nome") & "," & "0"
                End If
                ' Names come from the database and may contain quotes, so the string is escaped
                ' with MySqlHelper.EscapeString before it goes inside the quoted literal.
                strsqlMySql = "insert into resultados (id_query, centro, resultado, ordem) values (" & idQuery & ", " & pCentroLocal & ", '" & MySqlHelper.EscapeString(lista) & "', " & ordem & ")"
                Arraymy.Add(strsqlMySql)
                ordem = ordem + 1
            End While
            myreader.Close()

            idQuery = 12
            ordem = 1
            strSQL = "delete from resultados where centro=" & pCentroLocal & " and id_query=" & idQuery
            Arraymy.Add(strSQL)
            ' Same pattern for the free-month justifications: each row becomes descricao followed
            ' by 1 or 0 from MesLivreAtivo.
            strSQL = GetStringSQL("MesesLivres")
            mycmd.CommandText = strSQL
            myreader = mycmd.ExecuteReader()
            While myreader.Read
                If myreader("MesLivreAtivo") = True Then
                    lista = myreader("descricao") & "," & "1"
                Else
                    lista = myreader("descricao") & "," & "0"
                End If
                strsqlMySql = "insert into resultados (id_query, centro, resultado, ordem) values (" & idQuery & ", " & pCentroLocal & ", '" & MySqlHelper.EscapeString(lista) & "', " & ordem & ")"
                Arraymy.Add(strsqlMySql)
                ordem = ordem + 1
            End While
            myreader.Close()

            ' The MySQL connection is opened only after all OleDb reading is done. The whole list,
            ' holding the deletes and inserts for all three id_query values, is passed in one
            ' call. If the connection cannot be opened, nothing is written and the method returns
            ' False.
            If AbrirMYSQL(2, "") Then
                result = ExecutarTransactionMYSQL(Arraymy)
                FecharMYSQL()
            Else
                result = False
            End If

            Return result

        End Function


    End Class

End Module
