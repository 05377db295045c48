' Stand-in for the FitnessKPI client library, an outside service's client that can't be had here.
' FKPI_Main sends the unit's KPI push to the service address it is given (the Servidor setting of
' service 33), authenticated with the service's user and password: an HTTP POST of a JSON body
' with the unit id and the time of the push. True when the service answers 2xx.
Imports System.Net
Imports System.Text

Public Module FitnessKPI

    Public Function FKPI_Main(vUser As String, vPwd As String, vIdUnidade As String, vUrl As String) As Boolean
        Dim vCorpo As String
        Try
            vCorpo = Newtonsoft.Json.JsonConvert.SerializeObject(New Dictionary(Of String, String) From {
                {"idUnidade", vIdUnidade},
                {"data", Now.ToString("yyyy-MM-ddTHH:mm:ss")}})
            Using vCliente As New WebClient()
                vCliente.Encoding = Encoding.UTF8
                vCliente.Headers(HttpRequestHeader.ContentType) = "application/json"
                vCliente.Headers(HttpRequestHeader.Authorization) = "Basic " & Convert.ToBase64String(Encoding.UTF8.GetBytes(vUser & ":" & vPwd))
                vCliente.UploadString(vUrl, "POST", vCorpo)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
