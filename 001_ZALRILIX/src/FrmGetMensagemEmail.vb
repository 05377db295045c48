''' <summary>
''' Lets the user edit an email subject and message, loading both from Email on open and writing
''' them back only when OK is pressed with neither field blank.
''' </summary>
Public Class FrmGetMensagemEmail
    Private Sub FrmGetMensagemEmail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' If() shows Nothing as an empty box.
        txtAssunto.Text = If(Email.EmailAssuntoVendas, "")
        txtMensagem.Text = If(Email.EmailTxt, "")
    End Sub

    Private Sub btOk_Click(sender As Object, e As EventArgs) Handles btOk.Click
        If txtAssunto.Text.Trim = "" Then
            MsgBox("Preencha o assunto do email.")
            txtAssunto.Focus()
            Exit Sub
        End If

        If txtMensagem.Text.Trim = "" Then
            MsgBox("Preencha a mensagem do email.")
            txtMensagem.Focus()
            Exit Sub
        End If

        ' Cancel never reaches here, so the stored values stay unchanged.
        Email.EmailTxt = txtMensagem.Text
        Email.EmailAssuntoVendas = txtAssunto.Text

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
