''' <summary>
''' Inserts a contas row with nomebd from TextBox1 and grupo from TextBox2, over the connection
''' AbrirMYSQL opens with 1 and an empty string. The form closes whether or not that connection
''' opened.
''' </summary>
Public Class frmInserirConta

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim cr As MySql.Data.MySqlClient.MySqlCommand
        Dim SQL As String
        Dim Parametros As String

        If AbrirMYSQL(1, "") Then
            Parametros = ""
            SQL = ""
            SQL = SQL & " insert into contas (nomebd, grupo) values (@nomebd, @grupo)"
            cr = New MySql.Data.MySqlClient.MySqlCommand()
            cr.Connection = GlobaisMySQL.cConexao
            cr.CommandText = SQL
            cr.Parameters.AddWithValue("@nomebd", TextBox1.Text)
            cr.Parameters.AddWithValue("@grupo", TextBox2.Text)
            cr.ExecuteNonQuery()
            FecharMYSQL()
        End If

        Me.Close()
    End Sub
End Class
