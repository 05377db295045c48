''' <summary>
''' Runs scheduled back-office jobs over the shared OleDb connection vConexao. The jobs generate
''' recurring invoices from instalment plans, send queued email expeditions, open and advance
''' debt-collection processes with notification emails, export purchase and account-movement
''' spreadsheets, and push purchase totals to a MySQL results table. Invoicing runs
''' CriarFaturaRecorrente → ReplicarLinhaParcelar → ReplicarFatura or ReplicarFaturaJuros →
''' InserirCabDoc. Rows pass between these methods as tab-separated strings whose field positions
''' must match on both sides. The debt jobs read SQL built by GetQueryMG and format email bodies
''' through PreparaEnvioEmailDivida/II. SQL text is built by concatenation, with decimal commas
''' turned into dots and dates written as dd-MM-yyyy under "set dateformat dmy".
''' </summary>
Module ServicosMG

    ''' <summary>
    ''' Works in two passes. The first extends due non-amortising plans by one instalment each
    ''' through ReplicarLinhaParcelar. The second reads every unbilled line dated up to today and
    ''' groups consecutive rows of the same plan. It turns each group into one invoice through
    ''' ReplicarFatura, or through ReplicarFaturaJuros for amortising plans. It returns False as
    ''' soon as a row's year has no type-1 series; rows collected but not yet flushed are then left
    ''' unbilled. Otherwise it returns True.
    ''' </summary>
    Public Function CriarFaturaRecorrente(vIdServico As Object)
        Dim vSQL As String = ""
        Dim vReader As OleDb.OleDbDataReader

        vSQL = ""
        ' A plan qualifies while it is open, non-amortising and has instalments left to post, and
        ' its last posted date plus one month falls no later than ten days from now. Example: last
        ' posted 05-03, today 28-03 → 05-04 <= 07-04, so the April instalment is generated ahead
        ' of its date.
        vSQL += " select * from parcelares where processoencerrado=0 and amortiza=0 and ultimaprestacaolancada < numprestacoes and dateadd(month, 1, ultimadatalancada) <= dateadd(day, 10, getdate()) "

        Dim vCommand As New OleDb.OleDbCommand(vSQL, vConexao)
        vReader = vCommand.ExecuteReader

        Do While vReader.Read

            ' Each call posts exactly one instalment and advances the plan's markers, so a plan
            ' several months behind catches up one instalment per run.
            ReplicarLinhaParcelar(vReader("ID_parcelares"), vReader("UltimaDataLancada"))

        Loop
        vReader.Close()

        ' Plan id of the group being collected; -1 means nothing is collected yet, which
        ' suppresses a flush on the first row.
        Dim vIDprocesso As Long = -1
        ' One tab-separated string per row of the current group; ReplicarFatura,
        ' ReplicarFaturaJuros and InserirCabDoc read its fields by index, so the build order below
        ' must not change.
        Dim vArrayLinhas As New ArrayList
        Dim vLinha As String = ""
        Dim vTotalLinha As Double
        Dim vTotPrestacao As Double
        Dim vAmortiza As Boolean = False

        ' Year of the previous row; the starting value 1900 forces the series check on the first
        ' row.
        Dim vYearSerie As Integer = 1900
        ' Running totals of the current group, reset after each flush and passed to InserirCabDoc
        ' for the header totals and the signed string.
        Dim vValorTotalSemIVA, vValorTotalIVA, vValorTotalComIVA As Decimal
        vValorTotalSemIVA = 0
        vValorTotalIVA = 0
        vValorTotalComIVA = 0

        Dim vCmd As New OleDb.OleDbCommand
        Dim vOldParcelar = -1

        vCmd.Connection = vConexao

        vSQL = ""
        vSQL += " SELECT Parcelares.ID_Parcelares, Parcelares.NumPrestacoes, "
        vSQL += " ParcelaresLinhas.Data, ParcelaresLinhas.DataPeriodo, ParcelaresLinhas.ValorIVA, ParcelaresLinhas.Total, ParcelaresLinhas.ValorFaturado, ParcelaresLinhas.ID_ParcelaresLinhas, "
        vSQL += " ParcelaresLinhas.ValorFaturado_id_CabDoc, ParcelaresLinhas.TaxaIva, ParcelaresLinhas.Valor, ParcelaresLinhas.Quantidade, Parcelares.Amortiza, ParcelaresLinhas.id_Artigo,"
        vSQL += " ParcelaresLinhas.NumPrestacao,"
        vSQL += " ParcelaresLinhas.DataPeriodo,"
        vSQL += " Artigos.CodArtigo, Artigos.Descricao, Artigos.id_IVAMI,"
        vSQL += " Clientes.ID_Cliente, Clientes.Nome, Clientes.Contribuinte, Clientes.Morada1, Clientes.Morada2, Clientes.CodigoPostal, Clientes.Localidade,"
        vSQL += " Clientes.id_Pais, Clientes.TipoMercado,"
        vSQL += " Paises.PaisAlf, Paises.Descricao as DescricaoPais"
        vSQL += " FROM Parcelares INNER JOIN"
        vSQL += " ParcelaresLinhas ON Parcelares.ID_Parcelares = ParcelaresLinhas.id_Parcelares INNER JOIN"
        vSQL += " Clientes ON Parcelares.id_Cliente = Clientes.ID_Cliente INNER JOIN"
        vSQL += " Artigos ON ParcelaresLinhas.id_Artigo = Artigos.ID_Artigo INNER JOIN"
        vSQL += " Paises ON Clientes.ID_pais = Paises.ID_Pais"
        ' Only lines not yet invoiced, dated today or earlier, of open plans are read. Because
        ' rows are ordered by date before plan, one plan's lines on different dates can be split
        ' by another plan's rows. Example: plan 7 on 01-03, plan 9 on 01-03, plan 7 on 01-04 gives
        ' two separate invoices for plan 7.
        vSQL += " WHERE (ParcelaresLinhas.ValorFaturado = 0) AND (ParcelaresLinhas.Data <= GETDATE()) and (Parcelares.processoencerrado=0)"
        vSQL += " ORDER BY ParcelaresLinhas.Data, Parcelares.ID_Parcelares, ParcelaresLinhas.ID_ParcelaresLinhas"

        ' Reuses the first command, whose reader was closed above, while vCmd serves the series
        ' lookups inside the loop.
        vCommand.CommandText = vSQL
        vReader = vCommand.ExecuteReader
        Dim vValorTotalAmortizacao As Double

        Do While vReader.Read

            ' The series number is the year followed by "01", e.g. 2024 → 202401; it is checked
            ' only when the year differs from the previous row's.
            If Year(vReader("Data")) <> vYearSerie Then
                vSQL = "SELECT count(*) FROM series Where id_TipoDoc=1 and Serie=" & Year(vReader("Data")) & "01"
                vCmd.CommandText = vSQL
                ' No type-1 series for that year stops the whole run: the reader is closed and the
                ' rows gathered so far are not invoiced.
                If vCmd.ExecuteScalar = 0 Then
                    vReader.Close()
                    Return False
                End If
            End If

            ' A group is flushed when the process changes, or after every single row of an
            ' amortising process. Amortising invoices therefore always hold one line. vIDprocesso
            ' starts at -1, so the first row never flushes.
            If (vReader("ID_Parcelares") <> vIDprocesso And vIDprocesso > -1) Or vAmortiza = True Then
                If vAmortiza Then
                    'isto serve para as amortizações
                    ReplicarFaturaJuros(vArrayLinhas, vIDprocesso, vYearSerie, vValorTotalSemIVA, vValorTotalIVA, vValorTotalComIVA)
                Else
                    ' vYearSerie still holds the year of the group's last row (it moves to this
                    ' row's year after the flush), so the group is numbered in its own year's series.
                    ReplicarFatura(vArrayLinhas, vIDprocesso, vYearSerie, vValorTotalSemIVA, vValorTotalIVA, vValorTotalComIVA)
                End If
                ' Clearing the list and totals after a flush makes the current row the first of a
                ' new group.
                vArrayLinhas.Clear()
                vValorTotalSemIVA = 0
                vValorTotalIVA = 0
                vValorTotalComIVA = 0
            End If
            ' Updated only after the flush, so a flushed group is numbered in the series of its
            ' own last row's year.
            vYearSerie = Year(vReader("Data"))

            ' The Amortiza flag of this row decides whether the next iteration flushes
            ' immediately, which keeps amortising invoices to one line.
            vAmortiza = vReader("Amortiza")

            ' Net line value = quantity × unit value; the instalment value adds the stored VAT
            ' amount. Example: 2 × 50 with valoriva 23 → 100 net and 123 per instalment.
            vTotalLinha = vReader("quantidade") * vReader("valor")
            vTotPrestacao = vTotalLinha + vReader("valoriva")

            Dim vDataCabDoc As Date
            Dim vDataInicioPeriodoFaturado As Date
            Dim vDataFimPeriodoFaturado As Date

            vDataCabDoc = vReader("data")
            vDataInicioPeriodoFaturado = vReader("DataPeriodo")
            ' The period ends one month after DataPeriodo, minus one day: 01-03 → 31-03. Starting
            ' from 31-01, DateAdd clamps to the end of February, so the end becomes the day before
            ' that.
            vDataFimPeriodoFaturado = DateAdd(DateInterval.Month, 1, vReader("DataPeriodo"))
            vDataFimPeriodoFaturado = DateAdd(DateInterval.Day, -1, vDataFimPeriodoFaturado)

            vLinha = ""
            vIDprocesso = vReader("ID_Parcelares")

            ' Fields 0–8: plan id, client id, article id, quantity, unit value, VAT rate, VAT
            ' amount, stored total, document date. Numbers are written in the current culture;
            ' readers swap commas for dots before building SQL.
            vLinha = vLinha & vReader("ID_Parcelares") & Chr(9)
            vLinha = vLinha & vReader("id_Cliente") & Chr(9)

            vLinha = vLinha & vReader("id_artigo") & Chr(9)
            vLinha = vLinha & vReader("quantidade") & Chr(9)
            vLinha = vLinha & vReader("valor") & Chr(9)
            vLinha = vLinha & vReader("taxaiva") & Chr(9)
            vLinha = vLinha & vReader("valoriva") & Chr(9)
            vLinha = vLinha & vReader("total") & Chr(9)

            vLinha = vLinha & vDataCabDoc.ToString("dd-MM-yyyy") & Chr(9)

            ' Fields 9–12: article code, description, VAT id and the computed net line value.
            vLinha = vLinha & vReader("codArtigo") & Chr(9)
            vLinha = vLinha & vReader("descricao") & Chr(9)
            vLinha = vLinha & vReader("id_IVAMI") & Chr(9)

            vLinha = vLinha & vTotalLinha & Chr(9)


            ' Fields 13–20: customer name, tax number, two address lines, postal code, locality,
            ' country id, market type; InserirCabDoc copies them into the header.
            vLinha = vLinha & vReader("nome") & Chr(9)
            vLinha = vLinha & vReader("contribuinte") & Chr(9)
            vLinha = vLinha & vReader("morada1") & Chr(9)
            vLinha = vLinha & vReader("morada2") & Chr(9)
            vLinha = vLinha & vReader("codigoPostal") & Chr(9)
            vLinha = vLinha & vReader("localidade") & Chr(9)
            vLinha = vLinha & vReader("id_pais") & Chr(9)
            vLinha = vLinha & vReader("tipomercado") & Chr(9)

            ' Field 21: plan line id, used to mark the line invoiced and link it to the new
            ' header.
            vLinha = vLinha & vReader("ID_ParcelaresLinhas") & Chr(9)

            ' Fields 22–25: country description, country alpha code and the period start and end
            ' as dd-MM-yyyy, parsed back with ParseExact in that exact format.
            vLinha = vLinha & vReader("DescricaoPais") & Chr(9)
            vLinha = vLinha & vReader("PaisAlf") & Chr(9)
            vLinha = vLinha & vDataInicioPeriodoFaturado.ToString("dd-MM-yyyy") & Chr(9)
            vLinha = vLinha & vDataFimPeriodoFaturado.ToString("dd-MM-yyyy") & Chr(9)

            ' Fields 26–28: instalment number, total instalments and net plus VAT; field 28 ends
            ' the string with no trailing tab.
            vLinha = vLinha & vReader("numprestacao") & Chr(9)
            vLinha = vLinha & vReader("numprestacoes") & Chr(9)

            vLinha = vLinha & vTotPrestacao
            vArrayLinhas.Add(vLinha)

            'espraiar as linhas.
            vValorTotalSemIVA += vTotalLinha

            ' VAT and gross totals accumulate per group; the gross total ends up in both the
            ' header's ValorTotcomIVA and the signed string.
            vValorTotalIVA += vReader("valoriva")
            vValorTotalComIVA = vValorTotalComIVA + vTotalLinha + vReader("valoriva")

        Loop
        ' Flushes the final group after the loop, choosing the routine by the last row's Amortiza
        ' flag exactly as inside the loop.
        If vArrayLinhas.Count > 0 Then
            If vAmortiza Then
                'isto serve para as amortizações
                ReplicarFaturaJuros(vArrayLinhas, vIDprocesso, vYearSerie, vValorTotalSemIVA, vValorTotalIVA, vValorTotalComIVA)
            Else
                ReplicarFatura(vArrayLinhas, vIDprocesso, vYearSerie, vValorTotalSemIVA, vValorTotalIVA, vValorTotalComIVA)
            End If

        End If

        vReader.Close()

        Return True


    End Function

    ''' <summary>
    ''' Posts the next instalment of a plan. It copies the plan's template lines (linhasmodelo=1)
    ''' with an instalment number one higher than the latest. It dates the copy one month after the
    ''' latest line's date and period. It then stores that number and date on the plan. When the
    ''' plan has no template lines nothing is inserted, but the plan update still runs. Returns
    ''' True.
    ''' </summary>
    Public Function ReplicarLinhaParcelar(vIDprocesso As Long, vDataDoc As Date)

        Dim vSQL As String = ""
        Dim vReader As OleDb.OleDbDataReader
        Dim vLinha As String = ""
        Dim vArrayLinhas As New ArrayList
        Dim vArrayLinhasTxt As New ArrayList
        Dim vDataLinhaCabDoc, vDataLinhaPeriodo, vDataLinhaFimPeriodo As Date
        Dim vNumPrestacaoLinha As Long = 0

        ' Each template line becomes a ';'-joined string: 0 article, 1 quantity, 2 value, 3 date,
        ' 4 period, 5 VAT rate, 6 VAT amount, 7 total, 8 inserting user, 9 dd flag as 1/0. Fields
        ' 3 and 4 are not used in the insert.
        vSQL = "select * from parcelaresLinhas where id_parcelares=" & vIDprocesso & " and linhasmodelo=1 order by id_parcelaresLinhas"
        Dim vCmd As New OleDb.OleDbCommand(vSQL, vConexao)
        vReader = vCmd.ExecuteReader

        Do While vReader.Read

            vLinha = ""
            vLinha = vLinha & vReader("id_Artigo") & ";"
            vLinha = vLinha & vReader("quantidade") & ";"
            vLinha = vLinha & vReader("valor") & ";"
            vLinha = vLinha & vReader("data") & ";"
            vLinha = vLinha & vReader("dataperiodo") & ";"
            vLinha = vLinha & vReader("TaxaIva") & ";"
            vLinha = vLinha & vReader("valorIVA") & ";"
            vLinha = vLinha & vReader("total") & ";"
            vLinha = vLinha & vReader("id_userInsereLinha") & ";"
            vLinha = vLinha & IIf(vReader("dd"), "1", "0")

            vArrayLinhas.Add(vLinha)

        Loop
        vReader.Close()

        ' The latest instalment drives the new dates. Example: instalment 5 dated 15-06 with
        ' period 01-06 → instalment 6 dated 15-07 with period 01-07.
        vSQL = "select top 1 * from parcelaresLinhas where id_parcelares=" & vIDprocesso & " order by numprestacao desc"
        vCmd.CommandText = vSQL
        vReader = vCmd.ExecuteReader
        Do While vReader.Read
            vDataLinhaCabDoc = DateAdd(DateInterval.Month, 1, vReader("data"))
            vDataLinhaPeriodo = DateAdd(DateInterval.Month, 1, vReader("dataPeriodo"))
            vDataLinhaFimPeriodo = DateAdd(DateInterval.Month, 1, vDataLinhaPeriodo)
            vDataLinhaFimPeriodo = DateAdd(DateInterval.Day, -1, vDataLinhaFimPeriodo)
            vNumPrestacaoLinha = vReader("numprestacao") + 1
        Loop
        vReader.Close()


        Dim vArray() As String
        For i As Integer = 0 To vArrayLinhas.Count - 1

            vLinha = vArrayLinhas(i)
            vArray = vLinha.Split(";")
            vSQL = ""
            ' Copies are inserted with linhasModelo=0 so they are never taken as templates, and
            ' with Agrupamento 1. "set dateformat dmy" makes the dd-MM-yyyy literals parse as
            ' day-month-year; numeric fields get dots for decimal commas.
            vSQL += " set dateformat dmy insert into parcelaresLinhas (id_Parcelares, NumPrestacao, Agrupamento, Data, DataPeriodo, linhasModelo, "
            vSQL += " id_Artigo, quantidade, "
            vSQL += " valor, taxaIva, valorIVA, Total, id_userInsereLinha, dd, dataHoraRegisto) "
            vSQL += " values (" & vIDprocesso & "," & vNumPrestacaoLinha & ", 1, '" & vDataLinhaCabDoc.ToString("dd-MM-yyyy") & "', '" & vDataLinhaPeriodo.ToString("dd-MM-yyyy") & "', 0, "
            vSQL += vArray(0) & ", " & Replace(vArray(1), ",", ".") & ", "
            vSQL += Replace(vArray(2), ",", ".") & ", " & Replace(vArray(5), ",", ".") & ", " & Replace(vArray(6), ",", ".") & ", " & Replace(vArray(7), ",", ".") & ", " & vArray(8) & ", " & vArray(9) & ", getdate() )"

            vCmd.CommandText = vSQL
            vCmd.ExecuteNonQuery()

        Next

        ' Advances the plan's markers, which the first query of CriarFaturaRecorrente compares
        ' with NumPrestacoes and with the ten-day window.
        vSQL = "set dateformat dmy update parcelares set ultimaprestacaolancada=" & vNumPrestacaoLinha & ", ultimadataLancada='" & vDataLinhaCabDoc.ToString("dd-MM-yyyy") & "' where id_parcelares=" & vIDprocesso

        vCmd.CommandText = vSQL
        vCmd.ExecuteNonQuery()


        Return True

    End Function

    ''' <summary>
    ''' Turns one group of rows into one invoice. The first row creates the header through
    ''' InserirCabDoc, then each row becomes a LinhasDoc item and its plan line is marked invoiced.
    ''' Zero-value text lines follow. When the last row's article id is "810" there is one "PROCESSO
    ''' Nº" line; otherwise the plan's ordered text templates are used, filled from the last row.
    ''' Returns True.
    ''' </summary>
    Public Function ReplicarFatura(vArrayListDadosFatura As ArrayList, vProcesso As Long,
                                   vYearSerie As Integer,
                                   vValorTotalSemIVA As Decimal,
                                   vValorIVA As Decimal,
                                   vValorTotalComIVA As Decimal) As Object

        Dim vSQL As String = ""
        Dim vArray(30) As String
        Dim vIDdoc As Long = 0
        Dim vIDlinha As Long = 0
        Dim vString As String = ""
        Dim vLinhaGrid As Integer = 0
        Dim vNumLinhaDoc As Integer = 0
        Dim vArrayFields As New ArrayList
        Dim vArrayTexto As New ArrayList

        Dim vArrayLinhasInNota As New ArrayList
        Dim vDataNota, vDataPeriodoAgrup As Date


        Dim vdescTag As String = ""


        Dim vCmd As New OleDb.OleDbCommand
        vCmd.Connection = vConexao


        For i As Integer = 0 To vArrayListDadosFatura.Count - 1

            vSQL = vArrayListDadosFatura(i)
            vArray = vSQL.Split(vbTab)
            If i = 0 Then
                ' The header is created once, from the first row's customer fields and document
                ' date, with the totals the caller accumulated for the whole group.
                vIDdoc = InserirCabDoc(vSQL, vYearSerie, vValorTotalSemIVA, vValorIVA, vValorTotalComIVA)
            End If

            ' vLinhaGrid numbers every line of the document, while vNumLinhaDoc numbers only item
            ' lines; the text lines added later carry LinhaDoc 0.
            vIDlinha = GetNewRegisto("LinhasDoc", "ID_LinhasDoc")

            vLinhaGrid += 1
            vNumLinhaDoc += 1

            vArrayFields.Clear()
            ' Each entry is "column<TAB>value" for GetStringInsert; text values are quoted with
            ' embedded quotes doubled, and numbers use dots.
            vArrayFields.Add("ID_LinhasDoc" & vbTab & vIDlinha)
            vArrayFields.Add("id_CabDoc" & vbTab & vIDdoc)
            vArrayFields.Add("LinhaGrid" & vbTab & vLinhaGrid)
            vArrayFields.Add("LinhaDoc" & vbTab & vNumLinhaDoc)

            vArrayFields.Add("id_Artigo" & vbTab & vArray(2))
            vArrayFields.Add("Descricao" & vbTab & "'" & Replace(vArray(10), "'", "''") & "'")
            vArrayFields.Add("CodBarArt" & vbTab & "'" & Replace(vArray(9), "'", "''") & "'")

            vArrayFields.Add("Quantidade" & vbTab & Replace(vArray(3), ",", "."))
            vArrayFields.Add("Valor" & vbTab & Replace(vArray(4), ",", "."))
            vArrayFields.Add("Desconto" & vbTab & 0)
            vArrayFields.Add("TaxaIva" & vbTab & Replace(vArray(5), ",", "."))
            vArrayFields.Add("TipoCatIVA" & vbTab & "'NOR'")
            vArrayFields.Add("id_IVAMI" & vbTab & vArray(11))
            ' The gross line value comes from the stored total (field 7), whereas
            ' ReplicarFaturaJuros uses net plus VAT (field 28).
            vArrayFields.Add("TotcomIVA" & vbTab & Replace(vArray(7), ",", "."))
            ' The net value is the quantity × unit value computed by CriarFaturaRecorrente (field
            ' 12).
            vArrayFields.Add("TotsemIVA" & vbTab & Replace(vArray(12), ",", "."))
            vArrayFields.Add("TotIVA" & vbTab & Replace(vArray(6), ",", "."))
            vArrayFields.Add("DataHoraRegisto" & vbTab & "getdate()")

            vString = GetStringInsert(vArrayFields, "LinhasDoc", "")
            vCmd.CommandText = vString
            vCmd.ExecuteNonQuery()

            ' Setting ValorFaturado=1 removes the line from CriarFaturaRecorrente's selection
            ' (ValorFaturado = 0), so the next run does not invoice it again.
            vString = "update parcelareslinhas set ValorFaturado=1, ValorFaturado_id_CabDoc=" & vIDdoc & " where ID_parcelaresLinhas=" & vArray(21)
            vCmd.CommandText = vString
            vCmd.ExecuteNonQuery()

        Next

        Dim vDataPeriodoIni As Date
        Dim vDataPeriodoFim As Date
        Dim vSerie As Integer

        ' vArray still holds the last row after the loop, so the period dates and instalment
        ' numbers in the text lines come from the group's last row.
        vDataPeriodoIni = DateTime.ParseExact(vArray(24), "dd-MM-yyyy", Nothing)
        vDataPeriodoFim = DateTime.ParseExact(vArray(25), "dd-MM-yyyy", Nothing)

        ' A string comparison on the article id field of the last row selects the single "PROCESSO
        ' Nº" text line instead of the templates.
        If vArray(2) = "810" Then

            vArrayTexto.Clear()

            vSQL = "PROCESSO Nº " & vProcesso

            vArrayTexto.Add(vSQL)

        Else

            vArrayTexto.Clear()
            ' Templates are read in ordem and fill these placeholders: {Data1}/{Data2} period
            ' dates, {Mes1} month name, {Ano1} year, {NumPrestacao}/{TotalPrestacoes} and
            ' {NumProcesso}. Example: "Prestação {NumPrestacao}/{TotalPrestacoes}" with fields 3
            ' and 12 → "PRESTAÇÃO 3/12".
            vString = "select * from ParcelaresLinhasTxt where id_parcelares=" & vProcesso & " order by ordem"
            vCmd.CommandText = vString
            Dim vReader As OleDb.OleDbDataReader = vCmd.ExecuteReader

            Do While vReader.Read

                vSQL = vReader("descricao")
                vSQL = Replace(vSQL, "{Data1}", vDataPeriodoIni.ToString("dd-MM-yyyy"))
                vSQL = Replace(vSQL, "{Data2}", vDataPeriodoFim.ToString("dd-MM-yyyy"))

                vSQL = Replace(vSQL, "{Mes1}", GetMesExtenso(Month(vDataPeriodoIni), 2))
                vSQL = Replace(vSQL, "{Ano1}", Year(vDataPeriodoIni))

                vSQL = Replace(vSQL, "{NumPrestacao}", vArray(26))
                vSQL = Replace(vSQL, "{TotalPrestacoes}", vArray(27))

                vSQL = Replace(vSQL, "{NumProcesso}", vProcesso)

                ' In VB an empty string equals Nothing, so both null and empty text skip ToUpper
                ' and reach the list as they are.
                If vSQL = Nothing Then
                Else
                    vSQL = vSQL.ToUpper
                End If
                vArrayTexto.Add(vSQL)

            Loop
            vReader.Close()

        End If

        For i As Integer = 0 To vArrayTexto.Count - 1

            vIDlinha = GetNewRegisto("LinhasDoc", "ID_LinhasDoc")

            vLinhaGrid += 1
            ' Text lines carry zero quantities and amounts and category 'ISE', so they add nothing
            ' to the document totals.
            vNumLinhaDoc = 0

            vArrayFields.Clear()
            vArrayFields.Add("ID_LinhasDoc" & vbTab & vIDlinha)
            vArrayFields.Add("id_CabDoc" & vbTab & vIDdoc)
            vArrayFields.Add("LinhaGrid" & vbTab & vLinhaGrid)
            vArrayFields.Add("LinhaDoc" & vbTab & vNumLinhaDoc)
            ' Null or empty text is stored as an empty quoted string, so the insert still has a
            ' Descricao value.
            If vArrayTexto(i) = Nothing Then
                vSQL = "''"
                vArrayFields.Add("Descricao" & vbTab & vSQL)
            Else

                vArrayFields.Add("Descricao" & vbTab & "'" & Replace(vArrayTexto(i).ToString, "'", "''") & "'")
            End If

            vArrayFields.Add("id_Artigo" & vbTab & "0")
            vArrayFields.Add("CodBarArt" & vbTab & "''")
            vArrayFields.Add("Quantidade" & vbTab & "0")
            vArrayFields.Add("Valor" & vbTab & "0")
            vArrayFields.Add("Desconto" & vbTab & "0")
            vArrayFields.Add("TaxaIva" & vbTab & "0")
            vArrayFields.Add("TipoCatIVA" & vbTab & "'ISE'")
            vArrayFields.Add("id_IVAMI" & vbTab & "0")
            vArrayFields.Add("TotcomIVA" & vbTab & "0")
            vArrayFields.Add("TotsemIVA" & vbTab & "0")
            vArrayFields.Add("TotIVA" & vbTab & "0")
            vArrayFields.Add("DataHoraRegisto" & vbTab & "getdate()")

            vString = GetStringInsert(vArrayFields, "LinhasDoc", "")
            vCmd.CommandText = vString
            vCmd.ExecuteNonQuery()

        Next

        Return True

    End Function
    ''' <summary>
    ''' Amortising variant of ReplicarFatura. The caller flushes after every amortising row, so the
    ''' list holds one row: one header, one item line and the plan's text templates, with no "810"
    ''' case. It also writes this row's date and instalment number back to the plan. This is where
    ''' an amortising plan's markers move, since the first query of CriarFaturaRecorrente skips
    ''' amortiza=1. Returns True.
    ''' </summary>
    Public Function ReplicarFaturaJuros(vArrayListDadosFatura As ArrayList, vProcesso As Long,
                                        vYearSerie As Integer,
                                        vValorTotalSemIVA As Decimal,
                                        vValorIVA As Decimal,
                                        vValorTotalComIVA As Decimal) As Object

        Dim vSQL As String = ""
        Dim vArray(30) As String
        Dim vIDdoc As Long = 0
        Dim vIDlinha As Long = 0
        Dim vString As String = ""
        Dim vLinhaGrid As Integer = 0
        Dim vNumLinhaDoc As Integer = 0
        Dim vArrayFields As New ArrayList
        Dim vArrayTexto As New ArrayList
        Dim vDataPeriodoIni, vDataPeriodoFim As Date


        Dim vCmd As New OleDb.OleDbCommand
        vCmd.Connection = vConexao

        ' Only element 0 is read; the caller's flush rule gives exactly one row per call.
        vSQL = vArrayListDadosFatura(0)
        vArray = vSQL.Split(vbTab)

        vIDdoc = InserirCabDoc(vSQL, vYearSerie, vValorTotalSemIVA, vValorIVA, vValorTotalComIVA)

        vIDlinha = GetNewRegisto("LinhasDoc", "ID_LinhasDoc")

        vLinhaGrid += 1
        vNumLinhaDoc += 1

        vArrayFields.Clear()
        vArrayFields.Add("ID_LinhasDoc" & vbTab & vIDlinha)
        vArrayFields.Add("id_CabDoc" & vbTab & vIDdoc)
        vArrayFields.Add("LinhaGrid" & vbTab & vLinhaGrid)
        vArrayFields.Add("LinhaDoc" & vbTab & vNumLinhaDoc)

        vArrayFields.Add("id_Artigo" & vbTab & vArray(2))
        vArrayFields.Add("Descricao" & vbTab & "'" & Replace(vArray(10), "'", "''") & "'")
        vArrayFields.Add("CodBarArt" & vbTab & "'" & Replace(vArray(9), "'", "''") & "'")

        vArrayFields.Add("Quantidade" & vbTab & Replace(vArray(3), ",", "."))
        vArrayFields.Add("Valor" & vbTab & Replace(vArray(4), ",", "."))
        vArrayFields.Add("Desconto" & vbTab & 0)
        vArrayFields.Add("TaxaIva" & vbTab & Replace(vArray(5), ",", "."))
        vArrayFields.Add("TipoCatIVA" & vbTab & "'NOR'")
        vArrayFields.Add("id_IVAMI" & vbTab & vArray(11))
        ' The gross line value is net plus VAT as computed by the caller (field 28), not the
        ' stored total.
        vArrayFields.Add("TotcomIVA" & vbTab & Replace(vArray(28), ",", "."))
        vArrayFields.Add("TotsemIVA" & vbTab & Replace(vArray(12), ",", "."))
        vArrayFields.Add("TotIVA" & vbTab & Replace(vArray(6), ",", "."))
        vArrayFields.Add("DataHoraRegisto" & vbTab & "getdate()")

        vString = GetStringInsert(vArrayFields, "LinhasDoc", "")
        vCmd.CommandText = vString
        vCmd.ExecuteNonQuery()

        vString = ""
        vString += "Set dateformat dmy "
        ' Marks the line invoiced and linked to the new header, which keeps it out of
        ' CriarFaturaRecorrente's next selection.
        vString += "update parcelareslinhas set ValorFaturado=1, ValorFaturado_id_CabDoc=" & vIDdoc & " where ID_parcelaresLinhas=" & vArray(21)
        vCmd.CommandText = vString
        vCmd.ExecuteNonQuery()


        vString = ""
        vString += "Set dateformat dmy "
        ' Field 8 is the document date as dd-MM-yyyy, read day-first under dateformat dmy; field
        ' 26 is the instalment number.
        vString += "update parcelares set ultimaDataLancada='" & vArray(8) & "', ultimaPrestacaoLancada=" & vArray(26) & " where ID_parcelares=" & vProcesso
        vCmd.CommandText = vString
        vCmd.ExecuteNonQuery()

        ' The period dates come back from the dd-MM-yyyy strings written by CriarFaturaRecorrente;
        ' any other format would make ParseExact throw.
        vDataPeriodoIni = DateTime.ParseExact(vArray(24), "dd-MM-yyyy", Nothing)
        vDataPeriodoFim = DateTime.ParseExact(vArray(25), "dd-MM-yyyy", Nothing)

        vArrayTexto.Clear()

        vString = "select * from ParcelaresLinhasTxt where id_parcelares=" & vProcesso & " order by ordem"
        vCmd.CommandText = vString
        Dim vReader As OleDb.OleDbDataReader = vCmd.ExecuteReader

        Do While vReader.Read

            vSQL = vReader("descricao")
            vSQL = Replace(vSQL, "{Data1}", vDataPeriodoIni.ToString("dd-MM-yyyy"))
            vSQL = Replace(vSQL, "{Data2}", vDataPeriodoFim.ToString("dd-MM-yyyy"))

            vSQL = Replace(vSQL, "{Mes1}", GetMesExtenso(Month(vDataPeriodoIni), 2))
            vSQL = Replace(vSQL, "{Ano1}", Year(vDataPeriodoIni))

            vSQL = Replace(vSQL, "{NumPrestacao}", vArray(26))
            vSQL = Replace(vSQL, "{TotalPrestacoes}", vArray(27))

            vSQL = Replace(vSQL, "{NumProcesso}", vProcesso)

            ' Null or empty template text skips ToUpper, since VB treats "" as equal to Nothing.
            If vSQL = Nothing Then
            Else
                vSQL = vSQL.ToUpper
            End If

            vArrayTexto.Add(vSQL)

        Loop
        vReader.Close()


        For i As Integer = 0 To vArrayTexto.Count - 1
            vIDlinha = GetNewRegisto("LinhasDoc", "ID_LinhasDoc")

            vLinhaGrid += 1
            ' Text lines get LinhaDoc 0 while LinhaGrid keeps counting, as in ReplicarFatura.
            vNumLinhaDoc = 0

            vArrayFields.Clear()
            vArrayFields.Add("ID_LinhasDoc" & vbTab & vIDlinha)
            vArrayFields.Add("id_CabDoc" & vbTab & vIDdoc)
            vArrayFields.Add("LinhaGrid" & vbTab & vLinhaGrid)
            vArrayFields.Add("LinhaDoc" & vbTab & vNumLinhaDoc)
            If vArrayTexto(i) = Nothing Then
                vSQL = "''"
                vArrayFields.Add("Descricao" & vbTab & vSQL)
            Else

                vArrayFields.Add("Descricao" & vbTab & "'" & Replace(vArrayTexto(i).ToString, "'", "''") & "'")
            End If

            vArrayFields.Add("id_Artigo" & vbTab & "0")
            vArrayFields.Add("CodBarArt" & vbTab & "''")
            vArrayFields.Add("Quantidade" & vbTab & "0")
            vArrayFields.Add("Valor" & vbTab & "0")
            vArrayFields.Add("Desconto" & vbTab & "0")
            vArrayFields.Add("TaxaIva" & vbTab & "0")
            vArrayFields.Add("TipoCatIVA" & vbTab & "'ISE'")
            vArrayFields.Add("id_IVAMI" & vbTab & "0")
            vArrayFields.Add("TotcomIVA" & vbTab & "0")
            vArrayFields.Add("TotsemIVA" & vbTab & "0")
            vArrayFields.Add("TotIVA" & vbTab & "0")
            vArrayFields.Add("DataHoraRegisto" & vbTab & "getdate()")

            vString = GetStringInsert(vArrayFields, "LinhasDoc", "")
            vCmd.CommandText = vString
            vCmd.ExecuteNonQuery()

        Next


        Return True

    End Function
    ''' <summary>
    ''' Inserts a type-1 invoice header in series year&amp;"01", numbered one past the highest
    ''' number in that series. It signs the header over a chain that includes the previous
    ''' document's hash and returns the new header id. On any insert failure it shows a message and
    ''' ends the application, so callers never receive a failed id.
    ''' </summary>
    Private Function InserirCabDoc(vString As String, vYearSerie As String, vValorTotalSemIVA As Decimal,
        vValorIVA As Decimal, vValorTotalComIVA As Decimal) As Long

        Dim vCmdInsert As New OleDb.OleDbCommand
        vCmdInsert.Connection = vConexao
        Dim vCmd As New OleDb.OleDbCommand
        vCmd.Connection = vConexao

        Dim vReader As OleDb.OleDbDataReader
        Dim vHashAnterior As String = ""
        Dim vFields As String = ""
        Dim vHash As String = ""
        Dim vhashControl As String = ""
        ' vYearSerie arrives as text here, e.g. "2024" & "01" → 202401.
        Dim vYearMesSerie As Long = CLng(vYearSerie & "01")
        Dim vCriaNumdoc As Boolean = True
        Dim vNumDoc As Long = 0
        Dim vDataMinValidade As Date

        ' January 1 of the series year is the date floor when the series has no documents yet.
        vDataMinValidade = DateTime.ParseExact("01-01-" & vYearSerie, "dd-MM-yyyy", Nothing)

        Dim vArray(30) As Object

        vArray = vString.Split(vbTab)

        Dim vIDcabDoc As Long
        Dim vIDentidade As String = vArray(0)
        Dim vDataValidade As Date = DateTime.ParseExact(vArray(8), "dd-MM-yyyy", Nothing)

        Dim vSQL As String
        Dim vTime As String
        Dim vDataHoraAsStr As String
        Dim vArrayFields As New ArrayList
        Dim vIDCabDoc_new As Long = 0

        ' The highest-numbered document supplies the last number, the date floor and the previous
        ' hash. In an empty series these stay 0, 1 January and "", so the first document is number
        ' 1.
        vSQL = "SELECT top 1 * FROM CabDoc Where id_TipoDoc=1 and Serie=" & vYearMesSerie & " order by numdoc desc"
        vCmd.CommandText = vSQL
        vReader = vCmd.ExecuteReader
        Do While vReader.Read
            vNumDoc = CLng(vReader("numdoc"))
            vDataMinValidade = CDate(vReader("data"))
            ' Concatenating with "" turns a DBNull hash into an empty string for the chain.
            vHashAnterior = "" & vReader("hash")
        Loop
        vReader.Close()

        ' Keeps document dates non-decreasing within the series. Example: a row dated 10-03 when
        ' the last document is dated 15-03 is issued as 15-03, and so is its due date.
        If vDataValidade < vDataMinValidade Then
            vDataValidade = vDataMinValidade
        End If

        vIDCabDoc_new = GetNewRegisto("CabDoc", "ID_CabDoc")
        vNumDoc += 1

        vTime = Now.ToString("HH:mm:ss")
        vDataHoraAsStr = Now.ToString("dd-MM-yyyy HH:mm:ss")
        ' The composite id concatenates "1", the series and the number without padding, e.g.
        ' series 202401 number 7 → "12024017".
        Dim vidTipoDocSerieNumero As String = "1" & vYearMesSerie & vNumDoc

        ' The signed text is "date;dateTtime;FT series/number;gross;previous hash". Example:
        ' "2024-03-15;2024-03-15T10:20:30;FT 202401/7;123.45;H", where H is the previous
        ' document's stored hash.
        vFields = vDataValidade.ToString("yyyy-MM-dd") & ";" &
              vDataValidade.ToString("yyyy-MM-dd") & "T" & vTime & ";" &
        "FT " & vYearMesSerie & "/" & vNumDoc & ";" & Replace(vValorTotalComIVA, ",", ".") & ";" & vHashAnterior

        vHash = PortugalTax2.Pt_CreateSignatureWithKeyAsString(vFields)
        ' The control value takes characters 1, 11, 21 and 31 of the signature (Mid is 1-based).
        vhashControl = Mid(vHash, 1, 1) & Mid(vHash, 11, 1) & Mid(vHash, 21, 1) & Mid(vHash, 31, 1)

        ' Both values are quoted here because GetStringInsert takes values as literal SQL.
        vHash = "'" & vHash & "'"
        vhashControl = "'" & vhashControl & "'"

        Try

            vArrayFields.Clear()
            vArrayFields.Add("ID_CabDoc" & vbTab & vIDCabDoc_new)
            ' ID_Entidade gets field 1 (client id) while id_Parcelares gets field 0 (plan id), the
            ' value held in vIDentidade.
            vArrayFields.Add("ID_Entidade" & vbTab & vArray(1))
            vArrayFields.Add("NumDoc" & vbTab & vNumDoc)
            vArrayFields.Add("id_Parcelares" & vbTab & vIDentidade)
            vArrayFields.Add("EstadoDoc" & vbTab & 0)
            vArrayFields.Add("TipoDocumento" & vbTab & "'FT'")
            vArrayFields.Add("Reference" & vbTab & "''")
            vArrayFields.Add("IDtipodocserienumero" & vbTab & vidTipoDocSerieNumero)
            vArrayFields.Add("Data" & vbTab & "'" & vDataValidade.ToString("dd-MM-yyyy") & "'")
            vArrayFields.Add("DataVencimento" & vbTab & "'" & vDataValidade.ToString("dd-MM-yyyy") & "'")
            vArrayFields.Add("Hora" & vbTab & "'" & vTime & "'")
            vArrayFields.Add("id_TipoDoc" & vbTab & 1)
            vArrayFields.Add("Serie" & vbTab & vYearMesSerie)
            vArrayFields.Add("id_Vendedor" & vbTab & 0)
            vArrayFields.Add("id_User" & vbTab & 1)
            vArrayFields.Add("ValorTotcomIVA" & vbTab & Replace(vValorTotalComIVA, ",", "."))
            vArrayFields.Add("ValorTotsemIVA" & vbTab & Replace(vValorTotalSemIVA, ",", "."))
            vArrayFields.Add("ValorTotIVA" & vbTab & Replace(vValorIVA, ",", "."))
            ' The pending value starts at the full gross total.
            vArrayFields.Add("ValorPendente" & vbTab & Replace(vValorTotalComIVA, ",", "."))
            vArrayFields.Add("Observacao" & vbTab & "''")
            vArrayFields.Add("Terminal" & vbTab & 1)
            vArrayFields.Add("Nome" & vbTab & "'" & Replace(vArray(13), "'", "''") & "'")
            vArrayFields.Add("Morada1" & vbTab & "'" & Replace(vArray(15), "'", "''") & "'")
            vArrayFields.Add("Morada2" & vbTab & "'" & Replace(vArray(16), "'", "''") & "'")
            vArrayFields.Add("CodigoPostal" & vbTab & "'" & Replace(vArray(17), "'", "''") & "'")
            vArrayFields.Add("Localidade" & vbTab & "'" & Replace(vArray(18), "'", "''") & "'")
            vArrayFields.Add("Contribuinte" & vbTab & "'" & Replace(vArray(14), "'", "''") & "'")

            vArrayFields.Add("Pais" & vbTab & "'" & Replace(vArray(22), "'", "''") & "'")
            vArrayFields.Add("PaisAlf" & vbTab & "'" & Replace(vArray(23), "'", "''") & "'")

            vArrayFields.Add("DataHoraRegisto" & vbTab & "getdate()")
            vArrayFields.Add("DataHoraRegistoAltEst" & vbTab & "getdate()")
            vArrayFields.Add("id_CondicoesPagam" & vbTab & "1")
            vArrayFields.Add("[Hash]" & vbTab & vHash)
            vArrayFields.Add("HashControl" & vbTab & vhashControl)

            vString = GetStringInsert(vArrayFields, "CABDOC", "")

            ' dateformat dmy makes the dd-MM-yyyy literals in Data and DataVencimento parse as
            ' day-month-year.
            vString = "set dateformat dmy " & vString

            vCmdInsert.CommandText = vString
            vCmdInsert.ExecuteNonQuery()

        Catch ex As Exception
            ' After the message, End stops the whole application, so a partly created invoice run
            ' does not continue.
            MsgBox("Grave novamente o movimento.", MsgBoxStyle.Information)
            End

        End Try

        Return vIDCabDoc_new

    End Function
    ''' <summary>
    ''' Sends queued expeditions: those not yet sent and dated up to now. It first collects one
    ''' header string per expedition and a flat list of all their files, then calls ExpedicaoPrepara
    ''' for each. Both outcomes mark the expedition sent with the message and recipients, so each is
    ''' attempted once. An error text is also kept in LogErro and counted in vItens. Returns True.
    ''' </summary>
    Public Function Expedicao(vIdServico As Object)

        Dim vListExped As New ArrayList
        Dim vListExpedFiles As New ArrayList
        Dim vSQL As String = ""
        Dim vReader As OleDb.OleDbDataReader

        Dim vCurrentIDexped As Long = 0
        Dim vString As String = ""
        Dim vResera As String() = New String(2) {}
        Dim vArray() As String
        Dim vItens As Integer = 0
        Dim vHouveDados As Boolean = False


        ' Settings of service 6; every email value except the port goes through DesEncripta.
        Dim vArraySettings = CarregarListSettings(6)
        Dim vEmailFrom As String = DesEncripta(LerListSettings(vArraySettings, "EmailFrom"))
        Dim vEmailPwd As String = DesEncripta(LerListSettings(vArraySettings, "EmailPwd"))
        Dim vEmailPort As String = LerListSettings(vArraySettings, "EmailPort")
        Dim vEmailHost As String = DesEncripta(LerListSettings(vArraySettings, "EmailHost"))
        Dim vEmailBCC As String = DesEncripta(LerListSettings(vArraySettings, "EmailBCC"))
        Dim vEmailUSer As String = DesEncripta(LerListSettings(vArraySettings, "EmailUser"))

        vSQL = ""
        vSQL += " SELECT Expedicao.ID_Expedicao, Expedicao.Id_TipoExpedicao, Expedicao.Data, Expedicao.Id_Cliente, Expedicao.Observacao, Expedicao.Enviado, "
        vSQL += " Expedicao.DataEnvio, ExpedicaoFicheiros.NomeFicheiro, TipoExpedicao.Mensagem, TipoExpedicao.Local, TipoExpedicao.AssuntoEmail, TipoExpedicao.DisplayNome, TipoExpedicao.FormatoHTML"
        vSQL += " FROM Expedicao"
        vSQL += " INNER JOIN ExpedicaoFicheiros ON Expedicao.ID_Expedicao = ExpedicaoFicheiros.Id_Expedicao"
        vSQL += " INNER JOIN TipoExpedicao ON Expedicao.Id_TipoExpedicao = TipoExpedicao.ID_TipoExpedicao"
        vSQL += " WHERE (Expedicao.Enviado = 0 OR Expedicao.Enviado IS NULL) and data <= getdate()"
        vSQL += " ORDER BY Expedicao.ID_Expedicao, ExpedicaoFicheiros.ID_ExpedicaoFich"

        Dim vCmd As New OleDb.OleDbCommand(vSQL, vConexao)
        vReader = vCmd.ExecuteReader

        Do While vReader.Read

            vHouveDados = True

            ' Rows are ordered by expedition then file, so a change of ID starts a new expedition.
            ' Its header fields are: 0 id, 1 client, 2 message, 3 local folder, 4 subject, 5
            ' display name, 6 HTML flag.
            If vReader("ID_Expedicao") <> vCurrentIDexped Then
                vCurrentIDexped = vReader("ID_Expedicao")
                vListExped.Add(vReader("ID_expedicao") & Chr(9) & vReader("Id_Cliente") & Chr(9) & vReader("mensagem") & Chr(9) & vReader("local") & Chr(9) & vReader("AssuntoEmail") & Chr(9) & vReader("DisplayNome") & Chr(9) & Val(vReader("FormatoHTML")))
            End If

            ' Every file is kept as "id<TAB>name" in one shared list; ExpedicaoPrepara picks out
            ' the entries for its own id.
            vString = vReader("ID_expedicao") & Chr(9) & vReader("NomeFicheiro")
            vListExpedFiles.Add(vString)

        Loop

        vReader.Close()

        For i As Integer = 0 To vListExped.Count - 1

            vString = vListExped(i)
            vArray = vString.Split(Chr(9))

            vResera = ExpedicaoPrepara(vArray, vListExpedFiles, vEmailFrom, vEmailUSer, vEmailPwd, vEmailPort, vEmailHost, vEmailBCC)

            ' The returned array carries recipients at index 1, error text at 2 and final message
            ' at 3. An empty or Nothing entry at 2 counts as success.
            If vResera(2) = "" Then
                vSQL = "update expedicao set enviado=1, dataenvio=getdate(), mensagemEnviada='" & Replace(vResera(3), "'", "''") & "', destinatarios = '" & Replace(vResera(1), "'", "''") & "' where ID_Expedicao=" & vArray(0)
            Else
                vItens += 1
                ' Single quotes are removed from the error text rather than doubled before it goes
                ' into the SQL.
                vSQL = "update expedicao set enviado=1, dataenvio=getdate(), mensagemEnviada='" & Replace(vResera(3), "'", "''") & "', destinatarios = '" & Replace(vResera(1), "'", "''") & "', LogErro='" & Replace(vResera(2), "'", "") & "' where ID_Expedicao=" & vArray(0)

            End If
            vCmd.CommandText = vSQL
            vCmd.ExecuteNonQuery()
        Next


        If vItens > 0 And vHouveDados = True Then
        End If

        Return True

    End Function
    ''' <summary>
    ''' Prepares and sends one expedition. It builds attachment paths, reads the client's contacts
    ''' that accept email and have an address, and fills the message placeholders. It sends to the
    ''' EnvioDocs contacts when there are any, otherwise to the remaining contacts. It returns
    ''' recipients, SendEmail's result and the final message at indices 1–3.
    ''' </summary>
    Private Function ExpedicaoPrepara(vDados As Array, vFiles As ArrayList, vEmailFrom As String, vEmailUser As String, vEmailPwd As String, vEmailPort As String, vEmailHost As String, vEmailBCC As String) As Array

        Dim vSQL As String = ""
        Dim vReserva(3) As String
        Dim vExpedID As String = vDados(0)
        Dim vIDcliente As String = vDados(1)
        Dim vMensagem As String = vDados(2)
        Dim vMensagemFinal As String
        Dim vPathSource As String = vDados(3)
        Dim vEmailAssunto As String = vDados(4)
        Dim vEmaildisplayNome As String = vDados(5)
        ' vDados(6) came from Val, so any non-zero number converts to True.
        Dim vEmailHTML As Boolean = vDados(6)

        Dim vNomeCliente As String = ""
        Dim vContribuinte As String = ""

        Dim vReader As OleDb.OleDbDataReader
        Dim vArrayEnviar As New ArrayList
        Dim vArrayEnviarHTML As New ArrayList
        Dim vArrayFiles As New ArrayList
        Dim vArrayPaths As New ArrayList

        Dim vString As String
        Dim vArrayString() As String


        For i As Integer = 0 To vFiles.Count - 1

            vString = vFiles(i)
            vArrayString = vString.Split(vbTab)
            If vArrayString(0) = vExpedID Then
                ' Example: folder "D:\exp", expedition 42, file "fatura.pdf" →
                ' "D:\exp\42\fatura.pdf".
                vSQL = vPathSource & "\" & vExpedID & "\" & vArrayString(1)
                vArrayFiles.Add(vArrayString(1))
                vArrayPaths.Add(vSQL)
            End If


        Next

        vSQL = ""
        vSQL += " SELECT Clientes.CodCliente, Clientes.Nome, Clientes.Contribuinte, LCT.Email, LCT.EnvioDocs, LCT.NaoEnvioEmail"
        vSQL += " FROM Clientes INNER JOIN"
        vSQL += " LCT ON Clientes.ID_Cliente = LCT.id_Cliente"
        vSQL += " WHERE LCT.NaoEnvioEmail = 0 AND LEN(LCT.Email) > 0 AND Clientes.ID_Cliente =" & vIDcliente

        Dim vCmd As New OleDb.OleDbCommand(vSQL, vConexao)
        vReader = vCmd.ExecuteReader

        Do While vReader.Read

            vNomeCliente = vReader("Nome")
            vContribuinte = vReader("Contribuinte")

            If vReader("EnvioDocs") = True Then
                vArrayEnviarHTML.Add(vReader("email"))
            Else
                vArrayEnviar.Add(vReader("email"))
            End If
        Loop
        vReader.Close()

        ' File names joined with "<br />" replace {Ficheiros}, so the body lists one attachment
        ' per line.
        Dim vFilesAttached As String = ReverseSplit(vArrayFiles, "<br />")

        vMensagemFinal = vMensagem
        vMensagemFinal = Replace(vMensagemFinal, "{NomeCliente}", vNomeCliente)
        vMensagemFinal = Replace(vMensagemFinal, "{ContribuinteCliente}", vContribuinte)
        vMensagemFinal = Replace(vMensagemFinal, "{Ficheiros}", vFilesAttached)

        vReserva(3) = vMensagemFinal

        ' Contacts marked EnvioDocs take priority; when none exist, all other eligible contacts
        ' receive the mail instead.
        If vArrayEnviarHTML.Count > 0 Then
            vReserva(1) = ReverseSplit(vArrayEnviarHTML, "; ")
            vReserva(2) = SendEmail(vMensagemFinal, vEmailAssunto, vEmaildisplayNome, vArrayEnviarHTML, vEmailFrom, vEmailUser, vEmailPwd, vEmailPort, vEmailHost, vPathSource, vArrayPaths, vEmailHTML, vEmailBCC)
        Else
            If vArrayEnviar.Count > 0 Then
                vReserva(1) = ReverseSplit(vArrayEnviar, "; ")
                vReserva(2) = SendEmail(vMensagemFinal, vEmailAssunto, vEmaildisplayNome, vArrayEnviar, vEmailFrom, vEmailUser, vEmailPwd, vEmailPort, vEmailHost, vPathSource, vArrayPaths, vEmailHTML, vEmailBCC)
            Else
                ' With no eligible address nothing is sent, index 1 stays Nothing, and this text
                ' becomes the error logged by Expedicao.
                vReserva(2) = "Sem emails na ficha de cliente para enviar."
            End If
        End If


        Return vReserva

    End Function

    ''' <summary>
    ''' Two passes over debt processes. The first opens a process with a phase-1 notification, due
    ''' now, for each xNotificacoes row past its due date plus DiasAbertura. PonderaAberturaProcesso
    ''' blocks duplicates. The second handles each open, unnotified notification that is due: a
    ''' settled document closes its process; otherwise, after EnvioEmailProcessoDivida, the
    ''' notification is marked done and the next phase is scheduled. Returns True.
    ''' </summary>
    Public Function ServiceAberturaDivida()

        '1º: id_cabdoc
        '2º: data de vencimento + 5 dias na data de hoje mas apenas uma vez
        '3º procurar artigos que têm o serviço associado

        Dim vSQL As String = ""
        Dim vReader As OleDb.OleDbDataReader
        Dim vIDcliente As Long = 0
        Dim vIDcabDoc As Long = 0
        Dim vIDartigo As Long = 0
        Dim vIDaberturaTipo As Long = 0
        Dim vCriarNotificacao As Boolean = False

        Dim vIDprocessoDivida As Long = 0
        Dim vIDlinhaTxt As Long = 0

        Dim vEncerrado As Boolean = False
        Dim vLiquidado As Boolean = False
        Dim vIDprocessoDividaNotifica As Long = 0
        Dim vFase As Integer = 0
        Dim vDiasProximoAviso As Integer = 0
        Dim vEnviadoEmail As Boolean = True

        vSQL = ""
        ' A row qualifies once due date + DiasAbertura is before now. Example: due 01-03 with 5
        ' days → from 06-03.
        vSQL += " select * from xNotificacoes where (datavencimento + DiasAbertura) < getdate()"
        vSQL += " order by datavencimento, id_cabdoc"

        Dim vCmd As New OleDb.OleDbCommand(vSQL, vConexao)
        Dim vcmd1 As New OleDb.OleDbCommand
        vcmd1.Connection = vConexao
        Dim vID As Long

        vReader = vCmd.ExecuteReader

        Do While vReader.Read

            vIDcliente = vReader("id_cliente")
            vIDcabDoc = vReader("id_cabdoc")
            vIDartigo = vReader("id_artigo")
            vIDaberturaTipo = vReader("Id_NotificacoesTipos")
            ' Prevents a second open process for the same client on the same document or the same
            ' article.
            vCriarNotificacao = PonderaAberturaProcesso(vIDcliente, vIDcabDoc, vIDartigo)

            If vCriarNotificacao Then

                vSQL = ""
                vSQL += "insert into ProcessosDivida (Id_NotificacoesTipo, DataAbertura, id_Cliente, id_Artigo, Id_CabDoc, Encerrado, FaseAtual)"
                vSQL += " values(" & vIDaberturaTipo & ", getdate(), " & vIDcliente & ", " & vIDartigo & ", " & vIDcabDoc & ", 0, 1)"
                ' SCOPE_IDENTITY in the same batch returns the new process id, which the
                ' notification insert right after needs as its parent key.
                vSQL += "; SELECT SCOPE_IDENTITY()"
                vcmd1.CommandText = vSQL
                vIDprocessoDivida = vcmd1.ExecuteScalar
                'criar notificação

                vSQL = "insert into ProcessosDividaNotifica (Id_ProcessosDivida, Fase, ProximoAviso, Notificado) values (" & vIDprocessoDivida & ", 1, GETDATE(), 0)"
                ' The first notification is phase 1, due immediately, so the second pass of this
                ' same run can send it.
                vcmd1.CommandText = vSQL
                vcmd1.ExecuteNonQuery()


            End If

        Loop
        vReader.Close()
        '' Notificações

        vSQL = "select * from xProcessosDividaAbertos where encerrado=0 and notificado=0 and proximoaviso <= GETDATE()"

        ' Reuses the outer command now that its reader is closed; vcmd1 performs the writes while
        ' this reader is open.
        vCmd.CommandText = vSQL

        vReader = vCmd.ExecuteReader

        Do While vReader.Read

            vIDprocessoDivida = vReader("ID_ProcessosDivida")
            vIDcabDoc = vReader("id_cabdoc")
            vLiquidado = vReader("liquidado")
            vIDprocessoDividaNotifica = vReader("ID_ProcessosDividaNotifica")
            vFase = vReader("fase")
            vDiasProximoAviso = vReader("diasproximoaviso")

            If vLiquidado = False Then


                'enviar emails e buscar anexos dos docs
                'preparar envio de emails

                vEnviadoEmail = EnvioEmailProcessoDivida()

                ' EnvioEmailProcessoDivida returns True, so every due notification of an unsettled
                ' process is marked and followed by the next phase.
                If vEnviadoEmail Then

                    'DADA NOTIFICAÇÃO
                    vSQL = "update ProcessosDividaNotifica set notificado=1, DataNotifica=getdate() where ID_ProcessosDividaNotifica=" & vIDprocessoDividaNotifica
                    vcmd1.CommandText = vSQL
                    vcmd1.ExecuteNonQuery()

                    'PROXIMA NOTIFICAÇÃO
                    vSQL = "insert into ProcessosDividaNotifica (Id_ProcessosDivida, Fase, ProximoAviso, Notificado) values (" & vIDprocessoDivida & ", " _
                        & (vFase + 1) & ", DATEADD(day, " _
                        & vDiasProximoAviso & ", GETDATE())" _
                        & ", 0)"
                    ' Example: phase 2 with DiasProximoAviso 15 → an unnotified phase-3 row due 15
                    ' days from now, which a later run picks up.
                    vcmd1.CommandText = vSQL
                    vcmd1.ExecuteNonQuery()

                End If

            Else

                'fechar DIVIDA

                vSQL = "update ProcessosDivida set encerrado=1, DataFecho=getdate() where ID_ProcessosDivida=" & vIDprocessoDivida
                ' A settled document closes the process, so its pending notification row stays
                ' unnotified but is no longer selected (encerrado=0 filter).
                vcmd1.CommandText = vSQL
                vcmd1.ExecuteNonQuery()

            End If

        Loop
        vReader.Close()


        Return True

    End Function
    ''' <summary>
    ''' Returns True with no other work, which is what lets ServiceAberturaDivida advance phases.
    ''' </summary>
    Private Function EnvioEmailProcessoDivida() As Boolean

        Return True

    End Function
    ''' <summary>
    ''' Counts this client's open processes on the same document or the same article and returns
    ''' True only when there are none. Example: client 5 with an open process for article 12 on
    ''' another document → False.
    ''' </summary>
    Private Function PonderaAberturaProcesso(vIDcliente As Object, vIDdoc As Object, vIDartigo As Object) As Boolean

        'se não existir então:
        'tendencialmente, devia ser um POST, no futuro:

        Dim vSQL As String = ""
        Dim vresultados As Integer = 0

        vSQL += " select count(*) from processosdivida where encerrado=0 and id_cliente="
        vSQL += vIDcliente & " and "
        vSQL += " (id_cabdoc = " & vIDdoc & " Or id_artigo = " & vIDartigo & ")"

        Dim vCmd As New OleDb.OleDbCommand(vSQL, vConexao)
        vCmd.CommandText = vSQL

        vresultados = vCmd.ExecuteScalar
        If vresultados = 0 Then
            Return True
        Else
            Return False
        End If

    End Function
    '2. Serviço para exportar mapa de despesas
    Public Function ServiceTOC1(vIdServico)

        ' Walks every month from January 2020 through the current month. For each it ensures the
        ' folder root\year\MM and writes four purchase workbooks when missing: OBS debits and
        ' credits (article type 10) and MERC debits and credits (other types). The current and
        ' previous month are deleted first so they are rebuilt each run. In January the whole
        ' previous year is rebuilt as well. Sleeps pace the file work.
        Dim vArraySettings = CarregarListSettings(vIdServico)

        Dim vSQL As String
        Dim vFileCompras As String = ""
        Dim vFileComprasCred As String = ""
        Dim vFileMercCompra As String = ""
        Dim vFileMercCred As String = ""
        Dim vPath As String
        Dim vPathInicial As String
        Dim vMes As Integer = 0
        Dim vAno As Integer = 0
        Dim vNomeTab As String = ""


        vPath = LerListSettings(vArraySettings, "PathExportLocal")
        vPathInicial = DesEncripta(vPath)

        ' The For statement overwrites these starting values.
        vAno = 2020
        vMes = 0
        For vAno = 2020 To Date.Now.Year

            vMes = 1
            '1. Apagar do disco todos os ficheiros referentes a datas menores do que o ano anterior ao ano em curso
            vMes = 1
            Do

                Threading.Thread.Sleep(1000)

                ' Example: March 2024 → "202403_OBS.xlsx", "202403_OBS_creditos.xlsx",
                ' "202403_MERC.xlsx" and "202403_MERC_creditos.xlsx" in root\2024\03.
                vFileCompras = vAno & Right("0" & vMes, 2) & "_OBS.xlsx"
                vFileComprasCred = vAno & Right("0" & vMes, 2) & "_OBS_creditos.xlsx"
                vFileMercCompra = vAno & Right("0" & vMes, 2) & "_MERC.xlsx"
                vFileMercCred = vAno & Right("0" & vMes, 2) & "_MERC_creditos.xlsx"

                vPath = vPathInicial & "\" & vAno & "\" & Right("0" & vMes, 2)
                If Not IO.Directory.Exists(vPath) Then IO.Directory.CreateDirectory(vPath)

                ' In January every month of the previous year is deleted here and regenerated
                ' below, so late entries for that year are included.
                If Month(Date.Now) = 1 And vAno = Date.Now.Year - 1 Then
                    System.IO.File.Delete(vPath & "\" & vFileCompras)
                    System.IO.File.Delete(vPath & "\" & vFileComprasCred)
                    System.IO.File.Delete(vPath & "\" & vFileMercCompra)
                    System.IO.File.Delete(vPath & "\" & vFileMercCred)

                    Threading.Thread.Sleep(2000)


                End If

                ' Selects the current month, the previous month of the same year, or December of
                ' last year in January. Month − 1 gives 0 in January, which matches no month, so
                ' the third clause covers December. File.Delete does not throw when the file is
                ' absent.
                If (vAno = Date.Now.Year And vMes = Date.Now.Month) Or (vAno = Date.Now.Year And vMes = Date.Now.Month - 1) Or (Month(Date.Now) = 1 And vMes = 12 And vAno = Date.Now.Year - 1) Then
                    System.IO.File.Delete(vPath & "\" & vFileCompras)
                    System.IO.File.Delete(vPath & "\" & vFileComprasCred)
                    System.IO.File.Delete(vPath & "\" & vFileMercCompra)
                    System.IO.File.Delete(vPath & "\" & vFileMercCred)

                    Threading.Thread.Sleep(2000)

                End If


                ' The worksheet name starts with the month name from GetMesExtenso(vMes, 1),
                ' followed by the sheet's suffix.
                vNomeTab = GetMesExtenso(vMes, 1)

                If Not (IO.File.Exists(vPath & "\" & vFileCompras)) Then
                    ' The last two arguments are the debit flag (1 debits, 0 credits) and the
                    ' article filter; only 10 is tested, so 99 selects every non-10 article type.
                    FazerFicheiro_COMPRAS(vFileCompras, vAno, vMes, vPath, vNomeTab & "_OBS", 1, 10)
                End If

                If Not (IO.File.Exists(vPath & "\" & vFileComprasCred)) Then
                    FazerFicheiro_COMPRAS(vFileComprasCred, vAno, vMes, vPath, vNomeTab & "_OBS créditos", 0, 10)
                End If

                If Not (IO.File.Exists(vPath & "\" & vFileMercCompra)) Then
                    FazerFicheiro_COMPRAS(vFileMercCompra, vAno, vMes, vPath, vNomeTab & "_Mercadorias", 1, 99)
                End If

                If Not (IO.File.Exists(vPath & "\" & vFileMercCred)) Then
                    FazerFicheiro_COMPRAS(vFileMercCred, vAno, vMes, vPath, vNomeTab & "_Mercadorias créditos", 0, 99)
                End If

                ' Stops at the current month so future months are never created; earlier years run
                ' through month 12.
                If Year(Date.Now) = vAno And vMes = Month(Date.Now) Then Exit Do

                vMes += 1

            Loop Until vMes > 12

        Next

        Return True

    End Function
    ''' <summary>
    ''' Writes one purchase workbook for a year and month, a debit flag and an article-type filter.
    ''' It reads xCompras ordered by heading and date and builds one tab-separated row per record
    ''' under 17 column titles. It passes everything to myExcel and then waits five seconds. Returns
    ''' True.
    ''' </summary>
    Public Function FazerFicheiro_COMPRAS(vFile, vAno, vMes, vPathCompleto, vNomeTab, vDebitos, vTipoDoc)

        Dim vPathTotal As String = vPathCompleto & "\" & vFile
        Dim vSQL As String
        Dim vReader As OleDb.OleDbDataReader
        Dim vCmd As New OleDb.OleDbCommand("", vConexao)
        Dim vIVAdeduzivel As Decimal
        Dim vString As String = ""
        Dim vMercado = ""
        Dim vWhereTipoDoc As String = ""

        ' 10 selects OBS articles; any other value selects all articles of other types.
        If vTipoDoc = 10 Then
            vWhereTipoDoc = " and id_tipoArtigo = 10"
        Else
            vWhereTipoDoc = " and id_tipoArtigo <> 10"
        End If

        vSQL = ""
        vSQL += " select * from xCompras where"
        vSQL += " year(data)=" & vAno & " and month(data)=" & vMes
        vSQL += " and debito=" & vDebitos
        vSQL += vWhereTipoDoc
        vSQL += " order by NomeRubrica, Data"

        Dim vCamposExcel As New ArrayList
        vCamposExcel.Add("Rubrica")
        vCamposExcel.Add("Código artigo")
        vCamposExcel.Add("Descrição artigo")
        vCamposExcel.Add("Fornecedor")
        vCamposExcel.Add("Nome")
        vCamposExcel.Add("NIF")
        vCamposExcel.Add("Tipo documento")
        vCamposExcel.Add("Série")
        vCamposExcel.Add("Nº doc")
        vCamposExcel.Add("Data")
        vCamposExcel.Add("Total sem IVA")
        vCamposExcel.Add("Total IVA")
        vCamposExcel.Add("Total com IVA")
        vCamposExcel.Add("Taxa IVA")
        vCamposExcel.Add("Dedução IVA")
        vCamposExcel.Add("IVA dedutível")
        vCamposExcel.Add("Mercado")

        Dim vArrayLinhas As New ArrayList

        Dim vCmdSelect As New OleDb.OleDbCommand(vSQL, vConexao)
        vReader = vCmdSelect.ExecuteReader

        Do While vReader.Read

            ' Deductible VAT is rounded to cents, half away from zero: 2.345 → 2.35.
            vIVAdeduzivel = Math.Round(vReader("IVAdedutível"), 2, MidpointRounding.AwayFromZero)

            ' Only market types 0, 1 and 2 assign text; any other value keeps the previous row's
            ' vMercado.
            Select Case vReader("TipoMercado")
                Case 0
                    vMercado = ""
                Case 1
                    vMercado = "Intracomunitário"
                Case 2
                    vMercado = "Extracomunitário"
            End Select

            vString = ""
            ' Each cell carries a leading digit for myExcel: 1 on text columns, 2 on the supplier
            ' code, series, number and amount columns, 3 on the date.
            vString = vString & "1" & vReader("NomeRubrica") & Chr(9)
            vString = vString & "1" & vReader("CodArtigo") & Chr(9)
            vString = vString & "1" & vReader("DescricaoArtigo") & Chr(9)
            vString = vString & "2" & vReader("CodForn") & Chr(9)
            vString = vString & "1" & vReader("Nome") & Chr(9)
            vString = vString & "1" & vReader("Contribuinte") & Chr(9)
            vString = vString & "1" & vReader("Descricao") & Chr(9)
            vString = vString & "2" & vReader("Serie") & Chr(9)
            vString = vString & "2" & vReader("NumDoc") & Chr(9)
            ' The date cell is written as dd-MM-yyyy after its type digit 3.
            vString = vString & "3" & Format(vReader("data"), "dd-MM-yyyy") & Chr(9)
            vString = vString & "2" & vReader("TotsemIVA") & Chr(9)
            vString = vString & "2" & vReader("TotIVA") & Chr(9)
            vString = vString & "2" & vReader("TotcomIVA") & Chr(9)
            vString = vString & "2" & vReader("TaxaIva") & Chr(9)

            vString = vString & "2" & vReader("DeducaoIVA") & Chr(9)
            vString = vString & "2" & vIVAdeduzivel & Chr(9)
            vString = vString & "1" & vMercado

            vArrayLinhas.Add(vString)

        Loop

        vReader.Close()

        vCmdSelect = Nothing

        myExcel(vPathTotal, vNomeTab, vCamposExcel, vArrayLinhas, False)

        System.Threading.Thread.Sleep(5000)

        Return True

    End Function

    ''' <summary>
    ''' Runs the debt cycle for plan-linked processes. It first closes processes whose invoice is
    ''' settled. It then opens a process for each overdue "Pagamento sem termo" item that has none
    ''' open. Finally, for every process whose next phase is due, it emails the overdue documents,
    ''' advances the phase and alerts the BCC address when sending fails. Any exception returns
    ''' False; otherwise True.
    ''' </summary>
    Public Function Service23(vIdServico)

        Try

            Dim vTecnico As Long = 1
            Dim vTipoServico As Long = 23
            Dim vSQL As String = ""
            Dim vReader As OleDb.OleDbDataReader
            Dim vOldCliente As Long = -1
            Dim vOldParcelar As Long = 0
            Dim vValorTotalPrest As Long
            Dim vIDcabDoc As Long = 0
            Dim vNumDoc As Long = 0
            Dim vArrayFieldsValues As New ArrayList
            Dim vVezes As Integer
            Dim vCmd As OleDb.OleDbCommand
            Dim vTipoNotificacao As Integer

            Dim vCriarNotificacao As Boolean
            Dim vListEmailsCliente As ArrayList
            Dim vList As ArrayList


            Dim vDocsDivida As ArrayList
            Dim vNomeCliente As String
            Dim vContribuinte As String
            Dim vAssuntoEmail As String
            Dim vMensagem As String
            Dim vFormatoHTML As Boolean
            Dim vDisplayNome As String
            Dim vDiasProximoAviso As Integer
            Dim vFase As Integer
            Dim vIDprocessoDivida As Long
            Dim vResera As Boolean

            ' Settings of service 23; the port is read as stored, the other email values through
            ' DesEncripta.
            Dim vArraySettings = CarregarListSettings(23)
            Dim vEmailFrom As String = DesEncripta(LerListSettings(vArraySettings, "EmailFrom"))
            Dim vEmailPwd As String = DesEncripta(LerListSettings(vArraySettings, "EmailPwd"))
            Dim vEmailPort As String = LerListSettings(vArraySettings, "EmailPort")

            Dim vEmailHost As String = DesEncripta(LerListSettings(vArraySettings, "EmailHost"))
            Dim vEmailBCC As String = DesEncripta(LerListSettings(vArraySettings, "EmailBCC"))
            Dim vEmailUSer As String = DesEncripta(LerListSettings(vArraySettings, "EmailUser"))

            ' Closing settled processes first keeps them out of the phase query below.
            EncerrarProcessosPagos()


            vSQL = GetQueryMG("Vencidos")
            vCmd = New OleDb.OleDbCommand(vSQL, vConexao)
            vReader = vCmd.ExecuteReader

            Do While vReader.Read
                ' The query is ordered by client, so this fires once per client and id pair. The
                ' id is passed as the plan id to VerificaExistenciaProcessoDivida and
                ' AbrirProcessoDivida. ValorFaturado_Id_CabDoc is held in vValorTotalPrest and
                ' stored as the process's Id_CabDoc.
                If vReader("id_cliente") <> vOldCliente Or vReader("id") <> vOldParcelar Then
                    vOldCliente = vReader("id_cliente")
                    vOldParcelar = vReader("id")
                    vValorTotalPrest = vReader("ValorFaturado_Id_CabDoc")
                    vTipoNotificacao = vReader("tiponotificacao")

                    ' A process opens only when no open process exists for this plan id.
                    vVezes = VerificaExistenciaProcessoDivida(vOldParcelar)
                    If vVezes = 0 Then
                        AbrirProcessoDivida(vOldParcelar, vOldCliente, vTipoNotificacao, vValorTotalPrest)
                    End If
                End If

            Loop
            vReader.Close()

            'Aviso de vencimento dos processos em dívida
            Dim vArrayDocsDivida As New ArrayList


            ' Returns processes whose next date is due, joined to the phase row that matches
            ' ProximaFase, which supplies the subject, message and days to the next notice.
            vSQL = GetQueryMG("ProcessosDivida")


            vCmd.CommandText = vSQL
            vReader = vCmd.ExecuteReader

            Do While vReader.Read

                vOldCliente = vReader("id_cliente")
                vNomeCliente = vReader("nome")
                vContribuinte = vReader("contribuinte")

                vOldParcelar = vReader("id_Parcelares")
                vMensagem = vReader("mensagem")
                vAssuntoEmail = vReader("Assunto")
                vFormatoHTML = vReader("FormatoHTML")
                vDisplayNome = vReader("DisplayNome")
                vFase = vReader("Fase")
                vDiasProximoAviso = vReader("DiasProximoAviso")
                vIDprocessoDivida = vReader("ID_ProcessosDivida")

                '---------------------------------------------
                'atenção que não pode ser criado a notificação para os mesmos documentos ao processo mesmo que o doc tenha ficado parcialmente pago
                'NÃO pode aparecer uma fatura a completar
                vArrayDocsDivida = CarregarArrayDocumentosDivida(vOldParcelar)

                ' EnvioDocs contacts are preferred; the list can be empty.
                vListEmailsCliente = CarregarArrayEmailsCliente(vOldCliente)

                ' Without documents or addresses the process is neither emailed nor advanced, so
                ' it is selected again on the next run.
                If vArrayDocsDivida.Count > 0 And vListEmailsCliente.Count > 0 Then
                    vResera = PreparaEnvioEmailDivida(vArrayDocsDivida,
                                        vListEmailsCliente,
                                        vNomeCliente,
                                        vContribuinte,
                                        vAssuntoEmail,
                                        vMensagem,
                                        vFormatoHTML,
                                        vEmailFrom,
                                        vEmailHost,
                                        vEmailPort,
                                        vEmailUSer,
                                        vEmailPwd,
                                        vEmailBCC,
                                        vDisplayNome)
                    ' The phase advances whether or not the mail was accepted; a failure only
                    ' triggers the alert below.
                    AvancaFase(vIDprocessoDivida, vDiasProximoAviso, vFase)

                    If vResera = False Then
                        '-------------------------------------
                        '  AQUI! PODE HAVER ERRO SE O EMAIL INDICAR A PESSOA DE CONTACTO PARA ONDE FOI ENVIADO O EMAIL E NÃO FOR VÁLIDO
                        '-------------------------------------
                        vMensagem = "Erro no envio de notificação ao cliente: " & vNomeCliente
                        vMensagem += Chr(13)
                        vMensagem += "Processo: " & vOldParcelar
                        vMensagem += Chr(13)
                        vMensagem += Chr(13)
                        vMensagem += "PODE FALTAR EMAIL VÁLIDO NO CLIENTE"

                        vAssuntoEmail = "Erro no envio de notificação ao cliente"

                        Dim vArrayTo As ArrayList
                        Dim vArrayBCC As ArrayList

                        vArrayTo = New ArrayList
                        ' The alert goes to the BCC address as sole recipient, in plain text, with
                        ' no attachments and no BCC.
                        vArrayTo.Add(vEmailBCC)
                        vArrayBCC = New ArrayList
                        SendEmail(vMensagem, vAssuntoEmail, "Teltevex", vArrayTo, vEmailFrom, vEmailUSer, vEmailPwd, vEmailPort, vEmailHost,
                                  "", vArrayBCC, False, "")

                    End If
                End If


            Loop
            vReader.Close()

            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Groups overdue 'Aviso de Vencimento' items by client, for clients at financial level 0 who
    ''' did not opt out and only when more than 30 days overdue. It sends each client one HTML email
    ''' listing the documents with their days overdue. Each client is sent when the next client's
    ''' first row arrives, and the last client after the loop. Returns True, or False on any
    ''' exception.
    ''' </summary>
    Public Function Service28(vIdServico)

        Try


            Dim vOldCliente As Long = -1
            Dim vTotalPendente As Decimal = 0
            Dim vValorTotalPrest As Decimal = 0
            Dim vAssuntoEmail As String = ""
            Dim vMensagem As String = ""
            Dim vSQL As String = ""
            Dim vReader As OleDb.OleDbDataReader
            Dim vArray As New ArrayList
            Dim vArrayEmailsCliente As New ArrayList
            Dim vStringData As String = ""
            Dim vTipoDoc As String = ""
            Dim vPonderaAviso = 0
            Dim vPonderaAvisoTxt = ""
            Dim vPonderaRecado = 0
            Dim vDiasAtraso

            Dim vContribuinte As String = ""
            Dim vAviso As Boolean = False
            Dim vListEmailsCliente As ArrayList
            Dim vNomeCliente As String = ""
            Dim vResera As Boolean

            Dim vArraySettings = CarregarListSettings(28)

            Dim vEmailFrom = DesEncripta(LerListSettings(vArraySettings, "EmailFrom"))
            Dim vEmailPwd As String = DesEncripta(LerListSettings(vArraySettings, "EmailPwd"))
            ' Unlike services 6 and 23, the port here also goes through DesEncripta.
            Dim vEmailPort As String = DesEncripta(LerListSettings(vArraySettings, "EmailPort"))
            Dim vEmailHost As String = DesEncripta(LerListSettings(vArraySettings, "EmailHost"))
            Dim vEmailBCC As String = DesEncripta(LerListSettings(vArraySettings, "EmailBCC"))
            Dim vAssunto As String = "TELTEVEX SOFTWARE"
            Dim vEmailUSer As String = DesEncripta(LerListSettings(vArraySettings, "EmailUser"))
            ' An empty user setting falls back to the sender address.
            If vEmailUSer = "" Then vEmailUSer = vEmailFrom

            vSQL += " Select * From C_AvisosVencimentoCRM"
            vSQL += " Where"
            vSQL += " nivelfinanceiro = 0"
            ' Example: due 01-03 → eligible only after 31-03, i.e. 30 days after the due date.
            vSQL += " And TIPO='Aviso de Vencimento' and NaoEnvioAvisoVenc=0 and getdate() > DATEADD(DAY, 30, datavencimento)"
            vSQL += " order by id_cliente, Tipo, Titulo, DescPagamento, Data"

            Dim vCmd As New OleDb.OleDbCommand(vSQL, vConexao)

            vReader = vCmd.ExecuteReader

            ' -1 makes the first row start a client without sending, because vArray is still
            ' empty.
            vOldCliente = -1

            Do While vReader.Read

                If vReader("id_cliente") <> vOldCliente Then

                    ' Sends the previous client's list. The subject is vAssuntoEmail, vAviso takes
                    ' the HTML-flag slot and vAssunto fills the display-name slot of
                    ' PreparaEnvioEmailDividaII.
                    If vArray.Count > 0 And vArrayEmailsCliente.Count > 0 Then
                        'existem dívidas e temos para notificar emails do cliente.
                        'quebrou o cliente

                        vResera = PreparaEnvioEmailDividaII(vArray, vArrayEmailsCliente, vNomeCliente, vContribuinte, vAssuntoEmail, vMensagem, vAviso, vEmailFrom, vEmailHost, vEmailPort, vEmailUSer, vEmailPwd, vEmailBCC, vAssunto)

                    End If

                    vOldCliente = vReader("id_cliente")
                    vNomeCliente = vReader("nome")
                    vContribuinte = vReader("contribuinte")
                    vAssuntoEmail = "Documentos vencidos"
                    ' The template's {DocumentosDivida} placeholder receives the table built by
                    ' PreparaEnvioEmailDividaII.
                    vMensagem = "Estimado Cliente, encontram-se vencido o documento abaixo discriminado.<br>{DocumentosDivida}"

                    vArray.Clear()
                    vTotalPendente = 0

                    vArrayEmailsCliente = CarregarArrayEmailsCliente(vOldCliente)

                End If

                ' Whole days since the due date, e.g. due 01-03 and now 15-04 → 45.
                vPonderaAviso = DateDiff(DateInterval.Day, vReader("DataVencimento"), Now)

                vStringData = ""

                ' Row fields: 0 description, 1 number, 2 series, 3 date, 4 due date, 5 pending
                ' value, 6 days overdue; PreparaEnvioEmailDividaII reads them by these positions.
                vStringData = vStringData & vReader("Descricao") & Chr(9)
                vStringData = vStringData & vReader("Numdoc") & Chr(9)
                vStringData = vStringData & vReader("Serie") & Chr(9)
                vStringData = vStringData & vReader("Data") & Chr(9)
                vStringData = vStringData & vReader("DataVencimento") & Chr(9)
                vStringData = vStringData & vReader("ValorPendente") & Chr(9)
                vStringData = vStringData & vPonderaAviso

                vArray.Add(vStringData)

            Loop
            vReader.Close()

            ' Sends the last client's list, which no client change triggers inside the loop.
            If vArray.Count > 0 And vArrayEmailsCliente.Count > 0 Then
                'existem dívidas e temos para notificar emails do cliente.
                'quebrou o cliente

                vResera = PreparaEnvioEmailDividaII(vArray, vArrayEmailsCliente, vNomeCliente, vContribuinte, vAssuntoEmail, vMensagem, vAviso, vEmailFrom, vEmailHost, vEmailPort, vEmailUSer, vEmailPwd, vEmailBCC, vAssunto)

            End If

            Return True

        Catch ex As Exception
            Return False

        End Try

    End Function
    ''' <summary>
    ''' Builds a fixed-width table of overdue documents: a heading line, then one line per row
    ''' joined with "&lt;br&gt;". It fills {NomeCliente}, {ContribuinteCliente} and
    ''' {DocumentosDivida} and sends the mail as HTML with the BCC address. Returns True when
    ''' SendEmail returns an empty string, otherwise False.
    ''' </summary>
    Private Function PreparaEnvioEmailDividaII(vArrayFaturasEmAtraso As Object, vArrayEmailsCliente As Object, vNomeCliente As Object, vContribuinte As Object, vAssunto As Object, vMensagem As Object, vHTML As Object, vEmailFrom As Object, vEmailHost As Object, vEmailPort As Object, vEmailUser As Object, vEmailPwd As Object, vEmailBCC As Object, vDisplayNome As Object)

        Dim vSQL As String = ""

        Dim vArrayString() As String
        Dim vString As String
        Dim vLinha As String

        vLinha = ""

        vLinha += "DOCUMENTO                 Nº     SÉRIE       DATA DOC.      VENCIMENTO       VALOR    DIAS ATRASO"
        vLinha += "<br>"

        For Each vString In vArrayFaturasEmAtraso

            vArrayString = vString.Split(Chr(9))

            vSQL = ""
            ' Columns: description right-padded to 20, then number 8, series 10, date 16, due date
            ' 16, value 12 and days 15, all left-padded. Padding never truncates, so longer text
            ' shifts the columns after it.
            vSQL += (vArrayString(0)).PadRight(20, " ")
            vSQL += (vArrayString(1)).PadLeft(8, " ")

            vSQL += (vArrayString(2)).PadLeft(10, " ")
            vSQL += (vArrayString(3)).PadLeft(16, " ")
            vSQL += (vArrayString(4)).PadLeft(16, " ")

            vSQL += (vArrayString(5)).PadLeft(12, " ")
            vSQL += (vArrayString(6)).PadLeft(15, " ")

            vLinha = vLinha & vSQL & "<br>"

        Next

        Dim vDestinatarios As String
        Dim vMensagemFinal As String

        vMensagemFinal = vMensagem
        vMensagemFinal = Replace(vMensagemFinal, "{NomeCliente}", vNomeCliente)
        vMensagemFinal = Replace(vMensagemFinal, "{ContribuinteCliente}", vContribuinte)
        vMensagemFinal = Replace(vMensagemFinal, "{DocumentosDivida}", vLinha)

        Dim vArrayBcc As New ArrayList
        vDestinatarios = SendEmail(vMensagemFinal, vAssunto, vDisplayNome, vArrayEmailsCliente, vEmailFrom, vEmailUser, vEmailPwd, vEmailPort, vEmailHost, "", vArrayBcc, True, vEmailBCC)

        ' SendEmail's returned text is read as an error; an empty string means success.
        If vDestinatarios.Length = 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Closes every open debt process whose linked document has Liquidado = 1 and stamps its close
    ''' date. A second command performs the updates while the first one's reader is open. Returns
    ''' True.
    ''' </summary>
    Private Function EncerrarProcessosPagos()
        Dim vIDprocessoDivida As Long = 0
        Dim vSQL As String
        Dim vCmd1 As New OleDb.OleDbCommand
        Dim vReader As OleDb.OleDbDataReader

        'ENCERRAR PROCESSOS DIVIDA PAGOS

        vCmd1.Connection = vConexao
        Dim vcmd As New OleDb.OleDbCommand
        vcmd.Connection = vConexao

        vSQL = ""
        vSQL += " SELECT ProcessosDivida.ID_ProcessosDivida, CabDoc.Liquidado"
        vSQL += " FROM ProcessosDivida "
        vSQL += " INNER JOIN CabDoc ON ProcessosDivida.id_CabDoc = CabDoc.ID_CabDoc"
        vSQL += " WHERE ProcessosDivida.Encerrado = 0 AND CabDoc.Liquidado = 1"
        vCmd1.CommandText = vSQL
        vReader = vCmd1.ExecuteReader
        Do While vReader.Read
            vIDprocessoDivida = vReader("ID_ProcessosDivida")
            vSQL = "update ProcessosDivida set encerrado=1, datafecho=getdate() where ID_ProcessosDivida=" & vIDprocessoDivida
            vcmd.CommandText = vSQL
            vcmd.ExecuteNonQuery()
        Loop
        vReader.Close()
        Return True

    End Function
    ''' <summary>
    ''' Returns the number of open processes for the given plan id; 0 lets Service23 open a new one.
    ''' </summary>
    Private Function VerificaExistenciaProcessoDivida(vIDparcelar As Object) As Integer

        Dim vCmd1 As New OleDb.OleDbCommand
        vCmd1.Connection = vConexao

        vCmd1.CommandText = "select count(*) from ProcessosDivida where encerrado=0 and Id_Parcelares=" & vIDparcelar
        VerificaExistenciaProcessoDivida = vCmd1.ExecuteScalar

    End Function
    ''' <summary>
    ''' Opens a debt process for a plan with ProximaFase 1 and ProximaData now, so it becomes due at
    ''' once. Returns True on success and False on any exception. The Integer return type turns
    ''' these into −1 and 0.
    ''' </summary>
    Private Function AbrirProcessoDivida(vIdParcelares As Object, vIDcliente As Object, vTipoNotificacao As Object, vIdCabDoc As Object) As Integer

        Try

            Dim vString As String
            Dim vArrayFields As New ArrayList
            vArrayFields.Add("Id_cliente" & vbTab & vIDcliente)
            vArrayFields.Add("Id_Parcelares" & vbTab & vIdParcelares)
            vArrayFields.Add("Id_NotificacoesTipos" & vbTab & vTipoNotificacao)
            vArrayFields.Add("Id_CabDoc" & vbTab & vIdCabDoc)

            vArrayFields.Add("DataAbertura" & vbTab & "getdate()")
            vArrayFields.Add("ProximaFase" & vbTab & "1")
            vArrayFields.Add("ProximaData" & vbTab & "getdate()")
            vArrayFields.Add("Encerrado" & vbTab & "0")


            vString = GetStringInsert(vArrayFields, "ProcessosDivida", "")
            Dim vCmd As New OleDb.OleDbCommand

            vCmd.Connection = vConexao
            vCmd.CommandText = vString
            vCmd.ExecuteNonQuery()

        Catch ex As Exception
            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Lists a plan's invoiced documents that are past due, ordered by due date. Each is a
    ''' tab-separated string of description, number, series, date, due date, pending value and days
    ''' overdue, in the layout PreparaEnvioEmailDivida reads. Any error is swallowed and the rows
    ''' read so far, possibly none, are returned.
    ''' </summary>
    Private Function CarregarArrayDocumentosDivida(vIdParcelares As Object) As ArrayList

        Dim vArray As New ArrayList
        Dim vSQL As String
        Dim vDiasVencido As Integer
        Dim vStringResult As String

        Try

            Dim vCmd As New OleDb.OleDbCommand
            Dim vReader As OleDb.OleDbDataReader

            vCmd.Connection = vConexao

            vSQL = ""
            vSQL += " Select TipoDoc.Descricao, CabDoc.Serie, CabDoc.NumDoc, CabDoc.Data, CabDoc.DataVencimento, CabDoc.ValorPendente"
            vSQL += " From C_AvisosVencimentoCRM"
            vSQL += " INNER Join CabDoc ON C_AvisosVencimentoCRM.ValorFaturado_id_CabDoc = CabDoc.ID_CabDoc"
            vSQL += " INNER Join TipoDoc ON CabDoc.id_TipoDoc = TipoDoc.ID_TipoDoc"
            vSQL += " where ID=" & vIdParcelares
            vSQL += " and valorFaturado_id_CabDoc>0"
            vSQL += " and CabDoc.DataVencimento <= getdate()"
            vSQL += " order by CabDoc.DataVencimento, ValorFaturado_id_CabDoc"

            vCmd.CommandText = vSQL

            vReader = vCmd.ExecuteReader

            Do While vReader.Read

                ' Whole days since the due date, e.g. due 10-05 and now 20-05 → 10.
                vDiasVencido = DateDiff(DateInterval.Day, vReader("DataVencimento"), Now)

                vStringResult = ""
                vStringResult = vStringResult & vReader("Descricao") & Chr(9)
                vStringResult = vStringResult & vReader("NumDoc") & Chr(9)
                vStringResult = vStringResult & vReader("Serie") & Chr(9)
                vStringResult = vStringResult & vReader("Data") & Chr(9)
                vStringResult = vStringResult & vReader("DataVencimento") & Chr(9)
                vStringResult = vStringResult & vReader("ValorPendente") & Chr(9)
                vStringResult = vStringResult & vDiasVencido

                vArray.Add(vStringResult)

            Loop

            vReader.Close()

        Catch ex As Exception

        End Try

        Return vArray

    End Function

    ''' <summary>
    ''' Returns the client's email addresses from contacts that accept email and have an address.
    ''' Contacts marked EnvioDocs are preferred: when any exist only they are returned, otherwise
    ''' all the others; the list may be empty.
    ''' </summary>
    Private Function CarregarArrayEmailsCliente(vIdCliente As Object) As ArrayList

        Dim vListEmails As New ArrayList
        Dim vListEmailsA As New ArrayList
        Dim vReader As OleDb.OleDbDataReader
        Dim vSQL As String
        vSQL = ""
        vSQL += " SELECT Clientes.CodCliente, Clientes.Nome, Clientes.Contribuinte, LCT.Email, LCT.EnvioDocs, LCT.NaoEnvioEmail"
        vSQL += " FROM Clientes INNER JOIN"
        vSQL += " LCT ON Clientes.ID_Cliente = LCT.id_Cliente"
        vSQL += " WHERE LCT.NaoEnvioEmail = 0 AND LEN(LCT.Email) > 0 AND Clientes.ID_Cliente =" & vIdCliente

        Dim vCmd As New OleDb.OleDbCommand(vSQL, vConexao)
        vReader = vCmd.ExecuteReader

        Do While vReader.Read

            If vReader("EnvioDocs") = True Then
                vListEmails.Add(vReader("email"))
            Else
                vListEmailsA.Add(vReader("email"))
            End If
        Loop
        vReader.Close()

        If vListEmails.Count > 0 Then
            Return vListEmails
        Else
            Return vListEmailsA
        End If

    End Function

    ''' <summary>
    ''' Same sending and return rule as PreparaEnvioEmailDividaII, with a different layout. The
    ''' first column is "description number/series" right-padded to 25 and the date is right-padded
    ''' to 12. The due date follows unpadded, then the value left-padded to 16 and the days to 15.
    ''' Example: "Fatura 7/202401" padded to 25.
    ''' </summary>
    Private Function PreparaEnvioEmailDivida(vArrayFaturasEmAtraso As Object, vArrayEmailsCliente As Object,
                                             vNomeCliente As Object, vContribuinte As Object,
                                             vAssunto As Object, vMensagem As Object,
                                             vHTML As Object,
                                             vEmailFrom As Object, vEmailHost As Object, vEmailPort As Object, vEmailUser As Object, vEmailPwd As Object, vEmailBCC As Object, vDisplayNome As Object) As Boolean
        Dim vSQL As String
        Dim vArrayString() As String
        Dim vString As String
        Dim vLinha As String

        vLinha = ""

        vLinha += "DOCUMENTO                DATA DOC.   DATA VENCIMENTO      VALOR    DIAS ATRASO"
        vLinha += "<br>"

        For Each vString In vArrayFaturasEmAtraso

            vArrayString = vString.Split(Chr(9))

            vSQL = vArrayString(0) & " " & vArrayString(1) & "/" & vArrayString(2)

            vSQL = vSQL.PadRight(25, " ")
            vSQL += (vArrayString(3)).PadRight(12, " ")
            vSQL += vArrayString(4)

            vSQL += (vArrayString(5)).PadLeft(16, " ")
            vSQL += (vArrayString(6)).PadLeft(15, " ")

            vLinha = vLinha & vSQL & "<br>"

        Next

        Dim vDestinatarios As String
        Dim vMensagemFinal As String

        vMensagemFinal = vMensagem
        vMensagemFinal = Replace(vMensagemFinal, "{NomeCliente}", vNomeCliente)
        vMensagemFinal = Replace(vMensagemFinal, "{ContribuinteCliente}", vContribuinte)
        vMensagemFinal = Replace(vMensagemFinal, "{DocumentosDivida}", vLinha)

        Dim vArrayBcc As New ArrayList
        vDestinatarios = SendEmail(vMensagemFinal, vAssunto, vDisplayNome, vArrayEmailsCliente, vEmailFrom, vEmailUser, vEmailPwd, vEmailPort, vEmailHost, "", vArrayBcc, True, vEmailBCC)

        If vDestinatarios.Length = 0 Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Records a notification for the current phase, then increments ProximaFase and moves
    ''' ProximaData to now plus the given days. Example: phase 2 with 10 days → phase 3 due in 10
    ''' days. GetQueryMG's phase join then picks phase 3's template. Returns True.
    ''' </summary>
    Private Function AvancaFase(vIdProcessoDivida As Object, vDiasProximoAviso As Object, vFase As Object)

        Dim vSQL As String
        Dim vArray As New ArrayList
        Dim vCmd As New OleDb.OleDbCommand

        vCmd.Connection = vConexao

        vArray.Add("Id_ProcessosDivida" & vbTab & vIdProcessoDivida)
        vArray.Add("Fase" & vbTab & vFase)
        vArray.Add("DataNotifica" & vbTab & "getdate()")

        vSQL = GetStringInsert(vArray, "ProcessosDividaNotifica", "")

        vCmd.CommandText = vSQL
        vCmd.ExecuteNonQuery()

        vSQL = ""
        vSQL += " update processosdivida set "
        vSQL += " proximafase = proximafase + 1, "
        vSQL += " proximadata = DATEADD(d, " & vDiasProximoAviso & ", getdate())"

        vSQL += " where id_ProcessosDivida="
        vSQL &= vIdProcessoDivida

        vCmd.CommandText = vSQL

        vCmd.ExecuteNonQuery()

        Return True

    End Function

    '3. MovimentosDetalhes
    Public Function Service26(ByVal vIdService)

        ' Writes one workbook per account, MOVIMENTOS_<account>.xlsx in root\year. Each holds that
        ' account's movements for the configured year, with balances, and any existing file is
        ' replaced. An account with no movements in the year ends up with no file. Returns True.
        Dim vIDconta As Integer
        Dim vPath As String
        Dim vCmd As New OleDb.OleDbCommand("", vConexao)
        Dim vReader As OleDb.OleDbDataReader
        Dim vSQL As String
        Dim vRegisto As String
        Dim vArray As String()
        Dim vDataInicio As String
        Dim vDataFim As String
        Dim vNomeConta As String
        Dim vFileName As String
        Dim vAno As String

        Dim vArrayConta As New ArrayList
        Dim vArraySettings = CarregarListSettings(vIdService)
        vPath = LerListSettings(vArraySettings, "PathExportLocal")
        vPath = DesEncripta(vPath)

        ' ExportaAno gives the year; the range 01-01 to 31-12 is compared as dd-MM-yyyy under set
        ' dateformat dmy.
        vAno = LerListSettings(vArraySettings, "ExportaAno")

        vDataInicio = "01-01-" & vAno
        vDataFim = "31-12-" & vAno
        vSQL = ""
        vSQL += " Select * FROM CONTAS"

        vCmd.CommandText = vSQL
        vReader = vCmd.ExecuteReader

        Do While vReader.Read

            vRegisto = vReader("ID_conta") & Chr(9) & vReader("NomeConta")
            vArrayConta.Add(vRegisto)

        Loop
        vReader.Close()

        Dim vArrayLinhas As New ArrayList
        Dim vString As String
        Dim vArray1() As String
        Dim vTabName As String
        Dim vCaminho As String
        Dim vFicheiro As String
        Dim vArrayCamposExcel As New ArrayList
        vTabName = "Movimentos"

        vArrayCamposExcel.Add("Data Doc")
        vArrayCamposExcel.Add("Data Mov")
        vArrayCamposExcel.Add("Data Valor")
        vArrayCamposExcel.Add("Documento")
        vArrayCamposExcel.Add("Tipo Mov")
        vArrayCamposExcel.Add("Ent Tipo")
        vArrayCamposExcel.Add("Ent Num")
        vArrayCamposExcel.Add("Ent Nome")
        vArrayCamposExcel.Add("NIF")
        vArrayCamposExcel.Add("Valor")
        vArrayCamposExcel.Add("Saldo")

        For i As Integer = 0 To vArrayConta.Count - 1

            vString = vArrayConta(i)
            vArray1 = vString.Split(Chr(9))
            vIDconta = vArray1(0)
            vNomeConta = vArray1(1)


            vFicheiro = "MOVIMENTOS_" & vNomeConta & ".xlsx"
            ' Example: root "D:\exp", year 2024, account "Caixa" →
            ' "D:\exp\2024\MOVIMENTOS_Caixa.xlsx".
            vCaminho = vPath & "\" & vAno & "\" & vFicheiro

            ' The old file is deleted before the query, so an account whose year is now empty
            ' loses its previous workbook.
            If My.Computer.FileSystem.FileExists(vCaminho) Then
                My.Computer.FileSystem.DeleteFile(vCaminho)
            End If

            vSQL = ""
            vSQL += " Set dateformat dmy Select ID_Mov, IvaDeduzir, Retencao, EstornoCC, id_MovOrigem, Doc, TipoDoc, id_Doc, DescricaoDoc,"
            vSQL += " id_Conta, CodigoConta, NomeConta, id_TipoConta, ContaEncerrada,"
            vSQL += " Data_Mov, Data_Doc, Data_Val,"
            vSQL += " id_FormaPagam, Descricao, CodigoFP, Debito, TRF,"
            vSQL += " id_Rubrica, CodigoRubrica, NomeRubrica,"
            vSQL += " id_Entidade, Entidade, CodEnt, NomeEnt, Contribuinte, id_Projecto, Designacao,"
            vSQL += " Valor, Ordem, Observacao, id_User, Nome, Terminal, NumRec, Visto,"
            vSQL += " DataHoraRegisto, ValorSaldo, SaldoDia"
            vSQL += " FROM C_MovSaldos"
            vSQL += " WHERE id_Conta=" & vIDconta & " And Data_Mov>='" & vDataInicio & "' AND Data_Mov<='" & vDataFim & "'"
            ' Ordering by year, month and Ordem, then date and registration time, keeps the rows
            ' in the sequence that SaldoDia was computed for.
            vSQL += " Order by year(Data_Mov), Month(data_mov), Ordem, data_mov, DataHoraRegisto"

            vCmd.CommandText = vSQL
            vReader = vCmd.ExecuteReader

            If vReader.HasRows Then
                vArrayLinhas = New ArrayList

                Do While vReader.Read
                    vString = ""
                    ' The leading 1 or 2 on each cell is the same type digit FazerFicheiro_COMPRAS
                    ' passes to myExcel; the 11 cells match the 11 column titles.
                    vString = vString & "1" & vReader("Data_Doc") & Chr(9)
                    vString = vString & "1" & vReader("Data_Mov") & Chr(9)
                    vString = vString & "1" & vReader("Data_Val") & Chr(9)
                    vString = vString & "1" & vReader("DescricaoDoc") & Chr(9)

                    vString = vString & "1" & vReader("Descricao") & Chr(9)

                    vString = vString & "1" & vReader("Entidade") & Chr(9)
                    vString = vString & "2" & vReader("CodEnt") & Chr(9)
                    vString = vString & "1" & vReader("NomeEnt") & Chr(9)
                    vString = vString & "1" & vReader("Contribuinte") & Chr(9)

                    vString = vString & "2" & vReader("ValorSaldo") & Chr(9)
                    vString = vString & "2" & vReader("SaldoDia")

                    vArrayLinhas.Add(vString)

                Loop

                myExcel(vCaminho, vTabName, vArrayCamposExcel, vArrayLinhas, True)

            End If
            vReader.Close()

        Next

        vCmd = Nothing
        Return True

    End Function
    ''' <summary>
    ''' Republishes monthly purchase totals to MySQL. It opens connection 2 and deletes earlier
    ''' results for centre 1, query 101. It then inserts one row per year, month, debit flag and
    ''' purchase type since 2019, numbered 1, 2, 3 and so on. Returns False only when the MySQL
    ''' connection cannot be opened, otherwise True.
    ''' </summary>
    Public Function Service29(vIdService)

        Dim vCentro As Long = 1
        Dim vIDquery As Long = 101
        Dim vSQL As String = ""
        Dim vResult As Boolean = True

        If AbrirMYSQL(2, "") = True Then
            DeleteRegistos("delete from resultados where centro=" & vCentro & " and (id_query=" & vIDquery & ")")
        Else
            Return False
        End If

        Dim vresultados_fields As String = ""
        Dim vValues As String = ""
        Dim vID As Long = 0

        vSQL = ""

        vSQL += " Select Year(Data) As Ano, Month(Data) As Mes, Debito, "
        ' 'Obs' means article type 10 and 'Merc' everything else, the same split as
        ' FazerFicheiro_COMPRAS.
        vSQL += " Case WHEN ID_TipoArtigo=10 THEN 'Obs' ELSE 'Merc' END AS TipoCompra,"
        vSQL += " sum(totcomIVA) As TotComIVA, sum(IVAdedutível) As Dedutivel"
        vSQL += " From xcompras Where Year(Data) >= 2019"
        vSQL += " Group By Year(Data), Month(Data), debito, Case WHEN ID_TipoArtigo=10 THEN 'Obs' ELSE 'Merc' END"
        vSQL += " Order By Ano, Mes"

        Dim vReader As OleDb.OleDbDataReader
        Dim vCmd As New OleDb.OleDbCommand(vSQL, vConexao)
        vReader = vCmd.ExecuteReader

        Do While vReader.Read

            vresultados_fields = ""

            ' Values are comma-separated with decimal commas turned into dots, e.g.
            ' "2024,3,1,Obs,1234.56,210.5".
            vresultados_fields = vReader("Ano") & "," & vReader("Mes") & "," & vReader("Debito") & "," & vReader("TipoCompra") & "," & Replace(vReader("TotComIVA"), ",", ".") & "," & Replace(vReader("Dedutivel"), ",", ".")

            ' Ids restart at 1 on each run, which matches the delete of all rows for this centre
            ' and query above.
            vID += 1

            If InsertMYSQL(vresultados_fields, vCentro, vIDquery, vID) = False Then
                vResult = False
            End If

        Loop
        vReader.Close()

        vCmd = Nothing

        FecharMYSQL()
        Return True

    End Function
    ''' <summary>
    ''' Returns the SQL for the named query, or an empty string for an unknown name.
    ''' </summary>
    Function GetQueryMG(QualQuery) As String

        Dim vSQL As String = ""

        Select Case QualQuery

            Case "Vencidos"

                ' Two branches are merged. One holds open sale documents not tied to a plan, with
                ' values signed by Debito. The other holds instalment lines of open plans. The
                ' outer filter requires TipoNotificacao > 0 and tipo 'Pagamento sem termo'. The
                ' first branch fixes these at 0 and 'Aviso de Vencimento', so only plan rows are
                ' returned.
                vSQL += " Select * FROM"
                vSQL += " ("
                vSQL += " ("
                vSQL += " Select CabDoc.id_Entidade As id_Cliente, Clientes.CodCliente, Clientes.Nome, Clientes.Contribuinte, Clientes.NaoEnvioAvisoVenc, Clientes.NivelFinanceiro, CabDoc.ID_CabDoc As ID, "
                vSQL += " TipoDoc.DescricaoSaft + ' ' + CONVERT(varchar, CabDoc.NumDoc) + '/' + CONVERT(varchar, CabDoc.Serie) AS DescPagamento, CabDoc.Data, CabDoc.DataVencimento, "
                vSQL += " Case WHEN TipoDoc.Debito = 1 THEN CabDoc.ValorTotcomIVA ELSE - CabDoc.ValorTotcomIVA END AS ValorTotcomIVA, "
                vSQL += " Case WHEN TipoDoc.Debito = 1 THEN CabDoc.ValorPendente ELSE - CabDoc.ValorPendente END AS ValorPendente, 0 AS NumPrestacao, 0 AS Agrupamento, NULL AS DataParcelar, NULL AS DocDFT, NULL AS SerieFT, NULL AS NumDocFT, "
                vSQL += " 0 AS ValorFaturado_id_CabDoc, 0 AS ValorTotal, 0 AS Amortiza, 0 AS NumTotPrest, 'Aviso de Vencimento' AS Tipo, 'Documentos em atraso' AS Titulo, 0 AS TipoNotificacao, CabDoc.NumDoc, CabDoc.Serie, "
                vSQL += " TipoDoc.Descricao, DateDiff(Day, dbo.CabDoc.DataVencimento, GETDATE()) AS DiasAtraso"
                vSQL += " From Clientes RIGHT OUTER Join"
                vSQL += " CabDoc On Clientes.ID_Cliente = CabDoc.id_Entidade LEFT OUTER Join"
                vSQL += " TipoDoc On CabDoc.id_TipoDoc = TipoDoc.ID_TipoDoc"
                vSQL += " WHERE (CabDoc.Anulado = 0) And (CabDoc.Liquidado = 0) And (TipoDoc.DocVenda = 1) And (TipoDoc.GereCC = 1) And (CabDoc.ValorPendente > 0) And (CabDoc.id_Parcelares = 0)"
                vSQL += " ) "
                vSQL += " UNION ALL"
                vSQL += " ("

                vSQL += " Select C_Parcelares.id_Cliente, C_Parcelares.CodCliente, C_Parcelares.Nome, C_Parcelares.Contribuinte, C_Parcelares.NaoEnvioAvisoVenc, C_Parcelares.NivelFinanceiro, C_ParcelaresTotalLinhas.id_Parcelares As ID,"
                vSQL += " 'PRESTAÇÃO ' + CONVERT(varchar, C_ParcelaresTotalLinhas.NumPrestacao) + '/' + CONVERT(varchar, C_Parcelares.NumPrestacoes) AS DescPagamento, "
                vSQL += " C_ParcelaresTotalLinhas.Data AS Data, C_ParcelaresTotalLinhas.Data As DataVencimento, 0 As ValorTotcomIVA, 0 As ValorPendente, C_ParcelaresTotalLinhas.NumPrestacao, C_ParcelaresTotalLinhas.Agrupamento,"
                vSQL += " C_ParcelaresTotalLinhas.Data As DataParcelar, C_ParcelaresTotalLinhas.DocDFT, C_ParcelaresTotalLinhas.SerieFT, C_ParcelaresTotalLinhas.NumDocFT, C_ParcelaresTotalLinhas.ValorFaturado_id_CabDoc,"
                vSQL += " C_ParcelaresTotalLinhas.ValorTotal, C_Parcelares.Amortiza, C_Parcelares.NumPrestacoes As NumTotPrest, C_Parcelares.Tipo, 'Processo ' + CONVERT(varchar, C_ParcelaresTotalLinhas.id_Parcelares) AS Titulo, "
                ' UNION ALL matches columns by position, so 0, 0 and '' fill the NumDoc, Serie and
                ' Descricao slots of the first branch.
                vSQL += " C_Parcelares.ID_NotificacoesTipos As TipoNotificacao, 0, 0, '', 0 AS DiasAtraso"
                vSQL += " From C_ParcelaresTotalLinhas LEFT OUTER Join"
                vSQL += " C_Parcelares On C_ParcelaresTotalLinhas.id_Parcelares = C_Parcelares.ID_Parcelares"
                vSQL += " WHERE"
                vSQL += " C_Parcelares.ProcessoEncerrado = 0"
                vSQL += " ) "
                vSQL += " ) "
                vSQL += " AS XPTO"
                vSQL += " LEFT OUTER JOIN"
                vSQL += " NotificacoesTipos ON XPTO.TipoNotificacao = NotificacoesTipos.ID_NotificacoesTipos"

                vSQL += " WHERE"
                vSQL += " XPTO.TipoNotificacao > 0"
                ' Example: due 01-03 with DiasAbertura 10 → selected from 11-03.
                vSQL += " And DATEADD(d, DiasAbertura, DataVencimento)<=getdate()"
                vSQL += " And tipo = 'Pagamento sem termo'"

                vSQL += " ORDER BY id_cliente, Tipo, XPTO.Titulo, DescPagamento, XPTO.Data"

            Case "ProcessosDivida"

                vSQL += " Select ID_ProcessosDivida, ProcessosDivida.DataAbertura, ProcessosDivida.id_Cliente, ProcessosDivida.id_Parcelares, ProcessosDivida.id_CabDoc, "
                vSQL += " NotificacoesTiposFase.Fase, NotificacoesTiposFase.DiasProximoAviso, NotificacoesTiposFase.Assunto, NotificacoesTiposFase.DisplayNome, "
                vSQL += " NotificacoesTiposFase.Mensagem, NotificacoesTiposFase.FormatoHTML, "
                vSQL += " Clientes.Nome, Clientes.Contribuinte"
                vSQL += " From ProcessosDivida "
                vSQL += " INNER Join"
                vSQL += " NotificacoesTiposFase ON ProcessosDivida.Id_NotificacoesTipos = NotificacoesTiposFase.id_NotificacoesTipos"
                ' Joining on both type and phase means a process whose ProximaFase has no phase
                ' row for its type returns nothing and receives no further notices.
                vSQL += " And dbo.ProcessosDivida.ProximaFase = dbo.NotificacoesTiposFase.Fase"
                vSQL += " INNER Join"
                vSQL += " Clientes ON ProcessosDivida.id_Cliente = Clientes.ID_Cliente"
                ' The inner join to Parcelares limits this to plan-linked processes, and the
                ' filter below drops those whose plan is closed.
                vSQL += " INNER Join Parcelares ON ProcessosDivida.id_Parcelares = Parcelares.ID_Parcelares"
                vSQL += " Where"
                vSQL += " ProcessosDivida.proximadata <= getdate()"
                vSQL += " AND ProcessosDivida.Encerrado = 0"
                vSQL += " AND Parcelares.ProcessoEncerrado=0"

        End Select

        Return vSQL

    End Function


End Module
