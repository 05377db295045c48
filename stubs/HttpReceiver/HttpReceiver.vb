' Stand-in for the outside web services the programs call (the push-notification service, the
' FitnessKPI service and the tax authority's web services): one local HTTP receiver that records
' what it receives. Each request's method, path, headers of interest and body are appended to the
' log (created at the start; default /tmp/hc-run/http.log); POST is answered 200 "OK", any other
' method 200 with the request's method and path.
' Use: mono HttpReceiver.exe [prefix] [log]   (default http://127.0.0.1:8089/ /tmp/hc-run/http.log)
Imports System.IO
Imports System.Net
Imports System.Text

Module HttpReceiver

    Private ReadOnly vCabecalhos As String() = {"Content-Type", "Authorization", "SOAPAction", "Content-Length"}

    Sub Main(vArgs As String())
        Dim vPrefixo As String = If(vArgs.Length > 0, vArgs(0), "http://127.0.0.1:8089/")
        Dim vLog As String = If(vArgs.Length > 1, vArgs(1), "/tmp/hc-run/http.log")
        Dim vRecetor As New HttpListener

        Directory.CreateDirectory(Path.GetDirectoryName(vLog))
        File.AppendAllText(vLog, "")
        vRecetor.Prefixes.Add(vPrefixo)
        vRecetor.Start()
        Console.WriteLine("A receber em " & vPrefixo & " (registo em " & vLog & ")")

        While True
            Dim vContexto As HttpListenerContext = vRecetor.GetContext()
            Try
                Registar(vContexto.Request, vLog)
                Dim vResposta As String = "OK"
                If vContexto.Request.HttpMethod <> "POST" Then vResposta = vContexto.Request.HttpMethod & " " & vContexto.Request.Url.AbsolutePath
                Dim vBytes As Byte() = Encoding.UTF8.GetBytes(vResposta)
                vContexto.Response.StatusCode = 200
                vContexto.Response.ContentType = "text/plain; charset=utf-8"
                vContexto.Response.ContentLength64 = vBytes.Length
                vContexto.Response.OutputStream.Write(vBytes, 0, vBytes.Length)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            Finally
                vContexto.Response.Close()
            End Try
        End While
    End Sub

    Private Sub Registar(vPedido As HttpListenerRequest, vLog As String)
        Dim vTexto As New StringBuilder
        Dim vCorpo As String

        Using vLeitor As New StreamReader(vPedido.InputStream, If(vPedido.ContentEncoding, Encoding.UTF8))
            vCorpo = vLeitor.ReadToEnd()
        End Using

        vTexto.AppendLine("=== " & Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & vPedido.HttpMethod & " " & vPedido.Url.PathAndQuery)
        For Each vNome In vCabecalhos
            If vPedido.Headers(vNome) IsNot Nothing Then vTexto.AppendLine(vNome & ": " & vPedido.Headers(vNome))
        Next
        vTexto.AppendLine()
        vTexto.AppendLine(vCorpo)
        File.AppendAllText(vLog, vTexto.ToString())
    End Sub

End Module
