<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGetMensagemEmail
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
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtMensagem = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAssunto = New System.Windows.Forms.TextBox()
        Me.btCancelar = New System.Windows.Forms.Button()
        Me.btOk = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(17, 65)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 16)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = "Mensagem:"
        '
        'txtMensagem
        '
        Me.txtMensagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMensagem.Location = New System.Drawing.Point(102, 62)
        Me.txtMensagem.Multiline = True
        Me.txtMensagem.Name = "txtMensagem"
        Me.txtMensagem.Size = New System.Drawing.Size(554, 107)
        Me.txtMensagem.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(37, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 16)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "Assunto:"
        '
        'txtAssunto
        '
        Me.txtAssunto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAssunto.Location = New System.Drawing.Point(102, 34)
        Me.txtAssunto.Name = "txtAssunto"
        Me.txtAssunto.Size = New System.Drawing.Size(554, 22)
        Me.txtAssunto.TabIndex = 0
        '
        'btCancelar
        '
        Me.btCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCancelar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btCancelar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btCancelar.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.btCancelar.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Highlight
        Me.btCancelar.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        Me.btCancelar.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btCancelar.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.btCancelar.Location = New System.Drawing.Point(450, 229)
        Me.btCancelar.Name = "btCancelar"
        Me.btCancelar.Size = New System.Drawing.Size(100, 35)
        Me.btCancelar.TabIndex = 3
        Me.btCancelar.Text = "Cancelar"
        Me.btCancelar.UseVisualStyleBackColor = False
        '
        'btOk
        '
        Me.btOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btOk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btOk.FlatAppearance.BorderColor = System.Drawing.SystemColors.Highlight
        Me.btOk.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Highlight
        Me.btOk.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        Me.btOk.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btOk.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.btOk.Location = New System.Drawing.Point(556, 229)
        Me.btOk.Name = "btOk"
        Me.btOk.Size = New System.Drawing.Size(100, 35)
        Me.btOk.TabIndex = 2
        Me.btOk.Text = "Ok"
        Me.btOk.UseVisualStyleBackColor = False
        '
        'FrmGetMensagemEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(669, 276)
        Me.Controls.Add(Me.btCancelar)
        Me.Controls.Add(Me.btOk)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtMensagem)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtAssunto)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGetMensagemEmail"
        Me.ShowInTaskbar = False
        Me.Text = "Personalização da mensagem do email"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label7 As Label
    Friend WithEvents txtMensagem As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtAssunto As TextBox
    Friend WithEvents btCancelar As Button
    Friend WithEvents btOk As Button
End Class
