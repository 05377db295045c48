Imports System.Data.OleDb
Imports System.IO
Imports ZALRILIX.mBD.BaseDados

Module mGeral

    Public Class Utilizadores
        ''' <summary>
        ''' Reads the permission value stored for one user and function, skipping rows marked
        ''' eliminado. It does not open the connection itself, so SQLconexao must already be open.
        ''' </summary>
        Public Shared Function GetPermission(ByVal vUser As Integer, ByVal vFuncao As String, ByVal ApresentaMensagem As Boolean) As Boolean
            Dim strSQL As String
            ' vUser is joined into the text as a number, while vFuncao goes through the positional
            ' ? placeholder; OleDb binds parameters by order, not by the @funcao name.
            strSQL = "SELECT valor FROM users_permission WHERE eliminado = 0 and id_user = " & vUser & " and funcao = ?"

            Dim vResult As Boolean

            Dim cmd As New OleDbCommand(strSQL, SQLconexao)
            ' Prefixing with "" turns a Nothing vFuncao into an empty string, so the parameter
            ' always has a value.
            cmd.Parameters.AddWithValue("@funcao", "" & vFuncao)
            ' ExecuteScalar returns the first column of the first row. When no row matches it
            ' returns Nothing, which converts to False, so a missing permission reads as denied.
            vResult = cmd.ExecuteScalar()

            ' The message appears only when the result is False and ApresentaMensagem is True; the
            ' result is returned either way.
            If vResult = False And ApresentaMensagem Then
                MsgBox("Sem permissão para a função.", Title:="Consulta de permissão")
            End If

            Return vResult
        End Function
    End Class
    ''' <summary>
    ''' Shared fields hold one account's sending settings for the whole process. GetEmailDocs fills
    ''' them from the database for a function and EnviarEmail reads them, so GetEmailDocs must run
    ''' first for the intended account.
    ''' </summary>
    Public Class Email
        ''' <summary>
        ''' IDconta and IDligaConta keep the IDs of the account row and its link row found by the
        ''' last GetEmailDocs call; they are zero when nothing was found.
        ''' </summary>
        Public Shared IDconta As Integer
        Public Shared IDligaConta As Integer
        Public Shared EmailServerSMTP As String
        Public Shared EmailUser As String
        Public Shared Emailfrom As String
        Public Shared EmailPassword As String
        Public Shared EmailTxt As String
        ''' <summary>
        ''' The port is kept as text and converted to an integer only when EnviarEmail assigns it to
        ''' SmtpClient.Port.
        ''' </summary>
        Public Shared SMTPportaEmail As String
        Public Shared SMTPusesslEmail As Boolean
        Public Shared EmailNome As String
        Public Shared EmailAssuntoVendas As String
        Public Shared PersonalizaEmailManual As Boolean
        ''' <summary>
        ''' Selects the SSL handling in EnviarEmail: 1 no SSL, 2 SSL with the system default
        ''' protocol, 3 TLS 1.1, 4 TLS 1.2, 5 SSL 3. GetEmailDocs resets it to 2.
        ''' </summary>
        Public Shared TipoConexao As Integer

        ''' <summary>
        ''' Sends one message built from the shared fields to vEmailTo, optionally attaching a file,
        ''' and returns True only when Send completes. Any exception, such as a bad address or a
        ''' missing attachment file, is caught and becomes False.
        ''' </summary>
        Public Shared Function EnviarEmail(vEmailTo As String, vPath As String, vAnexo As String) As Boolean
            Dim retorno As Boolean
            Try
                Dim SmtpServer As New Net.Mail.SmtpClient

                ' An empty or non-numeric SMTPportaEmail fails this conversion and ends in the
                ' Catch branch.
                SmtpServer.Port = SMTPportaEmail
                SmtpServer.Credentials = New Net.NetworkCredential(EmailUser, EmailPassword)
                ' A TipoConexao outside 1 to 5 matches no case, so EnableSsl keeps its default and
                ' the security protocol is left as it was.
                Select Case TipoConexao
                    Case 1 ''Não usa SSL
                        SmtpServer.EnableSsl = False
                    Case 2 ''Default
                        SmtpServer.EnableSsl = True
                        ' ServicePointManager.SecurityProtocol is process-wide, so the value
                        ' chosen here also applies to later connections made elsewhere in the
                        ' program.
                        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault
                    Case 3
                        SmtpServer.EnableSsl = True
                        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls11
                    Case 4
                        SmtpServer.EnableSsl = True
                        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                    Case 5
                        SmtpServer.EnableSsl = True
                        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3
                End Select

                SmtpServer.Host = EmailServerSMTP

                Dim mail As Net.Mail.MailMessage = New Net.Mail.MailMessage
                mail.From = New Net.Mail.MailAddress(Emailfrom, EmailNome)
                mail.To.Add(vEmailTo)
                mail.Subject = EmailAssuntoVendas
                mail.Body = EmailTxt

                ' An empty vAnexo sends the message without an attachment. Otherwise the file path
                ' is vPath, a backslash and vAnexo, so vPath should not already end with a
                ' backslash.
                If vAnexo.Length > 0 Then
                    Dim attachment As System.Net.Mail.Attachment
                    attachment = New System.Net.Mail.Attachment(vPath & "\" & vAnexo)
                    mail.Attachments.Add(attachment)
                End If

                SmtpServer.Send(mail)
                retorno = True
            Catch ex As Exception
                ' The error text is shown only when that file exists in the startup folder;
                ' otherwise the failure is silent and only the False result reports it.
                If File.Exists(Application.StartupPath & "\debughcnet.txt") Then
                    MsgBox(Err.Description)
                End If
                retorno = False
            End Try
            Return retorno
        End Function


        ''' <summary>
        ''' Loads the account linked to Funcao into the shared fields and returns True when one
        ''' exists. Where the link allows personalising and JanelaPersonalizaTexto is set, the user
        ''' must also confirm FrmGetMensagemEmail with OK.
        ''' </summary>
        Public Shared Function GetEmailDocs(AviseCasoFalse As Boolean, JanelaPersonalizaTexto As Boolean, Funcao As String) As Boolean
            'Devolve true se tiver as definições de email corretas
            'Tem que ter conta associada à função

            IDconta = 0
            ' The fields are reset before the query so a failed lookup doesn't leave behind the
            ' settings of a previously loaded function. The subject default applies only until a
            ' row replaces it.
            IDligaConta = 0
            EmailServerSMTP = ""
            EmailUser = ""
            Emailfrom = ""
            EmailPassword = ""
            EmailTxt = ""
            SMTPportaEmail = ""
            TipoConexao = 2
            EmailNome = ""
            EmailAssuntoVendas = "Envio de documentos"

            PersonalizaEmailManual = False

            ' When the connection cannot be opened the method returns False without any message,
            ' even if AviseCasoFalse is set.
            If AbrirBD() = False Then Return False
            Try
                Dim VemDados = False
                Dim VstrSQL As String
                VstrSQL = ""
                VstrSQL += " SELECT "
                VstrSQL += " EmailContas.ID, EmailContas.NomeConta, EmailContas.Email, EmailContas.Porta, EmailContas.TipoConexao, EmailContas.Host, "
                VstrSQL += " EmailContas.EmailUser, EmailContas.EmailPassword, "
                VstrSQL += " EmailLigaContas.ID as IDligaConta, EmailLigaContas.Display, EmailLigaContas.PermitePersonalizar, EmailLigaContas.Funcao, EmailLigaContas.Assunto, EmailLigaContas.Texto "
                VstrSQL += " From EmailContas INNER Join"

                VstrSQL += " EmailLigaContas ON EmailContas.ID = EmailLigaContas.IDEmailConta"
                VstrSQL += " WHERE EmailLigaContas.Funcao= ?"

                Dim cmdEmail As New OleDbCommand
                Dim dataBaseEmail As OleDbDataReader
                cmdEmail.Connection = SQLconexao
                cmdEmail.CommandText = VstrSQL
                cmdEmail.Parameters.AddWithValue("@Funcao", "" & Funcao)
                dataBaseEmail = cmdEmail.ExecuteReader
                ' If several link rows share the same Funcao, each row overwrites the fields and
                ' the last one read wins.
                While dataBaseEmail.Read
                    IDconta = dataBaseEmail("ID")
                    IDligaConta = dataBaseEmail("IDligaConta")
                    EmailServerSMTP = dataBaseEmail("Host")
                    EmailUser = "" & dataBaseEmail("EmailUser")
                    Emailfrom = "" & dataBaseEmail("Email")
                    ' The stored password is decoded with Geral.DesEncripta, the inverse of
                    ' Geral.Encripta, before it is kept for sending.
                    EmailPassword = "" & Geral.DesEncripta(dataBaseEmail("EmailPassword"))

                    EmailTxt = "" & dataBaseEmail("Texto")

                    SMTPportaEmail = "" & dataBaseEmail("Porta")
                    ' TipoConexao is read without the "" prefix, so a NULL in that column throws
                    ' and the Catch branch returns False.
                    TipoConexao = dataBaseEmail("TipoConexao")

                    EmailNome = "" & dataBaseEmail("Display")

                    EmailAssuntoVendas = "" & dataBaseEmail("Assunto")

                    ' Val turns the column into a number, so any non-zero value, such as 1,
                    ' enables personalising, while 0 or non-numeric text disables it.
                    PersonalizaEmailManual = (Val(dataBaseEmail("PermitePersonalizar")) <> 0)

                    VemDados = True
                End While
                dataBaseEmail.Close()

                If VemDados = False Then
                    If AviseCasoFalse = True Then MsgBox("Falta configuração da conta para envio de emails.")
                    Return False
                End If

                ' The dialog is shown only when the caller asks for it and the account link
                ' permits personalising. Cancel, or any result other than OK, makes the whole call
                ' return False.
                If JanelaPersonalizaTexto = True And Val(PersonalizaEmailManual) <> 0 Then
                    If FrmGetMensagemEmail.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Return True
                    Else
                        Return False
                    End If
                End If

                Return True
            Catch ex As Exception
                ' Read errors are reported only when AviseCasoFalse is set; in every case the call
                ' returns False.
                If AviseCasoFalse = True Then
                    MsgBox("Erro na leitura dos dados de envio do email.")
                End If
                Return False
            End Try
        End Function
    End Class
    Public Class Geral
        ''' <summary>
        ''' Encodes Pass by XOR-ing each character's code with the key character at the same
        ''' position, repeating the key when Pass is longer. Each result is written as two hex
        ''' digits, so the output is twice as long as Pass, and an empty Pass gives an empty string.
        ''' </summary>
        Public Shared Function Encripta(ByVal Pass As String) As String
            Dim Chave As String
            Dim PassEncriptada As String
            Dim j As Integer
            Dim vCharPass As String
            Dim vCharChave As String
            Chave = "CHAVE_SECRETA"

            PassEncriptada = ""
            For j = 1 To Len(Pass)
                vCharPass = Mid(Pass, j, 1)
                ' (j - 1) Mod Len(Chave) + 1 cycles through the key: with a key of length L,
                ' character L + 1 of Pass reuses key position 1.
                vCharChave = Mid(Chave, (j - 1) Mod Len(Chave) + 1, 1)
                ' Right("0" & ..., 2) pads results below 16: a XOR result of 10 gives Hex "A",
                ' which becomes "0A".
                PassEncriptada += Right("0" & Hex(Asc(vCharChave) Xor Asc(vCharPass)), 2)
            Next j
            Encripta = PassEncriptada
        End Function


        ''' <summary>
        ''' Reverses Encripta. It reads Pass two hex digits at a time, turns each pair into a number
        ''' with Val("&amp;h" &amp; pair), and XORs it with the key character at the matching
        ''' position.
        ''' </summary>
        Public Shared Function DesEncripta(ByVal Pass As String) As String
            Dim Chave As String
            Dim PassEncriptada As String
            Dim j As Integer
            Dim vCharPass As String
            Dim vCharChave As String
            Dim i As Integer
            Chave = "CHAVE_SECRETA"
            PassEncriptada = ""
            ' i counts decoded characters separately from j, which steps by 2 through the hex
            ' text. For example, with "0A41", j=1 reads "0A" with key position 1, and j=3 reads
            ' "41" with key position 2.
            i = 1
            For j = 1 To Len(Pass) Step 2
                vCharPass = Mid(Pass, j, 2)
                vCharChave = Mid(Chave, (i - 1) Mod Len(Chave) + 1, 1)
                PassEncriptada = PassEncriptada + Chr(Asc(vCharChave) Xor Val("&h" & vCharPass))
                i = i + 1
            Next j
            DesEncripta = PassEncriptada

        End Function

        ''' <summary>
        ''' Returns the text with every line feed and carriage return removed, so "a" &amp; vbCrLf
        ''' &amp; "b" becomes "ab". Nothing becomes an empty string through the "" prefix, and any
        ''' failure also yields an empty string.
        ''' </summary>
        Public Shared Function TrataString(vStringIn As Object) As String
            Try
                Dim vString As String
                vString = "" & vStringIn
                Dim vChar As String
                vChar = vbLf
                vString = vString.Replace(vChar, "")
                vChar = vbCr
                vString = vString.Replace(vChar, "")


                Return vString
            Catch ex As Exception
                Return ""
            End Try

        End Function

        ''' <summary>
        ''' Returns the valor of the Settings row named varFuncao, limited to terminal varTerminal
        ''' when that is non-empty. With no filter and several terminals defining the name,
        ''' ExecuteScalar takes whichever row the database returns first. The connection must
        ''' already be open.
        ''' </summary>
        Public Shared Function GetSettings(ByVal varFuncao As String, varTerminal As String) As String


            Dim varstrSQL As String = "select valor from Settings where NomeFuncao = ?"

            If varTerminal.Length > 0 Then
                varstrSQL = varstrSQL & " and id_Terminal=?"
            End If

            Dim varRetorno As String = ""

            ' Parameters are added in the same order as the ? placeholders because OleDb binds
            ' them by position.
            Dim varCmd As New OleDbCommand(varstrSQL, SQLconexao)
            varCmd.Parameters.AddWithValue("@funcao", "" & varFuncao)
            If varTerminal.Length > 0 Then
                varCmd.Parameters.AddWithValue("@terminal", varTerminal)
            End If
            ' ExecuteScalar returns Nothing when no row matches; the "" prefix turns that, and a
            ' NULL valor, into an empty string.
            varRetorno = "" & varCmd.ExecuteScalar()

            Return varRetorno

        End Function

        ''' <summary>
        ''' The address in the setting vFuncao (the local receiver on a test machine), or vPredefinido,
        ''' the service's own address, when there is none.
        ''' </summary>
        Public Shared Function GetEndereco(ByVal vFuncao As String, ByVal vPredefinido As String) As String
            ' The empty terminal argument reads the setting without any terminal filter.
            Dim vEndereco As String = "" & GetSettings(vFuncao, "")
            Return If(vEndereco = "", vPredefinido, vEndereco)
        End Function

        ''' <summary>
        ''' Loads terminal vTerminal's print settings into PropriedadesImpressao, applies defaults
        ''' and makes sure the printer for the chosen sale print type is set, asking through
        ''' RegistaImpressora if not. Returns False if no printer is picked or saved, or a query
        ''' fails; the connection must be open on entry.
        ''' </summary>
        Public Shared Function VerificaRequisitosImpressaoVenda(ByVal vTerminal) As Boolean

            Try

                Dim strPrinter As String = ""


                Dim datareader As OleDbDataReader
                Dim cmd As OleDbCommand
                Dim sql As String

                cmd = New OleDbCommand
                sql = "select * from settings where id_Terminal=?"
                cmd.Connection = SQLconexao
                cmd.CommandText = sql
                cmd.Parameters.AddWithValue("@terminal", vTerminal)
                datareader = cmd.ExecuteReader

                ' Only these six setting names are copied and other rows are ignored. Fields with
                ' no row keep whatever PropriedadesImpressao held before, since nothing is cleared
                ' here.
                While datareader.Read
                    Select Case datareader("nomefuncao")
                        Case "ImpressoraA4"
                            PropriedadesImpressao.ImpressoraA4 = "" & datareader("valor")
                        Case "ImpressoraRolo"
                            PropriedadesImpressao.ImpressoraRolo = "" & datareader("valor")
                        Case "TipoImpressaoVenda"
                            PropriedadesImpressao.TipoImpressaoVenda = "" & datareader("valor")
                        Case "QuestionaImprimeVenda"
                            PropriedadesImpressao.QuestionaImprimeVenda = "" & datareader("valor")
                        Case "NumVias"
                            PropriedadesImpressao.NumVias = "" & datareader("valor")
                        Case "MargemEsqDocTM"
                            PropriedadesImpressao.MargemEsquerda = "" & datareader("valor")
                    End Select
                End While
                datareader.Close()

                ' A missing print type defaults to "1", the roll-printer case checked below.
                If PropriedadesImpressao.TipoImpressaoVenda = "" Then
                    PropriedadesImpressao.TipoImpressaoVenda = "1"
                End If

                ' Val of empty or non-numeric text is 0, so a NumVias of "" or "abc" becomes "1",
                ' while "3" stays as it is.
                If Val(PropriedadesImpressao.NumVias) = 0 Then
                    PropriedadesImpressao.NumVias = "1"
                End If

                ' Only types "1" and "2" require a printer; any other type value skips both
                ' checks.
                If PropriedadesImpressao.TipoImpressaoVenda = "1" And PropriedadesImpressao.ImpressoraRolo = "" Then
                    strPrinter = RegistaImpressora("ImpressoraRolo")
                    If strPrinter = "" Then
                        Return False
                    Else
                        PropriedadesImpressao.ImpressoraRolo = strPrinter
                    End If
                End If
                If PropriedadesImpressao.TipoImpressaoVenda = "2" And PropriedadesImpressao.ImpressoraA4 = "" Then
                    strPrinter = RegistaImpressora("ImpressoraA4")
                    If strPrinter = "" Then
                        Return False
                    Else
                        PropriedadesImpressao.ImpressoraA4 = strPrinter
                    End If
                End If

                ' Any non-zero number in MostraBoxDocumento turns the box on; a missing setting or
                ' 0 turns it off.
                PropriedadesImpressao.MostraBoxDocumento = Not (Val(GetSettings("MostraBoxDocumento", "")) = 0)

                PropriedadesImpressao.Moeda = "" & GetSettings("Moeda", "")


                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Saves vNomePrinter as setting vTipoImpressora for the current ZALRILIX.Terminal,
        ''' inserting the row when none exists and updating it otherwise, then closes the
        ''' connection. Returns True when the write touched at least one row.
        ''' </summary>
        Public Shared Function GravarImpressora(ByVal vTipoImpressora, ByVal vNomePrinter) As Boolean
            Dim varSQL As String
            Dim vRegistos As Integer = 0
            Try
                ' Single quotes are doubled so the values can sit inside SQL string literals; it's
                ' becomes it''s.
                Dim vTipoSQL As String = Replace(vTipoImpressora, "'", "''")
                Dim vNomeSQL As String = Replace(vNomePrinter, "'", "''")
                If AbrirBD() Then
                    ' Both sides go through lower(), so ImpressoraRolo and impressorarolo count as
                    ' the same setting.
                    varSQL = "select count(*) FROM SETTINGS WHERE lower(NOMEFUNCAO)=lower('" & vTipoSQL & "') AND id_Terminal=" & ZALRILIX.Terminal
                    vRegistos = Val(GetDadoBD(varSQL))
                    If vRegistos = 0 Then
                        varSQL = "insert into settings (nomefuncao, valor, id_Terminal) values ('" & vTipoSQL & "', '" & vNomeSQL & "'," & ZALRILIX.Terminal & ")"
                    Else
                        varSQL = "update settings set valor='" & vNomeSQL & "' where lower(NOMEFUNCAO)=lower('" & vTipoSQL & "') AND id_Terminal=" & ZALRILIX.Terminal
                    End If
                    Dim SqlInsereFuncao As New OleDbCommand
                    SqlInsereFuncao.Connection = SQLconexao
                    SqlInsereFuncao.CommandText = varSQL
                    ' vRegistos is reused here to hold the number of rows affected by the insert
                    ' or update.
                    vRegistos = SqlInsereFuncao.ExecuteNonQuery
                    FecharBD()
                    If vRegistos > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Shows FrmRegistoImpressora and, on OK, saves the selected printer with GravarImpressora.
        ''' Returns the printer name, or an empty string on cancel or a failed save.
        ''' </summary>
        Public Shared Function RegistaImpressora(ByVal vTipoImpressora) As String


            Dim vretorno As String = ""

            ' The form receives the printer type through its Tag.
            FrmRegistoImpressora.Tag = vTipoImpressora
            If FrmRegistoImpressora.ShowDialog = Windows.Forms.DialogResult.OK Then

                vretorno = FrmRegistoImpressora.ListPrinters.SelectedItem
                If Not GravarImpressora(vTipoImpressora, vretorno) Then
                    vretorno = ""
                End If
                ' GravarImpressora closes the connection (FecharBD); the caller goes on reading settings.
                AbrirBD()
            Else
                vretorno = ""
            End If

            Return vretorno

        End Function

        ''' <summary>
        ''' Stores varValor under varFuncao, counting matches first and then inserting or updating,
        ''' and closes the connection afterwards. The value is stored per terminal when varTerminal
        ''' is non-empty and otherwise with a NULL terminal. True means at least one row was
        ''' written.
        ''' </summary>
        Public Shared Function InserirAtualizarSetting(ByVal varFuncao As String, ByVal varValor As String, ByVal varTerminal As String) As Boolean

            Dim varSQL As String
            Dim varretorno As Integer = 0
            Dim varFuncaoSQL As String = Replace(varFuncao, "'", "''")
            Dim varValorSQL As String = Replace(varValor, "'", "''")
            Try
                varSQL = "select count(*) FROM SETTINGS WHERE lower(NOMEFUNCAO)=lower('" & varFuncaoSQL & "')"

                ' Without a terminal, the count and the update ignore id_Terminal. If Moeda exists
                ' for terminals 1 and 2, the count is 2 and the update below changes both rows.
                If Not varTerminal.Length = 0 Then
                    ' varTerminal is appended as a bare number, so it has to be numeric text.
                    varSQL += " and id_Terminal=" & varTerminal
                End If

                If AbrirBD() Then
                    varretorno = Val(GetDadoBD(varSQL))
                    If varretorno = 0 Then
                        varSQL = "insert into settings (nomefuncao, valor, id_Terminal) values ('" & varFuncaoSQL & "', '" & varValorSQL & "'"
                        If Not varTerminal.Length = 0 Then
                            varSQL += "," & varTerminal & ")"
                        Else
                            varSQL += ", NULL)"
                        End If
                    Else
                        varSQL = "update settings set valor='" & varValorSQL & "' where lower(NOMEFUNCAO)=lower('" & varFuncaoSQL & "')"
                        If Not varTerminal.Length = 0 Then
                            varSQL += " AND id_Terminal=" & varTerminal
                        End If
                    End If

                    Dim SqlInsereFuncao As New OleDbCommand
                    SqlInsereFuncao.Connection = SQLconexao
                    SqlInsereFuncao.CommandText = varSQL
                    varretorno = SqlInsereFuncao.ExecuteNonQuery
                    FecharBD()

                    If varretorno > 0 Then
                        Return True
                    Else
                        Return False
                    End If

                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try


        End Function

        ''' <summary>
        ''' Deletes vPath with all its files and subfolders; a missing folder, a locked file or
        ''' denied access ends in False instead of an exception.
        ''' </summary>
        Public Shared Function ApagarPasta(ByVal vPath As String) As Boolean

            Try

                Directory.Delete(vPath, True)
                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Fills table Aniversarios from query vSQL, binds it to RptAniversario and shows it
        ''' modally in FrmPrint. With no declared return type it returns an Object: True, or False
        ''' when the connection can't be opened.
        ''' </summary>
        Public Shared Function Aniversario(ByVal vSQL)
            '*********************************************************************
            '                       Gera relatório de aniversários
            '*********************************************************************
            Dim cmd As OleDbCommand
            Dim da As OleDbDataAdapter

            If AbrirBD() = False Then Return False
            Dim DataSetDiversos As New DataSet("DataSetDiversos")
            cmd = New OleDbCommand(vSQL, BaseDados.SQLconexao)
            da = New OleDbDataAdapter

            Dim nomeRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim frmPrint As New FrmPrint

            da.SelectCommand = cmd
            da.Fill(DataSetDiversos, "Aniversarios")

            nomeRpt = New RptAniversario
            nomeRpt.SetDataSource(DataSetDiversos)
            frmPrint.Text = "Aniversários"
            frmPrint.crViewer.ReportSource = nomeRpt
            frmPrint.crViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
            frmPrint.crViewer.ShowGroupTreeButton = False
            frmPrint.crViewer.ShowLogo = False
            frmPrint.crViewer.ShowCloseButton = False
            frmPrint.crViewer.ShowPageNavigateButtons = False
            frmPrint.crViewer.ShowParameterPanelButton = False
            frmPrint.crViewer.ShowRefreshButton = False
            frmPrint.crViewer.Zoom(100)
            frmPrint.crViewer.Refresh()

            ' ShowDialog blocks here, so FecharBD runs only after the user closes the report
            ' window.
            frmPrint.ShowDialog()

            BaseDados.FecharBD()

            Return True
        End Function

        ''' <summary>
        ''' Sets the report's title and author, binds ds and shows the report modally; the Using
        ''' block disposes the form once the dialog closes. It never touches the database, so ds
        ''' must already be filled.
        ''' </summary>
        Public Shared Function ApresentarReport(ds As DataSet, vTitulo As String, vNomeRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument)


            vNomeRpt.SummaryInfo.ReportTitle = vTitulo
            vNomeRpt.SummaryInfo.ReportAuthor = "Health Center Software"

            vNomeRpt.SetDataSource(ds)

            Using frmPrint As New FrmPrint
                frmPrint.Text = vTitulo
                frmPrint.crViewer.ReportSource = vNomeRpt
                frmPrint.crViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
                frmPrint.crViewer.ShowGroupTreeButton = False
                frmPrint.crViewer.ShowLogo = False
                frmPrint.crViewer.ShowCloseButton = False
                frmPrint.crViewer.ShowPageNavigateButtons = False
                frmPrint.crViewer.ShowParameterPanelButton = False
                frmPrint.crViewer.ShowRefreshButton = False
                frmPrint.crViewer.Zoom(100)
                frmPrint.crViewer.Refresh()
                frmPrint.ShowDialog()
            End Using

            Return True
        End Function

        ''' <summary>
        ''' Writes one CRM row for client vIdcliente, recorded as an automatic note by vIDuser at
        ''' the current server time, and returns False on any error. It neither opens nor closes the
        ''' connection, so one must be open.
        ''' </summary>
        Public Shared Function InsereLog(ByVal vNota As String, vIdcliente As String, vIDuser As String) As Boolean

            Try
                Dim StrSQLInsert As String
                Dim InsertArray As New ArrayList
                Dim vID_CRM As Long
                ' The new ID_CRM comes from BaseDados.GetNewRegisto before the row is built.
                vID_CRM = BaseDados.GetNewRegisto("CRM", "ID_CRM", False)

                ' Each entry is a column name and a value separated by a tab. The value is already
                ' SQL text: strings carry their own quotes, GETDATE() is a server call, and
                ' vIdcliente and vIDuser go in unquoted, so they must be numeric.
                InsertArray.Add("ID_CRM" & vbTab & vID_CRM)
                InsertArray.Add("Entidade" + vbTab + "'C'")
                InsertArray.Add("id_Cliente" + vbTab + vIdcliente)
                InsertArray.Add("id_Justificacao" + vbTab + "0")
                InsertArray.Add("id_userResp" + vbTab + vIDuser)
                InsertArray.Add("id_User" + vbTab + vIDuser)
                InsertArray.Add("DataHora" + vbTab + "GETDATE()")
                InsertArray.Add("DataOcorrencia" + vbTab + "GETDATE()")
                ' Quotes in the note are doubled so the text can sit inside the quoted literal.
                InsertArray.Add("Observacao" + vbTab + "'" & Replace(vNota, "'", "''") & "'")
                InsertArray.Add("Imprimir" + vbTab + "1")
                InsertArray.Add("Origem" + vbTab + "1")
                InsertArray.Add("Auto" + vbTab + "1")
                InsertArray.Add("Centro" + vbTab & ZALRILIX.CentroLocal)
                InsertArray.Add("Sinc" + vbTab + "0")
                InsertArray.Add("HoraSinc" + vbTab + "GETDATE()")
                ' GetStringInsert receives the list and the table name, and its result is run as
                ' the command.
                StrSQLInsert = BaseDados.GetStringInsert(InsertArray, "CRM")
                Dim cmd As New OleDbCommand(StrSQLInsert, BaseDados.SQLconexao)
                cmd.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Return False
            End Try


        End Function

        ''' <summary>
        ''' Maps a series number to a semi-transparent rgba colour string. Values 1 to 5 give five
        ''' different colours, while 6, 7 and any other value, including 0, return the colour of 1;
        ''' GetCoresChart(9) gives rgba(54,162,235,0.5).
        ''' </summary>
        Public Shared Function GetCoresChart(vNumCor)
            Dim vCor As String
            vCor = ""

            Select Case vNumCor
                Case 1
                    vCor = "rgba(54,162,235,0.5)"
                Case 2
                    vCor = "rgba(255,205,86,0.5)"
                Case 3
                    vCor = "rgba(255,158,63,0.5)"
                Case 4
                    vCor = "rgba(75,192,192,0.5)"
                Case 5
                    vCor = "rgba(255,69,109,0.5)"
                Case 6
                    vCor = "rgba(54,162,235,0.5)"
                Case 7
                    vCor = "rgba(54,162,235,0.5)"
                Case Else
                    vCor = "rgba(54,162,235,0.5)"


            End Select


            Return vCor
        End Function

        ''' <summary>
        ''' Runs vSQL on the open connection, loads the rows into a DataTable bound to vNomeRpt, and
        ''' fills the Titulo, Filtros and Legenda formula fields. The report is then shown maximized
        ''' with Show, which is non-modal, so the function returns True while the window stays open.
        ''' </summary>
        Public Shared Function ChamaRelatorioGlobal(ByVal vNomeRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument, vSQL As String, vTitulo As String, vTituloFiltros As String, vLegenda As String, vLandscape As Boolean, vMostraTree As Boolean)


            Dim tb As New DataTable
            Dim cmdselect As OleDbCommand

            cmdselect = New OleDbCommand(vSQL, BaseDados.SQLconexao)

            ' The whole result is read into memory before the report is bound to it.
            tb.Load(cmdselect.ExecuteReader)

            Dim vFrmPrint As New FrmPrint
            vNomeRpt.SetDataSource(tb)

            ' Each text is wrapped in single quotes so the formula evaluates to a string literal;
            ' the three formula field names must exist in vNomeRpt.
            vNomeRpt.DataDefinition.FormulaFields("Titulo").Text = "'" & vTitulo & "'"
            vNomeRpt.DataDefinition.FormulaFields("Filtros").Text = "'" & vTituloFiltros & "'"
            vNomeRpt.DataDefinition.FormulaFields("Legenda").Text = "'" & vLegenda & "'"

            vFrmPrint.Text = vTitulo
            vFrmPrint.crViewer.ReportSource = vNomeRpt
            ' vMostraTree opens the group tree panel; otherwise no tool panel is shown.
            If vMostraTree Then
                vFrmPrint.crViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.GroupTree
            Else
                vFrmPrint.crViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
            End If

            vFrmPrint.crViewer.DisplayStatusBar = False
            vFrmPrint.crViewer.ShowGroupTreeButton = False
            vFrmPrint.crViewer.ShowLogo = False
            vFrmPrint.crViewer.ShowCloseButton = False
            vFrmPrint.crViewer.ShowPageNavigateButtons = False
            vFrmPrint.crViewer.ShowParameterPanelButton = False
            vFrmPrint.crViewer.ShowRefreshButton = False
            vFrmPrint.crViewer.ShowPageNavigateButtons = True
            vFrmPrint.crViewer.Zoom(120)
            vFrmPrint.crViewer.Refresh()

            vFrmPrint.WindowState = FormWindowState.Maximized
            vFrmPrint.Show()

            Return True
        End Function
    End Class

End Module
