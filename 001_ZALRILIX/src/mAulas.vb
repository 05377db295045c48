' Loads one class slot from the schedule table CCGrelha into shared fields, then uses those fields
' to check, insert and print a client's bookings. It also builds SQL text that lists the clients
' enrolled in slots or waiting for one. GetDadosAula must run first, because InserirMarcacao and
' InserirMarcacaoAPP copy room, class, teacher, weekday and hour from its shared fields. Those two
' calls therefore write whatever slot was loaded last. Bookings go either to CCMarcacoes_Temp or
' to CCMarcacoesWeb_Temp, and every query runs on BaseDados.SQLconexao, which this code never
' opens itself.
Imports System.Data.OleDb
Imports System.Drawing

Module mAulas

    ''' <summary>
    ''' The shared fields hold a single slot for the whole application, so each GetDadosAula call
    ''' replaces what the previous call loaded.
    ''' </summary>
    Public Class Aulas

        Public Shared IdAula As Integer
        Public Shared NomeAula As String
        Public Shared IdProfessor As Integer
        Public Shared NomeProfessor As String
        Public Shared IdLocal As Integer
        Public Shared Local As String
        Public Shared Hora As Date
        Public Shared DiaSemana As Integer
        Public Shared Lotacao As Integer
        Public Shared LotacaoReservaWeb As Integer
        Public Shared TempoReservaInicioWeb As Integer
        Public Shared TempoReservaFimWeb As Integer

        ''' <summary>
        ''' Reads the CCGrelha row whose IDG matches, with room, class and teacher names from left
        ''' joins, into the shared fields.
        ''' </summary>
        Public Shared Function GetDadosAula(ByVal vIDG As String) As String

            Dim Query As String = ""
            Query += " SELECT CCGrelha.IDG, CCGrelha.Hora, CCGrelha.Aula, CCGrelha.Professor, CCGrelha.DiaSemana, CCGrelha.Eliminado, CCGrelha.Numsala, "
            Query += " CCGrelha.Professor, CCGrelha.Aula, "
            Query += " CCGrelha.Lotacao, CCGrelha.LotacaoReservaWeb, CCGrelha.TempoReservaInicioWeb, CCGrelha.TempoReservaFimWeb, "
            Query += " Salas.Nome as Salas_Nome, users.Nome as prof_nome, "
            Query += " CCAulas.Nome as CCAulas_Nome"
            Query += " FROM ((CCGrelha LEFT JOIN Salas ON CCGrelha.Numsala = Salas.NumSala) LEFT JOIN CCAulas ON CCGrelha.Aula = CCAulas.IDA) LEFT JOIN users ON CCGrelha.Professor = users.id_user"
            Query += " Where CCGrelha.IDG = ?"
            Dim cmd As New OleDbCommand(Query, BaseDados.SQLconexao)
            cmd.Parameters.AddWithValue("@IDG", vIDG)
            Dim DbReader As OleDbDataReader = cmd.ExecuteReader()

            Try
                ' If no row matches, the loop never runs and the fields keep the previous slot's
                ' values.
                While DbReader.Read
                    Hora = DbReader.Item("hora")
                    ' Numeric columns are assigned directly, so a NULL in them fails the
                    ' conversion. The three name columns are concatenated onto "", so a missing
                    ' joined room, class or teacher gives an empty string instead.
                    IdLocal = DbReader.Item("NumSala")
                    Local = "" & DbReader.Item("Salas_Nome")
                    IdAula = DbReader.Item("aula")
                    NomeAula = "" & DbReader.Item("CCAulas_Nome")
                    DiaSemana = DbReader.Item("DiaSemana")
                    IdProfessor = DbReader.Item("Professor")
                    NomeProfessor = "" & DbReader.Item("prof_nome")
                    Lotacao = DbReader.Item("Lotacao")
                    LotacaoReservaWeb = DbReader.Item("LotacaoReservaWeb")
                    TempoReservaInicioWeb = DbReader.Item("TempoReservaInicioWeb")
                    TempoReservaFimWeb = DbReader.Item("TempoReservaFimWeb")
                End While
            Finally
                ' The Finally block closes the reader even when a conversion throws, which frees
                ' the shared connection for its next command.
                DbReader.Close()
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Maps an occupancy percentage to a cell colour. For example, 30 falls in 25.01 to 50 and
        ''' gives RGB 255,242,204, and exactly 100 gives pure red. A value of 0, any negative value
        ''' and anything above 100 give white.
        ''' </summary>
        Public Shared Function GetCorLotacao(ByVal vValor As Decimal) As Color
            Select Case vValor
                Case 0.01D To 25D
                    Return Color.FromArgb(198, 239, 206)
                Case 25.01D To 50D
                    Return Color.FromArgb(255, 242, 204)
                Case 50.01D To 75D
                    Return Color.FromArgb(255, 217, 102)
                Case 75.01D To 99.99D
                    Return Color.FromArgb(244, 177, 131)
                Case Is = 100
                    Return Color.FromArgb(255, 0, 0)
                Case Else
                    Return Color.FromArgb(255, 255, 255)
            End Select

        End Function
        ''' <summary>
        ''' Counts this client's bookings for this slot on vDataMarc in CCMarcacoes_Temp that are
        ''' neither deleted nor cancelled. A result above zero means such a booking already exists.
        ''' </summary>
        Public Shared Function VerificaMarcIDG(ByVal vCli As String, ByVal vCodGrelha As String, ByVal vDataMarc As Date) As Integer
            Dim Query As String = ""
            Query += " set dateformat dMy select count(*) as vCount from CCMarcacoes_Temp where Eliminado=0 And Desmarcado=0 "
            ' The date is written as dd-MM-yyyy text, which is why the batch starts with set
            ' dateformat dMy: the server then reads the first number as the day.
            Query += " And CodigoCliente = ? And CodigoGrelha = ? And Data = '" & vDataMarc.ToString("dd-MM-yyyy") & "'"
            Dim cmd As New OleDbCommand(Query, BaseDados.SQLconexao)
            ' OleDb binds parameters by position to the ? marks and ignores their names, so the
            ' AddWithValue calls must stay in query order: client, then slot.
            cmd.Parameters.AddWithValue("@CodigoCliente", vCli)
            cmd.Parameters.AddWithValue("@CodigoGrelha", vCodGrelha)
            ' ExecuteScalar returns the count as an Object, which is converted to Integer on
            ' return.
            Return cmd.ExecuteScalar()
        End Function
        ''' <summary>
        ''' Same check against CCMarcacoesWeb_Temp, but it counts only rows whose Estado is in the
        ''' listed set. That set includes 310 and 510, the states InserirMarcacaoAPP writes.
        ''' </summary>
        Public Shared Function VerificaMarcIDGApp(ByVal vCli As String, ByVal vCodGrelha As String, ByVal vDataMarc As Date) As Integer
            Dim Query As String = ""
            Query += " set dateformat dmy select count(*) as vCount from CCMarcacoesWeb_Temp where Eliminado=0 and Desmarcado=0 "
            Query += " And (Estado=110 Or Estado=309 Or Estado=310 Or Estado=510 Or Estado=750 Or Estado=511 Or Estado=140 Or Estado=540)"
            Query += " And CodigoCliente = ? And CodigoGrelha = ? And Data = '" & vDataMarc.ToString("dd-MM-yyyy") & "'"
            Dim cmd As New OleDbCommand(Query, BaseDados.SQLconexao)
            cmd.Parameters.AddWithValue("@CodigoCliente", vCli)
            cmd.Parameters.AddWithValue("@CodigoGrelha", vCodGrelha)
            Return cmd.ExecuteScalar()
        End Function
        ''' <summary>
        ''' Counts this client's rows for this slot in CCReservas that are neither deleted nor
        ''' deactivated. Unlike the two checks above, it ignores the date.
        ''' </summary>
        Public Shared Function VerificaReservaFixa(ByVal vCli As String, ByVal vCodGrelha As String) As Integer
            Dim Query As String = ""
            Query = Query & " select count(*) as vCount from CCReservas Where Eliminado=0 and Desactivo=0 and CodigoCliente=?"
            Query = Query & " and CodigoGrelha = ?"
            Dim cmd As New OleDbCommand(Query, BaseDados.SQLconexao)
            cmd.Parameters.AddWithValue("@CodigoCliente", vCli)
            cmd.Parameters.AddWithValue("@CodigoGrelha", vCodGrelha)
            Return cmd.ExecuteScalar()
        End Function
        ''' <summary>
        ''' Writes a booking for the loaded slot into CCMarcacoes_Temp, already marked as entered,
        ''' left and finished, with HoraSaiu and Hora both set to the slot's hour.
        ''' </summary>
        Public Shared Function InserirMarcacao(ByVal vIdcliente As String, ByVal vIDG As String, ByVal vData As Date, ByVal vAcao As String) As Boolean
            Dim Query As String
            Dim campos As New ArrayList

            ' Each entry is a column name and its SQL value text separated by a tab, passed on to
            ' BaseDados.GetStringInsert. Text values carry their own quotes, and getdate() goes in
            ' as an expression. Long.Parse throws on a non-numeric id before anything is inserted.
            campos.Add("CodigoCliente" & vbTab & Long.Parse(vIdcliente))
            campos.Add("CodigoGrelha" & vbTab & Long.Parse(vIDG))
            campos.Add("Data" & vbTab & "'" & vData.ToString("dd-MM-yyyy") & "'")
            campos.Add("HoraMarc" & vbTab & "getdate()")
            campos.Add("HoraAct" & vbTab & "'00:00:00'")
            campos.Add("HoraSaiu" & vbTab & "'" & Hora.ToString("HH:mm:ss") & "'")


            campos.Add("Entrou" & vbTab & "1")
            campos.Add("Saiu" & vbTab & "1")
            campos.Add("Terminado" & vbTab & "1")
            campos.Add("NumSala" & vbTab & IdLocal)
            campos.Add("CodigoAula" & vbTab & IdAula)
            campos.Add("Professor" & vbTab & IdProfessor)
            campos.Add("DiaSemana" & vbTab & DiaSemana)
            campos.Add("Hora" & vbTab & "'" & Hora.ToString("HH:mm:ss") & "'")
            campos.Add("SenhaManual" & vbTab & "1")
            campos.Add("Reserva" & vbTab & "1")
            ' The local centre value fills both CentroLocal and Centro.
            campos.Add("CentroLocal" & vbTab & mStart.ZALRILIX.CentroLocal)
            campos.Add("Centro" & vbTab & mStart.ZALRILIX.CentroLocal)
            campos.Add("HoraSinc" & vbTab & "getdate()")
            ' vIdcliente is a String compared with the number 0, so it is converted to a number
            ' first. Client 0 is stored as confirmed without a prompt. Any other client gets a
            ' Yes/No prompt, and any answer other than Yes stores ReservaConfirmada 0.
            If vIdcliente <> 0 Then
                Select Case MsgBox("Pretende confirmar já a comparência do cliente na aula?" & vbCr & vbCr & "Se responder não implica que a aula tenha posterior confirmação.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Registar comparência do aluno na aula")

                    Case MsgBoxResult.Yes
                        campos.Add("ReservaConfirmada" & vbTab & "1")

                    Case Else
                        campos.Add("ReservaConfirmada" & vbTab & "0")

                End Select
            Else
                campos.Add("ReservaConfirmada" & vbTab & "1")
            End If

            ' The insert text is run as is, with no parameters. The method returns True or lets
            ' the exception from ExecuteNonQuery reach the caller.
            Query = BaseDados.GetStringInsert(campos, "CCMarcacoes_Temp")
            Dim cmd As New OleDbCommand(Query, BaseDados.SQLconexao)
            cmd.ExecuteNonQuery()

            Return True
        End Function
        ''' <summary>
        ''' Writes a booking for the loaded slot into CCMarcacoesWeb_Temp with an ID from
        ''' BaseDados.GetNewRegisto. The booking is not yet entered or finished, and Reserva,
        ''' ReservaConfirmada, Estado and Motivo are chosen below.
        ''' </summary>
        Public Shared Function InserirMarcacaoAPP(ByVal vIdcliente As String, ByVal vIDG As String, ByVal vData As Date, ByVal vAcao As String) As Boolean
            Dim vID As Integer = BaseDados.GetNewRegisto("CCMarcacoesWeb_Temp", "ID", True)
            Dim Query As String

            Dim campos As New ArrayList
            campos.Add("ID" & vbTab & vID)
            campos.Add("CodigoCliente" & vbTab & Long.Parse(vIdcliente))
            campos.Add("CodigoGrelha" & vbTab & Long.Parse(vIDG))
            campos.Add("Data" & vbTab & "'" & vData.ToString("dd-MM-yyyy") & "'")
            campos.Add("HoraMarc" & vbTab & "getdate()")
            campos.Add("HoraAct" & vbTab & "Null")
            campos.Add("HoraSaiu" & vbTab & "Null")
            campos.Add("Entrou" & vbTab & "0")
            campos.Add("Saiu" & vbTab & "0")
            campos.Add("Terminado" & vbTab & "0")
            campos.Add("NumSala" & vbTab & IdLocal)
            campos.Add("CodigoAula" & vbTab & IdAula)
            campos.Add("Professor" & vbTab & IdProfessor)
            campos.Add("DiaSemana" & vbTab & DiaSemana)
            campos.Add("Hora" & vbTab & "'" & Hora.ToString("HH:mm:ss") & "'")
            campos.Add("CentroLocal" & vbTab & mStart.ZALRILIX.CentroLocal)
            campos.Add("Centro" & vbTab & mStart.ZALRILIX.CentroLocal)
            campos.Add("HoraSinc" & vbTab & "getdate()")
            campos.Add("SenhaManual" & vbTab & "1")
            campos.Add("Origem" & vbTab & "1")
            campos.Add("SincWeb" & vbTab & "0")
            campos.Add("DataHoraEstado" & vbTab & "getdate()")
            campos.Add("Desmarcado" & vbTab & "0")

            ' Both values are cut to the time of day and converted back into Dates on the same
            ' day, so the comparison ignores dates. For example, a slot at 18:00 booked at 18:20
            ' counts as already started.
            Dim HoraAula As Date = Hora.ToLongTimeString
            Dim HoraAgora As Date = Now.ToLongTimeString
            ' Marcar after the start is stored as confirmed with Estado 510 and no prompt.
            ' Otherwise client 0 also gets 510, while other clients are asked: Yes gives 510
            ' confirmed, and any other answer gives 310 with Reserva and ReservaConfirmada set to
            ' 0.
            If vAcao = "Marcar" And HoraAgora > HoraAula Then
                campos.Add("Reserva" & vbTab & "1")
                campos.Add("ReservaConfirmada" & vbTab & "1")
                campos.Add("Estado" & vbTab & "510")
                campos.Add("Motivo" & vbTab & "'Reserva App - por Receção após início da aula'")
            Else
                If vIdcliente <> 0 Then
                    Select Case MsgBox("Pretende confirmar já a comparência do cliente na aula?" & vbCr & vbCr & "Se responder não implica que a aula tenha posterior confirmação.", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Registar comparência do aluno na aula")

                        Case MsgBoxResult.Yes
                            campos.Add("Reserva" & vbTab & "1")
                            campos.Add("ReservaConfirmada" & vbTab & "1")
                            campos.Add("Estado" & vbTab & "510")
                            campos.Add("Motivo" & vbTab & "'Reserva App - por Receção (com comparência confirmada)'")

                        Case Else
                            campos.Add("Reserva" & vbTab & "0")
                            campos.Add("ReservaConfirmada" & vbTab & "0")
                            campos.Add("Estado" & vbTab & "310")
                            campos.Add("Motivo" & vbTab & "'Reserva App - por Receção (sujeito a confirmação)'")

                    End Select
                Else
                    campos.Add("Reserva" & vbTab & "1")
                    campos.Add("ReservaConfirmada" & vbTab & "1")
                    campos.Add("Estado" & vbTab & "510")
                    campos.Add("Motivo" & vbTab & "'Reserva App - por Receção (com comparência confirmada)'")
                End If
            End If

            Query = BaseDados.GetStringInsert(campos, "CCMarcacoesWeb_Temp")

            Dim cmd As New OleDbCommand(Query, BaseDados.SQLconexao)
            cmd.ExecuteNonQuery()

            Return True

        End Function
        ''' <summary>
        ''' Prints a ticket for the client's booking of this slot on vData to the roll printer named
        ''' in PropriedadesImpressao.ImpressoraRolo. It returns True after printing, or shows a
        ''' message and returns False when anything in the block throws.
        ''' </summary>
        Public Shared Function ImprimirSenha(ByVal vIdcliente As String, ByVal vIDG As String, ByVal vData As Date, ByVal vEstado As String)

            Try

                Dim Query As String = ""
                Dim nomeImpressora As String
                nomeImpressora = PropriedadesImpressao.ImpressoraRolo

                ' A vEstado of "0" reads from CCMarcacoes_Temp, and any other value reads the same
                ' columns from CCMarcacoesWeb_Temp. The caller's choice must therefore match the
                ' table the booking was written to.
                If vEstado <> "0" Then
                    Query += " set dateformat dMy select "
                    Query += " CCMarcacoesWeb_Temp.ID,"
                    Query += " '' as DescStatus,"
                    Query += " Atletas.NumCliente,"
                    Query += " Atletas.Nome as NomeCliente,"
                    Query += " Atletas.Telemovel,"
                    Query += " '' as Tipo,"
                    Query += " Salas.Nome AS Local,"
                    Query += " CONVERT(VARCHAR(8), CCMarcacoesWeb_Temp.Hora, 108) AS Hora,"
                    Query += " Users.Nome as Professor,"
                    Query += " CCAulas.Nome AS NomeAula,"
                    Query += " Atletas.Codigo, "
                    Query += " CCMarcacoesWeb_Temp.ReservaConfirmada"
                    Query += " FROM Users "
                    Query += " INNER JOIN CCMarcacoesWeb_Temp "
                    Query += " INNER JOIN Atletas ON CCMarcacoesWeb_Temp.CodigoCliente = Atletas.Codigo"
                    ' The nested INNER JOIN ... ON ... ON form joins Users last, on the booking's
                    ' teacher column. A booking whose teacher, client, class or room row is
                    ' missing is left out of the result.
                    Query += " INNER JOIN CCAulas ON CCMarcacoesWeb_Temp.CodigoAula = CCAulas.IDA ON dbo.Users.id_user = CCMarcacoesWeb_Temp.Professor "
                    Query += " INNER JOIN Salas ON CCMarcacoesWeb_Temp.NumSala = Salas.NumSala"
                    Query += " where CCMarcacoesWeb_Temp.CodigoGrelha = ?"
                    Query += " AND   CCMarcacoesWeb_Temp.CodigoCliente=?"
                    ' The lower and upper bounds are the same day text, so only bookings on vData
                    ' match. DescStatus and Tipo are returned as empty strings.
                    Query += " AND   CCMarcacoesWeb_Temp.Data >= '" & vData.ToString("dd-MM-yyyy") & "' AND CCMarcacoesWeb_Temp.Data <= '" & vData.ToString("dd-MM-yyyy") & "'"
                    Query += " AND   CCMarcacoesWeb_Temp.Eliminado=0"

                Else
                    Query += " set dateformat dMy select "
                    Query += " CCMarcacoes_Temp.ID,"
                    Query += " '' as DescStatus,"
                    Query += " Atletas.NumCliente,"
                    Query += " Atletas.Nome as NomeCliente,"
                    Query += " Atletas.Telemovel,"
                    Query += " '' as Tipo,"
                    Query += " Salas.Nome AS Local,"
                    Query += " CONVERT(VARCHAR(8), CCMarcacoes_Temp.Hora, 108) AS Hora,"
                    Query += " Users.Nome as Professor,"
                    Query += " CCAulas.Nome AS NomeAula,"
                    Query += " Atletas.Codigo,"
                    Query += " CCMarcacoes_Temp.ReservaConfirmada"
                    Query += " FROM Users "
                    Query += " INNER JOIN CCMarcacoes_Temp "
                    Query += " INNER JOIN Atletas ON CCMarcacoes_Temp.CodigoCliente = Atletas.Codigo"
                    Query += " INNER JOIN CCAulas ON CCMarcacoes_Temp.CodigoAula = CCAulas.IDA ON dbo.Users.id_user = CCMarcacoes_Temp.Professor "
                    Query += " INNER JOIN Salas ON CCMarcacoes_Temp.NumSala = Salas.NumSala"
                    Query += " where CCMarcacoes_Temp.CodigoGrelha = ?"
                    Query += " AND   CCMarcacoes_Temp.CodigoCliente=?"
                    Query += " AND   CCMarcacoes_Temp.Data >= '" & vData.ToString("dd-MM-yyyy") & "' AND CCMarcacoes_Temp.Data <= '" & vData.ToString("dd-MM-yyyy") & "'"
                    Query += " AND   CCMarcacoes_Temp.Eliminado=0"
                End If

                Dim ds As New DataSet("DataSetAulas")
                Dim cmd As New OleDbCommand(Query, BaseDados.SQLconexao)
                ' These bind by position: slot first, client second, which matches the ? order in
                ' both queries.
                cmd.Parameters.AddWithValue("@CodigoGrelha", vIDG)
                cmd.Parameters.AddWithValue("@CodigoCliente", vIdcliente)
                Dim da As New OleDbDataAdapter()
                Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
                Dim frm As New FrmPrint

                da.SelectCommand = cmd
                ' Fills the table ListaClientesAula, whose DataSet then becomes RptSenhaAula's
                ' data source.
                da.Fill(ds, "ListaClientesAula")


                rpt = New RptSenhaAula
                rpt.SummaryInfo.ReportTitle = "Senha Aula"
                rpt.SummaryInfo.ReportAuthor = "Health Center Software"
                rpt.SetDataSource(ds)

                ' PrintToPrinter(1, False, 0, 0) prints one uncollated copy of all pages. The
                ' inner Finally closes and disposes the report even if printing throws, and the
                ' outer Catch then shows the printer message.
                rpt.PrintOptions.PrinterName = nomeImpressora
                rpt.PrintOptions.PrinterDuplex = CrystalDecisions.Shared.PrinterDuplex.Simplex
                Try
                    rpt.PrintToPrinter(1, False, 0, 0)
                Finally
                    rpt.Close()
                    rpt.Dispose()
                End Try


                Return True
            Catch ex As Exception
                MsgBox("Não foi possível imprimir a senha. Verifique as impressoras no menu Ficheiro/Parametrização")
                Return False
            End Try
        End Function

    End Class

    Public Class Inscritos

        ''' <summary>
        ''' Returns SQL that lists active enrolments in any of the slot ids given as a
        ''' semicolon-separated string. These are ModalidadesCliente_GrelhaHoraria rows with
        ''' Modalidade 0 that are neither deleted nor deactivated, for clients that are neither
        ''' deleted nor inactive.
        ''' </summary>
        Public Shared Function GetSQL(ByVal vIDGs As String) As String

            Dim SQL As String
            Dim ValPrim As Boolean = False
            Dim _Vals() As String
            ' Every piece goes through Long.Parse, so an empty string or a trailing ; throws
            ' FormatException before any SQL is returned. Parsing also ensures that only numbers
            ' reach the query text.
            _Vals = vIDGs.Split(";")

            SQL = ""
            SQL += " SELECT "
            ' Rows with NumCliente of -1 or less are shown as type P with NumVisita and
            ' Data_Visita. All others are shown as C with NumCliente and Data_Inscricao.
            SQL += " CASE WHEN Atletas.NumCliente>-1 THEN 'C' ELSE 'P' END AS TipoCliente,"
            SQL += " CASE WHEN Atletas.NumCliente>-1 THEN Atletas.NumCliente ELSE Atletas.NumVisita END AS CodigoCliente,"
            SQL += " Atletas.Nome, "
            ' Age in whole years is the days since birth divided by 365.25, floored. For example,
            ' 3652 days gives 9.9986, so the age is 9.
            SQL += " FLOOR(DATEDIFF(DAY, Atletas.Nascimento, GETDATE()) / 365.25) AS Idade,"
            SQL += " Atletas.Nascimento, "
            SQL += " Atletas.Telemovel, "
            SQL += " Status.Descricao As DescStatus, "
            SQL += " ModalidadesCliente_GrelhaHoraria.ID, ModalidadesCliente_GrelhaHoraria.Cliente, ModalidadesCliente_GrelhaHoraria.IDG, "
            SQL += " Atletas.Nascimento, Atletas.NaoEnviarSMS, Atletas.NaoEnviarEmail, Atletas.Email, "
            SQL += " CCAulas.Nome AS NomeAula, Salas.Nome AS LocalAula, Users.Nome as NomeProfessor, "
            SQL += " CASE WHEN Atletas.NumCliente>-1 THEN Atletas.Data_Inscricao ELSE Atletas.Data_Visita END AS DataInscricao,"
            SQL += " CCGrelha.Hora as HoraAula, CCGrelha.DiaSemana"

            SQL += " FROM (Atletas"
            SQL += " INNER JOIN Status ON Atletas.ID_Status = Status.ID_Status"
            SQL += " INNER JOIN Users "
            SQL += " INNER JOIN CCGrelha ON Users.id_user = CCGrelha.Professor"
            SQL += " INNER JOIN ModalidadesCliente_GrelhaHoraria ON CCGrelha.IDG = ModalidadesCliente_GrelhaHoraria.IDG"
            SQL += " INNER JOIN CCAulas ON CCGrelha.Aula = CCAulas.IDA"
            SQL += " INNER JOIN Salas ON CCGrelha.Numsala = Salas.NumSala ON Atletas.Codigo = ModalidadesCliente_GrelhaHoraria.Cliente"

            SQL += " )"
            SQL += " WHERE (((ModalidadesCliente_GrelhaHoraria.Eliminado)=0) AND "
            SQL += " ("
            ' ValPrim puts "or" before every id except the first. For example, "12;15" becomes
            ' (IDG)=12 or (IDG)=15, inside the parentheses opened above.
            For i As Integer = 0 To _Vals.Count - 1
                If ValPrim Then
                    SQL += " or "
                End If
                SQL += " (ModalidadesCliente_GrelhaHoraria.IDG)=" & Long.Parse(_Vals(i))
                ValPrim = True

            Next
            SQL += " )"
            SQL += " And ((ModalidadesCliente_GrelhaHoraria.Desactivo)=0) And ((ModalidadesCliente_GrelhaHoraria.Modalidade)=0) "
            SQL += " And ((Atletas.Eliminado)=0) And ((Atletas.Inactivo)=0))"


            Return SQL
        End Function
        ''' <summary>
        ''' Returns SQL for unconfirmed, non-deleted rows of ListaEsperaActividades for one slot.
        ''' Long.Parse throws on non-numeric input, and because of IDG&gt;0, an id of 0 or below
        ''' matches no rows.
        ''' </summary>
        Public Shared Function GetSQLespera(ByVal vIDG As String) As String

            Dim SQL As String
            SQL = "SELECT * FROM ListaEsperaActividades where eliminado=0 and confirmado=0 and IDG>0 and IDG=" & Long.Parse(vIDG)

            Return SQL
        End Function
    End Class


End Module
