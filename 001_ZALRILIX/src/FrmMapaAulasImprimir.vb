' Shows, as a report, the people enrolled in the lesson whose key is in the form's Tag. The user
' picks either a plain listing or an attendance sheet. On OK the rows are loaded into the
' "ListaInscritos" table and handed to the chosen report.
Imports System.Data.OleDb

Public Class FrmMapaAulasImprimir

    Private Sub FrmMapaAulasImprimir_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ComboMapas.Items.Clear()

        ComboMapas.Items.Add("Listagem")
        ComboMapas.Items.Add("Mapa para registo de presenças")

        ' Preselecting the first entry means OK produces the plain listing unless the user changes
        ' it.
        ComboMapas.SelectedIndex = 0

    End Sub

    Private Sub BotaoCancelar_Click(sender As Object, e As EventArgs) Handles BotaoCancelar.Click

        Close()

    End Sub

    Private Sub BotaoOk_Click(sender As Object, e As EventArgs) Handles BotaoOk.Click

        Dim strsql As String = mAulas.Inscritos.GetSQL(CStr(Tag))
        Dim DtsAulas As New DataSet("DataSetAulas")
        Dim ComSQL As New OleDbCommand(strsql, mBD.BaseDados.SQLconexao)

        Dim DtaAdapter As New OleDbDataAdapter

        DtaAdapter.SelectCommand = ComSQL

        ' Fill opens a closed connection itself and closes it again afterwards.
        DtaAdapter.Fill(DtsAulas, "ListaInscritos")

        ' Any text other than "Listagem" falls through to the attendance report, so renaming the
        ' entries added in Load must be matched here.
        If ComboMapas.Text = "Listagem" Then

            Dim Relatorio As New RptListaInscritos

            Call mGeral.Geral.ApresentarReport(DtsAulas, "Lista de inscritos por aula", Relatorio)

        Else
            Dim Relatorio As New RptListaInscritosPresencas

            Call mGeral.Geral.ApresentarReport(DtsAulas, "Lista de inscritos por aula", Relatorio)

        End If

    End Sub

End Class
