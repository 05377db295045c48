<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMapaAulasImprimir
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMapaAulasImprimir))
        Me.ComboMapas = New System.Windows.Forms.ComboBox()
        Me.BotaoOk = New System.Windows.Forms.Button()
        Me.BotaoCancelar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ComboMapas
        '
        Me.ComboMapas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMapas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboMapas.FormattingEnabled = True
        Me.ComboMapas.Location = New System.Drawing.Point(12, 34)
        Me.ComboMapas.Name = "ComboMapas"
        Me.ComboMapas.Size = New System.Drawing.Size(287, 24)
        Me.ComboMapas.TabIndex = 0
        '
        'BotaoOk
        '
        Me.BotaoOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BotaoOk.Location = New System.Drawing.Point(264, 112)
        Me.BotaoOk.Name = "BotaoOk"
        Me.BotaoOk.Size = New System.Drawing.Size(85, 25)
        Me.BotaoOk.TabIndex = 7
        Me.BotaoOk.Text = "Ok"
        Me.BotaoOk.UseVisualStyleBackColor = True
        '
        'BotaoCancelar
        '
        Me.BotaoCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BotaoCancelar.Location = New System.Drawing.Point(173, 112)
        Me.BotaoCancelar.Name = "BotaoCancelar"
        Me.BotaoCancelar.Size = New System.Drawing.Size(85, 25)
        Me.BotaoCancelar.TabIndex = 8
        Me.BotaoCancelar.Text = "Cancelar"
        Me.BotaoCancelar.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Mapas"
        '
        'FrmMapaAulasImprimir
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(361, 149)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BotaoCancelar)
        Me.Controls.Add(Me.BotaoOk)
        Me.Controls.Add(Me.ComboMapas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMapaAulasImprimir"
        Me.Text = "Imprimir"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ComboMapas As ComboBox
    Friend WithEvents BotaoOk As Button
    Friend WithEvents BotaoCancelar As Button
    Friend WithEvents Label1 As Label
End Class
