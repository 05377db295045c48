Imports System.Data.SqlClient
Imports Newtonsoft.Json.Linq
Imports System.Net.Http

Public Class FrmNotificacoesSend
    Private Sub Timer1_Tick(sender As Object, e As EventArgs)
        End
    End Sub
    ''' <summary>
    ''' The form exists only to run this on Load; every path through EnviaNotifica ends the process
    ''' (with End, or with exit code 1 on an error), so the window never stays open.
    ''' </summary>
    Private Async Sub FrmNotificacoesSend_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Await EnviaNotifica()
    End Sub

    Private Async Function EnviaNotifica() As Task(Of Boolean)
        Try
            'vai buscar os dados da Notificação
            Dim sqlQuery As String = "select cliente_id, message, msgSendDate from NotificacoesWeb where headernotif_ID=" & HC6.NumDocumentos
            Dim ConSQL As New SqlConnection
            ConSQL = AbreBDSQL(BaseDados.SQLinstancia, BaseDados.SQLuser, BaseDados.SQLpwd, BaseDados.NomeBD)
            If ConSQL Is Nothing Then
                Environment.Exit(1)
            End If
            Dim DTdadosNotificacao As DataTable = GetDT(sqlQuery, ConSQL)
            ConSQL.Close()
            ' With no rows for this header there is nothing to send, so the program exits without
            ' posting.
            If DTdadosNotificacao.Rows.Count = 0 Then
                End
            End If


            'grava a notificação ao cliente
            Dim NotificationObject = New JObject
            NotificationObject("centrolocal") = ZALRILIX.CentroLocal
            NotificationObject("tipoNotificacao") = 3

            ''Insere as notificações em função dos clientes associados
            Dim jsonListaChaves As New JArray
            For Each NotifyRow In DTdadosNotificacao.Rows
                Dim obj = New JObject
                ' CInt throws on a null cliente_id; the Catch then ends the program and no row is
                ' sent.
                obj("idcliente") = CInt(NotifyRow("cliente_id"))
                obj("titulo") = HC6.TituloNotificacao
                obj("mensagem") = NotifyRow("message").ToString
                ' CStr formats the date with the machine's current culture, so the text sent
                ' follows regional settings.
                obj("dataEnvio") = CStr(NotifyRow("msgSendDate"))
                jsonListaChaves.Add(obj)
            Next

            NotificationObject("notificacoes") = jsonListaChaves

            Dim notificacao As String = NotificationObject.ToString
            Dim httpContent = New StringContent(notificacao, System.Text.Encoding.UTF8, "application/json")

            Dim url = Geral.GetEndereco("UrlNotificacoes", $"https://{ZALRILIX.SubDominio}.notificacoes.example/hc/php/registar_notificacoes.php")
            ' The program exits as soon as the post completes, whatever status the service
            ' returns.
            Dim response As HttpResponseMessage = Await Http.PostAsync(url, httpContent)
            End
        Catch ex As Exception
            Environment.Exit(1)
        End Try

    End Function

End Class
