''' <summary>
''' Stores txtChave as the 'Chave' setting of the service-16 servicerun row for the unit selected in
''' Base.ListViewUnidades. The database used is the one opened for the account selected in
''' Base.ListViewContas. The servicerun row and the setting are created when absent. A new Chave
''' gets an empty 'ChaveExecutada' setting beside it, and an updated Chave resets ChaveExecutada to
''' Null. One command object is reused for every statement.
''' </summary>
Public Class frmChave

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim lista As Integer
        Dim regEncriptado As String
        Dim cr As MySql.Data.MySqlClient.MySqlCommand
        Dim SQL As String
        Dim NumUnidade As Integer
        Dim IDrun As Long
        Dim IDsetting As Long

        IDrun = 0
        IDsetting = 0

        lista = Base.ListViewUnidades.FocusedItem.Index
        ' CInt throws if the unit column text is not numeric.
        NumUnidade = CInt(Base.ListViewUnidades.Items(lista).SubItems(1).Text)

        lista = Base.ListViewContas.FocusedItem.Index
        regEncriptado = Base.ListViewContas.Items(lista).SubItems(1).Text

        If AbrirMYSQL(3, regEncriptado) Then

            SQL = ""

            'VERIFICA SE A CHAVE EXISTE
            SQL = "select ID_ServiceRun from servicerun where NumUnidade=" & NumUnidade & " and id_service=16"
            cr = New MySql.Data.MySqlClient.MySqlCommand()
            cr.Connection = GlobaisMySQL.cConexao
            cr.CommandText = SQL
            ' ExecuteScalar returns Nothing when no row matches, and CLng turns that into 0; the
            ' IDrun = 0 test depends on this.
            IDrun = CLng(cr.ExecuteScalar)

            If IDrun = 0 Then
                'INSERE REGISTO NA BASE DE DADOS
                SQL = "insert into servicerun (id_service, NumUnidade, Ativo, Periodo, LastExecute) values(16," & NumUnidade & ", 1, 5, '2000-01-01 01:01:01'); SELECT LAST_INSERT_ID();"
                cr.CommandText = SQL
                IDrun = CLng(cr.ExecuteScalar)
            End If

            'SE NAO EXISTIR IDrun JA SE CRIOU O REGISTO
            SQL = "select ID_ServiceSettings from ServiceSettings where id_ServiceRun=" & IDrun & " and nomeSetting='Chave'"
            cr.CommandText = SQL
            IDsetting = CLng(cr.ExecuteScalar)

            ' @chave is added once to the reused command and serves whichever branch runs.
            cr.Parameters.AddWithValue("@chave", txtChave.Text)
            If IDsetting = 0 Then
                SQL = "insert into ServiceSettings (Id_ServiceRun, NomeSetting, Valor) values(" & IDrun & ", 'Chave', @chave)"
                cr.CommandText = SQL
                cr.ExecuteNonQuery()
                'CRIA A MESMA O REGISTO ChaveExecutada
                SQL = "insert into ServiceSettings (Id_ServiceRun, NomeSetting, Valor) values(" & IDrun & ", 'ChaveExecutada', '')"
                cr.CommandText = SQL
                cr.ExecuteNonQuery()
            Else
                SQL = "update ServiceSettings set valor = @chave where ID_ServiceSettings=" & IDsetting
                cr.CommandText = SQL
                cr.ExecuteNonQuery()
                'FAZ UPDATE AO ChaveExecutada
                SQL = "select ID_ServiceSettings from ServiceSettings where id_ServiceRun=" & IDrun & " and NomeSetting='ChaveExecutada'"
                cr.CommandText = SQL
                ' If no ChaveExecutada row exists, IDsetting becomes 0 and the following update
                ' matches no row.
                IDsetting = CLng(cr.ExecuteScalar)
                SQL = "update ServiceSettings set valor = Null where ID_ServiceSettings=" & IDsetting
                cr.CommandText = SQL
                cr.ExecuteNonQuery()
            End If


            FecharMYSQL()
        End If

        Me.Close()
    End Sub
End Class
