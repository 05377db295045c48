<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRegistoImpressora
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LbTipo = New System.Windows.Forms.Label()
        Me.ListPrinters = New System.Windows.Forms.ListBox()
        Me.btOk = New System.Windows.Forms.Button()
        Me.btCancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LbTipo
        '
        Me.LbTipo.AutoSize = True
        Me.LbTipo.Location = New System.Drawing.Point(12, 12)
        Me.LbTipo.Name = "LbTipo"
        Me.LbTipo.Size = New System.Drawing.Size(59, 13)
        Me.LbTipo.TabIndex = 0
        Me.LbTipo.Text = "Impressora:"
        '
        'ListPrinters
        '
        Me.ListPrinters.FormattingEnabled = True
        Me.ListPrinters.Location = New System.Drawing.Point(12, 32)
        Me.ListPrinters.Name = "ListPrinters"
        Me.ListPrinters.Size = New System.Drawing.Size(360, 147)
        Me.ListPrinters.TabIndex = 1
        '
        'btOk
        '
        Me.btOk.Location = New System.Drawing.Point(287, 190)
        Me.btOk.Name = "btOk"
        Me.btOk.Size = New System.Drawing.Size(85, 25)
        Me.btOk.TabIndex = 2
        Me.btOk.Text = "Ok"
        Me.btOk.UseVisualStyleBackColor = True
        '
        'btCancelar
        '
        Me.btCancelar.Location = New System.Drawing.Point(196, 190)
        Me.btCancelar.Name = "btCancelar"
        Me.btCancelar.Size = New System.Drawing.Size(85, 25)
        Me.btCancelar.TabIndex = 3
        Me.btCancelar.Text = "Cancelar"
        Me.btCancelar.UseVisualStyleBackColor = True
        '
        'FrmRegistoImpressora
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 227)
        Me.Controls.Add(Me.btCancelar)
        Me.Controls.Add(Me.btOk)
        Me.Controls.Add(Me.ListPrinters)
        Me.Controls.Add(Me.LbTipo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmRegistoImpressora"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registo de impressora"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LbTipo As System.Windows.Forms.Label
    Friend WithEvents ListPrinters As System.Windows.Forms.ListBox
    Friend WithEvents btOk As System.Windows.Forms.Button
    Friend WithEvents btCancelar As System.Windows.Forms.Button
End Class
