' Two scheduled services run against the database through OleDb. Service38 reads the local
' centre's unexported FR, FS and NC receipts and takes the first series in order, up to a
' configured count. It hands their numbers to ZALRILIX.exe as a semicolon list. Service39 handles
' up to three notice levels, one for each day offset that is configured. For each level it queries
' active members whose plans have expired, then marks each selected member in AvisosVencimento so
' the same level is not picked again that month. Both services read their options through
' CarregarListSettings and LerListSettings, keyed by the service id.
Imports System.Data.OleDb

Partial Module Servicos


    Partial Public Class Service34

        ''' <summary>
        ''' Returns WHERE fragments for row vRegisto of the first table in ds. The first fragment
        ''' uses the local column names and the second uses the IDcliente/IDmodalidade names. For
        ''' modalidadescliente with cliente 7 and modalidade 3, it gives "cliente=7 and
        ''' modalidade=3" and "IDcliente=7 and IDmodalidade=3". For "entradas" only one fragment is
        ''' added, and any other table name yields an empty list.
        ''' </summary>
        Private Shared Function GetVwhereMySQL(ByVal ds, ByVal vRegisto, ByVal vTabela) As ArrayList
            Dim vWhere As New ArrayList
            Select Case vTabela
                Case "atletas"
                    vWhere.Add("codigo=" & ds.Tables(0).Rows(vRegisto).Item("codigo"))
                    ' The second fragment matches the same codigo value against IDcliente.
                    vWhere.Add("IDcliente=" & ds.Tables(0).Rows(vRegisto).Item("codigo"))
                Case "modalidadescliente"
                    vWhere.Add("cliente=" & ds.Tables(0).Rows(vRegisto).Item("cliente") & " and modalidade=" & ds.Tables(0).Rows(vRegisto).Item("modalidade"))
                    vWhere.Add("IDcliente=" & ds.Tables(0).Rows(vRegisto).Item("cliente") & " and IDmodalidade=" & ds.Tables(0).Rows(vRegisto).Item("modalidade"))
                Case "entradas"
                    vWhere.Add("id_entrada=" & ds.Tables(0).Rows(vRegisto).Item("id_entrada"))
            End Select

            Return vWhere
        End Function


    End Class


    Public Class Service38

        ''' <summary>
        ''' Returns True when there was nothing to export or the batch was handed to ZALRILIX. Any
        ''' error raised on the way jumps to Erro, which returns False.
        ''' </summary>
        Public Shared Function ExportaFaturas(ByVal vIdServico) As Object
            On Error GoTo Erro
            Dim dsRecibos As DataSet
            Dim drRecibos As DataRow
            Dim vContador As Long
            Dim vSerieRef As String
            Dim vTipoDocumento As String
            Dim vNumDoc As String
            Dim SQL As String
            Dim ListSettings As ArrayList
            Dim MaximoFicheiros As Integer
            Dim PathZALRILIX As String
            Dim PathServidor As String

            Dim vDebug As Boolean
            ' A debug.txt file beside the executable turns on a message box at each stage, and
            ' each box blocks until it is acknowledged.
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\debug.txt") Then
                MsgBox("Chegou a ExportaFaturas", vbInformation)
                vDebug = True
            End If

            ListSettings = CarregarListSettings(vIdServico)
            ' Val returns 0 for a missing or non-numeric MaximoFicheiros. Because vContador starts
            ' at 0, the loop then exits on the first row, vNumDoc stays empty and nothing is sent.
            MaximoFicheiros = Val(LerListSettings(ListSettings, "MaximoFicheiros"))
            PathZALRILIX = LerListSettings(ListSettings, "PathZALRILIX")
            PathServidor = LerListSettings(ListSettings, "PathServidor")

            SQL = ""
            ' Ordering by serie and then numero keeps each series together, so the loop below can
            ' stop at the first change of series.
            SQL = SQL & " select * from recibos where (docexportado=0 or docexportado is null)"
            SQL = SQL & " And eliminado=0"
            SQL = SQL & " And centrolocal=" & pCentroLocal
            SQL = SQL & " And (tipodocumento='FR' or tipodocumento='FS' or tipodocumento='NC')"
            SQL = SQL & " And anulado=0"
            SQL = SQL & " And numero>0"
            SQL = SQL & " order by serie, numero"

            Dim mConn As OleDbConnection
            ' The connection is opened only for the Fill and closed right after it. If Fill raises
            ' an error, control goes to Erro.
            mConn = New OleDbConnection(vPathConexao)
            Dim mDbAdapter As New OleDbDataAdapter(SQL, mConn)
            dsRecibos = New DataSet
            mConn.Open()
            If vDebug Then MsgBox("Fez open do SQL Server", vbInformation)
            mDbAdapter.Fill(dsRecibos)
            mConn.Close()

            ' With nothing to export, True is returned and ZALRILIX is not started.
            If dsRecibos.Tables(0).Rows.Count = 0 Then
                dsRecibos.Clear()
                dsRecibos.Tables.Clear()
                If vDebug Then MsgBox("Sem registos para exportar", vbInformation)
                Return True
            End If

            vContador = 0
            vSerieRef = ""
            vTipoDocumento = ""
            vNumDoc = ""
            For Each drRecibos In dsRecibos.Tables(0).Rows
                ' The first row fixes the series and the document description for the whole batch.
                ' Later rows of another type in the same series do not change the description.
                If vSerieRef = "" Then
                    vSerieRef = drRecibos("Serie")
                    Select Case drRecibos("tipodocumento")
                        Case "FS" : vTipoDocumento = "Fatura Simplificada"
                        Case "FR" : vTipoDocumento = "Fatura Recibo"
                        Case "NC" : vTipoDocumento = "Nota de Crédito"
                    End Select
                End If
                ' With MaximoFicheiros 2 and rows A/10, A/11, A/12, B/1, vNumDoc becomes "10;11".
                ' A/12 and B/1 are left for later runs.
                If vSerieRef <> drRecibos("Serie") Or vContador = MaximoFicheiros Then Exit For
                If vNumDoc.Length > 0 Then vNumDoc = vNumDoc & ";"
                vNumDoc = vNumDoc & drRecibos("Numero")
                vContador = vContador + 1
            Next

            dsRecibos.Clear()
            dsRecibos.Tables(0).Clear()

            ' An empty list only happens when the loop exited on its first row, as with a
            ' MaximoFicheiros of 0.
            If vNumDoc.Length > 0 Then
                SendDocsZALRILIX(vSerieRef, vTipoDocumento, vNumDoc, PathZALRILIX, PathServidor)
            End If

            Return True
Erro:
            ' The StreamWriter overwrites ErroService38.txt in the application folder, so only the
            ' last error text is kept.
            Dim vfich As String = "ErroService38.txt"
            Dim vNomeErro As New System.IO.StreamWriter(My.Application.Info.DirectoryPath & "\" & vfich)
            vNomeErro.WriteLine(Err.Description.ToString())
            vNomeErro.Close()
            vNomeErro.Dispose()
            Return False
        End Function

        ''' <summary>
        ''' Builds one command line of name/:value pairs. The database instance, user and password
        ''' pass through Encripta, while the series and the number list are written as they come.
        ''' The description chosen in ExportaFaturas becomes the encrypted query value.
        ''' </summary>
        Private Shared Function SendDocsZALRILIX(ByVal vSerie As Object, ByVal vDescricaoDocumento As Object, ByVal vSequenciaNumDocs As Object, ByVal vPathZALRILIX As Object, ByVal vPathServidor As Object) As Object
            Dim vPar As String

            vPar = vPathZALRILIX & "\ZALRILIX.exe"
            vPar = vPar & " who/:printvenda"
            vPar = vPar & " numdocumentos/:" & vSequenciaNumDocs
            vPar = vPar & " serie/:" & vSerie
            vPar = vPar & " instancia/:" & Encripta(BaseDados.SQLinstancia)
            vPar = vPar & " user/:" & Encripta(BaseDados.SQLuser)
            vPar = vPar & " pwd/:" & Encripta(BaseDados.SQLpwd)
            vPar = vPar & " tipoBD/:SQL"
            vPar = vPar & " nomeBD/:" & BaseDados.NomeBD
            vPar = vPar & " output/:3"
            vPar = vPar & " query/:" & Encripta(vDescricaoDocumento)
            vPar = vPar & " pathServidor/:" & vPathServidor
            vPar = vPar & " Terminal/:1"
            vPar = vPar & " UserLoginHC/:1"
            vPar = vPar & " MostraProgressBar/:0"

            ' The call does not wait for ZALRILIX.exe, so True is returned whatever the printing
            ' result.
            Shell(vPar, AppWinStyle.Hide, False)
            Return True

        End Function

    End Class


    Public Class Service39

        ''' <summary>
        ''' Runs notice levels 1, 2 and 3 in that order. A level whose DiasAviso setting is empty is
        ''' skipped. Each level gets its own query from GetQuery and its own CorreLoop pass over the
        ''' same settings list, and the function returns True once the loop ends.
        ''' </summary>
        Public Shared Function ClientesMensalidadeAtrasada(ByVal vIdServico) As Object
            Dim vSQL As String
            Dim ListSettings As ArrayList
            Dim DiasAviso1 As String
            Dim DiasAviso2 As String
            Dim DiasAviso3 As String

            ListSettings = CarregarListSettings(vIdServico)

            DiasAviso1 = LerListSettings(ListSettings, "DiasAviso1")
            DiasAviso2 = LerListSettings(ListSettings, "DiasAviso2")
            DiasAviso3 = LerListSettings(ListSettings, "DiasAviso3")

            For i = 1 To 3
                If i = 1 And DiasAviso1.Length > 0 Then
                    vSQL = GetQuery(i, DiasAviso1)
                    CorreLoop(vSQL, ListSettings, i)
                End If
                If i = 2 And DiasAviso2.Length > 0 Then
                    vSQL = GetQuery(i, DiasAviso2)
                    CorreLoop(vSQL, ListSettings, i)
                End If
                If i = 3 And DiasAviso3.Length > 0 Then
                    vSQL = GetQuery(i, DiasAviso3)
                    CorreLoop(vSQL, ListSettings, i)
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' The offset goes through Val, Fix and CLng before it is written into the SQL text. "10
        ''' dias" gives 10, "7.9" gives 7 and non-numeric text gives 0. NumAviso picks the column
        ''' A1, A2 or A3 used in the NOT EXISTS test.
        ''' </summary>
        Private Shared Function GetQuery(ByVal NumAviso, ByVal vDiasAviso) As String
            Dim vSQL As String

            vSQL = ""
            vSQL = vSQL & " Select atletas.codigo, atletas.numcliente, atletas.nome, atletas.email, modalidadescliente.Validade"
            vSQL = vSQL & " From Atletas INNER Join"
            vSQL = vSQL & " ModalidadesCliente On Atletas.Codigo = ModalidadesCliente.Cliente INNER Join"
            vSQL = vSQL & " Modalidades On ModalidadesCliente.Modalidade = Modalidades.Codigo"
            vSQL = vSQL & " Where"
            ' Only active members with a positive client number qualify, on plans that are neither
            ' deactivated nor temporary. The joins return one row per qualifying plan, so a member
            ' with two such plans appears twice and CorreLoop handles each row.
            vSQL = vSQL & " Atletas.Inactivo = 0"
            vSQL = vSQL & " And"
            vSQL = vSQL & " Atletas.NumCliente> 0"
            vSQL = vSQL & " And"
            vSQL = vSQL & " ModalidadesCliente.Desactiva = 0"
            vSQL = vSQL & " And"
            vSQL = vSQL & " ModalidadesCliente.Temp = 0"
            vSQL = vSQL & " And"
            ' With an offset of 10, a plan valid until the 1st of the month qualifies from the
            ' 11th onward.
            vSQL = vSQL & " DateAdd(Day, " & CLng(Fix(Val(vDiasAviso))) & ", ModalidadesCliente.Validade) < GETDATE()"
            vSQL = vSQL & " And"
            vSQL = vSQL & " ("
            ' Only plans whose validity plus the offset falls in the current calendar month are
            ' picked. With a validity on the 28th and an offset of 5, the notice is selected from
            ' the 2nd of the next month.
            vSQL = vSQL & " Month(DateAdd(Day, " & CLng(Fix(Val(vDiasAviso))) & ", VALIDADE)) = Month(GETDATE()) And Year(DateAdd(Day, " & CLng(Fix(Val(vDiasAviso))) & ", VALIDADE)) = Year(GETDATE())"
            vSQL = vSQL & " )"

            vSQL = vSQL & " And Not EXISTS "
            ' Members that already have an AvisosVencimento row of the current month (MesAno as
            ' MM-yyyy) with this notice's A1, A2 or A3 flag set to 1 are left out.
            vSQL = vSQL & " (SELECT * FROM AvisosVencimento WHERE AvisosVencimento.Codigo=Atletas.Codigo And MesAno=FORMAT(GETDATE(), 'MM-yyyy') and A" & NumAviso & "=1)"

            ' Rows come in client-number order, so when MaximoEmails cuts a pass short, the lowest
            ' client numbers are marked first.
            vSQL = vSQL & " order by numcliente"


            Return vSQL

        End Function

        ''' <summary>
        ''' Reads the rows of vSQL through the shared connection vConexao, which must already be
        ''' open for ExecuteReader. For each member it writes the AvisosVencimento mark for level
        ''' NumAviso. It stops at MaximoEmails members, or after one member when EmailTeste is set.
        ''' </summary>
        Private Shared Function CorreLoop(ByVal vSQL, ByVal vListSettings, ByVal NumAviso)

            Dim CmdCount As OleDb.OleDbCommand
            Dim CmdUpdate As OleDb.OleDbCommand
            Dim DrCount As OleDb.OleDbDataReader
            Dim ArrA As New ArrayList
            Dim ArrF As New ArrayList
            Dim conta As Integer
            Dim MaximoEmails As String
            Dim EmailFrom As String
            Dim EmailDisplay As String
            Dim EmailHost As String
            Dim EmailPorta As String
            Dim EmailUser As String
            Dim EmailPwd As String
            Dim EmailTeste As String
            Dim EmailBCC As String
            Dim EmailSubject1, EmailSubject2, EmailSubject3 As String
            Dim Mensagem1 As String
            Dim Mensagem2 As String
            Dim Mensagem3 As String

            EmailFrom = LerListSettings(vListSettings, "EmailFrom")
            ' These settings are stored encrypted and decoded with DesEncripta. EmailPorta,
            ' EmailTeste and EmailBCC are used as stored.
            EmailFrom = DesEncripta(EmailFrom)
            EmailDisplay = LerListSettings(vListSettings, "EmailDisplay")
            EmailDisplay = DesEncripta(EmailDisplay)
            EmailHost = LerListSettings(vListSettings, "EmailHost")
            EmailHost = DesEncripta(EmailHost)
            EmailPorta = LerListSettings(vListSettings, "EmailPorta")
            EmailUser = LerListSettings(vListSettings, "EmailUser")
            EmailUser = DesEncripta(EmailUser)
            EmailPwd = LerListSettings(vListSettings, "EmailPwd")
            EmailPwd = DesEncripta(EmailPwd)
            EmailTeste = LerListSettings(vListSettings, "EmailTeste")
            EmailBCC = LerListSettings(vListSettings, "EmailBCC")

            EmailSubject1 = LerListSettings(vListSettings, "EmailSubject1")
            EmailSubject1 = DesEncripta(EmailSubject1)
            EmailSubject2 = LerListSettings(vListSettings, "EmailSubject2")
            EmailSubject2 = DesEncripta(EmailSubject2)
            EmailSubject3 = LerListSettings(vListSettings, "EmailSubject3")
            EmailSubject3 = DesEncripta(EmailSubject3)

            conta = 0
            MaximoEmails = LerListSettings(vListSettings, "MaximoEmails")
            ' A missing, zero or non-numeric MaximoEmails shows a message, and End then stops the
            ' whole application, not only this service.
            If Val(MaximoEmails) = 0 Then
                MsgBox("Não definido o nº máximo de envio de emails. A aplicação vai encerrar.")
                End
            End If

            Mensagem1 = LerListSettings(vListSettings, "Mensagem1")
            Mensagem2 = LerListSettings(vListSettings, "Mensagem2")
            Mensagem3 = LerListSettings(vListSettings, "Mensagem3")

            CmdCount = New OleDb.OleDbCommand(vSQL, vConexao)
            CmdUpdate = New OleDb.OleDbCommand("", vConexao)

            Dim MBox As Boolean = False

            DrCount = CmdCount.ExecuteReader()
            Using DrCount
                While DrCount.Read

                    'Limpa arrayList
                    ArrA.Clear()

                    'destinatários
                    ArrA.Add(DrCount("email"))
                    ' When EmailTeste is set, ArrA holds only that address instead of the member's
                    ' own email.
                    If EmailTeste.Length > 0 Then
                        ArrA.Clear()
                        ArrA.Add(EmailTeste)
                    End If

                    'TRACKING MYSQL ===============
                    ' The notice is recorded in the member's AvisosVencimento row of the current month.
                    CmdUpdate.CommandText = "DECLARE @Codigo int = ?; DECLARE @MesAno varchar(7) = FORMAT(GETDATE(), 'MM-yyyy');" &
                        " IF EXISTS (SELECT * FROM AvisosVencimento WHERE Codigo=@Codigo And MesAno=@MesAno) UPDATE AvisosVencimento SET A" & NumAviso & "=1 WHERE Codigo=@Codigo And MesAno=@MesAno" &
                        " ELSE INSERT INTO AvisosVencimento (Codigo, MesAno, A" & NumAviso & ") VALUES (@Codigo, @MesAno, 1)"
                    CmdUpdate.Parameters.Clear()
                    ' The positional ? is bound to the member's codigo, and the statement copies
                    ' it into @Codigo. NumAviso is concatenated into the text, so a value of 2
                    ' writes column A2.
                    CmdUpdate.Parameters.AddWithValue("?", DrCount("codigo"))
                    CmdUpdate.ExecuteNonQuery()
                    ' Each member costs a five-second pause, so 50 members take just over four
                    ' minutes. DoEvents lets the window process pending messages between members.
                    Threading.Thread.Sleep(5000)
                    Application.DoEvents()
                    '=============================

                    conta = conta + 1
                    ' With EmailTeste set, only the first member of each level is handled.
                    If EmailTeste.Length > 0 Then Exit While

                    ' With MaximoEmails 20, the pass stops after the 20th member. Members still
                    ' unmarked have no AvisosVencimento flag, so the next run in the same month
                    ' selects them again.
                    If conta = Val(MaximoEmails) Then
                        Exit While
                    End If

                End While
                DrCount.Close()
            End Using

            CmdCount = Nothing
            CmdUpdate = Nothing

            Return True

        End Function

    End Class

End Module
