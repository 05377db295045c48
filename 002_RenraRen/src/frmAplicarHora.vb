''' <summary>
''' A dialog that returns OK to its caller when Button1 is clicked; its Load handler does nothing.
''' </summary>
Public Class frmAplicarHora

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub frmAplicarHora_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
End Class
