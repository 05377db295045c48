Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.IO
Imports System.ComponentModel
Imports DocumentFormat.OpenXml
Imports Newtonsoft.Json

''' <summary>
''' Holds process-wide connection, FTP and mail settings as public fields that the functions below
''' read directly. Callers must fill the relevant fields before calling the functions that use them,
''' for example pDirectorio, pEmailHost, pMultiCentro and pCentroLocal.
''' </summary>
Module Main
    ''' <summary>
    ''' Database kind code. AbrirBD treats 1 as Access and 2 or 3 as SQL Server.
    ''' </summary>
    Public pTipoBD As Integer
    Public pPathDados As String ' Path do ficheiro Dados.mdb
    ''' <summary>
    ''' Folder used in two ways: AbrirBD reads its XML settings from here, and TransferirParaFTP
    ''' reads the files it uploads from here.
    ''' </summary>
    Public pDirectorio As String
    Public pMostraWindows As Integer
    Public pServidor As String
    Public pUID As String
    Public pPWD As String
    Public pDatabase As String
    Public vPathConexao As String
    ''' <summary>
    ''' A folder, not a file: AbrirLogMDB appends \Log.mdb to it.
    ''' </summary>
    Public pPathLogMDB As String
    ''' <summary>
    ''' Declared without a type, so it holds whatever AbrirBD assigns. AbrirBD stores an
    ''' OleDbConnection here, and LerSettingsBD, GetNewRegisto and InsereLog issue their commands
    ''' through it.
    ''' </summary>
    Public vConexao ' Para uso com MYSQL (variável)
    Public vConexaoOnline ' Para uso com MYSQL (variável) - Replicação (Teleassistência) com bases de dados online

    Public pConexaoConfig As OleDbConnection
    Public pConexaoLogMDB As OleDbConnection

    Public pNomeFicheiroFTP As String
    Public pNomeFicheiroFTPView1 As String
    Public pEnderecoFTP As String
    Public pUserFTP As String
    Public pPwdFTP As String

    Public pEmailFrom As String
    Public pEmailTo As String
    Public pEmailHost As String
    Public pEmailPwd As String
    Public pEmailPorta As Integer

    ''' <summary>
    ''' Centre number. When pMultiCentro is not 1, GetNewRegisto appends its last two digits,
    ''' zero-padded, to every new ID.
    ''' </summary>
    Public pCentroLocal As Integer
    Public pMultiCentro As Integer


    ''' <summary>
    ''' Reads the database name from the XML settings in pDirectorio, plus the SQL Server instance,
    ''' user and password for types 2 and 3, decrypting each with DesEncripta. It then builds
    ''' vPathConexao and opens vConexao. It returns True on success; any error after the On Error
    ''' line ends the whole process instead of returning.
    ''' </summary>
    Public Function AbrirBD(vTipoBD)

        ' This runs before On Error is set, so a failure reading or decrypting the name raises an
        ' ordinary exception to the caller instead of reaching trataerro.
        mBD.BaseDados.NomeBD = DesEncripta(XML.LerSettingsXML("Settings/Global/NomeBD", pDirectorio))

        On Error GoTo trataerro
        Select Case vTipoBD
            ' Type 1 builds no connection string, so the connection below is opened with whatever
            ' vPathConexao already holds.
            Case 1 ' Access
            Case 2, 3 ' SQLserver e SQL Server Express
                mBD.BaseDados.SQLinstancia = DesEncripta(XML.LerSettingsXML("Settings/Global/InstanciaSQL", pDirectorio))
                mBD.BaseDados.SQLuser = DesEncripta(XML.LerSettingsXML("Settings/Global/UserSQL", pDirectorio))
                mBD.BaseDados.SQLpwd = DesEncripta(XML.LerSettingsXML("Settings/Global/PwdSQL", pDirectorio))


                ' vPathConexao is kept at module level so GetNewRegisto can rebuild the connection
                ' from it if vConexao is later found closed.
                vPathConexao = "driver={SQL Server};Provider=SQLOLEDB;server=" & mBD.BaseDados.SQLinstancia & _
                    ";uid=" & mBD.BaseDados.SQLuser & _
                    ";pwd=" & mBD.BaseDados.SQLpwd & _
                    ";database=" & mBD.BaseDados.NomeBD & ""
                ' Copies the instance name into the txtInstancia box of Base.
                Base.txtInstancia.Text = mBD.BaseDados.SQLinstancia
        End Select


        ' vConexao is replaced by a new connection object on every call.
        vConexao = New OleDbConnection(vPathConexao)
        vConexao.Open()


        ' A file named debug.txt beside the executable turns on diagnostic message boxes, both
        ' here and in the error path.
        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\debug.txt") Then
            MsgBox("Open DB", MsgBoxStyle.Information)
        End If

        ' Without this Return, control would fall into trataerro, find Err.Number at 0, and the
        ' function would return Nothing instead of True.
        Return True

trataerro:
        ' Any error ends the application with End, so callers never receive a failure result from
        ' this function.
        If Err.Number Then
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\debug.txt") Then
                MsgBox("Falhou em AbrirBD", MsgBoxStyle.Information)
            End If
            End
        End If

    End Function


    ''' <summary>
    ''' Looks up one value in the settings table through vConexao, matching the name
    ''' case-insensitively: the argument is upper-cased here and compared with upper(nomefuncao).
    ''' When vDesincripta is 1, the stored value is passed through DesEncripta first.
    ''' </summary>
    Function LerSettingsBD(vNomeVariavel As String, Optional vDesincripta As Integer = 0) As String
        Dim vTextoSQL As String
        Dim vCommand As OleDbCommand
        Dim vResultado As String

        LerSettingsBD = ""

        ' OLE DB binds ? placeholders by position, so the parameter name added below is only a
        ' label.
        vTextoSQL = "select valor from settings where upper(nomefuncao)=?"
        vCommand = New OleDbCommand(vTextoSQL, vConexao)
        vCommand.CommandText = vTextoSQL
        vCommand.Parameters.AddWithValue("@nomefuncao", vNomeVariavel.ToUpper)

        ' ExecuteScalar returns Nothing when no row matches, so the result is Nothing rather than
        ' an empty string.
        vResultado = vCommand.ExecuteScalar

        vCommand = Nothing

        ' With decryption on, a missing row yields an empty string: Len of Nothing is 0, so
        ' DesEncripta's loop never runs.
        If vDesincripta = 1 Then
            vResultado = DesEncripta(vResultado)
        End If
        LerSettingsBD = vResultado

    End Function

    ''' <summary>
    ''' Opens Log.mdb in pPathLogMDB with the ACE OLE DB provider, stores the connection in
    ''' pConexaoLogMDB and returns True. On failure it shows the error text and ends the process.
    ''' </summary>
    Function AbrirLogMDB()
        Dim vConexao As String
        On Error GoTo Erro_Carregar

        ' Inside this function the local vConexao is a connection string and hides the
        ' module-level vConexao connection.
        vConexao = "Provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & pPathLogMDB & "\Log.mdb; Persist Security Info=False"
        pConexaoLogMDB = New OleDbConnection(vConexao)

        pConexaoLogMDB.Open()


        AbrirLogMDB = True
        Exit Function


Erro_Carregar:
        If Err.Number Then
            MsgBox("Ocorrência: " & Err.Description)
            End
        End If
    End Function

    'For FTP Uploading
    'vNomeFile = Nome do ficheiro a enviar - Path local TEM QUE ESTAR IGUAL AO PATHLOCAL
    'vUser = Utilizador do FTP
    'vPwd = Pwd do FTP
    'vEnderecoFTP = Ex: "ftp://203.0.113.1/Pasta/"
    Function TransferirParaFTP(vNomeFile, vUser, vPwd, vEnderecoFTP)
        ' Uploads pDirectorio\vNomeFile to the FTP address joined with "/" and vNomeFile. Returns
        ' True once the bytes are written and the stream is closed, and False on any exception.
        Dim vRetorno As Boolean
        vRetorno = False
        Try
            Dim sUsername As String
            Dim sPassword As String
            Dim sEnderecoFTP As String

            sUsername = vUser
            sPassword = vPwd
            sEnderecoFTP = vEnderecoFTP

            ' The same vNomeFile is joined to both the FTP address and pDirectorio, so the remote
            ' and local relative paths are always identical.
            Dim request As System.Net.FtpWebRequest = System.Net.WebRequest.Create(vEnderecoFTP & "/" & vNomeFile)
            request.Credentials = New System.Net.NetworkCredential(sUsername, sPassword)

            request.Method = System.Net.WebRequestMethods.Ftp.UploadFile
            ' The whole file is read into memory before the request stream is opened, so a missing
            ' local file fails before any FTP transfer starts.
            Dim bFile() As Byte = System.IO.File.ReadAllBytes(pDirectorio & "\" & vNomeFile)
            ' No GetResponse call follows, so success is judged only by writing and closing the
            ' stream without an exception.
            Dim strZipStream As System.IO.Stream = request.GetRequestStream()
            strZipStream.Write(bFile, 0, bFile.Length)
            strZipStream.Close()
            strZipStream.Dispose()
            vRetorno = True
        Catch ex As Exception
            vRetorno = False
        End Try

        Return vRetorno
    End Function

    'vEnderecoFTP = Ex: "ftp://203.0.113.1/Pasta/"
    Function TransferirDeFTP(vNomeFileOriginal, vNomeFileDestino, vUser, vPwd, vEnderecoFTP, vEnderecoToDownload) As Boolean
        ' Downloads the FTP address joined with "/" and vNomeFileOriginal to
        ' vEnderecoToDownload\vNomeFileDestino, using the given credentials. Returns True when
        ' DownloadFile completes and False on any exception.
        Try
            Dim sEnderecoDestino As String

            Dim vFile As String

            vFile = vEnderecoFTP & "/" & vNomeFileOriginal

            Dim nameOfTheFile As String
            nameOfTheFile = System.IO.Path.GetFileName(vFile)


            nameOfTheFile = nameOfTheFile.Replace("/", "\")

            sEnderecoDestino = vEnderecoToDownload & "\" & vNomeFileDestino

            ' This overload does not overwrite, so an existing destination file makes the call
            ' throw and the function return False.
            My.Computer.Network.DownloadFile(
                                  vFile,
                                  sEnderecoDestino,
                                  vUser,
                                  vPwd)
        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Each character is XORed with the key character at the same position modulo the key length
    ''' and written as exactly two hex digits. The output is therefore twice the input length: a
    ''' 3-character password gives 6 hex characters, and position Len(Chave)+1 reuses the first key
    ''' character.
    ''' </summary>
    Function Encripta(ByVal Pass As String) As String    'Converte uma String para o seu equivalente Encriptado
        'Funcao de encriptacao das passwords
        'Entrada: String original
        'Saida: String encriptada
        'Nota: cada caracter é transformado no seu valor decimal, depois para hexadecimal
        '      em que 2 algarismos hexadecimal representam um caracter.

        Dim Chave As String
        Dim i As Integer
        Dim Caracter As String
        Dim ParteChave As String
        Dim NewPass As String

        'Assina a chave especifica do projecto
        'Alterar aqui...
        Chave = "CHAVE_DO_PROJECTO"

        NewPass = ""
        For i = 1 To Len(Pass)
            Caracter = Mid(Pass, i, 1)
            'Gera o caracter chave a usar (pode repetir)
            'os carcteres de controlo da chave vão-se repetindo
            ParteChave = Mid(Chave, ((i - 1) Mod Len(Chave)) + 1, 1)
            ' Right("0" & Hex(x), 2) pads to two digits, so x = 10 gives "0A" and x = 200 gives
            ' "C8".
            NewPass = NewPass & Right("0" & Hex(Asc(ParteChave) Xor Asc(Caracter)), 2)
        Next

        Encripta = NewPass
    End Function


    ''' <summary>
    ''' Reverses Encripta by reading the input two hex digits at a time, XORing each value with the
    ''' key character for its position and rebuilding the text. It only undoes Encripta while both
    ''' functions use the same Chave.
    ''' </summary>
    Function DesEncripta(ByVal Pass As String) As String  'Converte um String encriptado para um String limpo
        'Funcao de desencriptacao das passwords
        'Entrada: String encriptada
        'Saida: String original
        'Nota: 2 digitos hexadecimal representam um caracter

        Dim Chave As String
        Dim i As Integer
        Dim Caracter As String
        Dim ParteChave As String
        Dim NewPass As String
        Dim atual As Integer

        'Assina a chave especifica do projecto
        'Alterar aqui...
        Chave = "CHAVE_DO_PROJECTO"

        NewPass = ""
        ' atual counts decoded characters, so the key position advances by one per hex pair,
        ' matching i in Encripta, while i advances by two.
        atual = 1

        For i = 1 To Len(Pass) Step 2 'Percorre a String de 2 em 2
            'Transforma os 2 algarismos Hexadecimais no seu equivalente caracter
            Caracter = Mid(Pass, i, 2)
            'Gera o caracter chave a usar (pode repetir)
            'os carcteres de controlo da chave vão-se repetindo
            ParteChave = Mid(Chave, ((atual - 1) Mod Len(Chave)) + 1, 1)
            ' Val("&h" & pair) parses the pair as hexadecimal, so "0A" gives 10. In an odd-length
            ' input, the last single digit is still parsed as one value.
            NewPass = NewPass & Chr(Asc(ParteChave) Xor Val("&h" & Caracter))
            atual = atual + 1
        Next

        DesEncripta = NewPass
    End Function

    ''' <summary>
    ''' Sends a status mail to pEmailTo using the module's sender, host, port and password fields.
    ''' Code 2 means success; any other value is reported as "ERRO " followed by the code. No
    ''' subject is set, and send errors are not caught, so they reach the caller.
    ''' </summary>
    Function EnviarEmail2(vLogSucesso)
        Dim vStringSucesso As String

        vStringSucesso = ""

        If vLogSucesso = 2 Then
            vStringSucesso = "OPERAÇÃO REALIZADA COM SUCESSO."
        Else
            vStringSucesso = "ERRO " & vLogSucesso
        End If

        Dim client As New SmtpClient
        Dim Mail As New MailMessage

        client.Credentials = New System.Net.NetworkCredential(pEmailFrom, pEmailPwd)
        client.Host = pEmailHost
        client.Port = pEmailPorta
        client.EnableSsl = False

        Mail.From = New MailAddress(pEmailFrom)
        Mail.To.Add(pEmailTo)

        Mail.Body = "Para a base de dados " & pDatabase & " obteve a seguinte mensagem: " & vStringSucesso

        client.Send(Mail)
        Return True
    End Function

    ''' <summary>
    ''' Parameters reuse the names of the module fields pEmailFrom, pEmailHost, pEmailPorta and
    ''' pEmailPwd, so inside this function those names refer to the arguments, not the module
    ''' settings.
    ''' </summary>
    Function EnviarEmail(vEmailTo As String, pEmailFrom As String, pEmailDisplay As String, pEmailHost As String,
                         pEmailPorta As String, pEmailPwd As String, pSubject As String, vMensagem As String, vFileAttach As String) As Boolean
        ' Despite its name, vErro ends True after a successful send and False after any exception.
        Dim vErro As Boolean
        vErro = False


        Try

            Dim client As New SmtpClient
            Dim Mail As New MailMessage

            client.Credentials = New System.Net.NetworkCredential(pEmailFrom, pEmailPwd)
            client.Host = pEmailHost
            ' pEmailPorta is a String here and is converted implicitly to the Integer Port, so a
            ' non-numeric value throws and is caught below.
            client.Port = pEmailPorta
            client.EnableSsl = False

            Mail.From = New MailAddress(pEmailFrom, pEmailDisplay)
            Dim vDestinatarios() As String
            ' Recipients are separated by ";", so two addresses joined by ";" add two recipients.
            ' A trailing ";" leaves an empty entry that makes Add throw, and the whole call then
            ' returns False.
            vDestinatarios = vEmailTo.Split(";")

            For Each vEmail In vDestinatarios
                Mail.To.Add(vEmail)
            Next

            ' Every mail sent through this function also goes as a blind copy to a fixed support
            ' address.
            Mail.Bcc.Add("suporte@empresa.example")
            Mail.Subject = pSubject
            Mail.Body = vMensagem

            ' An empty vFileAttach skips the attachment. A non-empty path must name an existing
            ' file, because the Attachment constructor opens it.
            If vFileAttach.Length > 0 Then
                Dim attachment As System.Net.Mail.Attachment
                attachment = New System.Net.Mail.Attachment(vFileAttach)
                Mail.Attachments.Add(attachment)
            End If

            client.Send(Mail)
            vErro = True
        Catch
            vErro = False
        End Try

        Return vErro

    End Function

    ' Envia um email a todos os destinatários, com os anexos e o BCC se houver. vAnexos já traz os
    ' caminhos completos (vPathAnexos é só a pasta de onde vieram).
    ' Devolve "" quando enviado, senão o texto do erro.
    Function SendEmail(vMensagem As String, vAssunto As String, vDisplayNome As String, vDestinatarios As ArrayList,
                       vEmailFrom As String, vEmailUser As String, vEmailPwd As String, vEmailPorta As String, vEmailHost As String,
                       vPathAnexos As String, vAnexos As ArrayList, vHTML As Boolean, vBCC As String) As String
        ' Unlike the other senders, this one authenticates with vEmailUser, which may differ from
        ' the From address. The message is disposed through Using, which also releases the
        ' attachment files.
        Try
            Dim client As New SmtpClient

            client.Credentials = New System.Net.NetworkCredential(vEmailUser, vEmailPwd)
            client.Host = vEmailHost
            client.Port = vEmailPorta
            client.EnableSsl = False

            Using Mail As New MailMessage
                Mail.From = New MailAddress(vEmailFrom, vDisplayNome)
                For Each vEmail In vDestinatarios
                    Mail.To.Add(vEmail)
                Next
                ' vBCC must not be Nothing, because its Length is read; pass an empty string when
                ' no copy is wanted.
                If vBCC.Length > 0 Then
                    Mail.Bcc.Add(vBCC)
                End If
                Mail.Subject = vAssunto
                Mail.IsBodyHtml = vHTML
                Mail.Body = vMensagem

                ' Each vAnexo is opened as a full path, so vPathAnexos plays no part in locating
                ' the files.
                For Each vAnexo In vAnexos
                    Mail.Attachments.Add(New System.Net.Mail.Attachment(vAnexo))
                Next

                client.Send(Mail)
            End Using
            ' An empty string signals success. Otherwise the message of whatever exception
            ' occurred, from address parsing to sending, is returned.
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ' Para validar emails
    Function ValidaEmail(ByVal strEmail As String) As Boolean
        Dim ContChar As Integer
        Dim sChar As String
        Dim vConta As Integer

        'verifica se o email tem um mínimo de 5 caracteres
        '(qualquercoisa@a.a)

        If Len(strEmail) < 5 Then
            ValidaEmail = False
            Exit Function
        End If

        ' Verifica se o último caracter é @
        If InStr(strEmail, "@") = Len(strEmail) Then
            ValidaEmail = False
            Exit Function
        End If

        ' Verifica se o primeiro caracter é @
        If InStr(strEmail, "@") = 1 Then
            ValidaEmail = False
            Exit Function
        End If

        ' Verifica se após o @ vem logo depois o .
        If Mid(strEmail, InStr(strEmail, "@") + 1, 1) = "." Then
            ValidaEmail = False
            Exit Function
        End If

        ' Verificação se tem somente um simbolo @
        ContChar = 0
        vConta = 0
        For ContChar = 1 To Len(strEmail)
            sChar = Mid(strEmail, ContChar, 1)
            If sChar = "@" Then vConta = vConta + 1
        Next

        If vConta <> 1 Then
            ValidaEmail = False
            Exit Function
        End If

        '//** PONTOS **//
        ' Verificação da existência do .
        ContChar = 0
        vConta = 0
        For ContChar = 1 To Len(strEmail)
            sChar = Mid(strEmail, ContChar, 1)
            If sChar = "." Then vConta = vConta + 1
        Next

        If vConta < 1 Then
            ValidaEmail = False
            Exit Function
        End If

        ' Verifica se o primeiro caracter é .
        If InStr(strEmail, ".") = 1 Then
            ValidaEmail = False
            Exit Function
        End If

        ' Verifica se o último caracter é .
        If Right(strEmail, 1) = "." Then
            ValidaEmail = False
            Exit Function
        End If

        'Verifica se existe um . depois do @
        If InStr(InStr(strEmail, "@"), strEmail, ".") = 0 Then
            ValidaEmail = False
            Exit Function
        End If

        'Verificação da existência da sequencia ..
        If InStr(strEmail, "..") > InStr(strEmail, "@") Then
            ValidaEmail = False
            Exit Function
        End If

        ContChar = 0
        vConta = 0

        ' Verifica se só existe digitos alfanuméricos
        For ContChar = 1 To Len(strEmail)
            Dim strChar As String
            strChar = Mid(strEmail, ContChar, 1)
            If LCase(strChar) Like "[a-z]" Or _
                strChar = "@" Or _
                strChar = "." Or _
                strChar = "-" Or _
                strChar = "_" Or _
                IsNumeric(strChar) Then
            Else
                ValidaEmail = False
                Exit Function
            End If
        Next

        ContChar = 0
        ValidaEmail = True
    End Function

    ''' <summary>
    ''' Sends one mail to vUserNotificaEmail using the module's sender settings. An empty recipient
    ''' returns False without contacting the server. Send errors are not caught and reach the
    ''' caller.
    ''' </summary>
    Function EnviarEmailNotifica(vUserNotificaEmail As String, vConteudo As String, vHTML As Boolean, vSubject As String) As Object

        If vUserNotificaEmail = "" Then
            EnviarEmailNotifica = False
            Exit Function
        End If

        Dim client As New SmtpClient
        Dim Mail As New MailMessage

        Dim vEmailTo As String = vUserNotificaEmail

        client.Credentials = New System.Net.NetworkCredential(pEmailFrom, pEmailPwd)
        client.Host = pEmailHost
        client.Port = pEmailPorta
        client.EnableSsl = False

        Mail.From = New MailAddress(pEmailFrom)
        Mail.To.Add(vEmailTo)

        Mail.Subject = vSubject
        Mail.IsBodyHtml = vHTML
        Mail.Body = vConteudo

        client.Send(Mail)
        Return True

    End Function

    ''' <summary>
    ''' Computes the next ID for vNomeCampo in vTabela. With pMultiCentro = 1 it is max + 1, or 1
    ''' when there are no rows. Otherwise the last two digits of each ID are the local centre: only
    ''' matching rows are read, the suffix is stripped, the counter is incremented and the suffix
    ''' re-added. For centre 3 and max 1203 this gives 12 + 1 = 13, then "13" &amp; "03" = 1303;
    ''' with no match it gives 103.
    ''' </summary>
    Function GetNewRegisto(vTabela, vNomeCampo)
        ' vUltimo is an Integer, so the computed ID, suffix included, must fit in 32 bits.
        Dim vUltimo As Integer
        Dim vTextoSQL As String
        Dim vCommand As OleDbCommand

        If pMultiCentro = 1 Then
            vTextoSQL = "SELECT max(" & vNomeCampo & ") as Ultimo FROM " & vTabela
        Else
            ' Right("00" & pCentroLocal, 2) zero-pads the centre, so 3 gives "03" and 12 gives
            ' "12". The result is compared with the last two characters of the column.
            vTextoSQL = "SELECT max(" & vNomeCampo & ") as Ultimo FROM " & vTabela & " WHERE RIGHT(" & vNomeCampo & ", 2) = " & Right(("00" & pCentroLocal), 2)
        End If


        ' State 0 is ConnectionState.Closed. The connection is then rebuilt from vPathConexao, so
        ' AbrirBD must have run at least once.
        If vConexao.State = 0 Then
            vConexao = New OleDbConnection(vPathConexao)
            vConexao.Open()
        End If

        Dim vRegistosSemCent As Integer
        Dim vRegistosComCent As Integer
        Dim ss As String
        Dim ssNum As Integer
        vCommand = New OleDbCommand(vTextoSQL, vConexao)
        If (pMultiCentro = 1) Then
            ' The query is executed once for the DBNull test and again for the value. An empty
            ' table, or no rows for this centre, yields DBNull and therefore the starting ID.
            If Not IsDBNull(vCommand.ExecuteScalar) Then
                vUltimo = vCommand.ExecuteScalar + 1
            Else
                vUltimo = 1
            End If

        Else
            If Not IsDBNull(vCommand.ExecuteScalar) Then
                vUltimo = vCommand.ExecuteScalar
                ' Tratar o ultimo id para acrescentar o centro
                ' Remover últimos dois digitos.
                ss = (vUltimo)
                ssNum = ss.Length
                ' A maximum with fewer than three digits is used whole as the counter, without
                ' stripping or incrementing, before the suffix is appended.
                If ssNum >= 3 Then
                    vRegistosSemCent = Left((vUltimo), ssNum - 2) + 1
                Else
                    vRegistosSemCent = vUltimo
                End If
                vRegistosComCent = vRegistosSemCent & Right(("00" & pCentroLocal), 2)
                vUltimo = vRegistosComCent
            Else
                vUltimo = 1 & Right(("00" & pCentroLocal), 2)
            End If

        End If
        vCommand = Nothing


        GetNewRegisto = vUltimo

    End Function

    ''' <summary>
    ''' Builds an INSERT from entries of the form column &amp; vbTab &amp; value. The value is
    ''' already SQL text (a quoted literal, an expression or a ? placeholder) and is copied
    ''' unchanged. For example, entries "A" tab "1" and "B" tab "'x'" give insert into T (A, B)
    ''' values (1, 'x').
    ''' </summary>
    Function GetStringInsert(vArray As ArrayList, vTabela As String, vTipoInsert As String) As String
        Dim vCmd As String
        Dim vTemp As String
        Dim vResultado(2) As String

        Dim vCMDCampos As String
        Dim vCMDValues As String

        GetStringInsert = ""

        vTemp = ""
        vCMDCampos = ""
        vCMDValues = ""

        For j = 0 To vArray.Count - 1
            vTemp = vArray(j)

            ' Only the first two parts of each split are used, so a tab inside a value cuts the
            ' value off at that tab.
            vResultado = vTemp.Split(vbTab)

            If vCMDCampos.Length > 0 Then
                vCMDCampos = vCMDCampos & ", "
                vCMDValues = vCMDValues & ", "
            End If

            vCMDCampos = vCMDCampos & vResultado(0)
            vCMDValues = vCMDValues & vResultado(1)

        Next

        vCmd = "insert into " & vTabela & " (" & vCMDCampos & ") values (" & vCMDValues & ")"
        GetStringInsert = vCmd
    End Function

    ''' <summary>
    ''' Uses the same entry format as GetStringInsert and produces "update T set A=1, B='x'"
    ''' followed by vCondicao verbatim. vCondicao must therefore carry its own WHERE keyword; an
    ''' empty condition updates every row.
    ''' </summary>
    Function GetStringUpdate(vArray As ArrayList, vTabela As String, vCondicao As String) As String
        Dim vCmd As String
        Dim vTemp As String
        Dim vResultado(2) As String

        Dim vCMDCampos As String

        GetStringUpdate = ""

        vTemp = ""
        vCMDCampos = ""

        For j = 0 To vArray.Count - 1
            vTemp = vArray(j)

            vResultado = vTemp.Split(vbTab)

            If vCMDCampos.Length > 0 Then
                vCMDCampos = vCMDCampos & ", "
            End If

            vCMDCampos = vCMDCampos & vResultado(0) & "=" & vResultado(1)

        Next

        vCmd = "update " & vTabela & " set " & vCMDCampos
        vCmd = vCmd & " " & vCondicao

        GetStringUpdate = vCmd
    End Function

    ''' <summary>
    ''' Turns a value into SQL literal text according to its type code. C is quoted and escaped with
    ''' MySqlHelper, D becomes 'yyyy-MM-dd', H becomes 'HH:mm', V becomes a number with "." as
    ''' decimal separator, and B becomes 1 or 0. An empty D or H gives Null, and unknown codes
    ''' return the value as it is. The result fits the value half of GetStringInsert and
    ''' GetStringUpdate entries.
    ''' </summary>
    Function TratarCampo(vData, vTipo) As String
        TratarCampo = ""
        Select Case vTipo
            Case "C"
                ' O texto vai para a base MySQL (serviço 34): plicas e barras escapadas.
                TratarCampo = "'" & MySql.Data.MySqlClient.MySqlHelper.EscapeString("" & vData) & "'"
            Case "D"
                If "" & vData = "" Then
                    TratarCampo = "Null"
                Else
                    Dim dt As Date
                    ' CDate parses with the current culture, so a string that is not a date in
                    ' that culture throws.
                    dt = CDate(vData)
                    TratarCampo = "'" & dt.ToString("yyyy-MM-dd") & "'"
                End If
            Case "H"
                If "" & vData = "" Then
                    TratarCampo = "Null"
                Else
                    Dim dt As Date
                    dt = CDate(vData)
                    TratarCampo = "'" & dt.ToString("HH:mm") & "'"
                End If
            Case "V"
                ' In a culture with a decimal comma, CDec(1234.5).ToString gives "1234,5", which
                ' becomes "1234.5". ToString adds no thousand separators, so only the decimal
                ' comma is affected.
                TratarCampo = Replace(CDec(vData).ToString, ",", ".")
            Case "B"
                ' Works on the text form, so True and False become 1 and 0, and values already
                ' written as 1 or 0 pass through unchanged.
                TratarCampo = Replace(vData.ToString, "True", "1")
                TratarCampo = Replace(TratarCampo, "False", "0")
            Case Else
                TratarCampo = vData
        End Select

    End Function

    ''' <summary>
    ''' Fills a ListView in Details mode with one column per title, optional widths applied by
    ''' index, then one item per tab-separated record using its first vNumColunas fields. Columns
    ''' are added rather than replaced, so calling this twice on the same ListView repeats the
    ''' headers. A record with fewer fields than titles, or more widths than columns, throws.
    ''' </summary>
    Function CarregarListView(ListTitulosColunas As ArrayList, ListRegistos As ArrayList, myListView As ListView, ListLarguraColunas As ArrayList)
        Dim vNumColunas As Integer
        vNumColunas = ListTitulosColunas.Count

        Dim vSplit(vNumColunas) As String
        Dim vSeparar As String
        Dim Lista As List(Of String) = New List(Of String)

        ' Cabeçalho
        myListView.View = View.Details
        myListView.FullRowSelect = True

        For k = 0 To ListTitulosColunas.Count - 1
            myListView.Columns.Add(ListTitulosColunas(k))
        Next

        ' Definir larguras das colunas
        If ListLarguraColunas.Count > 0 Then
            For k = 0 To ListLarguraColunas.Count - 1
                myListView.Columns(k).Width = ListLarguraColunas(k)
            Next
        End If

        ' Registos
        For j = 0 To ListRegistos.Count - 1
            vSeparar = ListRegistos(j)

            vSplit = vSeparar.Split(vbTab)

            Lista.Clear()
            For i = 0 To vNumColunas - 1
                Lista.Add(vSplit(i))
            Next
            myListView.Items.Add(New ListViewItem(Lista.ToArray))
        Next


        Return True
    End Function

    ''' <summary>
    ''' Returns a two-column table (ID_Produto, NomeProduto) holding every product ordered by name,
    ''' read through mySQLBD's connection. If AbrirMYSQL returns False, the table comes back empty
    ''' but with its columns.
    ''' </summary>
    Public Function CarregarTabelaProdutos() As DataTable
        Dim vTabelaRegistos As New DataTable

        Dim vTextoSQL As String
        Dim vTextoComando As String

        vTabelaRegistos.Columns.Add("ID_Produto")
        vTabelaRegistos.Columns.Add("NomeProduto")

        If mySQLBD.AbrirMYSQL(1, "") Then
            vTextoSQL = ""
            vTextoComando = ""

            vTextoComando = vTextoComando & " select * from produtos order by NomeProduto"
            Dim vCommand As MySql.Data.MySqlClient.MySqlCommand = New MySql.Data.MySqlClient.MySqlCommand
            vCommand.Connection = mySQLBD.GlobaisMySQL.cConexao
            vCommand.CommandText = vTextoComando
            Dim vResultado As MySql.Data.MySqlClient.MySqlDataReader = vCommand.ExecuteReader

            vTabelaRegistos.Clear()
            While vResultado.Read
                vTabelaRegistos.Rows.Add(vResultado.Item("ID_Produto"), vResultado.Item("NomeProduto"))
            End While
            ' The connection is closed only after all rows are copied, so the returned table no
            ' longer depends on it.
            mySQLBD.FecharMYSQL()
        End If

        Return vTabelaRegistos
    End Function

    ''' <summary>
    ''' Joins the items with vSeparador, so [a, b, c] with ";" gives "a;b;c" and an empty list gives
    ''' "". No separator is added while the result is still empty, so ["", "b"] gives "b", not ";b".
    ''' </summary>
    Public Function ReverseSplit(vArrayList As ArrayList, vSeparador As String) As String
        Dim vSplit As String = ""
        For k = 0 To vArrayList.Count - 1
            If vSplit.Length > 0 Then
                vSplit = vSplit & vSeparador
            End If
            vSplit = vSplit & vArrayList(k)
        Next
        Return vSplit
    End Function

    ''' <summary>
    ''' Adds an automatic CRM entry for a client. The ID comes from GetNewRegisto and most columns
    ''' are fixed. The five ? placeholders are bound by position in entry order (client, responsible
    ''' user, user, note, centre), so the entries and the AddWithValue calls must stay in the same
    ''' order. GETDATE() is SQL Server syntax. Any exception returns False.
    ''' </summary>
    Public Function InsereLog(vNota As String, vIdcliente As String, vIDuser As String, pCentroLocal As String) As Boolean
        Dim vCmdSQL As String
        Dim vCommand As OleDbCommand

        Try
            Dim vInsertTabela As New ArrayList
            Dim vIDregisto As Long

            ' GetNewRegisto may replace vConexao when it is closed, so it must run before the
            ' command below is bound to that connection.
            vIDregisto = GetNewRegisto("CRM", "ID_CRM")
            vInsertTabela.Add("ID_CRM" & vbTab & vIDregisto)
            vInsertTabela.Add("Entidade" & vbTab & "'C'")
            vInsertTabela.Add("id_Cliente" & vbTab & "?")
            vInsertTabela.Add("id_Justificacao" & vbTab & "0")
            vInsertTabela.Add("id_userResp" & vbTab & "?")
            vInsertTabela.Add("id_User" & vbTab & "?")
            vInsertTabela.Add("DataHora" & vbTab & "GETDATE()")
            vInsertTabela.Add("DataOcorrencia" & vbTab & "GETDATE()")
            vInsertTabela.Add("Observacao" & vbTab & "?")
            vInsertTabela.Add("Imprimir" & vbTab & "1")
            vInsertTabela.Add("Origem" & vbTab & "1")
            vInsertTabela.Add("Auto" & vbTab & "1")
            vInsertTabela.Add("Centro" & vbTab & "?")
            vInsertTabela.Add("Sinc" & vbTab & "0")
            vInsertTabela.Add("HoraSinc" & vbTab & "GETDATE()")
            vCmdSQL = GetStringInsert(vInsertTabela, "CRM", "")

            vCommand = New OleDbCommand(vCmdSQL, vConexao)
            vCommand.Parameters.AddWithValue("@id_Cliente", vIdcliente)
            vCommand.Parameters.AddWithValue("@id_userResp", vIDuser)
            vCommand.Parameters.AddWithValue("@id_User", vIDuser)
            vCommand.Parameters.AddWithValue("@Observacao", vNota)
            ' pCentroLocal here is the String argument, which hides the module-level Integer of
            ' the same name. GetNewRegisto above still uses the module field for the ID suffix.
            vCommand.Parameters.AddWithValue("@Centro", pCentroLocal)
            vCommand.ExecuteNonQuery()

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function
End Module
