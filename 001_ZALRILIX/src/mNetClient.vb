Imports System.Net.Http

Module mNetClient
    ' Reutiliza o mesmo HttpClient em todo o programa (evita socket exhaustion)
    Public ReadOnly Http As HttpClient

    Sub New()
        Http = New HttpClient(New HttpClientHandler() With {
            .AutomaticDecompression = System.Net.DecompressionMethods.GZip Or System.Net.DecompressionMethods.Deflate
        }) With {
            .Timeout = TimeSpan.FromSeconds(10)
        }
        ' ServicePointManager exige System.Net — via Imports System.Net.Http expõe tipos, mas o namespace pode não estar
        ' importado; usamos o nome qualificado para não depender de imports adicionais.
        System.Net.ServicePointManager.SecurityProtocol =
            System.Net.SecurityProtocolType.Tls Or
            System.Net.SecurityProtocolType.Tls11 Or
            System.Net.SecurityProtocolType.Tls12
        System.Net.ServicePointManager.Expect100Continue = False
    End Sub

    ' Faz GET com retry/backoff leve e leitura do corpo
    Public Async Function HttpGetRetry(url As String, Optional retries As Integer = 3) As Task(Of String)
        Dim lastEx As Exception = Nothing

        For i = 0 To retries
            Try
                Using resp As HttpResponseMessage = Await Http.GetAsync(url, HttpCompletionOption.ResponseHeadersRead)
                    resp.EnsureSuccessStatusCode()
                    Using stream = Await resp.Content.ReadAsStreamAsync()
                        Using reader As New IO.StreamReader(stream)
                            Return Await reader.ReadToEndAsync()
                        End Using
                    End Using
                End Using
            Catch ex As TaskCanceledException
                lastEx = ex
            Catch ex As Exception
                lastEx = ex
            End Try

            If i < retries Then
                Await Task.Delay(400 + (i * 200)) ' backoff leve
            End If
        Next

        Throw lastEx
    End Function
End Module
