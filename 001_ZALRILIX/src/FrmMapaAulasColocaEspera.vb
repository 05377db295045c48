''' <summary>
''' Adds (EmEdicao False) or edits a waiting-list entry of class IDG in ListaEsperaActividades.
''' The caller fills DadosPessoa before ShowDialog and reloads its list on OK.
''' </summary>
Public Class FrmMapaAulasColocaEspera

    ''' <summary>
    ''' Being Shared, these values outlive each dialog, so the caller must set every field before
    ''' each ShowDialog, EmEdicao included; otherwise the previous entry's id, class or text carries
    ''' over into the next one.
    ''' </summary>
    Public Class DadosPessoa
        Public Shared EmEdicao As Boolean
        Public Shared IDG As String = ""
        Public Shared Nome As String = ""
        Public Shared Idade As String = ""
        Public Shared Contacto As String = ""
        Public Shared Obs As String = ""
        ''' <summary>
        ''' When the caller leaves it unset, it still holds the default Date value, and Load copies
        ''' that into DataEspera as it is.
        ''' </summary>
        Public Shared Data As Date
        Public Shared IDespera As String = ""
    End Class

    Private Sub FrmMapaAulasColocaEspera_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DataEspera.Value = DadosPessoa.Data
        txtNome.Text = DadosPessoa.Nome
        txtIdade.Text = DadosPessoa.Idade
        txtContacto.Text = DadosPessoa.Contacto
        txtObs.Text = DadosPessoa.Obs
    End Sub

    Private Sub btOk_Click(sender As Object, e As EventArgs) Handles btOk.Click
        ' The name is the only required field; a blank or spaces-only name stops here, before any
        ' command is built.
        If txtNome.Text.Trim = "" Then
            MsgBox("Preencha o nome.")
            txtNome.Focus()
            Exit Sub
        End If

        Try
            Dim vCmd As New OleDbCommand("", mBD.BaseDados.SQLconexao)
            If DadosPessoa.EmEdicao Then
                vCmd.CommandText = "update ListaEsperaActividades set Data=?, Nome=?, Idade=?, Contacto=?, Obs=?, Centro=?, Sinc=0, HoraSinc=GETDATE(), SincWeb=0 where ID_ListaEspera=?"
            Else
                vCmd.CommandText = "insert into ListaEsperaActividades (Data, Nome, Idade, Contacto, Obs, Centro, ID_ListaEspera, IDG, Confirmado, Eliminado, Sinc, HoraSinc, SincWeb) values (?, ?, ?, ?, ?, ?, ?, ?, 0, 0, 0, GETDATE(), 0)"
            End If
            ' OleDb fills the ? marks by position, not by name, so the order of these Add calls
            ' must match both statements: Data to Centro first, then the id (the WHERE of the
            ' update, the seventh value of the insert), then IDG only for the insert.
            vCmd.Parameters.AddWithValue("@Data", DataEspera.Value)
            vCmd.Parameters.AddWithValue("@Nome", txtNome.Text)
            ' Val reads only the leading number, so "33 anos" gives 33 and an empty or non-numeric
            ' age gives 0; CInt then rounds, so "33.6" is stored as 34.
            vCmd.Parameters.AddWithValue("@Idade", CInt(Val(txtIdade.Text)))
            vCmd.Parameters.AddWithValue("@Contacto", txtContacto.Text)
            vCmd.Parameters.AddWithValue("@Obs", txtObs.Text)
            vCmd.Parameters.AddWithValue("@Centro", ZALRILIX.CentroLocal)
            If DadosPessoa.EmEdicao Then
                vCmd.Parameters.AddWithValue("@ID_ListaEspera", DadosPessoa.IDespera)
            Else
                vCmd.Parameters.AddWithValue("@ID_ListaEspera", mBD.BaseDados.GetNewRegisto("ListaEsperaActividades", "ID_ListaEspera", False))
                vCmd.Parameters.AddWithValue("@IDG", DadosPessoa.IDG)
            End If
            vCmd.ExecuteNonQuery()
            ' Setting DialogResult ends ShowDialog with OK, which tells the caller to reload; on
            ' any failure the dialog stays open with what was typed.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MsgBox("Não foi possível gravar a lista de espera.", MsgBoxStyle.OkOnly, "Health Center Software")
        End Try
    End Sub

    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

End Class
