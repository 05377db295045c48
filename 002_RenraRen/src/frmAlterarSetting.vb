''' <summary>
''' Writes txtValor into the servicesettings row whose ID is in txtID, on the connection opened for
''' the account selected in Base.ListViewContas. When CheckBox1 is checked, the value goes through
''' Encripta first. The form closes afterwards, whether or not the connection opened.
''' </summary>
Public Class frmAlterarSetting

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim regEncriptado As String
        Dim Valor As String
        Dim listaidx As Integer
        Dim cr As MySql.Data.MySqlClient.MySqlCommand
        Dim SQL As String

        ' A focused item in ListViewContas is required here; the text of its second column is
        ' passed to AbrirMYSQL.
        listaidx = Base.ListViewContas.FocusedItem.Index
        regEncriptado = Base.ListViewContas.Items(listaidx).SubItems(1).Text

        If AbrirMYSQL(3, regEncriptado) Then
            Try
            Valor = txtValor.Text
            If CheckBox1.Checked Then
                Valor = Encripta(Valor)
            End If

            SQL = ""
            SQL = SQL & " update servicesettings set valor=@valor where ID_servicesettings=@id"
            cr = New MySql.Data.MySqlClient.MySqlCommand()
            cr.Connection = GlobaisMySQL.cConexao
            cr.CommandText = SQL
            cr.Parameters.AddWithValue("@valor", Valor)
            cr.Parameters.AddWithValue("@id", txtID.Text)
            cr.ExecuteNonQuery()
            Finally
            FecharMYSQL()
            End Try
        End If
        Me.Close()
    End Sub
End Class
