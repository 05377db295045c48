Imports System.Drawing.Printing

''' <summary>
''' Chooses the printer this terminal uses for the kind in Tag (ImpressoraRolo or ImpressoraA4);
''' Geral.RegistaImpressora reads ListPrinters.SelectedItem after OK.
''' </summary>
Public Class FrmRegistoImpressora

    Private Sub FrmRegistoImpressora_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any Tag other than "ImpressoraA4", Nothing included, shows the roll-printer label.
        LbTipo.Text = If(CStr(Me.Tag) = "ImpressoraA4", "Impressora A4:", "Impressora de rolo:")

        ListPrinters.Items.Clear()
        For Each vImpressora As String In PrinterSettings.InstalledPrinters
            ListPrinters.Items.Add(vImpressora)
        Next
        ' Preselects the default printer's name; the user can still pick any installed one.
        ListPrinters.SelectedItem = New PrinterSettings().PrinterName
    End Sub

    Private Sub btOk_Click(sender As Object, e As EventArgs) Handles btOk.Click
        ' OK is refused while nothing is selected, so whoever reads SelectedItem after OK gets a
        ' printer name.
        If ListPrinters.SelectedItem Is Nothing Then
            MsgBox("Escolha uma impressora.")
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

End Class
