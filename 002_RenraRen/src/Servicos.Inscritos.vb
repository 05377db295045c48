' Rebuilds the rows of table resultados for the local centre under ids 1, 2, 3, 4 and 41 from
' fresh database reads. Inscritos reads an optional start date from the service settings, queues a
' delete of the old rows and runs Correcao. It then loads GetQuery(1) and GetQuery(2) into
' month-keyed lists and walks GetQuery(3) month by month, matching each month against those lists
' and keeping a running balance. After that it queues gender totals from GetQuery(4) and age
' totals from GetQuery(5). Reads and the atletas update run at once on vConexao, but the delete
' and all inserts are only collected in vListSQL and sent in a single call at the end, so any
' failure before that point leaves resultados untouched.
Imports System.IO
Imports System.Data.OleDb
Imports System.Math


Partial Module Servicos

    Partial Public Class Service1

        ''' <summary>
        ''' Returns True only when Correcao and the final ExecutarTransactionMYSQL call both
        ''' succeed; returns False on a Correcao failure or on any exception. idService is used only
        ''' to load the settings that may hold DataInicial.
        ''' </summary>
        Public Shared Function Inscritos(idService)
            Dim vSuccess As Boolean
            Dim vListSQL As New ArrayList
            ' Start date used when DataInicial is empty. Only months that compare strictly later
            ' than this date get rows under ids 1 and 2.
            Dim dataInicio As Date = "2000-01-01"
            Dim sqlQuery As String
            Dim queryId As String
            vSuccess = True
            Try

                Dim listSettings As ArrayList = mySQLBD.CarregarListSettings(idService)

                Dim vDataInicial As String = mySQLBD.LerListSettings(listSettings, "DataInicial")

                ' A non-empty setting must match yyyy-MM-dd exactly, or ParseExact throws and the
                ' Catch block returns False before anything is executed.
                If vDataInicial.Length > 0 Then
                    dataInicio = Date.ParseExact(vDataInicial, "yyyy-MM-dd", Nothing)
                End If

                'DELETE

                sqlQuery = "delete from resultados where centro=" & pCentroLocal &
            " and (id_query=1 or id_query=2 or id_query=3 or id_query=4 or id_query=41)"
                ' The delete is the first entry in vListSQL, so when the list runs in order, the
                ' old rows of these five ids are removed before any new insert for the same ids.
                vListSQL.Add(sqlQuery)

                'FIM - DELETE

                Dim vParamsIns As String = ""

                Dim vParamsGraph As String = ""
                ' totFincIns is the net count for one month; totFinc is the running sum of those
                ' nets across every month read so far.
                Dim novoTotFincIns, totFincIns As Decimal
                Dim novoTotFinc, totFinc, totalInsc,
                    totalInscSemIVA As Decimal
                totFinc = 0
                totalInsc = 0
                totalInscSemIVA = 0
                ' Assigning Nothing to a Long gives 0, so each counter starts at zero and its
                ' first insert gets ordem 1.
                Dim ordemQuery1, ordemQuery2, ordemQuery3 As Long
                ordemQuery1 = Nothing
                ordemQuery2 = Nothing
                ordemQuery3 = Nothing

                Dim readerInscritos As OleDbDataReader
                Dim cmdInscritos As New OleDbCommand
                Dim cmdInscritos2 As New OleDbCommand

                ' Both commands share vConexao; each reader below is closed before the command is
                ' given its next query.
                cmdInscritos.Connection = vConexao
                cmdInscritos2.Connection = vConexao

                'Correcções
                vSuccess = Correcao()

                ' Correcao runs before any query is read, so the figures below reflect its
                ' changes. On False, the queued delete is dropped and never runs.
                If vSuccess = False Then
                    Return False
                End If


                ' Each entry is "yyyy-MM;valor;valortotSemIVA". For example, ano 2023 and mes 3
                ' give "2023-03;1500.25;1220.53".
                Dim vArray1 As New ArrayList
                'INSCRITOS VALOR ANUAL
                sqlQuery = GetQuery(1)

                cmdInscritos.CommandText = sqlQuery
                readerInscritos = cmdInscritos.ExecuteReader()

                While readerInscritos.Read()
                    ' Format "0#" pads the month to two digits, so every key is 7 characters,
                    ' which the Left(..., 7) match below relies on. Commas are turned into dots so
                    ' that Val can read the amounts back.
                    vArray1.Add(readerInscritos("ano") & "-" & Format(readerInscritos("mes"), "0#") & ";" &
                                Replace(readerInscritos("valor"), ",", ".") &
                                ";" & Replace(readerInscritos("valortotSemIVA"), ",", "."))
                End While
                readerInscritos.Close()
                'FIM - INSCRITOS VALOR ANUAL

                'INSCRIÇÕES VALOR ANUAL
                Dim vArray2 As New ArrayList
                ' Same shape as the list from GetQuery(1), so the same 7-character key lookup
                ' works on both.
                sqlQuery = GetQuery(2)
                cmdInscritos.CommandText = sqlQuery
                readerInscritos = cmdInscritos.ExecuteReader()
                While readerInscritos.Read()
                    vArray2.Add(readerInscritos("ano") & "-" & Format(readerInscritos("mes"), "0#") & ";" &
                                Replace(readerInscritos("valor"), ",", ".") &
                                ";" & Replace(readerInscritos("valortotSemIVA"), ",", "."))
                End While
                readerInscritos.Close()
                'FIM - INSCRIÇÕES VALOR ANUAL

                'ASSOCIADOS - ATIVOS  serve para obter valor relativo a cada mês 
                sqlQuery = GetQuery(3)
                cmdInscritos.CommandText = sqlQuery
                readerInscritos = cmdInscritos.ExecuteReader()


                Dim mesPos As String


                While readerInscritos.Read()
                    ' Built as the first day of the month at 00:00:01. With DataInicial 2023-03-01
                    ' (midnight), March compares one second later and is included. With
                    ' DataInicial 2023-03-15, March is excluded and April is the first included
                    ' month.
                    Dim dataPos As String = readerInscritos("ano") & "-" & Format(readerInscritos("mes"), "0#") & "-01 00:00:01"
                    Dim dataPos1 As Date = Date.ParseExact(dataPos, "yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                    mesPos = ""
                    ' Label text for the month: the year, a dash and whatever GetMesExtenso
                    ' returns for the month with argument 1.
                    mesPos = readerInscritos("ano") & "-" & GetMesExtenso(readerInscritos("mes"), 1)

                    ' These locals have no initializer, so in VB they keep the previous
                    ' iteration's value. They are zeroed only inside the date branch, which is the
                    ' only case where they are later written out.
                    Dim rowArray1 As Decimal
                    Dim rowArray1SemIVA As Decimal
                    If Date.Compare(dataPos1, dataInicio) > 0 Then
                        Dim vAnoMesPos As String = (readerInscritos("ano")) & "-" & Format(readerInscritos("mes"), "0#")
                        rowArray1 = 0
                        rowArray1SemIVA = 0
                        ' Linear scan; the first entry whose key matches wins. If the month has no
                        ' entry, the amounts stay 0.
                        For i As Integer = 0 To vArray1.Count - 1
                            Dim vArrayLinha As String = vArray1(i)
                            Dim vAno_Mes As String = Left(vArrayLinha, 7)
                            If vAno_Mes = vAnoMesPos Then
                                Dim vArrayLinhaDividida As String() = vArrayLinha.Split(";")
                                ' Amounts were stored with dots. Val reads the dot as the decimal
                                ' separator whatever the current culture.
                                rowArray1 = Val(vArrayLinhaDividida(1))
                                rowArray1SemIVA = Val(vArrayLinhaDividida(2))
                                Exit For
                            End If
                        Next
                    End If

                    Dim rowArray2 As Decimal
                    Dim rowArray2SemIVA As Decimal
                    If Date.Compare(dataPos1, dataInicio) > 0 Then
                        Dim vAnoMesPos As String = (readerInscritos("ano")) & "-" & Format(readerInscritos("mes"), "0#")
                        rowArray2 = 0
                        rowArray2SemIVA = 0
                        ' Same lookup against the GetQuery(2) list. For example, key "2023-03"
                        ' with entry "2023-03;300;245.9" gives rowArray2 = 300.
                        For i As Integer = 0 To vArray2.Count - 1
                            Dim vArrayLinha As String = vArray2(i)
                            Dim vAno_Mes As String = Left(vArrayLinha, 7)
                            If vAno_Mes = vAnoMesPos Then
                                Dim vArrayLinhaDividida As String() = vArrayLinha.Split(";")
                                rowArray2 = Val(vArrayLinhaDividida(1))
                                rowArray2SemIVA = Val(vArrayLinhaDividida(2))
                                Exit For
                            End If
                        Next
                    End If

                    ' The running total also accumulates months that fall on or before the start
                    ' date, so the first included month already carries the net of every earlier
                    ' month read.
                    totFincIns = (readerInscritos("positivos") - readerInscritos("negativos"))
                    totFinc = totFinc + totFincIns

                    ' The zero check avoids a division by zero when the running total is 0. For
                    ' example, rowArray1 = 1500, rowArray2 = 300 and totFinc = 120 give
                    ' novoTotFinc = 12.5 and novoTotFincIns = 15. Math.Round on Decimal rounds
                    ' midpoints to even.
                    If totFinc = 0 Then
                        novoTotFinc = 0
                        novoTotFincIns = 0
                    Else
                        novoTotFinc = Round((rowArray1 / totFinc), 2)
                        novoTotFincIns = Round(((rowArray1 + rowArray2) / totFinc), 2)
                    End If
                    ' Totals for the month combine both lists, with and without VAT. They are only
                    ' written out for included months.
                    totalInsc = rowArray1 + rowArray2
                    totalInscSemIVA = rowArray1SemIVA + rowArray2SemIVA
                    If Date.Compare(dataPos1, dataInicio) > 0 Then
                        ' Builds a 20-field comma-separated record. Its order is: time, ano, mes,
                        ' label, positivos, negativos, month net, running net, the two amounts,
                        ' the two averages, the four gender counts, the two amounts without VAT
                        ' and the two totals. Amounts pass through Replace so that a decimal comma
                        ' does not split a field.
                        vParamsIns = (Now() & "," & readerInscritos("ano") & "," &
                                   readerInscritos("mes") & "," &
                                   mesPos & "," &
                                   readerInscritos("positivos") & "," &
                                   readerInscritos("negativos") & "," &
                                   totFincIns & "," &
                                   totFinc & "," &
                                           Replace(rowArray1, ",", ".") & "," &
                                           Replace(rowArray2, ",", ".") & "," &
                                           Replace(novoTotFinc, ",", ".") & "," &
                                           Replace(novoTotFincIns, ",", ".") & "," &
                                           readerInscritos("masculinoPos") & "," &
                                           readerInscritos("masculinoNeg") & "," &
                                           readerInscritos("femininoPos") & "," &
                                           readerInscritos("femininoNeg") & "," &
                                           Replace(rowArray1SemIVA, ",", ".") & "," &
                                           Replace(rowArray2SemIVA, ",", ".") & "," &
                                           Replace(totalInsc, ",", ".") & "," &
                                           Replace(totalInscSemIVA, ",", ".")
                                   )

                        ' ordemQuery1 numbers the id 1 rows, one per included month.
                        ordemQuery1 = ordemQuery1 + 1
                        queryId = 1
                        ' The record is stored as a quoted string in resultado, with ordem taken
                        ' from the id 1 counter.
                        sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vParamsIns & "', " & ordemQuery1 & ")"
                        vListSQL.Add(sqlQuery)
                        ' Each id 2 record holds ano, mes, the month label, an age-band label and
                        ' that band's positive and negative counts for the month.
                        vParamsGraph = (readerInscritos("ano") & "," &
                                       readerInscritos("mes") & "," &
                                       mesPos & "," &
                                       "Idade < 16" & "," &
                                       readerInscritos("IdadeMenos16Pos") & "," &
                                       readerInscritos("IdadeMenos16Neg")
                                       )
                        ' ordemQuery2 runs across months and age groups. Each month adds eight rows,
                        ' so the first month uses 1 to 8 and the second 9 to 16.
                        ordemQuery2 = ordemQuery2 + 1
                        queryId = 2
                        sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vParamsGraph & "', " & ordemQuery2 & ")"
                        vListSQL.Add(sqlQuery)
                        ' The seven blocks that follow repeat the same shape with the next age
                        ' band's columns. Each one bumps ordemQuery2 once, keeping the
                        ' eight-per-month sequence.
                        vParamsGraph = (readerInscritos("ano") & "," &
                               readerInscritos("mes") & "," &
                               mesPos & "," &
                               "Idade 16-20" & "," &
                               readerInscritos("Idade1621Pos") & "," &
                               readerInscritos("Idade1621Neg")
                               )
                        ordemQuery2 = ordemQuery2 + 1
                        queryId = 2
                        sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vParamsGraph & "', " & ordemQuery2 & ")"
                        vListSQL.Add(sqlQuery)
                        vParamsGraph = (readerInscritos("ano") & "," &
                               readerInscritos("mes") & "," &
                               mesPos & "," &
                               "Idade 21-30" & "," &
                               readerInscritos("Idade2130Pos") & "," &
                               readerInscritos("Idade2130Neg")
                               )
                        ordemQuery2 = ordemQuery2 + 1
                        queryId = 2
                        sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vParamsGraph & "', " & ordemQuery2 & ")"
                        vListSQL.Add(sqlQuery)
                        vParamsGraph = (readerInscritos("ano") & "," &
                               readerInscritos("mes") & "," &
                               mesPos & "," &
                               "Idade 31-40" & "," &
                               readerInscritos("Idade3140Pos") & "," &
                               readerInscritos("Idade3140Neg")
                               )
                        ordemQuery2 = ordemQuery2 + 1
                        queryId = 2
                        sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vParamsGraph & "', " & ordemQuery2 & ")"
                        vListSQL.Add(sqlQuery)
                        vParamsGraph = (readerInscritos("ano") & "," &
                               readerInscritos("mes") & "," &
                               mesPos & "," &
                               "Idade 41-50" & "," &
                               readerInscritos("Idade4150Pos") & "," &
                               readerInscritos("Idade4150Neg")
                               )
                        ordemQuery2 = ordemQuery2 + 1
                        queryId = 2
                        sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vParamsGraph & "', " & ordemQuery2 & ")"
                        vListSQL.Add(sqlQuery)
                        vParamsGraph = (readerInscritos("ano") & "," &
                               readerInscritos("mes") & "," &
                               mesPos & "," &
                               "Idade 51-60" & "," &
                               readerInscritos("Idade5160Pos") & "," &
                               readerInscritos("Idade5160Neg")
                               )
                        ordemQuery2 = ordemQuery2 + 1
                        queryId = 2
                        sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vParamsGraph & "', " & ordemQuery2 & ")"
                        vListSQL.Add(sqlQuery)
                        vParamsGraph = (readerInscritos("ano") & "," &
                               readerInscritos("mes") & "," &
                               mesPos & "," &
                               "Idade 61-70" & "," &
                               readerInscritos("Idade6170Pos") & "," &
                               readerInscritos("Idade6170Neg")
                               )
                        ordemQuery2 = ordemQuery2 + 1
                        queryId = 2
                        sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vParamsGraph & "', " & ordemQuery2 & ")"
                        vListSQL.Add(sqlQuery)
                        ' The last band of the month. After it, ordemQuery2 is a multiple of
                        ' eight: 8 after the first included month, 16 after the second.
                        vParamsGraph = (readerInscritos("ano") & "," &
                               readerInscritos("mes") & "," &
                               mesPos & "," &
                               "Idade > 70" & "," &
                               readerInscritos("IdadeMais70Pos") & "," &
                               readerInscritos("IdadeMais70Neg")
                               )
                        ordemQuery2 = ordemQuery2 + 1
                        queryId = 2
                        sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vParamsGraph & "', " & ordemQuery2 & ")"
                        vListSQL.Add(sqlQuery)
                    End If
                End While
                ' After this close, vListSQL holds one id 1 row and eight id 2 rows for each
                ' included month.
                readerInscritos.Close()
                'FIM - atletas, inscritos ativos

                sqlQuery = "update atletas SET sexo='F', SINC=0, CENTRO=" & pCentroLocal &
                                        " WHERE SEXO IS NULL And CENTROLOCAL=" & pCentroLocal

                ' Runs at once, not through vListSQL. It therefore stays applied even if the final
                ' call fails. Because it runs before GetQuery(4), those athletes are then counted
                ' under "F" in the gender totals.
                cmdInscritos.CommandText = sqlQuery
                cmdInscritos.ExecuteNonQuery()


                'Total Feminino/Masculino
                Dim strSexo As String = ""
                sqlQuery = GetQuery(4)
                cmdInscritos.CommandText = sqlQuery
                readerInscritos = cmdInscritos.ExecuteReader()

                While readerInscritos.Read()
                    ' Any sexo value other than "F" is labelled Masculino.
                    If (readerInscritos("sexo") = "F") Then
                        strSexo = "Feminino"
                    Else
                        strSexo = "Masculino"
                    End If
                    ' Record format is label, comma-space, count; for example "Feminino, 42".
                    vParamsIns = strSexo & ", " & readerInscritos("TotalSexo")
                    ' ordemQuery3 numbers the id 3 gender rows, starting at 1.
                    ordemQuery3 = ordemQuery3 + 1
                    queryId = 3
                    sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vParamsIns & "', " & ordemQuery3 & ")"
                    vListSQL.Add(sqlQuery)
                End While
                readerInscritos.Close()
                'FIM - Total Feminino/Masculino


                sqlQuery = GetQuery(5)
                cmdInscritos.CommandText = sqlQuery
                readerInscritos = cmdInscritos.ExecuteReader()

                'Idades
                While readerInscritos.Read()
                    ' Each row read overwrites vParamsIns, so only the last row's nine totals
                    ' reach the single id 4 insert below.
                    vParamsIns = readerInscritos("Total0015") & ", " &
                    readerInscritos("Total1620") & ", " &
                    readerInscritos("Total2130") & ", " &
                    readerInscritos("Total3140") & ", " &
                    readerInscritos("Total4150") & ", " &
                    readerInscritos("Total5160") & ", " &
                    readerInscritos("Total6170") & ", " &
                    readerInscritos("Total7100") & ", " &
                    readerInscritos("Total")

                End While
                readerInscritos.Close()

                ' Id 4 always gets exactly one row, with ordem 1.
                Dim vOrdem As String = "1"
                queryId = 4
                sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vParamsIns & "', " & vOrdem & ")"
                vListSQL.Add(sqlQuery)
                'Idades
                sqlQuery = GetQuery(5)
                cmdInscritos.CommandText = sqlQuery
                readerInscritos = cmdInscritos.ExecuteReader()

                ' The detail rows go under id 41, apart from the summary row of id 4.
                queryId = 41
                Dim vTexto As String
                While readerInscritos.Read()
                    ' Ordem 1 to 9 is fixed per band rather than counted. If the query returns
                    ' more than one row, the ordem values repeat.
                    vOrdem = "1"
                    vTexto = "Idade < 16," & readerInscritos("Total0015")
                    sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vTexto & "', " & vOrdem & ")"
                    vListSQL.Add(sqlQuery)

                    vOrdem = "2"
                    vTexto = "Idade 16-20," & readerInscritos("Total1620")
                    sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vTexto & "', " & vOrdem & ")"
                    vListSQL.Add(sqlQuery)

                    vOrdem = "3"
                    vTexto = "Idade 21-30," & readerInscritos("Total2130")
                    sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vTexto & "', " & vOrdem & ")"
                    vListSQL.Add(sqlQuery)

                    vOrdem = "4"
                    vTexto = "Idade 31-40," & readerInscritos("Total3140")
                    sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vTexto & "', " & vOrdem & ")"
                    vListSQL.Add(sqlQuery)

                    vOrdem = "5"
                    vTexto = "Idade 41-50," & readerInscritos("Total4150")
                    sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vTexto & "', " & vOrdem & ")"
                    vListSQL.Add(sqlQuery)

                    vOrdem = "6"
                    vTexto = "Idade 51-60," & readerInscritos("Total5160")
                    sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vTexto & "', " & vOrdem & ")"
                    vListSQL.Add(sqlQuery)

                    vOrdem = "7"
                    vTexto = "Idade 61-70," & readerInscritos("Total6170")
                    sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vTexto & "', " & vOrdem & ")"
                    vListSQL.Add(sqlQuery)

                    vOrdem = "8"
                    vTexto = "Idade > 70," & readerInscritos("Total7100")
                    sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vTexto & "', " & vOrdem & ")"
                    vListSQL.Add(sqlQuery)

                    vOrdem = "9"
                    ' The ninth row carries the overall Total column next to the eight bands.
                    vTexto = "Total," & readerInscritos("Total")
                    sqlQuery = "insert into resultados (id_query, centro, resultado, ordem) values (" & queryId & ", " & pCentroLocal & ", '" & vTexto & "', " & vOrdem & ")"
                    vListSQL.Add(sqlQuery)
                End While
                readerInscritos.Close()
                'FIM - Idades

                cmdInscritos = Nothing


                ' Everything queued since the delete is handed over in one call, and its success
                ' flag becomes the method's result.
                vSuccess = mySQLBD.ExecutarTransactionMYSQL(vListSQL)

                Return vSuccess

            Catch ex As Exception
                ' StreamWriter opened with only a path overwrites Error.txt in the application
                ' folder, so the file holds just the latest exception message. The method then
                ' returns False, and nothing queued in vListSQL is executed.
                Dim vFicheiro As String = "Error.txt"
                Dim writer As StreamWriter = New StreamWriter(My.Application.Info.DirectoryPath & "\" & vFicheiro)
                writer.WriteLine(ex.Message.ToString())
                writer.Close()
                writer.Dispose()
                Return False
            End Try
        End Function

    End Class

End Module
