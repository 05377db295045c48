' Holds service routines that each take an idService, load that service's settings through
' CarregarListSettings and then work against the shared vConexao connection. The routines query
' client and booking tables, then produce an Excel attachment sent by email, birthday emails, a
' semicolon-separated export sent by FTP or email, a call into FitnessKPI, or new training
' programmes. Service30 chains two helpers: InserirCabTreino inserts a FichaTreino header and
' returns its id and number joined by a tab. That string is split and passed to
' InserirExercTreino, which copies the template's exercises. Service30 and Service31 reload the
' module-level pCentroLocal and pMultiCentro before querying.
Imports System.Data.OleDb
Imports System.Web.Mail
Imports System.Net.Mail
Imports DocumentFormat.OpenXml.Spreadsheet
Imports System.IO

Partial Module Servicos

    ''' <summary>
    ''' Emails an Excel list of bookings dated yesterday or later that were automatically unbooked;
    ''' returns False on any exception and True otherwise, including when no rows match and nothing
    ''' is sent.
    ''' </summary>
    Function Service27(idService) As Object 'Clientes que não compareceram à aula marcada
        Try
            ' The check uses a relative path, and when the file is absent the End statement
            ' terminates the whole application, not only this service.
            If My.Computer.FileSystem.FileExists("DocumentFormat.OpenXml.dll") = False Then
                MsgBox("Ficheiro DocumentFormat.OpenXml.dll em falta.")
                End
            End If
            ' Each settings entry is a "key<tab>value" string; unknown keys are ignored, and a key
            ' that is absent leaves its variable empty.
            Dim vListC As ArrayList : vListC = CarregarListSettings(idService)
            Dim strReg() As String : Dim vReg As String = ""
            Dim eFrom As String = ""
            Dim eHost As String = ""
            Dim ePort As String = ""
            Dim ePwd As String = ""
            Dim eDestino As String = ""
            For i As Integer = 0 To vListC.Count - 1
                ' An entry without a tab makes strReg(1) throw, which the outer Catch turns into a
                ' False result.
                vReg = vListC(i) : strReg = vReg.Split(vbTab)
                Select Case strReg(0)
                    Case "EmailDestino" : eDestino = strReg(1) : eDestino = DesEncripta(eDestino)
                    Case "EmailFrom" : eFrom = strReg(1) : eFrom = DesEncripta(eFrom)
                    Case "EmailHost" : eHost = strReg(1) : eHost = DesEncripta(eHost)
                    Case "EmailPort" : ePort = strReg(1) : ePort = DesEncripta(ePort)
                    Case "EmailPwd" : ePwd = strReg(1) : ePwd = DesEncripta(ePwd)
                End Select
            Next
            'Envio de email
            Dim comando As New OleDbCommand("", vConexao)
            Dim strSql As String
            Dim vFileName As String = "ClientesComFaltaAula.xlsx"
            ' The workbook always gets the same name next to the executable, so each run replaces
            ' the previous file.
            Dim vDir As String = My.Application.Info.DirectoryPath & "\" & vFileName
            Dim vListV As New ArrayList
            Dim vSheet As String = "Folha1"
            Dim vListH As New ArrayList
            ' Seven headers in the same order as the seven tab-separated fields built for each row
            ' below; the selected Telefone column is not used.
            vListH.Add("numcliente") : vListH.Add("nome") : vListH.Add("telemovel") : vListH.Add("email")
            vListH.Add("Aula") : vListH.Add("Dia") : vListH.Add("Hora")
            ' @MyData is declared as Date, so it holds yesterday with no time; run on 15-03, rows
            ' from 14-03 onward qualify, future bookings included.
            strSql = " DECLARE @MyData Date;"
            strSql += " SET @MyData = DATEADD(d, -1, getdate());"
            strSql += " select Atletas.NumCliente, Atletas.Nome, Atletas.Telefone, Atletas.Telemovel, Atletas.Email, CCAulas.Nome As NomeAula, "
            strSql += " format(CCMarcacoesWeb.Data, 'dd-MM-yyyy') AS DiaAula, FORMAT(CCMarcacoesWeb.Hora, 'HH:mm') AS HoraAula"
            strSql += " From dbo.CCMarcacoesWeb "
            strSql += " INNER Join CCAulas ON CCMarcacoesWeb.CodigoAula = CCAulas.IDA "
            strSql += " INNER Join Atletas ON CCMarcacoesWeb.CodigoCliente = Atletas.Codigo"
            strSql += " Where CCMarcacoesWeb.Data >= @MyData"
            strSql += " And (CCMarcacoesWeb.Centro = " & pCentroLocal & ")"
            strSql += " And (CCMarcacoesWeb.Desmarcado = 1) And (CCMarcacoesWeb.Eliminado = 0) And (CCMarcacoesWeb.Estado = 720)"
            strSql += " And (CCMarcacoesWeb.MotivoWeb = 'Desmarcação Auto via Serviço')"
            strSql += " ORDER BY dbo.CCMarcacoesWeb.Data, dbo.CCMarcacoesWeb.Hora, NomeAula"
            comando.CommandText = strSql
            Dim registo As OleDbDataReader = comando.ExecuteReader
            Dim vLinha As String
            While registo.Read
                ' Each row becomes one tab-joined string; every field carries a one-character
                ' prefix, "2" for the client number, "3" for the day and "1" for the rest, and
                ' myExcel receives these prefixed strings.
                vLinha = "2" & registo("numcliente") & vbTab
                vLinha += "1" & registo("nome") & vbTab
                vLinha += "1" & registo("telemovel") & vbTab
                vLinha += "1" & registo("email") & vbTab
                vLinha += "1" & registo("nomeaula") & vbTab
                vLinha += "3" & registo("diaaula") & vbTab
                vLinha += "1" & registo("horaaula")
                vListV.Add(vLinha)
                vLinha = ""
            End While
            ' The reader is closed before any further work, so the shared connection is free for
            ' other commands.
            registo.Close() : comando = Nothing
            My.Application.DoEvents()
            ' The old file is deleted first, so a run with no rows leaves no file behind and sends
            ' no email.
            If My.Computer.FileSystem.FileExists(vDir) Then
                My.Computer.FileSystem.DeleteFile(vDir) : My.Application.DoEvents()
            End If

            If vListV.Count > 0 Then          'Envio email com anexo Excel
                myExcel(vDir, vSheet, vListH, vListV, True)
                Dim Mensagem As String = ""
                Mensagem += vbCrLf & "Segue anexo Excel com clientes que não compareceram à aula que marcaram"
                Mensagem += vbCrLf & "Serviço de notificação Contoso"
                ' Sends to the single decrypted EmailDestino address with the workbook as the only
                ' attachment.
                EnviarEmail(eDestino, eFrom, "Contoso Gym Systems", eHost, ePort, ePwd, "Clientes que não compareceram à aula marcada", Mensagem, vDir)
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Creates a training programme from a template for every active client who has no FichaTreino
    ''' record, picking the template by the client's sex.
    ''' </summary>
    Function Service30(idService) As Object         ' Serviço de atribuição de programa de treino vazio para um cliente sem programa de treino

        Try
            ' These module-level values are refreshed from the database, so the helpers called
            ' below see the current centre.
            pCentroLocal = LerSettingsBD("CentroLocal", 0)
            pMultiCentro = LerSettingsBD("MultiCentro", 0)
            Dim vListC As ArrayList = CarregarListSettings(idService)
            Dim vTemplateF As String = LerListSettings(vListC, "TemplateF")
            Dim vTemplateM As String = LerListSettings(vListC, "TemplateM")
            Dim vUserid As String = LerListSettings(vListC, "UserID")

            Dim vCScomando1 As New OleDbCommand()
            Dim leitor1 As OleDbDataReader
            Dim vCSstring1 As String
            vCScomando1.Connection = vConexao

            Dim vCodCliente As Long
            Dim vSexo As String
            Dim vOutput As String
            Dim vTemplateC As String

            vCSstring1 = "" : vCSstring1 += " Select Atletas.Codigo, Atletas.Sexo, Atletas.NumCliente, Atletas.Nome, FichaTreino.ID_FichaTreino, Status.Descricao, Status.Inactivo"
            vCSstring1 += " From Atletas LEFT OUTER Join"
            vCSstring1 += " Status ON Atletas.ID_Status = Status.ID_Status LEFT OUTER Join"
            vCSstring1 += " FichaTreino ON Atletas.Codigo = FichaTreino.id_Cliente"
            ' The LEFT JOIN with ID_FichaTreino IS NULL keeps only clients with no programme at
            ' all; Status.Inactivo = 0 in the WHERE also drops clients that have no status row,
            ' because a null fails the comparison.
            vCSstring1 += " Where (Atletas.NumCliente > 0) And (Atletas.Eliminado = 0) And (Status.Inactivo = 0) And (FichaTreino.ID_FichaTreino Is NULL)"

            vCScomando1.CommandText = vCSstring1
            leitor1 = vCScomando1.ExecuteReader
            ' The reader stays open while InserirCabTreino and InserirExercTreino run their own
            ' commands on the same connection.
            While leitor1.Read
                vCodCliente = leitor1("codigo")
                vSexo = leitor1("sexo")
                ' Only an exact "F" selects TemplateF; any other value, lowercase or blank
                ' included, gets TemplateM.
                If vSexo = "F" Then
                    vTemplateC = vTemplateF
                Else
                    vTemplateC = vTemplateM
                End If
                vOutput = InserirCabTreino(vCodCliente, vTemplateC, vUserid, pCentroLocal)
                ' InserirCabTreino returns "" on an exception, and a lone tab when the template
                ' query found no rows ("" & tab & ""); both cases skip the exercise copy for this
                ' client.
                If vOutput.Length > 0 And vOutput <> ControlChars.Tab Then
                    ' vReg(0) is the new ID_FichaTreino and vReg(1) the NumFicha; vReg(1) is
                    ' passed as the first argument of InserirExercTreino.
                    Dim vReg() As String : vReg = vOutput.Split(vbTab)
                    Dim vFichaTreino As String = vReg(0)
                    Dim vIDprograma As String = vReg(1)
                    ' The True/False result of the exercise copy is not checked, so a failed copy
                    ' still leaves the header row in place.
                    InserirExercTreino(vIDprograma, vTemplateC, vFichaTreino, vUserid, pCentroLocal)
                End If
            End While
            leitor1.Close()
            Return True
        Catch ex As Exception
            ' Any exception stops the loop for all remaining clients; programmes already inserted
            ' stay in the database.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends a birthday email to every client of the local centre whose birth day and month match
    ''' today and who has an email address, using different texts for active and inactive clients.
    ''' </summary>
    Function Service31(idService) As Object
        Try
            pCentroLocal = LerSettingsBD("CentroLocal", 0)
            pMultiCentro = LerSettingsBD("MultiCentro", 0)
            Dim vCodCliente As String
            Dim vNumCliente As String = ""
            Dim vListEmailDestino As New ArrayList
            Dim vListAnexos As New ArrayList

            Dim vInativo As Boolean
            Dim vNome As String
            Dim Mensagem As String
            Dim Assunto As String
            Dim MensagemI As String
            Dim MensagemA As String
            Dim AssuntoI As String
            Dim AssuntoA As String
            Dim vEmailTeste As String

            Dim vListC As ArrayList : vListC = CarregarListSettings(idService)
            Dim vSinativos As Boolean = False
            Dim vSativos As Boolean = False

            Dim eFrom As String = ""
            Dim eDisplay As String = ""
            Dim eHost As String = ""
            Dim ePort As String = ""
            Dim eUser As String = ""
            Dim ePwd As String = ""

            eFrom = LerListSettings(vListC, "EmailFrom") : eFrom = DesEncripta(eFrom)
            eDisplay = LerListSettings(vListC, "EmailDisplay") : eDisplay = DesEncripta(eDisplay)
            eHost = LerListSettings(vListC, "EmailHost") : eHost = DesEncripta(eHost)
            ' The port is read under the key EmailPorta and used as stored, without DesEncripta,
            ' unlike the other mail settings.
            ePort = LerListSettings(vListC, "EmailPorta")
            eUser = LerListSettings(vListC, "EmailUser") : eUser = DesEncripta(eUser)
            ' Without a separate login user, the sender address is used for authentication.
            If eUser = "" Then eUser = eFrom
            ePwd = LerListSettings(vListC, "EmailPwd") : ePwd = DesEncripta(ePwd)
            ' A non-empty EmailTeste sends every message to that address instead of the client's
            ' own.
            vEmailTeste = LerListSettings(vListC, "EmailTeste")
            MensagemA = LerListSettings(vListC, "MensagemA")
            MensagemI = LerListSettings(vListC, "MensagemI")
            AssuntoA = LerListSettings(vListC, "AssuntoA")
            AssuntoI = LerListSettings(vListC, "AssuntoI")

            Dim vCScomando1 As New OleDbCommand()
            Dim leitor1 As OleDbDataReader
            Dim vCSstring1 As String
            vCScomando1.Connection = vConexao

            vCSstring1 = "" : vCSstring1 += " Select Atletas.Codigo, Atletas.Sexo, Atletas.NumCliente, Atletas.Nome, Atletas.Email, Status.Descricao, Status.Inactivo"
            vCSstring1 += " From Atletas LEFT OUTER Join"
            vCSstring1 += " Status ON Atletas.ID_Status = Status.ID_Status"
            vCSstring1 += " Where (Atletas.NumCliente > 0) And (Atletas.Eliminado = 0) And (Atletas.CentroLocal = " & pCentroLocal & ")"
            ' Only day and month are compared; a client born on 29-02 matches only in years where
            ' today can be 29-02.
            vCSstring1 += " and month(getdate())=month(nascimento) and day(getdate())=day(nascimento)"
            vCSstring1 += " and len(email)>0"

            vCScomando1.CommandText = vCSstring1
            leitor1 = vCScomando1.ExecuteReader
            While leitor1.Read
                vCodCliente = leitor1("codigo")
                vInativo = leitor1("inactivo")
                vNome = leitor1("nome")
                ' The list is cleared for each client, so every message has exactly one recipient.
                vListEmailDestino.Clear()
                If vEmailTeste.Length > 0 Then
                    vListEmailDestino.Add(vEmailTeste)
                Else
                    vListEmailDestino.Add(leitor1("email"))
                End If

                ' The Inactivo flag from Status picks the message and subject pair; the flags
                ' vSativos and vSinativos record which kinds have been sent.
                If vInativo Then
                    vSinativos = True
                    Mensagem = MensagemI
                    Assunto = AssuntoI
                Else
                    vSativos = True
                    Mensagem = MensagemA
                    Assunto = AssuntoA
                End If
                ' Only the body gets the {NomeCliente} substitution; the subject is sent as
                ' configured, and Replace matches the placeholder case-sensitively.
                Mensagem = Replace(Mensagem, "{NomeCliente}", vNome)
                Dim vListCCs As New ArrayList
                ' vListAnexos is always empty and vNumCliente stays "", and the returned error
                ' text has no effect on the loop.
                Dim vErro As String = SendEmail(Mensagem, Assunto, eDisplay, vListEmailDestino, eFrom, eUser, ePwd, ePort, eHost, "", vListAnexos, True, vNumCliente)
                If vErro.Length = 0 Then
                Else
                End If
                ' In test mode the loop stops once at least one active and one inactive client
                ' have been mailed, so the test address gets one sample of each text; if only one
                ' kind matches, it continues through every match.
                If vEmailTeste.Length > 0 And vSativos = True And vSinativos = True Then
                    Exit While
                End If
            End While
            leitor1.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes every row of xPark to a semicolon-separated file in pDirectorio, then sends it by FTP
    ''' when Output is "1" or by email when it is 2; any other Output returns False. There is no
    ''' Try, so exceptions reach the caller.
    ''' </summary>
    Private Function Service32(idService) As Boolean
        Dim vListC As ArrayList : vListC = CarregarListSettings(idService)
        Dim vFileName As String = DesEncripta(LerListSettings(vListC, "NomeFicheiro"))
        Dim vOutput As String = LerListSettings(vListC, "Output")
        ' StreamWriter with only a path overwrites an existing file of the same name.
        Dim sw As New StreamWriter(pDirectorio & "\" & vFileName)
        Dim vNumCliente As String
        Dim vTemp As String
        Dim vNome As String
        Dim vValidade As String
        Dim vCodigoBarras As String
        Dim comando As New OleDbCommand("", vConexao)
        Dim registo As OleDbDataReader
        Dim vCSstring As String
        vCSstring = "select * from xPark"
        comando = New OleDb.OleDbCommand(vCSstring, vConexao)
        registo = comando.ExecuteReader
        While registo.Read
            ' Prefixing "" turns the client number and name into strings; validade and codbar are
            ' assigned directly.
            vNumCliente = "" & registo("numcliente")
            vNome = "" & registo("nome")
            vValidade = registo("validade")
            vCodigoBarras = registo("codbar")
            ' One line per row in the order number;name;validity;barcode, with no header line.
            vTemp = vNumCliente & ";" & vNome & ";" & vValidade & ";" & vCodigoBarras
            sw.WriteLine(vTemp)
        End While
        registo.Close()
        ' The writer is closed before any transfer, so the file is complete when it is sent or
        ' attached.
        sw.Close() : sw.Dispose()
        Dim vTransfZeus As Boolean = False
        If vOutput = "1" Then   'FTP
            Dim vFTP As String = LerListSettings(vListC, "EnderecoFTP")
            Dim vUser As String = LerListSettings(vListC, "UserFTP")
            Dim vPwd As String = LerListSettings(vListC, "PwdFTP")
            vUser = DesEncripta(vUser) : vPwd = DesEncripta(vPwd) : vFTP = DesEncripta(vFTP)
            ' TransferirParaFTP is given the bare file name, not the pDirectorio path; its result
            ' becomes the return value.
            vTransfZeus = TransferirParaFTP(vFileName, vUser, vPwd, vFTP)
            My.Application.DoEvents()
        End If
        ' This test compares the string with the number 2, so vOutput is converted and compared
        ' numerically.
        If vOutput = 2 Then     'email
            Dim eFrom As String = DesEncripta(LerListSettings(vListC, "EmailFrom"))
            Dim eUser As String = LerListSettings(vListC, "EmailUser") : eUser = DesEncripta(eUser)
            If eUser = "" Then eUser = eFrom
            Dim ePwd As String = DesEncripta(LerListSettings(vListC, "EmailPwd"))
            Dim ePort As String = DesEncripta(LerListSettings(vListC, "EmailPort"))
            Dim eHost As String = DesEncripta(LerListSettings(vListC, "EmailHost"))
            Dim eTo As String = DesEncripta(LerListSettings(vListC, "EmailDestino"))
            Dim eBcc As String = DesEncripta(LerListSettings(vListC, "EmailBCC"))
            Dim erro As String
            Dim Mensagem As String = LerListSettings(vListC, "Mensagem")
            Dim Assunto As String = "Lista de clientes com estacionamento associado"
            Dim vNomeDestin As String = "Contoso Gym Systems"
            Dim vListTo As New ArrayList : vListTo.Add(eTo)
            Dim vListAnexos As New ArrayList : vListAnexos.Add(pDirectorio & "\" & vFileName)
            ' The decrypted EmailBCC value goes in the last argument, the same position where
            ' Service31 passes vNumCliente.
            erro = SendEmail(Mensagem, Assunto, vNomeDestin, vListTo, eFrom, eUser, ePwd, ePort, eHost, "", vListAnexos, True, eBcc)
            ' The email path returns True only when SendEmail reports no error in erro.
            vTransfZeus = (erro = "")
        End If
        Return vTransfZeus
    End Function

    ''' <summary>
    ''' Reads and decrypts the user, password and server, writes the user and unit id to the
    ''' console, and returns the result of FitnessKPI.FKPI_Main unchanged; there is no Try, so
    ''' exceptions propagate.
    ''' </summary>
    Private Function Service33(idService) As Object
        Dim vListC As ArrayList : vListC = CarregarListSettings(idService)
        Dim vUserFK As String = DesEncripta(LerListSettings(vListC, "User"))
        Dim vPwdFK As String = DesEncripta(LerListSettings(vListC, "Pwd"))
        Dim vUrl As String = DesEncripta(LerListSettings(vListC, "Servidor"))
        Dim vId As String = LerListSettings(vListC, "IdUnidade")
        Console.WriteLine(vUserFK)
        Console.WriteLine(vId)
        Return FitnessKPI.FKPI_Main(vUserFK, vPwdFK, vId, vUrl)
    End Function

    ''' <summary>
    ''' Inserts one FichaTreino header per matching template row and logs each one; returns the new
    ''' id and NumFicha joined by a tab, or "" on an exception.
    ''' </summary>
    Private Function InserirCabTreino(vIDcliente, vIDtemplate, vIDuser, pCentroLocal) As String
        Try
            Dim vExercFichaT As String = ""
            Dim vNumFicha As String = ""
            Dim vListSQL As New ArrayList
            Dim vDataFica As Date
            Dim vCScomando As New OleDbCommand
            Dim vCScomando2 As New OleDbCommand
            Dim vCSregisto As OleDbDataReader
            Dim vCSstring As String
            Dim vIDprogramaTemplate As String
            Dim vCargaD As String
            Dim vUsaCiclos As Integer
            Dim vNumCiclos As Integer
            Dim vnumSessoes As String
            vCScomando.Connection = vConexao
            vCScomando2.Connection = vConexao
            ' Deleted or unknown templates give no rows, and the function then returns a lone tab.
            vCSstring = " Select * FROM FichaTreinoTemplateCab WHERE Eliminado=0 And ID_FTTCab= " & vIDtemplate
            vCScomando.CommandText = vCSstring
            vCSregisto = vCScomando.ExecuteReader
            While vCSregisto.Read
                ' The end date is now plus NumDiasValidade days; a 30-day template run on 01-03 at
                ' 10:00 gives 31-03 at 10:00.
                vDataFica = DateAdd(DateInterval.Day, vCSregisto("NumDiasValidade"), Now)
                vIDprogramaTemplate = vCSregisto("id_ProgramaTreino")
                ' CargaDefault is converted to Double and any comma becomes a period, so 2,5 under
                ' a comma-decimal culture is written into the SQL as 2.5.
                vCargaD = Replace(CDbl(vCSregisto("CargaDefault")), ",", ".")
                vnumSessoes = Val(vCSregisto("NumSessoes"))
                ' When UsaCiclos is false, the cycle count is forced to 0 whatever NumCiclos
                ' holds.
                If vCSregisto("UsaCiclos") = False Then
                    vUsaCiclos = 0
                    vNumCiclos = 0
                Else
                    vUsaCiclos = 1
                    vNumCiclos = Val(vCSregisto("NumCiclos"))
                End If
                vExercFichaT = GetNewRegisto("FichaTreino", "ID_FichaTreino")
                vCSstring = "SELECT MAX(NumFicha) FROM FichaTreino WHERE id_Cliente= " & vIDcliente & " And Eliminado=0"
                vCScomando2.CommandText = vCSstring
                ' The next number is one above the client's highest non-deleted NumFicha, so 1, 2
                ' and 3 give 4; a null MAX (no programmes) gives 1. The scalar query runs a second
                ' time to read the value.
                If Not IsDBNull(vCScomando2.ExecuteScalar) Then vNumFicha = vCScomando2.ExecuteScalar + 1 Else vNumFicha = 1
                vListSQL.Clear()
                ' Each entry is "column<tab>value" with the value already a SQL literal: dates
                ' quoted, GETDATE() left unquoted. GetStringInsert builds the INSERT for
                ' FichaTreino from these entries.
                vListSQL.Add("ID_FichaTreino" & vbTab & vExercFichaT)
                vListSQL.Add("id_Cliente" & vbTab & vIDcliente)
                vListSQL.Add("NumFicha" & vbTab & vNumFicha)
                vListSQL.Add("PermiteEditarPT" & vbTab & "0")
                ' The dates are written as dd-MM-yyyy, and the SET dateformat dmy in the same
                ' batch makes the server read 03-04 as 3 April.
                vListSQL.Add("DataFicha" & vbTab & "'" & Now.ToString("dd-MM-yyyy HH:mm:ss") & "'")
                vListSQL.Add("DataFim" & vbTab & "'" & vDataFica.ToString("dd-MM-yyyy HH:mm:ss") & "'")
                vListSQL.Add("id_User" & vbTab & vIDuser)
                vListSQL.Add("id_userProf" & vbTab & vIDuser)
                vListSQL.Add("NumSessoes" & vbTab & vnumSessoes)
                vListSQL.Add("CargaDefault" & vbTab & vCargaD)
                vListSQL.Add("ID_ProgramaTreino" & vbTab & vIDprogramaTemplate)
                vListSQL.Add("UsaCiclos" & vbTab & vUsaCiclos)
                vListSQL.Add("NumCiclos" & vbTab & vNumCiclos)
                vListSQL.Add("Centro" & vbTab & pCentroLocal)
                vListSQL.Add("Sinc" & vbTab & "0")
                vListSQL.Add("sincWeb" & vbTab & "0")
                vListSQL.Add("HoraSinc" & vbTab & "GETDATE()")

                vCSstring = "SET dateformat dmy "
                vCSstring += GetStringInsert(vListSQL, "FichaTreino", "")
                vCScomando2.CommandText = vCSstring : vCScomando2.ExecuteNonQuery()

                Dim vTextLog As String = "Programa de Treino nº " & vNumFicha & " atribuído automaticamente."
                InsereLog(vTextLog, vIDcliente, vIDuser, pCentroLocal)
            End While
            vCSregisto.Close()
            ' If the template query returned several rows, only the last id and number are
            ' returned; with none, both parts are empty.
            Return vExercFichaT & vbTab & vNumFicha
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Copies a template's non-deleted exercise rows into a programme, sending each row to the
    ''' cardio, strength or flexibility helper by its tipo; returns False on any exception.
    ''' </summary>
    Private Function InserirExercTreino(vIDprograma, vIDtemplate, vFichaT, vIDuser, pCentroLocal)
        ' Permite fazer a ligação entre um programa de treino e um template
        Try
            Dim vCScomando As New OleDbCommand
            vCScomando.Connection = vConexao
            Dim vCSstring As String
            Dim vtipo As String, vCodigo As String, vPosicao As String
            Dim vCicloDia As String

            'Acedo ao programa de treino para o cliente, para ver se o programa tem exercicios e adiciono
            vCSstring = " SELECT * FROM FichaTreinoTemplateExercicios WHERE Eliminado=0 and id_FTTCab= " & vIDtemplate & " order by CicloDia, ordenacao"
            ' Rows are read by CicloDia and then by ordenacao, so exercises are inserted day by
            ' day in the template's order.
            vCScomando.CommandText = vCSstring
            Dim registo As OleDbDataReader = vCScomando.ExecuteReader
            While registo.Read
                vtipo = registo("tipo")
                vCodigo = registo("id_Exercicio")
                vPosicao = registo("Ordenacao")
                vCicloDia = registo("CicloDia")
                ' Only tipo values "0", "1" and "2" are handled; rows of any other type are
                ' skipped without an error.
                Select Case vtipo
                    Case "0"                ' Inserção de exercicios Cardiovasculares
                        ' The open reader is passed so the helper can read the current row's other
                        ' template columns; the helper runs while that reader is still open on the
                        ' connection.
                        ExerciciosCardio(vCicloDia, vFichaT, vCodigo, vPosicao, vIDuser, registo, pCentroLocal)
                    Case "1"                ' Inserção de exercicios de musculação
                        ExerciciosMusculacao(vCicloDia, vFichaT, vCodigo, vPosicao, vIDuser, registo, pCentroLocal)
                    Case "2"            ' Inserção de exercicios de flexibilidade
                        ExerciciosFlexibilidade(vCicloDia, vFichaT, vCodigo, vPosicao, vIDuser, registo, pCentroLocal)
                End Select
            End While
            registo.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
