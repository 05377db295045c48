' Exports data from the local database through `vConexao` in two ways. Service6 and
' Service000597_1 write semicolon-separated CSV files, and Service000597_1 also uploads its file
' through TransferirParaFTP. The Gestão services each follow the same sequence: AbrirMYSQL(2),
' delete the rows of `resultados` for `pCentroLocal` and their own `id_query`, read an aggregate
' query, and send each row to InsertMYSQL as one comma-joined string with that query id and a
' running index. They then call FecharMYSQL. They return False only if the open fails or any
' insert fails; GetMesExtenso and GetHoraFormatada build the month and time labels in those rows.
Imports System.IO

Partial Module Servicos

    ''' <summary>
    ''' Maps a month number to a Portuguese label. With vTipo 1 the label is the three-letter
    ''' abbreviation, with vTipo 2 the full name. Any other type or month gives "". For example,
    ''' vMes 3 with vTipo 1 returns "Mar", and vMes 13 returns "". The parameters are Object, so the
    ''' comparisons bind late and a numeric reader value or string "3" both match.
    ''' </summary>
    Public Function GetMesExtenso(vMes As Object, vTipo As Object)
        Dim vMesExtenso As String = ""
        If vTipo = 1 Then
            Select Case vMes
                Case 1
                    vMesExtenso = "Jan"
                Case 2
                    vMesExtenso = "Fev"
                Case 3
                    vMesExtenso = "Mar"
                Case 4
                    vMesExtenso = "Abr"
                Case 5
                    vMesExtenso = "Mai"
                Case 6
                    vMesExtenso = "Jun"
                Case 7
                    vMesExtenso = "Jul"
                Case 8
                    vMesExtenso = "Ago"
                Case 9
                    vMesExtenso = "Set"
                Case 10
                    vMesExtenso = "Out"
                Case 11
                    vMesExtenso = "Nov"
                Case 12
                    vMesExtenso = "Dez"
            End Select
        End If
        ' This test is separate from the first, not an ElseIf. Only one of them can match, because
        ' vTipo cannot equal both 1 and 2.
        If vTipo = 2 Then
            Select Case vMes
                Case 1
                    vMesExtenso = "Janeiro"
                Case 2
                    vMesExtenso = "Fevereiro"
                Case 3
                    vMesExtenso = "Março"
                Case 4
                    vMesExtenso = "Abril"
                Case 5
                    vMesExtenso = "Maio"
                Case 6
                    vMesExtenso = "Junho"
                Case 7
                    vMesExtenso = "Julho"
                Case 8
                    vMesExtenso = "Agosto"
                Case 9
                    vMesExtenso = "Setembro"
                Case 10
                    vMesExtenso = "Outubro"
                Case 11
                    vMesExtenso = "Novembro"
                Case 12
                    vMesExtenso = "Dezembro"
            End Select
        End If
        Return vMesExtenso
    End Function

#Region "Service S6"
    ''' <summary>
    ''' Dumps each of the listed database views to "&lt;PathS6&gt;\&lt;view&gt;.csv", one line per
    ''' row with the fields joined by ";". The folder comes from LerSettingsBD("PathS6", 0). The
    ''' only return is True, after all views are written.
    ''' </summary>
    Public Function Service6()

        Dim vPath As String = LerSettingsBD("PathS6", 0)
        Dim Registo = ""
        Dim vQuery As String
        Dim vComm As OleDb.OleDbCommand
        Dim vReader As OleDb.OleDbDataReader
        Dim vDir As String

        vComm = New OleDb.OleDbCommand("", vConexao)

        ' The array has 19 slots (0 to 18). Slot 0 is left empty, so the loop runs from 1 to 18.
        Dim vVistas(18) As String
        vVistas(1) = "zAniv"
        vVistas(2) = "zAnivAtivos"
        vVistas(3) = "zAnivInativos"
        vVistas(4) = "zAulasBik"
        vVistas(5) = "zAulasCM"
        vVistas(6) = "zAulasDan"
        vVistas(7) = "zAulasFun"
        vVistas(8) = "zAulasRes"
        vVistas(9) = "zInscr"
        vVistas(10) = "zLowUsers"
        vVistas(11) = "zMuscSAul"
        vVistas(12) = "zProspAll"
        vVistas(13) = "zProspBik"
        vVistas(14) = "zProspCM"
        vVistas(15) = "zProspDan"
        vVistas(16) = "zProspFunc"
        vVistas(17) = "zProspMus"
        vVistas(18) = "zProspRes"

        For i = 1 To 18
            Dim sr As StreamWriter
            ' StreamWriter with a path creates the file or overwrites an existing one, so each run
            ' replaces the previous export.
            sr = New StreamWriter(vPath & "\" & vVistas(i) & ".csv")

            vQuery = "Select * from " & vVistas(i)

            Dim cmd As New OleDb.OleDbCommand(vQuery, vConexao)
            vReader = cmd.ExecuteReader()

            While vReader.Read()
                Registo = ""
                For z = 0 To vReader.FieldCount - 1
                    ' Each value is written with ToString and no quoting. DBNull becomes an empty
                    ' field between separators.
                    Registo = Registo & vReader(z).ToString & ";"
                Next
                ' Drops the final ";", so "a;b;" becomes "a;b".
                Registo = Registo.Substring(0, Len(Registo) - 1)
                sr.WriteLine(Registo)
            End While
            vReader.Close()
            cmd = Nothing

            sr.Close()
            sr.Dispose()
        Next
        ' Closes `pConexaoConfig`. The `vConexao` used for the view queries is not closed here.
        pConexaoConfig.Close()
        vVistas = Nothing

        Return True
    End Function

#End Region
#Region "Services Gestão"

    ''' <summary>
    ''' Rebuilds the results for query id 6: the net receipt total per year, month and payment form
    ''' for the local centre.
    ''' </summary>
    Public Function ServiceFTmensalFP()
        Dim vOK As Boolean = True
        Dim vResultado As Boolean
        ' If the results database cannot be opened, the function returns False before deleting or
        ' inserting anything.
        vResultado = AbrirMYSQL(2)
        If vResultado = True Then
            ' Clears the earlier rows for this centre and query so that indexes restarting at 1 do
            ' not collide. The delete result is not checked.
            DeleteRegistos("delete from resultados where centro=" & pCentroLocal & " And id_query=6")
        Else
            Return False
        End If

        Dim vQuery As String
        Dim vSQLInsert As String = ""
        Dim vActual As String = ""
        Dim vContadorRegistos As Integer = 0
        Dim vValor As Double = 0
        Dim vMeta As Double
        Dim vComm As OleDb.OleDbCommand
        Dim vReader As OleDb.OleDbDataReader
        Dim vIndice As Long = 0
        Dim vActualNomeFP As String = ""

        vQuery = ""
        ' Debit receipts (`debito=1`) are subtracted, so a receipt of 100 and a debit of 30 in the
        ' same month and form give 70.00. Only years after 2018, receipts with number > 0 and rows
        ' not deleted are summed.
        vQuery = vQuery & " Select centroLocal, year(data) As ano, month(data) As mes, Fp.Nome As NomeFP, CAST(sum(iif(debito=1, -valor_euro,valor_euro)) As Decimal(20,2)) As ValorTotal from recibos"
        vQuery = vQuery & " inner Join FormasPagamento fp On recibos.tipo = fp.Codigo"
        vQuery = vQuery & " where centrolocal = " & pCentroLocal & " And year(data)>2018 And recibos.numero > 0 And recibos.eliminado = 0"
        vQuery = vQuery & " group by centrolocal, Year(Data), Month(Data), fp.Nome "
        vQuery = vQuery & " order by ano, mes, fp.nome"

        vComm = New OleDb.OleDbCommand(vQuery, vConexao)
        vReader = vComm.ExecuteReader()

        While vReader.Read()
            vActual = ""
            ' Builds the display period, for example year 2020 and month 3 become "2020 - Mar".
            vActual = vReader("ano") & " - " & GetMesExtenso(vReader("mes"), 1)
            vActualNomeFP = RetirarAcentos(vReader("NomeFP"))

            vSQLInsert = ""
            ' The row string is "ano,mes,period,form,value". Replace turns a decimal comma from
            ' the current culture into a dot, so "70,50" becomes "70.50".
            vSQLInsert = vReader("ano") & "," & vReader("mes") & "," & vActual & "," & vActualNomeFP & "," & Replace(vReader("ValorTotal"), ",", ".")

            ' The index starts at 1 and rises for every row, including rows whose insert fails.
            vIndice = vIndice + 1
            If InsertMYSQL(vSQLInsert, pCentroLocal, 6, vIndice) = False Then
                vOK = False
            End If
        End While
        vReader.Close()
        vComm = Nothing

        FecharMYSQL()

        Return vOK
    End Function

    ''' <summary>
    ''' Rebuilds the results for query id 7: visits and distinct clients per year and month, split
    ''' by sex, for the local centre.
    ''' </summary>
    Public Function ServiceVisitas()
        Dim vOK As Boolean = True
        Dim vResultado As Boolean
        vResultado = AbrirMYSQL(2)
        If vResultado = True Then
            ' The delete result is not acted on, because the If body is empty. Inserting proceeds
            ' either way.
            If DeleteRegistos("delete from resultados where centro=" & pCentroLocal & " And (id_query=7)") = False Then
            End If
            ' Waits five seconds after the delete before any row is inserted.
            Threading.Thread.Sleep(5000)
        Else
            Return False
        End If

        Dim vSQLInsert As String
        Dim vQuery As String
        Dim vComm As OleDb.OleDbCommand
        Dim vReader As OleDb.OleDbDataReader
        Dim vIndice As Long = 0
        Dim vActual As String
        Dim vNumVisitas As Long
        Dim vNumClientes As Long

        vQuery = ""
        ' Visits count every entry row, while clients count each athlete once per month. Only
        ' sexes 'F' and 'M' are counted. Only profiles with NaoEstatistica = 0 are included. The
        ' year filter keeps the current year and the two before it, so in 2024 it keeps 2022 to
        ' 2024.
        vQuery = vQuery & " Select GETDATE() As HoraDados, DATEPART(year, Entradas.Data) As Ano, DATEPART(month, Entradas.Data) As Mes,"
        vQuery = vQuery & " COUNT(Case When Atletas.Sexo='F' THEN Entradas.Atleta END) AS NumVisitasFem,"
        vQuery = vQuery & " COUNT(CASE WHEN Atletas.Sexo='M' THEN Entradas.Atleta END) AS NumVisitasMas,"
        vQuery = vQuery & " COUNT(distinct CASE WHEN Atletas.Sexo='F' THEN Entradas.Atleta END) AS NumClientesFem,"
        vQuery = vQuery & " COUNT(distinct CASE WHEN Atletas.Sexo='M' THEN Entradas.Atleta END) AS NumClientesMas"
        vQuery = vQuery & " FROM Entradas INNER JOIN"
        vQuery = vQuery & " Atletas ON Entradas.Atleta = Atletas.Codigo INNER JOIN"
        vQuery = vQuery & " Perfil ON Atletas.CodPerfil = Perfil.Cod_Perfil"
        vQuery = vQuery & " WHERE Entradas.CentroLocal = " & pCentroLocal & " AND (Entradas.Eliminado = 0) AND (YEAR(Entradas.Data) > YEAR(GETDATE()) - 3) AND (Perfil.NaoEstatistica = 0)"
        vQuery = vQuery & " GROUP BY DATEPART(year, Entradas.Data), DATEPART(month, Entradas.Data)"
        vQuery = vQuery & " ORDER BY Ano, Mes"

        ' Opens the local database before the command is built on `vConexao`.
        AbrirBD(2)
        vComm = New OleDb.OleDbCommand(vQuery, vConexao)
        vReader = vComm.ExecuteReader()

        While vReader.Read()
            ' Lets the application process pending window messages while the loop runs.
            Application.DoEvents()

            vActual = vReader("ano") & "-" & GetMesExtenso(vReader("mes"), 1)
            ' The totals are the sum of the two sexes, for example 120 female and 80 male visits
            ' give 200.
            vNumVisitas = vReader("NumVisitasFem") + vReader("NumVisitasMas")
            vNumClientes = vReader("NumClientesFem") + vReader("NumClientesMas")
            ' HoraDados is the server time at which the query ran, so it is the same on every row
            ' of one run.
            vSQLInsert = vReader("HoraDados") & "," & vReader("ano") & "," & vReader("mes") & "," & vActual & "," & vNumClientes & "," & vReader("NumClientesFem") &
                            "," & vReader("NumClientesMas") & "," & vNumVisitas & "," & vReader("NumVisitasFem") & "," & vReader("NumVisitasMas")

            vIndice = vIndice + 1
            If InsertMYSQL(vSQLInsert, pCentroLocal, 7, vIndice) = False Then
                vOK = False
            End If
            ' Pauses half a second after each insert, so 24 months take at least 12 seconds.
            Threading.Thread.Sleep(500)
        End While
        vReader.Close()
        FecharMYSQL()
        Return vOK
    End Function

    ''' <summary>
    ''' Rebuilds the results for query id 8: entries, exits and running occupancy per quarter hour
    ''' of each weekday, month by month, for the last twelve months onward. Entry rows and exit rows
    ''' of the same slot are merged into one output row.
    ''' </summary>
    Public Function ServiceHoras()
        Dim vOK As Boolean = True
        Dim vResultado As Boolean
        vResultado = AbrirMYSQL(2)
        If vResultado = True Then
            DeleteRegistos("delete from resultados where centro=" & pCentroLocal & " and (id_query=8)")
        Else
            Return False
        End If

        Dim vSQLInsert As String = ""
        Dim vActual As String = ""
        Dim vQuery As String
        Dim vComm As OleDb.OleDbCommand
        Dim vReader As OleDb.OleDbDataReader
        Dim vIndice As Long = 0
        Dim vNumVisitasEntrada As Decimal = 0
        Dim vNumVisitasSaida As Decimal = 0
        Dim peri As Boolean = True
        ' `perim` is False while an entry row has been read but not yet written.
        Dim perim As Boolean = True
        Dim vDiaSemana As Integer = 0
        Dim vHora As Integer = 0
        Dim vMinuto As Integer = 0
        Dim vTipoRegistoAnterior As String = ""
        Dim vNumVisitasOcupacao As Decimal = 0
        Dim vMesAnterior = CDate("01-01-2000")
        Dim vHoraComposta As String = ""

        'ALTERAR PORQUE HÁ REGISTOS COM HORA ENTRADA>HORA SAIDA E PARTIR DO DIA 30 DE SETEMBRO DE 2019
        vQuery = "update entradas set hora_saida = '1900-01-01 23:59:59.000', sinc=0 where hora_saida = '1900-01-02 00:00:00.000' or hora_saida < hora_entrada"
        Dim vCmd As New OleDb.OleDbCommand(vQuery, vConexao)
        vCmd.ExecuteNonQuery()

        vQuery = ""
        vQuery = vQuery & " DECLARE @MyData Date;"
        vQuery = vQuery & " DECLARE @MyData2 Date;"
        ' `@MyData2` is the first day of the month twelve months back. On 15 May 2024, `@MyData`
        ' is 2024-05-15 minus 12 months, and `@MyData2` is 2023-05-01.
        vQuery = vQuery & " SET @MyData = DATEADD(month, -12, getdate());"
        vQuery = vQuery & " SET @MyData2 = DATEADD(month, DATEDIFF(month, 0, @MyData), 0)"
        ' Each entry is bucketed by year, month, weekday, hour and quarter (minute / 15, from 0 to
        ' 3). For example, 10:37 falls in hour 10, quarter 2. The union adds the same buckets for
        ' exit times. Because of the ordering, "Entrada" comes before "Saida" within the same
        ' slot.
        vQuery = vQuery & " SELECT        YEAR(Data) AS a, MONTH(Data) AS m, DATEPART(WEEKDAY, Data) AS diasemana, DATEPART(hour, Hora_Entrada) AS h, DATEPART(MINUTE, Hora_Entrada) / 15 AS QuartoHora, "
        vQuery = vQuery & "  COUNT(Atleta) AS CountRegistos, 'Entrada' as TipoRegisto"
        vQuery = vQuery & " FROM dbo.Entradas"
        vQuery = vQuery & " WHERE        (Eliminado = 0) AND (CentroLocal = " & pCentroLocal & ")"
        vQuery = vQuery & " and Hora_Entrada < Hora_Saida and (data >= @MyData2)"
        vQuery = vQuery & " GROUP BY DATEPART(year, Data), DATEPART(month, Data), DATEPART(WEEKDAY, Data), DATEPART(hour, Hora_Entrada), DATEPART(MINUTE, Hora_Entrada) / 15"
        vQuery = vQuery & " union"
        vQuery = vQuery & " SELECT        YEAR(Data) AS a, MONTH(Data) AS m, DATEPART(WEEKDAY, Data) AS diasemana, DATEPART(hour, Hora_Saida) AS h, DATEPART(MINUTE, Hora_Saida) / 15 AS QuartoHora, "
        vQuery = vQuery & "          COUNT(Atleta) AS CountRegistos, 'Saida' as TipoRegisto"
        vQuery = vQuery & " FROM dbo.Entradas"
        vQuery = vQuery & " WHERE        (Eliminado = 0) AND (CentroLocal =" & pCentroLocal & ")"
        vQuery = vQuery & " and Hora_Entrada < Hora_Saida and (data >= @MyData2)"
        vQuery = vQuery & " GROUP BY DATEPART(year, Data), DATEPART(month, Data), DATEPART(WEEKDAY, Data), DATEPART(hour, Hora_Saida), DATEPART(MINUTE, Hora_Saida) / 15"
        vQuery = vQuery & " order by a, m, diasemana, h, quartohora, TipoRegisto"

        vCmd.CommandText = vQuery
        vReader = vCmd.ExecuteReader()

        ' The rows arrive sorted by slot. An entry is held until its slot's exit row, or the next
        ' entry, shows whether an exit follows.
        While vReader.Read()
            Select Case vReader("TipoRegisto")
                Case "Entrada"
                    ' The previous entry had no exit in its own slot. It is written now with 0
                    ' exits before the new slot is taken.
                    If perim = False Then
                        vSQLInsert = vActual & "," & vDiaSemana & "," & vHora & "," & vMinuto & "," & Replace(vNumVisitasEntrada, ",", ".") & "," & Replace(vNumVisitasSaida, ",", ".") & "," & Replace(vNumVisitasOcupacao, ",", ".") & "," & vHoraComposta
                        vIndice = vIndice + 1
                        If InsertMYSQL(vSQLInsert, pCentroLocal, 8, vIndice) = False Then
                            vOK = False
                        End If
                        perim = True
                        peri = True
                        vNumVisitasEntrada = 0
                        vNumVisitasSaida = 0
                    End If

                    vActual = vReader("a") & "-" & GetMesExtenso(vReader("m"), 1)
                    vNumVisitasEntrada = vReader("CountRegistos")
                    ' Occupancy is a running total of all entries minus all exits in read order,
                    ' and it is never reset between slots or months. For example, entry 5 then
                    ' exit 2 gives 3, and a later entry of 4 gives 7.
                    vNumVisitasOcupacao = vNumVisitasOcupacao + vReader("CountRegistos")
                    vNumVisitasSaida = 0

                    vDiaSemana = vReader("diasemana")
                    vHora = vReader("h")
                    vMinuto = vReader("quartohora")
                    vHoraComposta = GetHoraFormatada(vReader("h"), vReader("quartohora"))
                    vTipoRegistoAnterior = vReader("TipoRegisto")
                    perim = False
                ' An exit row with no entry row before it in the same slot is written with 0
                ' entries. The entry count was cleared after the last write. A pending entry row of
                ' another slot is written first, with 0 exits.
                Case "Saida"
                    ' Writes the pending entry first only when this exit row belongs to a
                    ' different slot. Slots are compared by period, weekday, hour and quarter.
                    If perim = False And (vActual <> vReader("a") & "-" & GetMesExtenso(vReader("m"), 1) Or vDiaSemana <> vReader("diasemana") Or vHora <> vReader("h") Or vMinuto <> vReader("quartohora")) Then
                        vSQLInsert = vActual & "," & vDiaSemana & "," & vHora & "," & vMinuto & "," & Replace(vNumVisitasEntrada, ",", ".") & "," & Replace(vNumVisitasSaida, ",", ".") & "," & Replace(vNumVisitasOcupacao, ",", ".") & "," & vHoraComposta
                        vIndice = vIndice + 1
                        If InsertMYSQL(vSQLInsert, pCentroLocal, 8, vIndice) = False Then
                            vOK = False
                        End If
                        vNumVisitasEntrada = 0
                    End If
                    vActual = vReader("a") & "-" & GetMesExtenso(vReader("m"), 1)
                    vNumVisitasSaida = vReader("CountRegistos")
                    vDiaSemana = vReader("diasemana")
                    vHora = vReader("h")
                    vMinuto = vReader("quartohora")
                    vHoraComposta = GetHoraFormatada(vReader("h"), vReader("quartohora"))
                    vTipoRegistoAnterior = vReader("TipoRegisto")
                    ' Lowers occupancy by the exits before the row is written, so the written
                    ' value is the occupancy after this slot.
                    vNumVisitasOcupacao = vNumVisitasOcupacao - vReader("CountRegistos")

                    ' Writes the merged slot. For example, 5 entries and 3 exits in May 2024,
                    ' weekday 2, 10:30 give "2024-Mai,2,10,2,5,3,<occupancy>,10:30".
                    vSQLInsert = vActual & "," & vDiaSemana & "," & vHora & "," & vMinuto & "," & Replace(vNumVisitasEntrada, ",", ".") & "," & Replace(vNumVisitasSaida, ",", ".") & "," & Replace(vNumVisitasOcupacao, ",", ".") & "," & vHoraComposta
                    vIndice = vIndice + 1
                    If InsertMYSQL(vSQLInsert, pCentroLocal, 8, vIndice) = False Then
                        vOK = False
                    End If

                    peri = True
                    perim = True
                    vNumVisitasEntrada = 0
                    vNumVisitasSaida = 0
            End Select
        End While

        ' An entry read last with no exit after it is still pending when the loop ends, so it is
        ' written here.
        If perim = False Then
            vSQLInsert = ""
            vSQLInsert = vActual & "," & vDiaSemana & "," & vHora & "," & vMinuto & "," & Replace(vNumVisitasEntrada, ",", ".") & "," & Replace(vNumVisitasSaida, ",", ".") & "," & Replace(vNumVisitasOcupacao, ",", ".") & "," & vHoraComposta
            vIndice = vIndice + 1
            If InsertMYSQL(vSQLInsert, pCentroLocal, 8, vIndice) = False Then
                vOK = False
            End If
        End If

        vReader.Close()
        vCmd = Nothing
        FecharMYSQL()
        Return vOK
    End Function

    ''' <summary>Identifica corretamente o quarto de hora de cada registo</summary>
    Private Function GetHoraFormatada(vHora As String, vQuartoHora As Integer) As String
        Dim vResultado = ""

        ' Quarters 0 to 3 become :00, :15, :30 and :45. Any other value returns "". The hour is
        ' not zero-padded, so (9, 1) gives "9:15".
        Select Case vQuartoHora
            Case 0
                vResultado = vHora & ":00"
            Case 1
                vResultado = vHora & ":15"
            Case 2
                vResultado = vHora & ":30"
            Case 3
                vResultado = vHora & ":45"
        End Select

        Return vResultado
    End Function

    ''' <summary>
    ''' Writes Clientes.csv in the application folder, one line per athlete that is not deleted and
    ''' has a client number above 0. Each line holds the number, name, birth date, mobile and sex.
    ''' The file is then uploaded with connection settings read from the XML under `pDirectorio`.
    ''' </summary>
    Public Function Service000597_1(vIdServico As Object)

        Dim vDir As String
        Dim vPath As String = My.Application.Info.DirectoryPath
        Dim vReader As OleDb.OleDbDataReader
        Dim vQuery As String
        Dim vCommand As OleDb.OleDbCommand
        Dim vTransferido As Boolean
        Dim Registo As String = ""
        Dim vFTP_User As String
        Dim vFTP_Pwd As String
        Dim vFTP_Endereco As String

        AbrirBD(2)
        ' The StreamWriter overwrites any Clientes.csv left by an earlier run.
        Dim sr As New StreamWriter(vPath & "\Clientes.csv")

        vQuery = "select * from atletas where eliminado=0 and numcliente>0"

        vCommand = New OleDb.OleDbCommand(vQuery, vConexao)
        vReader = vCommand.ExecuteReader

        While vReader.Read
            Registo = Registo & vReader("numcliente") & ";"                                        'NumCliente
            Registo = Registo & vReader("nome") & ";"                                              'Nome Cliente
            Registo = Registo &
                      Format(vReader("nascimento"), "dd-MM-yyyy") & ";"                            'Data Nascimento Cliente
            Registo = Registo & vReader("telemovel") & ";"                                         'Telemóvel Cliente

            Registo = Registo & vReader("sexo") & ";"                                              'Sexo
            ' Drops the trailing ";" left after the sex field.
            Registo = Registo.Substring(0, Len(Registo) - 1)
            sr.WriteLine(Registo)
            ' Clears the line buffer, because each field is appended to the previous text.
            Registo = ""
        End While
        vReader.Close()
        vCommand = Nothing

        sr.Close()
        sr.Dispose()

        ' The user, password and address are read from the Service000597_1 node, and each is
        ' passed through DesEncripta before use.
        vFTP_User = XML.LerSettingsXML("Settings/HC/Service000597_1/UserFTP", pDirectorio)
        vFTP_Pwd = XML.LerSettingsXML("Settings/HC/Service000597_1/Pwd", pDirectorio)
        vFTP_Endereco = XML.LerSettingsXML("Settings/HC/Service000597_1/Endereco", pDirectorio)

        vFTP_User = DesEncripta(vFTP_User)
        vFTP_Pwd = DesEncripta(vFTP_Pwd)
        vFTP_Endereco = DesEncripta(vFTP_Endereco)

        ' The function returns the upload's result.
        vTransferido = TransferirParaFTP("CLIENTES.CSV", vFTP_User, vFTP_Pwd, vFTP_Endereco)

        ' Processes pending window messages after the upload, before the result is returned.
        My.Application.DoEvents()
        Return vTransferido
    End Function
#End Region

End Module
