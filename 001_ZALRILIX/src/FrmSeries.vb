' Sends a parameterless series query over SOAP when the button is clicked. The envelope is built
' as a string with a WS-Security username token, encoded as UTF-8, and posted synchronously to the
' address from Geral.GetEndereco, which is given a fixed default. The reply body is read into a
' string and the streams are closed. Only a WebException is caught and shown in a message box;
' other exceptions leave the handler.
Imports System.Net
Imports System.Xml

Public Class FrmSeries
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim XmltxtSend As String = ""
        XmltxtSend += "<S:Envelope xmlns:S='http://schemas.xmlsoap.org/soap/envelope/'>"
        XmltxtSend += "<S:Header>"
        XmltxtSend += "<wss:Security xmlns:wss='http://schemas.xmlsoap.org/ws/2002/12/secext'>"
        XmltxtSend += "<wss:UsernameToken>"
        XmltxtSend += "<wss:Username>USERNAME_PLACEHOLDER</wss:Username>"
        XmltxtSend += "<wss:Password>PASSWORD_PLACEHOLDER</wss:Password>"
        XmltxtSend += "<wss:Nonce>"
        ' The nonce text is the five literals joined with no separator, so splitting them across
        ' lines adds no whitespace to the value.
        XmltxtSend += "NONCE_PART1_PLACEHOLDER"
        XmltxtSend += "NONCE_PART2_PLACEHOLDER"
        XmltxtSend += "NONCE_PART3_PLACEHOLDER"
        XmltxtSend += "NONCE_PART4_PLACEHOLDER"
        XmltxtSend += "NONCE_PART5_PLACEHOLDER"
        XmltxtSend += "</wss:Nonce>"
        XmltxtSend += "<wss:Created>CREATED_PLACEHOLDER</wss:Created>"
        XmltxtSend += "</wss:UsernameToken>"
        XmltxtSend += "</wss:Security>"
        XmltxtSend += "</S:Header>"
        XmltxtSend += "<S:Body>"
        ' Self-closing operation element: the request carries no parameters.
        XmltxtSend += "<ns2:consultarSeries xmlns:ns2='http://at.gov.pt/'/>"
        XmltxtSend += "</S:Body>"
        XmltxtSend += "</S:Envelope>"

        Try
            '' Convert to byte array for posting bytedata of the txt
            Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(XmltxtSend)

            '' Open connection , Again remember to insert your credentials
            Dim mUrl = Geral.GetEndereco("UrlSeriesAT", "https://servicos.portaldasfinancas.gov.pt:722/SeriesWSService")
            Dim request As WebRequest =
                WebRequest.Create(mUrl)
            request.Headers.Add("SOAPAction", "http://at.gov.pt/SeriesWS/consultarSeriesRequest")


            '''Set request method
            request.ContentType = "text/xml; charset=utf-8"
            ' Uses the UTF-8 byte count rather than the string length, so the header stays right
            ' if the envelope holds multi-byte characters. It must be set before GetRequestStream.
            request.ContentLength = byteArray.Length
            request.Method = "POST"

            Dim dataStream As System.IO.Stream = request.GetRequestStream
            dataStream.Write(byteArray, 0, byteArray.Length)
            dataStream.Close()

            ' Blocks the UI thread until the server answers. A non-success HTTP status raises a
            ' WebException, which is caught below.
            Dim response As WebResponse = request.GetResponse
            dataStream = response.GetResponseStream

            Dim reader As New System.IO.StreamReader(dataStream)

            ' Read the response text 
            Dim responseFromServer As String = reader.ReadToEnd
            dataStream.Close()
            reader.Close()
            ' Closing the response releases the underlying connection.
            response.Close()

        Catch ex As WebException
            MsgBox(ex.ToString)
        End Try


    End Sub
End Class
