Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading.Tasks
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

' Helpers the RenraRen test files share: a service's run, the mail the SMTP receiver logged, an
' XLSX's rows and a local HTTP receiver.
Public Module Apoio

    ' The servicerun row of service vId in unit vUnidade, active with a day's period, last run at
    ' vUltima (a day ago or more: due; later: no RenraRen running here takes it), with its settings
    ' (name, value, ...). Gives its ID_ServiceRun.
    Public Function Agendar(vId As Integer, vUnidade As Integer, vUltima As Date, ParamArray vSettings() As String) As Integer
        TestDb.Exec("renraren_unit", "insert into servicerun (Id_service, NumUnidade, Ativo, Periodo, LastExecute) values (@p0, @p1, 1, 1440, @p2)", vId, vUnidade, vUltima)
        Dim vRun As Integer = TestDb.Scalar("renraren_unit", "select max(ID_ServiceRun) from servicerun where Id_service=@p0 and NumUnidade=@p1", vId, vUnidade)
        For i = 0 To vSettings.Length - 1 Step 2
            TestDb.Exec("renraren_unit", "insert into servicesettings (Id_ServiceRun, NomeSetting, Valor) values (@p0, @p1, @p2)", vRun, vSettings(i), vSettings(i + 1))
        Next
        Return vRun
    End Function

    ' Runs the service as ServiceManager does (vAntes: a second before); True when its latest run in
    ' vUnidade was stamped (lastexecute and the program's version).
    Public Function Executar(vId As Integer, vUnidade As Integer, Optional ByRef vAntes As Date = Nothing) As Boolean
        vAntes = Now.AddSeconds(-1)
        Servicos.ExecutaServico(New ArrayList From {vId})
        Dim vLinha = TestDb.Tabela("renraren_unit", "select LastExecute, VersaoRenraRen from servicerun where Id_service=@p0 and NumUnidade=@p1 order by ID_ServiceRun desc limit 1", vId, vUnidade).Rows(0)
        Return vLinha(0) >= vAntes AndAlso "" & vLinha(1) = Global.RenraRen.My.MyProject.Application.Info.Version.ToString
    End Function

    ' Runs vAccao with the thread's culture set to vNome, then puts the culture back.
    Public Sub NaCultura(vNome As String, vAccao As Action)
        Dim vCultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(vNome)
        Try
            vAccao()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = vCultura
        End Try
    End Sub

    ' The rows of a sheet of an XLSX (vNomeFolha, or the first when Nothing), each cell as its
    ' stored text; vNome gets the sheet's name.
    Public Function Folha(vDados As Byte(), vNomeFolha As String, Optional ByRef vNome As String = Nothing) As List(Of String())
        Using vStream As New MemoryStream(vDados), vDoc = SpreadsheetDocument.Open(vStream, False)
            Dim vFolha = vDoc.WorkbookPart.Workbook.Descendants(Of Sheet)().First(Function(s) vNomeFolha Is Nothing OrElse s.Name.Value = vNomeFolha)
            vNome = vFolha.Name.Value
            Dim vParte As WorksheetPart = vDoc.WorkbookPart.GetPartById(vFolha.Id.Value)
            Return vParte.Worksheet.Descendants(Of Row)().Select(
                Function(r) r.Elements(Of Cell)().Select(Function(c) If(c.CellValue Is Nothing, "", c.CellValue.Text)).ToArray()).ToList()
        End Using
    End Function

End Module

' A local HTTP receiver on a free port of 127.0.0.1, at path vCaminho: Pedido gives the first
' request it gets (method, Authorization header, body), answered 200.
Public Class RecetorHttp
    Implements IDisposable

    Public ReadOnly Url As String
    Public ReadOnly Pedido As Task(Of String())
    Private ReadOnly vOuvinte As New HttpListener

    Public Sub New(vCaminho As String)
        Dim vPorta As New TcpListener(IPAddress.Loopback, 0)
        vPorta.Start()
        Url = "http://127.0.0.1:" & CType(vPorta.LocalEndpoint, IPEndPoint).Port & vCaminho
        vPorta.Stop()
        vOuvinte.Prefixes.Add(Url)
        vOuvinte.Start()
        Pedido = Task.Run(Function()
                              Dim vContexto = vOuvinte.GetContext()
                              Dim vRes = {vContexto.Request.HttpMethod, vContexto.Request.Headers("Authorization"), New StreamReader(vContexto.Request.InputStream).ReadToEnd()}
                              vContexto.Response.StatusCode = 200
                              vContexto.Response.Close()
                              Return vRes
                          End Function)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        vOuvinte.Close()
    End Sub
End Class

' A message the SMTP receiver printed to its log (aiosmtpd prints each one between
' "MESSAGE FOLLOWS" and "END MESSAGE"), with its text and attachments decoded.
Public Class MensagemRecebida
    Public De As String = ""
    Public Para As String = ""
    Public Assunto As String = ""
    Public Texto As String = ""
    Public Anexos As New Dictionary(Of String, Byte())
End Class

Public Module CorreioRecebido
    Private ReadOnly vLog As String = Path.Combine(If(Environment.GetEnvironmentVariable("HC_RUN"), "/tmp/hc-run"), "smtp.log")

    ' Where the log ends now: the messages after it are the ones a test caused.
    Public Function Marca() As Long
        Return If(File.Exists(vLog), New FileInfo(vLog).Length, 0)
    End Function

    ' The whole messages logged after vDesde.
    Public Function Recebidas(vDesde As Long) As List(Of MensagemRecebida)
        Dim vBytes = File.ReadAllBytes(vLog)
        Dim vTexto = System.Text.Encoding.UTF8.GetString(vBytes, CInt(vDesde), vBytes.Length - CInt(vDesde)).Replace(vbCr, "")
        Dim vLista As New List(Of MensagemRecebida)
        For Each vBloco In vTexto.Split({"---------- MESSAGE FOLLOWS ----------" & vbLf}, StringSplitOptions.None).Skip(1)
            Dim vFim = vBloco.IndexOf("------------ END MESSAGE ------------")
            If vFim < 0 Then Continue For
            vBloco = vBloco.Substring(0, vFim)
            If vBloco.StartsWith("mail options:") Then vBloco = vBloco.Substring(vBloco.IndexOf(vbLf & vbLf) + 2)
            Dim vCab = Cabecalhos(vBloco)
            Dim vValor = Function(vNome As String) If(vCab.ContainsKey(vNome), Palavras(vCab(vNome)), "")
            Dim vM As New MensagemRecebida With {.De = vValor("from"), .Para = vValor("to"), .Assunto = vValor("subject")}
            Parte(vBloco, vM)
            vLista.Add(vM)
        Next
        Return vLista
    End Function

    Private Function Cabecalhos(vEntidade As String) As Dictionary(Of String, String)
        Dim vCab As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim vFim = vEntidade.IndexOf(vbLf & vbLf)
        Dim vTexto = Regex.Replace(If(vFim < 0, vEntidade, vEntidade.Substring(0, vFim)), "\n[ \t]+", " ")
        For Each vLinha In vTexto.Split(ChrW(10))
            Dim vDois = vLinha.IndexOf(":"c)
            If vDois > 0 Then vCab(vLinha.Substring(0, vDois).Trim()) = vLinha.Substring(vDois + 1).Trim()
        Next
        Return vCab
    End Function

    ' A MIME entity: a multipart's parts in turn; a part with a file name is an attachment, any other is text.
    Private Sub Parte(vEntidade As String, vM As MensagemRecebida)
        Dim vCab = Cabecalhos(vEntidade)
        Dim vFim = vEntidade.IndexOf(vbLf & vbLf)
        Dim vCorpo = If(vFim < 0, "", vEntidade.Substring(vFim + 2))
        Dim vTipo = If(vCab.ContainsKey("content-type"), vCab("content-type"), "text/plain")
        If vTipo.StartsWith("multipart/", StringComparison.OrdinalIgnoreCase) Then
            Dim vFronteira = "--" & Regex.Match(vTipo, "boundary=""?([^"";]+)").Groups(1).Value
            For Each vSub In vCorpo.Split({vFronteira}, StringSplitOptions.None).Skip(1)
                If vSub.StartsWith("--") Then Exit For
                Parte(vSub.Substring(1), vM)
            Next
            Exit Sub
        End If
        Dim vDados As Byte()
        Select Case If(vCab.ContainsKey("content-transfer-encoding"), vCab("content-transfer-encoding").ToLowerInvariant(), "")
            Case "base64" : vDados = Convert.FromBase64String(Regex.Replace(vCorpo, "\s", ""))
            Case "quoted-printable" : vDados = Qp(vCorpo.Replace("=" & vbLf, "").TrimEnd(ChrW(10)))
            Case Else : vDados = System.Text.Encoding.UTF8.GetBytes(vCorpo.TrimEnd(ChrW(10)))
        End Select
        Dim vNome = Regex.Match(If(vCab.ContainsKey("content-disposition"), vCab("content-disposition"), "") & ";" & vTipo, "name=""?([^"";]+)")
        If vNome.Success Then
            vM.Anexos(Palavras(vNome.Groups(1).Value)) = vDados
        Else
            vM.Texto &= System.Text.Encoding.UTF8.GetString(vDados)
        End If
    End Sub

    ' Header words encoded as =?charset?B|Q?...?= (RFC 2047).
    Private Function Palavras(v As String) As String
        v = Regex.Replace(v, "\?=\s+=\?", "?==?")
        Return Regex.Replace(v, "=\?([^?]+)\?([QqBb])\?([^?]*)\?=",
            Function(m) System.Text.Encoding.GetEncoding(m.Groups(1).Value).GetString(
                If(m.Groups(2).Value.ToUpperInvariant() = "B", Convert.FromBase64String(m.Groups(3).Value), Qp(m.Groups(3).Value.Replace("_", " ")))))
    End Function

    Private Function Qp(v As String) As Byte()
        Dim vBytes As New List(Of Byte)
        Dim i = 0
        While i < v.Length
            If v(i) = "="c AndAlso i + 2 < v.Length Then
                vBytes.Add(Convert.ToByte(v.Substring(i + 1, 2), 16)) : i += 3
            Else
                vBytes.AddRange(System.Text.Encoding.UTF8.GetBytes(v(i).ToString())) : i += 1
            End If
        End While
        Return vBytes.ToArray()
    End Function
End Module
