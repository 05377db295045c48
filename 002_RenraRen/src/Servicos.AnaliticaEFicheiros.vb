' Exports gym data read through the SQL Server connection vConexao. Two routines recompute monthly
' statistics and insert them row by row into an analytics database opened with AbrirMYSQL. One
' makes sure a billing-title view exists, and three write text or XML files that are then sent
' with TransferirParaFTP. Exporters read their settings through CarregarListSettings and
' LerListSettings, and file names and transfer settings pass through DesEncripta first. Analytics
' routines delete their earlier result rows for pCentroLocal and their query id before inserting,
' so a run replaces rather than appends, and file exporters close their StreamWriter before the
' transfer so the file is complete on disk.
Imports System.Data.SqlClient
Imports System.IO
Imports diCrSysPKINet.diServer

Partial Module Servicos

    ''' <summary>
    ''' Rebuilds query 9 in the analytics results: for each year, month and class, the bookings, the
    ''' distinct clients and the average bookings per client. Only bookings that are not deleted or
    ''' cancelled count, from non-deleted clients whose profile is counted in statistics. Returns
    ''' False when the analytics database can't be opened or anything throws; otherwise it returns
    ''' whether every insert succeeded.
    ''' </summary>
    Public Function Service21(vIdServico) As Object
        Dim sql As String
        Dim rsInt As OleDb.OleDbDataReader
        Dim TotalRegistos As Long
        Dim vStr As String
        Dim vStrAux As String

        'Actualiza Base de Dados Analítica
        Dim lOK = True

        Try

            ' Old query 9 rows for this centre are deleted only after the connection opens, so a
            ' failed open leaves the previous results in place.
            If AbrirMYSQL(2, "") Then
                DeleteRegistos("delete from resultados where centro=" & pCentroLocal & " and (id_query=9)")
            Else
                lOK = False
                Return False
            End If

            Dim cmdInt As OleDb.OleDbCommand

            vStr = ""
            vStrAux = ""
            sql = ""


            ' Grouping also by CodigoAula means two classes sharing a name give separate rows with
            ' the same Nome.
            sql = sql &
        " SELECT YEAR(CCMarcacoes.Data) AS Ano, MONTH(CCMarcacoes.Data) AS Mes, COUNT(*) AS TotalAlunos, COUNT(distinct CCMarcacoes.CodigoCliente) as TotalAlunosDiferentes, CCAulas.Nome" &
        " FROM CCAulas " &
        " INNER JOIN CCMarcacoes ON CCAulas.IDA = CCMarcacoes.CodigoAula" &
        " INNER JOIN Atletas ON CCMarcacoes.CodigoCliente = Atletas.Codigo " &
        " INNER JOIN Perfil ON Atletas.CodPerfil = Perfil.Cod_Perfil" &
        " WHERE (CCMarcacoes.Eliminado = 0) " &
        " AND (CCMarcacoes.Desmarcado = 0) " &
        " AND (CCMarcacoes.CodigoCliente <> 0) " &
        " AND (CCMarcacoes.CodigoAula > 0) " &
        " AND (CCMarcacoes.CentroLocal =" & pCentroLocal & ") " &
        " AND (Perfil.NaoEstatistica = 0)" &
        " AND (atletas.eliminado=0)" &
        " GROUP BY YEAR(CCMarcacoes.Data), MONTH(CCMarcacoes.Data), CCMarcacoes.CodigoAula, CCAulas.Nome" &
        " ORDER BY Ano, Mes, CCAulas.Nome"

            cmdInt = New OleDb.OleDbCommand(sql, vConexao)
            rsInt = cmdInt.ExecuteReader()

            TotalRegistos = 0
            Dim vMedia As Decimal = 0
            Dim vAula As String = ""

            Do While rsInt.Read()
                vStrAux = ""
                vStrAux = rsInt("ano") & "-" & GetMesExtenso(rsInt("mes"), 1)

                ' The divisor can't be zero, because each group holds at least one booking with a
                ' non-zero client code. Example: 45 bookings by 12 clients give 3.75.
                vMedia = Math.Round(rsInt("TotalAlunos") / rsInt("TotalAlunosDiferentes"), 2)
                vAula = RetirarAcentos(rsInt("Nome"))

                vStr = ""

                ' Fields are comma-joined, so any comma decimal separator the current culture puts
                ' in the average is swapped for a dot to keep it one field; the current time is
                ' the last field.
                vStr = rsInt("ano") & "," &
                rsInt("mes") & "," &
                (vStrAux) & "," &
                vAula & "," &
                rsInt("TotalAlunos") & "," &
                rsInt("TotalAlunosDiferentes") & "," &
                Replace(vMedia, ",", ".") & "," &
                Now


                ' The running count 1, 2, 3… goes with each insert; a failed insert makes the
                ' result False but the remaining rows are still inserted.
                TotalRegistos += 1

                If InsertMYSQL(vStr, pCentroLocal, 9, TotalRegistos) = False Then lOK = False
            Loop

            rsInt.Close()

            Threading.Thread.Sleep(5000)
            FecharMYSQL()

            Return lOK

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds query 5: per month from the start of last year, the number of account
    ''' inactivations, the average days since the client's previous active status and the average
    ''' age at inactivation. The PrimeiroMes setting decides from which month rows are inserted.
    ''' </summary>
    Public Function Service3(vIdServico) As Object
        '-- Primeiro Mês
        Dim sql As String

        Dim rsInt As OleDb.OleDbDataReader
        Dim TotalRegistos As Long

        Dim primeirovez As Boolean

        Dim vStr As String

        'carrega a lista com os settings
        Dim ListSettings As ArrayList
        ListSettings = CarregarListSettings(vIdServico)

        Dim PrimeiroMes As String

        Dim lOK = True


        primeirovez = False

        ' An empty setting means every month is inserted; otherwise rows are skipped until the
        ' month matching it.
        PrimeiroMes = LerListSettings(ListSettings, "PrimeiroMes")
        If PrimeiroMes = "" Then
            primeirovez = True
        End If

        'Actualiza Base de Dados Analítica
        If AbrirMYSQL(2, "") Then
            DeleteRegistos("delete from resultados where centro=" & pCentroLocal & " and (id_query=5)")
        Else
            Return False
        End If

        vStr = ""
        sql = ""


        ' Age drops by one when the birthday hasn't yet come in the event's year: born in month 10
        ' and inactivated in month 3 thirty calendar years later, DATEDIFF gives 30 and the CASE
        ' lowers it to 29. DiasVida counts days back to the latest earlier active status; with
        ' none it is null and AVG ignores it.
        sql = sql &
                " SELECT COUNT(NumCliente) AS totalcancelamentos, AVG(DiasVida) AS tempomediovida, AVG(idade) AS mediaidade, YEAR(DataHora) AS ano, MONTH(DataHora) AS mes," &
                " cast(Year(DataHora) As varchar) + '-' + RIGHT('0' + cast(MONTH(DataHora) as varchar),2) + '-01' as junta" &
                " FROM " &
                " (SELECT Atletas.NumCliente, Atletas.Sexo, m1.DataHora, DATEDIFF(yy, Atletas.Nascimento, m1.DataHora) - CASE WHEN dateadd(yy, datediff(yy, Atletas.nascimento, m1.DataHora), " &
                " Atletas.nascimento) > m1.DataHora THEN 1 ELSE 0 END AS idade, DATEDIFF(d," &
                " (SELECT TOP (1) DataHora" &
                " FROM HistoricoStatus" &
                " WHERE (CodCliente = m1.CodCliente) AND (Status > 0) AND (ContaAtivo = 1) AND (Eliminado = 0) AND (DataHora < m1.DataHora)" &
                " ORDER BY DataHora DESC), m1.DataHora) AS DiasVida" &
                " FROM  HistoricoStatus AS m1 INNER JOIN" &
                " Atletas ON m1.CodCliente = Atletas.Codigo INNER JOIN" &
                " Perfil ON Atletas.CodPerfil = Perfil.Cod_Perfil" &
                " WHERE (m1.Status > 0) AND (m1.ContaInativo = 1) AND (m1.Eliminado = 0) AND (Perfil.NaoEstatistica = 0) AND (Atletas.CentroLocal = " & pCentroLocal & ") AND (YEAR(m1.DataHora) >= YEAR(GETDATE()) - 1)) AS derivedtbl_1" &
                " GROUP BY YEAR(DataHora), MONTH(DataHora)" &
                " ORDER BY ano, mes"

        Dim cmdInt As OleDb.OleDbCommand
        cmdInt = New OleDb.OleDbCommand(sql, vConexao)
        rsInt = cmdInt.ExecuteReader()

        Dim vDataComposta As String

        TotalRegistos = 0

        Do While rsInt.Read()

            ' Junta is year-month-01 with a zero-padded month, so month 3 ends in "-03-01" and
            ' PrimeiroMes must use that form. Rows come ordered by year and month and the flag is
            ' never reset, so the matching month and every later one are inserted; if no month
            ' matches, nothing is.
            If rsInt.Item("Junta") = PrimeiroMes Then primeirovez = True

            If primeirovez = True Then

                vDataComposta = rsInt("ano") & "-" & GetMesExtenso(rsInt("mes"), 1)

                vStr = ""

                vStr = rsInt("totalcancelamentos") & "," &
                    rsInt("tempomediovida") & "," &
                    rsInt("mediaidade") & "," &
                    rsInt("ano") & "," &
                    rsInt("mes") & "," &
                    vDataComposta

                TotalRegistos += 1

                If InsertMYSQL(vStr, pCentroLocal, 5, TotalRegistos) = False Then lOK = False

            End If

        Loop

        rsInt.Close()

        cmdInt = Nothing

        FecharMYSQL()

        Return lOK
    End Function

    ''' <summary>
    ''' Creates the view HCanalyticsFt on the SQL Server connection when it is missing, listing
    ''' top-level modalities and services (grupo 0, codigo above 0) as titles. Returns True whenever
    ''' no exception is thrown.
    ''' </summary>
    Public Function ServiceFaturacao() As Object

        Dim sql As String

        Dim rsInt As OleDb.OleDbDataReader

        sql = ""
        sql = sql & " IF (NOT EXISTS (SELECT 1 FROM sys.views WHERE name = 'HCanalyticsFt'))"
        sql = sql & " BEGIN"

        ' SQL Server needs CREATE VIEW alone in its batch, so it runs through EXECUTE inside the
        ' IF, with the quotes inside the dynamic text doubled.
        sql = sql & " EXECUTE('"
        sql = sql & " CREATE VIEW [HCanalyticsFt] AS"
        ' The M and S prefixes keep modality and service codes apart in the union: code 12 becomes
        ' M12 or S12.
        sql = sql & " select ''M'' + convert(varchar,codigo) as TituloCode, Descricao as Titulo, ''M'' as TituloTipo from modalidades where grupo=0 and codigo>0"
        sql = sql & " union"
        sql = sql & " select ''S'' + ltrim(str(codigo)) as TituloCode, Servico as Titulo, ''S'' as TituloTipo from servicos where grupo=0 and codigo>0')"
        sql = sql & " END;"

        'verifica se já exite a view, se não existir cria!
        Dim cmdInt As OleDb.OleDbCommand
        cmdInt = New OleDb.OleDbCommand(sql, vConexao)

        ' The batch returns no rows, so the reader is closed at once.
        rsInt = cmdInt.ExecuteReader()

        rsInt.Close()

        cmdInt = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Writes a semicolon-separated line for each active, drink-allowing client subscription, and
    ''' optionally for system users. The file takes the decrypted NomeFicheiroFTP setting as its
    ''' name, sits in the application folder and is then transferred with the BWH settings.
    ''' </summary>
    Public Function ServiceBWH(vIdServico) As Object

        'carrega a lista com os settings
        Dim ListSettings As ArrayList
        ListSettings = CarregarListSettings(vIdServico)

        Dim CodPinAtleta As String
        Dim CodBarras As String
        Dim Apelido As String
        Dim PrimeiroNome As String
        Dim Dias As String
        Dim Intervalo As String
        Dim Str As String

        Dim Dia As String
        Dim BFTP As Boolean = False
        Dim NumCliente As String

        'Ficheiro Texto (EU)
        'Linha: CODPIN;CODBAR;APELIDO;PRIM_NOME;DIAS;INTERVALO;1;1;1;1;1;1;1;1;1<CR><LF>
        'Notas: 
        '1- CODPIN e CODBAR são campos alfa-numéricos com tamanho Max = 16 
        '2- O Primeiro caracter de APELIDO deve estar em maiúsculas
        '3- O Primeiro caracter de PRIM_NOME deve estar em maiúsculas
        '4- DIAS é um número inteiro entre 0 e 99. Como o FTP tem bebidas diárias isto será 1 (um) (número de bebidas diárias).
        '5- Caso DIAS seja igual a 0 (Zero) a pessoa não poderá beber
        '6- Caso DIAS seja igual a 99 é infinito (não utilizamos este DIAS)
        '7- INTERVALO é a capacidade de gerar alarme e assim será ignorado.


        Dim auxNomeFicheiroFTP As String
        Dim BeberIlimitado As String
        Dim sw As StreamWriter = Nothing
        Dim rsInt As OleDb.OleDbDataReader = Nothing

        Try

            Dim IncluiUsers As String

            IncluiUsers = LerListSettings(ListSettings, "IncluiUsers")

            auxNomeFicheiroFTP = LerListSettings(ListSettings, "NomeFicheiroFTP")
            auxNomeFicheiroFTP = DesEncripta(auxNomeFicheiroFTP)

            sw = New StreamWriter(My.Application.Info.DirectoryPath & "\" & auxNomeFicheiroFTP)

            Dim vStrAux As String
            Dim cmdInt As OleDb.OleDbCommand

            cmdInt = New OleDb.OleDbCommand("", vConexao)


            vStrAux = ""
            ' A null CodPin is replaced by the upper-cased barcode.
            vStrAux = vStrAux & " SELECT CASE WHEN xApelidoCli.CodPin IS NULL THEN Upper(xApelidoCli.CodBar) ELSE xApelidoCli.CodPin END AS codpin, "
            vStrAux = vStrAux & " UPPER(xApelidoCli.CodBar) AS CodBar, xApelidoCli.Apelido, xApelidoCli.PrimNome, "
            vStrAux = vStrAux & " Modalidades.BebMaximoDia, Modalidades.BebIntervalo, xApelidoCli.NumCliente, ModalidadesCliente.Cliente, "
            vStrAux = vStrAux & " ModalidadesCliente.Modalidade"
            vStrAux = vStrAux & " FROM "
            vStrAux = vStrAux & " ("
            vStrAux = vStrAux & " SELECT Codigo, NumCliente, Nome, CodPin, CodBar, Inactivo, PrimNome, RIGHT(Nome, LEN(Nome) - LEN(PrimNome)) AS Apelido"
            ' SUBSTRING from position 0 with length CHARINDEX+1 takes the first word plus its
            ' space. For "Aaa Bbb" CHARINDEX is 4, so PrimNome is "Aaa " and Apelido, the last 7-4
            ' characters, is "Bbb". A name with no space gives an empty PrimNome and the whole
            ' name as Apelido.
            vStrAux = vStrAux & " FROM (SELECT Nome, SUBSTRING(Nome, 0, CHARINDEX(' ', Nome) + 1) AS PrimNome, Codigo, NumCliente, CodPin, CodBar, Inactivo"
            vStrAux = vStrAux & " FROM Atletas) AS TabComposta"
            vStrAux = vStrAux & " )"
            vStrAux = vStrAux & " AS xApelidoCli "
            vStrAux = vStrAux & " INNER Join"
            vStrAux = vStrAux & " ModalidadesCliente ON xApelidoCli.Codigo = ModalidadesCliente.Cliente INNER JOIN"
            vStrAux = vStrAux & " Modalidades ON ModalidadesCliente.Modalidade = Modalidades.Codigo"
            vStrAux = vStrAux & " WHERE "
            vStrAux = vStrAux & " ("
            vStrAux = vStrAux & " (ModalidadesCliente.Desactiva = 0) And (xApelidoCli.Inactivo = 0) And (ModalidadesCliente.Temp = 0) And "
            ' A subscription still counts for seven days past expiry; temporary ones (Temp = 1)
            ' are checked against ValidadeTemp instead of Validade.
            vStrAux = vStrAux & " (DATEADD(day, 7," & " ModalidadesCliente.Validade) >= GETDATE()) And (Modalidades.BebMaximoDia > 0)"
            vStrAux = vStrAux & " )"
            vStrAux = vStrAux & " Or"
            vStrAux = vStrAux & " ("
            vStrAux = vStrAux & " (ModalidadesCliente.Desactiva = 0) And (xApelidoCli.Inactivo = 0) And (ModalidadesCliente.Temp = 1) And "
            vStrAux = vStrAux & " (DATEADD(day, 7," & " ModalidadesCliente.ValidadeTemp) >= GETDATE()) And (Modalidades.BebMaximoDia > 0)"
            vStrAux = vStrAux & " )"


            'inclui varios users
            If IncluiUsers = "1" Then
                vStrAux = vStrAux & " union"
                ' UNION takes column names from the first select, so Login fills PrimNome and nome
                ' fills Apelido. Users get 99 as daily maximum and -1 as client code, and UNION
                ' also drops duplicate rows.
                vStrAux = vStrAux & " Select Null As codpin, codbar, nome As Apelido, Login, 99 As BebMaximoDia, 0 As BebIntervalo, -1 As NumCliente, -1 As Cliente, -1 As Modalidade from users"
                vStrAux = vStrAux & " where users.inactivo = 0 And users.eliminado = 0 And Len(codbar) > 0"
            End If

            cmdInt = New OleDb.OleDbCommand(vStrAux, vConexao)
            rsInt = cmdInt.ExecuteReader()

            Do While rsInt.Read()
                ' Joining with "" turns database nulls into empty fields; a user row's null codpin
                ' becomes one.
                CodPinAtleta = "" & rsInt("codpin")

                CodBarras = "" & rsInt("codbar")

                Apelido = "" & rsInt("apelido")

                PrimeiroNome = "" & rsInt("PrimNome")

                Dias = rsInt("BebMaximoDia")

                Intervalo = rsInt("BebIntervalo")

                NumCliente = rsInt("cliente")

                ' Only a daily maximum of 998 selects the first flag string; every other value
                ' gets the second.
                If (rsInt("BebMaximoDia") = 998) Then
                    BeberIlimitado = "111000000"
                Else
                    BeberIlimitado = "111111111"
                End If

                ' Eight fields are written: codpin, barcode, surname, first name, daily maximum,
                ' interval, flag string and client code (-1 for users).
                Str = CodPinAtleta & ";" & CodBarras & ";" & Apelido & ";" & PrimeiroNome & ";" & Dias & ";" & Intervalo & ";" & BeberIlimitado & ";" & NumCliente

                sw.WriteLine(Str)

            Loop

            rsInt.Close()

            cmdInt = Nothing

            ' Closing flushes and releases the file before TransferirParaFTP reads it by name.
            sw.Close()

            sw.Dispose()

            Dim vBWHUserfTP As String
            Dim vBWHPwdFTP As String
            Dim vBFWEnderecoFTP As String

            vBWHUserfTP = LerListSettings(ListSettings, "UserFTP_BWH")
            vBWHPwdFTP = LerListSettings(ListSettings, "Pwd_BWH")
            vBFWEnderecoFTP = LerListSettings(ListSettings, "EnderecoFTP_BWH")

            vBWHUserfTP = DesEncripta(vBWHUserfTP)
            vBWHPwdFTP = DesEncripta(vBWHPwdFTP)
            vBFWEnderecoFTP = DesEncripta(vBFWEnderecoFTP)

            BFTP = TransferirParaFTP(auxNomeFicheiroFTP, vBWHUserfTP, vBWHPwdFTP, vBFWEnderecoFTP)

            My.Application.DoEvents()


        Catch ex As Exception
            '-- ERRO TRANSFERENCIA
            BFTP = False
            ' On any error the reader and writer are released so the file isn't left locked; if
            ' the failure comes before the transfer, no transfer happens.
            If rsInt IsNot Nothing Then rsInt.Close()
            If sw IsNot Nothing Then sw.Dispose()
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Exports the visible timetable of this centre's default model as a semicolon-separated text
    ''' file, then transfers it with the UserFTP, PwdFTP and EnderecoFTP settings.
    ''' </summary>
    Public Function Service4(vIdServico) As Object


        'carrega a lista com os settings
        Dim ListSettings As ArrayList
        ListSettings = CarregarListSettings(vIdServico)

        Dim vetor(0 To 6) As Object
        Dim Str As String = ""

        '-- 2) GRELHA HORARIA
        Dim rsInt As OleDb.OleDbDataReader
        Dim sSQLInt As String
        Dim cmdInt As OleDb.OleDbCommand

        cmdInt = New OleDb.OleDbCommand("", vConexao)

        Dim vNomeFicheiroFTP As String
        ' The centre code is zero-padded to three characters, so 7 gives "007_AULAS.txt"; codes of
        ' four or more digits keep only their last three.
        vNomeFicheiroFTP = Right("000" & pCentroLocal, 3) & "_AULAS.txt"
        Dim sw As StreamWriter = New StreamWriter(pDirectorio & "\" & vNomeFicheiroFTP)

        sSQLInt = ""
        sSQLInt = sSQLInt & " select * from CC_GrelhaHoraria "
        sSQLInt = sSQLInt & " INNER JOIN CCModelos ON CCModelos.IDM = CC_GrelhaHoraria.Modelo"
        sSQLInt = sSQLInt & " WHERE CCModelos.Predefinida=1 And CC_GrelhaHoraria.CentroLocal=" & pCentroLocal & " And CC_GrelhaHoraria.Oculto=0"

        cmdInt.CommandText = sSQLInt
        rsInt = cmdInt.ExecuteReader()

        Dim i As Integer

        Do While rsInt.Read()

            ' Slot 0 of the array is never filled; slots 1 to 6 are centre, weekday, hour, room,
            ' class and teacher.
            vetor(1) = "" & pCentroLocal
            vetor(2) = "" & rsInt("DiaSemana")
            vetor(3) = "" & rsInt("Hora")
            vetor(4) = "" & rsInt("NomeSala")
            vetor(5) = "" & rsInt("NomeAula")
            vetor(6) = "" & rsInt("NomeProfessor")

            Str = ""
            ' Each field is followed by a semicolon, so every line ends with one.
            For i = 1 To 6
                Str = Str & vetor(i) & ";"
            Next i
            sw.WriteLine(Str)
        Loop
        rsInt.Close()
        cmdInt = Nothing
        ' The writer is closed before the transfer so the whole file is on disk.
        sw.Close()
        sw.Dispose()

        Dim vUserfTP As String
        Dim vPwdFTP As String
        Dim vEnderecoFTP As String

        vUserfTP = LerListSettings(ListSettings, "UserFTP")
        vPwdFTP = LerListSettings(ListSettings, "PwdFTP")
        vEnderecoFTP = LerListSettings(ListSettings, "EnderecoFTP")

        vUserfTP = DesEncripta(vUserfTP)
        vPwdFTP = DesEncripta(vPwdFTP)
        vEnderecoFTP = DesEncripta(vEnderecoFTP)

        Dim Bftp As Boolean
        Bftp = TransferirParaFTP(vNomeFicheiroFTP, vUserfTP, vPwdFTP, vEnderecoFTP)

        My.Application.DoEvents()

        Return True

    End Function

    ''' <summary>
    ''' Exports each non-deleted client with a positive client number to the XML file HC plus the
    ''' padded centre code, one DadosCliente element per client, then transfers it with the same
    ''' settings as Service4.
    ''' </summary>
    Public Function Service5(vIdServico) As Object

        'carrega a lista com os settings
        Dim ListSettings As ArrayList
        ListSettings = CarregarListSettings(vIdServico)

        'Ficheiro XML
        Dim xSQL As String
        Dim Str As String
        Dim rs As OleDb.OleDbDataReader

        Str = ""

        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand("", vConexao)

        Dim vNomeFicheiro As String
        vNomeFicheiro = "HC" & Right("000" & pCentroLocal, 3) & ".xml"
        Dim sw As StreamWriter = New StreamWriter(pDirectorio & "\" & vNomeFicheiro)


        xSQL = ""
        xSQL = xSQL & " SELECT Atletas.Codigo AS IdCliente, Atletas.NumCliente, Atletas.Nome, Atletas.Contribuinte, Atletas.Nascimento, Atletas.Morada, "
        xSQL = xSQL & " Atletas.Codigo_Postal, Atletas.Localidade, Atletas.Sexo, "
        xSQL = xSQL & " Atletas.Telemovel, Atletas.Email, Atletas.Inactivo, Atletas.id_userProf AS IdProfessor, Atletas.id_userComercial AS IdComercial, "
        xSQL = xSQL & " Atletas.CodPerfil AS IdPerfil, Perfil.Nome AS Perfil, "
        xSQL = xSQL & " Atletas.ID_Status AS IdStatus, Status.Descricao AS Status, Atletas.Data_Inscricao, MAX(myEntradas.Data) AS UltimaVisita"
        xSQL = xSQL & " FROM Atletas LEFT OUTER JOIN"
        xSQL = xSQL & " Status ON Atletas.ID_Status = Status.ID_Status LEFT OUTER JOIN"
        xSQL = xSQL & " Perfil ON Atletas.CodPerfil = Perfil.Cod_Perfil LEFT OUTER JOIN"
        ' The LEFT JOIN keeps clients with no visits, whose last visit is then null. MAX over
        ' non-deleted entries gives the last visit, which is why every other selected client
        ' column must be in GROUP BY.
        xSQL = xSQL & " (SELECT Atleta, Data, Eliminado FROM Entradas"
        xSQL = xSQL & " WHERE (Eliminado = 0)) AS myEntradas ON Atletas.Codigo = myEntradas.Atleta"
        xSQL = xSQL & " WHERE (Atletas.Eliminado = 0) And (Atletas.NumCliente > 0)"
        xSQL = xSQL & " GROUP BY Atletas.Codigo, Atletas.NumCliente, Atletas.Nome, Atletas.Contribuinte, Atletas.Nascimento, Atletas.Morada, Atletas.Codigo_Postal, "
        xSQL = xSQL & " Atletas.Localidade, Atletas.Sexo, Atletas.Telemovel, "
        xSQL = xSQL & " Atletas.Email, Atletas.Inactivo, Atletas.id_userProf, Atletas.id_userComercial, Atletas.CodPerfil, Perfil.Nome, "
        xSQL = xSQL & " Atletas.ID_Status, Status.Descricao, Atletas.Data_Inscricao"


        cmd.CommandText = xSQL
        rs = cmd.ExecuteReader()

        Dim vetor(0 To 21) As Object

        'Write header
        sw.WriteLine("<HC>")

        Do While rs.Read()
            sw.WriteLine(vbTab & "<DadosCliente>")

            vetor(1) = vbTab & vbTab & "<IdCliente>" & rs("IdCliente") & "</IdCliente>"
            vetor(2) = vbTab & vbTab & "<NumCliente>" & rs("numcliente") & "</NumCliente>"
            ' Free-text fields go through SecurityElement.Escape so markup characters can't break
            ' the XML. Ids, dates and the sex code are written as their culture-dependent string
            ' form, and nulls come out as empty elements.
            vetor(3) = vbTab & vbTab & "<Nome>" & System.Security.SecurityElement.Escape("" & rs("nome")) & "</Nome>"
            vetor(4) = vbTab & vbTab & "<NIF>" & System.Security.SecurityElement.Escape("" & rs("Contribuinte")) & "</NIF>"
            vetor(5) = vbTab & vbTab & "<Nascimento>" & rs("nascimento") & "</Nascimento>"
            vetor(6) = vbTab & vbTab & "<Morada>" & System.Security.SecurityElement.Escape("" & rs("Morada")) & "</Morada>"
            vetor(7) = vbTab & vbTab & "<CodigoPostal>" & System.Security.SecurityElement.Escape("" & rs("Codigo_Postal")) & "</CodigoPostal>"
            vetor(8) = vbTab & vbTab & "<Localidade>" & System.Security.SecurityElement.Escape("" & rs("Localidade")) & "</Localidade>"
            vetor(9) = vbTab & vbTab & "<Sexo>" & rs("sexo") & "</Sexo>"
            vetor(10) = vbTab & vbTab & "<Telemovel>" & System.Security.SecurityElement.Escape("" & rs("telemovel")) & "</Telemovel>"
            vetor(11) = vbTab & vbTab & "<Email>" & System.Security.SecurityElement.Escape("" & rs("email")) & "</Email>"
            vetor(12) = vbTab & vbTab & "<Inativo>" & rs("Inactivo") & "</Inativo>"
            vetor(13) = vbTab & vbTab & "<IdProfessor>" & rs("IdProfessor") & "</IdProfessor>"
            vetor(14) = vbTab & vbTab & "<IdComercial>" & rs("IdComercial") & "</IdComercial>"
            vetor(15) = vbTab & vbTab & "<IdPerfil>" & rs("IdPerfil") & "</IdPerfil>"
            vetor(16) = vbTab & vbTab & "<Perfil>" & System.Security.SecurityElement.Escape("" & rs("Perfil")) & "</Perfil>"
            vetor(17) = vbTab & vbTab & "<IdStatus>" & rs("IdStatus") & "</IdStatus>"
            vetor(18) = vbTab & vbTab & "<Status>" & System.Security.SecurityElement.Escape("" & rs("Status")) & "</Status>"
            vetor(19) = vbTab & vbTab & "<DataInscricao>" & rs("Data_inscricao") & "</DataInscricao>"
            vetor(20) = vbTab & vbTab & "<DataUltimaVisita>" & rs("UltimaVisita") & "</DataUltimaVisita>"

            Dim i As Integer
            For i = 1 To 20
                sw.WriteLine(vetor(i))
            Next i

            sw.WriteLine(vbTab & "</DadosCliente>")
        Loop
        rs.Close()

        cmd = Nothing

        ' The single root element closes only after all clients are written.
        sw.WriteLine("</HC>")

        sw.Close()
        sw.Dispose()

        Dim vUserfTP As String
        Dim vPwdFTP As String
        Dim vEnderecoFTP As String

        vUserfTP = LerListSettings(ListSettings, "UserFTP")
        vPwdFTP = LerListSettings(ListSettings, "PwdFTP")
        vEnderecoFTP = LerListSettings(ListSettings, "EnderecoFTP")

        vUserfTP = DesEncripta(vUserfTP)
        vPwdFTP = DesEncripta(vPwdFTP)
        vEnderecoFTP = DesEncripta(vEnderecoFTP)

        Dim Bftp As Boolean

        Bftp = TransferirParaFTP(vNomeFicheiro, vUserfTP, vPwdFTP, vEnderecoFTP)

        My.Application.DoEvents()

        Return True


    End Function

End Module
