' The module holds scheduled service jobs that all work on the shared OleDb connection vConexao.
' One mails account details to clients returned by a configurable query. One compares each
' client's entry days over the two previous months and sends app notifications. One sends
' reminders for tomorrow's bookings or alerts. One exports clients with no trainer to an Excel
' file and mails it. Each job first loads its settings with mySQLBD.CarregarListSettings using its
' service number and then reads named values, several of them through DesEncripta. The
' module-level pCentroLocal and pMultiCentro are refreshed from LerSettingsBD before the
' notification queries are built.
Imports System.Data.OleDb

Partial Module Servicos


    ''' <summary>
    ''' Mails every client returned by the stored query, filling the message template from each row,
    ''' and then marks the client in atletas: emailapp=1 when the send is accepted, 56 otherwise. It
    ''' stops after MaximoEmails rows, or after one row in test mode. It returns True when it
    ''' finishes; errors from the query, the send or the update are not caught here.
    ''' </summary>
    Function Service19(idService)
        '
        ' Send emails
        '
        Dim StrSqlDoar As String
        Dim Reader As OleDbDataReader
        Dim vCodigo As Long
        Dim vEmail, vNome, vCodigoApp, vWebCodigo, vEmailTo As String
        Dim vMensagemEmail As String
        Dim vCodigoCliente As String
        Dim RowId As Integer
        Dim vEmailFrom, vEmailDisplay, vEmailPass, vEmailUser, vEmailHost, vEmailPorta, vEmailSubject As String
        Dim vMensagemserver As String
        Dim vTexto, vAnexos, vQuery As String
        Dim vListaEnvioEmails As New ArrayList
        Dim vListaAnexos As New ArrayList
        Dim CmdUpdClientes As OleDbCommand
        Dim CmdSelClientes As OleDbCommand
        Dim LinhasAfetadas As Boolean
        Dim vLink_Apple, vLink_Google As String
        Dim vEmailTeste, vEmailBCC As String
        Dim vServiceVersion, vNumMaxEmails, vMsgErro As String

        vEmailTo = ""
        vEmail = ""
        vNome = ""

        vEmailTeste = ""
        vEmailBCC = ""


        Dim vListaR = mySQLBD.CarregarListSettings(19)

        vEmailFrom = ""
        vEmailFrom = mySQLBD.LerListSettings(vListaR, "EmailFrom")
        vEmailFrom = DesEncripta(vEmailFrom)

        vEmailDisplay = ""
        vEmailDisplay = mySQLBD.LerListSettings(vListaR, "EmailDisplay")
        vEmailDisplay = DesEncripta(vEmailDisplay)

        vEmailHost = ""
        vEmailHost = mySQLBD.LerListSettings(vListaR, "EmailHost")
        vEmailHost = DesEncripta(vEmailHost)

        vEmailPorta = ""
        vEmailPorta = mySQLBD.LerListSettings(vListaR, "EmailPorta")

        ' Anexos is a semicolon-separated list handed to SendEmail as attachments: "a.pdf;b.pdf"
        ' gives two entries, and a trailing ";" adds an empty third one.
        Dim vAnexosBD = mySQLBD.LerListSettings(vListaR, "Anexos")
        vAnexosBD = DesEncripta(vAnexosBD)

        If vAnexosBD.Length > 0 Then
            Dim vListaAux() As String
            Dim vAux As Integer
            vListaAux = Split(vAnexosBD, ";")
            For vAux = 0 To UBound(vListaAux)
                vListaAnexos.Add(vListaAux(vAux))
            Next
        End If

        vEmailUser = ""
        vEmailUser = mySQLBD.LerListSettings(vListaR, "EmailUser")
        vEmailUser = DesEncripta(vEmailUser)

        ' With no separate login user set, the sender address doubles as the SMTP user name.
        If vEmailUser = "" Then
            vEmailUser = vEmailFrom
        End If

        vEmailPass = ""
        vEmailPass = mySQLBD.LerListSettings(vListaR, "EmailPwd")
        vEmailPass = DesEncripta(vEmailPass)

        vEmailSubject = ""
        vEmailSubject = mySQLBD.LerListSettings(vListaR, "EmailSubject")
        vEmailSubject = DesEncripta(vEmailSubject)

        vMensagemEmail = ""
        vMensagemEmail = mySQLBD.LerListSettings(vListaR, "GinasioMensagem")
        vMensagemEmail = DesEncripta(vMensagemEmail)

        vQuery = ""
        vQuery = mySQLBD.LerListSettings(vListaR, "Query")
        vQuery = DesEncripta(vQuery)

        vLink_Apple = ""
        vLink_Apple = mySQLBD.LerListSettings(vListaR, "LinkApple")

        vLink_Google = ""
        vLink_Google = mySQLBD.LerListSettings(vListaR, "LinkGoogle")

        ' A non-empty EmailTeste sends the first message to that address only and ends the loop.
        ' The row is still written with emailapp=56, because only a non-test success sets 1.
        vEmailTeste = mySQLBD.LerListSettings(vListaR, "EmailTeste")
        vEmailBCC = mySQLBD.LerListSettings(vListaR, "EmailBCC")

        ' EmailErro must be exactly "1" for the server's failure message to be stored in
        ' emailErro.
        vMsgErro = mySQLBD.LerListSettings(vListaR, "EmailErro")

        RowId = 0
        ' Val of an empty or non-numeric value gives 0, and then End terminates the whole process
        ' after the message box, not just this service.
        vNumMaxEmails = mySQLBD.LerListSettings(vListaR, "MaximoEmails")
        If Val(vNumMaxEmails) = 0 Then
            MsgBox("Não definido o nº máximo de envio de emails. A aplicação vai encerrar.")
            End
        End If

        ' The query comes from settings and must return the columns email, codigo, nome and
        ' webcodigo, which are read by name below.
        StrSqlDoar = vQuery

        CmdSelClientes = New OleDbCommand(StrSqlDoar, vConexao)
        CmdUpdClientes = New OleDbCommand("", vConexao)

        LinhasAfetadas = False

        Reader = CmdSelClientes.ExecuteReader()

        Try
            ' A null email, nome, codigo or webcodigo throws on conversion and stops the run; the
            ' reader is closed on the way out, so the shared connection stays usable.
            While Reader.Read()
                ' The recipient list is rebuilt for each row so SendEmail only gets the current
                ' client.
                vListaEnvioEmails.Clear()
                vListaEnvioEmails.Add(Reader("email"))
                vEmail = Reader("email")
                '
                vCodigo = Reader("codigo")
                '
                vNome = Reader("nome")
                vCodigo = Reader("codigo")
                vWebCodigo = Reader("webcodigo")
                ' Splits the web code into groups of five: "ABCDEFGHIJKLMNOPQRST" becomes
                ' "ABCDE-FGHIJ-KLMNO-PQRST". Mid past the end returns "", so a 10-character code
                ' gives "ABCDE-FGHIJ--".
                vWebCodigo = Mid(vWebCodigo, 1, 5) & "-" & Mid(vWebCodigo, 6, 5) & "-" & Mid(vWebCodigo, 11, 5) & "-" & Mid(vWebCodigo, 16, 5)
                vCodigoApp = vCodigo

                ' Left-pads the client code to six digits: 42 becomes "000042". Codes with six or
                ' more digits are used as they are.
                If Len(vCodigo & "") < 6 Then
                    vCodigoApp = Right("000000" & vCodigo, 6)
                End If

                vTexto = vMensagemEmail

                ' Replace here is case-sensitive, so template tokens must match these spellings
                ' exactly.
                vTexto = Replace(vTexto, "{NomeCliente}", vNome)
                vTexto = Replace(vTexto, "{Email}", vEmail)
                vTexto = Replace(vTexto, "{LinkApple}", vLink_Apple)
                vTexto = Replace(vTexto, "{LinkGoogle}", vLink_Google)
                vTexto = Replace(vTexto, "{CodigoConta}", vCodigoApp)
                vTexto = Replace(vTexto, "{SenhaAtivacao}", vWebCodigo)

                If vEmailTeste.Length > 0 Then
                    vListaEnvioEmails.Clear()
                    vListaEnvioEmails.Add(vEmailTeste)
                End If

                ' An empty return from SendEmail is what the code below treats as a successful
                ' send; any other text is the server's error message.
                vMensagemserver = SendEmail(vTexto, vEmailSubject, vEmailDisplay, vListaEnvioEmails,
                                            vEmailFrom, vEmailUser, vEmailPass, vEmailPorta,
                                            vEmailHost, "", vListaAnexos, True, vEmailBCC)

                ' Parameters are cleared on every row because only the error branch adds one. A
                ' leftover value would otherwise be bound to a statement without a placeholder.
                CmdUpdClientes.Parameters.Clear()

                ' codigo is a Long, so only digits are concatenated into the statement; the error
                ' text always goes through the positional ? parameter.
                If vMensagemserver = "" And vEmailTeste.Length = 0 Then
                    StrSqlDoar = "Update atletas set emailapp=1 where codigo=" & vCodigo
                Else
                    If vMsgErro = "1" Then
                        StrSqlDoar = "Update atletas set emailapp=56, emailErro=? where codigo=" & vCodigo
                        CmdUpdClientes.Parameters.AddWithValue("@emailErro", vMensagemserver)
                    Else
                        StrSqlDoar = "Update atletas set emailapp=56 where codigo=" & vCodigo
                    End If

                End If

                CmdUpdClientes.CommandText = StrSqlDoar
                CmdUpdClientes.ExecuteNonQuery()

                ' The 5-second pause sets the pace: with MaximoEmails at 100 a run takes at least
                ' 500 seconds. DoEvents keeps the window responsive meanwhile.
                Threading.Thread.Sleep(5000)

                Application.DoEvents()

                RowId = RowId + 1

                If vEmailTeste.Length > 0 Then
                    Exit While
                End If

                ' RowId counts every processed row, failed or not, so "50" stops after the 50th
                ' attempt.
                If RowId = Val(vNumMaxEmails) Then
                    Exit While
                End If

            End While
        Finally
            Reader.Close()
        End Try

        CmdSelClientes = Nothing
        CmdUpdClientes = Nothing

        Return True

    End Function

    Function Service20(idService)
        '
        ' Analisar a frequência dos utilizadores e enviar notificações positivas e também negativas
        '
        Dim ReaderUPD As OleDbDataReader
        Dim CmdSelUPD As OleDbCommand
        Dim StrSql As String
        Dim rowid As Long
        Dim horainicioentrada As Date
        Dim horafimentrada As Date
        Dim vCodMsgApp, vTextoMsgApp As String
        Dim vTextoPositivo, vTextoNegativo, vTextoMantem As String
        Dim vListaR As ArrayList
        Dim vMesAlfa_UM As Integer
        Dim vMesAlfa_DOIS As Integer
        Dim vMesNum_UM As Integer
        Dim vMesNum_DOIS As Integer
        Dim vMesAno_UM As Integer
        Dim vMesAno_DOIS As Integer
        Dim vIndTipoMsg As Integer
        '
        ' Somente é para ser executado nos primeiros cinco dias do mês
        '
        If Now.Day > 5 Then
            Return False
        End If
        '
        pCentroLocal = LerSettingsBD("CentroLocal", 0)
        pMultiCentro = LerSettingsBD("MultiCentro", 0)
        '
        vTextoMsgApp = ""
        '
        vListaR = mySQLBD.CarregarListSettings(20)
        '
        vTextoPositivo = mySQLBD.LerListSettings(vListaR, "TextoPositivo")
        vTextoNegativo = mySQLBD.LerListSettings(vListaR, "TextoNegativo")
        vTextoMantem = mySQLBD.LerListSettings(vListaR, "TextoMantem")
        '
        vCodMsgApp = "nf001"
        '
        CmdSelUPD = New OleDbCommand()
        CmdSelUPD.Connection = vConexao
        '
        Select Case Month(Now)
            '
            Case 1
                vMesAlfa_UM = 11
                vMesAlfa_DOIS = 12
                vMesNum_UM = Year(Now) - 1
                vMesNum_DOIS = Year(Now) - 1
            '
            Case 2
                vMesAlfa_UM = 12
                vMesAlfa_DOIS = 1
                vMesNum_UM = Year(Now) - 1
                vMesNum_DOIS = Year(Now)
            '
            Case 3 To 12
                vMesAlfa_UM = Month(Now) - 2
                vMesAlfa_DOIS = Month(Now) - 1
                vMesNum_UM = Year(Now)
                vMesNum_DOIS = Year(Now)
        End Select
        '
        ' Três tipos de notificação: positiva, negativa e mantém
        '
        For n = 1 To 3
            '
            StrSql = ""

            ' The inner query groups entradas by client and calendar day, so several entries on
            ' one day count once. The middle query counts those days in the older month (MesA) and
            ' the newer month (MesB). Only clients with at least one entry ever appear in the
            ' join.
            StrSql = StrSql & " select atletas.centrolocal, atletas.codigo, atletas.numcliente, atletas.nome, uu.MesA, uu.MesB, getdate() as HoraServidor from"
            StrSql = StrSql & " ("
            StrSql = StrSql & " select atleta,"
            StrSql = StrSql & " COUNT(CASE WHEN jj.mes=" & vMesAlfa_UM & " and jj.ano=" & vMesNum_UM & " THEN jj.mes END) AS MesA,"
            StrSql = StrSql & " COUNT(CASE WHEN jj.mes=" & vMesAlfa_DOIS & " and jj.ano=" & vMesNum_DOIS & " THEN jj.mes END) AS MesB"
            StrSql = StrSql & " from"
            StrSql = StrSql & " ("
            StrSql = StrSql & " select atleta, DATEPART(year, Entradas.Data) as ano, DATEPART(month, Entradas.Data) as mes, DATEPART(month, Entradas.Data) as dia, count(*) as VisitasDia from entradas GROUP BY atleta, DATEPART(year, Entradas.Data),"
            StrSql = StrSql & " DATEPART(month, Entradas.Data), DATEPART(day, Entradas.Data)"
            StrSql = StrSql & " )"
            StrSql = StrSql & " as jj"
            StrSql = StrSql & " group by jj.atleta"
            StrSql = StrSql & " ) as uu"
            StrSql = StrSql & " INNER JOIN atletas"
            StrSql = StrSql & " ON uu.Atleta = atletas.codigo"
            ' Only active clients of the local centre who have a non-empty webcodigo are
            ' considered.
            StrSql = StrSql & " where atletas.inactivo=0 and webcodigo is not null and len(webcodigo)>0 and atletas.centrolocal=" & pCentroLocal
            '
            Select Case n
                '
                Case 1
                    ' Each pass adds its own filter and picks the matching text. For example, MesA
                    ' 4 and MesB 6 gives positive, 6 and 4 gives negative, and 5 and 5 gives
                    ' mantém. Both 0 matches no pass, so such clients get nothing.
                    StrSql = StrSql & " and (MesB > MesA)"
                    vTextoMsgApp = vTextoPositivo
                '
                Case 2
                    StrSql = StrSql & " and (MesB < MesA)"
                    vTextoMsgApp = vTextoNegativo
                '
                Case 3
                    StrSql = StrSql & " and (MesB = MesA) and MesA > 0"
                    vTextoMsgApp = vTextoMantem
                '
            End Select
            '
            CmdSelUPD.CommandText = StrSql
            ' The same command object is reused for all three passes, so its reader is closed at
            ' the end of each pass before CommandText changes.
            ReaderUPD = CmdSelUPD.ExecuteReader()
            '
            While ReaderUPD.Read()

                rowid = ReaderUPD("codigo")

                ' The delivery window is 12:00 to 23:00 on the server's date. The date string is
                ' parsed back with the current culture, which must therefore accept day-month-year
                ' order.
                horainicioentrada = Convert.ToDateTime(Format(ReaderUPD("horaservidor"), "dd-MM-yyyy") & " " & "12:00")
                horafimentrada = Convert.ToDateTime(Format(ReaderUPD("horaservidor"), "dd-MM-yyyy") & " " & "23:00")
                '
                ' A partir do meio-dia, enviar amanhã; caso contrário, enviar hoje
                '
                If Now.Hour >= 12 Then
                    horainicioentrada = horainicioentrada.AddDays(1)
                    horafimentrada = horafimentrada.AddDays(1)
                End If
                '
                SendNotificaAPP(rowid, vTextoMsgApp, pCentroLocal, horainicioentrada, horafimentrada, vCodMsgApp)
                '
            End While
            '
            ReaderUPD.Close()
            '
        Next
        '
        CmdSelUPD = Nothing

        Return True

    End Function
    '
    ' Notifica iminência marcação
    '
    Function Service24(vIdServico As Object) As Boolean

        ' Service 24 settings are "name<TAB>value" lines. Each EnvioCodigo value has the form
        ' "tipo;texto;hora" and triggers one reminder pass for that booking type. A value with
        ' fewer than three parts throws, and then False is returned and the remaining lines are
        ' skipped.
        Try

            Dim ListaSettings As ArrayList

            ListaSettings = mySQLBD.CarregarListSettings(24)

            Dim ArrayTextSett() As String
            Dim vTexto As String
            Dim ArrayTextLinha() As String
            Dim linesett As Integer
            Dim vTipoMarcao, vTextoMarcacao, vHoraEnvio As String
            Dim vTabelaConsiderar As String

            vTabelaConsiderar = ""
            ' Tabela equal to "Marc" reads bookings from Marc; any other value, empty included,
            ' reads from Alertas.
            vTabelaConsiderar = mySQLBD.LerListSettings(ListaSettings, "Tabela")

            For linesett = 0 To ListaSettings.Count - 1

                vTexto = ListaSettings(linesett)

                ArrayTextSett = vTexto.Split(vbTab)

                Select Case ArrayTextSett(0)
                    Case "EnvioCodigo"

                        ' Splitting on ";" means the reminder text itself cannot contain a
                        ' semicolon, or the hour would shift into the wrong field.
                        ArrayTextLinha = ArrayTextSett(1).Split(";")
                        vTipoMarcao = ArrayTextLinha(0)
                        vTextoMarcacao = ArrayTextLinha(1)
                        vHoraEnvio = ArrayTextLinha(2)

                        PreparaNotificaoMarcacao(vTipoMarcao, vTextoMarcacao, vHoraEnvio, vTabelaConsiderar)

                End Select

            Next

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function
    '
    Private Function PreparaNotificaoMarcacao(vTipoMarcao, vTextoMarcacao, vHoraEnvio, vTabelaConsiderar)
        '
        ' Pode ser marcação PT ou Aula GC
        '
        pCentroLocal = LerSettingsBD("CentroLocal", 0)
        pMultiCentro = LerSettingsBD("MultiCentro", 0)

        ' Finds tomorrow's bookings of the given type for the local centre and sends each client
        ' the text with its time filled in, using the message code nf020 and a window from
        ' vHoraEnvio to 23:00 today.
        Dim vStrSql As String
        Dim vTextoAux As String = ""
        Dim vHoraMarc As String
        Dim vHoraEnvioRec As Date
        Dim vHoraEnvioNot As Date
        '
        Dim vCodigo As String
        '
        Dim vCodMsgApp As String = "nf020"
        '
        Dim vCmdSql As New OleDbCommand()
        vCmdSql.Connection = vConexao
        '
        ' Vamos ver quais são as aulas que serão na data a seguir (amanhã)
        '
        If vTabelaConsiderar = "Marc" Then
            '
            vStrSql = ""
            ' DateDiff in days counts calendar-date boundaries, so any booking on the next date
            ' matches whatever its hour. Deleted bookings, bookings the user cancelled and clients
            ' with Codigo <= 0 are left out.
            vStrSql = vStrSql & " Select GETDATE() As horaservidor, Atletas.Codigo, Atletas.NumCliente, Marc.Hora1, format(dbo.Marc.Hora1, 'HH:mm') AS HoraMarcacao, Marc.Cliente, Atletas.Email, Atletas.Telemovel, "
            vStrSql = vStrSql & " Atletas.Nome"
            vStrSql = vStrSql & " From Atletas INNER Join Marc ON Atletas.Codigo = .Marc.Cliente"
            vStrSql = vStrSql & " Where (Marc.Eliminado = 0) And (DateDiff(d, GETDATE(), Marc.Hora1) = 1) "
            vStrSql = vStrSql & " And (Marc.Servico = ?) And (Marc.CentroLocal = " & pCentroLocal & ") And (Marc.DesmarcouUser = 0)"
            vStrSql = vStrSql & " and (Atletas.Codigo > 0)"
        Else
            vStrSql = ""
            vStrSql = vStrSql & " Select getdate() as horaservidor, Atletas.Codigo, Atletas.NumCliente, Alertas.Data, Alertas.Hora, format(Alertas.Hora, 'HH:mm') AS HoraMarcacao, Alertas.Servico, Atletas.Email, Atletas.Telemovel"
            vStrSql = vStrSql & " From Alertas INNER Join"
            vStrSql = vStrSql & " Atletas ON Alertas.Cliente = Atletas.Codigo"
            vStrSql = vStrSql & " Where (Alertas.Eliminado = 0) And (DateDiff(d, GETDATE(), Alertas.Data) = 1) And (Alertas.Servico = ?)"
            vStrSql = vStrSql & " and Alertas.centrolocal=" & pCentroLocal
            vStrSql = vStrSql & " and Atletas.Codigo > 0"
        End If

        '
        vCmdSql.CommandText = vStrSql
        ' OleDb binds the single ? by position, so the parameter name does not matter; the booking
        ' type fills Marc.Servico or Alertas.Servico.
        vCmdSql.Parameters.AddWithValue("@Servico", vTipoMarcao)
        '
        Dim ReaderUPD As OleDbDataReader = vCmdSql.ExecuteReader()
        '
        Try
            While ReaderUPD.Read()
                '
                vHoraMarc = ReaderUPD("horaMarcacao")
                '
                vCodigo = ReaderUPD("codigo")

                ' "<hh:mm>" in the configured text becomes the booking time formatted as HH:mm,
                ' for example "09:30".
                vTextoAux = Replace(vTextoMarcacao, "<hh:mm>", vHoraMarc)
                '
                vHoraEnvioRec = Convert.ToDateTime(Format(ReaderUPD("horaservidor"), "dd-MM-yyyy") + " " + vHoraEnvio)
                vHoraEnvioNot = Convert.ToDateTime(Format(ReaderUPD("horaservidor"), "dd-MM-yyyy") & " " & "23:00")
                '
                SendNotificaAPP(vCodigo, vTextoAux, pCentroLocal, vHoraEnvioRec, vHoraEnvioNot, vCodMsgApp)
                '
            End While
        Finally
            ReaderUPD.Close()
        End Try
        '
        vCmdSql = Nothing
        '
        Return True

    End Function

    ''' <summary>
    ''' Swaps a fixed set of accented letters for plain ones and the acute accent sign for a space:
    ''' "Ação" becomes "Acao". Letters not listed, such as "í", "õ" or "à", are kept.
    ''' </summary>
    Private Function RetirarAcentos(vTexto) As String
        vTexto = Replace(vTexto, "´", " ")
        vTexto = Replace(vTexto, "Á", "A")
        vTexto = Replace(vTexto, "á", "a")
        vTexto = Replace(vTexto, "Ê", "E")
        vTexto = Replace(vTexto, "ê", "e")
        vTexto = Replace(vTexto, "É", "E")
        vTexto = Replace(vTexto, "é", "e")
        vTexto = Replace(vTexto, "Ã", "A")
        vTexto = Replace(vTexto, "ã", "a")
        vTexto = Replace(vTexto, "Ç", "C")
        vTexto = Replace(vTexto, "ç", "c")

        Return vTexto

    End Function

    ''' <summary>
    ''' Zips the whole directory vFile into vFolderLocalBackup\vNomeFile. Any exception, including
    ''' an existing target file, makes it return False.
    ''' </summary>
    Public Function Zipar(vFile, vFolderLocalBackup, vNomeFile) As Boolean
        '
        Dim vTargetBackupFile As String
        '
        Try

            vTargetBackupFile = vFolderLocalBackup & "\" & vNomeFile

            System.IO.Compression.ZipFile.CreateFromDirectory(vFile, vTargetBackupFile)

        Catch ex As Exception

            Return False

        End Try

        Return True

    End Function


#Region "Services"

    ''' <summary>
    ''' Builds an Excel list of active clients with no trainer assigned (id_userProf=0) and mails it
    ''' as an attachment. It returns False on any exception.
    ''' </summary>
    Function Service25(idService)
        '
        ' Obter lista de clientes que não têm gestor de treino associado
        '
        Try

            ' The DLL is looked up by a relative path, so it is resolved against the current
            ' directory; if it is missing, End stops the whole process.
            If Not My.Computer.FileSystem.FileExists("DocumentFormat.OpenXml.dll") Then
                MsgBox("Ficheiro DocumentFormat.OpenXml.dll em falta.")
                End
            End If

            Dim ListaSettings As ArrayList

            ListaSettings = mySQLBD.CarregarListSettings(idService)

            Dim ArrayTextSett() As String
            Dim vTexto As String
            Dim ArrayTextLinha() As String
            Dim linesett As Integer
            Dim vEmailDestino, vEmailFrom, vEmailHost, vEmailPort, vEmailpwd As String

            vEmailDestino = ""
            vEmailFrom = ""
            vEmailHost = ""
            vEmailpwd = ""
            vEmailPort = ""

            Dim vVariavelCadeia As String
            Dim vStrSqlFact As String
            Dim vArrayTexto() As String
            Dim vArrayTituloExcel As ArrayList
            Dim vNomeFolhaExcel As String
            Dim vArrayDadosExcel As ArrayList
            Dim CmdSelFact As OleDbCommand
            Dim ReaderFact As OleDbDataReader
            Dim vNomeFicheiroExcel As String
            Dim vFolderFactura As String
            Dim vTextoConteudo As String


            ' Settings are matched by name; unknown names are ignored and missing ones stay "",
            ' which the mail call then receives.
            For linesett = 0 To ListaSettings.Count - 1

                vTexto = ListaSettings(linesett)
                '
                vArrayTexto = vTexto.Split(vbTab)
                '
                Select Case vArrayTexto(0)
                    '
                    Case "EmailDestino"
                        vEmailDestino = vArrayTexto(1)
                        vEmailDestino = DesEncripta(vEmailDestino)
                    Case "EmailFrom"
                        vEmailFrom = vArrayTexto(1)
                        vEmailFrom = DesEncripta(vEmailFrom)
                    Case "EmailHost"
                        vEmailHost = vArrayTexto(1)
                        vEmailHost = DesEncripta(vEmailHost)
                    Case "EmailPort"
                        vEmailPort = vArrayTexto(1)
                        vEmailPort = DesEncripta(vEmailPort)
                    Case "EmailPwd"
                        vEmailpwd = vArrayTexto(1)
                        vEmailpwd = DesEncripta(vEmailpwd)

                End Select

            Next
            '
            ' Apresentar clientes
            '
            CmdSelFact = New OleDbCommand("", vConexao)

            vVariavelCadeia = "SemGestorTreinoAtribuido.xlsx"

            ' The workbook is written next to the executable under a fixed name, so each run
            ' overwrites the previous export.
            vFolderFactura = My.Application.Info.DirectoryPath & "\" & vVariavelCadeia

            vArrayDadosExcel = New ArrayList

            vNomeFolhaExcel = "SG"

            vArrayTituloExcel = New ArrayList
            vArrayTituloExcel.Add("numcliente")
            vArrayTituloExcel.Add("nome")
            vArrayTituloExcel.Add("telemovel")

            ' id_userProf is selected but not exported; only the three title columns are filled.
            vStrSqlFact = "select numcliente, nome, telemovel, id_userProf from atletas where inactivo=0 and numcliente> 0 and eliminado=0 and id_userProf=0 order by numcliente"
            CmdSelFact.CommandText = vStrSqlFact

            ReaderFact = CmdSelFact.ExecuteReader()

            While ReaderFact.Read()

                vTextoConteudo = ""

                ' Each row is one tab-separated string, in the same column order as
                ' vArrayTituloExcel. Each cell starts with a one-character prefix handed to
                ' XML.myExcel: "2" for the client number, "1" for the two text columns.
                vTextoConteudo = vTextoConteudo & "2" & ReaderFact("numcliente") & vbTab
                vTextoConteudo = vTextoConteudo & "1" & ReaderFact("nome") & vbTab
                vTextoConteudo = vTextoConteudo & "1" & ReaderFact("telemovel")

                vArrayDadosExcel.Add(vTextoConteudo)

            End While

            ReaderFact.Close()

            CmdSelFact = Nothing

            My.Application.DoEvents()

            ' The old file is deleted first so the workbook is created from scratch and not
            ' appended to.
            If My.Computer.FileSystem.FileExists(vFolderFactura) Then
                My.Computer.FileSystem.DeleteFile(vFolderFactura)
                My.Application.DoEvents()
            End If

            '
            XML.myExcel(vFolderFactura, vNomeFolhaExcel, vArrayTituloExcel, vArrayDadosExcel, True)
            '
            ' Enviar email
            '
            Dim vMsgBodyEmail As String = ""
            vMsgBodyEmail = vMsgBodyEmail & vbCrLf
            vMsgBodyEmail = vMsgBodyEmail & "Segue anexo Excel com clientes que ainda não têm Gestor de Treino associado."
            vMsgBodyEmail = vMsgBodyEmail & vbCrLf
            vMsgBodyEmail = vMsgBodyEmail & "Serviço de notificação Contoso Gym Suite"

            ' The workbook just written is sent as the attachment to the single EmailDestino
            ' address.
            EnviarEmail(vEmailDestino, vEmailFrom, "Contoso Gym Suite", vEmailHost, vEmailPort, vEmailpwd,
                        "Clientes sem gestor de treino atribuído", vMsgBodyEmail, vFolderFactura)


        Catch ex As Exception

            Return False

        End Try

        Return True

    End Function

#End Region   ' Services

End Module
